<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Splash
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
Me.components = New System.ComponentModel.Container()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Splash))
Me.Panel1 = New System.Windows.Forms.Panel()
Me.SerialNumber = New System.Windows.Forms.Label()
Me.Label4 = New System.Windows.Forms.Label()
Me.CopyRight = New System.Windows.Forms.Label()
Me.Version = New System.Windows.Forms.Label()
Me.Label3 = New System.Windows.Forms.Label()
Me.Label2 = New System.Windows.Forms.Label()
Me.LicensedTo = New System.Windows.Forms.Label()
Me.DemoCount = New System.Windows.Forms.Label()
Me.Tick = New System.Windows.Forms.Timer(Me.components)
Me.PictureBox1 = New System.Windows.Forms.PictureBox()
Me.Panel1.SuspendLayout()
CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'Panel1
'
Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
Me.Panel1.Controls.Add(Me.SerialNumber)
Me.Panel1.Controls.Add(Me.Label4)
Me.Panel1.Controls.Add(Me.CopyRight)
Me.Panel1.Controls.Add(Me.Version)
Me.Panel1.Controls.Add(Me.Label3)
Me.Panel1.Controls.Add(Me.Label2)
Me.Panel1.Controls.Add(Me.LicensedTo)
Me.Panel1.Controls.Add(Me.DemoCount)
Me.Panel1.Controls.Add(Me.PictureBox1)
Me.Panel1.Location = New System.Drawing.Point(8, 8)
Me.Panel1.Margin = New System.Windows.Forms.Padding(1)
Me.Panel1.Name = "Panel1"
Me.Panel1.Size = New System.Drawing.Size(482, 289)
Me.Panel1.TabIndex = 0
'
'SerialNumber
'
Me.SerialNumber.AutoSize = True
Me.SerialNumber.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.SerialNumber.Location = New System.Drawing.Point(300, 259)
Me.SerialNumber.Margin = New System.Windows.Forms.Padding(2)
Me.SerialNumber.Name = "SerialNumber"
Me.SerialNumber.Size = New System.Drawing.Size(74, 16)
Me.SerialNumber.TabIndex = 8
Me.SerialNumber.Text = "SN: 123456789"
'
'Label4
'
Me.Label4.AutoSize = True
Me.Label4.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label4.Location = New System.Drawing.Point(300, 239)
Me.Label4.Margin = New System.Windows.Forms.Padding(2)
Me.Label4.Name = "Label4"
Me.Label4.Size = New System.Drawing.Size(85, 16)
Me.Label4.TabIndex = 7
Me.Label4.Text = "Northgate Circuits Ltd"
'
'CopyRight
'
Me.CopyRight.AutoSize = True
Me.CopyRight.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.CopyRight.Location = New System.Drawing.Point(300, 219)
Me.CopyRight.Margin = New System.Windows.Forms.Padding(2)
Me.CopyRight.Name = "CopyRight"
Me.CopyRight.Size = New System.Drawing.Size(56, 16)
Me.CopyRight.TabIndex = 6
Me.CopyRight.Text = "Copy Right"
'
'Version
'
Me.Version.AutoSize = True
Me.Version.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Version.Location = New System.Drawing.Point(299, 196)
Me.Version.Margin = New System.Windows.Forms.Padding(2)
Me.Version.Name = "Version"
Me.Version.Size = New System.Drawing.Size(67, 19)
Me.Version.TabIndex = 5
Me.Version.Text = "Version"
'
'Label3
'
Me.Label3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.Label3.AutoEllipsis = True
Me.Label3.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label3.Location = New System.Drawing.Point(197, 79)
Me.Label3.Name = "Label3"
Me.Label3.Size = New System.Drawing.Size(254, 86)
Me.Label3.TabIndex = 4
Me.Label3.Text = "Wirelist  Translator"
Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'Label2
'
Me.Label2.AutoEllipsis = True
Me.Label2.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label2.Location = New System.Drawing.Point(194, 50)
Me.Label2.Name = "Label2"
Me.Label2.Size = New System.Drawing.Size(264, 29)
Me.Label2.TabIndex = 3
Me.Label2.Text = "Bright Harbor - CoilWorks"
Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'LicensedTo
'
Me.LicensedTo.AutoSize = True
Me.LicensedTo.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.LicensedTo.Location = New System.Drawing.Point(196, 10)
Me.LicensedTo.Name = "LicensedTo"
Me.LicensedTo.Size = New System.Drawing.Size(83, 20)
Me.LicensedTo.TabIndex = 2
Me.LicensedTo.Text = "Licensed To"
'
'DemoCount
'
Me.DemoCount.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.DemoCount.Location = New System.Drawing.Point(20, 219)
Me.DemoCount.Name = "DemoCount"
Me.DemoCount.Size = New System.Drawing.Size(212, 56)
Me.DemoCount.TabIndex = 1
Me.DemoCount.Text = "DemoCount"
'
'Tick
'
Me.Tick.Interval = 1
'
'PictureBox1
'
Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.PictureBox1.Image = My.Resources.Resources.LogoXlate
Me.PictureBox1.Location = New System.Drawing.Point(23, 50)
Me.PictureBox1.Name = "PictureBox1"
Me.PictureBox1.Size = New System.Drawing.Size(139, 154)
Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
Me.PictureBox1.TabIndex = 0
Me.PictureBox1.TabStop = False
'
'Splash
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.Color.Blue
Me.ClientSize = New System.Drawing.Size(498, 305)
Me.ControlBox = False
Me.Controls.Add(Me.Panel1)
Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "Splash"
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.TopMost = True
Me.Panel1.ResumeLayout(False)
Me.Panel1.PerformLayout()
CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)

End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LicensedTo As System.Windows.Forms.Label
    Friend WithEvents DemoCount As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CopyRight As System.Windows.Forms.Label
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SerialNumber As System.Windows.Forms.Label
    Friend WithEvents Tick As System.Windows.Forms.Timer
End Class
