Option Strict Off
Option Explicit On
Partial Module Cases

    ''' <summary>
    ''' This moves the check mark in the output-format menu and toolbar from the previously shown
    ''' format to Vars.GenMode with sub-format Vars.DBA.SubOutFileFormat. When no listed format
    ''' applies, the output text, the cross-reference grid and the part list are cleared and
    ''' generation is disabled.
    ''' </summary>
    Public Sub CaseUpdateEnables()
        ' Everything with a leading dot below (OutNet, OutPart, DoGenerateWireList, XL,
        ' DoOutputFormat and IL1) is read through _Main. The steps run in a fixed order: seed
        ' LastOutFormat once, run pass 1 on the remembered format, record the new format, run pass
        ' 2 on the current one, and finally call LabelTabs. Worked example: the previous call had
        ' GenMode "Eagle" with sub-format "Net", and now it is "Eagle" with "Wrl". Pass 1 unchecks
        ' the EagleNet pair, the Last values become Eagle and Wrl, and pass 2 checks the EagleWrl
        ' pair.
        With _Main
            ' On the first call with a format chosen, copying GenMode here makes the clearing pass
            ' below uncheck that format's own items instead of falling into Case Else. The output
            ' text, the cross-reference rows and the generate button are then left as they are.
            ' When GenMode is empty, LastOutFormat keeps its value, so the previously chosen
            ' format is still unchecked.
            If Vars.GenMode <> "" And Vars.LastOutFormat = "" Then Vars.LastOutFormat = Vars.GenMode

            ' Pass 1 unchecks the pair of items remembered from the last call. It must run before
            ' the check pass below. When the format has not changed, the same pair is unchecked
            ' here and checked again there, so it ends up checked. Each case here must mirror a
            ' case in pass 2, or a stale check mark stays on when the user moves to another
            ' format.
            Select Case Vars.LastOutFormat
                ' Every format has a menu item (DoOF...) and a toolbar button (TBOF...), and both
                ' are always set together so the two stay in step. These names have no leading
                ' dot, so they are resolved outside the With block rather than through _Main.
                Case "Accel" : DoOFAccel.Checked = False : TBOFAccel.Checked = False
                ' Pass 1 touches at most one menu item and one toolbar button, the pair remembered
                ' from the previous call. Any other DoOF or TBOF item that is already checked is
                ' not touched by this pass.
                Case "Algorex" : DoOFAlgorex.Checked = False : TBOFAlgorex.Checked = False
                Case "Allegro"
                    ' For formats with sub-formats, a sub-format not listed here matches nothing,
                    ' so no item of that family is unchecked.
                    Select Case Vars.LastSubOutFormat
                        ' "Long" and "Short" also appear under Protel. The outer Select on
                        ' LastOutFormat keeps them apart, so Allegro with "Long" unchecks only
                        ' DoOFAllegroLong and TBOFAllegroLong and never the Protel pair.
                        Case "Long" : DoOFAllegroLong.Checked = False : TBOFAllegroLong.Checked = False
                        Case "Short" : DoOFAllegroShort.Checked = False : TBOFAllegroShort.Checked = False
                    End Select
                Case "Altium" : DoOFAltium.Checked = False : TBOFAltium.Checked = False
                Case "Applicon"
                    Select Case Vars.LastSubOutFormat
                        ' Sub-formats are compared as whole strings, so "BRAVO" and "LEAP" must
                        ' each be the complete value of LastSubOutFormat. A value such as "BRAVO2"
                        ' would match neither case and leave both Applicon pairs as they were.
                        Case "BRAVO" : DoOFAppliconBRAVO.Checked = False : TBOFAppliconBRAVO.Checked = False
                        Case "LEAP" : DoOFAppliconLEAP.Checked = False : TBOFAppliconLEAP.Checked = False
                    End Select
                Case "AutoTRAX"
                    Select Case Vars.LastSubOutFormat
                        ' The plain "NetOnly" sub-format uses the AutoTRAX controls that have no
                        ' suffix.
                        Case "NetOnly" : DoOFAutoTRAX.Checked = False : TBOFAutoTRAX.Checked = False
                        ' Select Case compares whole strings, not prefixes, so "NetOnlyColon"
                        ' never lands in the "NetOnly" case above it. The order of these cases
                        ' therefore does not change the result.
                        Case "NetOnlyColon" : DoOFAutoTRAXColon.Checked = False : TBOFAutoTRAXColon.Checked = False
                        Case "DEX" : DoOFAutoTRAXDEX.Checked = False : TBOFAutoTRAXDEX.Checked = False
                        Case "EDA" : DoOFAutoTRAXEDA.Checked = False : TBOFAutoTRAXEDA.Checked = False
                    End Select
                Case "BAE" : DoOFBAE.Checked = False : TBOFBAE.Checked = False
                Case "BoardMaker" : DoOFBoardMaker.Checked = False : TBOFBoardMaker.Checked = False
                Case "BSch" : DoOFBSch.Checked = False : TBOFBSch.Checked = False
                Case "CADint"
                    Select Case Vars.LastSubOutFormat
                        Case "Part" : DoOFCADintPart.Checked = False : TBOFCADintPart.Checked = False
                        ' The string "Package" is paired with the controls whose names end in Pkg.
                        Case "Package" : DoOFCADintPkg.Checked = False : TBOFCADintPkg.Checked = False
                    End Select
                Case "Cadlus" : DoOFCadlus.Checked = False : TBOFCadlus.Checked = False
                Case "Cadnetix"
                    Select Case Vars.LastSubOutFormat
                        ' "Nets" unchecks the Cadnetix controls that have no suffix, and "Nodes"
                        ' unchecks the ones ending in NODES. VeeCAD also has a "Nodes" sub-format,
                        ' but an inner Select only runs under its own outer case, so a remembered
                        ' Cadnetix/Nodes unchecks this pair and leaves the VeeCAD pair alone.
                        Case "Nets" : DoOFCadnetix.Checked = False : TBOFCadnetix.Checked = False
                        Case "Nodes" : DoOFCadnetixNODES.Checked = False : TBOFCadnetixNODES.Checked = False
                    End Select
                Case "CADSTAR"
                    Select Case Vars.LastSubOutFormat
                        ' "HEA" and "HEAQ" are distinct whole strings, so "HEAQ" does not also
                        ' match "HEA". Redac has its own "HEA" sub-format, which the outer Select
                        ' keeps separate.
                        Case "CSP" : DoOFCadStarCSP.Checked = False : TBOFCadStarCSP.Checked = False
                        Case "HEA" : DoOFCadStarHEA.Checked = False : TBOFCadStarHEA.Checked = False
                        Case "HEAQ" : DoOFCadStarHEAQ.Checked = False : TBOFCadStarHEAQ.Checked = False
                    End Select
                Case "Cadvance" : DoOFCadvance.Checked = False : TBOFCadvance.Checked = False
                Case "Calay"
                    Select Case Vars.LastSubOutFormat
                        ' Calay has four sub-formats. "NetName" and "NetName#" differ only by the
                        ' trailing character, but they are separate values and each has its own
                        ' pair of controls.
                        Case "90" : DoOFCalay90.Checked = False : TBOFCalay90.Checked = False
                        Case "NetName" : DoOFCalayName.Checked = False : TBOFCalayName.Checked = False
                        ' The "NetName#" sub-format is paired with the controls whose names end in
                        ' an underscore.
                        Case "NetName#" : DoOFCalayName_.Checked = False : TBOFCalayName_.Checked = False
                        Case "NetNumber" : DoOFCalayNumber.Checked = False : TBOFCalayNumber.Checked = False
                    End Select
                ' "Case" here is only a format name inside a string literal. It is matched like
                ' any other value of LastOutFormat.
                Case "Case" : DoOFCase.Checked = False : TBOFCase.Checked = False
                Case "CIRCAD"
                    Select Case Vars.LastSubOutFormat
                        Case "Lay" : DoOFCIRCADLay.Checked = False : TBOFCIRCADLay.Checked = False
                        Case "Sch" : DoOFCIRCADSch.Checked = False : TBOFCIRCADSch.Checked = False
                    End Select
                Case "CirCADianDesigner" : DoOFCirCADianDesigner.Checked = False : TBOFCirCADianDesigner.Checked = False
                Case "ComputerVision" : DoOFComputerVision.Checked = False : TBOFComputerVision.Checked = False
                Case "CR"
                    Select Case Vars.LastSubOutFormat
                        ' CR sub-formats are whole strings of digits and letters. For example, a
                        ' remembered "5000BD" unchecks only the CR5000BD pair, while a plain
                        ' "5000" matches none of the seven cases and unchecks nothing in this
                        ' family. "2000" also appears under PADS, and the outer Select keeps the
                        ' two apart.
                        Case "2000" : DoOFCR2000.Checked = False : TBOFCR2000.Checked = False
                        Case "3000" : DoOFCR3000.Checked = False : TBOFCR3000.Checked = False
                        Case "5000BD" : DoOFCR5000BD.Checked = False : TBOFCR5000BD.Checked = False
                        Case "5000CCF" : DoOFCR5000CCF.Checked = False : TBOFCR5000CCF.Checked = False
                        Case "5000ECF" : DoOFCR5000ECF.Checked = False : TBOFCR5000ECF.Checked = False
                        Case "8000CCF" : DoOFCR8000CCF.Checked = False : TBOFCR8000CCF.Checked = False
                        Case "8000NDF" : DoOFCR8000NDF.Checked = False : TBOFCR8000NDF.Checked = False
                    End Select
                Case "CSiEDA5" : DoOFCSiEDA5.Checked = False : TBOFCSiEDA5.Checked = False
                ' "CSV" is a top-level format here and also a PCBInvestigator sub-format.
                ' LastOutFormat "CSV" unchecks DoOFCSV and TBOFCSV. LastOutFormat
                ' "PCBInvestigator" with sub-format "CSV" reaches the PCBInvestigatorCSV pair
                ' instead.
                Case "CSV" : DoOFCSV.Checked = False : TBOFCSV.Checked = False
                Case "D2CAD" : DoOFD2CAD.Checked = False : TBOFD2CAD.Checked = False
                Case "Dash" : DoOFDash.Checked = False : TBOFDash.Checked = False
                Case "DesignSpark" : DoOFDesignSpark.Checked = False : TBOFDesignSpark.Checked = False
                Case "DKMagic" : DoOFDKMagic.Checked = False : TBOFDKMagic.Checked = False
                Case "Douglas" : DoOFDouglas.Checked = False : TBOFDouglas.Checked = False
                Case "DraftsmanEE" : DoOFDraftsmanEE.Checked = False : TBOFDraftsmanEE.Checked = False
                Case "Eagle"
                    Select Case Vars.LastSubOutFormat
                        ' Eagle's "Wrl" and PCAD's "WRL" are written with different casing and sit
                        ' under different outer cases, so each one reaches only its own family's
                        ' controls.
                        Case "Net" : DoOFEagleNet.Checked = False : TBOFEagleNet.Checked = False
                        Case "Wrl" : DoOFEagleWrl.Checked = False : TBOFEagleWrl.Checked = False
                        Case "Script" : DoOFEagleScript.Checked = False : TBOFEagleScript.Checked = False
                    End Select
                ' Formats without sub-formats, such as EasyPC, ignore LastSubOutFormat entirely.
                ' Whatever sub-format was stored alongside them has no effect on which pair is
                ' unchecked.
                Case "EasyPC" : DoOFEasyPC.Checked = False : TBOFEasyPC.Checked = False
                Case "ECAD" : DoOFECAD.Checked = False : TBOFECAD.Checked = False
                Case "EDIF200" : DoOFEDIF200.Checked = False : TBOFEDIF200.Checked = False
                Case "EDWin" : DoOFEDWin.Checked = False : TBOFEDWin.Checked = False
                Case "EEDesigner" : DoOFEEDesigner.Checked = False : TBOFEEDesigner.Checked = False
                Case "ExpressPCB" : DoOFExpressPCB.Checked = False : TBOFExpressPCB.Checked = False
                Case "FreePCB" : DoOFFreePCB.Checked = False : TBOFFreePCB.Checked = False
                Case "Futurenet"
                    Select Case Vars.LastSubOutFormat
                        ' The Futurenet strings combine Netlist or Pinlist with PinName or
                        ' PinNumber, and the control names shorten them. For example,
                        ' "NetlistPinName" goes to FuturenetNetName and "PinlistPinNumber" goes to
                        ' FuturenetPinNumber.
                        Case "NetlistPinName" : DoOFFuturenetNetName.Checked = False : TBOFFuturenetNetName.Checked = False
                        Case "NetlistPinNumber" : DoOFFuturenetNetNumber.Checked = False : TBOFFuturenetNetNumber.Checked = False
                        Case "PinlistPinName" : DoOFFuturenetPinName.Checked = False : TBOFFuturenetPinName.Checked = False
                        Case "PinlistPinNumber" : DoOFFuturenetPinNumber.Checked = False : TBOFFuturenetPinNumber.Checked = False
                    End Select
                Case "Fritzing"
                    Select Case Vars.LastSubOutFormat
                        ' "Schematic" is paired with the FritzingSch controls, so searching for
                        ' the full word will not find the control.
                        Case "Board" : DoOFFritzingBoard.Checked = False : TBOFFritzingBoard.Checked = False
                        Case "Schematic" : DoOFFritzingSch.Checked = False : TBOFFritzingSch.Checked = False
                    End Select
                Case "gEDA" : DoOFgEDA.Checked = False : TBOFgEDA.Checked = False
                Case "GenericPCB" : DoOFGenericPCB.Checked = False : TBOFGenericPCB.Checked = False
                Case "Intergraph" : DoOFIntergraph.Checked = False : TBOFIntergraph.Checked = False
                Case "JumboCAD" : DoOFJumboCAD.Checked = False : TBOFJumboCAD.Checked = False
                Case "KiCad" : DoOFKiCad.Checked = False : TBOFKiCad.Checked = False
                Case "Layo1PCB" : DoOFLayo1PCB.Checked = False : TBOFLayo1PCB.Checked = False
                Case "McCAD"
                    Select Case Vars.LastSubOutFormat
                        ' McCAD's "Name" and "Number" reach the McCADName and McCADNumber pairs.
                        ' Any other remembered McCAD sub-format leaves both checked states as they
                        ' were.
                        Case "Name" : DoOFMcCADName.Checked = False : TBOFMcCADName.Checked = False
                        Case "Number" : DoOFMcCADNumber.Checked = False : TBOFMcCADNumber.Checked = False
                    End Select
                Case "Mentor"
                    Select Case Vars.LastSubOutFormat
                        ' Mentor and Tango both use "Hyphen" and "Period". A remembered
                        ' Mentor/Hyphen never unchecks the Tango hyphen items, because only the
                        ' inner Select under the matching outer case runs.
                        Case "Hyphen" : DoOFMentorHyphen.Checked = False : TBOFMentorHyphen.Checked = False
                        Case "Period" : DoOFMentorPeriod.Checked = False : TBOFMentorPeriod.Checked = False
                    End Select
                Case "MM"
                    Select Case Vars.LastSubOutFormat
                        ' The sub-format "2" is a one-character string, not a number, and it maps
                        ' to the MM2 pair.
                        Case "2" : DoOFMM2.Checked = False : TBOFMM2.Checked = False
                        ' As with the PADS entry, the mixed casing of the TBOFMm names still binds
                        ' to the declared control.
                        Case "Colmo" : DoOFMMColmo.Checked = False : TBOFMmColmo.Checked = False
                        Case "ColmoNEO" : DoOFMMColmoNEO.Checked = False : TBOFMmColmoNEO.Checked = False
                    End Select
                Case "MultiWire" : DoOFMultiWire.Checked = False : TBOFMultiWire.Checked = False
                Case "OrCAD"
                    Select Case Vars.LastSubOutFormat
                        Case "Capture" : DoOFOrCadCapture.Checked = False : TBOFOrCadCapture.Checked = False
                        ' "iscf" is written in lower case, unlike most sub-format strings here.
                        ' "Wirelist" also appears under ProCAD, where only that outer case reaches
                        ' it.
                        Case "iscf" : DoOFOrCadiscf.Checked = False : TBOFOrCadiscf.Checked = False
                        Case "MAX" : DoOFOrCadMAX.Checked = False : TBOFOrCadMAX.Checked = False
                        Case "Netlist" : DoOFOrCadNetlist.Checked = False : TBOFOrCadNetlist.Checked = False
                        Case "PCBII" : DoOFOrCadPCBII.Checked = False : TBOFOrCadPCBII.Checked = False
                        Case "Wirelist" : DoOFOrCadWirelist.Checked = False : TBOFOrCadWirelist.Checked = False
                    End Select
                Case "Osmond" : DoOFOsmond.Checked = False : TBOFOsmond.Checked = False
                Case "Pad2Pad" : DoOFPad2Pad.Checked = False : TBOFPad2Pad.Checked = False
                Case "PADS"
                    Select Case Vars.LastSubOutFormat
                        Case "PCB" : DoOFPADSPCB.Checked = False : TBOFPADSPCB.Checked = False
                        Case "Basic" : DoOFPADSPCBBasic.Checked = False : TBOFPADSPCBBasic.Checked = False
                        ' Identifier casing does not matter in Visual Basic, so this lower-case
                        ' spelling binds to the same control whatever casing it was declared with.
                        Case "Extended" : DoOFPADSPCBExtended.Checked = False : tbOFPADSPCBExtended.Checked = False
                        ' The PADS sub-formats "2000", "23" and "45" are digit strings matched as
                        ' whole values, so "23" matches neither "2" nor "2000". A remembered
                        ' PADS/"2000" unchecks only the PADSPCB2000 pair.
                        Case "2000" : DoOFPADSPCB2000.Checked = False : TBOFPADSPCB2000.Checked = False
                        Case "23" : DoOFPADSPCB23.Checked = False : TBOFPADSPCB23.Checked = False
                        Case "45" : DoOFPADSPCB45.Checked = False : TBOFPADSPCB45.Checked = False
                    End Select
                Case "PCAD"
                    Select Case Vars.LastSubOutFormat
                        ' PCAD has four sub-formats, each written in upper case and each mapped to
                        ' the control pair with the same suffix.
                        Case "ALT" : DoOFPCADALT.Checked = False : TBOFPCADALT.Checked = False
                        Case "ASCII" : DoOFPCADASCII.Checked = False : TBOFPCADASCII.Checked = False
                        Case "NLT" : DoOFPCADNLT.Checked = False : TBOFPCADNLT.Checked = False
                        Case "WRL" : DoOFPCADWRL.Checked = False : TBOFPCADWRL.Checked = False
                    End Select
                Case "PCB123" : DoOFPCB123.Checked = False : TBOFPCB123.Checked = False
                Case "PCBArtist" : DoOFPCBArtist.Checked = False : TBOFPCBArtist.Checked = False
                Case "PCBElegance" : DoOFPCBElegance.Checked = False : TBOFPCBElegance.Checked = False
                Case "PCBInvestigator"
                    Select Case Vars.LastSubOutFormat
                        ' Only a remembered PCBInvestigator format reaches these two pairs. The
                        ' top-level "CSV" format has its own DoOFCSV and TBOFCSV pair.
                        Case "CSV" : DoOFPCBInvestigatorCSV.Checked = False : TBOFPCBInvestigatorCSV.Checked = False
                        Case "IPC" : DoOFPCBInvestigatorIPC.Checked = False : TBOFPCBInvestigatorIPC.Checked = False
                    End Select
                Case "ProCAD"
                    Select Case Vars.LastSubOutFormat
                        ' ProCAD's three sub-formats map to controls with the same suffix. Its
                        ' "Wirelist" pair is separate from OrCAD's.
                        Case "Generic" : DoOFProCADGeneric.Checked = False : TBOFProCADGeneric.Checked = False
                        Case "Ratsnest" : DoOFProCADRatsnest.Checked = False : TBOFProCADRatsnest.Checked = False
                        Case "Wirelist" : DoOFProCADWirelist.Checked = False : TBOFProCADWirelist.Checked = False
                    End Select
                Case "ProfiCAD" : DoOFProfiCAD.Checked = False : TBOFProfiCAD.Checked = False
                Case "Protel"
                    Select Case Vars.LastSubOutFormat
                        ' Only LastOutFormat "Protel" reaches these two pairs. Switching from
                        ' Allegro/Long to Protel/Long unchecks the Allegro pair in this pass, and
                        ' pass 2 then checks the Protel pair.
                        Case "Long" : DoOFProtelLong.Checked = False : TBOFProtelLong.Checked = False
                        Case "Short" : DoOFProtelShort.Checked = False : TBOFProtelShort.Checked = False
                    End Select
                Case "Pulsonix" : DoOFPulsonix.Checked = False : TBOFPulsonix.Checked = False
                Case "RealPCB" : DoOFRealPCB.Checked = False : TBOFRealPCB.Checked = False
                Case "Redac"
                    Select Case Vars.LastSubOutFormat
                        ' Redac/"HEA" unchecks the RedacHEA pair. A remembered CADSTAR/"HEA" goes
                        ' to the CadStarHEA pair above instead.
                        Case "HEA" : DoOFRedacHEA.Checked = False : TBOFRedacHEA.Checked = False
                        Case "Recal" : DoOFRedacRecal.Checked = False : TBOFRedacRecal.Checked = False
                    End Select
                Case "Scicards"
                    Select Case Vars.LastSubOutFormat
                        ' The sub-format string "Formatted" is paired with the controls named
                        ' Spaced. Searching by control name will not find this string.
                        Case "Formatted" : DoOFScicardsSpaced.Checked = False : TBOFScicardsSpaced.Checked = False
                        Case "Standard" : DoOFScicardsStandard.Checked = False : TBOFScicardsStandard.Checked = False
                    End Select
                Case "Scripting" : DoOFScripting.Checked = False : TBOFScripting.Checked = False
                Case "Tango"
                    Select Case Vars.LastSubOutFormat
                        ' Changing only the sub-format within a family works the same way as
                        ' changing format. Going from Tango/Period to Tango/Comma unchecks the
                        ' TangoPeriod pair here, then pass 2 checks the TangoComma pair.
                        Case "Period" : DoOFTangoPeriod.Checked = False : TBOFTangoPeriod.Checked = False
                        Case "Comma" : DoOFTangoComma.Checked = False : TBOFTangoComma.Checked = False
                        Case "Hyphen" : DoOFTangoHyphen.Checked = False : TBOFTangoHyphen.Checked = False
                    End Select
                Case "Target" : DoOFTarget.Checked = False : TBOFTarget.Checked = False
                Case "Telesis" : DoOFTelesis.Checked = False : TBOFTelesis.Checked = False
                Case "TinyCAD"
                    Select Case Vars.LastSubOutFormat
                        ' Because no TinyCAD sub-format is left unmatched, exactly one TinyCAD
                        ' pair is unchecked whenever LastOutFormat is "TinyCAD". A remembered
                        ' "xml" takes this line and any other value takes the line below.
                        Case "xml" : DoOFTinyCADxml.Checked = False : TBOFTinyCADxml.Checked = False
                        ' Any TinyCAD sub-format other than "xml", including an empty one, maps to
                        ' the plain TinyCAD item. Pass 2 uses the same rule, so the two passes
                        ' stay paired. TinyCAD is the only family with a Case Else on its
                        ' sub-format.
                        Case Else : DoOFTinyCAD.Checked = False : TBOFTinyCAD.Checked = False
                    End Select
                Case "Ultiboard"
                    Select Case Vars.LastSubOutFormat
                        Case "5" : DoOFUltiboard5.Checked = False : TBOFUltiboard5.Checked = False
                        ' "6-10" and "11-14" are matched as literal strings. The controls carry
                        ' only the upper number of each range.
                        Case "6-10" : DoOFUltiboard10.Checked = False : TBOFUltiboard10.Checked = False
                        ' A remembered "11-14" unchecks the Ultiboard14 pair. A value such as "12"
                        ' matches none of the three cases and unchecks nothing.
                        Case "11-14" : DoOFUltiboard14.Checked = False : TBOFUltiboard14.Checked = False
                    End Select
                Case "Ultimate" : DoOFUltimate.Checked = False : TBOFUltimate.Checked = False
                ' "Unknown" is a listed format with its own pair. It therefore never reaches the
                ' Case Else below, so it neither clears the outputs nor disables generation.
                Case "Unknown" : DoOFUnknown.Checked = False : TBOFUnknown.Checked = False
                Case "Vectron" : DoOFVectron.Checked = False : TBOFVectron.Checked = False
                Case "VeeCAD"
                    Select Case Vars.LastSubOutFormat
                        Case "CompPins" : DoOFVeeCADCompPins.Checked = False : TBOFVeeCADCompPins.Checked = False
                        ' VeeCAD/"Nodes" reaches only the VeeCADNodes pair, which is separate from
                        ' Cadnetix/"Nodes".
                        Case "Nodes" : DoOFVeeCADNodes.Checked = False : TBOFVeeCADNodes.Checked = False
                    End Select
                Case "Visula" : DoOFVisula.Checked = False : TBOFVisula.Checked = False
                Case "Vutrax"
                    Select Case Vars.LastSubOutFormat
                        Case "PinList" : DoOFVutraxPinList.Checked = False : TBOFVutraxPinList.Checked = False
                        Case "RatsNest" : DoOFVutraxRatsNest.Checked = False : TBOFVutraxRatsNest.Checked = False
                    End Select
                Case "WinQcad" : DoOFWinQcad.Checked = False : TBOFWinQcad.Checked = False
                Case "Workview" : DoOFWorkview.Checked = False : TBOFWorkview.Checked = False
                Case "XLDesigner" : DoOFXLDesigner.Checked = False : TBOFXLDesigner.Checked = False
                Case "Xpedition" : DoOFXpedition.Checked = False : TBOFXpedition.Checked = False
                Case "ZenitPCB" : DoOFZenitPCB.Checked = False : TBOFZenitPCB.Checked = False
                ' This runs when LastOutFormat is empty or names no listed format. That includes
                ' the case where GenMode is also empty, since the copy above is then skipped.
                ' ReDim without Preserve discards the old cross-reference entries and leaves a
                ' one-element array with index 0 only, not an empty one.
                Case Else
                    ' Worked example: GenMode and LastOutFormat are both "" on entry. The seed
                    ' line is skipped, and this branch clears OutNet and OutPart, disables
                    ' DoGenerateWireList, sets XL.RowCount to 0 and resizes OutXrefParts. Pass 2
                    ' then runs its own Case Else for the same values.
                    .OutNet.Text = ""
                    .OutPart.Text = ""
                    ' No branch in this routine sets DoGenerateWireList.Enabled back to True.
                    ' Choosing a listed format on a later call therefore does not re-enable it
                    ' here.
                    .DoGenerateWireList.Enabled = False
                    'Now that we have a setting for OutFormat update the lists
                    .XL.RowCount = 0
                    ' ReDim assigns a new array to Vars.DBA.OutXrefParts, so every later reader of
                    ' that field sees the new one-element array rather than the old entries.
                    ReDim Vars.DBA.OutXrefParts(0)
            End Select

            ' This is recorded only after pass 1 has used the old value. Moving this assignment or
            ' the next one above pass 1 would make it uncheck the new format instead of the old
            ' one. The next call unchecks whatever pass 2 checks now.
            Vars.LastOutFormat = Vars.GenMode

            ' The sub-format is remembered separately because pass 1 matches on the old
            ' sub-format, while pass 2 reads the current one straight from Vars.DBA.
            Vars.LastSubOutFormat = Vars.DBA.SubOutFileFormat

            ' Pass 2 checks the pair for the current format. As in pass 1, a sub-format not listed
            ' under its family checks nothing.
            Select Case Vars.GenMode
                ' A format without sub-formats checks its pair whatever Vars.DBA.SubOutFileFormat
                ' holds. For example, GenMode "Accel" with sub-format "Long" still checks the
                ' Accel pair. The "Long" stored in LastSubOutFormat has no effect when pass 1
                ' later sees "Accel".
                Case "Accel" : DoOFAccel.Checked = True : TBOFAccel.Checked = True
                Case "Algorex" : DoOFAlgorex.Checked = True : TBOFAlgorex.Checked = True
                Case "Allegro"
                    ' Pass 2 reads the sub-format from Vars.DBA directly. LastSubOutFormat was set
                    ' from the same field just above, so both hold the same value at this point.
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "Long" : DoOFAllegroLong.Checked = True : TBOFAllegroLong.Checked = True
                        Case "Short" : DoOFAllegroShort.Checked = True : TBOFAllegroShort.Checked = True
                    End Select
                Case "Altium" : DoOFAltium.Checked = True : TBOFAltium.Checked = True
                Case "Applicon"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "BRAVO" : DoOFAppliconBRAVO.Checked = True : TBOFAppliconBRAVO.Checked = True
                        Case "LEAP" : DoOFAppliconLEAP.Checked = True : TBOFAppliconLEAP.Checked = True
                    End Select
                Case "AutoTRAX"
                    Select Case Vars.DBA.SubOutFileFormat
                        ' Each inner case in pass 2 uses the same string and the same control pair
                        ' as its counterpart in pass 1. What is checked here is therefore exactly
                        ' what the next pass 1 unchecks.
                        Case "NetOnly" : DoOFAutoTRAX.Checked = True : TBOFAutoTRAX.Checked = True
                        Case "NetOnlyColon" : DoOFAutoTRAXColon.Checked = True : TBOFAutoTRAXColon.Checked = True
                        Case "DEX" : DoOFAutoTRAXDEX.Checked = True : TBOFAutoTRAXDEX.Checked = True
                        Case "EDA" : DoOFAutoTRAXEDA.Checked = True : TBOFAutoTRAXEDA.Checked = True
                    End Select
                Case "BAE" : DoOFBAE.Checked = True : TBOFBAE.Checked = True
                Case "BoardMaker" : DoOFBoardMaker.Checked = True : TBOFBoardMaker.Checked = True
                Case "BSch" : DoOFBSch.Checked = True : TBOFBSch.Checked = True
                Case "CADint"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "Part" : DoOFCADintPart.Checked = True : TBOFCADintPart.Checked = True
                        Case "Package" : DoOFCADintPkg.Checked = True : TBOFCADintPkg.Checked = True
                    End Select
                Case "Cadlus" : DoOFCadlus.Checked = True : TBOFCadlus.Checked = True
                Case "Cadnetix"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "Nets" : DoOFCadnetix.Checked = True : TBOFCadnetix.Checked = True
                        Case "Nodes" : DoOFCadnetixNODES.Checked = True : TBOFCadnetixNODES.Checked = True
                    End Select
                Case "CADSTAR"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "CSP" : DoOFCadStarCSP.Checked = True : TBOFCadStarCSP.Checked = True
                        Case "HEA" : DoOFCadStarHEA.Checked = True : TBOFCadStarHEA.Checked = True
                        Case "HEAQ" : DoOFCadStarHEAQ.Checked = True : TBOFCadStarHEAQ.Checked = True
                    End Select
                Case "Cadvance" : DoOFCadvance.Checked = True : TBOFCadvance.Checked = True
                Case "Calay"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "90" : DoOFCalay90.Checked = True : TBOFCalay90.Checked = True
                        Case "NetName" : DoOFCalayName.Checked = True : TBOFCalayName.Checked = True
                        ' "NetName#" checks the underscore-suffixed Calay pair, which is the pair
                        ' pass 1 unchecks for that string. This keeps the two passes paired for
                        ' the next call.
                        Case "NetName#" : DoOFCalayName_.Checked = True : TBOFCalayName_.Checked = True
                        Case "NetNumber" : DoOFCalayNumber.Checked = True : TBOFCalayNumber.Checked = True
                    End Select
                Case "Case" : DoOFCase.Checked = True : TBOFCase.Checked = True
                Case "CIRCAD"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "Lay" : DoOFCIRCADLay.Checked = True : TBOFCIRCADLay.Checked = True
                        Case "Sch" : DoOFCIRCADSch.Checked = True : TBOFCIRCADSch.Checked = True
                    End Select
                Case "CirCADianDesigner" : DoOFCirCADianDesigner.Checked = True : TBOFCirCADianDesigner.Checked = True
                Case "ComputerVision" : DoOFComputerVision.Checked = True : TBOFComputerVision.Checked = True
                Case "CR"
                    Select Case Vars.DBA.SubOutFileFormat
                        ' With GenMode "CR" and a sub-format outside these seven, nothing is
                        ' checked, although LastOutFormat is already "CR". The next pass 1 then
                        ' finds no CR case to uncheck either, so no stale mark is left.
                        Case "2000" : DoOFCR2000.Checked = True : TBOFCR2000.Checked = True
                        Case "3000" : DoOFCR3000.Checked = True : TBOFCR3000.Checked = True
                        Case "5000BD" : DoOFCR5000BD.Checked = True : TBOFCR5000BD.Checked = True
                        Case "5000CCF" : DoOFCR5000CCF.Checked = True : TBOFCR5000CCF.Checked = True
                        Case "5000ECF" : DoOFCR5000ECF.Checked = True : TBOFCR5000ECF.Checked = True
                        Case "8000CCF" : DoOFCR8000CCF.Checked = True : TBOFCR8000CCF.Checked = True
                        Case "8000NDF" : DoOFCR8000NDF.Checked = True : TBOFCR8000NDF.Checked = True
                    End Select
                Case "CSiEDA5" : DoOFCSiEDA5.Checked = True : TBOFCSiEDA5.Checked = True
                Case "CSV" : DoOFCSV.Checked = True : TBOFCSV.Checked = True
                Case "D2CAD" : DoOFD2CAD.Checked = True : TBOFD2CAD.Checked = True
                Case "Dash" : DoOFDash.Checked = True : TBOFDash.Checked = True
                Case "DesignSpark" : DoOFDesignSpark.Checked = True : TBOFDesignSpark.Checked = True
                Case "DKMagic" : DoOFDKMagic.Checked = True : TBOFDKMagic.Checked = True
                Case "Douglas" : DoOFDouglas.Checked = True : TBOFDouglas.Checked = True
                Case "DraftsmanEE" : DoOFDraftsmanEE.Checked = True : TBOFDraftsmanEE.Checked = True
                Case "Eagle"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "Net" : DoOFEagleNet.Checked = True : TBOFEagleNet.Checked = True
                        Case "Wrl" : DoOFEagleWrl.Checked = True : TBOFEagleWrl.Checked = True
                        Case "Script" : DoOFEagleScript.Checked = True : TBOFEagleScript.Checked = True
                    End Select
                Case "EasyPC" : DoOFEasyPC.Checked = True : TBOFEasyPC.Checked = True
                Case "ECAD" : DoOFECAD.Checked = True : TBOFECAD.Checked = True
                Case "EDIF200" : DoOFEDIF200.Checked = True : TBOFEDIF200.Checked = True
                Case "EDWin" : DoOFEDWin.Checked = True : TBOFEDWin.Checked = True
                Case "EEDesigner" : DoOFEEDesigner.Checked = True : TBOFEEDesigner.Checked = True
                Case "ExpressPCB" : DoOFExpressPCB.Checked = True : TBOFExpressPCB.Checked = True
                Case "FreePCB" : DoOFFreePCB.Checked = True : TBOFFreePCB.Checked = True
                Case "Futurenet"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "NetlistPinName" : DoOFFuturenetNetName.Checked = True : TBOFFuturenetNetName.Checked = True
                        Case "NetlistPinNumber" : DoOFFuturenetNetNumber.Checked = True : TBOFFuturenetNetNumber.Checked = True
                        Case "PinlistPinName" : DoOFFuturenetPinName.Checked = True : TBOFFuturenetPinName.Checked = True
                        Case "PinlistPinNumber" : DoOFFuturenetPinNumber.Checked = True : TBOFFuturenetPinNumber.Checked = True
                    End Select
                Case "Fritzing"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "Board" : DoOFFritzingBoard.Checked = True : TBOFFritzingBoard.Checked = True
                        Case "Schematic" : DoOFFritzingSch.Checked = True : TBOFFritzingSch.Checked = True
                    End Select
                Case "gEDA" : DoOFgEDA.Checked = True : TBOFgEDA.Checked = True
                Case "GenericPCB" : DoOFGenericPCB.Checked = True : TBOFGenericPCB.Checked = True
                Case "Intergraph" : DoOFIntergraph.Checked = True : TBOFIntergraph.Checked = True
                Case "JumboCAD" : DoOFJumboCAD.Checked = True : TBOFJumboCAD.Checked = True
                Case "KiCad" : DoOFKiCad.Checked = True : TBOFKiCad.Checked = True
                Case "Layo1PCB" : DoOFLayo1PCB.Checked = True : TBOFLayo1PCB.Checked = True
                Case "McCAD"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "Name" : DoOFMcCADName.Checked = True : TBOFMcCADName.Checked = True
                        Case "Number" : DoOFMcCADNumber.Checked = True : TBOFMcCADNumber.Checked = True
                    End Select
                Case "Mentor"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "Hyphen" : DoOFMentorHyphen.Checked = True : TBOFMentorHyphen.Checked = True
                        Case "Period" : DoOFMentorPeriod.Checked = True : TBOFMentorPeriod.Checked = True
                    End Select
                Case "MM"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "2" : DoOFMM2.Checked = True : TBOFMM2.Checked = True
                        ' These lines use the same TBOFMm spelling as pass 1, so the controls
                        ' checked here are the same ones pass 1 unchecks.
                        Case "Colmo" : DoOFMMColmo.Checked = True : TBOFMmColmo.Checked = True
                        Case "ColmoNEO" : DoOFMMColmoNEO.Checked = True : TBOFMmColmoNEO.Checked = True
                    End Select
                Case "MultiWire" : DoOFMultiWire.Checked = True : TBOFMultiWire.Checked = True
                Case "OrCAD"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "Capture" : DoOFOrCadCapture.Checked = True : TBOFOrCadCapture.Checked = True
                        Case "iscf" : DoOFOrCadiscf.Checked = True : TBOFOrCadiscf.Checked = True
                        Case "MAX" : DoOFOrCadMAX.Checked = True : TBOFOrCadMAX.Checked = True
                        Case "Netlist" : DoOFOrCadNetlist.Checked = True : TBOFOrCadNetlist.Checked = True
                        Case "PCBII" : DoOFOrCadPCBII.Checked = True : TBOFOrCadPCBII.Checked = True
                        Case "Wirelist" : DoOFOrCadWirelist.Checked = True : TBOFOrCadWirelist.Checked = True
                    End Select
                Case "Osmond" : DoOFOsmond.Checked = True : TBOFOsmond.Checked = True
                Case "Pad2Pad" : DoOFPad2Pad.Checked = True : TBOFPad2Pad.Checked = True
                Case "PADS"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "PCB" : DoOFPADSPCB.Checked = True : TBOFPADSPCB.Checked = True
                        Case "Basic" : DoOFPADSPCBBasic.Checked = True : TBOFPADSPCBBasic.Checked = True
                        ' tbOFPADSPCBExtended is checked here and unchecked in pass 1 under the
                        ' same spelling, so the Extended toolbar item follows its menu item.
                        Case "Extended" : DoOFPADSPCBExtended.Checked = True : tbOFPADSPCBExtended.Checked = True
                        Case "2000" : DoOFPADSPCB2000.Checked = True : TBOFPADSPCB2000.Checked = True
                        Case "23" : DoOFPADSPCB23.Checked = True : TBOFPADSPCB23.Checked = True
                        Case "45" : DoOFPADSPCB45.Checked = True : TBOFPADSPCB45.Checked = True
                    End Select
                Case "PCAD"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "ALT" : DoOFPCADALT.Checked = True : TBOFPCADALT.Checked = True
                        Case "ASCII" : DoOFPCADASCII.Checked = True : TBOFPCADASCII.Checked = True
                        Case "NLT" : DoOFPCADNLT.Checked = True : TBOFPCADNLT.Checked = True
                        Case "WRL" : DoOFPCADWRL.Checked = True : TBOFPCADWRL.Checked = True
                    End Select
                Case "PCB123" : DoOFPCB123.Checked = True : TBOFPCB123.Checked = True
                Case "PCBArtist" : DoOFPCBArtist.Checked = True : TBOFPCBArtist.Checked = True
                Case "PCBElegance" : DoOFPCBElegance.Checked = True : TBOFPCBElegance.Checked = True
                Case "PCBInvestigator"
                    Select Case Vars.DBA.SubOutFileFormat
                        ' GenMode "PCBInvestigator" with sub-format "IPC" checks only the
                        ' PCBInvestigatorIPC pair. The top-level CSV pair is not touched.
                        Case "CSV" : DoOFPCBInvestigatorCSV.Checked = True : TBOFPCBInvestigatorCSV.Checked = True
                        Case "IPC" : DoOFPCBInvestigatorIPC.Checked = True : TBOFPCBInvestigatorIPC.Checked = True
                    End Select
                Case "ProCAD"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "Generic" : DoOFProCADGeneric.Checked = True : TBOFProCADGeneric.Checked = True
                        Case "Ratsnest" : DoOFProCADRatsnest.Checked = True : TBOFProCADRatsnest.Checked = True
                        Case "Wirelist" : DoOFProCADWirelist.Checked = True : TBOFProCADWirelist.Checked = True
                    End Select
                Case "ProfiCAD" : DoOFProfiCAD.Checked = True : TBOFProfiCAD.Checked = True
                Case "Protel"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "Long" : DoOFProtelLong.Checked = True : TBOFProtelLong.Checked = True
                        Case "Short" : DoOFProtelShort.Checked = True : TBOFProtelShort.Checked = True
                    End Select
                Case "Pulsonix" : DoOFPulsonix.Checked = True : TBOFPulsonix.Checked = True
                Case "RealPCB" : DoOFRealPCB.Checked = True : TBOFRealPCB.Checked = True
                Case "Redac"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "HEA" : DoOFRedacHEA.Checked = True : TBOFRedacHEA.Checked = True
                        Case "Recal" : DoOFRedacRecal.Checked = True : TBOFRedacRecal.Checked = True
                    End Select
                Case "Scicards"
                    Select Case Vars.DBA.SubOutFileFormat
                        ' "Formatted" checks the ScicardsSpaced pair, the same pair pass 1
                        ' unchecks for that string.
                        Case "Formatted" : DoOFScicardsSpaced.Checked = True : TBOFScicardsSpaced.Checked = True
                        Case "Standard" : DoOFScicardsStandard.Checked = True : TBOFScicardsStandard.Checked = True
                    End Select
                Case "Scripting" : DoOFScripting.Checked = True : TBOFScripting.Checked = True
                Case "Tango"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "Period" : DoOFTangoPeriod.Checked = True : TBOFTangoPeriod.Checked = True
                        Case "Comma" : DoOFTangoComma.Checked = True : TBOFTangoComma.Checked = True
                        Case "Hyphen" : DoOFTangoHyphen.Checked = True : TBOFTangoHyphen.Checked = True
                    End Select
                Case "Target" : DoOFTarget.Checked = True : TBOFTarget.Checked = True
                Case "Telesis" : DoOFTelesis.Checked = True : TBOFTelesis.Checked = True
                Case "TinyCAD"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "xml" : DoOFTinyCADxml.Checked = True : TBOFTinyCADxml.Checked = True
                        ' Worked example: GenMode "TinyCAD" with sub-format "" checks the plain
                        ' TinyCAD pair. On the next call with "xml", pass 1 unchecks that plain
                        ' pair and this Select checks the TinyCADxml pair.
                        Case Else : DoOFTinyCAD.Checked = True : TBOFTinyCAD.Checked = True
                    End Select
                Case "Ultiboard"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "5" : DoOFUltiboard5.Checked = True : TBOFUltiboard5.Checked = True
                        ' "6-10" checks the Ultiboard10 pair. The text is compared as a string,
                        ' not tested as a numeric range, so a sub-format of "7" would check
                        ' nothing.
                        Case "6-10" : DoOFUltiboard10.Checked = True : TBOFUltiboard10.Checked = True
                        Case "11-14" : DoOFUltiboard14.Checked = True : TBOFUltiboard14.Checked = True
                    End Select
                ' Only this case and the Case Else below assign the output-format button image.
                ' Every other format leaves the image as it was before this call.
                Case "Ultimate" : DoOFUltimate.Checked = True : TBOFUltimate.Checked = True : .DoOutputFormat.Image = .IL1.Images.Item("Ultimate")
                ' "Unknown" is matched here like any other listed format. It checks DoOFUnknown
                ' and TBOFUnknown and does not clear the outputs.
                Case "Unknown" : DoOFUnknown.Checked = True : TBOFUnknown.Checked = True
                Case "Vectron" : DoOFVectron.Checked = True : TBOFVectron.Checked = True
                Case "VeeCAD"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "CompPins" : DoOFVeeCADCompPins.Checked = True : TBOFVeeCADCompPins.Checked = True
                        Case "Nodes" : DoOFVeeCADNodes.Checked = True : TBOFVeeCADNodes.Checked = True
                    End Select
                Case "Visula" : DoOFVisula.Checked = True : TBOFVisula.Checked = True
                Case "Vutrax"
                    Select Case Vars.DBA.SubOutFileFormat
                        Case "PinList" : DoOFVutraxPinList.Checked = True : TBOFVutraxPinList.Checked = True
                        Case "RatsNest" : DoOFVutraxRatsNest.Checked = True : TBOFVutraxRatsNest.Checked = True
                    End Select
                Case "WinQcad" : DoOFWinQcad.Checked = True : TBOFWinQcad.Checked = True
                Case "Workview" : DoOFWorkview.Checked = True : TBOFWorkview.Checked = True
                Case "XLDesigner" : DoOFXLDesigner.Checked = True : TBOFXLDesigner.Checked = True
                Case "Xpedition" : DoOFXpedition.Checked = True : TBOFXpedition.Checked = True
                ' For a listed format with a recognised sub-format, or for any TinyCAD sub-format,
                ' this pass checks exactly one pair. For an unrecognised sub-format inside a
                ' listed family, it checks none.
                Case "ZenitPCB" : DoOFZenitPCB.Checked = True : TBOFZenitPCB.Checked = True
                ' This runs when GenMode is empty or names no listed format. If LastOutFormat was
                ' also empty or unlisted, both Case Else branches run and the same fields are
                ' cleared twice. Only this branch puts the "OutputFormat" entry of IL1 back on the
                ' output-format button.
                Case Else
                    ' The image is taken from IL1 by the key "OutputFormat", so the button shows
                    ' that image whenever no listed format is current.
                    .DoOutputFormat.Image = .IL1.Images.Item("OutputFormat")
                    .OutNet.Text = ""
                    .OutPart.Text = ""
                    ' When pass 1 took a listed case and pass 2 lands here, this is the only place
                    ' the outputs are cleared. For example, on switching from "KiCad" to an empty
                    ' GenMode, pass 1 unchecked the KiCad pair and this branch clears the fields
                    ' and disables generation.
                    .DoGenerateWireList.Enabled = False
                    'Now that we have a setting for OutFormat update the lists
                    .XL.RowCount = 0
                    ReDim Vars.DBA.OutXrefParts(0)
            End Select
        End With
        ' This is called after the With block on every path, whether or not a format was matched.
        LabelTabs()
    End Sub

End Module
