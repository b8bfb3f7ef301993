<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompLoc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CompLoc))
        Me.CancelBton = New System.Windows.Forms.Button
        Me.OKBton = New System.Windows.Forms.Button
        Me.L5 = New System.Windows.Forms.Label
        Me.T = New System.Windows.Forms.TextBox
        Me.P1 = New System.Windows.Forms.Panel
        Me.OUMM = New System.Windows.Forms.RadioButton
        Me.OUCM = New System.Windows.Forms.RadioButton
        Me.OUMil = New System.Windows.Forms.RadioButton
        Me.OUInch = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.IU = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.P2 = New System.Windows.Forms.Panel
        Me.BDY = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.BDX = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.VList = New System.Windows.Forms.DataGridView
        Me.VX = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VY = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.P1.SuspendLayout()
        Me.P2.SuspendLayout()
        CType(Me.VList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelBton
        '
        Me.CancelBton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBton.Location = New System.Drawing.Point(213, 271)
        Me.CancelBton.Name = "CancelBton"
        Me.CancelBton.Size = New System.Drawing.Size(75, 23)
        Me.CancelBton.TabIndex = 4
        Me.CancelBton.Text = "No"
        Me.CancelBton.UseVisualStyleBackColor = True
        '
        'OKBton
        '
        Me.OKBton.Location = New System.Drawing.Point(132, 271)
        Me.OKBton.Name = "OKBton"
        Me.OKBton.Size = New System.Drawing.Size(75, 23)
        Me.OKBton.TabIndex = 3
        Me.OKBton.Text = "Yes"
        Me.OKBton.UseVisualStyleBackColor = True
        '
        'L5
        '
        Me.L5.AutoSize = True
        Me.L5.Location = New System.Drawing.Point(9, 276)
        Me.L5.Name = "L5"
        Me.L5.Size = New System.Drawing.Size(71, 13)
        Me.L5.TabIndex = 2
        Me.L5.Text = "Convert Units"
        '
        'T
        '
        Me.T.Location = New System.Drawing.Point(19, 292)
        Me.T.Name = "T"
        Me.T.Size = New System.Drawing.Size(100, 20)
        Me.T.TabIndex = 5
        Me.T.TabStop = False
        '
        'P1
        '
        Me.P1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P1.Controls.Add(Me.OUMM)
        Me.P1.Controls.Add(Me.OUCM)
        Me.P1.Controls.Add(Me.OUMil)
        Me.P1.Controls.Add(Me.OUInch)
        Me.P1.Controls.Add(Me.Label3)
        Me.P1.Controls.Add(Me.IU)
        Me.P1.Controls.Add(Me.Label1)
        Me.P1.Location = New System.Drawing.Point(12, 12)
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(276, 54)
        Me.P1.TabIndex = 0
        '
        'OUMM
        '
        Me.OUMM.AutoSize = True
        Me.OUMM.Location = New System.Drawing.Point(221, 27)
        Me.OUMM.Name = "OUMM"
        Me.OUMM.Size = New System.Drawing.Size(43, 17)
        Me.OUMM.TabIndex = 6
        Me.OUMM.TabStop = True
        Me.OUMM.Text = "MM"
        Me.OUMM.UseVisualStyleBackColor = True
        '
        'OUCM
        '
        Me.OUCM.AutoSize = True
        Me.OUCM.Location = New System.Drawing.Point(174, 27)
        Me.OUCM.Name = "OUCM"
        Me.OUCM.Size = New System.Drawing.Size(41, 17)
        Me.OUCM.TabIndex = 5
        Me.OUCM.TabStop = True
        Me.OUCM.Text = "CM"
        Me.OUCM.UseVisualStyleBackColor = True
        '
        'OUMil
        '
        Me.OUMil.AutoSize = True
        Me.OUMil.Location = New System.Drawing.Point(130, 25)
        Me.OUMil.Name = "OUMil"
        Me.OUMil.Size = New System.Drawing.Size(38, 17)
        Me.OUMil.TabIndex = 4
        Me.OUMil.TabStop = True
        Me.OUMil.Text = "Mil"
        Me.OUMil.UseVisualStyleBackColor = True
        '
        'OUInch
        '
        Me.OUInch.AutoSize = True
        Me.OUInch.Location = New System.Drawing.Point(78, 26)
        Me.OUInch.Name = "OUInch"
        Me.OUInch.Size = New System.Drawing.Size(46, 17)
        Me.OUInch.TabIndex = 3
        Me.OUInch.TabStop = True
        Me.OUInch.Text = "Inch"
        Me.OUInch.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Output Units"
        '
        'IU
        '
        Me.IU.AutoSize = True
        Me.IU.Location = New System.Drawing.Point(75, 10)
        Me.IU.Name = "IU"
        Me.IU.Size = New System.Drawing.Size(39, 13)
        Me.IU.TabIndex = 1
        Me.IU.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Input Units"
        '
        'P2
        '
        Me.P2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P2.Controls.Add(Me.BDY)
        Me.P2.Controls.Add(Me.Label4)
        Me.P2.Controls.Add(Me.BDX)
        Me.P2.Controls.Add(Me.Label2)
        Me.P2.Controls.Add(Me.VList)
        Me.P2.Location = New System.Drawing.Point(12, 72)
        Me.P2.Name = "P2"
        Me.P2.Size = New System.Drawing.Size(276, 193)
        Me.P2.TabIndex = 1
        '
        'BDY
        '
        Me.BDY.Location = New System.Drawing.Point(197, 6)
        Me.BDY.Name = "BDY"
        Me.BDY.Size = New System.Drawing.Size(69, 20)
        Me.BDY.TabIndex = 3
        Me.BDY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(174, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = " Y"
        '
        'BDX
        '
        Me.BDX.Location = New System.Drawing.Point(99, 6)
        Me.BDX.Name = "BDX"
        Me.BDX.Size = New System.Drawing.Size(69, 20)
        Me.BDX.TabIndex = 1
        Me.BDX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Board Datum  X"
        '
        'VList
        '
        Me.VList.AllowUserToAddRows = False
        Me.VList.AllowUserToDeleteRows = False
        Me.VList.AllowUserToResizeColumns = False
        Me.VList.AllowUserToResizeRows = False
        Me.VList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.VX, Me.VY})
        Me.VList.Location = New System.Drawing.Point(11, 32)
        Me.VList.Name = "VList"
        Me.VList.RowHeadersVisible = False
        Me.VList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.VList.Size = New System.Drawing.Size(253, 150)
        Me.VList.TabIndex = 4
        '
        'VX
        '
        Me.VX.Frozen = True
        Me.VX.HeaderText = "X"
        Me.VX.Name = "VX"
        Me.VX.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'VY
        '
        Me.VY.Frozen = True
        Me.VY.HeaderText = "Y"
        Me.VY.Name = "VY"
        Me.VY.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CompLoc
        '
        Me.AcceptButton = Me.OKBton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBton
        Me.ClientSize = New System.Drawing.Size(301, 303)
        Me.Controls.Add(Me.P2)
        Me.Controls.Add(Me.P1)
        Me.Controls.Add(Me.T)
        Me.Controls.Add(Me.L5)
        Me.Controls.Add(Me.OKBton)
        Me.Controls.Add(Me.CancelBton)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CompLoc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Units"
        Me.P1.ResumeLayout(False)
        Me.P1.PerformLayout()
        Me.P2.ResumeLayout(False)
        Me.P2.PerformLayout()
        CType(Me.VList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelBton As System.Windows.Forms.Button
    Friend WithEvents OKBton As System.Windows.Forms.Button
    Friend WithEvents L5 As System.Windows.Forms.Label
    Friend WithEvents T As System.Windows.Forms.TextBox
    Friend WithEvents P1 As System.Windows.Forms.Panel
    Friend WithEvents OUMM As System.Windows.Forms.RadioButton
    Friend WithEvents OUCM As System.Windows.Forms.RadioButton
    Friend WithEvents OUMil As System.Windows.Forms.RadioButton
    Friend WithEvents OUInch As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents IU As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents P2 As System.Windows.Forms.Panel
    Friend WithEvents BDY As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BDX As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents VList As System.Windows.Forms.DataGridView
    Friend WithEvents VX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VY As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
