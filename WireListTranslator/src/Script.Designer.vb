<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Script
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Script))
        Me.SCR = New System.Windows.Forms.RichTextBox()
        Me.CancelBton = New System.Windows.Forms.Button()
        Me.ExecuteBton = New System.Windows.Forms.Button()
        Me.NewBton = New System.Windows.Forms.Button()
        Me.LoadBton = New System.Windows.Forms.Button()
        Me.SaveBton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'SCR
        '
        Me.SCR.Location = New System.Drawing.Point(12, 12)
        Me.SCR.Name = "SCR"
        Me.SCR.Size = New System.Drawing.Size(399, 246)
        Me.SCR.TabIndex = 0
        Me.SCR.Text = ""
        '
        'CancelBton
        '
        Me.CancelBton.Location = New System.Drawing.Point(336, 264)
        Me.CancelBton.Name = "CancelBton"
        Me.CancelBton.Size = New System.Drawing.Size(75, 23)
        Me.CancelBton.TabIndex = 1
        Me.CancelBton.Text = "Cancel"
        Me.CancelBton.UseVisualStyleBackColor = True
        '
        'ExecuteBton
        '
        Me.ExecuteBton.Location = New System.Drawing.Point(255, 264)
        Me.ExecuteBton.Name = "ExecuteBton"
        Me.ExecuteBton.Size = New System.Drawing.Size(75, 23)
        Me.ExecuteBton.TabIndex = 2
        Me.ExecuteBton.Text = "Execute"
        Me.ExecuteBton.UseVisualStyleBackColor = True
        '
        'NewBton
        '
        Me.NewBton.Location = New System.Drawing.Point(12, 264)
        Me.NewBton.Name = "NewBton"
        Me.NewBton.Size = New System.Drawing.Size(75, 23)
        Me.NewBton.TabIndex = 3
        Me.NewBton.Text = "New"
        Me.NewBton.UseVisualStyleBackColor = True
        '
        'LoadBton
        '
        Me.LoadBton.Location = New System.Drawing.Point(93, 264)
        Me.LoadBton.Name = "LoadBton"
        Me.LoadBton.Size = New System.Drawing.Size(75, 23)
        Me.LoadBton.TabIndex = 4
        Me.LoadBton.Text = "Load"
        Me.LoadBton.UseVisualStyleBackColor = True
        '
        'SaveBton
        '
        Me.SaveBton.Location = New System.Drawing.Point(174, 264)
        Me.SaveBton.Name = "SaveBton"
        Me.SaveBton.Size = New System.Drawing.Size(75, 23)
        Me.SaveBton.TabIndex = 5
        Me.SaveBton.Text = "Save"
        Me.SaveBton.UseVisualStyleBackColor = True
        '
        'Script
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 296)
        Me.Controls.Add(Me.SaveBton)
        Me.Controls.Add(Me.LoadBton)
        Me.Controls.Add(Me.NewBton)
        Me.Controls.Add(Me.ExecuteBton)
        Me.Controls.Add(Me.CancelBton)
        Me.Controls.Add(Me.SCR)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(438, 335)
        Me.Name = "Script"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Script"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SCR As System.Windows.Forms.RichTextBox
    Friend WithEvents CancelBton As System.Windows.Forms.Button
    Friend WithEvents ExecuteBton As System.Windows.Forms.Button
    Friend WithEvents NewBton As System.Windows.Forms.Button
    Friend WithEvents LoadBton As System.Windows.Forms.Button
    Friend WithEvents SaveBton As System.Windows.Forms.Button
End Class
