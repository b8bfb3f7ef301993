Partial Class Config
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'OutEDWin
        '
        Me.OutEDWin.TabIndex = 153
        Me.OutEDWin.Text = "EDWin"
        Me.OutEDWin.UseVisualStyleBackColor = True
        '
        'OutLayo1PCB
        '
        Me.OutLayo1PCB.AutoSize = True
        Me.OutLayo1PCB.Location = New System.Drawing.Point(346, 166)
        Me.OutLayo1PCB.Margin = New System.Windows.Forms.Padding(0)
        Me.OutLayo1PCB.Name = "OutLayo1PCB"
        Me.OutLayo1PCB.Size = New System.Drawing.Size(79, 17)
        Me.OutLayo1PCB.TabIndex = 151
        Me.OutLayo1PCB.Text = "Layo1 PCB"
        Me.OutLayo1PCB.UseVisualStyleBackColor = True
        '
        'OutgEDA
        '
        Me.OutgEDA.AutoSize = True
        Me.OutgEDA.Location = New System.Drawing.Point(346, 100)
        Me.OutgEDA.Margin = New System.Windows.Forms.Padding(0)
        Me.OutgEDA.Name = "OutgEDA"
        Me.OutgEDA.Size = New System.Drawing.Size(61, 17)
        Me.OutgEDA.TabIndex = 147
        Me.OutgEDA.Text = "gEDA *"
        Me.OutgEDA.UseVisualStyleBackColor = True
        '
        'OutMcCADNumber
        '
        Me.OutMcCADNumber.AutoSize = True
        Me.OutMcCADNumber.Location = New System.Drawing.Point(346, 195)
        Me.OutMcCADNumber.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMcCADNumber.Name = "OutMcCADNumber"
        Me.OutMcCADNumber.Size = New System.Drawing.Size(126, 17)
        Me.OutMcCADNumber.TabIndex = 139
        Me.OutMcCADNumber.Text = "McCAD (NetNumber)"
        Me.OutMcCADNumber.UseVisualStyleBackColor = True
        '
        'OutIntergraph
        '
        Me.OutIntergraph.AutoSize = True
        Me.OutIntergraph.Location = New System.Drawing.Point(346, 117)
        Me.OutIntergraph.Margin = New System.Windows.Forms.Padding(0)
        Me.OutIntergraph.Name = "OutIntergraph"
        Me.OutIntergraph.Size = New System.Drawing.Size(74, 17)
        Me.OutIntergraph.TabIndex = 137
        Me.OutIntergraph.Text = "Intergraph"
        Me.OutIntergraph.UseVisualStyleBackColor = True
        '
        'OutKiCad
        '
        Me.OutKiCad.AutoSize = True
        Me.OutKiCad.Location = New System.Drawing.Point(346, 149)
        Me.OutKiCad.Margin = New System.Windows.Forms.Padding(0)
        Me.OutKiCad.Name = "OutKiCad"
        Me.OutKiCad.Size = New System.Drawing.Size(116, 17)
        Me.OutKiCad.TabIndex = 135
        Me.OutKiCad.Text = "KiCad (EESchema)"
        Me.OutKiCad.UseVisualStyleBackColor = True
        '
        'OutMcCADName
        '
        Me.OutMcCADName.AutoSize = True
        Me.OutMcCADName.Location = New System.Drawing.Point(346, 182)
        Me.OutMcCADName.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMcCADName.Name = "OutMcCADName"
        Me.OutMcCADName.Size = New System.Drawing.Size(117, 17)
        Me.OutMcCADName.TabIndex = 129
        Me.OutMcCADName.Text = "McCAD (NetName)"
        Me.OutMcCADName.UseVisualStyleBackColor = True
        '
        'OutOsmond
        '
        Me.OutOsmond.AutoSize = True
        Me.OutOsmond.Location = New System.Drawing.Point(489, 43)
        Me.OutOsmond.Margin = New System.Windows.Forms.Padding(0)
        Me.OutOsmond.Name = "OutOsmond"
        Me.OutOsmond.Size = New System.Drawing.Size(89, 17)
        Me.OutOsmond.TabIndex = 234
        Me.OutOsmond.Text = "Osmond PCB"
        Me.OutOsmond.UseVisualStyleBackColor = True
        '
        'OutPADSPCB
        '
        Me.OutPADSPCB.AutoSize = True
        Me.OutPADSPCB.Location = New System.Drawing.Point(489, 76)
        Me.OutPADSPCB.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPADSPCB.Name = "OutPADSPCB"
        Me.OutPADSPCB.Size = New System.Drawing.Size(79, 17)
        Me.OutPADSPCB.TabIndex = 232
        Me.OutPADSPCB.Text = "PADS-PCB"
        Me.OutPADSPCB.UseVisualStyleBackColor = True
        '
        'OutPCADALT
        '
        Me.OutPCADALT.AutoSize = True
        Me.OutPCADALT.Location = New System.Drawing.Point(489, 196)
        Me.OutPCADALT.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCADALT.Name = "OutPCADALT"
        Me.OutPCADALT.Size = New System.Drawing.Size(87, 17)
        Me.OutPCADALT.TabIndex = 226
        Me.OutPCADALT.Text = "P-CAD (ALT)"
        Me.OutPCADALT.UseVisualStyleBackColor = True
        '
        'OutPCADASCII
        '
        Me.OutPCADASCII.AutoSize = True
        Me.OutPCADASCII.Location = New System.Drawing.Point(489, 181)
        Me.OutPCADASCII.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCADASCII.Name = "OutPCADASCII"
        Me.OutPCADASCII.Size = New System.Drawing.Size(94, 17)
        Me.OutPCADASCII.TabIndex = 224
        Me.OutPCADASCII.Text = "P-CAD (ASCII)"
        Me.OutPCADASCII.UseVisualStyleBackColor = True
        '
        'OutOrCADiscf
        '
        Me.OutOrCADiscf.AutoSize = True
        Me.OutOrCADiscf.Location = New System.Drawing.Point(423, 160)
        Me.OutOrCADiscf.Margin = New System.Windows.Forms.Padding(0)
        Me.OutOrCADiscf.Name = "OutOrCADiscf"
        Me.OutOrCADiscf.Size = New System.Drawing.Size(84, 17)
        Me.OutOrCADiscf.TabIndex = 196
        Me.OutOrCADiscf.Text = "OrCAD (iscf)"
        Me.OutOrCADiscf.UseVisualStyleBackColor = True
        '
        'OutMentorHyphen
        '
        Me.OutMentorHyphen.AutoSize = True
        Me.OutMentorHyphen.Location = New System.Drawing.Point(418, 9)
        Me.OutMentorHyphen.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMentorHyphen.Name = "OutMentorHyphen"
        Me.OutMentorHyphen.Size = New System.Drawing.Size(112, 17)
        Me.OutMentorHyphen.TabIndex = 194
        Me.OutMentorHyphen.Text = "Mentor * (Hyphen)"
        Me.OutMentorHyphen.UseVisualStyleBackColor = True
        '
        'OutMentorPeriod
        '
        Me.OutMentorPeriod.AutoSize = True
        Me.OutMentorPeriod.Location = New System.Drawing.Point(419, 22)
        Me.OutMentorPeriod.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMentorPeriod.Name = "OutMentorPeriod"
        Me.OutMentorPeriod.Size = New System.Drawing.Size(105, 17)
        Me.OutMentorPeriod.TabIndex = 192
        Me.OutMentorPeriod.Text = "Mentor * (Period)"
        Me.OutMentorPeriod.UseVisualStyleBackColor = True
        '
        'OutMMColmoNEO
        '
        Me.OutMMColmoNEO.AutoSize = True
        Me.OutMMColmoNEO.Location = New System.Drawing.Point(420, 108)
        Me.OutMMColmoNEO.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMMColmoNEO.Name = "OutMMColmoNEO"
        Me.OutMMColmoNEO.Size = New System.Drawing.Size(104, 17)
        Me.OutMMColmoNEO.TabIndex = 190
        Me.OutMMColmoNEO.Text = "MM-ColnoNEO *"
        Me.OutMMColmoNEO.UseVisualStyleBackColor = True
        '
        'OutMMColmo
        '
        Me.OutMMColmo.AutoSize = True
        Me.OutMMColmo.Location = New System.Drawing.Point(420, 91)
        Me.OutMMColmo.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMMColmo.Name = "OutMMColmo"
        Me.OutMMColmo.Size = New System.Drawing.Size(83, 17)
        Me.OutMMColmo.TabIndex = 188
        Me.OutMMColmo.Text = "MM-Colmo *"
        Me.OutMMColmo.UseVisualStyleBackColor = True
        '
        'OutMM2
        '
        Me.OutMM2.AutoSize = True
        Me.OutMM2.Location = New System.Drawing.Point(418, 74)
        Me.OutMM2.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMM2.Name = "OutMM2"
        Me.OutMM2.Size = New System.Drawing.Size(60, 17)
        Me.OutMM2.TabIndex = 186
        Me.OutMM2.Text = "MM-2 *"
        Me.OutMM2.UseVisualStyleBackColor = True
        '
        'OutMultiWire
        '
        Me.OutMultiWire.AutoSize = True
        Me.OutMultiWire.Location = New System.Drawing.Point(421, 125)
        Me.OutMultiWire.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMultiWire.Name = "OutMultiWire"
        Me.OutMultiWire.Size = New System.Drawing.Size(77, 17)
        Me.OutMultiWire.TabIndex = 184
        Me.OutMultiWire.Text = "MultiWire *"
        Me.OutMultiWire.UseVisualStyleBackColor = True
        '
        'OutOrCADCapture
        '
        Me.OutOrCADCapture.AutoSize = True
        Me.OutOrCADCapture.Location = New System.Drawing.Point(422, 142)
        Me.OutOrCADCapture.Margin = New System.Windows.Forms.Padding(0)
        Me.OutOrCADCapture.Name = "OutOrCADCapture"
        Me.OutOrCADCapture.Size = New System.Drawing.Size(105, 17)
        Me.OutOrCADCapture.TabIndex = 182
        Me.OutOrCADCapture.Text = "OrCAD (Capture)"
        Me.OutOrCADCapture.UseVisualStyleBackColor = True
        '
        'OutOrCADNetlist
        '
        Me.OutOrCADNetlist.AutoSize = True
        Me.OutOrCADNetlist.Location = New System.Drawing.Point(422, 193)
        Me.OutOrCADNetlist.Margin = New System.Windows.Forms.Padding(0)
        Me.OutOrCADNetlist.Name = "OutOrCADNetlist"
        Me.OutOrCADNetlist.Size = New System.Drawing.Size(97, 17)
        Me.OutOrCADNetlist.TabIndex = 180
        Me.OutOrCADNetlist.Text = "OrCAD (Netlist)"
        Me.OutOrCADNetlist.UseVisualStyleBackColor = True
        '
        'OutOrCADMAX
        '
        Me.OutOrCADMAX.AutoSize = True
        Me.OutOrCADMAX.Location = New System.Drawing.Point(422, 176)
        Me.OutOrCADMAX.Margin = New System.Windows.Forms.Padding(0)
        Me.OutOrCADMAX.Name = "OutOrCADMAX"
        Me.OutOrCADMAX.Size = New System.Drawing.Size(91, 17)
        Me.OutOrCADMAX.TabIndex = 178
        Me.OutOrCADMAX.Text = "OrCAD (MAX)"
        Me.OutOrCADMAX.UseVisualStyleBackColor = True
        '
        'OutOrCADPCBII
        '
        Me.OutOrCADPCBII.AutoSize = True
        Me.OutOrCADPCBII.Location = New System.Drawing.Point(489, 9)
        Me.OutOrCADPCBII.Margin = New System.Windows.Forms.Padding(0)
        Me.OutOrCADPCBII.Name = "OutOrCADPCBII"
        Me.OutOrCADPCBII.Size = New System.Drawing.Size(95, 17)
        Me.OutOrCADPCBII.TabIndex = 176
        Me.OutOrCADPCBII.Text = "OrCAD (PCBII)"
        Me.OutOrCADPCBII.UseVisualStyleBackColor = True
        '
        'OutOrCADWirelist
        '
        Me.OutOrCADWirelist.AutoSize = True
        Me.OutOrCADWirelist.Location = New System.Drawing.Point(489, 26)
        Me.OutOrCADWirelist.Margin = New System.Windows.Forms.Padding(0)
        Me.OutOrCADWirelist.Name = "OutOrCADWirelist"
        Me.OutOrCADWirelist.Size = New System.Drawing.Size(102, 17)
        Me.OutOrCADWirelist.TabIndex = 174
        Me.OutOrCADWirelist.Text = "OrCAD (Wirelist)"
        Me.OutOrCADWirelist.UseVisualStyleBackColor = True
        '
        'OutPADSPCB2000
        '
        Me.OutPADSPCB2000.AutoSize = True
        Me.OutPADSPCB2000.Location = New System.Drawing.Point(489, 162)
        Me.OutPADSPCB2000.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPADSPCB2000.Name = "OutPADSPCB2000"
        Me.OutPADSPCB2000.Size = New System.Drawing.Size(112, 17)
        Me.OutPADSPCB2000.TabIndex = 170
        Me.OutPADSPCB2000.Text = "PADS-PCB (2000)"
        Me.OutPADSPCB2000.UseVisualStyleBackColor = True
        '
        'OutPADSPCBExtended
        '
        Me.OutPADSPCBExtended.AutoSize = True
        Me.OutPADSPCBExtended.Location = New System.Drawing.Point(489, 110)
        Me.OutPADSPCBExtended.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPADSPCBExtended.Name = "OutPADSPCBExtended"
        Me.OutPADSPCBExtended.Size = New System.Drawing.Size(133, 17)
        Me.OutPADSPCBExtended.TabIndex = 168
        Me.OutPADSPCBExtended.Text = "PADS-PCB (Extended)"
        Me.OutPADSPCBExtended.UseVisualStyleBackColor = True
        '
        'OutPad2Pad
        '
        Me.OutPad2Pad.AutoSize = True
        Me.OutPad2Pad.Location = New System.Drawing.Point(489, 59)
        Me.OutPad2Pad.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPad2Pad.Name = "OutPad2Pad"
        Me.OutPad2Pad.Size = New System.Drawing.Size(77, 17)
        Me.OutPad2Pad.TabIndex = 166
        Me.OutPad2Pad.Text = "Pad2Pad *"
        Me.OutPad2Pad.UseVisualStyleBackColor = True
        '
        'OutPADSPCB45
        '
        Me.OutPADSPCB45.AutoSize = True
        Me.OutPADSPCB45.Location = New System.Drawing.Point(489, 145)
        Me.OutPADSPCB45.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPADSPCB45.Name = "OutPADSPCB45"
        Me.OutPADSPCB45.Size = New System.Drawing.Size(143, 17)
        Me.OutPADSPCB45.TabIndex = 164
        Me.OutPADSPCB45.Text = "PADS-Power-PCB (V4-5)"
        Me.OutPADSPCB45.UseVisualStyleBackColor = True
        '
        'OutPADSPCB23
        '
        Me.OutPADSPCB23.AutoSize = True
        Me.OutPADSPCB23.Location = New System.Drawing.Point(489, 128)
        Me.OutPADSPCB23.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPADSPCB23.Name = "OutPADSPCB23"
        Me.OutPADSPCB23.Size = New System.Drawing.Size(146, 17)
        Me.OutPADSPCB23.TabIndex = 162
        Me.OutPADSPCB23.Text = "PADS-Power-PCB (V2-3) "
        Me.OutPADSPCB23.UseVisualStyleBackColor = True
        '
        'OutPADSPCBBasic
        '
        Me.OutPADSPCBBasic.AutoSize = True
        Me.OutPADSPCBBasic.Location = New System.Drawing.Point(489, 93)
        Me.OutPADSPCBBasic.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPADSPCBBasic.Name = "OutPADSPCBBasic"
        Me.OutPADSPCBBasic.Size = New System.Drawing.Size(114, 17)
        Me.OutPADSPCBBasic.TabIndex = 160
        Me.OutPADSPCBBasic.Text = "PADS-PCB (Basic)"
        Me.OutPADSPCBBasic.UseVisualStyleBackColor = True
        '
        'OutPCADWRL
        '
        Me.OutPCADWRL.AutoSize = True
        Me.OutPCADWRL.Location = New System.Drawing.Point(547, 28)
        Me.OutPCADWRL.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCADWRL.Name = "OutPCADWRL"
        Me.OutPCADWRL.Size = New System.Drawing.Size(92, 17)
        Me.OutPCADWRL.TabIndex = 238
        Me.OutPCADWRL.Text = "P-CAD (WRL)"
        Me.OutPCADWRL.UseVisualStyleBackColor = True
        '
        'OutPCADNLT
        '
        Me.OutPCADNLT.AutoSize = True
        Me.OutPCADNLT.Location = New System.Drawing.Point(547, 9)
        Me.OutPCADNLT.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCADNLT.Name = "OutPCADNLT"
        Me.OutPCADNLT.Size = New System.Drawing.Size(88, 17)
        Me.OutPCADNLT.TabIndex = 236
        Me.OutPCADNLT.Text = "P-CAD (NLT)"
        Me.OutPCADNLT.UseVisualStyleBackColor = True
        '
        'OutProfiCAD
        '
        Me.OutProfiCAD.AutoSize = True
        Me.OutProfiCAD.Location = New System.Drawing.Point(547, 180)
        Me.OutProfiCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.OutProfiCAD.Name = "OutProfiCAD"
        Me.OutProfiCAD.Size = New System.Drawing.Size(76, 17)
        Me.OutProfiCAD.TabIndex = 234
        Me.OutProfiCAD.Text = "ProfiCAD *"
        Me.OutProfiCAD.UseVisualStyleBackColor = True
        '
        'OutScripting
        '
        Me.OutScripting.AutoSize = True
        Me.OutScripting.Location = New System.Drawing.Point(595, 136)
        Me.OutScripting.Margin = New System.Windows.Forms.Padding(0)
        Me.OutScripting.Name = "OutScripting"
        Me.OutScripting.Size = New System.Drawing.Size(67, 17)
        Me.OutScripting.TabIndex = 232
        Me.OutScripting.Text = "Scripting"
        Me.OutScripting.UseVisualStyleBackColor = True
        '
        'OutRealPCB
        '
        Me.OutRealPCB.AutoSize = True
        Me.OutRealPCB.Location = New System.Drawing.Point(596, 57)
        Me.OutRealPCB.Margin = New System.Windows.Forms.Padding(0)
        Me.OutRealPCB.Name = "OutRealPCB"
        Me.OutRealPCB.Size = New System.Drawing.Size(67, 17)
        Me.OutRealPCB.TabIndex = 230
        Me.OutRealPCB.Text = "real-PCB"
        Me.OutRealPCB.UseVisualStyleBackColor = True
        '
        'OutPCBInvestigatorIPC
        '
        Me.OutPCBInvestigatorIPC.AutoSize = True
        Me.OutPCBInvestigatorIPC.Location = New System.Drawing.Point(547, 113)
        Me.OutPCBInvestigatorIPC.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCBInvestigatorIPC.Name = "OutPCBInvestigatorIPC"
        Me.OutPCBInvestigatorIPC.Size = New System.Drawing.Size(131, 17)
        Me.OutPCBInvestigatorIPC.TabIndex = 228
        Me.OutPCBInvestigatorIPC.Text = "PCB-Investigator (IPC)"
        Me.OutPCBInvestigatorIPC.UseVisualStyleBackColor = True
        '
        'OutPCBInvestigatorCSV
        '
        Me.OutPCBInvestigatorCSV.AutoSize = True
        Me.OutPCBInvestigatorCSV.Location = New System.Drawing.Point(547, 96)
        Me.OutPCBInvestigatorCSV.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCBInvestigatorCSV.Name = "OutPCBInvestigatorCSV"
        Me.OutPCBInvestigatorCSV.Size = New System.Drawing.Size(135, 17)
        Me.OutPCBInvestigatorCSV.TabIndex = 226
        Me.OutPCBInvestigatorCSV.Text = "PCB-Investigator (CSV)"
        Me.OutPCBInvestigatorCSV.UseVisualStyleBackColor = True
        '
        'OutPCBElegance
        '
        Me.OutPCBElegance.AutoSize = True
        Me.OutPCBElegance.Location = New System.Drawing.Point(547, 79)
        Me.OutPCBElegance.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCBElegance.Name = "OutPCBElegance"
        Me.OutPCBElegance.Size = New System.Drawing.Size(95, 17)
        Me.OutPCBElegance.TabIndex = 224
        Me.OutPCBElegance.Text = "PCB Elegance"
        Me.OutPCBElegance.UseVisualStyleBackColor = True
        '
        'OutPCB123
        '
        Me.OutPCB123.AutoSize = True
        Me.OutPCB123.Location = New System.Drawing.Point(547, 45)
        Me.OutPCB123.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCB123.Name = "OutPCB123"
        Me.OutPCB123.Size = New System.Drawing.Size(65, 17)
        Me.OutPCB123.TabIndex = 214
        Me.OutPCB123.Text = "PCB123"
        Me.OutPCB123.UseVisualStyleBackColor = True
        '
        'OutPCBArtist
        '
        Me.OutPCBArtist.AutoSize = True
        Me.OutPCBArtist.Location = New System.Drawing.Point(547, 62)
        Me.OutPCBArtist.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCBArtist.Name = "OutPCBArtist"
        Me.OutPCBArtist.Size = New System.Drawing.Size(73, 17)
        Me.OutPCBArtist.TabIndex = 212
        Me.OutPCBArtist.Text = "PCB Artist"
        Me.OutPCBArtist.UseVisualStyleBackColor = True
        '
        'OutProCADWirelist
        '
        Me.OutProCADWirelist.AutoSize = True
        Me.OutProCADWirelist.Location = New System.Drawing.Point(547, 163)
        Me.OutProCADWirelist.Margin = New System.Windows.Forms.Padding(0)
        Me.OutProCADWirelist.Name = "OutProCADWirelist"
        Me.OutProCADWirelist.Size = New System.Drawing.Size(107, 17)
        Me.OutProCADWirelist.TabIndex = 210
        Me.OutProCADWirelist.Text = "ProCAD (Wirelist)"
        Me.OutProCADWirelist.UseVisualStyleBackColor = True
        '
        'OutProCADGeneric
        '
        Me.OutProCADGeneric.AutoSize = True
        Me.OutProCADGeneric.Location = New System.Drawing.Point(547, 130)
        Me.OutProCADGeneric.Margin = New System.Windows.Forms.Padding(0)
        Me.OutProCADGeneric.Name = "OutProCADGeneric"
        Me.OutProCADGeneric.Size = New System.Drawing.Size(110, 17)
        Me.OutProCADGeneric.TabIndex = 208
        Me.OutProCADGeneric.Text = "ProCAD (Generic)"
        Me.OutProCADGeneric.UseVisualStyleBackColor = True
        '
        'OutProCADRatsnest
        '
        Me.OutProCADRatsnest.AutoSize = True
        Me.OutProCADRatsnest.Location = New System.Drawing.Point(547, 145)
        Me.OutProCADRatsnest.Margin = New System.Windows.Forms.Padding(0)
        Me.OutProCADRatsnest.Name = "OutProCADRatsnest"
        Me.OutProCADRatsnest.Size = New System.Drawing.Size(115, 17)
        Me.OutProCADRatsnest.TabIndex = 206
        Me.OutProCADRatsnest.Text = "ProCAD (Ratsnest)"
        Me.OutProCADRatsnest.UseVisualStyleBackColor = True
        '
        'OutRedacRecal
        '
        Me.OutRedacRecal.AutoSize = True
        Me.OutRedacRecal.Location = New System.Drawing.Point(596, 91)
        Me.OutRedacRecal.Margin = New System.Windows.Forms.Padding(0)
        Me.OutRedacRecal.Name = "OutRedacRecal"
        Me.OutRedacRecal.Size = New System.Drawing.Size(95, 17)
        Me.OutRedacRecal.TabIndex = 204
        Me.OutRedacRecal.Text = "Redac (Recal)"
        Me.OutRedacRecal.UseVisualStyleBackColor = True
        '
        'OutPulsonix
        '
        Me.OutPulsonix.AutoSize = True
        Me.OutPulsonix.Location = New System.Drawing.Point(596, 43)
        Me.OutPulsonix.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPulsonix.Name = "OutPulsonix"
        Me.OutPulsonix.Size = New System.Drawing.Size(72, 17)
        Me.OutPulsonix.TabIndex = 201
        Me.OutPulsonix.Text = "Pulsonix *"
        Me.OutPulsonix.UseVisualStyleBackColor = True
        '
        'OutRedacHEA
        '
        Me.OutRedacHEA.AutoSize = True
        Me.OutRedacHEA.Location = New System.Drawing.Point(596, 74)
        Me.OutRedacHEA.Margin = New System.Windows.Forms.Padding(0)
        Me.OutRedacHEA.Name = "OutRedacHEA"
        Me.OutRedacHEA.Size = New System.Drawing.Size(89, 17)
        Me.OutRedacHEA.TabIndex = 200
        Me.OutRedacHEA.Text = "Redac (HEA)"
        Me.OutRedacHEA.UseVisualStyleBackColor = True
        '
        'OutProtelLong
        '
        Me.OutProtelLong.AutoSize = True
        Me.OutProtelLong.Location = New System.Drawing.Point(596, 9)
        Me.OutProtelLong.Margin = New System.Windows.Forms.Padding(0)
        Me.OutProtelLong.Name = "OutProtelLong"
        Me.OutProtelLong.Size = New System.Drawing.Size(86, 17)
        Me.OutProtelLong.TabIndex = 198
        Me.OutProtelLong.Text = "Protel (Long)"
        Me.OutProtelLong.UseVisualStyleBackColor = True
        '
        'OutProtelShort
        '
        Me.OutProtelShort.AutoSize = True
        Me.OutProtelShort.Location = New System.Drawing.Point(596, 26)
        Me.OutProtelShort.Margin = New System.Windows.Forms.Padding(0)
        Me.OutProtelShort.Name = "OutProtelShort"
        Me.OutProtelShort.Size = New System.Drawing.Size(87, 17)
        Me.OutProtelShort.TabIndex = 196
        Me.OutProtelShort.Text = "Protel (Short)"
        Me.OutProtelShort.UseVisualStyleBackColor = True
        '
        'OutScicardsSpaced
        '
        Me.OutScicardsSpaced.AutoSize = True
        Me.OutScicardsSpaced.Location = New System.Drawing.Point(596, 104)
        Me.OutScicardsSpaced.Margin = New System.Windows.Forms.Padding(0)
        Me.OutScicardsSpaced.Name = "OutScicardsSpaced"
        Me.OutScicardsSpaced.Size = New System.Drawing.Size(123, 17)
        Me.OutScicardsSpaced.TabIndex = 194
        Me.OutScicardsSpaced.Text = "Scicards (Formatted)"
        Me.OutScicardsSpaced.UseVisualStyleBackColor = True
        '
        'OutScicardsStandard
        '
        Me.OutScicardsStandard.AutoSize = True
        Me.OutScicardsStandard.Location = New System.Drawing.Point(596, 119)
        Me.OutScicardsStandard.Margin = New System.Windows.Forms.Padding(0)
        Me.OutScicardsStandard.Name = "OutScicardsStandard"
        Me.OutScicardsStandard.Size = New System.Drawing.Size(119, 17)
        Me.OutScicardsStandard.TabIndex = 192
        Me.OutScicardsStandard.Text = "Scicards (Standard)"
        Me.OutScicardsStandard.UseVisualStyleBackColor = True
        '
        'OutTangoPeriod
        '
        Me.OutTangoPeriod.AutoSize = True
        Me.OutTangoPeriod.Location = New System.Drawing.Point(596, 160)
        Me.OutTangoPeriod.Margin = New System.Windows.Forms.Padding(0)
        Me.OutTangoPeriod.Name = "OutTangoPeriod"
        Me.OutTangoPeriod.Size = New System.Drawing.Size(96, 17)
        Me.OutTangoPeriod.TabIndex = 190
        Me.OutTangoPeriod.Text = "Tango (Period)"
        Me.OutTangoPeriod.UseVisualStyleBackColor = True
        '
        'OutTangoHyphen
        '
        Me.OutTangoHyphen.AutoSize = True
        Me.OutTangoHyphen.Location = New System.Drawing.Point(596, 194)
        Me.OutTangoHyphen.Margin = New System.Windows.Forms.Padding(0)
        Me.OutTangoHyphen.Name = "OutTangoHyphen"
        Me.OutTangoHyphen.Size = New System.Drawing.Size(103, 17)
        Me.OutTangoHyphen.TabIndex = 162
        Me.OutTangoHyphen.Text = "Tango (Hyphen)"
        Me.OutTangoHyphen.UseVisualStyleBackColor = True
        '
        'OutTangoComma
        '
        Me.OutTangoComma.AutoSize = True
        Me.OutTangoComma.Location = New System.Drawing.Point(596, 177)
        Me.OutTangoComma.Margin = New System.Windows.Forms.Padding(0)
        Me.OutTangoComma.Name = "OutTangoComma"
        Me.OutTangoComma.Size = New System.Drawing.Size(101, 17)
        Me.OutTangoComma.TabIndex = 160
        Me.OutTangoComma.Text = "Tango (Comma)"
        Me.OutTangoComma.UseVisualStyleBackColor = True
        '
        'OutUnknown
        '
        Me.OutUnknown.AutoSize = True
        Me.OutUnknown.Location = New System.Drawing.Point(662, 143)
        Me.OutUnknown.Margin = New System.Windows.Forms.Padding(0)
        Me.OutUnknown.Name = "OutUnknown"
        Me.OutUnknown.Size = New System.Drawing.Size(79, 17)
        Me.OutUnknown.TabIndex = 238
        Me.OutUnknown.Text = "Unknown *"
        Me.OutUnknown.UseVisualStyleBackColor = True
        '
        'OutUltiboard14
        '
        Me.OutUltiboard14.AutoSize = True
        Me.OutUltiboard14.Location = New System.Drawing.Point(662, 109)
        Me.OutUltiboard14.Margin = New System.Windows.Forms.Padding(0)
        Me.OutUltiboard14.Name = "OutUltiboard14"
        Me.OutUltiboard14.Size = New System.Drawing.Size(104, 17)
        Me.OutUltiboard14.TabIndex = 226
        Me.OutUltiboard14.Text = "Ultiboard (11-14)"
        Me.OutUltiboard14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OutUltiboard14.UseVisualStyleBackColor = True
        '
        'OutUltiboard10
        '
        Me.OutUltiboard10.AutoSize = True
        Me.OutUltiboard10.Location = New System.Drawing.Point(662, 92)
        Me.OutUltiboard10.Margin = New System.Windows.Forms.Padding(0)
        Me.OutUltiboard10.Name = "OutUltiboard10"
        Me.OutUltiboard10.Size = New System.Drawing.Size(98, 17)
        Me.OutUltiboard10.TabIndex = 224
        Me.OutUltiboard10.Text = "Ultiboard (6-10)"
        Me.OutUltiboard10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OutUltiboard10.UseVisualStyleBackColor = True
        '
        'OutUltiboard5
        '
        Me.OutUltiboard5.AutoSize = True
        Me.OutUltiboard5.Location = New System.Drawing.Point(662, 75)
        Me.OutUltiboard5.Margin = New System.Windows.Forms.Padding(0)
        Me.OutUltiboard5.Name = "OutUltiboard5"
        Me.OutUltiboard5.Size = New System.Drawing.Size(83, 17)
        Me.OutUltiboard5.TabIndex = 222
        Me.OutUltiboard5.Text = "Ultiboard (5)"
        Me.OutUltiboard5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OutUltiboard5.UseVisualStyleBackColor = True
        '
        'OutVeeCADCompPins
        '
        Me.OutVeeCADCompPins.AutoSize = True
        Me.OutVeeCADCompPins.Location = New System.Drawing.Point(718, 41)
        Me.OutVeeCADCompPins.Margin = New System.Windows.Forms.Padding(0)
        Me.OutVeeCADCompPins.Name = "OutVeeCADCompPins"
        Me.OutVeeCADCompPins.Size = New System.Drawing.Size(130, 17)
        Me.OutVeeCADCompPins.TabIndex = 220
        Me.OutVeeCADCompPins.Text = "VeeCAD * (CompPins)"
        Me.OutVeeCADCompPins.UseVisualStyleBackColor = True
        '
        'OutVeeCADNodes
        '
        Me.OutVeeCADNodes.AutoSize = True
        Me.OutVeeCADNodes.Location = New System.Drawing.Point(718, 24)
        Me.OutVeeCADNodes.Margin = New System.Windows.Forms.Padding(0)
        Me.OutVeeCADNodes.Name = "OutVeeCADNodes"
        Me.OutVeeCADNodes.Size = New System.Drawing.Size(114, 17)
        Me.OutVeeCADNodes.TabIndex = 218
        Me.OutVeeCADNodes.Text = "VeeCAD * (Nodes)"
        Me.OutVeeCADNodes.UseVisualStyleBackColor = True
        '
        'OutUltimate
        '
        Me.OutUltimate.AutoSize = True
        Me.OutUltimate.Location = New System.Drawing.Point(662, 126)
        Me.OutUltimate.Margin = New System.Windows.Forms.Padding(0)
        Me.OutUltimate.Name = "OutUltimate"
        Me.OutUltimate.Size = New System.Drawing.Size(88, 17)
        Me.OutUltimate.TabIndex = 216
        Me.OutUltimate.Text = "Ultimate PCB"
        Me.OutUltimate.UseVisualStyleBackColor = True
        '
        'OutVectron
        '
        Me.OutVectron.AutoSize = True
        Me.OutVectron.Location = New System.Drawing.Point(718, 8)
        Me.OutVectron.Margin = New System.Windows.Forms.Padding(0)
        Me.OutVectron.Name = "OutVectron"
        Me.OutVectron.Size = New System.Drawing.Size(63, 17)
        Me.OutVectron.TabIndex = 214
        Me.OutVectron.Text = "Vectron"
        Me.OutVectron.UseVisualStyleBackColor = True
        '
        'OutXLDesigner
        '
        Me.OutXLDesigner.AutoSize = True
        Me.OutXLDesigner.Location = New System.Drawing.Point(719, 152)
        Me.OutXLDesigner.Margin = New System.Windows.Forms.Padding(0)
        Me.OutXLDesigner.Name = "OutXLDesigner"
        Me.OutXLDesigner.Size = New System.Drawing.Size(84, 17)
        Me.OutXLDesigner.TabIndex = 212
        Me.OutXLDesigner.Text = "XL Designer"
        Me.OutXLDesigner.UseVisualStyleBackColor = True
        '
        'OutWinQcad
        '
        Me.OutWinQcad.AutoSize = True
        Me.OutWinQcad.Location = New System.Drawing.Point(719, 102)
        Me.OutWinQcad.Margin = New System.Windows.Forms.Padding(0)
        Me.OutWinQcad.Name = "OutWinQcad"
        Me.OutWinQcad.Size = New System.Drawing.Size(71, 17)
        Me.OutWinQcad.TabIndex = 210
        Me.OutWinQcad.Text = "WinQcad"
        Me.OutWinQcad.UseVisualStyleBackColor = True
        '
        'OutVutraxPinList
        '
        Me.OutVutraxPinList.AutoSize = True
        Me.OutVutraxPinList.Location = New System.Drawing.Point(718, 75)
        Me.OutVutraxPinList.Margin = New System.Windows.Forms.Padding(0)
        Me.OutVutraxPinList.Name = "OutVutraxPinList"
        Me.OutVutraxPinList.Size = New System.Drawing.Size(92, 17)
        Me.OutVutraxPinList.TabIndex = 208
        Me.OutVutraxPinList.Text = "Vutrax (Pinlist)"
        Me.OutVutraxPinList.UseVisualStyleBackColor = True
        '
        'OutVutraxRatsNest
        '
        Me.OutVutraxRatsNest.AutoSize = True
        Me.OutVutraxRatsNest.Location = New System.Drawing.Point(718, 88)
        Me.OutVutraxRatsNest.Margin = New System.Windows.Forms.Padding(0)
        Me.OutVutraxRatsNest.Name = "OutVutraxRatsNest"
        Me.OutVutraxRatsNest.Size = New System.Drawing.Size(107, 17)
        Me.OutVutraxRatsNest.TabIndex = 206
        Me.OutVutraxRatsNest.Text = "Vutrax (Ratsnest)"
        Me.OutVutraxRatsNest.UseVisualStyleBackColor = True
        '
        'OutTarget
        '
        Me.OutTarget.AutoSize = True
        Me.OutTarget.Location = New System.Drawing.Point(662, 8)
        Me.OutTarget.Margin = New System.Windows.Forms.Padding(0)
        Me.OutTarget.Name = "OutTarget"
        Me.OutTarget.Size = New System.Drawing.Size(84, 17)
        Me.OutTarget.TabIndex = 204
        Me.OutTarget.Text = "Target 3001"
        Me.OutTarget.UseVisualStyleBackColor = True
        '
        'OutTinyCADxml
        '
        Me.OutTinyCADxml.AutoSize = True
        Me.OutTinyCADxml.Location = New System.Drawing.Point(662, 57)
        Me.OutTinyCADxml.Margin = New System.Windows.Forms.Padding(0)
        Me.OutTinyCADxml.Name = "OutTinyCADxml"
        Me.OutTinyCADxml.Size = New System.Drawing.Size(92, 17)
        Me.OutTinyCADxml.TabIndex = 202
        Me.OutTinyCADxml.Text = "TinyCAD (xml)"
        Me.OutTinyCADxml.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OutTinyCADxml.UseVisualStyleBackColor = True
        '
        'OutTinyCAD
        '
        Me.OutTinyCAD.AutoSize = True
        Me.OutTinyCAD.Location = New System.Drawing.Point(662, 40)
        Me.OutTinyCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.OutTinyCAD.Name = "OutTinyCAD"
        Me.OutTinyCAD.Size = New System.Drawing.Size(68, 17)
        Me.OutTinyCAD.TabIndex = 200
        Me.OutTinyCAD.Text = "TinyCAD"
        Me.OutTinyCAD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OutTinyCAD.UseVisualStyleBackColor = True
        '
        'OutVisula
        '
        Me.OutVisula.AutoSize = True
        Me.OutVisula.Location = New System.Drawing.Point(718, 59)
        Me.OutVisula.Margin = New System.Windows.Forms.Padding(0)
        Me.OutVisula.Name = "OutVisula"
        Me.OutVisula.Size = New System.Drawing.Size(54, 17)
        Me.OutVisula.TabIndex = 198
        Me.OutVisula.Text = "Visula"
        Me.OutVisula.UseVisualStyleBackColor = True
        '
        'OutWorkview
        '
        Me.OutWorkview.AutoSize = True
        Me.OutWorkview.Location = New System.Drawing.Point(719, 119)
        Me.OutWorkview.Margin = New System.Windows.Forms.Padding(0)
        Me.OutWorkview.Name = "OutWorkview"
        Me.OutWorkview.Size = New System.Drawing.Size(81, 17)
        Me.OutWorkview.TabIndex = 196
        Me.OutWorkview.Text = "Workview *"
        Me.OutWorkview.UseVisualStyleBackColor = True
        '
        'OutXpedition
        '
        Me.OutXpedition.AutoSize = True
        Me.OutXpedition.Location = New System.Drawing.Point(719, 136)
        Me.OutXpedition.Margin = New System.Windows.Forms.Padding(0)
        Me.OutXpedition.Name = "OutXpedition"
        Me.OutXpedition.Size = New System.Drawing.Size(94, 17)
        Me.OutXpedition.TabIndex = 194
        Me.OutXpedition.Text = "Xpedition PCB"
        Me.OutXpedition.UseVisualStyleBackColor = True
        '
        'OutZenitPCB
        '
        Me.OutZenitPCB.AutoSize = True
        Me.OutZenitPCB.Location = New System.Drawing.Point(719, 169)
        Me.OutZenitPCB.Margin = New System.Windows.Forms.Padding(0)
        Me.OutZenitPCB.Name = "OutZenitPCB"
        Me.OutZenitPCB.Size = New System.Drawing.Size(71, 17)
        Me.OutZenitPCB.TabIndex = 192
        Me.OutZenitPCB.Text = "ZenitPCB"
        Me.OutZenitPCB.UseVisualStyleBackColor = True
        '
        'OutTelesis
        '
        Me.OutTelesis.AutoSize = True
        Me.OutTelesis.Location = New System.Drawing.Point(662, 25)
        Me.OutTelesis.Margin = New System.Windows.Forms.Padding(0)
        Me.OutTelesis.Name = "OutTelesis"
        Me.OutTelesis.Size = New System.Drawing.Size(59, 17)
        Me.OutTelesis.TabIndex = 190
        Me.OutTelesis.Text = "Telesis"
        Me.OutTelesis.UseVisualStyleBackColor = True
        '
        'Defaults
        '
        Me.Defaults.Controls.Add(Me.DefaultList)
        Me.Defaults.Location = New System.Drawing.Point(4, 22)
        Me.Defaults.Name = "Defaults"
        Me.Defaults.Padding = New System.Windows.Forms.Padding(3)
        Me.Defaults.Size = New System.Drawing.Size(423, 246)
        Me.Defaults.TabIndex = 2
        Me.Defaults.Text = "No Value Defaults"
        Me.Defaults.UseVisualStyleBackColor = True
        '
        'DefaultList
        '
        Me.DefaultList.AllowUserToAddRows = False
        Me.DefaultList.AllowUserToDeleteRows = False
        Me.DefaultList.AllowUserToResizeRows = False
        Me.DefaultList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DefaultList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Format, Me.Part, Me.Pakcage, Me.Library, Me.Value, Me.Type, Me.Direction, Me.Device})
        Me.DefaultList.Location = New System.Drawing.Point(3, 0)
        Me.DefaultList.MultiSelect = False
        Me.DefaultList.Name = "DefaultList"
        Me.DefaultList.RowHeadersVisible = False
        Me.DefaultList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DefaultList.Size = New System.Drawing.Size(411, 234)
        Me.DefaultList.TabIndex = 0
        '
        'Format
        '
        Format.Frozen = True
        Format.HeaderText = "Format"
        Format.Name = "Format"
        Format.ReadOnly = True
        '
        'Part
        '
        Part.HeaderText = "Part"
        Part.Name = "Part"
        '
        'Pakcage
        '
        Pakcage.HeaderText = "Package"
        Pakcage.Name = "Pakcage"
        '
        'Library
        '
        Library.HeaderText = "Library"
        Library.Name = "Library"
        '
        'Value
        '
        Value.HeaderText = "Value"
        Value.Name = "Value"
        '
        'Type
        '
        [Type].HeaderText = "Type"
        [Type].Name = "Type"
        '
        'Direction
        '
        [Direction].HeaderText = "Direction"
        [Direction].Name = "Direction"
        '
        'Device
        '
        [Device].HeaderText = "Device"
        [Device].Name = "Device"
        '
        'SelectAll
        '
        Me.SelectAll.Location = New System.Drawing.Point(284, 315)
        Me.SelectAll.Margin = New System.Windows.Forms.Padding(1)
        Me.SelectAll.Name = "SelectAll"
        Me.SelectAll.Size = New System.Drawing.Size(75, 23)
        Me.SelectAll.TabIndex = 3
        Me.SelectAll.Text = "Check All"
        Me.SelectAll.UseVisualStyleBackColor = True
        '
        'UnselectAll
        '
        Me.UnselectAll.Location = New System.Drawing.Point(368, 315)
        Me.UnselectAll.Margin = New System.Windows.Forms.Padding(1)
        Me.UnselectAll.Name = "UnselectAll"
        Me.UnselectAll.Size = New System.Drawing.Size(75, 23)
        Me.UnselectAll.TabIndex = 4
        Me.UnselectAll.Text = "Uncheck All"
        Me.UnselectAll.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(283, 287)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(367, 287)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Cancel"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(231, 180)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox1.TabIndex = 111
        Me.CheckBox1.Text = "Intergraph *"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(231, 92)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox2.TabIndex = 109
        Me.CheckBox2.Text = "ECAD *"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(231, 48)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(80, 17)
        Me.CheckBox3.TabIndex = 107
        Me.CheckBox3.Text = "DK-Magic *"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox4.Location = New System.Drawing.Point(231, 6)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox4.TabIndex = 87
        Me.CheckBox4.Text = "D2 CAD"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox5.Location = New System.Drawing.Point(28, 180)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox5.TabIndex = 85
        Me.CheckBox5.Text = "CSiEDA5"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(28, 158)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(124, 17)
        Me.CheckBox6.TabIndex = 81
        Me.CheckBox6.Text = "CR- 2/3/5/8 (000) **"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox7.Location = New System.Drawing.Point(28, 136)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox7.TabIndex = 79
        Me.CheckBox7.Text = "ComputerVision *"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox8.Location = New System.Drawing.Point(28, 114)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(59, 17)
        Me.CheckBox8.TabIndex = 77
        Me.CheckBox8.Text = "Calay *"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(231, 113)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox9.TabIndex = 3
        Me.CheckBox9.Text = "EDWin"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(28, 71)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox10.TabIndex = 75
        Me.CheckBox10.Text = "CADSTAR"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox11.Location = New System.Drawing.Point(231, 70)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(64, 17)
        Me.CheckBox11.TabIndex = 5
        Me.CheckBox11.Text = "Eagle **"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox12.Location = New System.Drawing.Point(28, 49)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox12.TabIndex = 45
        Me.CheckBox12.Text = "Cadlus *"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(231, 134)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox13.TabIndex = 33
        Me.CheckBox13.Text = "ExpressPCB"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox14.Location = New System.Drawing.Point(28, 28)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox14.TabIndex = 15
        Me.CheckBox14.Text = "CADint **"
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox15.Location = New System.Drawing.Point(28, 6)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(58, 17)
        Me.CheckBox15.TabIndex = 17
        Me.CheckBox15.Text = "Allegro"
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox16.Location = New System.Drawing.Point(28, 92)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox16.TabIndex = 21
        Me.CheckBox16.Text = "Cadvance"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Location = New System.Drawing.Point(231, 155)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(54, 17)
        Me.CheckBox17.TabIndex = 27
        Me.CheckBox17.Text = "KiCad"
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox18.Location = New System.Drawing.Point(231, 27)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(90, 17)
        Me.CheckBox18.TabIndex = 23
        Me.CheckBox18.Text = "Design Spark"
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Location = New System.Drawing.Point(231, 180)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox19.TabIndex = 111
        Me.CheckBox19.Text = "Intergraph *"
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.Location = New System.Drawing.Point(231, 92)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox20.TabIndex = 109
        Me.CheckBox20.Text = "ECAD *"
        Me.CheckBox20.UseVisualStyleBackColor = True
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.Location = New System.Drawing.Point(231, 48)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(80, 17)
        Me.CheckBox21.TabIndex = 107
        Me.CheckBox21.Text = "DK-Magic *"
        Me.CheckBox21.UseVisualStyleBackColor = True
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox22.Location = New System.Drawing.Point(231, 6)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox22.TabIndex = 87
        Me.CheckBox22.Text = "D2 CAD"
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox23.Location = New System.Drawing.Point(28, 180)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox23.TabIndex = 85
        Me.CheckBox23.Text = "CSiEDA5"
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Location = New System.Drawing.Point(28, 158)
        Me.CheckBox24.Name = "CheckBox24"

    End Sub
End Class
