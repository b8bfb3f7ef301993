Partial Module Cases
    ''' <summary>
    ''' Sets the Visible property of every per-format open and output control on _Main from its
    ''' matching flag. The flags are read only at call time, so this must run again after any flag
    ''' changes or the menus will show stale choices. A control not listed here keeps whatever
    ''' visibility it already had, so a new format's controls need their own lines added here.
    ''' </summary>
    Function UpdateMenuOptions() As Boolean
        ' The With target is evaluated once, and every assignment below goes to that same form
        ' instance. If _Main is Nothing, the first member access throws, and nothing is updated.
        ' An exception partway through leaves the earlier controls updated and the later ones
        ' unchanged.
        With _Main
            ' Each open format drives three controls, C-, Do- and TB-prefixed, from one flag. Keep
            ' the three lines together so that one format can never be half shown.
            .COpenAccel.Visible = OpOpenAccel
            .DoOpenAccel.Visible = OpOpenAccel
            .TBOpenAccel.Visible = OpOpenAccel
            .COpenAlgorex.Visible = OpOpenAlgorex
            .DoOpenAlgorex.Visible = OpOpenAlgorex
            .TBOpenAlgorex.Visible = OpOpenAlgorex
            .COpenAllegro.Visible = OpOpenAllegro
            .DoOpenAllegro.Visible = OpOpenAllegro
            .TBOpenAllegro.Visible = OpOpenAllegro
            .COpenAltium.Visible = OpOpenAltium
            .DoOpenAltium.Visible = OpOpenAltium
            .TBOpenAltium.Visible = OpOpenAltium
            .COpenApplicon.Visible = OpOpenApplicon
            .DoOpenApplicon.Visible = OpOpenApplicon
            .TBOpenApplicon.Visible = OpOpenApplicon
            .COpenAutoTRAX.Visible = OpOpenAutoTRAX
            .DoOpenAutoTRAX.Visible = OpOpenAutoTRAX
            .TBOpenAutoTRAX.Visible = OpOpenAutoTRAX
            .COpenBAE.Visible = OpOpenBAE
            .DoOpenBAE.Visible = OpOpenBAE
            .TBOpenBAE.Visible = OpOpenBAE
            .COpenBoardMaker.Visible = OpOpenBoardMaker
            .DoOpenBoardMaker.Visible = OpOpenBoardMaker
            .TBOpenBoardMaker.Visible = OpOpenBoardMaker
            .COpenBSch.Visible = OpOpenBSch
            .DoOpenBSch.Visible = OpOpenBSch
            .TBOpenBSch.Visible = OpOpenBSch
            .COpenCADint.Visible = OpOpenCADint
            .DoOpenCADint.Visible = OpOpenCADint
            .TBOpenCADint.Visible = OpOpenCADint
            .COpenCadlus.Visible = OpOpenCadlus
            .DoOpenCadlus.Visible = OpOpenCadlus
            .TBOpenCadlus.Visible = OpOpenCadlus
            .COpenCadnetix.Visible = OpOpenCadnetix
            .DoOpenCadnetix.Visible = OpOpenCadnetix
            .TBOpenCadnetix.Visible = OpOpenCadnetix
            .COpenCadStar.Visible = OpOpenCadStar
            .DoOpenCadStar.Visible = OpOpenCadStar
            .TBOpenCadStar.Visible = OpOpenCadStar
            .COpenCadvance.Visible = OpOpenCadvance
            .DoOpenCadvance.Visible = OpOpenCadvance
            .TBOpenCadvance.Visible = OpOpenCadvance
            .COpenCalay.Visible = OpOpenCalay
            .DoOpenCalay.Visible = OpOpenCalay
            .TBOpenCalay.Visible = OpOpenCalay
            .COpenCase.Visible = OpOpenCase
            .DoOpenCase.Visible = OpOpenCase
            .TBOpenCase.Visible = OpOpenCase
            ' The three Case open controls are set from the same OpOpenCase flag on the lines
            ' above as well.
            .COpenCase.Visible = OpOpenCase
            .DoOpenCase.Visible = OpOpenCase
            .TBOpenCase.Visible = OpOpenCase
            .COpenCIRCAD.Visible = OpOpenCIRCAD
            .DoOpenCIRCAD.Visible = OpOpenCIRCAD
            .TBOpenCIRCAD.Visible = OpOpenCIRCAD
            .COpenCirCADianDesigner.Visible = OpOpenCirCADianDesigner
            .DoOpenCirCADianDesigner.Visible = OpOpenCirCADianDesigner
            .TBOpenCirCADianDesigner.Visible = OpOpenCirCADianDesigner
            .COpenComputerVision.Visible = OpOpenComputerVision
            .DoOpenComputerVision.Visible = OpOpenComputerVision
            .TBOpenComputerVision.Visible = OpOpenComputerVision
            .COpenCR.Visible = OpOpenCR
            .DoOpenCR.Visible = OpOpenCR
            .TBOpenCR.Visible = OpOpenCR
            .COpenCSiEDA5.Visible = OpOpenCSiEDA5
            .DoOpenCSiEDA5.Visible = OpOpenCSiEDA5
            .TBOpenCSiEDA5.Visible = OpOpenCSiEDA5
            .COpenCSV.Visible = OpOpenCSV
            .DoOpenCSV.Visible = OpOpenCSV
            .TBOpenCSV.Visible = OpOpenCSV
            .COpenD2CAD.Visible = OpOpenD2CAD
            .DoOpenD2CAD.Visible = OpOpenD2CAD
            .TBOpenD2CAD.Visible = OpOpenD2CAD
            .COpenDash.Visible = OpOpenDash
            .DoOpenDash.Visible = OpOpenDash
            .TBOpenDash.Visible = OpOpenDash
            .COpenDesignSpark.Visible = OpOpenDesignSpark
            .DoOpenDesignSpark.Visible = OpOpenDesignSpark
            .TBOpenDesignSpark.Visible = OpOpenDesignSpark
            .COpenDKMagic.Visible = OpOpenDKMagic
            .DoOpenDKMagic.Visible = OpOpenDKMagic
            .TBOpenDKMagic.Visible = OpOpenDKMagic
            .COpenDouglas.Visible = OpOpenDouglas
            .DoOpenDouglas.Visible = OpOpenDouglas
            .TBOpenDouglas.Visible = OpOpenDouglas
            .COpenDraftsmanEE.Visible = OpOpenDraftsmanEE
            .DoOpenDraftsmanEE.Visible = OpOpenDraftsmanEE
            .TBOpenDraftsmanEE.Visible = OpOpenDraftsmanEE
            .COpenEagle.Visible = OpOpenEagle
            .DoOpenEagle.Visible = OpOpenEagle
            .TBOpenEagle.Visible = OpOpenEagle
            .COpenEasyPC.Visible = OpOpenEasyPC
            .DoOpenEasyPC.Visible = OpOpenEasyPC
            .TBOpenEasyPC.Visible = OpOpenEasyPC
            .COpenECAD.Visible = OpOpenECAD
            .DoOpenECAD.Visible = OpOpenECAD
            .TBOpenECAD.Visible = OpOpenECAD
            .COpenEDIF200.Visible = OpOpenEDIF200
            .DoOpenEDIF200.Visible = OpOpenEDIF200
            .TBOpenEDIF200.Visible = OpOpenEDIF200
            .COpenEDWin.Visible = OpOpenEDWin
            .DoOpenEDWin.Visible = OpOpenEDWin
            .TBOpenEDWin.Visible = OpOpenEDWin
            .COpenEEDesigner.Visible = OpOpenEEDesigner
            .DoOpenEEDesigner.Visible = OpOpenEEDesigner
            .TBOpenEEDesigner.Visible = OpOpenEEDesigner
            .COpenExpressPCB.Visible = OpOpenExpressPCB
            .DoOpenExpressPCB.Visible = OpOpenExpressPCB
            .TBOpenExpressPCB.Visible = OpOpenExpressPCB
            .COpenFreePCB.Visible = OpOpenFreePCB
            .DoOpenFreePCB.Visible = OpOpenFreePCB
            .TBOpenFreePCB.Visible = OpOpenFreePCB
            .COpenFuturenet.Visible = OpOpenFuturenet
            .DoOpenFuturenet.Visible = OpOpenFuturenet
            .TBOpenFuturenet.Visible = OpOpenFuturenet
            .COpenFritzing.Visible = OpOpenFritzing
            .DoOpenFritzing.Visible = OpOpenFritzing
            .TBOpenFritzing.Visible = OpOpenFritzing
            .COpengEDA.Visible = OpOpengEDA
            .DoOpengEDA.Visible = OpOpengEDA
            .TBOpengEDA.Visible = OpOpengEDA
            .COpenGenericPCB.Visible = OpOpenGenericPCB
            .DoOpenGenericPCB.Visible = OpOpenGenericPCB
            .TBOpenGenericPCB.Visible = OpOpenGenericPCB
            .COpenIntergraph.Visible = OpOpenIntergraph
            .DoOpenIntergraph.Visible = OpOpenIntergraph
            .TBOpenIntergraph.Visible = OpOpenIntergraph
            .COpenJumboCAD.Visible = OpOpenJumboCAD
            .DoOpenJumboCAD.Visible = OpOpenJumboCAD
            .TBOpenJumboCAD.Visible = OpOpenJumboCAD
            .COpenKiCad.Visible = OpOpenKiCad
            .DoOpenKiCad.Visible = OpOpenKiCad
            .TBOpenKiCad.Visible = OpOpenKiCad
            .COpenLayo1PCB.Visible = OpOpenLayo1PCB
            .DoOpenLayo1PCB.Visible = OpOpenLayo1PCB
            .TBOpenLayo1PCB.Visible = OpOpenLayo1PCB
            .COpenMcCAD.Visible = OpOpenMcCAD
            .DoOpenMcCAD.Visible = OpOpenMcCAD
            .TBOpenMcCAD.Visible = OpOpenMcCAD
            .COpenMentor.Visible = OpOpenMentor
            .DoOpenMentor.Visible = OpOpenMentor
            .TBOpenMentor.Visible = OpOpenMentor
            .COpenMM.Visible = OpOpenMM
            .DoOpenMM.Visible = OpOpenMM
            .TBOpenMM.Visible = OpOpenMM
            .COpenMultiWire.Visible = OpOpenMultiWire
            .DoOpenMultiWire.Visible = OpOpenMultiWire
            .TBOpenMultiWire.Visible = OpOpenMultiWire
            .COpenOrCAD.Visible = OpOpenOrCAD
            .DoOpenOrCAD.Visible = OpOpenOrCAD
            .TBOpenOrCAD.Visible = OpOpenOrCAD
            .COpenOsmond.Visible = OpOpenOsmond
            .DoOpenOsmond.Visible = OpOpenOsmond
            .TBOpenOsmond.Visible = OpOpenOsmond
            .COpenPad2Pad.Visible = OpOpenPad2Pad
            .DoOpenPad2Pad.Visible = OpOpenPad2Pad
            .TBOpenPad2Pad.Visible = OpOpenPad2Pad
            ' The PADS open controls are named without "PCB", but their flag is OpOpenPADSPCB, so
            ' a search for OpenPADSPCB finds the flag and not these controls. Whether PADS can be
            ' opened is independent of the several OpOutputPADSPCB variants set further down.
            .COpenPADS.Visible = OpOpenPADSPCB
            .DoOpenPADS.Visible = OpOpenPADSPCB
            .TBOpenPADS.Visible = OpOpenPADSPCB
            .COpenPCAD.Visible = OpOpenPCAD
            .DoOpenPCAD.Visible = OpOpenPCAD
            .TBOpenPCAD.Visible = OpOpenPCAD
            .COpenPCB123.Visible = OpOpenPCB123
            .DoOpenPCB123.Visible = OpOpenPCB123
            .TBOpenPCB123.Visible = OpOpenPCB123
            .COpenPCBArtist.Visible = OpOpenPCBArtist
            .DoOpenPCBArtist.Visible = OpOpenPCBArtist
            .TBOpenPCBArtist.Visible = OpOpenPCBArtist
            .COpenPCBElegance.Visible = OpOpenPCBElegance
            .DoOpenPCBElegance.Visible = OpOpenPCBElegance
            .TBOpenPCBElegance.Visible = OpOpenPCBElegance
            .COpenPCBInvestigator.Visible = OpOpenPCBInvestigator
            .DoOpenPCBInvestigator.Visible = OpOpenPCBInvestigator
            .TBOpenPCBInvestigator.Visible = OpOpenPCBInvestigator
            .COpenProCAD.Visible = OpOpenProCAD
            .DoOpenProCAD.Visible = OpOpenProCAD
            .TBOpenProCAD.Visible = OpOpenProCAD
            .COpenProfiCAD.Visible = OpOpenProfiCAD
            .DoOpenProfiCAD.Visible = OpOpenProfiCAD
            .TBOpenProfiCAD.Visible = OpOpenProfiCAD
            .COpenProtel.Visible = OpOpenProtel
            .DoOpenProtel.Visible = OpOpenProtel
            .TBOpenProtel.Visible = OpOpenProtel
            .COpenPulsonix.Visible = OpOpenPulsonix
            .DoOpenPulsonix.Visible = OpOpenPulsonix
            .TBOpenPulsonix.Visible = OpOpenPulsonix
            .COpenRealPCB.Visible = OpOpenRealPCB
            .DoOpenRealPCB.Visible = OpOpenRealPCB
            .TBOpenRealPCB.Visible = OpOpenRealPCB
            .COpenRedac.Visible = OpOpenRedac
            .DoOpenRedac.Visible = OpOpenRedac
            .TBOpenRedac.Visible = OpOpenRedac
            .COpenScicards.Visible = OpOpenScicards
            .DoOpenScicards.Visible = OpOpenScicards
            .TBOpenScicards.Visible = OpOpenScicards
            .COpenScripting.Visible = OpOpenScripting
            .DoOpenScripting.Visible = OpOpenScripting
            .TBOpenScripting.Visible = OpOpenScripting
            ' Visual Basic identifiers are not case-sensitive, so OPOpenTango and OpOpenTango name
            ' the same member. Changing the prefix case here does not create a new flag or
            ' control.
            .COpenTango.Visible = OPOpenTango
            .DoOpenTango.Visible = OPOpenTango
            .TBOpenTango.Visible = OPOpenTango
            .COpenTarget.Visible = OPOpenTarget
            .DoOpenTarget.Visible = OPOpenTarget
            .TBOpenTarget.Visible = OPOpenTarget
            .COpenTelesis.Visible = OPOpenTelesis
            .DoOpenTelesis.Visible = OPOpenTelesis
            .TBOpenTelesis.Visible = OPOpenTelesis
            .COpenTinyCAD.Visible = OPOpenTinyCAD
            .DoOpenTinyCAD.Visible = OPOpenTinyCAD
            .TBOpenTinyCAD.Visible = OPOpenTinyCAD
            .COpenUltiboard.Visible = OPOpenUltiboard
            .DoOpenUltiboard.Visible = OPOpenUltiboard
            .TBOpenUltiboard.Visible = OPOpenUltiboard
            .COpenUltimate.Visible = OPOpenUltimate
            .DoOpenUltimate.Visible = OPOpenUltimate
            .TBOpenUltimate.Visible = OPOpenUltimate
            ' The Unknown format has its own flag like any named format. Turning it off hides this
            ' entry just as it would for any other format.
            .COpenUnknown.Visible = OpOpenUnknown
            .DoOpenUnknown.Visible = OpOpenUnknown
            .TBOpenUnknown.Visible = OpOpenUnknown
            .COpenVectron.Visible = OPOpenVectron
            .DoOpenVectron.Visible = OPOpenVectron
            .TBOpenVectron.Visible = OPOpenVectron
            .COpenVeeCAD.Visible = OPOpenVeeCAD
            .DoOpenVeeCAD.Visible = OPOpenVeeCAD
            .TBOpenVeeCAD.Visible = OPOpenVeeCAD
            .COpenVisula.Visible = OPOpenVisula
            .DoOpenVisula.Visible = OPOpenVisula
            .TBOpenVisula.Visible = OPOpenVisula
            .COpenVutrax.Visible = OPOpenVutrax
            .DoOpenVutrax.Visible = OPOpenVutrax
            .TBOpenVutrax.Visible = OPOpenVutrax
            .COpenWinQcad.Visible = OPOpenWinQcad
            .DoOpenWinQcad.Visible = OPOpenWinQcad
            .TBOpenWinQcad.Visible = OPOpenWinQcad
            .COpenWorkview.Visible = OPOpenWorkview
            .DoOpenWorkview.Visible = OPOpenWorkview
            .TBOpenWorkview.Visible = OPOpenWorkview
            .COpenXLDesigner.Visible = OPOpenXLDesigner
            .DoOpenXLDesigner.Visible = OPOpenXLDesigner
            .TBOpenXLDesigner.Visible = OPOpenXLDesigner
            .COpenXpedition.Visible = OPOpenXpedition
            .DoOpenXpedition.Visible = OPOpenXpedition
            .TBOpenXpedition.Visible = OPOpenXpedition
            .COpenZenitPCB.Visible = OPOpenZenitPCB
            .DoOpenZenitPCB.Visible = OPOpenZenitPCB
            .TBOpenZenitPCB.Visible = OPOpenZenitPCB
            ' From here on, each output format has only two controls, Do- and TB-prefixed, and no
            ' C-prefixed one. Output flags are separate from open flags, so enabling a format for
            ' opening shows none of these.
            .DoOFAccel.Visible = OpOutputAccel
            .TBOFAccel.Visible = OpOutputAccel
            .DoOFAlgorex.Visible = OpOutputAlgorex
            .TBOFAlgorex.Visible = OpOutputAlgorex
            ' One format can have several output variants, each with its own flag, for example
            ' Allegro long and short. Hiding one variant leaves the others visible, so all of a
            ' format's output entries disappear only when every variant flag is off.
            .DoOFAllegroLong.Visible = OpOutputAllegroLong
            .TBOFAllegroLong.Visible = OpOutputAllegroLong
            .DoOFAllegroShort.Visible = OpOutputAllegroShort
            .TBOFAllegroShort.Visible = OpOutputAllegroShort
            .DoOFAltium.Visible = OpOutputAltium
            .TBOFAltium.Visible = OpOutputAltium
            .DoOFAppliconBRAVO.Visible = OpOutputAppliconBRAVO
            .TBOFAppliconBRAVO.Visible = OpOutputAppliconBRAVO
            .DoOFAppliconLEAP.Visible = OpOutputAppliconLEAP
            .TBOFAppliconLEAP.Visible = OpOutputAppliconLEAP
            .DoOFAutoTRAX.Visible = OpOutputAutoTRAX
            .TBOFAutoTRAX.Visible = OpOutputAutoTRAX
            ' The four AutoTRAX output variants are each set from a separate flag, while AutoTRAX
            ' has only one open flag above.
            .DoOFAutoTRAXColon.Visible = OpOutputAutoTRAXColon
            .TBOFAutoTRAXColon.Visible = OpOutputAutoTRAXColon
            .DoOFAutoTRAXDEX.Visible = OpOutputAutoTRAXDEX
            .TBOFAutoTRAXDEX.Visible = OpOutputAutoTRAXDEX
            .DoOFAutoTRAXEDA.Visible = OpOutputAutoTRAXEDA
            .TBOFAutoTRAXEDA.Visible = OpOutputAutoTRAXEDA
            .DoOFBAE.Visible = OpOutputBAE
            .TBOFBAE.Visible = OpOutputBAE
            .DoOFBoardMaker.Visible = OpOutputBoardMaker
            .TBOFBoardMaker.Visible = OpOutputBoardMaker
            .DoOFBSch.Visible = OpOutputBSch
            .TBOFBSch.Visible = OpOutputBSch
            .DoOFCADintPart.Visible = OpOutputCADintPart
            .TBOFCADintPart.Visible = OpOutputCADintPart
            .DoOFCADintPkg.Visible = OpOutputCADintPkg
            .TBOFCADintPkg.Visible = OpOutputCADintPkg
            .DoOFCadlus.Visible = OpOutputCadlus
            .TBOFCadlus.Visible = OpOutputCadlus
            .DoOFCadnetix.Visible = OpOutputCadnetix
            .TBOFCadnetix.Visible = OpOutputCadnetix
            .DoOFCadnetixNODES.Visible = OpOutputCadnetixNODES
            .TBOFCadnetixNODES.Visible = OpOutputCadnetixNODES
            .DoOFCadStarCSP.Visible = OpOutputCadStarCSP
            .TBOFCadStarCSP.Visible = OpOutputCadStarCSP
            .DoOFCadStarHEA.Visible = OpOutputCadStarHEA
            .TBOFCadStarHEA.Visible = OpOutputCadStarHEA
            .DoOFCadStarHEAQ.Visible = OpOutputCadStarHEAQ
            .TBOFCadStarHEAQ.Visible = OpOutputCadStarHEAQ
            .DoOFCadvance.Visible = OpOutputCadvance
            .TBOFCadvance.Visible = OpOutputCadvance
            .DoOFCalay90.Visible = OpOutputCalay90
            .TBOFCalay90.Visible = OpOutputCalay90
            .DoOFCalayName.Visible = OpOutputCalayName
            .TBOFCalayName.Visible = OpOutputCalayName
            ' CalayName_ differs from CalayName only by its trailing underscore. These are
            ' distinct identifiers with separate flags, so both pairs must be kept.
            .DoOFCalayName_.Visible = OpOutputCalayName_
            .TBOFCalayName_.Visible = OpOutputCalayName_
            .DoOFCalayNumber.Visible = OpOutputCalayNumber
            .TBOFCalayNumber.Visible = OpOutputCalayNumber
            .DoOFCase.Visible = OpOutputCase
            .TBOFCase.Visible = OpOutputCase
            .DoOFCIRCADLay.Visible = OpOutputCIRCADLay
            .TBOFCIRCADLay.Visible = OpOutputCIRCADLay
            .DoOFCIRCADSch.Visible = OpOutputCIRCADSch
            .TBOFCIRCADSch.Visible = OpOutputCIRCADSch
            .DoOFCirCADianDesigner.Visible = OpOutputCirCADianDesigner
            .TBOFCirCADianDesigner.Visible = OpOutputCirCADianDesigner
            .DoOFComputerVision.Visible = OpOutputComputerVision
            .TBOFComputerVision.Visible = OpOutputComputerVision
            ' The CR output variants, 2000 through 8000 and their file kinds, map to seven
            ' separate flags, against the single OpOpenCR flag used for opening.
            .DoOFCR2000.Visible = OpOutputCR2000
            .TBOFCR2000.Visible = OpOutputCR2000
            .DoOFCR3000.Visible = OpOutputCR3000
            .TBOFCR3000.Visible = OpOutputCR3000
            .DoOFCR5000BD.Visible = OpOutputCR5000BD
            .TBOFCR5000BD.Visible = OpOutputCR5000BD
            .DoOFCR5000CCF.Visible = OpOutputCR5000CCF
            .TBOFCR5000CCF.Visible = OpOutputCR5000CCF
            .DoOFCR5000ECF.Visible = OpOutputCR5000ECF
            .TBOFCR5000ECF.Visible = OpOutputCR5000ECF
            .DoOFCR8000CCF.Visible = OpOutputCR8000CCF
            .TBOFCR8000CCF.Visible = OpOutputCR8000CCF
            .DoOFCR8000NDF.Visible = OpOutputCR8000NDF
            .TBOFCR8000NDF.Visible = OpOutputCR8000NDF
            .DoOFCSiEDA5.Visible = OpOutputCSiEDA5
            .TBOFCSiEDA5.Visible = OpOutputCSiEDA5
            .DoOFCSV.Visible = OpOutputCSV
            .TBOFCSV.Visible = OpOutputCSV
            .DoOFD2CAD.Visible = OpOutputD2CAD
            .TBOFD2CAD.Visible = OpOutputD2CAD
            .DoOFDash.Visible = OpOutputDash
            .TBOFDash.Visible = OpOutputDash
            .DoOFDesignSpark.Visible = OpOutputDesignSpark
            .TBOFDesignSpark.Visible = OpOutputDesignSpark
            .DoOFDKMagic.Visible = OpOutputDKMagic
            .TBOFDKMagic.Visible = OpOutputDKMagic
            .DoOFDouglas.Visible = OpOutputDouglas
            .TBOFDouglas.Visible = OpOutputDouglas
            .DoOFDraftsmanEE.Visible = OpOutputDraftsmanEE
            .TBOFDraftsmanEE.Visible = OpOutputDraftsmanEE
            .DoOFEagleNet.Visible = OpOutputEagleNet
            .TBOFEagleNet.Visible = OpOutputEagleNet
            .DoOFEagleWrl.Visible = OpOutputEagleWrl
            .TBOFEagleWrl.Visible = OpOutputEagleWrl
            .DoOFEagleScript.Visible = OpOutputEagleScript
            .TBOFEagleScript.Visible = OpOutputEagleScript
            .DoOFEasyPC.Visible = OpOutputEasyPC
            .TBOFEasyPC.Visible = OpOutputEasyPC
            .DoOFECAD.Visible = OpOutputECAD
            .TBOFECAD.Visible = OpOutputECAD
            .DoOFEDIF200.Visible = OpOutputEDIF200
            .TBOFEDIF200.Visible = OpOutputEDIF200
            .DoOFEDWin.Visible = OpOutputEDWin
            .TBOFEDWin.Visible = OpOutputEDWin
            .DoOFEEDesigner.Visible = OpOutputEEDesigner
            .TBOFEEDesigner.Visible = OpOutputEEDesigner
            .DoOFExpressPCB.Visible = OpOutputExpressPCB
            .TBOFExpressPCB.Visible = OpOutputExpressPCB
            .DoOFFreePCB.Visible = OpOutputFreePCB
            .TBOFFreePCB.Visible = OpOutputFreePCB
            ' The four Futurenet variants, net name or number and pin name or number, are shown or
            ' hidden independently of one another.
            .DoOFFuturenetNetName.Visible = OpOutputFuturenetNetName
            .TBOFFuturenetNetName.Visible = OpOutputFuturenetNetName
            .DoOFFuturenetNetNumber.Visible = OpOutputFuturenetNetNumber
            .TBOFFuturenetNetNumber.Visible = OpOutputFuturenetNetNumber
            .DoOFFuturenetPinName.Visible = OpOutputFuturenetPinName
            .TBOFFuturenetPinName.Visible = OpOutputFuturenetPinName
            .DoOFFuturenetPinNumber.Visible = OpOutputFuturenetPinNumber
            .TBOFFuturenetPinNumber.Visible = OpOutputFuturenetPinNumber
            .DoOFFritzingBoard.Visible = OpOutputFritzingBoard
            .TBOFFritzingBoard.Visible = OpOutputFritzingBoard
            .DoOFFritzingSch.Visible = OpOutputFritzingSch
            .TBOFFritzingSch.Visible = OpOutputFritzingSch
            .DoOFgEDA.Visible = OpOutputgEDA
            .TBOFgEDA.Visible = OpOutputgEDA
            .DoOFGenericPCB.Visible = OpOutputGenericPCB
            .TBOFGenericPCB.Visible = OpOutputGenericPCB
            .DoOFIntergraph.Visible = OpOutputIntergraph
            .TBOFIntergraph.Visible = OpOutputIntergraph
            .DoOFJumboCAD.Visible = OpOutputJumboCAD
            .TBOFJumboCAD.Visible = OpOutputJumboCAD
            .DoOFKiCad.Visible = OpOutputKiCad
            .TBOFKiCad.Visible = OpOutputKiCad
            .DoOFLayo1PCB.Visible = OpOutputLayo1PCB
            .TBOFLayo1PCB.Visible = OpOutputLayo1PCB
            .DoOFMcCADName.Visible = OpOutputMcCADName
            .TBOFMcCADName.Visible = OpOutputMcCADName
            .DoOFMcCADNumber.Visible = OpOutputMcCADNumber
            .TBOFMcCADNumber.Visible = OpOutputMcCADNumber
            .DoOFMentorHyphen.Visible = OpOutputMentorHyphen
            .TBOFMentorHyphen.Visible = OpOutputMentorHyphen
            .DoOFMentorPeriod.Visible = OpOutputMentorPeriod
            .TBOFMentorPeriod.Visible = OpOutputMentorPeriod
            .DoOFMM2.Visible = OpOutputMM2
            .TBOFMM2.Visible = OpOutputMM2
            .DoOFMMColmo.Visible = OpOutputMMColmo
            ' TBOFMmColmo is the same member as TBOFMMColmo would be, because names are matched
            ' without regard to case. The same holds for TBOFMmColmoNEO below.
            .TBOFMmColmo.Visible = OpOutputMMColmo
            .DoOFMMColmoNEO.Visible = OpOutputMMColmoNEO
            .TBOFMmColmoNEO.Visible = OpOutputMMColmoNEO
            .DoOFMultiWire.Visible = OpOutputMultiWire
            .TBOFMultiWire.Visible = OpOutputMultiWire
            ' Six OrCAD output variants follow, each with its own flag. The open side has only the
            ' single OpOpenOrCAD flag.
            .DoOFOrCadCapture.Visible = OpOutputOrCADCapture
            .TBOFOrCadCapture.Visible = OpOutputOrCADCapture
            .DoOFOrCadiscf.Visible = OpOutputOrCADiscf
            .TBOFOrCadiscf.Visible = OpOutputOrCADiscf
            .DoOFOrCadMAX.Visible = OpOutputOrCADMAX
            .TBOFOrCadMAX.Visible = OpOutputOrCADMAX
            .DoOFOrCadNetlist.Visible = OpOutputOrCADNetlist
            .TBOFOrCadNetlist.Visible = OpOutputOrCADNetlist
            .DoOFOrCadPCBII.Visible = OpOutputOrCADPCBII
            .TBOFOrCadPCBII.Visible = OpOutputOrCADPCBII
            .DoOFOrCadWirelist.Visible = OpOutputOrCADWirelist
            .TBOFOrCadWirelist.Visible = OpOutputOrCADWirelist
            .DoOFOsmond.Visible = OpOutputOsmond
            .TBOFOsmond.Visible = OpOutputOsmond
            .DoOFPad2Pad.Visible = OpOutputPad2Pad
            .TBOFPad2Pad.Visible = OpOutputPad2Pad
            ' OpOutputPADSPCB controls a general PADS entry of its own, apart from the Basic,
            ' Extended and numbered variants that follow. Each of these has a separate flag.
            .DoOFPADSPCB.Visible = OpOutputPADSPCB
            .TBOFPADSPCB.Visible = OpOutputPADSPCB
            .DoOFPADSPCBBasic.Visible = OpOutputPADSPCBBasic
            .TBOFPADSPCBBasic.Visible = OpOutputPADSPCBBasic
            .DoOFPADSPCBExtended.Visible = OpOutputPADSPCBExtended
            ' The lowercase tbOF prefix refers to the same kind of TB control as the other lines,
            ' since identifier case is ignored.
            .tbOFPADSPCBExtended.Visible = OpOutputPADSPCBExtended
            .DoOFPADSPCB2000.Visible = OpOutputPADSPCB2000
            .TBOFPADSPCB2000.Visible = OpOutputPADSPCB2000
            .DoOFPADSPCB23.Visible = OpOutputPADSPCB23
            .TBOFPADSPCB23.Visible = OpOutputPADSPCB23
            .DoOFPADSPCB45.Visible = OpOutputPADSPCB45
            .TBOFPADSPCB45.Visible = OpOutputPADSPCB45
            ' The four P-CAD output variants are each driven by a separate flag.
            .DoOFPCADALT.Visible = OpOutputPCADALT
            .TBOFPCADALT.Visible = OpOutputPCADALT
            .DoOFPCADASCII.Visible = OpOutputPCADASCII
            .TBOFPCADASCII.Visible = OpOutputPCADASCII
            .DoOFPCADNLT.Visible = OpOutputPCADNLT
            .TBOFPCADNLT.Visible = OpOutputPCADNLT
            .DoOFPCADWRL.Visible = OpOutputPCADWRL
            .TBOFPCADWRL.Visible = OpOutputPCADWRL
            .DoOFPCB123.Visible = OpOutputPCB123
            .TBOFPCB123.Visible = OpOutputPCB123
            .DoOFPCBArtist.Visible = OpOutputPCBArtist
            .TBOFPCBArtist.Visible = OpOutputPCBArtist
            .DoOFPCBElegance.Visible = OpOutputPCBElegance
            .TBOFPCBElegance.Visible = OpOutputPCBElegance
            ' PCB Investigator has two output variants, CSV and IPC, with independent flags but a
            ' single open flag.
            .DoOFPCBInvestigatorCSV.Visible = OpOutputPCBInvestigatorCSV
            .TBOFPCBInvestigatorCSV.Visible = OpOutputPCBInvestigatorCSV
            .DoOFPCBInvestigatorIPC.Visible = OpOutputPCBInvestigatorIPC
            .TBOFPCBInvestigatorIPC.Visible = OpOutputPCBInvestigatorIPC
            .DoOFProCADGeneric.Visible = OpOutputProCADGeneric
            .TBOFProCADGeneric.Visible = OpOutputProCADGeneric
            .DoOFProCADRatsnest.Visible = OpOutputProCADRatsnest
            .TBOFProCADRatsnest.Visible = OpOutputProCADRatsnest
            .DoOFProCADWirelist.Visible = OpOutputProCADWirelist
            .TBOFProCADWirelist.Visible = OpOutputProCADWirelist
            .DoOFProfiCAD.Visible = OpOutputProfiCAD
            .TBOFProfiCAD.Visible = OpOutputProfiCAD
            .DoOFProtelLong.Visible = OpOutputProtelLong
            .TBOFProtelLong.Visible = OpOutputProtelLong
            .DoOFProtelShort.Visible = OpOutputProtelShort
            .TBOFProtelShort.Visible = OpOutputProtelShort
            .DoOFPulsonix.Visible = OpOutputPulsonix
            .TBOFPulsonix.Visible = OpOutputPulsonix
            .DoOFRealPCB.Visible = OpOutputRealPCB
            .TBOFRealPCB.Visible = OpOutputRealPCB
            .DoOFRedacHEA.Visible = OpOutputRedacHEA
            .TBOFRedacHEA.Visible = OpOutputRedacHEA
            .DoOFRedacRecal.Visible = OpOutputRedacRecal
            .TBOFRedacRecal.Visible = OpOutputRedacRecal
            .DoOFScicardsSpaced.Visible = OpOutputScicardsSpaced
            .TBOFScicardsSpaced.Visible = OpOutputScicardsSpaced
            .DoOFScicardsStandard.Visible = OpOutputScicardsStandard
            .TBOFScicardsStandard.Visible = OpOutputScicardsStandard
            .DoOFScripting.Visible = OpOutputScripting
            .TBOFScripting.Visible = OpOutputScripting
            ' The three Tango variants differ in name only by separator: Period, Comma and Hyphen.
            ' Each is shown or hidden on its own.
            .DoOFTangoPeriod.Visible = OpOutputTangoPeriod
            .TBOFTangoPeriod.Visible = OpOutputTangoPeriod
            .DoOFTangoComma.Visible = OpOutputTangoComma
            .TBOFTangoComma.Visible = OpOutputTangoComma
            .DoOFTangoHyphen.Visible = OpOutputTangoHyphen
            .TBOFTangoHyphen.Visible = OpOutputTangoHyphen
            .DoOFTarget.Visible = OpOutputTarget
            .TBOFTarget.Visible = OpOutputTarget
            .DoOFTelesis.Visible = OpOutputTelesis
            .TBOFTelesis.Visible = OpOutputTelesis
            .DoOFTinyCAD.Visible = OpOutputTinyCAD
            .TBOFTinyCAD.Visible = OpOutputTinyCAD
            .DoOFTinyCADxml.Visible = OpOutputTinyCADxml
            .TBOFTinyCADxml.Visible = OpOutputTinyCADxml
            ' The Ultiboard outputs are split by number into three independent entries. Hiding one
            ' leaves the others unchanged.
            .DoOFUltiboard5.Visible = OpOutputUltiboard5
            .TBOFUltiboard5.Visible = OpOutputUltiboard5
            .DoOFUltiboard10.Visible = OpOutputUltiboard10
            .TBOFUltiboard10.Visible = OpOutputUltiboard10
            .DoOFUltiboard14.Visible = OpOutputUltiboard14
            .TBOFUltiboard14.Visible = OpOutputUltiboard14
            .DoOFUltimate.Visible = OpOutputUltimate
            .TBOFUltimate.Visible = OpOutputUltimate
            .DoOFUnknown.Visible = OpOutputUnknown
            .TBOFUnknown.Visible = OpOutputUnknown
            .DoOFVectron.Visible = OpOutputVectron
            .TBOFVectron.Visible = OpOutputVectron
            ' The two VeeCAD output variants, CompPins and Nodes, are controlled separately, while
            ' VeeCAD opening uses only OPOpenVeeCAD.
            .DoOFVeeCADCompPins.Visible = OpOutputVeeCADCompPins
            .TBOFVeeCADCompPins.Visible = OpOutputVeeCADCompPins
            .DoOFVeeCADNodes.Visible = OpOutputVeeCADNodes
            .TBOFVeeCADNodes.Visible = OpOutputVeeCADNodes
            .DoOFVisula.Visible = OpOutputVisula
            .TBOFVisula.Visible = OpOutputVisula
            ' The two Vutrax outputs, PinList and RatsNest, each follow their own flag.
            .DoOFVutraxPinList.Visible = OpOutputVutraxPinList
            .TBOFVutraxPinList.Visible = OpOutputVutraxPinList
            .DoOFVutraxRatsNest.Visible = OpOutputVutraxRatsNest
            .TBOFVutraxRatsNest.Visible = OpOutputVutraxRatsNest
            .DoOFWinQcad.Visible = OpOutputWinQcad
            .TBOFWinQcad.Visible = OpOutputWinQcad
            .DoOFWorkview.Visible = OpOutputWorkview
            .TBOFWorkview.Visible = OpOutputWorkview
            .DoOFXLDesigner.Visible = OpOutputXLDesigner
            .TBOFXLDesigner.Visible = OpOutputXLDesigner
            .DoOFXpedition.Visible = OpOutputXpedition
            .TBOFXpedition.Visible = OpOutputXpedition
            .DoOFZenitPCB.Visible = OpOutputZenitPCB
            .TBOFZenitPCB.Visible = OpOutputZenitPCB
        End With
    End Function
End Module
