<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MsgMain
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MsgMain))
        Me.Null = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.T = New System.Windows.Forms.TextBox
        Me.OKBton = New System.Windows.Forms.Button
        Me.MsgTxt = New System.Windows.Forms.RichTextBox
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.OPmenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DoDetail = New System.Windows.Forms.ToolStripMenuItem
        Me.DoCode = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.DoStats = New System.Windows.Forms.ToolStripMenuItem
        Me.NullMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.IL1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OPmenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Null
        '
        Me.Null.Name = "Null"
        Me.Null.Size = New System.Drawing.Size(61, 4)
        '
        'T
        '
        Me.T.Location = New System.Drawing.Point(60, 152)
        Me.T.Name = "T"
        Me.T.Size = New System.Drawing.Size(100, 20)
        Me.T.TabIndex = 2
        '
        'OKBton
        '
        Me.OKBton.Location = New System.Drawing.Point(143, 192)
        Me.OKBton.Name = "OKBton"
        Me.OKBton.Size = New System.Drawing.Size(75, 23)
        Me.OKBton.TabIndex = 3
        Me.OKBton.Text = "OK"
        Me.OKBton.UseVisualStyleBackColor = True
        '
        'MsgTxt
        '
        Me.MsgTxt.BackColor = System.Drawing.Color.White
        Me.MsgTxt.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MsgTxt.Location = New System.Drawing.Point(12, 12)
        Me.MsgTxt.Name = "MsgTxt"
        Me.MsgTxt.ReadOnly = True
        Me.MsgTxt.Size = New System.Drawing.Size(100, 96)
        Me.MsgTxt.TabIndex = 1
        Me.MsgTxt.Text = ""
        Me.MsgTxt.WordWrap = False
        '
        'OPmenu
        '
        Me.OPmenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoDetail, Me.DoCode, Me.ToolStripSeparator1, Me.DoStats})
        Me.OPmenu.Name = "OPmenu"
        Me.OPmenu.Size = New System.Drawing.Size(156, 76)
        '
        'DoDetail
        '
        Me.DoDetail.Image = Global.LongMessage.My.Resources.Resources.Errors
        Me.DoDetail.Name = "DoDetail"
        Me.DoDetail.Size = New System.Drawing.Size(155, 22)
        Me.DoDetail.Text = "Detail Error List"
        '
        'DoCode
        '
        Me.DoCode.Image = Global.LongMessage.My.Resources.Resources.Errors
        Me.DoCode.Name = "DoCode"
        Me.DoCode.Size = New System.Drawing.Size(155, 22)
        Me.DoCode.Text = "Error Code Line"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(152, 6)
        '
        'DoStats
        '
        Me.DoStats.Image = Global.LongMessage.My.Resources.Resources.Sumation
        Me.DoStats.Name = "DoStats"
        Me.DoStats.Size = New System.Drawing.Size(155, 22)
        Me.DoStats.Text = "Statistics"
        '
        'NullMenu
        '
        Me.NullMenu.Name = "NullMenu"
        Me.NullMenu.Size = New System.Drawing.Size(61, 4)
        '
        'IL1
        '
        Me.IL1.ImageStream = CType(resources.GetObject("IL1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IL1.TransparentColor = System.Drawing.Color.Transparent
        Me.IL1.Images.SetKeyName(0, "Errors")
        Me.IL1.Images.SetKeyName(1, "ErrorsActive")
        Me.IL1.Images.SetKeyName(2, "Sumation")
        '
        'MsgMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 261)
        Me.ControlBox = False
        Me.Controls.Add(Me.OKBton)
        Me.Controls.Add(Me.MsgTxt)
        Me.Controls.Add(Me.T)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(250, 200)
        Me.Name = "MsgMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.TopMost = True
        Me.OPmenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Null As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents T As System.Windows.Forms.TextBox
    Friend WithEvents OKBton As System.Windows.Forms.Button
    Friend WithEvents MsgTxt As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents OPmenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DoDetail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NullMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents IL1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DoStats As System.Windows.Forms.ToolStripMenuItem
End Class
