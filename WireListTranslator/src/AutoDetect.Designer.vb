<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoDetect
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
        Me.Fmat0 = New System.Windows.Forms.RadioButton
        Me.Fmat1 = New System.Windows.Forms.RadioButton
        Me.Fmat2 = New System.Windows.Forms.RadioButton
        Me.Fmat3 = New System.Windows.Forms.RadioButton
        Me.Fmat4 = New System.Windows.Forms.RadioButton
        Me.Fmat5 = New System.Windows.Forms.RadioButton
        Me.Fmat6 = New System.Windows.Forms.RadioButton
        Me.Fmat7 = New System.Windows.Forms.RadioButton
        Me.FN = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Fmat0
        '
        Me.Fmat0.AutoSize = True
        Me.Fmat0.Location = New System.Drawing.Point(12, 12)
        Me.Fmat0.Name = "Fmat0"
        Me.Fmat0.Size = New System.Drawing.Size(54, 17)
        Me.Fmat0.TabIndex = 1
        Me.Fmat0.TabStop = True
        Me.Fmat0.Text = "Fmat0"
        Me.Fmat0.UseVisualStyleBackColor = True
        '
        'Fmat1
        '
        Me.Fmat1.AutoSize = True
        Me.Fmat1.Location = New System.Drawing.Point(12, 35)
        Me.Fmat1.Name = "Fmat1"
        Me.Fmat1.Size = New System.Drawing.Size(54, 17)
        Me.Fmat1.TabIndex = 2
        Me.Fmat1.TabStop = True
        Me.Fmat1.Text = "Fmat1"
        Me.Fmat1.UseVisualStyleBackColor = True
        '
        'Fmat2
        '
        Me.Fmat2.AutoSize = True
        Me.Fmat2.Location = New System.Drawing.Point(12, 58)
        Me.Fmat2.Name = "Fmat2"
        Me.Fmat2.Size = New System.Drawing.Size(54, 17)
        Me.Fmat2.TabIndex = 3
        Me.Fmat2.TabStop = True
        Me.Fmat2.Text = "Fmat2"
        Me.Fmat2.UseVisualStyleBackColor = True
        '
        'Fmat3
        '
        Me.Fmat3.AutoSize = True
        Me.Fmat3.Location = New System.Drawing.Point(12, 81)
        Me.Fmat3.Name = "Fmat3"
        Me.Fmat3.Size = New System.Drawing.Size(54, 17)
        Me.Fmat3.TabIndex = 4
        Me.Fmat3.TabStop = True
        Me.Fmat3.Text = "Fmat3"
        Me.Fmat3.UseVisualStyleBackColor = True
        '
        'Fmat4
        '
        Me.Fmat4.AutoSize = True
        Me.Fmat4.Location = New System.Drawing.Point(219, 12)
        Me.Fmat4.Name = "Fmat4"
        Me.Fmat4.Size = New System.Drawing.Size(54, 17)
        Me.Fmat4.TabIndex = 5
        Me.Fmat4.TabStop = True
        Me.Fmat4.Text = "Fmat4"
        Me.Fmat4.UseVisualStyleBackColor = True
        '
        'Fmat5
        '
        Me.Fmat5.AutoSize = True
        Me.Fmat5.Location = New System.Drawing.Point(219, 35)
        Me.Fmat5.Name = "Fmat5"
        Me.Fmat5.Size = New System.Drawing.Size(54, 17)
        Me.Fmat5.TabIndex = 6
        Me.Fmat5.TabStop = True
        Me.Fmat5.Text = "Fmat5"
        Me.Fmat5.UseVisualStyleBackColor = True
        '
        'Fmat6
        '
        Me.Fmat6.AutoSize = True
        Me.Fmat6.Location = New System.Drawing.Point(219, 58)
        Me.Fmat6.Name = "Fmat6"
        Me.Fmat6.Size = New System.Drawing.Size(54, 17)
        Me.Fmat6.TabIndex = 7
        Me.Fmat6.TabStop = True
        Me.Fmat6.Text = "Fmat6"
        Me.Fmat6.UseVisualStyleBackColor = True
        '
        'Fmat7
        '
        Me.Fmat7.AutoSize = True
        Me.Fmat7.Location = New System.Drawing.Point(219, 81)
        Me.Fmat7.Name = "Fmat7"
        Me.Fmat7.Size = New System.Drawing.Size(54, 17)
        Me.Fmat7.TabIndex = 8
        Me.Fmat7.TabStop = True
        Me.Fmat7.Text = "Fmat7"
        Me.Fmat7.UseVisualStyleBackColor = True
        '
        'FN
        '
        Me.FN.AutoSize = True
        Me.FN.Location = New System.Drawing.Point(9, 110)
        Me.FN.Name = "FN"
        Me.FN.Size = New System.Drawing.Size(27, 13)
        Me.FN.TabIndex = 9
        Me.FN.Text = "xxxx"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(19, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "L1"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(313, 133)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(98, 23)
        Me.Cancel_Button.TabIndex = 11
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(209, 133)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(98, 23)
        Me.OK_Button.TabIndex = 12
        Me.OK_Button.Text = "Open Selected"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'AutoDetect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 171)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.FN)
        Me.Controls.Add(Me.Fmat7)
        Me.Controls.Add(Me.Fmat6)
        Me.Controls.Add(Me.Fmat5)
        Me.Controls.Add(Me.Fmat4)
        Me.Controls.Add(Me.Fmat3)
        Me.Controls.Add(Me.Fmat2)
        Me.Controls.Add(Me.Fmat1)
        Me.Controls.Add(Me.Fmat0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AutoDetect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Auto Detect File Format"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Fmat0 As System.Windows.Forms.RadioButton
    Friend WithEvents Fmat1 As System.Windows.Forms.RadioButton
    Friend WithEvents Fmat2 As System.Windows.Forms.RadioButton
    Friend WithEvents Fmat3 As System.Windows.Forms.RadioButton
    Friend WithEvents Fmat4 As System.Windows.Forms.RadioButton
    Friend WithEvents Fmat5 As System.Windows.Forms.RadioButton
    Friend WithEvents Fmat6 As System.Windows.Forms.RadioButton
    Friend WithEvents Fmat7 As System.Windows.Forms.RadioButton
    Friend WithEvents FN As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
End Class
