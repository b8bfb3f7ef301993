<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Logo = New System.Windows.Forms.PictureBox
        Me.ProductName = New System.Windows.Forms.Label
        Me.Version = New System.Windows.Forms.Label
        Me.SerialNumber = New System.Windows.Forms.Label
        Me.LicState = New System.Windows.Forms.Label
        Me.OKBton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.Logo.Image = My.Resources.About
        Me.Logo.Location = New System.Drawing.Point(12, 12)
        Me.Logo.Size = New System.Drawing.Size(64, 64)
        Me.Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ProductName.Location = New System.Drawing.Point(90, 12)
        Me.ProductName.Size = New System.Drawing.Size(300, 20)
        Me.Version.Location = New System.Drawing.Point(90, 36)
        Me.Version.Size = New System.Drawing.Size(300, 20)
        Me.SerialNumber.Location = New System.Drawing.Point(90, 60)
        Me.SerialNumber.Size = New System.Drawing.Size(300, 20)
        Me.LicState.Location = New System.Drawing.Point(90, 84)
        Me.LicState.Size = New System.Drawing.Size(300, 20)
        Me.OKBton.Location = New System.Drawing.Point(162, 116)
        Me.OKBton.Size = New System.Drawing.Size(75, 23)
        Me.OKBton.Text = "OK"
        Me.AcceptButton = Me.OKBton
        Me.ClientSize = New System.Drawing.Size(400, 151)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Logo, Me.ProductName, Me.Version, Me.SerialNumber, Me.LicState, Me.OKBton})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Logo As System.Windows.Forms.PictureBox
    Friend Shadows WithEvents ProductName As System.Windows.Forms.Label
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents SerialNumber As System.Windows.Forms.Label
    Friend WithEvents LicState As System.Windows.Forms.Label
    Friend WithEvents OKBton As System.Windows.Forms.Button
End Class
