Partial Class Config
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.CheckBox24.Size = New System.Drawing.Size(124, 17)
        Me.CheckBox24.TabIndex = 81
        Me.CheckBox24.Text = "CR- 2/3/5/8 (000) **"
        Me.CheckBox24.UseVisualStyleBackColor = True
        '
        'CheckBox25
        '
        Me.CheckBox25.AutoSize = True
        Me.CheckBox25.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox25.Location = New System.Drawing.Point(28, 136)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox25.TabIndex = 79
        Me.CheckBox25.Text = "ComputerVision *"
        Me.CheckBox25.UseVisualStyleBackColor = True
        '
        'CheckBox26
        '
        Me.CheckBox26.AutoSize = True
        Me.CheckBox26.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox26.Location = New System.Drawing.Point(28, 114)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(59, 17)
        Me.CheckBox26.TabIndex = 77
        Me.CheckBox26.Text = "Calay *"
        Me.CheckBox26.UseVisualStyleBackColor = True
        '
        'CheckBox27
        '
        Me.CheckBox27.AutoSize = True
        Me.CheckBox27.Location = New System.Drawing.Point(231, 113)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox27.TabIndex = 3
        Me.CheckBox27.Text = "EDWin"
        Me.CheckBox27.UseVisualStyleBackColor = True
        '
        'CheckBox28
        '
        Me.CheckBox28.AutoSize = True
        Me.CheckBox28.Location = New System.Drawing.Point(28, 71)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox28.TabIndex = 75
        Me.CheckBox28.Text = "CADSTAR"
        Me.CheckBox28.UseVisualStyleBackColor = True
        '
        'CheckBox29
        '
        Me.CheckBox29.AutoSize = True
        Me.CheckBox29.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox29.Location = New System.Drawing.Point(231, 70)
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox29.Size = New System.Drawing.Size(64, 17)
        Me.CheckBox29.TabIndex = 5
        Me.CheckBox29.Text = "Eagle **"
        Me.CheckBox29.UseVisualStyleBackColor = True
        '
        'CheckBox30
        '
        Me.CheckBox30.AutoSize = True
        Me.CheckBox30.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox30.Location = New System.Drawing.Point(28, 49)
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox30.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox30.TabIndex = 45
        Me.CheckBox30.Text = "Cadlus *"
        Me.CheckBox30.UseVisualStyleBackColor = True
        '
        'CheckBox31
        '
        Me.CheckBox31.AutoSize = True
        Me.CheckBox31.Location = New System.Drawing.Point(231, 134)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox31.TabIndex = 33
        Me.CheckBox31.Text = "ExpressPCB"
        Me.CheckBox31.UseVisualStyleBackColor = True
        '
        'CheckBox32
        '
        Me.CheckBox32.AutoSize = True
        Me.CheckBox32.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox32.Location = New System.Drawing.Point(28, 28)
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox32.TabIndex = 15
        Me.CheckBox32.Text = "CADint **"
        Me.CheckBox32.UseVisualStyleBackColor = True
        '
        'CheckBox33
        '
        Me.CheckBox33.AutoSize = True
        Me.CheckBox33.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox33.Location = New System.Drawing.Point(28, 6)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Size = New System.Drawing.Size(58, 17)
        Me.CheckBox33.TabIndex = 17
        Me.CheckBox33.Text = "Allegro"
        Me.CheckBox33.UseVisualStyleBackColor = True
        '
        'CheckBox34
        '
        Me.CheckBox34.AutoSize = True
        Me.CheckBox34.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox34.Location = New System.Drawing.Point(28, 92)
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox34.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox34.TabIndex = 21
        Me.CheckBox34.Text = "Cadvance"
        Me.CheckBox34.UseVisualStyleBackColor = True
        '
        'CheckBox35
        '
        Me.CheckBox35.AutoSize = True
        Me.CheckBox35.Location = New System.Drawing.Point(231, 155)
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox35.Size = New System.Drawing.Size(54, 17)
        Me.CheckBox35.TabIndex = 27
        Me.CheckBox35.Text = "KiCad"
        Me.CheckBox35.UseVisualStyleBackColor = True
        '
        'CheckBox36
        '
        Me.CheckBox36.AutoSize = True
        Me.CheckBox36.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox36.Location = New System.Drawing.Point(231, 27)
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox36.Size = New System.Drawing.Size(90, 17)
        Me.CheckBox36.TabIndex = 23
        Me.CheckBox36.Text = "Design Spark"
        Me.CheckBox36.UseVisualStyleBackColor = True
        '
        'CheckBox37
        '
        Me.CheckBox37.AutoSize = True
        Me.CheckBox37.Location = New System.Drawing.Point(231, 180)
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox37.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox37.TabIndex = 111
        Me.CheckBox37.Text = "Intergraph *"
        Me.CheckBox37.UseVisualStyleBackColor = True
        '
        'CheckBox38
        '
        Me.CheckBox38.AutoSize = True
        Me.CheckBox38.Location = New System.Drawing.Point(231, 92)
        Me.CheckBox38.Name = "CheckBox38"
        Me.CheckBox38.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox38.TabIndex = 109
        Me.CheckBox38.Text = "ECAD *"
        Me.CheckBox38.UseVisualStyleBackColor = True
        '
        'CheckBox39
        '
        Me.CheckBox39.AutoSize = True
        Me.CheckBox39.Location = New System.Drawing.Point(231, 48)
        Me.CheckBox39.Name = "CheckBox39"
        Me.CheckBox39.Size = New System.Drawing.Size(80, 17)
        Me.CheckBox39.TabIndex = 107
        Me.CheckBox39.Text = "DK-Magic *"
        Me.CheckBox39.UseVisualStyleBackColor = True
        '
        'CheckBox40
        '
        Me.CheckBox40.AutoSize = True
        Me.CheckBox40.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox40.Location = New System.Drawing.Point(231, 6)
        Me.CheckBox40.Name = "CheckBox40"
        Me.CheckBox40.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox40.TabIndex = 87
        Me.CheckBox40.Text = "D2 CAD"
        Me.CheckBox40.UseVisualStyleBackColor = True
        '
        'CheckBox41
        '
        Me.CheckBox41.AutoSize = True
        Me.CheckBox41.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox41.Location = New System.Drawing.Point(28, 180)
        Me.CheckBox41.Name = "CheckBox41"
        Me.CheckBox41.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox41.TabIndex = 85
        Me.CheckBox41.Text = "CSiEDA5"
        Me.CheckBox41.UseVisualStyleBackColor = True
        '
        'CheckBox42
        '
        Me.CheckBox42.AutoSize = True
        Me.CheckBox42.Location = New System.Drawing.Point(28, 158)
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox42.Size = New System.Drawing.Size(124, 17)
        Me.CheckBox42.TabIndex = 81
        Me.CheckBox42.Text = "CR- 2/3/5/8 (000) **"
        Me.CheckBox42.UseVisualStyleBackColor = True
        '
        'CheckBox43
        '
        Me.CheckBox43.AutoSize = True
        Me.CheckBox43.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox43.Location = New System.Drawing.Point(28, 136)
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox43.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox43.TabIndex = 79
        Me.CheckBox43.Text = "ComputerVision *"
        Me.CheckBox43.UseVisualStyleBackColor = True
        '
        'CheckBox44
        '
        Me.CheckBox44.AutoSize = True
        Me.CheckBox44.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox44.Location = New System.Drawing.Point(28, 114)
        Me.CheckBox44.Name = "CheckBox44"
        Me.CheckBox44.Size = New System.Drawing.Size(59, 17)
        Me.CheckBox44.TabIndex = 77
        Me.CheckBox44.Text = "Calay *"
        Me.CheckBox44.UseVisualStyleBackColor = True
        '
        'CheckBox45
        '
        Me.CheckBox45.AutoSize = True
        Me.CheckBox45.Location = New System.Drawing.Point(231, 113)
        Me.CheckBox45.Name = "CheckBox45"
        Me.CheckBox45.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox45.TabIndex = 3
        Me.CheckBox45.Text = "EDWin"
        Me.CheckBox45.UseVisualStyleBackColor = True
        '
        'CheckBox46
        '
        Me.CheckBox46.AutoSize = True
        Me.CheckBox46.Location = New System.Drawing.Point(28, 71)
        Me.CheckBox46.Name = "CheckBox46"
        Me.CheckBox46.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox46.TabIndex = 75
        Me.CheckBox46.Text = "CADSTAR"
        Me.CheckBox46.UseVisualStyleBackColor = True
        '
        'CheckBox47
        '
        Me.CheckBox47.AutoSize = True
        Me.CheckBox47.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox47.Location = New System.Drawing.Point(231, 70)
        Me.CheckBox47.Name = "CheckBox47"
        Me.CheckBox47.Size = New System.Drawing.Size(64, 17)
        Me.CheckBox47.TabIndex = 5
        Me.CheckBox47.Text = "Eagle **"
        Me.CheckBox47.UseVisualStyleBackColor = True
        '
        'CheckBox48
        '
        Me.CheckBox48.AutoSize = True
        Me.CheckBox48.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox48.Location = New System.Drawing.Point(28, 49)
        Me.CheckBox48.Name = "CheckBox48"
        Me.CheckBox48.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox48.TabIndex = 45
        Me.CheckBox48.Text = "Cadlus *"
        Me.CheckBox48.UseVisualStyleBackColor = True
        '
        'CheckBox49
        '
        Me.CheckBox49.AutoSize = True
        Me.CheckBox49.Location = New System.Drawing.Point(231, 134)
        Me.CheckBox49.Name = "CheckBox49"
        Me.CheckBox49.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox49.TabIndex = 33
        Me.CheckBox49.Text = "ExpressPCB"
        Me.CheckBox49.UseVisualStyleBackColor = True
        '
        'CheckBox50
        '
        Me.CheckBox50.AutoSize = True
        Me.CheckBox50.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox50.Location = New System.Drawing.Point(28, 28)
        Me.CheckBox50.Name = "CheckBox50"
        Me.CheckBox50.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox50.TabIndex = 15
        Me.CheckBox50.Text = "CADint **"
        Me.CheckBox50.UseVisualStyleBackColor = True
        '
        'CheckBox51
        '
        Me.CheckBox51.AutoSize = True
        Me.CheckBox51.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox51.Location = New System.Drawing.Point(28, 6)
        Me.CheckBox51.Name = "CheckBox51"
        Me.CheckBox51.Size = New System.Drawing.Size(58, 17)
        Me.CheckBox51.TabIndex = 17
        Me.CheckBox51.Text = "Allegro"
        Me.CheckBox51.UseVisualStyleBackColor = True
        '
        'CheckBox52
        '
        Me.CheckBox52.AutoSize = True
        Me.CheckBox52.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox52.Location = New System.Drawing.Point(28, 92)
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox52.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox52.TabIndex = 21
        Me.CheckBox52.Text = "Cadvance"
        Me.CheckBox52.UseVisualStyleBackColor = True
        '
        'CheckBox53
        '
        Me.CheckBox53.AutoSize = True
        Me.CheckBox53.Location = New System.Drawing.Point(231, 155)
        Me.CheckBox53.Name = "CheckBox53"
        Me.CheckBox53.Size = New System.Drawing.Size(54, 17)
        Me.CheckBox53.TabIndex = 27
        Me.CheckBox53.Text = "KiCad"
        Me.CheckBox53.UseVisualStyleBackColor = True
        '
        'CheckBox54
        '
        Me.CheckBox54.AutoSize = True
        Me.CheckBox54.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox54.Location = New System.Drawing.Point(231, 27)
        Me.CheckBox54.Name = "CheckBox54"
        Me.CheckBox54.Size = New System.Drawing.Size(90, 17)
        Me.CheckBox54.TabIndex = 23
        Me.CheckBox54.Text = "Design Spark"
        Me.CheckBox54.UseVisualStyleBackColor = True
        '
        'CheckBox55
        '
        Me.CheckBox55.AutoSize = True
        Me.CheckBox55.Location = New System.Drawing.Point(225, 26)
        Me.CheckBox55.Name = "CheckBox55"
        Me.CheckBox55.Size = New System.Drawing.Size(167, 17)
        Me.CheckBox55.TabIndex = 189
        Me.CheckBox55.Text = "Futurenet Netlist (Pin Number)"
        Me.CheckBox55.UseVisualStyleBackColor = True
        '
        'CheckBox56
        '
        Me.CheckBox56.AutoSize = True
        Me.CheckBox56.Location = New System.Drawing.Point(225, 3)
        Me.CheckBox56.Name = "CheckBox56"
        Me.CheckBox56.Size = New System.Drawing.Size(158, 17)
        Me.CheckBox56.TabIndex = 187
        Me.CheckBox56.Text = "Futurenet Netlist (Pin Name)"
        Me.CheckBox56.UseVisualStyleBackColor = True
        '
        'CheckBox57
        '
        Me.CheckBox57.AutoSize = True
        Me.CheckBox57.Location = New System.Drawing.Point(22, 187)
        Me.CheckBox57.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox57.Name = "CheckBox57"
        Me.CheckBox57.Size = New System.Drawing.Size(105, 17)
        Me.CheckBox57.TabIndex = 185
        Me.CheckBox57.Text = "Fritzing (Sch xml)"
        Me.CheckBox57.UseVisualStyleBackColor = True
        '
        'CheckBox58
        '
        Me.CheckBox58.AutoSize = True
        Me.CheckBox58.Location = New System.Drawing.Point(22, 172)
        Me.CheckBox58.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox58.Name = "CheckBox58"
        Me.CheckBox58.Size = New System.Drawing.Size(114, 17)
        Me.CheckBox58.TabIndex = 183
        Me.CheckBox58.Text = "Fritzing (Board xml)"
        Me.CheckBox58.UseVisualStyleBackColor = True
        '
        'CheckBox59
        '
        Me.CheckBox59.AutoSize = True
        Me.CheckBox59.Location = New System.Drawing.Point(23, 141)
        Me.CheckBox59.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox59.Name = "CheckBox59"
        Me.CheckBox59.Size = New System.Drawing.Size(82, 17)
        Me.CheckBox59.TabIndex = 175
        Me.CheckBox59.Text = "EEDesigner"
        Me.CheckBox59.UseVisualStyleBackColor = True
        '
        'CheckBox60
        '
        Me.CheckBox60.AutoSize = True
        Me.CheckBox60.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox60.Location = New System.Drawing.Point(26, 48)
        Me.CheckBox60.Name = "CheckBox60"
        Me.CheckBox60.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox60.TabIndex = 171
        Me.CheckBox60.Text = "Eagle (Net)"
        Me.CheckBox60.UseVisualStyleBackColor = True
        '
        'CheckBox61
        '
        Me.CheckBox61.AutoSize = True
        Me.CheckBox61.Location = New System.Drawing.Point(26, 11)
        Me.CheckBox61.Name = "CheckBox61"
        Me.CheckBox61.Size = New System.Drawing.Size(95, 17)
        Me.CheckBox61.TabIndex = 169
        Me.CheckBox61.Text = "DraftsmanEE *"
        Me.CheckBox61.UseVisualStyleBackColor = True
        '
        'CheckBox62
        '
        Me.CheckBox62.AutoSize = True
        Me.CheckBox62.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox62.Location = New System.Drawing.Point(26, 30)
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox62.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox62.TabIndex = 167
        Me.CheckBox62.Text = "Eagle (Wrl)"
        Me.CheckBox62.UseVisualStyleBackColor = True
        '
        'CheckBox63
        '
        Me.CheckBox63.AutoSize = True
        Me.CheckBox63.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox63.Location = New System.Drawing.Point(23, 73)
        Me.CheckBox63.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox63.Name = "CheckBox63"
        Me.CheckBox63.Size = New System.Drawing.Size(63, 17)
        Me.CheckBox63.TabIndex = 165
        Me.CheckBox63.Text = "EasyPC"
        Me.CheckBox63.UseVisualStyleBackColor = True
        '
        'CheckBox64
        '
        Me.CheckBox64.AutoSize = True
        Me.CheckBox64.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox64.Location = New System.Drawing.Point(26, 61)
        Me.CheckBox64.Name = "CheckBox64"
        Me.CheckBox64.Size = New System.Drawing.Size(89, 17)
        Me.CheckBox64.TabIndex = 163
        Me.CheckBox64.Text = "Eagle (Script)"
        Me.CheckBox64.UseVisualStyleBackColor = True
        '
        'CheckBox65
        '
        Me.CheckBox65.AutoSize = True
        Me.CheckBox65.Location = New System.Drawing.Point(225, 92)
        Me.CheckBox65.Name = "CheckBox65"
        Me.CheckBox65.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox65.TabIndex = 161
        Me.CheckBox65.Text = "GenericPCB"
        Me.CheckBox65.UseVisualStyleBackColor = True
        '
        'CheckBox66
        '
        Me.CheckBox66.AutoSize = True
        Me.CheckBox66.Location = New System.Drawing.Point(23, 109)
        Me.CheckBox66.Name = "CheckBox66"
        Me.CheckBox66.Size = New System.Drawing.Size(68, 17)
        Me.CheckBox66.TabIndex = 159
        Me.CheckBox66.Text = "EDIF200"
        Me.CheckBox66.UseVisualStyleBackColor = True
        '
        'CheckBox67
        '
        Me.CheckBox67.AutoSize = True
        Me.CheckBox67.Location = New System.Drawing.Point(23, 90)
        Me.CheckBox67.Name = "CheckBox67"
        Me.CheckBox67.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox67.TabIndex = 157
        Me.CheckBox67.Text = "ECAD *"
        Me.CheckBox67.UseVisualStyleBackColor = True
        '
        'CheckBox68
        '
        Me.CheckBox68.AutoSize = True
        Me.CheckBox68.Location = New System.Drawing.Point(23, 156)
        Me.CheckBox68.Name = "CheckBox68"
        Me.CheckBox68.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox68.TabIndex = 155
        Me.CheckBox68.Text = "ExpressPCB"
        Me.CheckBox68.UseVisualStyleBackColor = True
        '
        'CheckBox69
        '
        Me.CheckBox69.AutoSize = True
        Me.CheckBox69.Location = New System.Drawing.Point(23, 125)
        Me.CheckBox69.Name = "CheckBox69"
        Me.CheckBox69.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox69.TabIndex = 153
        Me.CheckBox69.Text = "EDWin"
        Me.CheckBox69.UseVisualStyleBackColor = True
        '
        'CheckBox70
        '
        Me.CheckBox70.AutoSize = True
        Me.CheckBox70.Location = New System.Drawing.Point(225, 139)
        Me.CheckBox70.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox70.Name = "CheckBox70"
        Me.CheckBox70.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox70.TabIndex = 151
        Me.CheckBox70.Text = "Layo1 PCB"
        Me.CheckBox70.UseVisualStyleBackColor = True
        '
        'CheckBox71
        '
        Me.CheckBox71.AutoSize = True
        Me.CheckBox71.Location = New System.Drawing.Point(225, 105)
        Me.CheckBox71.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox71.Name = "CheckBox71"
        Me.CheckBox71.Size = New System.Drawing.Size(61, 17)
        Me.CheckBox71.TabIndex = 147
        Me.CheckBox71.Text = "gEDA *"
        Me.CheckBox71.UseVisualStyleBackColor = True
        '
        'CheckBox72
        '
        Me.CheckBox72.AutoSize = True
        Me.CheckBox72.Location = New System.Drawing.Point(225, 186)
        Me.CheckBox72.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox72.Name = "CheckBox72"
        Me.CheckBox72.Size = New System.Drawing.Size(129, 17)
        Me.CheckBox72.TabIndex = 139
        Me.CheckBox72.Text = "McCAD (Net Number)"
        Me.CheckBox72.UseVisualStyleBackColor = True
        '
        'CheckBox73
        '
        Me.CheckBox73.AutoSize = True
        Me.CheckBox73.Location = New System.Drawing.Point(225, 122)
        Me.CheckBox73.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox73.Name = "CheckBox73"
        Me.CheckBox73.Size = New System.Drawing.Size(74, 17)
        Me.CheckBox73.TabIndex = 137
        Me.CheckBox73.Text = "Intergraph"
        Me.CheckBox73.UseVisualStyleBackColor = True
        '
        'CheckBox74
        '
        Me.CheckBox74.AutoSize = True
        Me.CheckBox74.Location = New System.Drawing.Point(225, 156)
        Me.CheckBox74.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox74.Name = "CheckBox74"
        Me.CheckBox74.Size = New System.Drawing.Size(116, 17)
        Me.CheckBox74.TabIndex = 135
        Me.CheckBox74.Text = "KiCad (EESchema)"
        Me.CheckBox74.UseVisualStyleBackColor = True
        '
        'CheckBox75
        '
        Me.CheckBox75.AutoSize = True
        Me.CheckBox75.Location = New System.Drawing.Point(225, 173)
        Me.CheckBox75.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox75.Name = "CheckBox75"
        Me.CheckBox75.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox75.TabIndex = 129
        Me.CheckBox75.Text = "McCAD (NetName)"
        Me.CheckBox75.UseVisualStyleBackColor = True
        '
        'TB1
        '
        Me.TB1.BackColor = System.Drawing.SystemColors.Control
        Me.TB1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB1.Location = New System.Drawing.Point(14, 292)
        Me.TB1.Multiline = True
        Me.TB1.Name = "TB1"
        Me.TB1.ReadOnly = True
        Me.TB1.Size = New System.Drawing.Size(266, 46)
        Me.TB1.TabIndex = 9
        Me.TB1.TabStop = False
        Me.TB1.Text = "Formats with an * are Wirelist only" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Formats with ** Have Multi" & _
            "ple Worelist Formats" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Other formats have a Part List or Embeded Parts/P" & _
            "kgs"
        '
        'TB2
        '
        Me.TB2.BackColor = System.Drawing.SystemColors.Control
        Me.TB2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB2.Location = New System.Drawing.Point(12, 369)
        Me.TB2.Multiline = True
        Me.TB2.Name = "TB2"
        Me.TB2.ReadOnly = True
        Me.TB2.Size = New System.Drawing.Size(266, 46)
        Me.TB2.TabIndex = 10
        Me.TB2.TabStop = False
        Me.TB2.Text = "Default values to be used when a value is not available from the input netlist or" & _
            " a value is missing in the Xref tab."
        '
        'T
        '
        Me.T.Location = New System.Drawing.Point(-3, 318)
        Me.T.Name = "T"
        Me.T.Size = New System.Drawing.Size(100, 20)
        Me.T.TabIndex = 11
        '
        'CheckBox76
        '
        Me.CheckBox76.AutoSize = True
        Me.CheckBox76.Location = New System.Drawing.Point(231, 81)
        Me.CheckBox76.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox76.Name = "CheckBox76"
        Me.CheckBox76.Size = New System.Drawing.Size(76, 17)
        Me.CheckBox76.TabIndex = 216
        Me.CheckBox76.Text = "ProfiCAD *"
        Me.CheckBox76.UseVisualStyleBackColor = True
        '
        'CheckBox77
        '
        Me.CheckBox77.AutoSize = True
        Me.CheckBox77.Location = New System.Drawing.Point(29, 141)
        Me.CheckBox77.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox77.Name = "CheckBox77"
        Me.CheckBox77.Size = New System.Drawing.Size(89, 17)
        Me.CheckBox77.TabIndex = 214
        Me.CheckBox77.Text = "Osmond PCB"
        Me.CheckBox77.UseVisualStyleBackColor = True
        '
        'CheckBox78
        '
        Me.CheckBox78.AutoSize = True
        Me.CheckBox78.Location = New System.Drawing.Point(30, 3)
        Me.CheckBox78.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox78.Name = "CheckBox78"
        Me.CheckBox78.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox78.TabIndex = 212
        Me.CheckBox78.Text = "JumboCAD"
        Me.CheckBox78.UseVisualStyleBackColor = True
        '
        'CheckBox79
        '
        Me.CheckBox79.AutoSize = True
        Me.CheckBox79.Location = New System.Drawing.Point(-57, 192)
        Me.CheckBox79.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox79.Name = "CheckBox79"
        Me.CheckBox79.Size = New System.Drawing.Size(174, 17)
        Me.CheckBox79.TabIndex = 210
        Me.CheckBox79.Text = "MM-2/Colmo/ColmoNEO ... * **"
        Me.CheckBox79.UseVisualStyleBackColor = True
        '
        'CheckBox80
        '
        Me.CheckBox80.AutoSize = True
        Me.CheckBox80.Location = New System.Drawing.Point(30, 38)
        Me.CheckBox80.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox80.Name = "CheckBox80"
        Me.CheckBox80.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox80.TabIndex = 208
        Me.CheckBox80.Text = "Layo1 PCB"
        Me.CheckBox80.UseVisualStyleBackColor = True
        '
        'CheckBox81
        '
        Me.CheckBox81.AutoSize = True
        Me.CheckBox81.Location = New System.Drawing.Point(30, 54)
        Me.CheckBox81.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox81.Name = "CheckBox81"
        Me.CheckBox81.Size = New System.Drawing.Size(74, 17)
        Me.CheckBox81.TabIndex = 206
        Me.CheckBox81.Text = "McCAD **"
        Me.CheckBox81.UseVisualStyleBackColor = True
        '
        'CheckBox82
        '
        Me.CheckBox82.AutoSize = True
        Me.CheckBox82.Location = New System.Drawing.Point(30, 21)
        Me.CheckBox82.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox82.Name = "CheckBox82"
        Me.CheckBox82.Size = New System.Drawing.Size(116, 17)
        Me.CheckBox82.TabIndex = 204
        Me.CheckBox82.Text = "KiCad (EESchema)"
        Me.CheckBox82.UseVisualStyleBackColor = True
        '
        'CheckBox83
        '
        Me.CheckBox83.AutoSize = True
        Me.CheckBox83.Location = New System.Drawing.Point(232, 148)
        Me.CheckBox83.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox83.Name = "CheckBox83"
        Me.CheckBox83.Size = New System.Drawing.Size(67, 17)
        Me.CheckBox83.TabIndex = 202
        Me.CheckBox83.Text = "real-PCB"
        Me.CheckBox83.UseVisualStyleBackColor = True
        '
        'CheckBox84
        '
        Me.CheckBox84.AutoSize = True
        Me.CheckBox84.Location = New System.Drawing.Point(30, 106)
        Me.CheckBox84.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox84.Name = "CheckBox84"
        Me.CheckBox84.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox84.TabIndex = 200
        Me.CheckBox84.Text = "MultiWire *"
        Me.CheckBox84.UseVisualStyleBackColor = True
        '
        'CheckBox85
        '
        Me.CheckBox85.AutoSize = True
        Me.CheckBox85.Location = New System.Drawing.Point(30, 89)
        Me.CheckBox85.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox85.Name = "CheckBox85"
        Me.CheckBox85.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox85.TabIndex = 198
        Me.CheckBox85.Text = "Mentor * **"
        Me.CheckBox85.UseVisualStyleBackColor = True
        '
        'CheckBox86
        '
        Me.CheckBox86.AutoSize = True
        Me.CheckBox86.Location = New System.Drawing.Point(231, 49)
        Me.CheckBox86.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox86.Name = "CheckBox86"
        Me.CheckBox86.Size = New System.Drawing.Size(116, 17)
        Me.CheckBox86.TabIndex = 196
        Me.CheckBox86.Text = "PCB-Investigator **"
        Me.CheckBox86.UseVisualStyleBackColor = True
        '
        'CheckBox87
        '
        Me.CheckBox87.AutoSize = True
        Me.CheckBox87.Location = New System.Drawing.Point(231, 98)
        Me.CheckBox87.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox87.Name = "CheckBox87"
        Me.CheckBox87.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox87.TabIndex = 192
        Me.CheckBox87.Text = "ProCAD **"
        Me.CheckBox87.UseVisualStyleBackColor = True
        '
        'CheckBox88
        '
        Me.CheckBox88.AutoSize = True
        Me.CheckBox88.Location = New System.Drawing.Point(231, 37)
        Me.CheckBox88.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox88.Name = "CheckBox88"
        Me.CheckBox88.Size = New System.Drawing.Size(95, 17)
        Me.CheckBox88.TabIndex = 131
        Me.CheckBox88.Text = "PCB Elegance"
        Me.CheckBox88.UseVisualStyleBackColor = True
        '
        'CheckBox89
        '
        Me.CheckBox89.AutoSize = True
        Me.CheckBox89.Location = New System.Drawing.Point(232, 132)
        Me.CheckBox89.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox89.Name = "CheckBox89"
        Me.CheckBox89.Size = New System.Drawing.Size(72, 17)
        Me.CheckBox89.TabIndex = 129
        Me.CheckBox89.Text = "Pulsonix *"
        Me.CheckBox89.UseVisualStyleBackColor = True
        '
        'CheckBox90
        '
        Me.CheckBox90.AutoSize = True
        Me.CheckBox90.Location = New System.Drawing.Point(231, 168)
        Me.CheckBox90.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox90.Name = "CheckBox90"
        Me.CheckBox90.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox90.TabIndex = 121
        Me.CheckBox90.Text = "Redac **"
        Me.CheckBox90.UseVisualStyleBackColor = True
        '
        'CheckBox91
        '
        Me.CheckBox91.AutoSize = True
        Me.CheckBox91.Location = New System.Drawing.Point(231, 185)
        Me.CheckBox91.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox91.Name = "CheckBox91"
        Me.CheckBox91.Size = New System.Drawing.Size(67, 17)
        Me.CheckBox91.TabIndex = 117
        Me.CheckBox91.Text = "Scicards"
        Me.CheckBox91.UseVisualStyleBackColor = True
        '
        'CheckBox92
        '
        Me.CheckBox92.AutoSize = True
        Me.CheckBox92.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox92.Location = New System.Drawing.Point(30, 124)
        Me.CheckBox92.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox92.Name = "CheckBox92"
        Me.CheckBox92.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox92.TabIndex = 85
        Me.CheckBox92.Text = "OrCAD **"
        Me.CheckBox92.UseVisualStyleBackColor = True
        '
        'CheckBox93
        '
        Me.CheckBox93.AutoSize = True
        Me.CheckBox93.Location = New System.Drawing.Point(231, 3)
        Me.CheckBox93.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox93.Name = "CheckBox93"
        Me.CheckBox93.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox93.TabIndex = 43
        Me.CheckBox93.Text = "PCB123"
        Me.CheckBox93.UseVisualStyleBackColor = True
        '
        'CheckBox94
        '
        Me.CheckBox94.AutoSize = True
        Me.CheckBox94.Location = New System.Drawing.Point(29, 175)
        Me.CheckBox94.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox94.Name = "CheckBox94"
        Me.CheckBox94.Size = New System.Drawing.Size(66, 17)
        Me.CheckBox94.TabIndex = 7
        Me.CheckBox94.Text = "PADS **"
        Me.CheckBox94.UseVisualStyleBackColor = True
        '
        'CheckBox95
        '
        Me.CheckBox95.AutoSize = True
        Me.CheckBox95.Location = New System.Drawing.Point(29, 158)
        Me.CheckBox95.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox95.Name = "CheckBox95"
        Me.CheckBox95.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox95.TabIndex = 41
        Me.CheckBox95.Text = "Pad2Pad *"
        Me.CheckBox95.UseVisualStyleBackColor = True
        '
        'CheckBox96
        '
        Me.CheckBox96.AutoSize = True
        Me.CheckBox96.Location = New System.Drawing.Point(231, 20)
        Me.CheckBox96.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox96.Name = "CheckBox96"
        Me.CheckBox96.Size = New System.Drawing.Size(73, 17)
        Me.CheckBox96.TabIndex = 37
        Me.CheckBox96.Text = "PCB Artist"
        Me.CheckBox96.UseVisualStyleBackColor = True
        '
        'CheckBox97
        '
        Me.CheckBox97.AutoSize = True
        Me.CheckBox97.Location = New System.Drawing.Point(232, 115)
        Me.CheckBox97.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox97.Name = "CheckBox97"
        Me.CheckBox97.Size = New System.Drawing.Size(64, 17)
        Me.CheckBox97.TabIndex = 29
        Me.CheckBox97.Text = "Protel **"
        Me.CheckBox97.UseVisualStyleBackColor = True
        '
        'CheckBox98
        '
        Me.CheckBox98.AutoSize = True
        Me.CheckBox98.Location = New System.Drawing.Point(28, 192)
        Me.CheckBox98.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox98.Name = "CheckBox98"
        Me.CheckBox98.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox98.TabIndex = 31
        Me.CheckBox98.Text = "P-CAD **"
        Me.CheckBox98.UseVisualStyleBackColor = True
        '
        'CheckBox99
        '
        Me.CheckBox99.AutoSize = True
        Me.CheckBox99.Location = New System.Drawing.Point(231, 81)
        Me.CheckBox99.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox99.Name = "CheckBox99"
        Me.CheckBox99.Size = New System.Drawing.Size(76, 17)
        Me.CheckBox99.TabIndex = 216
        Me.CheckBox99.Text = "ProfiCAD *"
        Me.CheckBox99.UseVisualStyleBackColor = True
        '
        'CheckBox100
        '
        Me.CheckBox100.AutoSize = True
        Me.CheckBox100.Location = New System.Drawing.Point(29, 141)
        Me.CheckBox100.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox100.Name = "CheckBox100"
        Me.CheckBox100.Size = New System.Drawing.Size(89, 17)
        Me.CheckBox100.TabIndex = 214
        Me.CheckBox100.Text = "Osmond PCB"
        Me.CheckBox100.UseVisualStyleBackColor = True
        '
        'CheckBox101
        '
        Me.CheckBox101.AutoSize = True
        Me.CheckBox101.Location = New System.Drawing.Point(30, 3)
        Me.CheckBox101.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox101.Name = "CheckBox101"
        Me.CheckBox101.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox101.TabIndex = 212
        Me.CheckBox101.Text = "JumboCAD"
        Me.CheckBox101.UseVisualStyleBackColor = True
        '
        'CheckBox102
        '
        Me.CheckBox102.AutoSize = True
        Me.CheckBox102.Location = New System.Drawing.Point(-57, 192)
        Me.CheckBox102.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox102.Name = "CheckBox102"
        Me.CheckBox102.Size = New System.Drawing.Size(174, 17)
        Me.CheckBox102.TabIndex = 210
        Me.CheckBox102.Text = "MM-2/Colmo/ColmoNEO ... * **"
        Me.CheckBox102.UseVisualStyleBackColor = True
        '
        'CheckBox103
        '
        Me.CheckBox103.AutoSize = True
        Me.CheckBox103.Location = New System.Drawing.Point(30, 38)
        Me.CheckBox103.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox103.Name = "CheckBox103"
        Me.CheckBox103.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox103.TabIndex = 208
        Me.CheckBox103.Text = "Layo1 PCB"
        Me.CheckBox103.UseVisualStyleBackColor = True
        '
        'CheckBox104
        '
        Me.CheckBox104.AutoSize = True
        Me.CheckBox104.Location = New System.Drawing.Point(30, 54)
        Me.CheckBox104.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox104.Name = "CheckBox104"
        Me.CheckBox104.Size = New System.Drawing.Size(74, 17)
        Me.CheckBox104.TabIndex = 206
        Me.CheckBox104.Text = "McCAD **"
        Me.CheckBox104.UseVisualStyleBackColor = True
        '
        'CheckBox105
        '
        Me.CheckBox105.AutoSize = True
        Me.CheckBox105.Location = New System.Drawing.Point(30, 21)
        Me.CheckBox105.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox105.Name = "CheckBox105"
        Me.CheckBox105.Size = New System.Drawing.Size(116, 17)
        Me.CheckBox105.TabIndex = 204
        Me.CheckBox105.Text = "KiCad (EESchema)"
        Me.CheckBox105.UseVisualStyleBackColor = True
        '
        'CheckBox106
        '
        Me.CheckBox106.AutoSize = True
        Me.CheckBox106.Location = New System.Drawing.Point(232, 148)
        Me.CheckBox106.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox106.Name = "CheckBox106"
        Me.CheckBox106.Size = New System.Drawing.Size(67, 17)
        Me.CheckBox106.TabIndex = 202
        Me.CheckBox106.Text = "real-PCB"
        Me.CheckBox106.UseVisualStyleBackColor = True
        '
        'CheckBox107
        '
        Me.CheckBox107.AutoSize = True
        Me.CheckBox107.Location = New System.Drawing.Point(30, 106)
        Me.CheckBox107.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox107.Name = "CheckBox107"
        Me.CheckBox107.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox107.TabIndex = 200
        Me.CheckBox107.Text = "MultiWire *"
        Me.CheckBox107.UseVisualStyleBackColor = True
        '
        'CheckBox108
        '
        Me.CheckBox108.AutoSize = True
        Me.CheckBox108.Location = New System.Drawing.Point(30, 89)
        Me.CheckBox108.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox108.Name = "CheckBox108"
        Me.CheckBox108.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox108.TabIndex = 198
        Me.CheckBox108.Text = "Mentor * **"
        Me.CheckBox108.UseVisualStyleBackColor = True
        '
        'CheckBox109
        '
        Me.CheckBox109.AutoSize = True
        Me.CheckBox109.Location = New System.Drawing.Point(231, 49)
        Me.CheckBox109.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox109.Name = "CheckBox109"
        Me.CheckBox109.Size = New System.Drawing.Size(116, 17)
        Me.CheckBox109.TabIndex = 196
        Me.CheckBox109.Text = "PCB-Investigator **"
        Me.CheckBox109.UseVisualStyleBackColor = True
        '
        'CheckBox110
        '
        Me.CheckBox110.AutoSize = True
        Me.CheckBox110.Location = New System.Drawing.Point(231, 98)
        Me.CheckBox110.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox110.Name = "CheckBox110"
        Me.CheckBox110.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox110.TabIndex = 192
        Me.CheckBox110.Text = "ProCAD **"
        Me.CheckBox110.UseVisualStyleBackColor = True
        '
        'CheckBox111
        '
        Me.CheckBox111.AutoSize = True
        Me.CheckBox111.Location = New System.Drawing.Point(231, 37)
        Me.CheckBox111.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox111.Name = "CheckBox111"
        Me.CheckBox111.Size = New System.Drawing.Size(95, 17)
        Me.CheckBox111.TabIndex = 131
        Me.CheckBox111.Text = "PCB Elegance"
        Me.CheckBox111.UseVisualStyleBackColor = True
        '
        'CheckBox112
        '
        Me.CheckBox112.AutoSize = True
        Me.CheckBox112.Location = New System.Drawing.Point(232, 132)
        Me.CheckBox112.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox112.Name = "CheckBox112"
        Me.CheckBox112.Size = New System.Drawing.Size(72, 17)
        Me.CheckBox112.TabIndex = 129
        Me.CheckBox112.Text = "Pulsonix *"
        Me.CheckBox112.UseVisualStyleBackColor = True
        '
        'CheckBox113
        '
        Me.CheckBox113.AutoSize = True
        Me.CheckBox113.Location = New System.Drawing.Point(231, 168)
        Me.CheckBox113.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox113.Name = "CheckBox113"
        Me.CheckBox113.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox113.TabIndex = 121
        Me.CheckBox113.Text = "Redac **"
        Me.CheckBox113.UseVisualStyleBackColor = True
        '
        'CheckBox114
        '
        Me.CheckBox114.AutoSize = True
        Me.CheckBox114.Location = New System.Drawing.Point(231, 185)
        Me.CheckBox114.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox114.Name = "CheckBox114"
        Me.CheckBox114.Size = New System.Drawing.Size(67, 17)
        Me.CheckBox114.TabIndex = 117
        Me.CheckBox114.Text = "Scicards"
        Me.CheckBox114.UseVisualStyleBackColor = True
        '
        'CheckBox115
        '
        Me.CheckBox115.AutoSize = True
        Me.CheckBox115.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox115.Location = New System.Drawing.Point(30, 124)
        Me.CheckBox115.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox115.Name = "CheckBox115"
        Me.CheckBox115.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox115.TabIndex = 85
        Me.CheckBox115.Text = "OrCAD **"
        Me.CheckBox115.UseVisualStyleBackColor = True
        '
        'CheckBox116
        '
        Me.CheckBox116.AutoSize = True
        Me.CheckBox116.Location = New System.Drawing.Point(231, 3)
        Me.CheckBox116.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox116.Name = "CheckBox116"
        Me.CheckBox116.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox116.TabIndex = 43
        Me.CheckBox116.Text = "PCB123"
        Me.CheckBox116.UseVisualStyleBackColor = True
        '
        'CheckBox117
        '
        Me.CheckBox117.AutoSize = True
        Me.CheckBox117.Location = New System.Drawing.Point(29, 175)
        Me.CheckBox117.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox117.Name = "CheckBox117"
        Me.CheckBox117.Size = New System.Drawing.Size(66, 17)
        Me.CheckBox117.TabIndex = 7
        Me.CheckBox117.Text = "PADS **"
        Me.CheckBox117.UseVisualStyleBackColor = True
        '
        'CheckBox118
        '
        Me.CheckBox118.AutoSize = True
        Me.CheckBox118.Location = New System.Drawing.Point(29, 158)
        Me.CheckBox118.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox118.Name = "CheckBox118"
        Me.CheckBox118.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox118.TabIndex = 41
        Me.CheckBox118.Text = "Pad2Pad *"
        Me.CheckBox118.UseVisualStyleBackColor = True
        '
        'CheckBox119
        '
        Me.CheckBox119.AutoSize = True
        Me.CheckBox119.Location = New System.Drawing.Point(231, 20)
        Me.CheckBox119.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox119.Name = "CheckBox119"
        Me.CheckBox119.Size = New System.Drawing.Size(73, 17)
        Me.CheckBox119.TabIndex = 37
        Me.CheckBox119.Text = "PCB Artist"
        Me.CheckBox119.UseVisualStyleBackColor = True
        '
        'CheckBox120
        '
        Me.CheckBox120.AutoSize = True
        Me.CheckBox120.Location = New System.Drawing.Point(232, 115)
        Me.CheckBox120.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox120.Name = "CheckBox120"
        Me.CheckBox120.Size = New System.Drawing.Size(64, 17)
        Me.CheckBox120.TabIndex = 29
        Me.CheckBox120.Text = "Protel **"
        Me.CheckBox120.UseVisualStyleBackColor = True
        '
        'CheckBox121
        '
        Me.CheckBox121.AutoSize = True
        Me.CheckBox121.Location = New System.Drawing.Point(28, 192)
        Me.CheckBox121.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox121.Name = "CheckBox121"
        Me.CheckBox121.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox121.TabIndex = 31
        Me.CheckBox121.Text = "P-CAD **"
        Me.CheckBox121.UseVisualStyleBackColor = True
        '
        'PictureBox70
        '
        Me.PictureBox70.Image = My.Resources.Resources.Intergraph
        Me.PictureBox70.Location = New System.Drawing.Point(209, 180)
        Me.PictureBox70.Name = "PictureBox70"
        Me.PictureBox70.Size = New System.Drawing.Size(16, 14)
        Me.PictureBox70.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox70.TabIndex = 110
        Me.PictureBox70.TabStop = False
        '
        'PictureBox71
        '
        Me.PictureBox71.Image = My.Resources.Resources.Generic
        Me.PictureBox71.Location = New System.Drawing.Point(209, 92)
        Me.PictureBox71.Name = "PictureBox71"
        Me.PictureBox71.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox71.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox71.TabIndex = 108
        Me.PictureBox71.TabStop = False
        '
        'PictureBox72
        '
        Me.PictureBox72.Image = My.Resources.Resources.Generic
        Me.PictureBox72.Location = New System.Drawing.Point(209, 48)
        Me.PictureBox72.Name = "PictureBox72"
        Me.PictureBox72.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox72.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox72.TabIndex = 106
        Me.PictureBox72.TabStop = False
        '
        'PictureBox73
        '
        Me.PictureBox73.Image = My.Resources.Resources.Generic
        Me.PictureBox73.Location = New System.Drawing.Point(209, 6)
        Me.PictureBox73.Name = "PictureBox73"
        Me.PictureBox73.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox73.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox73.TabIndex = 86
        Me.PictureBox73.TabStop = False
        '
        'PictureBox74
        '
        Me.PictureBox74.Image = My.Resources.Resources.Generic
        Me.PictureBox74.Location = New System.Drawing.Point(6, 180)
        Me.PictureBox74.Name = "PictureBox74"
        Me.PictureBox74.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox74.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox74.TabIndex = 84
        Me.PictureBox74.TabStop = False
        '
        'PictureBox75
        '
        Me.PictureBox75.Image = My.Resources.Resources.CadStar
        Me.PictureBox75.Location = New System.Drawing.Point(6, 158)
        Me.PictureBox75.Name = "PictureBox75"
        Me.PictureBox75.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox75.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox75.TabIndex = 80
        Me.PictureBox75.TabStop = False
        '
        'PictureBox76
        '
        Me.PictureBox76.Image = My.Resources.Resources.Generic
        Me.PictureBox76.Location = New System.Drawing.Point(6, 136)
        Me.PictureBox76.Name = "PictureBox76"
        Me.PictureBox76.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox76.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox76.TabIndex = 78
        Me.PictureBox76.TabStop = False
        '
        'PictureBox77
        '
        Me.PictureBox77.Image = My.Resources.Resources.Alegro
    End Sub


End Class
