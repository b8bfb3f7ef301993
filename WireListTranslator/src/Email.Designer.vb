<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Email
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Email))
        Me.Label1 = New System.Windows.Forms.Label
        Me.EName = New System.Windows.Forms.TextBox
        Me.EAddress = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.EMessage = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.EAttachments = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.EBrowse = New System.Windows.Forms.Button
        Me.ECancel = New System.Windows.Forms.Button
        Me.ESend = New System.Windows.Forms.Button
        Me.EFopen = New System.Windows.Forms.OpenFileDialog
        Me.EClear = New System.Windows.Forms.Button
        Me.T = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name :"
        '
        'EName
        '
        Me.EName.Location = New System.Drawing.Point(65, 6)
        Me.EName.Name = "EName"
        Me.EName.Size = New System.Drawing.Size(207, 20)
        Me.EName.TabIndex = 1
        '
        'EAddress
        '
        Me.EAddress.Location = New System.Drawing.Point(65, 32)
        Me.EAddress.Name = "EAddress"
        Me.EAddress.Size = New System.Drawing.Size(207, 20)
        Me.EAddress.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Email :"
        '
        'EMessage
        '
        Me.EMessage.Location = New System.Drawing.Point(15, 77)
        Me.EMessage.Multiline = True
        Me.EMessage.Name = "EMessage"
        Me.EMessage.Size = New System.Drawing.Size(257, 81)
        Me.EMessage.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Message :"
        '
        'EAttachments
        '
        Me.EAttachments.AllowDrop = True
        Me.EAttachments.Location = New System.Drawing.Point(15, 181)
        Me.EAttachments.Multiline = True
        Me.EAttachments.Name = "EAttachments"
        Me.EAttachments.ReadOnly = True
        Me.EAttachments.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.EAttachments.Size = New System.Drawing.Size(257, 81)
        Me.EAttachments.TabIndex = 7
        Me.EAttachments.WordWrap = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 165)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Attachments :"
        '
        'EBrowse
        '
        Me.EBrowse.Location = New System.Drawing.Point(15, 268)
        Me.EBrowse.Name = "EBrowse"
        Me.EBrowse.Size = New System.Drawing.Size(53, 23)
        Me.EBrowse.TabIndex = 8
        Me.EBrowse.Text = "Browse"
        Me.EBrowse.UseVisualStyleBackColor = True
        '
        'ECancel
        '
        Me.ECancel.Location = New System.Drawing.Point(219, 268)
        Me.ECancel.Name = "ECancel"
        Me.ECancel.Size = New System.Drawing.Size(53, 23)
        Me.ECancel.TabIndex = 9
        Me.ECancel.Text = "Cancel"
        Me.ECancel.UseVisualStyleBackColor = True
        '
        'ESend
        '
        Me.ESend.Location = New System.Drawing.Point(160, 268)
        Me.ESend.Name = "ESend"
        Me.ESend.Size = New System.Drawing.Size(53, 23)
        Me.ESend.TabIndex = 10
        Me.ESend.Text = "Send"
        Me.ESend.UseVisualStyleBackColor = True
        '
        'EFopen
        '
        Me.EFopen.FileName = "OpenFileDialog1"
        '
        'EClear
        '
        Me.EClear.Location = New System.Drawing.Point(74, 268)
        Me.EClear.Name = "EClear"
        Me.EClear.Size = New System.Drawing.Size(53, 23)
        Me.EClear.TabIndex = 11
        Me.EClear.Text = "Clear"
        Me.EClear.UseVisualStyleBackColor = True
        '
        'T
        '
        Me.T.Location = New System.Drawing.Point(90, 155)
        Me.T.Name = "T"
        Me.T.Size = New System.Drawing.Size(100, 20)
        Me.T.TabIndex = 12
        '
        'Email
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 299)
        Me.Controls.Add(Me.T)
        Me.Controls.Add(Me.EClear)
        Me.Controls.Add(Me.ESend)
        Me.Controls.Add(Me.ECancel)
        Me.Controls.Add(Me.EBrowse)
        Me.Controls.Add(Me.EAttachments)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.EMessage)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.EAddress)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Email"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "File Format Request"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EName As System.Windows.Forms.TextBox
    Friend WithEvents EAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents EMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents EAttachments As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents EBrowse As System.Windows.Forms.Button
    Friend WithEvents ECancel As System.Windows.Forms.Button
    Friend WithEvents ESend As System.Windows.Forms.Button
    Friend WithEvents EFopen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents EClear As System.Windows.Forms.Button
    Friend WithEvents T As System.Windows.Forms.TextBox
End Class
