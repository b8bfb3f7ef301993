<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Params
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProjectName = New System.Windows.Forms.TextBox()
        Me.RefLibs = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LibName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CircuitName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ApplyToAllCells = New System.Windows.Forms.CheckBox()
        Me.CancelBton = New System.Windows.Forms.Button()
        Me.ApplyBton = New System.Windows.Forms.Button()
        Me.DefaultsBton = New System.Windows.Forms.Button()
        Me.DesignLib = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NetListDefaultsBton = New System.Windows.Forms.Button()
        Me.CustomDefaultsBton = New System.Windows.Forms.Button()
        Me.WireListOnly = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Project Name"
        '
        'ProjectName
        '
        Me.ProjectName.Location = New System.Drawing.Point(132, 6)
        Me.ProjectName.Name = "ProjectName"
        Me.ProjectName.Size = New System.Drawing.Size(140, 20)
        Me.ProjectName.TabIndex = 1
        Me.ProjectName.Text = "ProjectName"
        '
        'RefLibs
        '
        Me.RefLibs.Location = New System.Drawing.Point(132, 32)
        Me.RefLibs.Name = "RefLibs"
        Me.RefLibs.Size = New System.Drawing.Size(140, 20)
        Me.RefLibs.TabIndex = 3
        Me.RefLibs.Text = "RefLibs"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Reference Libraries"
        '
        'LibName
        '
        Me.LibName.Location = New System.Drawing.Point(132, 58)
        Me.LibName.Name = "LibName"
        Me.LibName.Size = New System.Drawing.Size(140, 20)
        Me.LibName.TabIndex = 5
        Me.LibName.Text = "LibName"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Library Name"
        '
        'CircuitName
        '
        Me.CircuitName.Location = New System.Drawing.Point(132, 108)
        Me.CircuitName.Name = "CircuitName"
        Me.CircuitName.Size = New System.Drawing.Size(140, 20)
        Me.CircuitName.TabIndex = 7
        Me.CircuitName.Text = "CircuitName"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Circuit Name"
        '
        'ApplyToAllCells
        '
        Me.ApplyToAllCells.AutoSize = True
        Me.ApplyToAllCells.Checked = True
        Me.ApplyToAllCells.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ApplyToAllCells.Location = New System.Drawing.Point(15, 84)
        Me.ApplyToAllCells.Name = "ApplyToAllCells"
        Me.ApplyToAllCells.Size = New System.Drawing.Size(205, 17)
        Me.ApplyToAllCells.TabIndex = 8
        Me.ApplyToAllCells.Text = "Apply Library Name to All Components"
        Me.ApplyToAllCells.UseVisualStyleBackColor = True
        '
        'CancelBton
        '
        Me.CancelBton.Location = New System.Drawing.Point(212, 182)
        Me.CancelBton.Name = "CancelBton"
        Me.CancelBton.Size = New System.Drawing.Size(60, 23)
        Me.CancelBton.TabIndex = 9
        Me.CancelBton.Text = "Cancel"
        Me.CancelBton.UseVisualStyleBackColor = True
        '
        'ApplyBton
        '
        Me.ApplyBton.Location = New System.Drawing.Point(212, 211)
        Me.ApplyBton.Name = "ApplyBton"
        Me.ApplyBton.Size = New System.Drawing.Size(60, 23)
        Me.ApplyBton.TabIndex = 10
        Me.ApplyBton.Text = "OK"
        Me.ApplyBton.UseVisualStyleBackColor = True
        '
        'DefaultsBton
        '
        Me.DefaultsBton.Location = New System.Drawing.Point(15, 182)
        Me.DefaultsBton.Name = "DefaultsBton"
        Me.DefaultsBton.Size = New System.Drawing.Size(60, 52)
        Me.DefaultsBton.TabIndex = 11
        Me.DefaultsBton.Text = "Standard Defaults"
        Me.DefaultsBton.UseVisualStyleBackColor = True
        '
        'DesignLib
        '
        Me.DesignLib.Location = New System.Drawing.Point(132, 133)
        Me.DesignLib.Name = "DesignLib"
        Me.DesignLib.Size = New System.Drawing.Size(140, 20)
        Me.DesignLib.TabIndex = 13
        Me.DesignLib.Text = "DesignLib"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Design Library"
        '
        'NetListDefaultsBton
        '
        Me.NetListDefaultsBton.Location = New System.Drawing.Point(81, 182)
        Me.NetListDefaultsBton.Name = "NetListDefaultsBton"
        Me.NetListDefaultsBton.Size = New System.Drawing.Size(60, 52)
        Me.NetListDefaultsBton.TabIndex = 14
        Me.NetListDefaultsBton.Text = "Netlist Defaults"
        Me.NetListDefaultsBton.UseVisualStyleBackColor = True
        '
        'CustomDefaultsBton
        '
        Me.CustomDefaultsBton.Location = New System.Drawing.Point(147, 182)
        Me.CustomDefaultsBton.Name = "CustomDefaultsBton"
        Me.CustomDefaultsBton.Size = New System.Drawing.Size(60, 52)
        Me.CustomDefaultsBton.TabIndex = 15
        Me.CustomDefaultsBton.Text = "Custom Defaults"
        Me.CustomDefaultsBton.UseVisualStyleBackColor = True
        '
        'WireListOnly
        '
        Me.WireListOnly.AutoSize = True
        Me.WireListOnly.Checked = True
        Me.WireListOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WireListOnly.Location = New System.Drawing.Point(15, 159)
        Me.WireListOnly.Name = "WireListOnly"
        Me.WireListOnly.Size = New System.Drawing.Size(91, 17)
        Me.WireListOnly.TabIndex = 16
        Me.WireListOnly.Text = "Wire List Only"
        Me.WireListOnly.UseVisualStyleBackColor = True
        '
        'Params
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 245)
        Me.Controls.Add(Me.WireListOnly)
        Me.Controls.Add(Me.CustomDefaultsBton)
        Me.Controls.Add(Me.NetListDefaultsBton)
        Me.Controls.Add(Me.DesignLib)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.DefaultsBton)
        Me.Controls.Add(Me.ApplyBton)
        Me.Controls.Add(Me.CancelBton)
        Me.Controls.Add(Me.ApplyToAllCells)
        Me.Controls.Add(Me.CircuitName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LibName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.RefLibs)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProjectName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Params"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EDIF  Parameters"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProjectName As System.Windows.Forms.TextBox
    Friend WithEvents RefLibs As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LibName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CircuitName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ApplyToAllCells As System.Windows.Forms.CheckBox
    Friend WithEvents CancelBton As System.Windows.Forms.Button
    Friend WithEvents ApplyBton As System.Windows.Forms.Button
    Friend WithEvents DefaultsBton As System.Windows.Forms.Button
    Friend WithEvents DesignLib As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NetListDefaultsBton As System.Windows.Forms.Button
    Friend WithEvents CustomDefaultsBton As System.Windows.Forms.Button
    Friend WithEvents WireListOnly As System.Windows.Forms.CheckBox
End Class
