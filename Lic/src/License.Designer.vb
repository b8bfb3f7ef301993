<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class License
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SNLbl = New System.Windows.Forms.Label
        Me.HDLbl = New System.Windows.Forms.Label
        Me.ToLbl = New System.Windows.Forms.Label
        Me.CountLbl = New System.Windows.Forms.Label
        Me.ContactLbl = New System.Windows.Forms.Label
        Me.CodeLbl = New System.Windows.Forms.Label
        Me.CodeBox = New System.Windows.Forms.TextBox
        Me.EnterBton = New System.Windows.Forms.Button
        Me.LoadBton = New System.Windows.Forms.Button
        Me.OKBton = New System.Windows.Forms.Button
        Me.TTip = New System.Windows.Forms.ToolTip
        Me.SuspendLayout()
        Me.SNLbl.Location = New System.Drawing.Point(12, 12)
        Me.SNLbl.Size = New System.Drawing.Size(376, 20)
        Me.HDLbl.Location = New System.Drawing.Point(12, 36)
        Me.HDLbl.Size = New System.Drawing.Size(376, 20)
        Me.ToLbl.Location = New System.Drawing.Point(12, 60)
        Me.ToLbl.Size = New System.Drawing.Size(376, 20)
        Me.CountLbl.Location = New System.Drawing.Point(12, 84)
        Me.CountLbl.Size = New System.Drawing.Size(376, 48)
        Me.ContactLbl.Location = New System.Drawing.Point(12, 136)
        Me.ContactLbl.Size = New System.Drawing.Size(376, 20)
        Me.ContactLbl.Text = "Send the serial number and machine ID to request an enable code."
        Me.CodeLbl.Location = New System.Drawing.Point(12, 163)
        Me.CodeLbl.Size = New System.Drawing.Size(80, 20)
        Me.CodeLbl.Text = "Enable code:"
        Me.CodeBox.Location = New System.Drawing.Point(94, 160)
        Me.CodeBox.Size = New System.Drawing.Size(213, 20)
        Me.EnterBton.Location = New System.Drawing.Point(313, 158)
        Me.EnterBton.Size = New System.Drawing.Size(75, 23)
        Me.EnterBton.Text = "Enter"
        Me.LoadBton.Location = New System.Drawing.Point(12, 190)
        Me.LoadBton.Size = New System.Drawing.Size(150, 23)
        Me.LoadBton.Text = "Load licence file..."
        Me.OKBton.Location = New System.Drawing.Point(162, 224)
        Me.OKBton.Size = New System.Drawing.Size(75, 23)
        Me.OKBton.Text = "Close"
        Me.TTip.SetToolTip(Me.CodeBox, "Paste the enable code you received")
        Me.TTip.SetToolTip(Me.EnterBton, "Store the enable code and check it")
        Me.CancelButton = Me.OKBton
        Me.ClientSize = New System.Drawing.Size(400, 259)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.SNLbl, Me.HDLbl, Me.ToLbl, Me.CountLbl, Me.ContactLbl, Me.CodeLbl, Me.CodeBox, Me.EnterBton, Me.LoadBton, Me.OKBton})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Licence"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents SNLbl As System.Windows.Forms.Label
    Friend WithEvents HDLbl As System.Windows.Forms.Label
    Friend WithEvents ToLbl As System.Windows.Forms.Label
    Friend WithEvents CountLbl As System.Windows.Forms.Label
    Friend WithEvents ContactLbl As System.Windows.Forms.Label
    Friend WithEvents CodeLbl As System.Windows.Forms.Label
    Friend WithEvents CodeBox As System.Windows.Forms.TextBox
    Friend WithEvents EnterBton As System.Windows.Forms.Button
    Friend WithEvents LoadBton As System.Windows.Forms.Button
    Friend WithEvents OKBton As System.Windows.Forms.Button
    Friend WithEvents TTip As System.Windows.Forms.ToolTip
End Class
