<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Find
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.FindThis = New System.Windows.Forms.TextBox
        Me.Comment = New System.Windows.Forms.Label
        Me.WholeWord = New System.Windows.Forms.CheckBox
        Me.MatchCase = New System.Windows.Forms.CheckBox
        Me.FindNext_Button = New System.Windows.Forms.Button
        Me.Close_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Find:"
        '
        'FindThis
        '
        Me.FindThis.Location = New System.Drawing.Point(48, 12)
        Me.FindThis.Name = "FindThis"
        Me.FindThis.Size = New System.Drawing.Size(125, 20)
        Me.FindThis.TabIndex = 1
        '
        'Comment
        '
        Me.Comment.AutoSize = True
        Me.Comment.Location = New System.Drawing.Point(12, 42)
        Me.Comment.Name = "Comment"
        Me.Comment.Size = New System.Drawing.Size(39, 13)
        Me.Comment.TabIndex = 2
        Me.Comment.Text = "Label2"
        '
        'WholeWord
        '
        Me.WholeWord.AutoSize = True
        Me.WholeWord.Location = New System.Drawing.Point(179, 14)
        Me.WholeWord.Name = "WholeWord"
        Me.WholeWord.Size = New System.Drawing.Size(86, 17)
        Me.WholeWord.TabIndex = 3
        Me.WholeWord.Text = "Whole Word"
        Me.WholeWord.UseVisualStyleBackColor = True
        '
        'MatchCase
        '
        Me.MatchCase.AutoSize = True
        Me.MatchCase.Location = New System.Drawing.Point(271, 14)
        Me.MatchCase.Name = "MatchCase"
        Me.MatchCase.Size = New System.Drawing.Size(83, 17)
        Me.MatchCase.TabIndex = 4
        Me.MatchCase.Text = "Match Case"
        Me.MatchCase.UseVisualStyleBackColor = True
        '
        'FindNext_Button
        '
        Me.FindNext_Button.Location = New System.Drawing.Point(190, 37)
        Me.FindNext_Button.Name = "FindNext_Button"
        Me.FindNext_Button.Size = New System.Drawing.Size(75, 23)
        Me.FindNext_Button.TabIndex = 5
        Me.FindNext_Button.Text = "Find Next"
        Me.FindNext_Button.UseVisualStyleBackColor = True
        '
        'Close_Button
        '
        Me.Close_Button.Location = New System.Drawing.Point(271, 38)
        Me.Close_Button.Name = "Close_Button"
        Me.Close_Button.Size = New System.Drawing.Size(75, 23)
        Me.Close_Button.TabIndex = 6
        Me.Close_Button.Text = "Close"
        Me.Close_Button.UseVisualStyleBackColor = True
        '
        'Find
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(357, 69)
        Me.Controls.Add(Me.Close_Button)
        Me.Controls.Add(Me.FindNext_Button)
        Me.Controls.Add(Me.MatchCase)
        Me.Controls.Add(Me.WholeWord)
        Me.Controls.Add(Me.Comment)
        Me.Controls.Add(Me.FindThis)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Find"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Find Item in List"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FindThis As System.Windows.Forms.TextBox
    Friend WithEvents Comment As System.Windows.Forms.Label
    Friend WithEvents WholeWord As System.Windows.Forms.CheckBox
    Friend WithEvents MatchCase As System.Windows.Forms.CheckBox
    Friend WithEvents FindNext_Button As System.Windows.Forms.Button
    Friend WithEvents Close_Button As System.Windows.Forms.Button
End Class
