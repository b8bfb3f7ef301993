<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SortTool
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ClearBton = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.RestoreBton = New System.Windows.Forms.Button()
        Me.SortBton = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.None1 = New System.Windows.Forms.RadioButton()
        Me.Val1 = New System.Windows.Forms.RadioButton()
        Me.Lib1 = New System.Windows.Forms.RadioButton()
        Me.Pkg1 = New System.Windows.Forms.RadioButton()
        Me.Part1 = New System.Windows.Forms.RadioButton()
        Me.Comp1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.None2 = New System.Windows.Forms.RadioButton()
        Me.Val2 = New System.Windows.Forms.RadioButton()
        Me.Lib2 = New System.Windows.Forms.RadioButton()
        Me.Pkg2 = New System.Windows.Forms.RadioButton()
        Me.Part2 = New System.Windows.Forms.RadioButton()
        Me.Comp2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.None3 = New System.Windows.Forms.RadioButton()
        Me.Val3 = New System.Windows.Forms.RadioButton()
        Me.Lib3 = New System.Windows.Forms.RadioButton()
        Me.Pkg3 = New System.Windows.Forms.RadioButton()
        Me.Part3 = New System.Windows.Forms.RadioButton()
        Me.Comp3 = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.None4 = New System.Windows.Forms.RadioButton()
        Me.Val4 = New System.Windows.Forms.RadioButton()
        Me.Lib4 = New System.Windows.Forms.RadioButton()
        Me.Pkg4 = New System.Windows.Forms.RadioButton()
        Me.Part4 = New System.Windows.Forms.RadioButton()
        Me.Comp4 = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.None5 = New System.Windows.Forms.RadioButton()
        Me.Val5 = New System.Windows.Forms.RadioButton()
        Me.Lib5 = New System.Windows.Forms.RadioButton()
        Me.Pkg5 = New System.Windows.Forms.RadioButton()
        Me.Part5 = New System.Windows.Forms.RadioButton()
        Me.Comp5 = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.NetNone1 = New System.Windows.Forms.RadioButton()
        Me.NetComp1 = New System.Windows.Forms.RadioButton()
        Me.NetName1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.NetNone2 = New System.Windows.Forms.RadioButton()
        Me.NetComp2 = New System.Windows.Forms.RadioButton()
        Me.NetName2 = New System.Windows.Forms.RadioButton()
        Me.ResetBton = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ClearBton, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.RestoreBton, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SortBton, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(206, 234)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(268, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ClearBton
        '
        Me.ClearBton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ClearBton.Location = New System.Drawing.Point(3, 3)
        Me.ClearBton.Name = "ClearBton"
        Me.ClearBton.Size = New System.Drawing.Size(61, 23)
        Me.ClearBton.TabIndex = 3
        Me.ClearBton.TabStop = False
        Me.ClearBton.Text = "Clear"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(204, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(61, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.TabStop = False
        Me.Cancel_Button.Text = "Cancel"
        '
        'RestoreBton
        '
        Me.RestoreBton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RestoreBton.Location = New System.Drawing.Point(137, 3)
        Me.RestoreBton.Name = "RestoreBton"
        Me.RestoreBton.Size = New System.Drawing.Size(61, 23)
        Me.RestoreBton.TabIndex = 0
        Me.RestoreBton.TabStop = False
        Me.RestoreBton.Text = "Restore"
        '
        'SortBton
        '
        Me.SortBton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SortBton.Location = New System.Drawing.Point(70, 3)
        Me.SortBton.Name = "SortBton"
        Me.SortBton.Size = New System.Drawing.Size(61, 23)
        Me.SortBton.TabIndex = 2
        Me.SortBton.TabStop = False
        Me.SortBton.Text = "Sort"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.None1)
        Me.GroupBox1.Controls.Add(Me.Val1)
        Me.GroupBox1.Controls.Add(Me.Lib1)
        Me.GroupBox1.Controls.Add(Me.Pkg1)
        Me.GroupBox1.Controls.Add(Me.Part1)
        Me.GroupBox1.Controls.Add(Me.Comp1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(88, 161)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "First "
        '
        'None1
        '
        Me.None1.AutoSize = True
        Me.None1.Checked = True
        Me.None1.Location = New System.Drawing.Point(6, 134)
        Me.None1.Name = "None1"
        Me.None1.Size = New System.Drawing.Size(51, 17)
        Me.None1.TabIndex = 5
        Me.None1.TabStop = True
        Me.None1.Text = "None"
        Me.None1.UseVisualStyleBackColor = True
        '
        'Val1
        '
        Me.Val1.AutoSize = True
        Me.Val1.Location = New System.Drawing.Point(6, 111)
        Me.Val1.Name = "Val1"
        Me.Val1.Size = New System.Drawing.Size(52, 17)
        Me.Val1.TabIndex = 4
        Me.Val1.Text = "Value"
        Me.Val1.UseVisualStyleBackColor = True
        '
        'Lib1
        '
        Me.Lib1.AutoSize = True
        Me.Lib1.Location = New System.Drawing.Point(6, 88)
        Me.Lib1.Name = "Lib1"
        Me.Lib1.Size = New System.Drawing.Size(56, 17)
        Me.Lib1.TabIndex = 3
        Me.Lib1.Text = "Library"
        Me.Lib1.UseVisualStyleBackColor = True
        '
        'Pkg1
        '
        Me.Pkg1.AutoSize = True
        Me.Pkg1.Location = New System.Drawing.Point(6, 65)
        Me.Pkg1.Name = "Pkg1"
        Me.Pkg1.Size = New System.Drawing.Size(68, 17)
        Me.Pkg1.TabIndex = 2
        Me.Pkg1.Text = "Package"
        Me.Pkg1.UseVisualStyleBackColor = True
        '
        'Part1
        '
        Me.Part1.AutoSize = True
        Me.Part1.Location = New System.Drawing.Point(6, 42)
        Me.Part1.Name = "Part1"
        Me.Part1.Size = New System.Drawing.Size(44, 17)
        Me.Part1.TabIndex = 1
        Me.Part1.Text = "Part"
        Me.Part1.UseVisualStyleBackColor = True
        '
        'Comp1
        '
        Me.Comp1.AutoSize = True
        Me.Comp1.Location = New System.Drawing.Point(6, 19)
        Me.Comp1.Name = "Comp1"
        Me.Comp1.Size = New System.Drawing.Size(79, 17)
        Me.Comp1.TabIndex = 0
        Me.Comp1.Text = "Component"
        Me.Comp1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.None2)
        Me.GroupBox2.Controls.Add(Me.Val2)
        Me.GroupBox2.Controls.Add(Me.Lib2)
        Me.GroupBox2.Controls.Add(Me.Pkg2)
        Me.GroupBox2.Controls.Add(Me.Part2)
        Me.GroupBox2.Controls.Add(Me.Comp2)
        Me.GroupBox2.Location = New System.Drawing.Point(106, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(88, 161)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Second "
        '
        'None2
        '
        Me.None2.AutoSize = True
        Me.None2.Checked = True
        Me.None2.Location = New System.Drawing.Point(6, 134)
        Me.None2.Name = "None2"
        Me.None2.Size = New System.Drawing.Size(51, 17)
        Me.None2.TabIndex = 5
        Me.None2.TabStop = True
        Me.None2.Text = "None"
        Me.None2.UseVisualStyleBackColor = True
        '
        'Val2
        '
        Me.Val2.AutoSize = True
        Me.Val2.Location = New System.Drawing.Point(6, 111)
        Me.Val2.Name = "Val2"
        Me.Val2.Size = New System.Drawing.Size(52, 17)
        Me.Val2.TabIndex = 4
        Me.Val2.Text = "Value"
        Me.Val2.UseVisualStyleBackColor = True
        '
        'Lib2
        '
        Me.Lib2.AutoSize = True
        Me.Lib2.Location = New System.Drawing.Point(6, 88)
        Me.Lib2.Name = "Lib2"
        Me.Lib2.Size = New System.Drawing.Size(56, 17)
        Me.Lib2.TabIndex = 3
        Me.Lib2.Text = "Library"
        Me.Lib2.UseVisualStyleBackColor = True
        '
        'Pkg2
        '
        Me.Pkg2.AutoSize = True
        Me.Pkg2.Location = New System.Drawing.Point(6, 65)
        Me.Pkg2.Name = "Pkg2"
        Me.Pkg2.Size = New System.Drawing.Size(68, 17)
        Me.Pkg2.TabIndex = 2
        Me.Pkg2.Text = "Package"
        Me.Pkg2.UseVisualStyleBackColor = True
        '
        'Part2
        '
        Me.Part2.AutoSize = True
        Me.Part2.Location = New System.Drawing.Point(6, 42)
        Me.Part2.Name = "Part2"
        Me.Part2.Size = New System.Drawing.Size(44, 17)
        Me.Part2.TabIndex = 1
        Me.Part2.Text = "Part"
        Me.Part2.UseVisualStyleBackColor = True
        '
        'Comp2
        '
        Me.Comp2.AutoSize = True
        Me.Comp2.Location = New System.Drawing.Point(6, 19)
        Me.Comp2.Name = "Comp2"
        Me.Comp2.Size = New System.Drawing.Size(79, 17)
        Me.Comp2.TabIndex = 0
        Me.Comp2.Text = "Component"
        Me.Comp2.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.None3)
        Me.GroupBox3.Controls.Add(Me.Val3)
        Me.GroupBox3.Controls.Add(Me.Lib3)
        Me.GroupBox3.Controls.Add(Me.Pkg3)
        Me.GroupBox3.Controls.Add(Me.Part3)
        Me.GroupBox3.Controls.Add(Me.Comp3)
        Me.GroupBox3.Location = New System.Drawing.Point(200, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(88, 161)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Third "
        '
        'None3
        '
        Me.None3.AutoSize = True
        Me.None3.Checked = True
        Me.None3.Location = New System.Drawing.Point(6, 134)
        Me.None3.Name = "None3"
        Me.None3.Size = New System.Drawing.Size(51, 17)
        Me.None3.TabIndex = 5
        Me.None3.TabStop = True
        Me.None3.Text = "None"
        Me.None3.UseVisualStyleBackColor = True
        '
        'Val3
        '
        Me.Val3.AutoSize = True
        Me.Val3.Location = New System.Drawing.Point(6, 111)
        Me.Val3.Name = "Val3"
        Me.Val3.Size = New System.Drawing.Size(52, 17)
        Me.Val3.TabIndex = 4
        Me.Val3.Text = "Value"
        Me.Val3.UseVisualStyleBackColor = True
        '
        'Lib3
        '
        Me.Lib3.AutoSize = True
        Me.Lib3.Location = New System.Drawing.Point(6, 88)
        Me.Lib3.Name = "Lib3"
        Me.Lib3.Size = New System.Drawing.Size(56, 17)
        Me.Lib3.TabIndex = 3
        Me.Lib3.Text = "Library"
        Me.Lib3.UseVisualStyleBackColor = True
        '
        'Pkg3
        '
        Me.Pkg3.AutoSize = True
        Me.Pkg3.Location = New System.Drawing.Point(6, 65)
        Me.Pkg3.Name = "Pkg3"
        Me.Pkg3.Size = New System.Drawing.Size(68, 17)
        Me.Pkg3.TabIndex = 2
        Me.Pkg3.Text = "Package"
        Me.Pkg3.UseVisualStyleBackColor = True
        '
        'Part3
        '
        Me.Part3.AutoSize = True
        Me.Part3.Location = New System.Drawing.Point(6, 42)
        Me.Part3.Name = "Part3"
        Me.Part3.Size = New System.Drawing.Size(44, 17)
        Me.Part3.TabIndex = 1
        Me.Part3.Text = "Part"
        Me.Part3.UseVisualStyleBackColor = True
        '
        'Comp3
        '
        Me.Comp3.AutoSize = True
        Me.Comp3.Location = New System.Drawing.Point(6, 19)
        Me.Comp3.Name = "Comp3"
        Me.Comp3.Size = New System.Drawing.Size(79, 17)
        Me.Comp3.TabIndex = 0
        Me.Comp3.Text = "Component"
        Me.Comp3.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.None4)
        Me.GroupBox4.Controls.Add(Me.Val4)
        Me.GroupBox4.Controls.Add(Me.Lib4)
        Me.GroupBox4.Controls.Add(Me.Pkg4)
        Me.GroupBox4.Controls.Add(Me.Part4)
        Me.GroupBox4.Controls.Add(Me.Comp4)
        Me.GroupBox4.Location = New System.Drawing.Point(291, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(88, 161)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Fourth "
        '
        'None4
        '
        Me.None4.AutoSize = True
        Me.None4.Checked = True
        Me.None4.Location = New System.Drawing.Point(6, 134)
        Me.None4.Name = "None4"
        Me.None4.Size = New System.Drawing.Size(51, 17)
        Me.None4.TabIndex = 5
        Me.None4.TabStop = True
        Me.None4.Text = "None"
        Me.None4.UseVisualStyleBackColor = True
        '
        'Val4
        '
        Me.Val4.AutoSize = True
        Me.Val4.Location = New System.Drawing.Point(6, 111)
        Me.Val4.Name = "Val4"
        Me.Val4.Size = New System.Drawing.Size(52, 17)
        Me.Val4.TabIndex = 4
        Me.Val4.Text = "Value"
        Me.Val4.UseVisualStyleBackColor = True
        '
        'Lib4
        '
        Me.Lib4.AutoSize = True
        Me.Lib4.Location = New System.Drawing.Point(6, 88)
        Me.Lib4.Name = "Lib4"
        Me.Lib4.Size = New System.Drawing.Size(56, 17)
        Me.Lib4.TabIndex = 3
        Me.Lib4.Text = "Library"
        Me.Lib4.UseVisualStyleBackColor = True
        '
        'Pkg4
        '
        Me.Pkg4.AutoSize = True
        Me.Pkg4.Location = New System.Drawing.Point(6, 65)
        Me.Pkg4.Name = "Pkg4"
        Me.Pkg4.Size = New System.Drawing.Size(68, 17)
        Me.Pkg4.TabIndex = 2
        Me.Pkg4.Text = "Package"
        Me.Pkg4.UseVisualStyleBackColor = True
        '
        'Part4
        '
        Me.Part4.AutoSize = True
        Me.Part4.Location = New System.Drawing.Point(6, 42)
        Me.Part4.Name = "Part4"
        Me.Part4.Size = New System.Drawing.Size(44, 17)
        Me.Part4.TabIndex = 1
        Me.Part4.Text = "Part"
        Me.Part4.UseVisualStyleBackColor = True
        '
        'Comp4
        '
        Me.Comp4.AutoSize = True
        Me.Comp4.Location = New System.Drawing.Point(6, 19)
        Me.Comp4.Name = "Comp4"
        Me.Comp4.Size = New System.Drawing.Size(79, 17)
        Me.Comp4.TabIndex = 0
        Me.Comp4.Text = "Component"
        Me.Comp4.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.None5)
        Me.GroupBox5.Controls.Add(Me.Val5)
        Me.GroupBox5.Controls.Add(Me.Lib5)
        Me.GroupBox5.Controls.Add(Me.Pkg5)
        Me.GroupBox5.Controls.Add(Me.Part5)
        Me.GroupBox5.Controls.Add(Me.Comp5)
        Me.GroupBox5.Location = New System.Drawing.Point(385, 12)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(88, 161)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Fifth "
        '
        'None5
        '
        Me.None5.AutoSize = True
        Me.None5.Checked = True
        Me.None5.Location = New System.Drawing.Point(6, 134)
        Me.None5.Name = "None5"
        Me.None5.Size = New System.Drawing.Size(51, 17)
        Me.None5.TabIndex = 5
        Me.None5.TabStop = True
        Me.None5.Text = "None"
        Me.None5.UseVisualStyleBackColor = True
        '
        'Val5
        '
        Me.Val5.AutoSize = True
        Me.Val5.Location = New System.Drawing.Point(6, 111)
        Me.Val5.Name = "Val5"
        Me.Val5.Size = New System.Drawing.Size(52, 17)
        Me.Val5.TabIndex = 4
        Me.Val5.Text = "Value"
        Me.Val5.UseVisualStyleBackColor = True
        '
        'Lib5
        '
        Me.Lib5.AutoSize = True
        Me.Lib5.Location = New System.Drawing.Point(6, 88)
        Me.Lib5.Name = "Lib5"
        Me.Lib5.Size = New System.Drawing.Size(56, 17)
        Me.Lib5.TabIndex = 3
        Me.Lib5.Text = "Library"
        Me.Lib5.UseVisualStyleBackColor = True
        '
        'Pkg5
        '
        Me.Pkg5.AutoSize = True
        Me.Pkg5.Location = New System.Drawing.Point(6, 65)
        Me.Pkg5.Name = "Pkg5"
        Me.Pkg5.Size = New System.Drawing.Size(68, 17)
        Me.Pkg5.TabIndex = 2
        Me.Pkg5.Text = "Package"
        Me.Pkg5.UseVisualStyleBackColor = True
        '
        'Part5
        '
        Me.Part5.AutoSize = True
        Me.Part5.Location = New System.Drawing.Point(6, 42)
        Me.Part5.Name = "Part5"
        Me.Part5.Size = New System.Drawing.Size(44, 17)
        Me.Part5.TabIndex = 1
        Me.Part5.Text = "Part"
        Me.Part5.UseVisualStyleBackColor = True
        '
        'Comp5
        '
        Me.Comp5.AutoSize = True
        Me.Comp5.Location = New System.Drawing.Point(6, 19)
        Me.Comp5.Name = "Comp5"
        Me.Comp5.Size = New System.Drawing.Size(79, 17)
        Me.Comp5.TabIndex = 0
        Me.Comp5.Text = "Component"
        Me.Comp5.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.NetNone1)
        Me.GroupBox6.Controls.Add(Me.NetComp1)
        Me.GroupBox6.Controls.Add(Me.NetName1)
        Me.GroupBox6.Location = New System.Drawing.Point(18, 179)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(88, 86)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "First "
        '
        'NetNone1
        '
        Me.NetNone1.AutoSize = True
        Me.NetNone1.Checked = True
        Me.NetNone1.Location = New System.Drawing.Point(6, 65)
        Me.NetNone1.Name = "NetNone1"
        Me.NetNone1.Size = New System.Drawing.Size(51, 17)
        Me.NetNone1.TabIndex = 5
        Me.NetNone1.TabStop = True
        Me.NetNone1.Text = "None"
        Me.NetNone1.UseVisualStyleBackColor = True
        '
        'NetComp1
        '
        Me.NetComp1.AutoSize = True
        Me.NetComp1.Location = New System.Drawing.Point(6, 42)
        Me.NetComp1.Name = "NetComp1"
        Me.NetComp1.Size = New System.Drawing.Size(79, 17)
        Me.NetComp1.TabIndex = 1
        Me.NetComp1.Text = "Component"
        Me.NetComp1.UseVisualStyleBackColor = True
        '
        'NetName1
        '
        Me.NetName1.AutoSize = True
        Me.NetName1.Location = New System.Drawing.Point(6, 19)
        Me.NetName1.Name = "NetName1"
        Me.NetName1.Size = New System.Drawing.Size(73, 17)
        Me.NetName1.TabIndex = 0
        Me.NetName1.Text = "Net Name"
        Me.NetName1.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.NetNone2)
        Me.GroupBox7.Controls.Add(Me.NetComp2)
        Me.GroupBox7.Controls.Add(Me.NetName2)
        Me.GroupBox7.Location = New System.Drawing.Point(112, 179)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(88, 86)
        Me.GroupBox7.TabIndex = 7
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Second "
        '
        'NetNone2
        '
        Me.NetNone2.AutoSize = True
        Me.NetNone2.Checked = True
        Me.NetNone2.Location = New System.Drawing.Point(6, 65)
        Me.NetNone2.Name = "NetNone2"
        Me.NetNone2.Size = New System.Drawing.Size(51, 17)
        Me.NetNone2.TabIndex = 5
        Me.NetNone2.TabStop = True
        Me.NetNone2.Text = "None"
        Me.NetNone2.UseVisualStyleBackColor = True
        '
        'NetComp2
        '
        Me.NetComp2.AutoSize = True
        Me.NetComp2.Location = New System.Drawing.Point(6, 42)
        Me.NetComp2.Name = "NetComp2"
        Me.NetComp2.Size = New System.Drawing.Size(79, 17)
        Me.NetComp2.TabIndex = 1
        Me.NetComp2.Text = "Component"
        Me.NetComp2.UseVisualStyleBackColor = True
        '
        'NetName2
        '
        Me.NetName2.AutoSize = True
        Me.NetName2.Location = New System.Drawing.Point(6, 19)
        Me.NetName2.Name = "NetName2"
        Me.NetName2.Size = New System.Drawing.Size(73, 17)
        Me.NetName2.TabIndex = 0
        Me.NetName2.Text = "Net Name"
        Me.NetName2.UseVisualStyleBackColor = True
        '
        'ResetBton
        '
        Me.ResetBton.Location = New System.Drawing.Point(209, 176)
        Me.ResetBton.Name = "ResetBton"
        Me.ResetBton.Size = New System.Drawing.Size(265, 52)
        Me.ResetBton.TabIndex = 8
        Me.ResetBton.TabStop = False
        Me.ResetBton.Text = "The Netlist has been sorted by component.  To prevent issues when generating a ne" & _
    "tlist you should restore the Netlist. Click to restore."
        Me.ResetBton.UseVisualStyleBackColor = True
        '
        'SortTool
        '
        Me.AcceptButton = Me.RestoreBton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(486, 275)
        Me.Controls.Add(Me.ResetBton)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SortTool"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sort Part and Net Lists"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RestoreBton As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents None1 As System.Windows.Forms.RadioButton
    Friend WithEvents Val1 As System.Windows.Forms.RadioButton
    Friend WithEvents Lib1 As System.Windows.Forms.RadioButton
    Friend WithEvents Pkg1 As System.Windows.Forms.RadioButton
    Friend WithEvents Part1 As System.Windows.Forms.RadioButton
    Friend WithEvents Comp1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents None2 As System.Windows.Forms.RadioButton
    Friend WithEvents Val2 As System.Windows.Forms.RadioButton
    Friend WithEvents Lib2 As System.Windows.Forms.RadioButton
    Friend WithEvents Pkg2 As System.Windows.Forms.RadioButton
    Friend WithEvents Part2 As System.Windows.Forms.RadioButton
    Friend WithEvents Comp2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents None3 As System.Windows.Forms.RadioButton
    Friend WithEvents Val3 As System.Windows.Forms.RadioButton
    Friend WithEvents Lib3 As System.Windows.Forms.RadioButton
    Friend WithEvents Pkg3 As System.Windows.Forms.RadioButton
    Friend WithEvents Part3 As System.Windows.Forms.RadioButton
    Friend WithEvents Comp3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents None4 As System.Windows.Forms.RadioButton
    Friend WithEvents Val4 As System.Windows.Forms.RadioButton
    Friend WithEvents Lib4 As System.Windows.Forms.RadioButton
    Friend WithEvents Pkg4 As System.Windows.Forms.RadioButton
    Friend WithEvents Part4 As System.Windows.Forms.RadioButton
    Friend WithEvents Comp4 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents None5 As System.Windows.Forms.RadioButton
    Friend WithEvents Val5 As System.Windows.Forms.RadioButton
    Friend WithEvents Lib5 As System.Windows.Forms.RadioButton
    Friend WithEvents Pkg5 As System.Windows.Forms.RadioButton
    Friend WithEvents Part5 As System.Windows.Forms.RadioButton
    Friend WithEvents Comp5 As System.Windows.Forms.RadioButton
    Friend WithEvents SortBton As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ClearBton As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents NetNone1 As System.Windows.Forms.RadioButton
    Friend WithEvents NetComp1 As System.Windows.Forms.RadioButton
    Friend WithEvents NetName1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents NetNone2 As System.Windows.Forms.RadioButton
    Friend WithEvents NetComp2 As System.Windows.Forms.RadioButton
    Friend WithEvents NetName2 As System.Windows.Forms.RadioButton
    Friend WithEvents ResetBton As System.Windows.Forms.Button
End Class
