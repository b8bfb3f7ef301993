<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CSVInOut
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CSVInOut))
        Me.Label1 = New System.Windows.Forms.Label
        Me.PLFields = New System.Windows.Forms.TextBox
        Me.PLHeader = New System.Windows.Forms.CheckBox
        Me.PP = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.NP = New System.Windows.Forms.Panel
        Me.NLHeader = New System.Windows.Forms.CheckBox
        Me.NLFields = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.T = New System.Windows.Forms.TextBox
        Me.ExecuteBton = New System.Windows.Forms.Button
        Me.AddQuotes = New System.Windows.Forms.CheckBox
        Me.CancelBton = New System.Windows.Forms.Button
        Me.SaveBton = New System.Windows.Forms.Button
        Me.LoadBton = New System.Windows.Forms.Button
        Me.DefaultBton = New System.Windows.Forms.Button
        Me.AutoDetect = New System.Windows.Forms.Button
        Me.Fopen = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(90, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Number of Fields"
        '
        'PLFields
        '
        Me.PLFields.Location = New System.Drawing.Point(182, 6)
        Me.PLFields.Name = "PLFields"
        Me.PLFields.Size = New System.Drawing.Size(32, 20)
        Me.PLFields.TabIndex = 1
        Me.PLFields.Text = "3"
        Me.PLFields.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PLHeader
        '
        Me.PLHeader.AutoSize = True
        Me.PLHeader.Location = New System.Drawing.Point(238, 8)
        Me.PLHeader.Name = "PLHeader"
        Me.PLHeader.Size = New System.Drawing.Size(122, 17)
        Me.PLHeader.TabIndex = 2
        Me.PLHeader.Text = "Include Header Line"
        Me.PLHeader.UseVisualStyleBackColor = True
        '
        'PP
        '
        Me.PP.AutoScroll = True
        Me.PP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PP.Location = New System.Drawing.Point(12, 32)
        Me.PP.Name = "PP"
        Me.PP.Size = New System.Drawing.Size(460, 86)
        Me.PP.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Parts CSV"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Nets CSV"
        '
        'NP
        '
        Me.NP.AutoScroll = True
        Me.NP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NP.Location = New System.Drawing.Point(12, 159)
        Me.NP.Name = "NP"
        Me.NP.Size = New System.Drawing.Size(460, 86)
        Me.NP.TabIndex = 8
        '
        'NLHeader
        '
        Me.NLHeader.AutoSize = True
        Me.NLHeader.Location = New System.Drawing.Point(238, 135)
        Me.NLHeader.Name = "NLHeader"
        Me.NLHeader.Size = New System.Drawing.Size(122, 17)
        Me.NLHeader.TabIndex = 7
        Me.NLHeader.Text = "Include Header Line"
        Me.NLHeader.UseVisualStyleBackColor = True
        '
        'NLFields
        '
        Me.NLFields.Location = New System.Drawing.Point(182, 133)
        Me.NLFields.Name = "NLFields"
        Me.NLFields.Size = New System.Drawing.Size(32, 20)
        Me.NLFields.TabIndex = 6
        Me.NLFields.Text = "3"
        Me.NLFields.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(90, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Number of Fields"
        '
        'T
        '
        Me.T.Location = New System.Drawing.Point(62, 124)
        Me.T.Name = "T"
        Me.T.Size = New System.Drawing.Size(44, 20)
        Me.T.TabIndex = 10
        '
        'ExecuteBton
        '
        Me.ExecuteBton.Location = New System.Drawing.Point(397, 251)
        Me.ExecuteBton.Margin = New System.Windows.Forms.Padding(1)
        Me.ExecuteBton.Name = "ExecuteBton"
        Me.ExecuteBton.Size = New System.Drawing.Size(75, 23)
        Me.ExecuteBton.TabIndex = 11
        Me.ExecuteBton.Text = "Export CSV"
        Me.ExecuteBton.UseVisualStyleBackColor = True
        '
        'AddQuotes
        '
        Me.AddQuotes.AutoSize = True
        Me.AddQuotes.Location = New System.Drawing.Point(366, 136)
        Me.AddQuotes.Name = "AddQuotes"
        Me.AddQuotes.Size = New System.Drawing.Size(82, 17)
        Me.AddQuotes.TabIndex = 12
        Me.AddQuotes.Text = "Add Quotes"
        Me.AddQuotes.UseVisualStyleBackColor = True
        '
        'CancelBton
        '
        Me.CancelBton.Location = New System.Drawing.Point(243, 251)
        Me.CancelBton.Margin = New System.Windows.Forms.Padding(1)
        Me.CancelBton.Name = "CancelBton"
        Me.CancelBton.Size = New System.Drawing.Size(75, 23)
        Me.CancelBton.TabIndex = 13
        Me.CancelBton.Text = "Cancel"
        Me.CancelBton.UseVisualStyleBackColor = True
        '
        'SaveBton
        '
        Me.SaveBton.Location = New System.Drawing.Point(89, 251)
        Me.SaveBton.Margin = New System.Windows.Forms.Padding(1)
        Me.SaveBton.Name = "SaveBton"
        Me.SaveBton.Size = New System.Drawing.Size(75, 23)
        Me.SaveBton.TabIndex = 14
        Me.SaveBton.Text = "Save Setup"
        Me.SaveBton.UseVisualStyleBackColor = True
        '
        'LoadBton
        '
        Me.LoadBton.Location = New System.Drawing.Point(12, 251)
        Me.LoadBton.Margin = New System.Windows.Forms.Padding(1)
        Me.LoadBton.Name = "LoadBton"
        Me.LoadBton.Size = New System.Drawing.Size(75, 23)
        Me.LoadBton.TabIndex = 15
        Me.LoadBton.Text = "Load Setup"
        Me.LoadBton.UseVisualStyleBackColor = True
        '
        'DefaultBton
        '
        Me.DefaultBton.Location = New System.Drawing.Point(166, 251)
        Me.DefaultBton.Margin = New System.Windows.Forms.Padding(1)
        Me.DefaultBton.Name = "DefaultBton"
        Me.DefaultBton.Size = New System.Drawing.Size(75, 23)
        Me.DefaultBton.TabIndex = 16
        Me.DefaultBton.Text = "Default"
        Me.DefaultBton.UseVisualStyleBackColor = True
        '
        'AutoDetect
        '
        Me.AutoDetect.Location = New System.Drawing.Point(320, 251)
        Me.AutoDetect.Margin = New System.Windows.Forms.Padding(1)
        Me.AutoDetect.Name = "AutoDetect"
        Me.AutoDetect.Size = New System.Drawing.Size(75, 23)
        Me.AutoDetect.TabIndex = 17
        Me.AutoDetect.Text = "Auto Detect"
        Me.AutoDetect.UseVisualStyleBackColor = True
        '
        'Fopen
        '
        Me.Fopen.FileName = "OpenFileDialog1"
        '
        'CSVInOut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(483, 284)
        Me.Controls.Add(Me.AutoDetect)
        Me.Controls.Add(Me.DefaultBton)
        Me.Controls.Add(Me.LoadBton)
        Me.Controls.Add(Me.SaveBton)
        Me.Controls.Add(Me.CancelBton)
        Me.Controls.Add(Me.AddQuotes)
        Me.Controls.Add(Me.ExecuteBton)
        Me.Controls.Add(Me.T)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NP)
        Me.Controls.Add(Me.NLHeader)
        Me.Controls.Add(Me.NLFields)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PP)
        Me.Controls.Add(Me.PLHeader)
        Me.Controls.Add(Me.PLFields)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CSVInOut"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PLFields As System.Windows.Forms.TextBox
    Friend WithEvents PLHeader As System.Windows.Forms.CheckBox
    Friend WithEvents PP As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NP As System.Windows.Forms.Panel
    Friend WithEvents NLHeader As System.Windows.Forms.CheckBox
    Friend WithEvents NLFields As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents T As System.Windows.Forms.TextBox
    Friend WithEvents ExecuteBton As System.Windows.Forms.Button
    Friend WithEvents AddQuotes As System.Windows.Forms.CheckBox
    Friend WithEvents CancelBton As System.Windows.Forms.Button
    Friend WithEvents SaveBton As System.Windows.Forms.Button
    Friend WithEvents LoadBton As System.Windows.Forms.Button
    Friend WithEvents DefaultBton As System.Windows.Forms.Button
    Friend WithEvents AutoDetect As System.Windows.Forms.Button
    Friend WithEvents Fopen As System.Windows.Forms.OpenFileDialog
End Class
