Partial Class Config
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        '
        'InMM
        '
        Me.InMM.Text = "MM-2/Colmo/ColmoNEO ... * **"
        Me.InMM.UseVisualStyleBackColor = True
        '
        'InLayo1PCB
        '
        Me.InLayo1PCB.AutoSize = True
        Me.InLayo1PCB.Location = New System.Drawing.Point(415, 39)
        Me.InLayo1PCB.Margin = New System.Windows.Forms.Padding(0)
        Me.InLayo1PCB.Name = "InLayo1PCB"
        Me.InLayo1PCB.Size = New System.Drawing.Size(79, 17)
        Me.InLayo1PCB.TabIndex = 208
        Me.InLayo1PCB.Text = "Layo1 PCB"
        Me.InLayo1PCB.UseVisualStyleBackColor = True
        '
        'InMcCAD
        '
        Me.InMcCAD.AutoSize = True
        Me.InMcCAD.Location = New System.Drawing.Point(415, 55)
        Me.InMcCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InMcCAD.Name = "InMcCAD"
        Me.InMcCAD.Size = New System.Drawing.Size(74, 17)
        Me.InMcCAD.TabIndex = 206
        Me.InMcCAD.Text = "McCAD **"
        Me.InMcCAD.UseVisualStyleBackColor = True
        '
        'InKiCad
        '
        Me.InKiCad.AutoSize = True
        Me.InKiCad.Location = New System.Drawing.Point(415, 22)
        Me.InKiCad.Margin = New System.Windows.Forms.Padding(0)
        Me.InKiCad.Name = "InKiCad"
        Me.InKiCad.Size = New System.Drawing.Size(116, 17)
        Me.InKiCad.TabIndex = 204
        Me.InKiCad.Text = "KiCad (EESchema)"
        Me.InKiCad.UseVisualStyleBackColor = True
        '
        'InRealPCB
        '
        Me.InRealPCB.AutoSize = True
        Me.InRealPCB.Location = New System.Drawing.Point(538, 151)
        Me.InRealPCB.Margin = New System.Windows.Forms.Padding(0)
        Me.InRealPCB.Name = "InRealPCB"
        Me.InRealPCB.Size = New System.Drawing.Size(67, 17)
        Me.InRealPCB.TabIndex = 202
        Me.InRealPCB.Text = "real-PCB"
        Me.InRealPCB.UseVisualStyleBackColor = True
        '
        'InMultiWire
        '
        Me.InMultiWire.AutoSize = True
        Me.InMultiWire.Location = New System.Drawing.Point(416, 120)
        Me.InMultiWire.Margin = New System.Windows.Forms.Padding(0)
        Me.InMultiWire.Name = "InMultiWire"
        Me.InMultiWire.Size = New System.Drawing.Size(77, 17)
        Me.InMultiWire.TabIndex = 200
        Me.InMultiWire.Text = "MultiWire *"
        Me.InMultiWire.UseVisualStyleBackColor = True
        '
        'InMentor
        '
        Me.InMentor.AutoSize = True
        Me.InMentor.Location = New System.Drawing.Point(416, 103)
        Me.InMentor.Margin = New System.Windows.Forms.Padding(0)
        Me.InMentor.Name = "InMentor"
        Me.InMentor.Size = New System.Drawing.Size(77, 17)
        Me.InMentor.TabIndex = 198
        Me.InMentor.Text = "Mentor * **"
        Me.InMentor.UseVisualStyleBackColor = True
        '
        'InPCBInvestigator
        '
        Me.InPCBInvestigator.AutoSize = True
        Me.InPCBInvestigator.Location = New System.Drawing.Point(537, 69)
        Me.InPCBInvestigator.Margin = New System.Windows.Forms.Padding(0)
        Me.InPCBInvestigator.Name = "InPCBInvestigator"
        Me.InPCBInvestigator.Size = New System.Drawing.Size(116, 17)
        Me.InPCBInvestigator.TabIndex = 196
        Me.InPCBInvestigator.Text = "PCB-Investigator **"
        Me.InPCBInvestigator.UseVisualStyleBackColor = True
        '
        'InProCAD
        '
        Me.InProCAD.AutoSize = True
        Me.InProCAD.Location = New System.Drawing.Point(537, 84)
        Me.InProCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InProCAD.Name = "InProCAD"
        Me.InProCAD.Size = New System.Drawing.Size(75, 17)
        Me.InProCAD.TabIndex = 192
        Me.InProCAD.Text = "ProCAD **"
        Me.InProCAD.UseVisualStyleBackColor = True
        '
        'InPCBElegance
        '
        Me.InPCBElegance.AutoSize = True
        Me.InPCBElegance.Location = New System.Drawing.Point(537, 57)
        Me.InPCBElegance.Margin = New System.Windows.Forms.Padding(0)
        Me.InPCBElegance.Name = "InPCBElegance"
        Me.InPCBElegance.Size = New System.Drawing.Size(95, 17)
        Me.InPCBElegance.TabIndex = 131
        Me.InPCBElegance.Text = "PCB Elegance"
        Me.InPCBElegance.UseVisualStyleBackColor = True
        '
        'InPulsonix
        '
        Me.InPulsonix.AutoSize = True
        Me.InPulsonix.Location = New System.Drawing.Point(538, 135)
        Me.InPulsonix.Margin = New System.Windows.Forms.Padding(0)
        Me.InPulsonix.Name = "InPulsonix"
        Me.InPulsonix.Size = New System.Drawing.Size(72, 17)
        Me.InPulsonix.TabIndex = 129
        Me.InPulsonix.Text = "Pulsonix *"
        Me.InPulsonix.UseVisualStyleBackColor = True
        '
        'InRedac
        '
        Me.InRedac.AutoSize = True
        Me.InRedac.Location = New System.Drawing.Point(537, 171)
        Me.InRedac.Margin = New System.Windows.Forms.Padding(0)
        Me.InRedac.Name = "InRedac"
        Me.InRedac.Size = New System.Drawing.Size(69, 17)
        Me.InRedac.TabIndex = 121
        Me.InRedac.Text = "Redac **"
        Me.InRedac.UseVisualStyleBackColor = True
        '
        'InScicards
        '
        Me.InScicards.AutoSize = True
        Me.InScicards.Location = New System.Drawing.Point(537, 188)
        Me.InScicards.Margin = New System.Windows.Forms.Padding(0)
        Me.InScicards.Name = "InScicards"
        Me.InScicards.Size = New System.Drawing.Size(67, 17)
        Me.InScicards.TabIndex = 117
        Me.InScicards.Text = "Scicards"
        Me.InScicards.UseVisualStyleBackColor = True
        '
        'InOrCAD
        '
        Me.InOrCAD.AutoSize = True
        Me.InOrCAD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InOrCAD.Location = New System.Drawing.Point(416, 138)
        Me.InOrCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InOrCAD.Name = "InOrCAD"
        Me.InOrCAD.Size = New System.Drawing.Size(70, 17)
        Me.InOrCAD.TabIndex = 85
        Me.InOrCAD.Text = "OrCAD **"
        Me.InOrCAD.UseVisualStyleBackColor = True
        '
        'InPCB123
        '
        Me.InPCB123.AutoSize = True
        Me.InPCB123.Location = New System.Drawing.Point(537, 23)
        Me.InPCB123.Margin = New System.Windows.Forms.Padding(0)
        Me.InPCB123.Name = "InPCB123"
        Me.InPCB123.Size = New System.Drawing.Size(65, 17)
        Me.InPCB123.TabIndex = 43
        Me.InPCB123.Text = "PCB123"
        Me.InPCB123.UseVisualStyleBackColor = True
        '
        'InPADSPCB
        '
        Me.InPADSPCB.AutoSize = True
        Me.InPADSPCB.Location = New System.Drawing.Point(415, 189)
        Me.InPADSPCB.Margin = New System.Windows.Forms.Padding(0)
        Me.InPADSPCB.Name = "InPADSPCB"
        Me.InPADSPCB.Size = New System.Drawing.Size(66, 17)
        Me.InPADSPCB.TabIndex = 7
        Me.InPADSPCB.Text = "PADS **"
        Me.InPADSPCB.UseVisualStyleBackColor = True
        '
        'InPad2Pad
        '
        Me.InPad2Pad.AutoSize = True
        Me.InPad2Pad.Location = New System.Drawing.Point(415, 172)
        Me.InPad2Pad.Margin = New System.Windows.Forms.Padding(0)
        Me.InPad2Pad.Name = "InPad2Pad"
        Me.InPad2Pad.Size = New System.Drawing.Size(77, 17)
        Me.InPad2Pad.TabIndex = 41
        Me.InPad2Pad.Text = "Pad2Pad *"
        Me.InPad2Pad.UseVisualStyleBackColor = True
        '
        'InPCBArtist
        '
        Me.InPCBArtist.AutoSize = True
        Me.InPCBArtist.Location = New System.Drawing.Point(537, 40)
        Me.InPCBArtist.Margin = New System.Windows.Forms.Padding(0)
        Me.InPCBArtist.Name = "InPCBArtist"
        Me.InPCBArtist.Size = New System.Drawing.Size(73, 17)
        Me.InPCBArtist.TabIndex = 37
        Me.InPCBArtist.Text = "PCB Artist"
        Me.InPCBArtist.UseVisualStyleBackColor = True
        '
        'InProtel
        '
        Me.InProtel.AutoSize = True
        Me.InProtel.Location = New System.Drawing.Point(538, 118)
        Me.InProtel.Margin = New System.Windows.Forms.Padding(0)
        Me.InProtel.Name = "InProtel"
        Me.InProtel.Size = New System.Drawing.Size(64, 17)
        Me.InProtel.TabIndex = 29
        Me.InProtel.Text = "Protel **"
        Me.InProtel.UseVisualStyleBackColor = True
        '
        'InPCAD
        '
        Me.InPCAD.AutoSize = True
        Me.InPCAD.Location = New System.Drawing.Point(535, 3)
        Me.InPCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InPCAD.Name = "InPCAD"
        Me.InPCAD.Size = New System.Drawing.Size(69, 17)
        Me.InPCAD.TabIndex = 31
        Me.InPCAD.Text = "P-CAD **"
        Me.InPCAD.UseVisualStyleBackColor = True
        '
        'InUnknown
        '
        Me.InUnknown.AutoSize = True
        Me.InUnknown.Location = New System.Drawing.Point(627, 131)
        Me.InUnknown.Margin = New System.Windows.Forms.Padding(0)
        Me.InUnknown.Name = "InUnknown"
        Me.InUnknown.Size = New System.Drawing.Size(79, 17)
        Me.InUnknown.TabIndex = 220
        Me.InUnknown.Text = "Unknown *"
        Me.InUnknown.UseVisualStyleBackColor = True
        '
        'InScripting
        '
        Me.InScripting.AutoSize = True
        Me.InScripting.Location = New System.Drawing.Point(627, 6)
        Me.InScripting.Margin = New System.Windows.Forms.Padding(0)
        Me.InScripting.Name = "InScripting"
        Me.InScripting.Size = New System.Drawing.Size(67, 17)
        Me.InScripting.TabIndex = 216
        Me.InScripting.Text = "Scripting"
        Me.InScripting.UseVisualStyleBackColor = True
        '
        'InUltiboard
        '
        Me.InUltiboard.AutoSize = True
        Me.InUltiboard.Location = New System.Drawing.Point(627, 97)
        Me.InUltiboard.Margin = New System.Windows.Forms.Padding(0)
        Me.InUltiboard.Name = "InUltiboard"
        Me.InUltiboard.Size = New System.Drawing.Size(79, 17)
        Me.InUltiboard.TabIndex = 214
        Me.InUltiboard.Text = "Ultiboard **"
        Me.InUltiboard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.InUltiboard.UseVisualStyleBackColor = True
        '
        'InTarget
        '
        Me.InTarget.AutoSize = True
        Me.InTarget.Location = New System.Drawing.Point(627, 40)
        Me.InTarget.Margin = New System.Windows.Forms.Padding(0)
        Me.InTarget.Name = "InTarget"
        Me.InTarget.Size = New System.Drawing.Size(84, 17)
        Me.InTarget.TabIndex = 212
        Me.InTarget.Text = "Target 3001"
        Me.InTarget.UseVisualStyleBackColor = True
        '
        'InTinyCAD
        '
        Me.InTinyCAD.AutoSize = True
        Me.InTinyCAD.Location = New System.Drawing.Point(627, 80)
        Me.InTinyCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InTinyCAD.Name = "InTinyCAD"
        Me.InTinyCAD.Size = New System.Drawing.Size(79, 17)
        Me.InTinyCAD.TabIndex = 210
        Me.InTinyCAD.Text = "TinyCAD **"
        Me.InTinyCAD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.InTinyCAD.UseVisualStyleBackColor = True
        '
        'InTelesis
        '
        Me.InTelesis.AutoSize = True
        Me.InTelesis.Location = New System.Drawing.Point(627, 57)
        Me.InTelesis.Margin = New System.Windows.Forms.Padding(0)
        Me.InTelesis.Name = "InTelesis"
        Me.InTelesis.Size = New System.Drawing.Size(59, 17)
        Me.InTelesis.TabIndex = 208
        Me.InTelesis.Text = "Telesis"
        Me.InTelesis.UseVisualStyleBackColor = True
        '
        'InTango
        '
        Me.InTango.AutoSize = True
        Me.InTango.Location = New System.Drawing.Point(627, 23)
        Me.InTango.Margin = New System.Windows.Forms.Padding(0)
        Me.InTango.Name = "InTango"
        Me.InTango.Size = New System.Drawing.Size(68, 17)
        Me.InTango.TabIndex = 206
        Me.InTango.Text = "Tango **"
        Me.InTango.UseVisualStyleBackColor = True
        '
        'InUltimate
        '
        Me.InUltimate.AutoSize = True
        Me.InUltimate.Location = New System.Drawing.Point(627, 114)
        Me.InUltimate.Margin = New System.Windows.Forms.Padding(0)
        Me.InUltimate.Name = "InUltimate"
        Me.InUltimate.Size = New System.Drawing.Size(88, 17)
        Me.InUltimate.TabIndex = 198
        Me.InUltimate.Text = "Ultimate PCB"
        Me.InUltimate.UseVisualStyleBackColor = True
        '
        'InVectron
        '
        Me.InVectron.AutoSize = True
        Me.InVectron.Location = New System.Drawing.Point(632, 149)
        Me.InVectron.Margin = New System.Windows.Forms.Padding(0)
        Me.InVectron.Name = "InVectron"
        Me.InVectron.Size = New System.Drawing.Size(63, 17)
        Me.InVectron.TabIndex = 196
        Me.InVectron.Text = "Vectron"
        Me.InVectron.UseVisualStyleBackColor = True
        '
        'InVeeCAD
        '
        Me.InVeeCAD.AutoSize = True
        Me.InVeeCAD.Location = New System.Drawing.Point(703, 6)
        Me.InVeeCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InVeeCAD.Name = "InVeeCAD"
        Me.InVeeCAD.Size = New System.Drawing.Size(78, 17)
        Me.InVeeCAD.TabIndex = 149
        Me.InVeeCAD.Text = "VeeCAD **"
        Me.InVeeCAD.UseVisualStyleBackColor = True
        '
        'InXlDesigner
        '
        Me.InXlDesigner.AutoSize = True
        Me.InXlDesigner.Location = New System.Drawing.Point(703, 89)
        Me.InXlDesigner.Margin = New System.Windows.Forms.Padding(0)
        Me.InXlDesigner.Name = "InXlDesigner"
        Me.InXlDesigner.Size = New System.Drawing.Size(84, 17)
        Me.InXlDesigner.TabIndex = 147
        Me.InXlDesigner.Text = "XL Designer"
        Me.InXlDesigner.UseVisualStyleBackColor = True
        '
        'InWinQcad
        '
        Me.InWinQcad.AutoSize = True
        Me.InWinQcad.Location = New System.Drawing.Point(703, 55)
        Me.InWinQcad.Margin = New System.Windows.Forms.Padding(0)
        Me.InWinQcad.Name = "InWinQcad"
        Me.InWinQcad.Size = New System.Drawing.Size(71, 17)
        Me.InWinQcad.TabIndex = 145
        Me.InWinQcad.Text = "WinQcad"
        Me.InWinQcad.UseVisualStyleBackColor = True
        '
        'InVutrax
        '
        Me.InVutrax.AutoSize = True
        Me.InVutrax.Location = New System.Drawing.Point(703, 40)
        Me.InVutrax.Margin = New System.Windows.Forms.Padding(0)
        Me.InVutrax.Name = "InVutrax"
        Me.InVutrax.Size = New System.Drawing.Size(56, 17)
        Me.InVutrax.TabIndex = 143
        Me.InVutrax.Text = "Vutrax"
        Me.InVutrax.UseVisualStyleBackColor = True
        '
        'InVisula
        '
        Me.InVisula.AutoSize = True
        Me.InVisula.Location = New System.Drawing.Point(703, 23)
        Me.InVisula.Margin = New System.Windows.Forms.Padding(0)
        Me.InVisula.Name = "InVisula"
        Me.InVisula.Size = New System.Drawing.Size(54, 17)
        Me.InVisula.TabIndex = 141
        Me.InVisula.Text = "Visula"
        Me.InVisula.UseVisualStyleBackColor = True
        '
        'InWorkview
        '
        Me.InWorkview.AutoSize = True
        Me.InWorkview.Location = New System.Drawing.Point(703, 72)
        Me.InWorkview.Margin = New System.Windows.Forms.Padding(0)
        Me.InWorkview.Name = "InWorkview"
        Me.InWorkview.Size = New System.Drawing.Size(81, 17)
        Me.InWorkview.TabIndex = 139
        Me.InWorkview.Text = "Workview *"
        Me.InWorkview.UseVisualStyleBackColor = True
        '
        'InXpedition
        '
        Me.InXpedition.AutoSize = True
        Me.InXpedition.Location = New System.Drawing.Point(703, 118)
        Me.InXpedition.Margin = New System.Windows.Forms.Padding(0)
        Me.InXpedition.Name = "InXpedition"
        Me.InXpedition.Size = New System.Drawing.Size(94, 17)
        Me.InXpedition.TabIndex = 137
        Me.InXpedition.Text = "Xpedition PCB"
        Me.InXpedition.UseVisualStyleBackColor = True
        '
        'InZenitPCB
        '
        Me.InZenitPCB.AutoSize = True
        Me.InZenitPCB.Location = New System.Drawing.Point(703, 135)
        Me.InZenitPCB.Margin = New System.Windows.Forms.Padding(0)
        Me.InZenitPCB.Name = "InZenitPCB"
        Me.InZenitPCB.Size = New System.Drawing.Size(71, 17)
        Me.InZenitPCB.TabIndex = 135
        Me.InZenitPCB.Text = "ZenitPCB"
        Me.InZenitPCB.UseVisualStyleBackColor = True
        '
        'OutputFormat
        '
        Me.OutputFormat.Controls.Add(Me.OutConfig)
        Me.OutputFormat.Location = New System.Drawing.Point(4, 22)
        Me.OutputFormat.Name = "OutputFormat"
        Me.OutputFormat.Padding = New System.Windows.Forms.Padding(3)
        Me.OutputFormat.Size = New System.Drawing.Size(423, 246)
        Me.OutputFormat.TabIndex = 1
        Me.OutputFormat.Text = "Output Formats"
        Me.OutputFormat.UseVisualStyleBackColor = True
        '
        'OutAltium
        '
        Me.OutAltium.AutoSize = True
        Me.OutAltium.Location = New System.Drawing.Point(11, 73)
        Me.OutAltium.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAltium.Name = "OutAltium"
        Me.OutAltium.Size = New System.Drawing.Size(54, 17)
        Me.OutAltium.TabIndex = 183
        Me.OutAltium.Text = "Altium"
        Me.OutAltium.UseVisualStyleBackColor = True
        '
        'OutBoardMaker
        '
        Me.OutBoardMaker.AutoSize = True
        Me.OutBoardMaker.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutBoardMaker.Location = New System.Drawing.Point(88, 26)
        Me.OutBoardMaker.Margin = New System.Windows.Forms.Padding(0)
        Me.OutBoardMaker.Name = "OutBoardMaker"
        Me.OutBoardMaker.Size = New System.Drawing.Size(84, 17)
        Me.OutBoardMaker.TabIndex = 181
        Me.OutBoardMaker.Text = "BoardMaker"
        Me.OutBoardMaker.UseVisualStyleBackColor = True
        '
        'OutBAE
        '
        Me.OutBAE.AutoSize = True
        Me.OutBAE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutBAE.Location = New System.Drawing.Point(88, 9)
        Me.OutBAE.Margin = New System.Windows.Forms.Padding(0)
        Me.OutBAE.Name = "OutBAE"
        Me.OutBAE.Size = New System.Drawing.Size(47, 17)
        Me.OutBAE.TabIndex = 179
        Me.OutBAE.Text = "BAE"
        Me.OutBAE.UseVisualStyleBackColor = True
        '
        'OutBSch
        '
        Me.OutBSch.AutoSize = True
        Me.OutBSch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutBSch.Location = New System.Drawing.Point(88, 43)
        Me.OutBSch.Margin = New System.Windows.Forms.Padding(0)
        Me.OutBSch.Name = "OutBSch"
        Me.OutBSch.Size = New System.Drawing.Size(52, 17)
        Me.OutBSch.TabIndex = 177
        Me.OutBSch.Text = "BSch"
        Me.OutBSch.UseVisualStyleBackColor = True
        '
        'OutAppliconLEAP
        '
        Me.OutAppliconLEAP.AutoSize = True
        Me.OutAppliconLEAP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAppliconLEAP.Location = New System.Drawing.Point(11, 121)
        Me.OutAppliconLEAP.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAppliconLEAP.Name = "OutAppliconLEAP"
        Me.OutAppliconLEAP.Size = New System.Drawing.Size(103, 17)
        Me.OutAppliconLEAP.TabIndex = 147
        Me.OutAppliconLEAP.Text = "Applicon (LEAP)"
        Me.OutAppliconLEAP.UseVisualStyleBackColor = True
        '
        'OutAppliconBRAVO
        '
        Me.OutAppliconBRAVO.AutoSize = True
        Me.OutAppliconBRAVO.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAppliconBRAVO.Location = New System.Drawing.Point(11, 104)
        Me.OutAppliconBRAVO.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAppliconBRAVO.Name = "OutAppliconBRAVO"
        Me.OutAppliconBRAVO.Size = New System.Drawing.Size(113, 17)
        Me.OutAppliconBRAVO.TabIndex = 145
        Me.OutAppliconBRAVO.Text = "Applicon (BRAVO)"
        Me.OutAppliconBRAVO.UseVisualStyleBackColor = True
        '
        'OutAlgorex
        '
        Me.OutAlgorex.AutoSize = True
        Me.OutAlgorex.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAlgorex.Location = New System.Drawing.Point(11, 22)
        Me.OutAlgorex.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAlgorex.Name = "OutAlgorex"
        Me.OutAlgorex.Size = New System.Drawing.Size(61, 17)
        Me.OutAlgorex.TabIndex = 143
        Me.OutAlgorex.Text = "Algorex"
        Me.OutAlgorex.UseVisualStyleBackColor = True
        '
        'OutCadnetixNODES
        '
        Me.OutCadnetixNODES.AutoSize = True
        Me.OutCadnetixNODES.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutCadnetixNODES.Location = New System.Drawing.Point(88, 130)
        Me.OutCadnetixNODES.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCadnetixNODES.Name = "OutCadnetixNODES"
        Me.OutCadnetixNODES.Size = New System.Drawing.Size(107, 17)
        Me.OutCadnetixNODES.TabIndex = 141
        Me.OutCadnetixNODES.Text = "Cadnetix (Nodes)"
        Me.OutCadnetixNODES.UseVisualStyleBackColor = True
        '
        'OutAutoTRAXColon
        '
        Me.OutAutoTRAXColon.AutoSize = True
        Me.OutAutoTRAXColon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAutoTRAXColon.Location = New System.Drawing.Point(14, 154)
        Me.OutAutoTRAXColon.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAutoTRAXColon.Name = "OutAutoTRAXColon"
        Me.OutAutoTRAXColon.Size = New System.Drawing.Size(161, 17)
        Me.OutAutoTRAXColon.TabIndex = 139
        Me.OutAutoTRAXColon.Text = "Auto TRAX * (NetOnlyColon)"
        Me.OutAutoTRAXColon.UseVisualStyleBackColor = True
        '
        'OutAllegroLong
        '
        Me.OutAllegroLong.AutoSize = True
        Me.OutAllegroLong.Location = New System.Drawing.Point(11, 56)
        Me.OutAllegroLong.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAllegroLong.Name = "OutAllegroLong"
        Me.OutAllegroLong.Size = New System.Drawing.Size(91, 17)
        Me.OutAllegroLong.TabIndex = 129
        Me.OutAllegroLong.Text = "Allegro (Long)"
        Me.OutAllegroLong.UseVisualStyleBackColor = True
        '
        'OutCADStarHEAQ
        '
        Me.OutCADStarHEAQ.AutoSize = True
        Me.OutCADStarHEAQ.Location = New System.Drawing.Point(88, 183)
        Me.OutCADStarHEAQ.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCADStarHEAQ.Name = "OutCADStarHEAQ"
        Me.OutCADStarHEAQ.Size = New System.Drawing.Size(130, 17)
        Me.OutCADStarHEAQ.TabIndex = 127
        Me.OutCADStarHEAQ.Text = "CADSTAR (.HEA "" "") "
        Me.OutCADStarHEAQ.UseVisualStyleBackColor = True
        '
        'OutAutoTRAXDEX
        '
        Me.OutAutoTRAXDEX.AutoSize = True
        Me.OutAutoTRAXDEX.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAutoTRAXDEX.Location = New System.Drawing.Point(13, 171)
        Me.OutAutoTRAXDEX.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAutoTRAXDEX.Name = "OutAutoTRAXDEX"
        Me.OutAutoTRAXDEX.Size = New System.Drawing.Size(111, 17)
        Me.OutAutoTRAXDEX.TabIndex = 125
        Me.OutAutoTRAXDEX.Text = "Auto TRAX (DEX)"
        Me.OutAutoTRAXDEX.UseVisualStyleBackColor = True
        '
        'OutAutoTRAXEDA
        '
        Me.OutAutoTRAXEDA.AutoSize = True
        Me.OutAutoTRAXEDA.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAutoTRAXEDA.Location = New System.Drawing.Point(13, 190)
        Me.OutAutoTRAXEDA.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAutoTRAXEDA.Name = "OutAutoTRAXEDA"
        Me.OutAutoTRAXEDA.Size = New System.Drawing.Size(111, 17)
        Me.OutAutoTRAXEDA.TabIndex = 123
        Me.OutAutoTRAXEDA.Text = "Auto TRAX (EDA)"
        Me.OutAutoTRAXEDA.UseVisualStyleBackColor = True
        '
        'OutCadnetix
        '
        Me.OutCadnetix.AutoSize = True
        Me.OutCadnetix.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutCadnetix.Location = New System.Drawing.Point(88, 113)
        Me.OutCadnetix.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCadnetix.Name = "OutCadnetix"
        Me.OutCadnetix.Size = New System.Drawing.Size(98, 17)
        Me.OutCadnetix.TabIndex = 121
        Me.OutCadnetix.Text = "Cadnetix (Nets)"
        Me.OutCadnetix.UseVisualStyleBackColor = True
        '
        'OutCADStarCSP
        '
        Me.OutCADStarCSP.AutoSize = True
        Me.OutCADStarCSP.Location = New System.Drawing.Point(88, 148)
        Me.OutCADStarCSP.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCADStarCSP.Name = "OutCADStarCSP"
        Me.OutCADStarCSP.Size = New System.Drawing.Size(113, 17)
        Me.OutCADStarCSP.TabIndex = 119
        Me.OutCADStarCSP.Text = "CADSTAR (.CSP) "
        Me.OutCADStarCSP.UseVisualStyleBackColor = True
        '
        'OutAccel
        '
        Me.OutAccel.AutoSize = True
        Me.OutAccel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAccel.Location = New System.Drawing.Point(11, 9)
        Me.OutAccel.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAccel.Name = "OutAccel"
        Me.OutAccel.Size = New System.Drawing.Size(53, 17)
        Me.OutAccel.TabIndex = 117
        Me.OutAccel.Text = "Accel"
        Me.OutAccel.UseVisualStyleBackColor = True
        '
        'OutAutoTRAX
        '
        Me.OutAutoTRAX.AutoSize = True
        Me.OutAutoTRAX.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAutoTRAX.Location = New System.Drawing.Point(11, 135)
        Me.OutAutoTRAX.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAutoTRAX.Name = "OutAutoTRAX"
        Me.OutAutoTRAX.Size = New System.Drawing.Size(134, 17)
        Me.OutAutoTRAX.TabIndex = 115
        Me.OutAutoTRAX.Text = "Auto TRAX * (NetOnly)"
        Me.OutAutoTRAX.UseVisualStyleBackColor = True
        '
        'OutCADStarHEA
        '
        Me.OutCADStarHEA.AutoSize = True
        Me.OutCADStarHEA.Location = New System.Drawing.Point(88, 165)
        Me.OutCADStarHEA.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCADStarHEA.Name = "OutCADStarHEA"
        Me.OutCADStarHEA.Size = New System.Drawing.Size(114, 17)
        Me.OutCADStarHEA.TabIndex = 73
        Me.OutCADStarHEA.Text = "CADSTAR (.HEA) "
        Me.OutCADStarHEA.UseVisualStyleBackColor = True
        '
        'OutCadlus
        '
        Me.OutCadlus.AutoSize = True
        Me.OutCadlus.Location = New System.Drawing.Point(88, 93)
        Me.OutCadlus.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCadlus.Name = "OutCadlus"
        Me.OutCadlus.Size = New System.Drawing.Size(65, 17)
        Me.OutCadlus.TabIndex = 71
        Me.OutCadlus.Text = "Cadlus *"
        Me.OutCadlus.UseVisualStyleBackColor = True
        '
        'OutCADintPkg
        '
        Me.OutCADintPkg.AutoSize = True
        Me.OutCADintPkg.Location = New System.Drawing.Point(88, 77)
        Me.OutCADintPkg.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCADintPkg.Name = "OutCADintPkg"
        Me.OutCADintPkg.Size = New System.Drawing.Size(111, 17)
        Me.OutCADintPkg.TabIndex = 69
        Me.OutCADintPkg.Text = "CADint (Package)"
        Me.OutCADintPkg.UseVisualStyleBackColor = True
        '
        'OutAllegroShort
        '
        Me.OutAllegroShort.AutoSize = True
        Me.OutAllegroShort.Location = New System.Drawing.Point(11, 39)
        Me.OutAllegroShort.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAllegroShort.Name = "OutAllegroShort"
        Me.OutAllegroShort.Size = New System.Drawing.Size(92, 17)
        Me.OutAllegroShort.TabIndex = 57
        Me.OutAllegroShort.Text = "Allegro (Short)"
        Me.OutAllegroShort.UseVisualStyleBackColor = True
        '
        'OutCADintPart
        '
        Me.OutCADintPart.AutoSize = True
        Me.OutCADintPart.Location = New System.Drawing.Point(88, 60)
        Me.OutCADintPart.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCADintPart.Name = "OutCADintPart"
        Me.OutCADintPart.Size = New System.Drawing.Size(87, 17)
        Me.OutCADintPart.TabIndex = 55
        Me.OutCADintPart.Text = "CADint (Part)"
        Me.OutCADintPart.UseVisualStyleBackColor = True
        '
        'OutCSV
        '
        Me.OutCSV.AutoSize = True
        Me.OutCSV.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutCSV.Location = New System.Drawing.Point(234, 110)
        Me.OutCSV.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCSV.Name = "OutCSV"
        Me.OutCSV.Size = New System.Drawing.Size(47, 17)
        Me.OutCSV.TabIndex = 189
        Me.OutCSV.Text = "CSV"
        Me.OutCSV.UseVisualStyleBackColor = True
        '
        'OutCalayName
        '
        Me.OutCalayName.AutoSize = True
        Me.OutCalayName.Location = New System.Drawing.Point(156, 27)
        Me.OutCalayName.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCalayName.Name = "OutCalayName"
        Me.OutCalayName.Size = New System.Drawing.Size(106, 17)
        Me.OutCalayName.TabIndex = 187
        Me.OutCalayName.Text = "Calay (NetName)"
        Me.OutCalayName.UseVisualStyleBackColor = True
        '
        'OutCadvance
        '
        Me.OutCadvance.AutoSize = True
        Me.OutCadvance.Location = New System.Drawing.Point(156, 9)
        Me.OutCadvance.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCadvance.Name = "OutCadvance"
        Me.OutCadvance.Size = New System.Drawing.Size(75, 17)
        Me.OutCadvance.TabIndex = 185
        Me.OutCadvance.Text = "Cadvance"
        Me.OutCadvance.UseVisualStyleBackColor = True
        '
        'OutCirCADianDesigner
        '
        Me.OutCirCADianDesigner.AutoSize = True
        Me.OutCirCADianDesigner.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutCirCADianDesigner.Location = New System.Drawing.Point(156, 144)
        Me.OutCirCADianDesigner.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCirCADianDesigner.Name = "OutCirCADianDesigner"
        Me.OutCirCADianDesigner.Size = New System.Drawing.Size(119, 17)
        Me.OutCirCADianDesigner.TabIndex = 183
        Me.OutCirCADianDesigner.Text = "CirCADian Designer"
        Me.OutCirCADianDesigner.UseVisualStyleBackColor = True
        '
        'OutCalayName_
        '
        Me.OutCalayName_.AutoSize = True
        Me.OutCalayName_.Location = New System.Drawing.Point(156, 44)
        Me.OutCalayName_.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCalayName_.Name = "OutCalayName_"
        Me.OutCalayName_.Size = New System.Drawing.Size(113, 17)
        Me.OutCalayName_.TabIndex = 173
        Me.OutCalayName_.Text = "Calay (NetName#)"
        Me.OutCalayName_.UseVisualStyleBackColor = True
        '
        'OutCase
        '
        Me.OutCase.AutoSize = True
        Me.OutCase.Location = New System.Drawing.Point(156, 98)
        Me.OutCase.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCase.Name = "OutCase"
        Me.OutCase.Size = New System.Drawing.Size(50, 17)
        Me.OutCase.TabIndex = 171
        Me.OutCase.Text = "Case"
        Me.OutCase.UseVisualStyleBackColor = True
        '
        'OutCalay90
        '
        Me.OutCalay90.AutoSize = True
        Me.OutCalay90.Location = New System.Drawing.Point(156, 81)
        Me.OutCalay90.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCalay90.Name = "OutCalay90"
        Me.OutCalay90.Size = New System.Drawing.Size(73, 17)
        Me.OutCalay90.TabIndex = 169
        Me.OutCalay90.Text = "Calay (90)"
        Me.OutCalay90.UseVisualStyleBackColor = True
        '
        'OutCalayNumber
        '
        Me.OutCalayNumber.AutoSize = True
        Me.OutCalayNumber.Location = New System.Drawing.Point(156, 61)
        Me.OutCalayNumber.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCalayNumber.Name = "OutCalayNumber"
        Me.OutCalayNumber.Size = New System.Drawing.Size(115, 17)
        Me.OutCalayNumber.TabIndex = 167
        Me.OutCalayNumber.Text = "Calay (NetNumber)"
        Me.OutCalayNumber.UseVisualStyleBackColor = True
        '
        'OutCIRCADLay
        '
        Me.OutCIRCADLay.AutoSize = True
        Me.OutCIRCADLay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutCIRCADLay.Location = New System.Drawing.Point(155, 109)
        Me.OutCIRCADLay.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCIRCADLay.Name = "OutCIRCADLay"
        Me.OutCIRCADLay.Size = New System.Drawing.Size(107, 17)
        Me.OutCIRCADLay.TabIndex = 165
        Me.OutCIRCADLay.Text = "CIRCAD (Layout)"
        Me.OutCIRCADLay.UseVisualStyleBackColor = True
        '
        'OutCIRCADSch
        '
        Me.OutCIRCADSch.AutoSize = True
        Me.OutCIRCADSch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutCIRCADSch.Location = New System.Drawing.Point(156, 127)
        Me.OutCIRCADSch.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCIRCADSch.Name = "OutCIRCADSch"
        Me.OutCIRCADSch.Size = New System.Drawing.Size(125, 17)
        Me.OutCIRCADSch.TabIndex = 159
        Me.OutCIRCADSch.Text = "CIRCAD (Schematic)"
        Me.OutCIRCADSch.UseVisualStyleBackColor = True
        '
        'OutCR2000
        '
        Me.OutCR2000.AutoSize = True
        Me.OutCR2000.Location = New System.Drawing.Point(156, 179)
        Me.OutCR2000.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCR2000.Name = "OutCR2000"
        Me.OutCR2000.Size = New System.Drawing.Size(75, 17)
        Me.OutCR2000.TabIndex = 155
        Me.OutCR2000.Text = "CR-2000 *"
        Me.OutCR2000.UseVisualStyleBackColor = True
        '
        'OutComputerVision
        '
        Me.OutComputerVision.AutoSize = True
        Me.OutComputerVision.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutComputerVision.Location = New System.Drawing.Point(156, 160)
        Me.OutComputerVision.Margin = New System.Windows.Forms.Padding(0)
        Me.OutComputerVision.Name = "OutComputerVision"
        Me.OutComputerVision.Size = New System.Drawing.Size(106, 17)
        Me.OutComputerVision.TabIndex = 153
        Me.OutComputerVision.Text = "ComputerVision *"
        Me.OutComputerVision.UseVisualStyleBackColor = True
        '
        'OutCR3000
        '
        Me.OutCR3000.AutoSize = True
        Me.OutCR3000.Location = New System.Drawing.Point(156, 197)
        Me.OutCR3000.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCR3000.Name = "OutCR3000"
        Me.OutCR3000.Size = New System.Drawing.Size(97, 17)
        Me.OutCR3000.TabIndex = 151
        Me.OutCR3000.Text = "CR-3000 (CCF)"
        Me.OutCR3000.UseVisualStyleBackColor = True
        '
        'OutDash
        '
        Me.OutDash.AutoSize = True
        Me.OutDash.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutDash.Location = New System.Drawing.Point(234, 145)
        Me.OutDash.Name = "OutDash"
        Me.OutDash.Size = New System.Drawing.Size(51, 17)
        Me.OutDash.TabIndex = 149
        Me.OutDash.Text = "Dash"
        Me.OutDash.UseVisualStyleBackColor = True
        '
        'OutCR5000CCF
        '
        Me.OutCR5000CCF.AutoSize = True
        Me.OutCR5000CCF.Location = New System.Drawing.Point(234, 26)
        Me.OutCR5000CCF.Name = "OutCR5000CCF"
        Me.OutCR5000CCF.Size = New System.Drawing.Size(122, 17)
        Me.OutCR5000CCF.TabIndex = 143
        Me.OutCR5000CCF.Text = "CR-5000PWS (CCF)"
        Me.OutCR5000CCF.UseVisualStyleBackColor = True
        '
        'OutCR5000BD
        '
        Me.OutCR5000BD.AutoSize = True
        Me.OutCR5000BD.Location = New System.Drawing.Point(234, 9)
        Me.OutCR5000BD.Name = "OutCR5000BD"
        Me.OutCR5000BD.Size = New System.Drawing.Size(92, 17)
        Me.OutCR5000BD.TabIndex = 141
        Me.OutCR5000BD.Text = "CR-5000 (BD)"
        Me.OutCR5000BD.UseVisualStyleBackColor = True
        '
        'OutCR8000CCF
        '
        Me.OutCR8000CCF.AutoSize = True
        Me.OutCR8000CCF.Location = New System.Drawing.Point(234, 60)
        Me.OutCR8000CCF.Name = "OutCR8000CCF"
        Me.OutCR8000CCF.Size = New System.Drawing.Size(97, 17)
        Me.OutCR8000CCF.TabIndex = 139
        Me.OutCR8000CCF.Text = "CR-8000 (CCF)"
        Me.OutCR8000CCF.UseVisualStyleBackColor = True
        '
        'OutCR5000ECF
        '
        Me.OutCR5000ECF.AutoSize = True
        Me.OutCR5000ECF.Location = New System.Drawing.Point(234, 43)
        Me.OutCR5000ECF.Name = "OutCR5000ECF"
        Me.OutCR5000ECF.Size = New System.Drawing.Size(122, 17)
        Me.OutCR5000ECF.TabIndex = 137
        Me.OutCR5000ECF.Text = "CR-5000PWS (ECF)"
        Me.OutCR5000ECF.UseVisualStyleBackColor = True
        '
        'OutDouglas
        '
        Me.OutDouglas.AutoSize = True
        Me.OutDouglas.Location = New System.Drawing.Point(234, 200)
        Me.OutDouglas.Name = "OutDouglas"
        Me.OutDouglas.Size = New System.Drawing.Size(125, 17)
        Me.OutDouglas.TabIndex = 127
        Me.OutDouglas.Text = "Douglas Professional"
        Me.OutDouglas.UseVisualStyleBackColor = True
        '
        'OutCR8000NDF
        '
        Me.OutCR8000NDF.AutoSize = True
        Me.OutCR8000NDF.Location = New System.Drawing.Point(234, 77)
        Me.OutCR8000NDF.Name = "OutCR8000NDF"
        Me.OutCR8000NDF.Size = New System.Drawing.Size(99, 17)
        Me.OutCR8000NDF.TabIndex = 125
        Me.OutCR8000NDF.Text = "CR-8000 (NDF)"
        Me.OutCR8000NDF.UseVisualStyleBackColor = True
        '
        'OutCSiEDA5
        '
        Me.OutCSiEDA5.AutoSize = True
        Me.OutCSiEDA5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutCSiEDA5.Location = New System.Drawing.Point(234, 93)
        Me.OutCSiEDA5.Name = "OutCSiEDA5"
        Me.OutCSiEDA5.Size = New System.Drawing.Size(70, 17)
        Me.OutCSiEDA5.TabIndex = 123
        Me.OutCSiEDA5.Text = "CSiEDA5"
        Me.OutCSiEDA5.UseVisualStyleBackColor = True
        '
        'OutDKMagic
        '
        Me.OutDKMagic.AutoSize = True
        Me.OutDKMagic.Location = New System.Drawing.Point(234, 183)
        Me.OutDKMagic.Name = "OutDKMagic"
        Me.OutDKMagic.Size = New System.Drawing.Size(80, 17)
        Me.OutDKMagic.TabIndex = 105
        Me.OutDKMagic.Text = "DK-Magic *"
        Me.OutDKMagic.UseVisualStyleBackColor = True
        '
        'OutD2CAD
        '
        Me.OutD2CAD.AutoSize = True
        Me.OutD2CAD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutD2CAD.Location = New System.Drawing.Point(234, 127)
        Me.OutD2CAD.Name = "OutD2CAD"
        Me.OutD2CAD.Size = New System.Drawing.Size(65, 17)
        Me.OutD2CAD.TabIndex = 103
        Me.OutD2CAD.Text = "D2 CAD"
        Me.OutD2CAD.UseVisualStyleBackColor = True
        '
        'OutDesignSpark
        '
        Me.OutDesignSpark.AutoSize = True
        Me.OutDesignSpark.Location = New System.Drawing.Point(234, 164)
        Me.OutDesignSpark.Name = "OutDesignSpark"
        Me.OutDesignSpark.Size = New System.Drawing.Size(90, 17)
        Me.OutDesignSpark.TabIndex = 101
        Me.OutDesignSpark.Text = "Design Spark"
        Me.OutDesignSpark.UseVisualStyleBackColor = True
        '
        'OutFreePCB
        '
        Me.OutFreePCB.AutoSize = True
        Me.OutFreePCB.Location = New System.Drawing.Point(288, 166)
        Me.OutFreePCB.Margin = New System.Windows.Forms.Padding(0)
        Me.OutFreePCB.Name = "OutFreePCB"
        Me.OutFreePCB.Size = New System.Drawing.Size(75, 17)
        Me.OutFreePCB.TabIndex = 197
        Me.OutFreePCB.Text = "FreePCB *"
        Me.OutFreePCB.UseVisualStyleBackColor = True
        '
        'OutJumboCAD
        '
        Me.OutJumboCAD.AutoSize = True
        Me.OutJumboCAD.Location = New System.Drawing.Point(346, 134)
        Me.OutJumboCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.OutJumboCAD.Name = "OutJumboCAD"
        Me.OutJumboCAD.Size = New System.Drawing.Size(79, 17)
        Me.OutJumboCAD.TabIndex = 195
        Me.OutJumboCAD.Text = "JumboCAD"
        Me.OutJumboCAD.UseVisualStyleBackColor = True
        '
        'OutFuturenetPinNumber
        '
        Me.OutFuturenetPinNumber.AutoSize = True
        Me.OutFuturenetPinNumber.Location = New System.Drawing.Point(346, 75)
        Me.OutFuturenetPinNumber.Name = "OutFuturenetPinNumber"
        Me.OutFuturenetPinNumber.Size = New System.Drawing.Size(159, 17)
        Me.OutFuturenetPinNumber.TabIndex = 193
        Me.OutFuturenetPinNumber.Text = "Futurenet (PinlistPinNumber)"
        Me.OutFuturenetPinNumber.UseVisualStyleBackColor = True
        '
        'OutFuturenetPinName
        '
        Me.OutFuturenetPinName.AutoSize = True
        Me.OutFuturenetPinName.Location = New System.Drawing.Point(346, 61)
        Me.OutFuturenetPinName.Name = "OutFuturenetPinName"
        Me.OutFuturenetPinName.Size = New System.Drawing.Size(150, 17)
        Me.OutFuturenetPinName.TabIndex = 191
        Me.OutFuturenetPinName.Text = "Futurenet (PinlistPinName)"
        Me.OutFuturenetPinName.UseVisualStyleBackColor = True
        '
        'OutFuturenetNetNumber
        '
        Me.OutFuturenetNetNumber.AutoSize = True
        Me.OutFuturenetNetNumber.Location = New System.Drawing.Point(346, 43)
        Me.OutFuturenetNetNumber.Name = "OutFuturenetNetNumber"
        Me.OutFuturenetNetNumber.Size = New System.Drawing.Size(161, 17)
        Me.OutFuturenetNetNumber.TabIndex = 189
        Me.OutFuturenetNetNumber.Text = "Futurenet (NetlistPinNumber)"
        Me.OutFuturenetNetNumber.UseVisualStyleBackColor = True
        '
        'OutFuturenetNetName
        '
        Me.OutFuturenetNetName.AutoSize = True
        Me.OutFuturenetNetName.Location = New System.Drawing.Point(346, 29)
        Me.OutFuturenetNetName.Name = "OutFuturenetNetName"
        Me.OutFuturenetNetName.Size = New System.Drawing.Size(152, 17)
        Me.OutFuturenetNetName.TabIndex = 187
        Me.OutFuturenetNetName.Text = "Futurenet (NetlistPinName)"
        Me.OutFuturenetNetName.UseVisualStyleBackColor = True
        '
        'OutFritzingSch
        '
        Me.OutFritzingSch.AutoSize = True
        Me.OutFritzingSch.Location = New System.Drawing.Point(346, 9)
        Me.OutFritzingSch.Margin = New System.Windows.Forms.Padding(0)
        Me.OutFritzingSch.Name = "OutFritzingSch"
        Me.OutFritzingSch.Size = New System.Drawing.Size(118, 17)
        Me.OutFritzingSch.TabIndex = 185
        Me.OutFritzingSch.Text = "Fritzing (Schematic)"
        Me.OutFritzingSch.UseVisualStyleBackColor = True
        '
        'OutFritzingBoard
        '
        Me.OutFritzingBoard.AutoSize = True
        Me.OutFritzingBoard.Location = New System.Drawing.Point(288, 183)
        Me.OutFritzingBoard.Margin = New System.Windows.Forms.Padding(0)
        Me.OutFritzingBoard.Name = "OutFritzingBoard"
        Me.OutFritzingBoard.Size = New System.Drawing.Size(96, 17)
        Me.OutFritzingBoard.TabIndex = 183
        Me.OutFritzingBoard.Text = "Fritzing (Board)"
        Me.OutFritzingBoard.UseVisualStyleBackColor = True
        '
        'OutEEDesigner
        '
        Me.OutEEDesigner.AutoSize = True
        Me.OutEEDesigner.Location = New System.Drawing.Point(288, 139)
        Me.OutEEDesigner.Margin = New System.Windows.Forms.Padding(0)
        Me.OutEEDesigner.Name = "OutEEDesigner"
        Me.OutEEDesigner.Size = New System.Drawing.Size(82, 17)
        Me.OutEEDesigner.TabIndex = 175
        Me.OutEEDesigner.Text = "EEDesigner"
        Me.OutEEDesigner.UseVisualStyleBackColor = True
        '
        'OutEagleNet
        '
        Me.OutEagleNet.AutoSize = True
        Me.OutEagleNet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutEagleNet.Location = New System.Drawing.Point(291, 46)
        Me.OutEagleNet.Name = "OutEagleNet"
        Me.OutEagleNet.Size = New System.Drawing.Size(79, 17)
        Me.OutEagleNet.TabIndex = 171
        Me.OutEagleNet.Text = "Eagle (Net)"
        Me.OutEagleNet.UseVisualStyleBackColor = True
        '
        'OutDraftsmanEE
        '
        Me.OutDraftsmanEE.AutoSize = True
        Me.OutDraftsmanEE.Location = New System.Drawing.Point(291, 9)
        Me.OutDraftsmanEE.Name = "OutDraftsmanEE"
        Me.OutDraftsmanEE.Size = New System.Drawing.Size(95, 17)
        Me.OutDraftsmanEE.TabIndex = 169
        Me.OutDraftsmanEE.Text = "DraftsmanEE *"
        Me.OutDraftsmanEE.UseVisualStyleBackColor = True
        '
        'OutEagleWrl
        '
        Me.OutEagleWrl.AutoSize = True
        Me.OutEagleWrl.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutEagleWrl.Location = New System.Drawing.Point(291, 28)
        Me.OutEagleWrl.Name = "OutEagleWrl"
        Me.OutEagleWrl.Size = New System.Drawing.Size(78, 17)
        Me.OutEagleWrl.TabIndex = 167
        Me.OutEagleWrl.Text = "Eagle (Wrl)"
        Me.OutEagleWrl.UseVisualStyleBackColor = True
        '
        'OutEasyPC
        '
        Me.OutEasyPC.AutoSize = True
        Me.OutEasyPC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutEasyPC.Location = New System.Drawing.Point(288, 71)
        Me.OutEasyPC.Margin = New System.Windows.Forms.Padding(0)
        Me.OutEasyPC.Name = "OutEasyPC"
        Me.OutEasyPC.Size = New System.Drawing.Size(63, 17)
        Me.OutEasyPC.TabIndex = 165
        Me.OutEasyPC.Text = "EasyPC"
        Me.OutEasyPC.UseVisualStyleBackColor = True
        '
        'OutEagleScript
        '
        Me.OutEagleScript.AutoSize = True
        Me.OutEagleScript.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutEagleScript.Location = New System.Drawing.Point(291, 59)
        Me.OutEagleScript.Name = "OutEagleScript"
        Me.OutEagleScript.Size = New System.Drawing.Size(89, 17)
        Me.OutEagleScript.TabIndex = 163
        Me.OutEagleScript.Text = "Eagle (Script)"
        Me.OutEagleScript.UseVisualStyleBackColor = True
        '
        'OutGenericPCB
        '
        Me.OutGenericPCB.AutoSize = True
        Me.OutGenericPCB.Location = New System.Drawing.Point(346, 87)
        Me.OutGenericPCB.Name = "OutGenericPCB"
        Me.OutGenericPCB.Size = New System.Drawing.Size(84, 17)
        Me.OutGenericPCB.TabIndex = 161
        Me.OutGenericPCB.Text = "GenericPCB"
        Me.OutGenericPCB.UseVisualStyleBackColor = True
        '
        'OutEDIF200
        '
        Me.OutEDIF200.AutoSize = True
        Me.OutEDIF200.Location = New System.Drawing.Point(288, 107)
        Me.OutEDIF200.Name = "OutEDIF200"
        Me.OutEDIF200.Size = New System.Drawing.Size(68, 17)
        Me.OutEDIF200.TabIndex = 159
        Me.OutEDIF200.Text = "EDIF200"
        Me.OutEDIF200.UseVisualStyleBackColor = True
        '
        'OutECAD
        '
        Me.OutECAD.AutoSize = True
        Me.OutECAD.Location = New System.Drawing.Point(288, 88)
        Me.OutECAD.Name = "OutECAD"
        Me.OutECAD.Size = New System.Drawing.Size(62, 17)
        Me.OutECAD.TabIndex = 157
        Me.OutECAD.Text = "ECAD *"
        Me.OutECAD.UseVisualStyleBackColor = True
        '
        'OutExpressPCB
        '
        Me.OutExpressPCB.AutoSize = True
        Me.OutExpressPCB.Location = New System.Drawing.Point(288, 154)
        Me.OutExpressPCB.Name = "OutExpressPCB"
        Me.OutExpressPCB.Size = New System.Drawing.Size(84, 17)
        Me.OutExpressPCB.TabIndex = 155
        Me.OutExpressPCB.Text = "ExpressPCB"
        Me.OutExpressPCB.UseVisualStyleBackColor = True
        '
        'OutEDWin
        '
        Me.OutEDWin.AutoSize = True
        Me.OutEDWin.Location = New System.Drawing.Point(288, 123)
        Me.OutEDWin.Name = "OutEDWin"
        Me.OutEDWin.Size = New System.Drawing.Size(60, 17)
    End Sub
End Class
