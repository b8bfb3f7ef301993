Partial Module Cases

    ''' <summary>
    ''' Gives every format handler the same DBA and WTF through its SetDB and SetWTF calls, as those
    ''' values stand when this runs. A handler missing from this list is given nothing by this
    ''' routine, so a new format needs both a SetDB line and a SetWTF line here. If DBA or WTF is
    ''' later assigned a new value, this has to run again before the handlers are given it.
    ''' </summary>
    Public Function SetDBA() As Boolean

        ' All Classes for Database and Wiring
        ACCEL_F.SetDB(DBA)
        ' Each handler gets its two calls side by side, so it is easy to check that no handler was
        ' given one value without the other.
        ACCEL_F.SetWTF(WTF)
        ' Each handler receives DBA and WTF exactly as they stand, including Nothing; no check is
        ' made here, so any handling of a missing value is up to that handler's SetDB and SetWTF.
        ' The list runs roughly in alphabetical order of handler name, which helps when checking
        ' whether a format is already here, but the order has no effect on what each handler
        ' receives.
        ALGOREX_F.SetDB(DBA)
        ALGOREX_F.SetWTF(WTF)
        ' This handler is spelled ALEGRO_F, while the flags and checkboxes in LoadConfigValues use
        ' Allegro. A text search for one spelling will not find the other, so search for both when
        ' tracing this format.
        ALEGRO_F.SetDB(DBA)
        ALEGRO_F.SetWTF(WTF)
        ALTIUM_F.SetDB(DBA)
        ALTIUM_F.SetWTF(WTF)
        APPLICON_F.SetDB(DBA)
        APPLICON_F.SetWTF(WTF)
        AUTOTRAX_F.SetDB(DBA)
        AUTOTRAX_F.SetWTF(WTF)
        BAE_F.SetDB(DBA)
        BAE_F.SetWTF(WTF)
        BOARDMAKER_F.SetDB(DBA)
        BOARDMAKER_F.SetWTF(WTF)
        BSCH_F.SetDB(DBA)
        BSCH_F.SetWTF(WTF)
        CADINT_F.SetDB(DBA)
        CADINT_F.SetWTF(WTF)
        CADLUS_F.SetDB(DBA)
        CADLUS_F.SetWTF(WTF)
        CADNETIX_F.SetDB(DBA)
        CADNETIX_F.SetWTF(WTF)
        CADSTAR_F.SetDB(DBA)
        CADSTAR_F.SetWTF(WTF)
        CADVANCE_F.SetDB(DBA)
        CADVANCE_F.SetWTF(WTF)
        CALAY_F.SetDB(DBA)
        CALAY_F.SetWTF(WTF)
        CASE_F.SetDB(DBA)
        CASE_F.SetWTF(WTF)
        CIRCAD_F.SetDB(DBA)
        CIRCAD_F.SetWTF(WTF)
        CIRCADIANDESIGNER_F.SetDB(DBA)
        CIRCADIANDESIGNER_F.SetWTF(WTF)
        COMPUTERVISION_F.SetDB(DBA)
        COMPUTERVISION_F.SetWTF(WTF)
        ' CR_F is a single handler even though LoadConfigValues has several CR output boxes. SetDB
        ' and SetWTF carry only DBA and WTF, so which dialect is chosen is not passed to the
        ' handler through this routine.
        CR_F.SetDB(DBA)
        CR_F.SetWTF(WTF)
        CSIEDA5_F.SetDB(DBA)
        CSIEDA5_F.SetWTF(WTF)
        D2CAD_F.SetDB(DBA)
        D2CAD_F.SetWTF(WTF)
        DASH_F.SetDB(DBA)
        DASH_F.SetWTF(WTF)
        DESIGNSPARK_F.SetDB(DBA)
        DESIGNSPARK_F.SetWTF(WTF)
        DKMAGIC_F.SetDB(DBA)
        DKMAGIC_F.SetWTF(WTF)
        ' ALMETEC lacks the _F suffix that the other handlers carry and sits outside the
        ' alphabetical run. A search for handlers by that suffix misses it, yet it gets the same
        ' pair of calls as the rest.
        ALMETEC.SetDB(DBA)
        ALMETEC.SetWTF(WTF)
        DRAFTSMAN_F.SetDB(DBA)
        DRAFTSMAN_F.SetWTF(WTF)
        EAGLE_F.SetDB(DBA)
        EAGLE_F.SetWTF(WTF)
        EASYPC_F.SetDB(DBA)
        EASYPC_F.SetWTF(WTF)
        ECAD_F.SetDB(DBA)
        ECAD_F.SetWTF(WTF)
        EDIF200_F.SetDB(DBA)
        EDIF200_F.SetWTF(WTF)
        EDWIN_F.SetDB(DBA)
        EDWIN_F.SetWTF(WTF)
        EXPRESSPCB_F.SetDB(DBA)
        EXPRESSPCB_F.SetWTF(WTF)
        FREEPCB_F.SetDB(DBA)
        FREEPCB_F.SetWTF(WTF)
        FUTURENET_F.SetDB(DBA)
        FUTURENET_F.SetWTF(WTF)
        FRITZING_F.SetDB(DBA)
        FRITZING_F.SetWTF(WTF)
        GEDA_F.SetDB(DBA)
        GEDA_F.SetWTF(WTF)
        GENERICPCB_F.SetDB(DBA)
        GENERICPCB_F.SetWTF(WTF)
        INTERGRAPH_F.SetDB(DBA)
        INTERGRAPH_F.SetWTF(WTF)
        JUMBOCAD_F.SetDB(DBA)
        JUMBOCAD_F.SetWTF(WTF)
        KICAD_F.SetDB(DBA)
        KICAD_F.SetWTF(WTF)
        LAYO1PCB_F.SetDB(DBA)
        LAYO1PCB_F.SetWTF(WTF)
        MCCAD_F.SetDB(DBA)
        MCCAD_F.SetWTF(WTF)
        MENTOR_F.SetDB(DBA)
        MENTOR_F.SetWTF(WTF)
        MM_F.SetDB(DBA)
        MM_F.SetWTF(WTF)
        MULTIWIRE_F.SetDB(DBA)
        MULTIWIRE_F.SetWTF(WTF)
        ORCAD_F.SetDB(DBA)
        ORCAD_F.SetWTF(WTF)
        OSMOND_F.SetDB(DBA)
        OSMOND_F.SetWTF(WTF)
        PAD2PAD_F.SetDB(DBA)
        PAD2PAD_F.SetWTF(WTF)
        ' The handler is PADS_F, but the matching flags and boxes are named PADSPCB. A search by
        ' one name alone misses the other side of this format.
        PADS_F.SetDB(DBA)
        PADS_F.SetWTF(WTF)
        PCB123_F.SetDB(DBA)
        PCB123_F.SetWTF(WTF)
        PCBARTIST_F.SetDB(DBA)
        PCBARTIST_F.SetWTF(WTF)
        PCBELEGANCE_F.SetDB(DBA)
        PCBELEGANCE_F.SetWTF(WTF)
        PCBINVESTIGATOR_F.SetDB(DBA)
        PCBINVESTIGATOR_F.SetWTF(WTF)
        ' PCAD_F follows the PCB-named handlers instead of coming before them. Don't assume strict
        ' alphabetical order when scanning for a handler or choosing where to add one.
        PCAD_F.SetDB(DBA)
        PCAD_F.SetWTF(WTF)
        PROCAD_F.SetDB(DBA)
        PROCAD_F.SetWTF(WTF)
        PROFICAD_F.SetDB(DBA)
        PROFICAD_F.SetWTF(WTF)
        PROTEL_F.SetDB(DBA)
        PROTEL_F.SetWTF(WTF)
        PULSONIX_F.SetDB(DBA)
        PULSONIX_F.SetWTF(WTF)
        REALPCB_F.SetDB(DBA)
        REALPCB_F.SetWTF(WTF)
        REDAC_F.SetDB(DBA)
        REDAC_F.SetWTF(WTF)
        SCICARDS_F.SetDB(DBA)
        SCICARDS_F.SetWTF(WTF)
        TANGO_F.SetDB(DBA)
        TANGO_F.SetWTF(WTF)
        TARGET_F.SetDB(DBA)
        TARGET_F.SetWTF(WTF)
        TELESIS_F.SetDB(DBA)
        TELESIS_F.SetWTF(WTF)
        TINYCAD_F.SetDB(DBA)
        TINYCAD_F.SetWTF(WTF)
        ' Ultiboard has three output versions on the config screen, but here it is one handler
        ' given the same two values as every other format.
        ULTIBOARD_F.SetDB(DBA)
        ULTIBOARD_F.SetWTF(WTF)
        ULTIMATE_F.SetDB(DBA)
        ULTIMATE_F.SetWTF(WTF)
        ' UNKNOWN_F is set up like the named formats, so the catch-all handler is given the same
        ' DBA and WTF as the rest.
        UNKNOWN_F.SetDB(DBA)
        UNKNOWN_F.SetWTF(WTF)
        ' After the catch-all handler, the list resumes with the remaining named formats from V to
        ' Z. A handler added anywhere in this routine runs in the position where it is written.
        VECTRON_F.SetDB(DBA)
        VECTRON_F.SetWTF(WTF)
        VEECAD_F.SetDB(DBA)
        VEECAD_F.SetWTF(WTF)
        VISULA_F.SetDB(DBA)
        VISULA_F.SetWTF(WTF)
        VUTRAX_F.SetDB(DBA)
        VUTRAX_F.SetWTF(WTF)
        WINQCAD_F.SetDB(DBA)
        WINQCAD_F.SetWTF(WTF)
        WORKVIEW_F.SetDB(DBA)
        WORKVIEW_F.SetWTF(WTF)
        XLDESIGNER_F.SetDB(DBA)
        XLDESIGNER_F.SetWTF(WTF)
        XPEDITION_F.SetDB(DBA)
        XPEDITION_F.SetWTF(WTF)
        ' There is no Try block here, so an exception from any SetDB or SetWTF call leaves the
        ' function at that point. Every handler after the failing one, down to this last one,
        ' keeps whatever it held before. Running SetDBA again after the cause is cleared repeats
        ' all the calls from the top.
        ZENITPCB_F.SetDB(DBA)
        ZENITPCB_F.SetWTF(WTF)

    End Function

    ' Update _Config screen form applicable checkbox states based on 
    ' current in-memory settings
    Public Sub LoadConfigValues()

        ' This copies settings into the checkboxes and nothing else. The Op flags are only read
        ' here, never written. Each assignment overwrites whatever the box showed, so calling this
        ' again throws away any box change that has not yet been turned into a setting.
        With _Config

            ' In Windows Forms, setting Checked raises CheckedChanged only when the value actually
            ' changes. Any handler attached to these boxes therefore runs during this load for
            ' each box that flips, and a box already in the right state raises nothing.
            .InAccel.Checked = OpOpenAccel
            ' The With expression is evaluated once, so every assignment below goes to the same
            ' form object that _Config referred to on entry. Order matters only if a
            ' CheckedChanged handler on one box reads another box. In that case, boxes further
            ' down still show their earlier state while a box above them fires.
            .InAlgorex.Checked = OpOpenAlgorex
            .InAllegro.Checked = OpOpenAllegro
            .InAltium.Checked = OpOpenAltium
            .InApplicon.Checked = OpOpenApplicon
            .InAutoTRAX.Checked = OpOpenAutoTRAX
            .InBAE.Checked = OpOpenBAE
            .InBoardMaker.Checked = OpOpenBoardMaker
            .InBSch.Checked = OpOpenBSch
            .InCADint.Checked = OpOpenCADint
            .InCadlus.Checked = OpOpenCadlus
            .InCadnetix.Checked = OpOpenCadnetix
            .InCADStar.Checked = OpOpenCadStar
            .InCadvance.Checked = OpOpenCadvance
            .InCalay.Checked = OpOpenCalay
            .InCase.Checked = OpOpenCase
            .InCIRCAD.Checked = OpOpenCIRCAD
            .InCirCADianDesigner.Checked = OpOpenCirCADianDesigner
            .InComputerVision.Checked = OpOpenComputerVision
            .InCR.Checked = OpOpenCR
            .InCSiEDA5.Checked = OpOpenCSiEDA5
            ' InCSV has a box and a flag, but SetDBA gives no CSV handler DBA or WTF. InDouglas,
            ' InEEDesigner and InScripting are in the same position, so the box list and the
            ' handler list don't match one to one. Neither list works as a checklist for the
            ' other.
            .InCSV.Checked = OpOpenCSV
            .InD2CAD.Checked = OpOpenD2CAD
            .InDash.Checked = OpOpenDash
            .InDesignSpark.Checked = OpOpenDesignSpark
            .InDKMagic.Checked = OpOpenDKMagic
            .InDouglas.Checked = OpOpenDouglas
            .InDraftsmanEE.Checked = OpOpenDraftsmanEE
            .InEagle.Checked = OpOpenEagle
            .InEasyPC.Checked = OpOpenEasyPC
            .InECAD.Checked = OpOpenECAD
            .InEDIF200.Checked = OpOpenEDIF200
            .InEDWin.Checked = OpOpenEDWin
            .InEEDesigner.Checked = OpOpenEEDesigner
            .InExpressPCB.Checked = OpOpenExpressPCB
            .InFreePCB.Checked = OpOpenFreePCB
            .InFuturenet.Checked = OpOpenFuturenet
            .InFritzing.Checked = OpOpenFritzing
            .IngEDA.Checked = OpOpengEDA
            .InGenericPCB.Checked = OpOpenGenericPCB
            .InIntergraph.Checked = OpOpenIntergraph
            .InJumboCAD.Checked = OpOpenJumboCAD
            .InKiCad.Checked = OpOpenKiCad
            .InLayo1PCB.Checked = OpOpenLayo1PCB
            .InMcCAD.Checked = OpOpenMcCAD
            .InMentor.Checked = OpOpenMentor
            .InMM.Checked = OpOpenMM
            .InMultiWire.Checked = OpOpenMultiWire
            .InOrCAD.Checked = OpOpenOrCAD
            ' From here the input boxes leave alphabetical order, with the PCB-named boxes placed
            ' before Osmond, Pad2Pad and PADSPCB. Each line is an independent assignment, so
            ' reordering changes only the order in which any CheckedChanged handlers run.
            .InPCAD.Checked = OpOpenPCAD
            .InPCB123.Checked = OpOpenPCB123
            .InPCBArtist.Checked = OpOpenPCBArtist
            .InPCBElegance.Checked = OpOpenPCBElegance
            .InPCBInvestigator.Checked = OpOpenPCBInvestigator
            .InOsmond.Checked = OpOpenOsmond
            .InPad2Pad.Checked = OpOpenPad2Pad
            ' PADS has one input box here but six output boxes below. A format's input and output
            ' entries can't be matched by counting lines.
            .InPADSPCB.Checked = OpOpenPADSPCB
            .InProCAD.Checked = OpOpenProCAD
            .InProfiCAD.Checked = OpOpenProfiCAD
            .InProtel.Checked = OpOpenProtel
            .InPulsonix.Checked = OpOpenPulsonix
            .InRealPCB.Checked = OpOpenRealPCB
            .InRedac.Checked = OpOpenRedac
            .InScicards.Checked = OpOpenScicards
            .InScripting.Checked = OpOpenScripting
            ' Visual Basic identifiers ignore case, so the OPOpen spelling names the same
            ' variables that OpOpen would, and the mixed casing in this block has no effect.
            .InTango.Checked = OPOpenTango
            .InTarget.Checked = OPOpenTarget
            .InTelesis.Checked = OPOpenTelesis
            .InTinyCAD.Checked = OPOpenTinyCAD
            .InUltiboard.Checked = OPOpenUltiboard
            .InUltimate.Checked = OPOpenUltimate
            ' InUnknown reads OpOpenUnknown, the only name in this stretch without the OPOpen
            ' spelling. The variable rules are the same either way, and this box gets its value in
            ' the same pass as the named formats.
            .InUnknown.Checked = OpOpenUnknown
            .InVectron.Checked = OPOpenVectron
            .InVeeCAD.Checked = OPOpenVeeCAD
            .InVisula.Checked = OPOpenVisula
            .InVutrax.Checked = OPOpenVutrax
            .InWinQcad.Checked = OPOpenWinQcad
            .InWorkview.Checked = OPOpenWorkview
            .InXlDesigner.Checked = OPOpenXLDesigner
            .InXpedition.Checked = OPOpenXpedition
            .InZenitPCB.Checked = OPOpenZenitPCB

            ' Formats with several output dialects have one flag and one box per dialect. For
            ' example, Allegro has long and short, and CR has seven: 2000, 3000, three 5000 and
            ' two 8000. That is why there are more output boxes than input boxes.
            .OutAccel.Checked = OpOutputAccel
            ' Each output line pairs one box with one flag, named alike after the Out and OpOutput
            ' prefixes. A new dialect therefore needs its own flag, its own box and its own line
            ' here, or the box will keep whatever the designer or an earlier load left in it.
            .OutAlgorex.Checked = OpOutputAlgorex
            .OutAllegroLong.Checked = OpOutputAllegroLong
            .OutAllegroShort.Checked = OpOutputAllegroShort
            .OutAltium.Checked = OpOutputAltium
            .OutAppliconBRAVO.Checked = OpOutputAppliconBRAVO
            .OutAppliconLEAP.Checked = OpOutputAppliconLEAP
            .OutAutoTRAX.Checked = OpOutputAutoTRAX
            ' AutoTRAX has four output boxes: plain, Colon, DEX and EDA. Each is loaded from its
            ' own flag, so any mix of them can show as checked at once.
            .OutAutoTRAXColon.Checked = OpOutputAutoTRAXColon
            .OutAutoTRAXDEX.Checked = OpOutputAutoTRAXDEX
            .OutAutoTRAXEDA.Checked = OpOutputAutoTRAXEDA
            .OutBAE.Checked = OpOutputBAE
            .OutBoardMaker.Checked = OpOutputBoardMaker
            .OutBSch.Checked = OpOutputBSch
            .OutCADintPart.Checked = OpOutputCADintPart
            .OutCADintPkg.Checked = OpOutputCADintPkg
            .OutCadlus.Checked = OpOutputCadlus
            .OutCadnetix.Checked = OpOutputCadnetix
            .OutCadnetixNODES.Checked = OpOutputCadnetixNODES
            .OutCADStarCSP.Checked = OpOutputCadStarCSP
            .OutCADStarHEA.Checked = OpOutputCadStarHEA
            .OutCADStarHEAQ.Checked = OpOutputCadStarHEAQ
            .OutCadvance.Checked = OpOutputCadvance
            .OutCalay90.Checked = OpOutputCalay90
            .OutCalayName.Checked = OpOutputCalayName
            ' OutCalayName_ is a separate box from OutCalayName on the line above and has its own
            ' flag. The two names differ only by the trailing underscore, so check which one you
            ' mean when editing.
            .OutCalayName_.Checked = OpOutputCalayName_
            .OutCalayNumber.Checked = OpOutputCalayNumber
            .OutCase.Checked = OpOutputCase
            .OutCIRCADLay.Checked = OpOutputCIRCADLay
            .OutCIRCADSch.Checked = OpOutputCIRCADSch
            .OutCirCADianDesigner.Checked = OpOutputCirCADianDesigner
            .OutComputerVision.Checked = OpOutputComputerVision
            .OutCR2000.Checked = OpOutputCR2000
            .OutCR3000.Checked = OpOutputCR3000
            .OutCR5000BD.Checked = OpOutputCR5000BD
            .OutCR5000CCF.Checked = OpOutputCR5000CCF
            .OutCR5000ECF.Checked = OpOutputCR5000ECF
            .OutCR8000CCF.Checked = OpOutputCR8000CCF
            .OutCR8000NDF.Checked = OpOutputCR8000NDF
            .OutCSiEDA5.Checked = OpOutputCSiEDA5
            .OutCSV.Checked = OpOutputCSV
            .OutD2CAD.Checked = OpOutputD2CAD
            .OutDash.Checked = OpOutputDash
            .OutDesignSpark.Checked = OpOutputDesignSpark
            .OutDKMagic.Checked = OpOutputDKMagic
            .OutDouglas.Checked = OpOutputDouglas
            .OutDraftsmanEE.Checked = OpOutputDraftsmanEE
            ' Eagle output has three boxes, Net, Wrl and Script, each loaded independently from
            ' its own flag.
            .OutEagleNet.Checked = OpOutputEagleNet
            .OutEagleWrl.Checked = OpOutputEagleWrl
            .OutEagleScript.Checked = OpOutputEagleScript
            .OutEasyPC.Checked = OpOutputEasyPC
            .OutECAD.Checked = OpOutputECAD
            .OutEDIF200.Checked = OpOutputEDIF200
            .OutEDWin.Checked = OpOutputEDWin
            .OutEEDesigner.Checked = OpOutputEEDesigner
            .OutExpressPCB.Checked = OpOutputExpressPCB
            .OutFreePCB.Checked = OpOutputFreePCB
            ' The four Futurenet boxes cover net and pin records, each by name or by number. That
            ' gives four combinations, each with its own flag and box.
            .OutFuturenetNetName.Checked = OpOutputFuturenetNetName
            .OutFuturenetNetNumber.Checked = OpOutputFuturenetNetNumber
            .OutFuturenetPinName.Checked = OpOutputFuturenetPinName
            .OutFuturenetPinNumber.Checked = OpOutputFuturenetPinNumber
            .OutFritzingBoard.Checked = OpOutputFritzingBoard
            .OutFritzingSch.Checked = OpOutputFritzingSch
            .OutgEDA.Checked = OpOutputgEDA
            .OutGenericPCB.Checked = OpOutputGenericPCB
            .OutIntergraph.Checked = OpOutputIntergraph
            .OutJumboCAD.Checked = OpOutputJumboCAD
            .OutKiCad.Checked = OpOutputKiCad
            .OutLayo1PCB.Checked = OpOutputLayo1PCB
            .OutMcCADName.Checked = OpOutputMcCADName
            .OutMcCADNumber.Checked = OpOutputMcCADNumber
            .OutMentorHyphen.Checked = OpOutputMentorHyphen
            .OutMentorPeriod.Checked = OpOutputMentorPeriod
            .OutMM2.Checked = OpOutputMM2
            .OutMMColmo.Checked = OpOutputMMColmo
            .OutMMColmoNEO.Checked = OpOutputMMColmoNEO
            .OutMultiWire.Checked = OpOutputMultiWire
            ' OrCAD has six output boxes: Capture, iscf, MAX, Netlist, PCBII and Wirelist. Each
            ' one is restored separately, with no grouping or mutual exclusion applied here.
            .OutOrCADCapture.Checked = OpOutputOrCADCapture
            .OutOrCADiscf.Checked = OpOutputOrCADiscf
            .OutOrCADMAX.Checked = OpOutputOrCADMAX
            .OutOrCADNetlist.Checked = OpOutputOrCADNetlist
            .OutOrCADPCBII.Checked = OpOutputOrCADPCBII
            .OutOrCADWirelist.Checked = OpOutputOrCADWirelist
            .OutOsmond.Checked = OpOutputOsmond
            .OutPad2Pad.Checked = OpOutputPad2Pad
            ' OutPADSPCB is the plain PADS box. Basic, Extended, 23, 2000 and 45 follow as five
            ' more, each with its own flag.
            .OutPADSPCB.Checked = OpOutputPADSPCB
            .OutPADSPCBBasic.Checked = OpOutputPADSPCBBasic
            .OutPADSPCBExtended.Checked = OpOutputPADSPCBExtended
            .OutPADSPCB23.Checked = OpOutputPADSPCB23
            .OutPADSPCB2000.Checked = OpOutputPADSPCB2000
            .OutPADSPCB45.Checked = OpOutputPADSPCB45
            ' PCAD output has four boxes: ALT, ASCII, NLT and WRL. The lines are in alphabetical
            ' order, but their order has no effect on the result.
            .OutPCADALT.Checked = OpOutputPCADALT
            .OutPCADASCII.Checked = OpOutputPCADASCII
            .OutPCADNLT.Checked = OpOutputPCADNLT
            .OutPCADWRL.Checked = OpOutputPCADWRL
            .OutPCB123.Checked = OpOutputPCB123
            .OutPCBArtist.Checked = OpOutputPCBArtist
            .OutPCBElegance.Checked = OpOutputPCBElegance
            .OutPCBInvestigatorCSV.Checked = OpOutputPCBInvestigatorCSV
            .OutPCBInvestigatorIPC.Checked = OpOutputPCBInvestigatorIPC
            .OutProCADGeneric.Checked = OpOutputProCADGeneric
            .OutProCADRatsnest.Checked = OpOutputProCADRatsnest
            .OutProCADWirelist.Checked = OpOutputProCADWirelist
            .OutProfiCAD.Checked = OpOutputProfiCAD
            .OutProtelShort.Checked = OpOutputProtelShort
            .OutProtelLong.Checked = OpOutputProtelLong
            .OutPulsonix.Checked = OpOutputPulsonix
            .OutRealPCB.Checked = OpOutputRealPCB
            .OutRedacHEA.Checked = OpOutputRedacHEA
            .OutRedacRecal.Checked = OpOutputRedacRecal
            .OutScicardsSpaced.Checked = OpOutputScicardsSpaced
            .OutScicardsStandard.Checked = OpOutputScicardsStandard
            .OutScripting.Checked = OpOutputScripting
            ' The Tango boxes are listed as Period, Comma and Hyphen, not alphabetically. Since
            ' each line only copies one flag into one box, their order affects nothing but the
            ' order of any CheckedChanged events.
            .OutTangoPeriod.Checked = OpOutputTangoPeriod
            .OutTangoComma.Checked = OpOutputTangoComma
            .OutTangoHyphen.Checked = OpOutputTangoHyphen
            .OutTarget.Checked = OpOutputTarget
            .OutTelesis.Checked = OpOutputTelesis
            .OutTinyCAD.Checked = OpOutputTinyCAD
            .OutTinyCADxml.Checked = OpOutputTinyCADxml
            ' Ultiboard output is split by version into 5, 10 and 14. Each version has its own
            ' flag and box.
            .OutUltiboard5.Checked = OpOutputUltiboard5
            .OutUltiboard10.Checked = OpOutputUltiboard10
            .OutUltiboard14.Checked = OpOutputUltiboard14
            .OutUltimate.Checked = OpOutputUltimate
            ' OutUnknown mirrors InUnknown in the input block. Both the catch-all input and output
            ' states are restored on each load, like the named formats.
            .OutUnknown.Checked = OpOutputUnknown
            .OutVectron.Checked = OpOutputVectron
            .OutVeeCADCompPins.Checked = OpOutputVeeCADCompPins
            .OutVeeCADNodes.Checked = OpOutputVeeCADNodes
            .OutVisula.Checked = OpOutputVisula
            .OutVutraxPinList.Checked = OpOutputVutraxPinList
            .OutVutraxRatsNest.Checked = OpOutputVutraxRatsNest
            .OutWinQcad.Checked = OpOutputWinQcad
            .OutWorkview.Checked = OpOutputWorkview
            .OutXLDesigner.Checked = OpOutputXLDesigner
            .OutXpedition.Checked = OpOutputXpedition
            ' ZenitPCB is the last box set. After the With block ends, nothing is saved, validated
            ' or refreshed, so on return the checkbox states are the only thing this routine has
            ' changed.
            .OutZenitPCB.Checked = OpOutputZenitPCB

        End With

    End Sub

End Module
