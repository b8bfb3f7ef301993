Partial Class Config
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Me.PictureBox52.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox52.Name = "PictureBox52"
        Me.PictureBox52.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox52.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox52.TabIndex = 203
        Me.PictureBox52.TabStop = False
        Me.PictureBox53.Image = My.Resources.Resources.RealPCB
        Me.PictureBox53.Location = New System.Drawing.Point(210, 148)
        Me.PictureBox53.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox53.Name = "PictureBox53"
        Me.PictureBox53.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox53.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox53.TabIndex = 201
        Me.PictureBox53.TabStop = False
        Me.PictureBox54.Image = My.Resources.Resources.MultiWire
        Me.PictureBox54.Location = New System.Drawing.Point(8, 106)
        Me.PictureBox54.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox54.Name = "PictureBox54"
        Me.PictureBox54.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox54.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox54.TabIndex = 199
        Me.PictureBox54.TabStop = False
        Me.PictureBox55.Image = My.Resources.Resources.Mentor
        Me.PictureBox55.Location = New System.Drawing.Point(8, 89)
        Me.PictureBox55.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox55.Name = "PictureBox55"
        Me.PictureBox55.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox55.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox55.TabIndex = 197
        Me.PictureBox55.TabStop = False
        Me.PictureBox56.Image = My.Resources.Resources.PCBInvestigator
        Me.PictureBox56.Location = New System.Drawing.Point(209, 49)
        Me.PictureBox56.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox56.Name = "PictureBox56"
        Me.PictureBox56.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox56.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox56.TabIndex = 195
        Me.PictureBox56.TabStop = False
        Me.PictureBox57.Image = My.Resources.Resources.ProCAD
        Me.PictureBox57.Location = New System.Drawing.Point(209, 98)
        Me.PictureBox57.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox57.Name = "PictureBox57"
        Me.PictureBox57.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox57.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox57.TabIndex = 191
        Me.PictureBox57.TabStop = False
        Me.PictureBox58.Image = My.Resources.Resources.PCBElegance
        Me.PictureBox58.Location = New System.Drawing.Point(209, 37)
        Me.PictureBox58.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox58.Name = "PictureBox58"
        Me.PictureBox58.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox58.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox58.TabIndex = 130
        Me.PictureBox58.TabStop = False
        Me.PictureBox59.Image = My.Resources.Resources.Pulsonix
        Me.PictureBox59.Location = New System.Drawing.Point(210, 132)
        Me.PictureBox59.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox59.Name = "PictureBox59"
        Me.PictureBox59.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox59.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox59.TabIndex = 128
        Me.PictureBox59.TabStop = False
        Me.PictureBox60.Image = My.Resources.Resources.CadStar
        Me.PictureBox60.Location = New System.Drawing.Point(209, 168)
        Me.PictureBox60.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox60.Name = "PictureBox60"
        Me.PictureBox60.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox60.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox60.TabIndex = 120
        Me.PictureBox60.TabStop = False
        Me.PictureBox61.Image = My.Resources.Resources.Scicards
        Me.PictureBox61.Location = New System.Drawing.Point(209, 185)
        Me.PictureBox61.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox61.Name = "PictureBox61"
        Me.PictureBox61.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox61.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox61.TabIndex = 116
        Me.PictureBox61.TabStop = False
        Me.PictureBox62.Image = My.Resources.Resources.OrCAD
        Me.PictureBox62.Location = New System.Drawing.Point(8, 124)
        Me.PictureBox62.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox62.Name = "PictureBox62"
        Me.PictureBox62.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox62.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox62.TabIndex = 84
        Me.PictureBox62.TabStop = False
        Me.PictureBox63.Image = My.Resources.Resources.PadsLogo
        Me.PictureBox63.Location = New System.Drawing.Point(7, 175)
        Me.PictureBox63.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox63.Name = "PictureBox63"
        Me.PictureBox63.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox63.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox63.TabIndex = 6
        Me.PictureBox63.TabStop = False
        Me.PictureBox64.Image = My.Resources.Resources.PCB123
        Me.PictureBox64.Location = New System.Drawing.Point(209, 3)
        Me.PictureBox64.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox64.Name = "PictureBox64"
        Me.PictureBox64.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox64.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox64.TabIndex = 42
        Me.PictureBox64.TabStop = False
        Me.PictureBox65.Image = My.Resources.Resources.Pad2Pad
        Me.PictureBox65.Location = New System.Drawing.Point(7, 158)
        Me.PictureBox65.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox65.Name = "PictureBox65"
        Me.PictureBox65.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox65.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox65.TabIndex = 40
        Me.PictureBox65.TabStop = False
        Me.PictureBox66.Image = My.Resources.Resources.Tango
        Me.PictureBox66.Location = New System.Drawing.Point(210, 115)
        Me.PictureBox66.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox66.Name = "PictureBox66"
        Me.PictureBox66.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox66.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox66.TabIndex = 28
        Me.PictureBox66.TabStop = False
        Me.PictureBox67.Image = My.Resources.Resources.PCBArtist
        Me.PictureBox67.Location = New System.Drawing.Point(209, 20)
        Me.PictureBox67.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox67.Name = "PictureBox67"
        Me.PictureBox67.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox67.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox67.TabIndex = 36
        Me.PictureBox67.TabStop = False
        Me.PictureBox68.Image = My.Resources.Resources.PCad
        Me.PictureBox68.Location = New System.Drawing.Point(6, 192)
        Me.PictureBox68.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox68.Name = "PictureBox68"
        Me.PictureBox68.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox68.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox68.TabIndex = 30
        Me.PictureBox68.TabStop = False
        '
        'InConfig
        '
        Me.InConfig.AutoScroll = True
        Me.InConfig.Controls.Add(Me.InUnknown)
        Me.InConfig.Controls.Add(Me.InVeeCAD)
        Me.InConfig.Controls.Add(Me.InXlDesigner)
        Me.InConfig.Controls.Add(Me.InProfiCAD)
        Me.InConfig.Controls.Add(Me.InWinQcad)
        Me.InConfig.Controls.Add(Me.InFreePCB)
        Me.InConfig.Controls.Add(Me.InVutrax)
        Me.InConfig.Controls.Add(Me.InScripting)
        Me.InConfig.Controls.Add(Me.InVisula)
        Me.InConfig.Controls.Add(Me.InUltiboard)
        Me.InConfig.Controls.Add(Me.InWorkview)
        Me.InConfig.Controls.Add(Me.InCSV)
        Me.InConfig.Controls.Add(Me.InXpedition)
        Me.InConfig.Controls.Add(Me.InTarget)
        Me.InConfig.Controls.Add(Me.InZenitPCB)
        Me.InConfig.Controls.Add(Me.InOsmond)
        Me.InConfig.Controls.Add(Me.InTinyCAD)
        Me.InConfig.Controls.Add(Me.InRealPCB)
        Me.InConfig.Controls.Add(Me.InTelesis)
        Me.InConfig.Controls.Add(Me.InFuturenet)
        Me.InConfig.Controls.Add(Me.InTango)
        Me.InConfig.Controls.Add(Me.InPCBInvestigator)
        Me.InConfig.Controls.Add(Me.InUltimate)
        Me.InConfig.Controls.Add(Me.InCirCADianDesigner)
        Me.InConfig.Controls.Add(Me.InVectron)
        Me.InConfig.Controls.Add(Me.InProCAD)
        Me.InConfig.Controls.Add(Me.InJumboCAD)
        Me.InConfig.Controls.Add(Me.InPCBElegance)
        Me.InConfig.Controls.Add(Me.InMM)
        Me.InConfig.Controls.Add(Me.InPulsonix)
        Me.InConfig.Controls.Add(Me.InFritzing)
        Me.InConfig.Controls.Add(Me.InRedac)
        Me.InConfig.Controls.Add(Me.InLayo1PCB)
        Me.InConfig.Controls.Add(Me.InScicards)
        Me.InConfig.Controls.Add(Me.InAltium)
        Me.InConfig.Controls.Add(Me.InPCB123)
        Me.InConfig.Controls.Add(Me.InMcCAD)
        Me.InConfig.Controls.Add(Me.InPCBArtist)
        Me.InConfig.Controls.Add(Me.InEEDesigner)
        Me.InConfig.Controls.Add(Me.InProtel)
        Me.InConfig.Controls.Add(Me.InKiCad)
        Me.InConfig.Controls.Add(Me.InPCAD)
        Me.InConfig.Controls.Add(Me.InDash)
        Me.InConfig.Controls.Add(Me.IngEDA)
        Me.InConfig.Controls.Add(Me.InMultiWire)
        Me.InConfig.Controls.Add(Me.InD2CAD)
        Me.InConfig.Controls.Add(Me.InMentor)
        Me.InConfig.Controls.Add(Me.InIntergraph)
        Me.InConfig.Controls.Add(Me.InCSiEDA5)
        Me.InConfig.Controls.Add(Me.InGenericPCB)
        Me.InConfig.Controls.Add(Me.InCR)
        Me.InConfig.Controls.Add(Me.InEDIF200)
        Me.InConfig.Controls.Add(Me.InCase)
        Me.InConfig.Controls.Add(Me.InECAD)
        Me.InConfig.Controls.Add(Me.InOrCAD)
        Me.InConfig.Controls.Add(Me.InEDWin)
        Me.InConfig.Controls.Add(Me.InBoardMaker)
        Me.InConfig.Controls.Add(Me.InPADSPCB)
        Me.InConfig.Controls.Add(Me.InExpressPCB)
        Me.InConfig.Controls.Add(Me.InPad2Pad)
        Me.InConfig.Controls.Add(Me.InDraftsmanEE)
        Me.InConfig.Controls.Add(Me.InDouglas)
        Me.InConfig.Controls.Add(Me.InBAE)
        Me.InConfig.Controls.Add(Me.InCIRCAD)
        Me.InConfig.Controls.Add(Me.InDKMagic)
        Me.InConfig.Controls.Add(Me.InDesignSpark)
        Me.InConfig.Controls.Add(Me.InCadnetix)
        Me.InConfig.Controls.Add(Me.InBSch)
        Me.InConfig.Controls.Add(Me.InEasyPC)
        Me.InConfig.Controls.Add(Me.InEagle)
        Me.InConfig.Controls.Add(Me.InAccel)
        Me.InConfig.Controls.Add(Me.InComputerVision)
        Me.InConfig.Controls.Add(Me.InAllegro)
        Me.InConfig.Controls.Add(Me.InApplicon)
        Me.InConfig.Controls.Add(Me.InAutoTRAX)
        Me.InConfig.Controls.Add(Me.InCalay)
        Me.InConfig.Controls.Add(Me.InAlgorex)
        Me.InConfig.Controls.Add(Me.InCADint)
        Me.InConfig.Controls.Add(Me.InCADStar)
        Me.InConfig.Controls.Add(Me.InCadvance)
        Me.InConfig.Controls.Add(Me.InCadlus)
        Me.InConfig.Location = New System.Drawing.Point(6, 6)
        Me.InConfig.Name = "InConfig"
        Me.InConfig.Size = New System.Drawing.Size(406, 234)
        Me.InConfig.TabIndex = 12
        '
        'InCSV
        '
        Me.InCSV.AutoSize = True
        Me.InCSV.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InCSV.Location = New System.Drawing.Point(209, 39)
        Me.InCSV.Margin = New System.Windows.Forms.Padding(0)
        Me.InCSV.Name = "InCSV"
        Me.InCSV.Size = New System.Drawing.Size(47, 17)
        Me.InCSV.TabIndex = 180
        Me.InCSV.Text = "CSV"
        Me.InCSV.UseVisualStyleBackColor = True
        '
        'InDash
        '
        Me.InDash.AutoSize = True
        Me.InDash.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InDash.Location = New System.Drawing.Point(208, 74)
        Me.InDash.Margin = New System.Windows.Forms.Padding(0)
        Me.InDash.Name = "InDash"
        Me.InDash.Size = New System.Drawing.Size(51, 17)
        Me.InDash.TabIndex = 179
        Me.InDash.Text = "Dash"
        Me.InDash.UseVisualStyleBackColor = True
        '
        'InD2CAD
        '
        Me.InD2CAD.AutoSize = True
        Me.InD2CAD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InD2CAD.Location = New System.Drawing.Point(209, 57)
        Me.InD2CAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InD2CAD.Name = "InD2CAD"
        Me.InD2CAD.Size = New System.Drawing.Size(65, 17)
        Me.InD2CAD.TabIndex = 178
        Me.InD2CAD.Text = "D2 CAD"
        Me.InD2CAD.UseVisualStyleBackColor = True
        '
        'InCSiEDA5
        '
        Me.InCSiEDA5.AutoSize = True
        Me.InCSiEDA5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InCSiEDA5.Location = New System.Drawing.Point(209, 23)
        Me.InCSiEDA5.Margin = New System.Windows.Forms.Padding(0)
        Me.InCSiEDA5.Name = "InCSiEDA5"
        Me.InCSiEDA5.Size = New System.Drawing.Size(70, 17)
        Me.InCSiEDA5.TabIndex = 177
        Me.InCSiEDA5.Text = "CSiEDA5"
        Me.InCSiEDA5.UseVisualStyleBackColor = True
        '
        'InCR
        '
        Me.InCR.AutoSize = True
        Me.InCR.Location = New System.Drawing.Point(207, 4)
        Me.InCR.Margin = New System.Windows.Forms.Padding(0)
        Me.InCR.Name = "InCR"
        Me.InCR.Size = New System.Drawing.Size(124, 17)
        Me.InCR.TabIndex = 176
        Me.InCR.Text = "CR- 2/3/5/8 (000) **"
        Me.InCR.UseVisualStyleBackColor = True
        '
        'InDraftsmanEE
        '
        Me.InDraftsmanEE.AutoSize = True
        Me.InDraftsmanEE.Location = New System.Drawing.Point(207, 154)
        Me.InDraftsmanEE.Margin = New System.Windows.Forms.Padding(0)
        Me.InDraftsmanEE.Name = "InDraftsmanEE"
        Me.InDraftsmanEE.Size = New System.Drawing.Size(95, 17)
        Me.InDraftsmanEE.TabIndex = 175
        Me.InDraftsmanEE.Text = "DraftsmanEE *"
        Me.InDraftsmanEE.UseVisualStyleBackColor = True
        '
        'InDouglas
        '
        Me.InDouglas.AutoSize = True
        Me.InDouglas.Location = New System.Drawing.Point(207, 137)
        Me.InDouglas.Margin = New System.Windows.Forms.Padding(0)
        Me.InDouglas.Name = "InDouglas"
        Me.InDouglas.Size = New System.Drawing.Size(125, 17)
        Me.InDouglas.TabIndex = 174
        Me.InDouglas.Text = "Douglas Professional"
        Me.InDouglas.UseVisualStyleBackColor = True
        '
        'InDKMagic
        '
        Me.InDKMagic.AutoSize = True
        Me.InDKMagic.Location = New System.Drawing.Point(207, 120)
        Me.InDKMagic.Margin = New System.Windows.Forms.Padding(0)
        Me.InDKMagic.Name = "InDKMagic"
        Me.InDKMagic.Size = New System.Drawing.Size(80, 17)
        Me.InDKMagic.TabIndex = 173
        Me.InDKMagic.Text = "DK-Magic *"
        Me.InDKMagic.UseVisualStyleBackColor = True
        '
        'InDesignSpark
        '
        Me.InDesignSpark.AutoSize = True
        Me.InDesignSpark.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InDesignSpark.Location = New System.Drawing.Point(207, 99)
        Me.InDesignSpark.Margin = New System.Windows.Forms.Padding(0)
        Me.InDesignSpark.Name = "InDesignSpark"
        Me.InDesignSpark.Size = New System.Drawing.Size(90, 17)
        Me.InDesignSpark.TabIndex = 172
        Me.InDesignSpark.Text = "Design Spark"
        Me.InDesignSpark.UseVisualStyleBackColor = True
        '
        'InEasyPC
        '
        Me.InEasyPC.AutoSize = True
        Me.InEasyPC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InEasyPC.Location = New System.Drawing.Point(207, 188)
        Me.InEasyPC.Margin = New System.Windows.Forms.Padding(0)
        Me.InEasyPC.Name = "InEasyPC"
        Me.InEasyPC.Size = New System.Drawing.Size(63, 17)
        Me.InEasyPC.TabIndex = 171
        Me.InEasyPC.Text = "EasyPC"
        Me.InEasyPC.UseVisualStyleBackColor = True
        '
        'InEagle
        '
        Me.InEagle.AutoSize = True
        Me.InEagle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InEagle.Location = New System.Drawing.Point(207, 171)
        Me.InEagle.Margin = New System.Windows.Forms.Padding(0)
        Me.InEagle.Name = "InEagle"
        Me.InEagle.Size = New System.Drawing.Size(64, 17)
        Me.InEagle.TabIndex = 170
        Me.InEagle.Text = "Eagle **"
        Me.InEagle.UseVisualStyleBackColor = True
        '
        'OutConfig
        '
        Me.OutConfig.AutoScroll = True
        Me.OutConfig.Controls.Add(Me.OutUnknown)
        Me.OutConfig.Controls.Add(Me.OutXLDesigner)
        Me.OutConfig.Controls.Add(Me.OutVeeCADCompPins)
        Me.OutConfig.Controls.Add(Me.OutWinQcad)
        Me.OutConfig.Controls.Add(Me.OutWorkview)
        Me.OutConfig.Controls.Add(Me.OutPCADWRL)
        Me.OutConfig.Controls.Add(Me.OutXpedition)
        Me.OutConfig.Controls.Add(Me.OutVeeCADNodes)
        Me.OutConfig.Controls.Add(Me.OutZenitPCB)
        Me.OutConfig.Controls.Add(Me.OutOsmond)
        Me.OutConfig.Controls.Add(Me.OutVectron)
        Me.OutConfig.Controls.Add(Me.OutUltiboard14)
        Me.OutConfig.Controls.Add(Me.OutScripting)
        Me.OutConfig.Controls.Add(Me.OutVutraxPinList)
        Me.OutConfig.Controls.Add(Me.OutUltiboard10)
        Me.OutConfig.Controls.Add(Me.OutVutraxRatsNest)
        Me.OutConfig.Controls.Add(Me.OutPCADNLT)
        Me.OutConfig.Controls.Add(Me.OutVisula)
        Me.OutConfig.Controls.Add(Me.OutUltiboard5)
        Me.OutConfig.Controls.Add(Me.OutRealPCB)
        Me.OutConfig.Controls.Add(Me.OutJumboCAD)
        Me.OutConfig.Controls.Add(Me.OutRedacRecal)
        Me.OutConfig.Controls.Add(Me.OutUltimate)
        Me.OutConfig.Controls.Add(Me.OutPADSPCB)
        Me.OutConfig.Controls.Add(Me.OutPulsonix)
        Me.OutConfig.Controls.Add(Me.OutProfiCAD)
        Me.OutConfig.Controls.Add(Me.OutRedacHEA)
        Me.OutConfig.Controls.Add(Me.OutFreePCB)
        Me.OutConfig.Controls.Add(Me.OutProtelLong)
        Me.OutConfig.Controls.Add(Me.OutTarget)
        Me.OutConfig.Controls.Add(Me.OutTinyCADxml)
        Me.OutConfig.Controls.Add(Me.OutProtelShort)
        Me.OutConfig.Controls.Add(Me.OutTinyCAD)
        Me.OutConfig.Controls.Add(Me.OutPCADALT)
        Me.OutConfig.Controls.Add(Me.OutScicardsSpaced)
        Me.OutConfig.Controls.Add(Me.OutFuturenetPinNumber)
        Me.OutConfig.Controls.Add(Me.OutScicardsStandard)
        Me.OutConfig.Controls.Add(Me.OutPCBInvestigatorIPC)
        Me.OutConfig.Controls.Add(Me.OutTelesis)
        Me.OutConfig.Controls.Add(Me.OutTangoPeriod)
        Me.OutConfig.Controls.Add(Me.OutPCADASCII)
        Me.OutConfig.Controls.Add(Me.OutTangoHyphen)
        Me.OutConfig.Controls.Add(Me.OutPCBInvestigatorCSV)
        Me.OutConfig.Controls.Add(Me.OutTangoComma)
        Me.OutConfig.Controls.Add(Me.OutDash)
        Me.OutConfig.Controls.Add(Me.OutPCBElegance)
        Me.OutConfig.Controls.Add(Me.OutOrCADPCBII)
        Me.OutConfig.Controls.Add(Me.OutPCB123)
        Me.OutConfig.Controls.Add(Me.OutOrCADWirelist)
        Me.OutConfig.Controls.Add(Me.OutPCBArtist)
        Me.OutConfig.Controls.Add(Me.OutOrCADiscf)
        Me.OutConfig.Controls.Add(Me.OutProCADWirelist)
        Me.OutConfig.Controls.Add(Me.OutPADSPCB2000)
        Me.OutConfig.Controls.Add(Me.OutProCADGeneric)
        Me.OutConfig.Controls.Add(Me.OutFuturenetPinName)
        Me.OutConfig.Controls.Add(Me.OutProCADRatsnest)
        Me.OutConfig.Controls.Add(Me.OutPADSPCBExtended)
        Me.OutConfig.Controls.Add(Me.OutMentorHyphen)
        Me.OutConfig.Controls.Add(Me.OutPad2Pad)
        Me.OutConfig.Controls.Add(Me.OutMentorPeriod)
        Me.OutConfig.Controls.Add(Me.OutPADSPCB45)
        Me.OutConfig.Controls.Add(Me.OutCSV)
        Me.OutConfig.Controls.Add(Me.OutPADSPCB23)
        Me.OutConfig.Controls.Add(Me.OutMMColmoNEO)
        Me.OutConfig.Controls.Add(Me.OutPADSPCBBasic)
        Me.OutConfig.Controls.Add(Me.OutFuturenetNetNumber)
        Me.OutConfig.Controls.Add(Me.OutMMColmo)
        Me.OutConfig.Controls.Add(Me.OutDouglas)
        Me.OutConfig.Controls.Add(Me.OutMM2)
        Me.OutConfig.Controls.Add(Me.OutFuturenetNetName)
        Me.OutConfig.Controls.Add(Me.OutMultiWire)
        Me.OutConfig.Controls.Add(Me.OutAltium)
        Me.OutConfig.Controls.Add(Me.OutOrCADCapture)
        Me.OutConfig.Controls.Add(Me.OutFritzingSch)
        Me.OutConfig.Controls.Add(Me.OutOrCADNetlist)
        Me.OutConfig.Controls.Add(Me.OutGenericPCB)
        Me.OutConfig.Controls.Add(Me.OutOrCADMAX)
        Me.OutConfig.Controls.Add(Me.OutDKMagic)
        Me.OutConfig.Controls.Add(Me.OutLayo1PCB)
        Me.OutConfig.Controls.Add(Me.OutCalayName)
        Me.OutConfig.Controls.Add(Me.OutgEDA)
        Me.OutConfig.Controls.Add(Me.OutD2CAD)
        Me.OutConfig.Controls.Add(Me.OutMcCADNumber)
        Me.OutConfig.Controls.Add(Me.OutFritzingBoard)
        Me.OutConfig.Controls.Add(Me.OutIntergraph)
        Me.OutConfig.Controls.Add(Me.OutDesignSpark)
        Me.OutConfig.Controls.Add(Me.OutKiCad)
        Me.OutConfig.Controls.Add(Me.OutEEDesigner)
        Me.OutConfig.Controls.Add(Me.OutMcCADName)
        Me.OutConfig.Controls.Add(Me.OutCR5000CCF)
        Me.OutConfig.Controls.Add(Me.OutEagleNet)
        Me.OutConfig.Controls.Add(Me.OutCSiEDA5)
        Me.OutConfig.Controls.Add(Me.OutDraftsmanEE)
        Me.OutConfig.Controls.Add(Me.OutEagleWrl)
        Me.OutConfig.Controls.Add(Me.OutAccel)
        Me.OutConfig.Controls.Add(Me.OutEasyPC)
        Me.OutConfig.Controls.Add(Me.OutCR5000BD)
        Me.OutConfig.Controls.Add(Me.OutEagleScript)
        Me.OutConfig.Controls.Add(Me.OutCR8000CCF)
        Me.OutConfig.Controls.Add(Me.OutCadvance)
        Me.OutConfig.Controls.Add(Me.OutEDIF200)
        Me.OutConfig.Controls.Add(Me.OutCR5000ECF)
        Me.OutConfig.Controls.Add(Me.OutECAD)
        Me.OutConfig.Controls.Add(Me.OutCirCADianDesigner)
        Me.OutConfig.Controls.Add(Me.OutExpressPCB)
        Me.OutConfig.Controls.Add(Me.OutBoardMaker)
        Me.OutConfig.Controls.Add(Me.OutEDWin)
        Me.OutConfig.Controls.Add(Me.OutCR8000NDF)
        Me.OutConfig.Controls.Add(Me.OutCalayName_)
        Me.OutConfig.Controls.Add(Me.OutAllegroShort)
        Me.OutConfig.Controls.Add(Me.OutCase)
        Me.OutConfig.Controls.Add(Me.OutAutoTRAX)
        Me.OutConfig.Controls.Add(Me.OutCalay90)
        Me.OutConfig.Controls.Add(Me.OutBAE)
        Me.OutConfig.Controls.Add(Me.OutCalayNumber)
        Me.OutConfig.Controls.Add(Me.OutAutoTRAXEDA)
        Me.OutConfig.Controls.Add(Me.OutCIRCADLay)
        Me.OutConfig.Controls.Add(Me.OutBSch)
        Me.OutConfig.Controls.Add(Me.OutCIRCADSch)
        Me.OutConfig.Controls.Add(Me.OutAutoTRAXDEX)
        Me.OutConfig.Controls.Add(Me.OutCR2000)
        Me.OutConfig.Controls.Add(Me.OutAllegroLong)
        Me.OutConfig.Controls.Add(Me.OutComputerVision)
        Me.OutConfig.Controls.Add(Me.OutAutoTRAXColon)
        Me.OutConfig.Controls.Add(Me.OutCR3000)
        Me.OutConfig.Controls.Add(Me.OutAlgorex)
        Me.OutConfig.Controls.Add(Me.OutCadnetixNODES)
        Me.OutConfig.Controls.Add(Me.OutAppliconBRAVO)
        Me.OutConfig.Controls.Add(Me.OutAppliconLEAP)
        Me.OutConfig.Controls.Add(Me.OutCADintPart)
        Me.OutConfig.Controls.Add(Me.OutCADintPkg)
        Me.OutConfig.Controls.Add(Me.OutCADStarHEAQ)
        Me.OutConfig.Controls.Add(Me.OutCadlus)
        Me.OutConfig.Controls.Add(Me.OutCADStarHEA)
        Me.OutConfig.Controls.Add(Me.OutCADStarCSP)
        Me.OutConfig.Controls.Add(Me.OutCadnetix)
        Me.OutConfig.Location = New System.Drawing.Point(6, 6)
        Me.OutConfig.Name = "OutConfig"
        Me.OutConfig.Size = New System.Drawing.Size(406, 234)
        Me.OutConfig.TabIndex = 12
        '
        'Config
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 343)
        Me.Controls.Add(Me.T)
        Me.Controls.Add(Me.TB2)
        Me.Controls.Add(Me.TB1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.UnselectAll)
        Me.Controls.Add(Me.SelectAll)
        Me.Controls.Add(Me.SST)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Config"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Input / Output Format Lists"
        Me.SST.ResumeLayout(False)
        Me.InputFormat.ResumeLayout(False)
        Me.OutputFormat.ResumeLayout(False)
        Me.Defaults.ResumeLayout(False)
        CType(Me.DefaultList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox70, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox72, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox73, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox75, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox76, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox77, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox78, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox79, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox80, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox82, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox83, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox84, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox85, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox86, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox87, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox88, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox91, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox92, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox93, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox94, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox95, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox96, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox97, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox98, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox99, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox101, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox102, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox103, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox104, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox105, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox106, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox107, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox108, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox109, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox110, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox111, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox112, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox113, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox114, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox115, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox116, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox117, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox118, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox119, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox120, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox121, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox122, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox123, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox58, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox59, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox62, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox66, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox68, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InConfig.ResumeLayout(False)
        Me.InConfig.PerformLayout()
        Me.OutConfig.ResumeLayout(False)
        Me.OutConfig.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
