<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IC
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
        Me.NetNamesCB = New System.Windows.Forms.CheckBox()
        Me.NetNamesTB = New System.Windows.Forms.TextBox()
        Me.ComponentNamesTB = New System.Windows.Forms.TextBox()
        Me.ComponentNamesCB = New System.Windows.Forms.CheckBox()
        Me.ValueTB = New System.Windows.Forms.TextBox()
        Me.ValueCB = New System.Windows.Forms.CheckBox()
        Me.LstIC = New System.Windows.Forms.TextBox()
        Me.CheckBton = New System.Windows.Forms.Button()
        Me.ReplaceBton = New System.Windows.Forms.Button()
        Me.CancelBton = New System.Windows.Forms.Button()
        Me.OKBton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ReplaceWithNN = New System.Windows.Forms.TextBox()
        Me.ReplaceWithCN = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ReplaceWithVN = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.T = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'NetNamesCB
        '
        Me.NetNamesCB.AutoSize = True
        Me.NetNamesCB.Location = New System.Drawing.Point(12, 12)
        Me.NetNamesCB.Name = "NetNamesCB"
        Me.NetNamesCB.Size = New System.Drawing.Size(79, 17)
        Me.NetNamesCB.TabIndex = 0
        Me.NetNamesCB.Text = "Net Names"
        Me.NetNamesCB.UseVisualStyleBackColor = True
        '
        'NetNamesTB
        '
        Me.NetNamesTB.Location = New System.Drawing.Point(139, 10)
        Me.NetNamesTB.Name = "NetNamesTB"
        Me.NetNamesTB.Size = New System.Drawing.Size(100, 20)
        Me.NetNamesTB.TabIndex = 1
        '
        'ComponentNamesTB
        '
        Me.ComponentNamesTB.Location = New System.Drawing.Point(139, 62)
        Me.ComponentNamesTB.Name = "ComponentNamesTB"
        Me.ComponentNamesTB.Size = New System.Drawing.Size(100, 20)
        Me.ComponentNamesTB.TabIndex = 5
        '
        'ComponentNamesCB
        '
        Me.ComponentNamesCB.AutoSize = True
        Me.ComponentNamesCB.Location = New System.Drawing.Point(12, 64)
        Me.ComponentNamesCB.Name = "ComponentNamesCB"
        Me.ComponentNamesCB.Size = New System.Drawing.Size(116, 17)
        Me.ComponentNamesCB.TabIndex = 4
        Me.ComponentNamesCB.Text = "Component Names"
        Me.ComponentNamesCB.UseVisualStyleBackColor = True
        '
        'ValueTB
        '
        Me.ValueTB.Location = New System.Drawing.Point(139, 114)
        Me.ValueTB.Name = "ValueTB"
        Me.ValueTB.Size = New System.Drawing.Size(100, 20)
        Me.ValueTB.TabIndex = 9
        '
        'ValueCB
        '
        Me.ValueCB.AutoSize = True
        Me.ValueCB.Location = New System.Drawing.Point(12, 116)
        Me.ValueCB.Name = "ValueCB"
        Me.ValueCB.Size = New System.Drawing.Size(58, 17)
        Me.ValueCB.TabIndex = 8
        Me.ValueCB.Text = "Values"
        Me.ValueCB.UseVisualStyleBackColor = True
        '
        'LstIC
        '
        Me.LstIC.Location = New System.Drawing.Point(245, 12)
        Me.LstIC.Multiline = True
        Me.LstIC.Name = "LstIC"
        Me.LstIC.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.LstIC.Size = New System.Drawing.Size(261, 148)
        Me.LstIC.TabIndex = 16
        Me.LstIC.TabStop = False
        Me.LstIC.WordWrap = False
        '
        'CheckBton
        '
        Me.CheckBton.Location = New System.Drawing.Point(245, 166)
        Me.CheckBton.Name = "CheckBton"
        Me.CheckBton.Size = New System.Drawing.Size(61, 23)
        Me.CheckBton.TabIndex = 12
        Me.CheckBton.Text = "Check"
        Me.CheckBton.UseVisualStyleBackColor = True
        '
        'ReplaceBton
        '
        Me.ReplaceBton.Location = New System.Drawing.Point(311, 166)
        Me.ReplaceBton.Name = "ReplaceBton"
        Me.ReplaceBton.Size = New System.Drawing.Size(61, 23)
        Me.ReplaceBton.TabIndex = 13
        Me.ReplaceBton.Text = "Replace"
        Me.ReplaceBton.UseVisualStyleBackColor = True
        '
        'CancelBton
        '
        Me.CancelBton.Location = New System.Drawing.Point(445, 166)
        Me.CancelBton.Name = "CancelBton"
        Me.CancelBton.Size = New System.Drawing.Size(61, 23)
        Me.CancelBton.TabIndex = 15
        Me.CancelBton.Text = "Cancel"
        Me.CancelBton.UseVisualStyleBackColor = True
        '
        'OKBton
        '
        Me.OKBton.Location = New System.Drawing.Point(378, 166)
        Me.OKBton.Name = "OKBton"
        Me.OKBton.Size = New System.Drawing.Size(61, 23)
        Me.OKBton.TabIndex = 14
        Me.OKBton.Text = "OK"
        Me.OKBton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(64, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Replace with"
        '
        'ReplaceWithNN
        '
        Me.ReplaceWithNN.Location = New System.Drawing.Point(139, 36)
        Me.ReplaceWithNN.Name = "ReplaceWithNN"
        Me.ReplaceWithNN.Size = New System.Drawing.Size(33, 20)
        Me.ReplaceWithNN.TabIndex = 3
        Me.ReplaceWithNN.Text = "_"
        Me.ReplaceWithNN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ReplaceWithCN
        '
        Me.ReplaceWithCN.Location = New System.Drawing.Point(139, 88)
        Me.ReplaceWithCN.Name = "ReplaceWithCN"
        Me.ReplaceWithCN.Size = New System.Drawing.Size(33, 20)
        Me.ReplaceWithCN.TabIndex = 7
        Me.ReplaceWithCN.Text = "_"
        Me.ReplaceWithCN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(64, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Replace with"
        '
        'ReplaceWithVN
        '
        Me.ReplaceWithVN.Location = New System.Drawing.Point(139, 140)
        Me.ReplaceWithVN.Name = "ReplaceWithVN"
        Me.ReplaceWithVN.Size = New System.Drawing.Size(33, 20)
        Me.ReplaceWithVN.TabIndex = 11
        Me.ReplaceWithVN.Text = "_"
        Me.ReplaceWithVN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(64, 143)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Replace with"
        '
        'T
        '
        Me.T.Location = New System.Drawing.Point(12, 159)
        Me.T.Name = "T"
        Me.T.Size = New System.Drawing.Size(17, 20)
        Me.T.TabIndex = 17
        '
        'IC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(518, 198)
        Me.Controls.Add(Me.T)
        Me.Controls.Add(Me.ReplaceWithVN)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ReplaceWithCN)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ReplaceWithNN)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBton)
        Me.Controls.Add(Me.CancelBton)
        Me.Controls.Add(Me.ReplaceBton)
        Me.Controls.Add(Me.CheckBton)
        Me.Controls.Add(Me.LstIC)
        Me.Controls.Add(Me.ValueTB)
        Me.Controls.Add(Me.ValueCB)
        Me.Controls.Add(Me.ComponentNamesTB)
        Me.Controls.Add(Me.ComponentNamesCB)
        Me.Controls.Add(Me.NetNamesTB)
        Me.Controls.Add(Me.NetNamesCB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IC"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Check and Replace Illegal Characters"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NetNamesCB As System.Windows.Forms.CheckBox
    Friend WithEvents NetNamesTB As System.Windows.Forms.TextBox
    Friend WithEvents ComponentNamesTB As System.Windows.Forms.TextBox
    Friend WithEvents ComponentNamesCB As System.Windows.Forms.CheckBox
    Friend WithEvents ValueTB As System.Windows.Forms.TextBox
    Friend WithEvents ValueCB As System.Windows.Forms.CheckBox
    Friend WithEvents LstIC As System.Windows.Forms.TextBox
    Friend WithEvents CheckBton As System.Windows.Forms.Button
    Friend WithEvents ReplaceBton As System.Windows.Forms.Button
    Friend WithEvents CancelBton As System.Windows.Forms.Button
    Friend WithEvents OKBton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ReplaceWithNN As System.Windows.Forms.TextBox
    Friend WithEvents ReplaceWithCN As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ReplaceWithVN As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents T As System.Windows.Forms.TextBox
End Class
