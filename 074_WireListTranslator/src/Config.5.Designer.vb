Partial Class Config
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'PictureBox77
        '
        Me.PictureBox77.Location = New System.Drawing.Point(6, 6)
        Me.PictureBox77.Name = "PictureBox77"
        Me.PictureBox77.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox77.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox77.TabIndex = 16
        Me.PictureBox77.TabStop = False
        '
        'PictureBox78
        '
        Me.PictureBox78.Image = My.Resources.Resources.EDWinLogo
        Me.PictureBox78.Location = New System.Drawing.Point(209, 113)
        Me.PictureBox78.Name = "PictureBox78"
        Me.PictureBox78.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox78.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox78.TabIndex = 2
        Me.PictureBox78.TabStop = False
        '
        'PictureBox79
        '
        Me.PictureBox79.Image = My.Resources.Resources.Generic
        Me.PictureBox79.Location = New System.Drawing.Point(6, 114)
        Me.PictureBox79.Name = "PictureBox79"
        Me.PictureBox79.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox79.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox79.TabIndex = 76
        Me.PictureBox79.TabStop = False
        '
        'PictureBox80
        '
        Me.PictureBox80.Image = My.Resources.Resources.EagleLogo
        Me.PictureBox80.Location = New System.Drawing.Point(209, 70)
        Me.PictureBox80.Name = "PictureBox80"
        Me.PictureBox80.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox80.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox80.TabIndex = 4
        Me.PictureBox80.TabStop = False
        '
        'PictureBox81
        '
        Me.PictureBox81.Image = My.Resources.Resources.CadStar
        Me.PictureBox81.Location = New System.Drawing.Point(6, 71)
        Me.PictureBox81.Name = "PictureBox81"
        Me.PictureBox81.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox81.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox81.TabIndex = 74
        Me.PictureBox81.TabStop = False
        '
        'PictureBox82
        '
        Me.PictureBox82.Image = My.Resources.Resources.CADintLogo
        Me.PictureBox82.Location = New System.Drawing.Point(6, 28)
        Me.PictureBox82.Name = "PictureBox82"
        Me.PictureBox82.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox82.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox82.TabIndex = 14
        Me.PictureBox82.TabStop = False
        '
        'PictureBox83
        '
        Me.PictureBox83.Image = My.Resources.Resources.Generic
        Me.PictureBox83.Location = New System.Drawing.Point(6, 49)
        Me.PictureBox83.Name = "PictureBox83"
        Me.PictureBox83.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox83.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox83.TabIndex = 44
        Me.PictureBox83.TabStop = False
        '
        'PictureBox84
        '
        Me.PictureBox84.Image = My.Resources.Resources.ExpressPCB
        Me.PictureBox84.Location = New System.Drawing.Point(209, 134)
        Me.PictureBox84.Name = "PictureBox84"
        Me.PictureBox84.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox84.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox84.TabIndex = 32
        Me.PictureBox84.TabStop = False
        '
        'PictureBox85
        '
        Me.PictureBox85.Image = My.Resources.Resources.Generic
        Me.PictureBox85.Location = New System.Drawing.Point(6, 92)
        Me.PictureBox85.Name = "PictureBox85"
        Me.PictureBox85.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox85.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox85.TabIndex = 20
        Me.PictureBox85.TabStop = False
        '
        'PictureBox86
        '
        Me.PictureBox86.Image = My.Resources.Resources.DesignSpark
        Me.PictureBox86.Location = New System.Drawing.Point(209, 27)
        Me.PictureBox86.Name = "PictureBox86"
        Me.PictureBox86.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox86.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox86.TabIndex = 22
        Me.PictureBox86.TabStop = False
        '
        'PictureBox87
        '
        Me.PictureBox87.Image = My.Resources.Resources.KiCad
        Me.PictureBox87.Location = New System.Drawing.Point(209, 155)
        Me.PictureBox87.Name = "PictureBox87"
        Me.PictureBox87.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox87.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox87.TabIndex = 26
        Me.PictureBox87.TabStop = False
        '
        'PictureBox88
        '
        Me.PictureBox88.Image = My.Resources.Resources.Intergraph
        Me.PictureBox88.Location = New System.Drawing.Point(209, 180)
        Me.PictureBox88.Name = "PictureBox88"
        Me.PictureBox88.Size = New System.Drawing.Size(16, 14)
        Me.PictureBox88.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox88.TabIndex = 110
        Me.PictureBox88.TabStop = False
        '
        'PictureBox89
        '
        Me.PictureBox89.Image = My.Resources.Resources.Generic
        Me.PictureBox89.Location = New System.Drawing.Point(209, 92)
        Me.PictureBox89.Name = "PictureBox89"
        Me.PictureBox89.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox89.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox89.TabIndex = 108
        Me.PictureBox89.TabStop = False
        '
        'PictureBox90
        '
        Me.PictureBox90.Image = My.Resources.Resources.Generic
        Me.PictureBox90.Location = New System.Drawing.Point(209, 48)
        Me.PictureBox90.Name = "PictureBox90"
        Me.PictureBox90.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox90.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox90.TabIndex = 106
        Me.PictureBox90.TabStop = False
        '
        'PictureBox91
        '
        Me.PictureBox91.Image = My.Resources.Resources.Generic
        Me.PictureBox91.Location = New System.Drawing.Point(209, 6)
        Me.PictureBox91.Name = "PictureBox91"
        Me.PictureBox91.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox91.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox91.TabIndex = 86
        Me.PictureBox91.TabStop = False
        '
        'PictureBox92
        '
        Me.PictureBox92.Image = My.Resources.Resources.Generic
        Me.PictureBox92.Location = New System.Drawing.Point(6, 180)
        Me.PictureBox92.Name = "PictureBox92"
        Me.PictureBox92.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox92.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox92.TabIndex = 84
        Me.PictureBox92.TabStop = False
        '
        'PictureBox93
        '
        Me.PictureBox93.Image = My.Resources.Resources.CadStar
        Me.PictureBox93.Location = New System.Drawing.Point(6, 158)
        Me.PictureBox93.Name = "PictureBox93"
        Me.PictureBox93.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox93.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox93.TabIndex = 80
        Me.PictureBox93.TabStop = False
        '
        'PictureBox94
        '
        Me.PictureBox94.Image = My.Resources.Resources.Generic
        Me.PictureBox94.Location = New System.Drawing.Point(6, 136)
        Me.PictureBox94.Name = "PictureBox94"
        Me.PictureBox94.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox94.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox94.TabIndex = 78
        Me.PictureBox94.TabStop = False
        '
        'PictureBox95
        '
        Me.PictureBox95.Image = My.Resources.Resources.Alegro
        Me.PictureBox95.Location = New System.Drawing.Point(6, 6)
        Me.PictureBox95.Name = "PictureBox95"
        Me.PictureBox95.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox95.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox95.TabIndex = 16
        Me.PictureBox95.TabStop = False
        '
        'PictureBox96
        '
        Me.PictureBox96.Image = My.Resources.Resources.EDWinLogo
        Me.PictureBox96.Location = New System.Drawing.Point(209, 113)
        Me.PictureBox96.Name = "PictureBox96"
        Me.PictureBox96.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox96.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox96.TabIndex = 2
        Me.PictureBox96.TabStop = False
        '
        'PictureBox97
        '
        Me.PictureBox97.Image = My.Resources.Resources.Generic
        Me.PictureBox97.Location = New System.Drawing.Point(6, 114)
        Me.PictureBox97.Name = "PictureBox97"
        Me.PictureBox97.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox97.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox97.TabIndex = 76
        Me.PictureBox97.TabStop = False
        '
        'PictureBox98
        '
        Me.PictureBox98.Image = My.Resources.Resources.EagleLogo
        Me.PictureBox98.Location = New System.Drawing.Point(209, 70)
        Me.PictureBox98.Name = "PictureBox98"
        Me.PictureBox98.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox98.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox98.TabIndex = 4
        Me.PictureBox98.TabStop = False
        '
        'PictureBox99
        '
        Me.PictureBox99.Image = My.Resources.Resources.CadStar
        Me.PictureBox99.Location = New System.Drawing.Point(6, 71)
        Me.PictureBox99.Name = "PictureBox99"
        Me.PictureBox99.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox99.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox99.TabIndex = 74
        Me.PictureBox99.TabStop = False
        '
        'PictureBox100
        '
        Me.PictureBox100.Image = My.Resources.Resources.CADintLogo
        Me.PictureBox100.Location = New System.Drawing.Point(6, 28)
        Me.PictureBox100.Name = "PictureBox100"
        Me.PictureBox100.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox100.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox100.TabIndex = 14
        Me.PictureBox100.TabStop = False
        '
        'PictureBox101
        '
        Me.PictureBox101.Image = My.Resources.Resources.Generic
        Me.PictureBox101.Location = New System.Drawing.Point(6, 49)
        Me.PictureBox101.Name = "PictureBox101"
        Me.PictureBox101.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox101.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox101.TabIndex = 44
        Me.PictureBox101.TabStop = False
        '
        'PictureBox102
        '
        Me.PictureBox102.Image = My.Resources.Resources.ExpressPCB
        Me.PictureBox102.Location = New System.Drawing.Point(209, 134)
        Me.PictureBox102.Name = "PictureBox102"
        Me.PictureBox102.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox102.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox102.TabIndex = 32
        Me.PictureBox102.TabStop = False
        '
        'PictureBox103
        '
        Me.PictureBox103.Image = My.Resources.Resources.Generic
        Me.PictureBox103.Location = New System.Drawing.Point(6, 92)
        Me.PictureBox103.Name = "PictureBox103"
        Me.PictureBox103.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox103.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox103.TabIndex = 20
        Me.PictureBox103.TabStop = False
        '
        'PictureBox104
        '
        Me.PictureBox104.Image = My.Resources.Resources.DesignSpark
        Me.PictureBox104.Location = New System.Drawing.Point(209, 27)
        Me.PictureBox104.Name = "PictureBox104"
        Me.PictureBox104.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox104.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox104.TabIndex = 22
        Me.PictureBox104.TabStop = False
        '
        'PictureBox105
        '
        Me.PictureBox105.Image = My.Resources.Resources.KiCad
        Me.PictureBox105.Location = New System.Drawing.Point(209, 155)
        Me.PictureBox105.Name = "PictureBox105"
        Me.PictureBox105.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox105.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox105.TabIndex = 26
        Me.PictureBox105.TabStop = False
        '
        'PictureBox106
        '
        Me.PictureBox106.Image = My.Resources.Resources.Intergraph
        Me.PictureBox106.Location = New System.Drawing.Point(209, 180)
        Me.PictureBox106.Name = "PictureBox106"
        Me.PictureBox106.Size = New System.Drawing.Size(16, 14)
        Me.PictureBox106.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox106.TabIndex = 110
        Me.PictureBox106.TabStop = False
        '
        'PictureBox107
        '
        Me.PictureBox107.Image = My.Resources.Resources.Generic
        Me.PictureBox107.Location = New System.Drawing.Point(209, 92)
        Me.PictureBox107.Name = "PictureBox107"
        Me.PictureBox107.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox107.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox107.TabIndex = 108
        Me.PictureBox107.TabStop = False
        '
        'PictureBox108
        '
        Me.PictureBox108.Image = My.Resources.Resources.Generic
        Me.PictureBox108.Location = New System.Drawing.Point(209, 48)
        Me.PictureBox108.Name = "PictureBox108"
        Me.PictureBox108.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox108.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox108.TabIndex = 106
        Me.PictureBox108.TabStop = False
        '
        'PictureBox109
        '
        Me.PictureBox109.Image = My.Resources.Resources.Generic
        Me.PictureBox109.Location = New System.Drawing.Point(209, 6)
        Me.PictureBox109.Name = "PictureBox109"
        Me.PictureBox109.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox109.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox109.TabIndex = 86
        Me.PictureBox109.TabStop = False
        '
        'PictureBox110
        '
        Me.PictureBox110.Image = My.Resources.Resources.Generic
        Me.PictureBox110.Location = New System.Drawing.Point(6, 180)
        Me.PictureBox110.Name = "PictureBox110"
        Me.PictureBox110.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox110.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox110.TabIndex = 84
        Me.PictureBox110.TabStop = False
        '
        'PictureBox111
        '
        Me.PictureBox111.Image = My.Resources.Resources.CadStar
        Me.PictureBox111.Location = New System.Drawing.Point(6, 158)
        Me.PictureBox111.Name = "PictureBox111"
        Me.PictureBox111.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox111.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox111.TabIndex = 80
        Me.PictureBox111.TabStop = False
        '
        'PictureBox112
        '
        Me.PictureBox112.Image = My.Resources.Resources.Generic
        Me.PictureBox112.Location = New System.Drawing.Point(6, 136)
        Me.PictureBox112.Name = "PictureBox112"
        Me.PictureBox112.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox112.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox112.TabIndex = 78
        Me.PictureBox112.TabStop = False
        '
        'PictureBox113
        '
        Me.PictureBox113.Image = My.Resources.Resources.Alegro
        Me.PictureBox113.Location = New System.Drawing.Point(6, 6)
        Me.PictureBox113.Name = "PictureBox113"
        Me.PictureBox113.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox113.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox113.TabIndex = 16
        Me.PictureBox113.TabStop = False
        '
        'PictureBox114
        '
        Me.PictureBox114.Image = My.Resources.Resources.EDWinLogo
        Me.PictureBox114.Location = New System.Drawing.Point(209, 113)
        Me.PictureBox114.Name = "PictureBox114"
        Me.PictureBox114.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox114.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox114.TabIndex = 2
        Me.PictureBox114.TabStop = False
        '
        'PictureBox115
        '
        Me.PictureBox115.Image = My.Resources.Resources.Generic
        Me.PictureBox115.Location = New System.Drawing.Point(6, 114)
        Me.PictureBox115.Name = "PictureBox115"
        Me.PictureBox115.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox115.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox115.TabIndex = 76
        Me.PictureBox115.TabStop = False
        '
        'PictureBox116
        '
        Me.PictureBox116.Image = My.Resources.Resources.EagleLogo
        Me.PictureBox116.Location = New System.Drawing.Point(209, 70)
        Me.PictureBox116.Name = "PictureBox116"
        Me.PictureBox116.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox116.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox116.TabIndex = 4
        Me.PictureBox116.TabStop = False
        '
        'PictureBox117
        '
        Me.PictureBox117.Image = My.Resources.Resources.CadStar
        Me.PictureBox117.Location = New System.Drawing.Point(6, 71)
        Me.PictureBox117.Name = "PictureBox117"
        Me.PictureBox117.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox117.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox117.TabIndex = 74
        Me.PictureBox117.TabStop = False
        '
        'PictureBox118
        '
        Me.PictureBox118.Image = My.Resources.Resources.CADintLogo
        Me.PictureBox118.Location = New System.Drawing.Point(6, 28)
        Me.PictureBox118.Name = "PictureBox118"
        Me.PictureBox118.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox118.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox118.TabIndex = 14
        Me.PictureBox118.TabStop = False
        '
        'PictureBox119
        '
        Me.PictureBox119.Image = My.Resources.Resources.Generic
        Me.PictureBox119.Location = New System.Drawing.Point(6, 49)
        Me.PictureBox119.Name = "PictureBox119"
        Me.PictureBox119.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox119.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox119.TabIndex = 44
        Me.PictureBox119.TabStop = False
        '
        'PictureBox120
        '
        Me.PictureBox120.Image = My.Resources.Resources.ExpressPCB
        Me.PictureBox120.Location = New System.Drawing.Point(209, 134)
        Me.PictureBox120.Name = "PictureBox120"
        Me.PictureBox120.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox120.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox120.TabIndex = 32
        Me.PictureBox120.TabStop = False
        '
        'PictureBox121
        '
        Me.PictureBox121.Image = My.Resources.Resources.Generic
        Me.PictureBox121.Location = New System.Drawing.Point(6, 92)
        Me.PictureBox121.Name = "PictureBox121"
        Me.PictureBox121.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox121.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox121.TabIndex = 20
        Me.PictureBox121.TabStop = False
        '
        'PictureBox122
        '
        Me.PictureBox122.Image = My.Resources.Resources.DesignSpark
        Me.PictureBox122.Location = New System.Drawing.Point(209, 27)
        Me.PictureBox122.Name = "PictureBox122"
        Me.PictureBox122.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox122.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox122.TabIndex = 22
        Me.PictureBox122.TabStop = False
        '
        'PictureBox123
        '
        Me.PictureBox123.Image = My.Resources.Resources.KiCad
        Me.PictureBox123.Location = New System.Drawing.Point(209, 155)
        Me.PictureBox123.Name = "PictureBox123"
        Me.PictureBox123.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox123.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox123.TabIndex = 26
        Me.PictureBox123.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.FutureNet
        Me.PictureBox2.Location = New System.Drawing.Point(203, 26)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 188
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.FutureNet
        Me.PictureBox3.Location = New System.Drawing.Point(203, 3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 186
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.Fritzing
        Me.PictureBox4.Location = New System.Drawing.Point(0, 187)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 184
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.Fritzing
        Me.PictureBox5.Location = New System.Drawing.Point(0, 172)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 182
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.EEDesigner
        Me.PictureBox6.Location = New System.Drawing.Point(1, 141)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 174
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = My.Resources.Resources.EagleLogo
        Me.PictureBox7.Location = New System.Drawing.Point(4, 48)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 170
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = My.Resources.Resources.DraftsManEE
        Me.PictureBox8.Location = New System.Drawing.Point(4, 11)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 168
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = My.Resources.Resources.EagleLogo
        Me.PictureBox9.Location = New System.Drawing.Point(4, 30)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 166
        Me.PictureBox9.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = My.Resources.Resources.EasyPC
        Me.PictureBox10.Location = New System.Drawing.Point(1, 73)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 164
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = My.Resources.Resources.EagleLogo
        Me.PictureBox11.Location = New System.Drawing.Point(4, 61)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox11.TabIndex = 162
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = My.Resources.Resources.GenericPCB
        Me.PictureBox12.Location = New System.Drawing.Point(203, 92)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox12.TabIndex = 160
        Me.PictureBox12.TabStop = False
        '
        'PictureBox13
        '
        Me.PictureBox13.Image = My.Resources.Resources.Berkeley
        Me.PictureBox13.Location = New System.Drawing.Point(1, 109)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox13.TabIndex = 158
        Me.PictureBox13.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = My.Resources.Resources.ECAD
        Me.PictureBox14.Location = New System.Drawing.Point(1, 90)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox14.TabIndex = 156
        Me.PictureBox14.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.Image = My.Resources.Resources.ExpressPCB
        Me.PictureBox15.Location = New System.Drawing.Point(1, 156)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox15.TabIndex = 154
        Me.PictureBox15.TabStop = False
        '
        'PictureBox16
        '
        Me.PictureBox16.Image = My.Resources.Resources.EDWinLogo
        Me.PictureBox16.Location = New System.Drawing.Point(1, 125)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox16.TabIndex = 152
        Me.PictureBox16.TabStop = False
        '
        'PictureBox17
        '
        Me.PictureBox17.Image = My.Resources.Resources.Layo1PCB
        Me.PictureBox17.Location = New System.Drawing.Point(203, 139)
        Me.PictureBox17.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox17.TabIndex = 150
        Me.PictureBox17.TabStop = False
        '
        'PictureBox18
        '
        Me.PictureBox18.Image = My.Resources.Resources.gEDA
        Me.PictureBox18.Location = New System.Drawing.Point(203, 105)
        Me.PictureBox18.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox18.TabIndex = 146
        Me.PictureBox18.TabStop = False
        '
        'PictureBox19
        '
        Me.PictureBox19.Image = My.Resources.Resources.McCAD
        Me.PictureBox19.Location = New System.Drawing.Point(203, 186)
        Me.PictureBox19.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox19.TabIndex = 138
        Me.PictureBox19.TabStop = False
        '
        'PictureBox20
        '
        Me.PictureBox20.Image = My.Resources.Resources.Intergraph
        Me.PictureBox20.Location = New System.Drawing.Point(203, 122)
        Me.PictureBox20.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(16, 14)
        Me.PictureBox20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox20.TabIndex = 136
        Me.PictureBox20.TabStop = False
        '
        'PictureBox21
        '
        Me.PictureBox21.Image = My.Resources.Resources.KiCad
        Me.PictureBox21.Location = New System.Drawing.Point(203, 156)
        Me.PictureBox21.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox21.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox21.TabIndex = 134
        Me.PictureBox21.TabStop = False
        '
        'PictureBox22
        '
        Me.PictureBox22.Image = My.Resources.Resources.McCAD
        Me.PictureBox22.Location = New System.Drawing.Point(203, 173)
        Me.PictureBox22.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox22.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox22.TabIndex = 128
        Me.PictureBox22.TabStop = False
        '
        'PictureBox23
        '
        Me.PictureBox23.Image = My.Resources.Resources.ProCAD
        Me.PictureBox23.Location = New System.Drawing.Point(209, 81)
        Me.PictureBox23.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox23.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox23.TabIndex = 215
        Me.PictureBox23.TabStop = False
        '
        'PictureBox24
        '
        Me.PictureBox24.Image = My.Resources.Resources.Osmond
        Me.PictureBox24.Location = New System.Drawing.Point(7, 141)
        Me.PictureBox24.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox24.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox24.TabIndex = 213
        Me.PictureBox24.TabStop = False
        '
        'PictureBox25
        '
        Me.PictureBox25.Image = My.Resources.Resources.JumboCAD
        Me.PictureBox25.Location = New System.Drawing.Point(8, 3)
        Me.PictureBox25.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox25.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox25.TabIndex = 211
        Me.PictureBox25.TabStop = False
        '
        'PictureBox26
        '
        Me.PictureBox26.Image = My.Resources.Resources.MM
        Me.PictureBox26.Location = New System.Drawing.Point(8, 71)
        Me.PictureBox26.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox26.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox26.TabIndex = 209
        Me.PictureBox26.TabStop = False
        '
        'PictureBox27
        '
        Me.PictureBox27.Image = My.Resources.Resources.Layo1PCB
        Me.PictureBox27.Location = New System.Drawing.Point(8, 38)
        Me.PictureBox27.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox27.Name = "PictureBox27"
        Me.PictureBox27.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox27.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox27.TabIndex = 207
        Me.PictureBox27.TabStop = False
        '
        'PictureBox28
        '
        Me.PictureBox28.Image = My.Resources.Resources.McCAD
        Me.PictureBox28.Location = New System.Drawing.Point(8, 54)
        Me.PictureBox28.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox28.Name = "PictureBox28"
        Me.PictureBox28.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox28.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox28.TabIndex = 205
        Me.PictureBox28.TabStop = False
        '
        'PictureBox29
        '
        Me.PictureBox29.Image = My.Resources.Resources.KiCad
        Me.PictureBox29.Location = New System.Drawing.Point(8, 21)
        Me.PictureBox29.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox29.Name = "PictureBox29"
        Me.PictureBox29.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox29.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox29.TabIndex = 203
        Me.PictureBox29.TabStop = False
        '
        'PictureBox30
        '
        Me.PictureBox30.Image = My.Resources.Resources.RealPCB
        Me.PictureBox30.Location = New System.Drawing.Point(210, 148)
        Me.PictureBox30.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox30.Name = "PictureBox30"
        Me.PictureBox30.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox30.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox30.TabIndex = 201
        Me.PictureBox30.TabStop = False
        '
        'PictureBox31
        '
        Me.PictureBox31.Image = My.Resources.Resources.MultiWire
        Me.PictureBox31.Location = New System.Drawing.Point(8, 106)
        Me.PictureBox31.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox31.Name = "PictureBox31"
        Me.PictureBox31.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox31.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox31.TabIndex = 199
        Me.PictureBox31.TabStop = False
        '
        'PictureBox32
        '
        Me.PictureBox32.Image = My.Resources.Resources.Mentor
        Me.PictureBox32.Location = New System.Drawing.Point(8, 89)
        Me.PictureBox32.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox32.Name = "PictureBox32"
        Me.PictureBox32.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox32.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox32.TabIndex = 197
        Me.PictureBox32.TabStop = False
        '
        'PictureBox33
        '
        Me.PictureBox33.Image = My.Resources.Resources.PCBInvestigator
        Me.PictureBox33.Location = New System.Drawing.Point(209, 49)
        Me.PictureBox33.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox33.Name = "PictureBox33"
        Me.PictureBox33.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox33.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox33.TabIndex = 195
        Me.PictureBox33.TabStop = False
        '
        'PictureBox34
        '
        Me.PictureBox34.Image = My.Resources.Resources.ProCAD
        Me.PictureBox34.Location = New System.Drawing.Point(209, 98)
        Me.PictureBox34.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox34.Name = "PictureBox34"
        Me.PictureBox34.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox34.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox34.TabIndex = 191
        Me.PictureBox34.TabStop = False
        '
        'PictureBox35
        '
        Me.PictureBox35.Image = My.Resources.Resources.PCBElegance
        Me.PictureBox35.Location = New System.Drawing.Point(209, 37)
        Me.PictureBox35.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox35.Name = "PictureBox35"
        Me.PictureBox35.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox35.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox35.TabIndex = 130
        Me.PictureBox35.TabStop = False
        '
        'PictureBox36
        '
        Me.PictureBox36.Image = My.Resources.Resources.Pulsonix
        Me.PictureBox36.Location = New System.Drawing.Point(210, 132)
        Me.PictureBox36.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox36.Name = "PictureBox36"
        Me.PictureBox36.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox36.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox36.TabIndex = 128
        Me.PictureBox36.TabStop = False
        '
        'PictureBox37
        '
        Me.PictureBox37.Image = My.Resources.Resources.CadStar
        Me.PictureBox37.Location = New System.Drawing.Point(209, 168)
        Me.PictureBox37.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox37.Name = "PictureBox37"
        Me.PictureBox37.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox37.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox37.TabIndex = 120
        Me.PictureBox37.TabStop = False
        '
        'PictureBox38
        '
        Me.PictureBox38.Image = My.Resources.Resources.Scicards
        Me.PictureBox38.Location = New System.Drawing.Point(209, 185)
        Me.PictureBox38.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox38.Name = "PictureBox38"
        Me.PictureBox38.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox38.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox38.TabIndex = 116
        Me.PictureBox38.TabStop = False
        '
        'PictureBox39
        '
        Me.PictureBox39.Image = My.Resources.Resources.OrCAD
        Me.PictureBox39.Location = New System.Drawing.Point(8, 124)
        Me.PictureBox39.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox39.Name = "PictureBox39"
        Me.PictureBox39.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox39.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox39.TabIndex = 84
        Me.PictureBox39.TabStop = False
        '
        'PictureBox40
        '
        Me.PictureBox40.Image = My.Resources.Resources.PadsLogo
        Me.PictureBox40.Location = New System.Drawing.Point(7, 175)
        Me.PictureBox40.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox40.Name = "PictureBox40"
        Me.PictureBox40.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox40.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox40.TabIndex = 6
        Me.PictureBox40.TabStop = False
        '
        'PictureBox41
        '
        Me.PictureBox41.Image = My.Resources.Resources.PCB123
        Me.PictureBox41.Location = New System.Drawing.Point(209, 3)
        Me.PictureBox41.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox41.Name = "PictureBox41"
        Me.PictureBox41.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox41.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox41.TabIndex = 42
        Me.PictureBox41.TabStop = False
        '
        'PictureBox42
        '
        Me.PictureBox42.Image = My.Resources.Resources.Pad2Pad
        Me.PictureBox42.Location = New System.Drawing.Point(7, 158)
        Me.PictureBox42.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox42.Name = "PictureBox42"
        Me.PictureBox42.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox42.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox42.TabIndex = 40
        Me.PictureBox42.TabStop = False
        '
        'PictureBox43
        '
        Me.PictureBox43.Image = My.Resources.Resources.Tango
        Me.PictureBox43.Location = New System.Drawing.Point(210, 115)
        Me.PictureBox43.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox43.Name = "PictureBox43"
        Me.PictureBox43.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox43.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox43.TabIndex = 28
        Me.PictureBox43.TabStop = False
        '
        'PictureBox44
        '
        Me.PictureBox44.Image = My.Resources.Resources.PCBArtist
        Me.PictureBox44.Location = New System.Drawing.Point(209, 20)
        Me.PictureBox44.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox44.Name = "PictureBox44"
        Me.PictureBox44.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox44.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox44.TabIndex = 36
        Me.PictureBox44.TabStop = False
        '
        'PictureBox45
        '
        Me.PictureBox45.Image = My.Resources.Resources.PCad
        Me.PictureBox45.Location = New System.Drawing.Point(6, 192)
        Me.PictureBox45.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox45.Name = "PictureBox45"
        Me.PictureBox45.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox45.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox45.TabIndex = 30
        Me.PictureBox45.TabStop = False
        '
        'PictureBox46
        '
        Me.PictureBox46.Image = My.Resources.Resources.ProCAD
        Me.PictureBox46.Location = New System.Drawing.Point(209, 81)
        Me.PictureBox46.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox46.Name = "PictureBox46"
        Me.PictureBox46.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox46.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox46.TabIndex = 215
        Me.PictureBox46.TabStop = False
        '
        'PictureBox47
        '
        Me.PictureBox47.Image = My.Resources.Resources.Osmond
        Me.PictureBox47.Location = New System.Drawing.Point(7, 141)
        Me.PictureBox47.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox47.Name = "PictureBox47"
        Me.PictureBox47.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox47.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox47.TabIndex = 213
        Me.PictureBox47.TabStop = False
        '
        'PictureBox48
        '
        Me.PictureBox48.Image = My.Resources.Resources.JumboCAD
        Me.PictureBox48.Location = New System.Drawing.Point(8, 3)
        Me.PictureBox48.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox48.Name = "PictureBox48"
        Me.PictureBox48.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox48.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox48.TabIndex = 211
        Me.PictureBox48.TabStop = False
        '
        'PictureBox49
        '
        Me.PictureBox49.Image = My.Resources.Resources.MM
        Me.PictureBox49.Location = New System.Drawing.Point(8, 71)
        Me.PictureBox49.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox49.Name = "PictureBox49"
        Me.PictureBox49.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox49.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox49.TabIndex = 209
        Me.PictureBox49.TabStop = False
        '
        'PictureBox50
        '
        Me.PictureBox50.Image = My.Resources.Resources.Layo1PCB
        Me.PictureBox50.Location = New System.Drawing.Point(8, 38)
        Me.PictureBox50.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox50.Name = "PictureBox50"
        Me.PictureBox50.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox50.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox50.TabIndex = 207
        Me.PictureBox50.TabStop = False
        '
        'PictureBox51
        '
        Me.PictureBox51.Image = My.Resources.Resources.McCAD
        Me.PictureBox51.Location = New System.Drawing.Point(8, 54)
        Me.PictureBox51.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox51.Name = "PictureBox51"
        Me.PictureBox51.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox51.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox51.TabIndex = 205
        Me.PictureBox51.TabStop = False
        '
        'PictureBox52
        '
        Me.PictureBox52.Image = My.Resources.Resources.KiCad
        Me.PictureBox52.Location = New System.Drawing.Point(8, 21)
    End Sub

End Class
