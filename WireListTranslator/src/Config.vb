' Lets the user turn input and output options on or off with one check box each, and shows a table
' of default entries from DBA.DefValues. On load it calls LoadConfigValues, aligns TB2 with TB1,
' fills the defaults grid and restores the last saved window position. Select All and Unselect All
' change only the check boxes on the side chosen in SST. Nothing reaches the shared OpOpen* and
' OpOutput* flags until OK runs UpdateConfigValues, so Cancel leaves them unwritten. Every close
' records the window position for the next opening, and AllignAll arranges both panels' check
' boxes alphabetically in columns ten boxes tall.
Partial Public Class Config
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The In* check boxes each pair with one OpOpen* flag. UpdateConfigValues copies Checked into
    ''' that flag on OK, and CheckAll sets the boxes in bulk when SST's first entry is selected.
    ''' </summary>
    Friend WithEvents InDKMagic As System.Windows.Forms.CheckBox
    Friend WithEvents InDesignSpark As System.Windows.Forms.CheckBox
    Friend WithEvents InEasyPC As System.Windows.Forms.CheckBox
    Friend WithEvents InEagle As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Holds the Out* check boxes. AllignAll takes every CheckBox directly inside it, sorts them by
    ''' caption and positions them, so a new box is laid out automatically. A box nested in another
    ''' container within the panel is not picked up. Each box still needs its own line in
    ''' UpdateConfigValues and CheckAll, because those list every box by name.
    ''' </summary>
    Friend WithEvents OutConfig As System.Windows.Forms.Panel

    ''' <summary>
    ''' Runs on every close, whether by OK, Cancel or the window's close box. It stores the form's
    ''' screen position in ConfigTop and ConfigLeft, which Config_Load reads back the next time the
    ''' dialog is loaded.
    ''' </summary>
    Private Sub Config_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ConfigTop = Top
        ConfigLeft = Left

    End Sub


    Private Sub Config_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Setting Left to -1000 places T well outside the form's visible area while it stays on
        ' the form.
        T.Left = -1000
        LoadConfigValues()
        ' TB2 gets TB1's exact position, so the two occupy one spot. UpdateTB runs right after
        ' this alignment, and SST_SelectedIndexChanged calls it again on each selection change.
        TB2.Top = TB1.Top
        TB2.Left = TB1.Left
        UpdateTB()
        LoadDefaultsTable()

        ' A saved coordinate of zero counts as nothing saved: if either value is 0, the designer's
        ' start position is kept. Example: ConfigTop = 0 and ConfigLeft = 250 keep the default,
        ' while 120 and 250 move the form to top 120, left 250.
        If ConfigTop = 0 Or ConfigLeft = 0 Then
        Else
            Top = ConfigTop
            Left = ConfigLeft
        End If

    End Sub

    ''' <summary>
    ''' Fills the DefaultList grid from DBA.DefValues, one row per entry, across eight columns in a
    ''' fixed order: Format, Part, Package, Library, Value, Type, Direction and Device. The element
    ''' at index UBound is left out, because RowCount is UBound rather than UBound + 1.
    ''' </summary>
    Public Sub LoadDefaultsTable()

        ' The grid is sized before it is filled, so every Rows(i) written below exists. Example:
        ' if DefValues runs from index 0 to 4, RowCount becomes 4 and rows 0 to 3 receive entries
        ' 0 to 3; entry 4 is not displayed.
        DefaultList.RowCount = UBound(DBA.DefValues)

        For i As Integer = 0 To UBound(DBA.DefValues) - 1
            ' Cells are addressed by index, so these numbers must match the grid's column order.
            ' If the columns were reordered, values would appear under the wrong headers.
            DefaultList.Rows(i).Cells(0).Value = DBA.DefValues(i).Format
            DefaultList.Rows(i).Cells(1).Value = DBA.DefValues(i).Part
            DefaultList.Rows(i).Cells(2).Value = DBA.DefValues(i).Package
            DefaultList.Rows(i).Cells(3).Value = DBA.DefValues(i).Library
            DefaultList.Rows(i).Cells(4).Value = DBA.DefValues(i).Value
            DefaultList.Rows(i).Cells(5).Value = DBA.DefValues(i).Type
            DefaultList.Rows(i).Cells(6).Value = DBA.DefValues(i).Direction
            DefaultList.Rows(i).Cells(7).Value = DBA.DefValues(i).Device
        Next

    End Sub

    ''' <summary>
    ''' Commits the dialog by copying each check box's Checked state into its shared flag: input
    ''' boxes go to OpOpen* and output boxes to OpOutput*. It is called only from OK_Button_Click.
    ''' Changes made in the dialog, including Select All, therefore never reach the flags if the
    ''' user cancels.
    ''' </summary>
    Private Sub UpdateConfigValues()

        OpOpenAccel = InAccel.Checked
        OpOpenAlgorex = InAlgorex.Checked
        OpOpenAllegro = InAllegro.Checked
        OpOpenAltium = InAltium.Checked
        OpOpenApplicon = InApplicon.Checked
        OpOpenAutoTRAX = InAutoTRAX.Checked
        OpOpenBAE = InBAE.Checked
        OpOpenBoardMaker = InBoardMaker.Checked
        OpOpenBSch = InBSch.Checked
        OpOpenCADint = InCADint.Checked
        OpOpenCadlus = InCadlus.Checked
        OpOpenCadnetix = InCadnetix.Checked
        OpOpenCadStar = InCADStar.Checked
        OpOpenCadvance = InCadvance.Checked
        OpOpenCalay = InCalay.Checked
        OpOpenCase = InCase.Checked
        OpOpenCIRCAD = InCIRCAD.Checked
        OpOpenCirCADianDesigner = InCirCADianDesigner.Checked
        OpOpenComputerVision = InComputerVision.Checked
        OpOpenCR = InCR.Checked
        OpOpenCSiEDA5 = InCSiEDA5.Checked
        OpOpenCSV = InCSV.Checked
        OpOpenD2CAD = InD2CAD.Checked
        OpOpenDash = InDash.Checked
        OpOpenDesignSpark = InDesignSpark.Checked
        OpOpenDKMagic = InDKMagic.Checked
        OpOpenDouglas = InDouglas.Checked
        OpOpenDraftsmanEE = InDraftsmanEE.Checked
        OpOpenEagle = InEagle.Checked
        OpOpenEasyPC = InEasyPC.Checked
        OpOpenECAD = InECAD.Checked
        OpOpenEDIF200 = InEDIF200.Checked
        OpOpenEDWin = InEDWin.Checked
        OpOpenEEDesigner = InEEDesigner.Checked
        OpOpenExpressPCB = InExpressPCB.Checked
        OpOpenFreePCB = InFreePCB.Checked
        OpOpenFritzing = InFritzing.Checked
        OpOpenFuturenet = InFuturenet.Checked
        OpOpengEDA = IngEDA.Checked
        OpOpenGenericPCB = InGenericPCB.Checked
        OpOpenIntergraph = InIntergraph.Checked
        OpOpenJumboCAD = InJumboCAD.Checked
        OpOpenKiCad = InKiCad.Checked
        OpOpenLayo1PCB = InLayo1PCB.Checked
        OpOpenMcCAD = InMcCAD.Checked
        OpOpenMentor = InMentor.Checked
        OpOpenMM = InMM.Checked
        OpOpenMultiWire = InMultiWire.Checked
        OpOpenOrCAD = InOrCAD.Checked
        OpOpenOsmond = InOsmond.Checked
        OpOpenPad2Pad = InPad2Pad.Checked
        OpOpenPADSPCB = InPADSPCB.Checked
        OpOpenPCAD = InPCAD.Checked
        OpOpenPCB123 = InPCB123.Checked
        OpOpenPCBArtist = InPCBArtist.Checked
        OpOpenPCBElegance = InPCBElegance.Checked
        OpOpenPCBInvestigator = InPCBInvestigator.Checked
        OpOpenProCAD = InProCAD.Checked
        OpOpenProfiCAD = InProfiCAD.Checked
        OpOpenProtel = InProtel.Checked
        OpOpenPulsonix = InPulsonix.Checked
        OpOpenRealPCB = InRealPCB.Checked
        OpOpenRedac = InRedac.Checked
        OpOpenScicards = InScicards.Checked
        OpOpenScripting = InScripting.Checked
        OPOpenTango = InTango.Checked
        OPOpenTarget = InTarget.Checked
        OPOpenTelesis = InTelesis.Checked
        OPOpenTinyCAD = InTinyCAD.Checked
        OPOpenUltiboard = InUltiboard.Checked
        OPOpenUltimate = InUltimate.Checked
        OpOpenUnknown = InUnknown.Checked
        OPOpenVectron = InVectron.Checked
        OPOpenVeeCAD = InVeeCAD.Checked
        OPOpenVisula = InVisula.Checked
        OPOpenVutrax = InVutrax.Checked
        OPOpenWinQcad = InWinQcad.Checked
        OPOpenWorkview = InWorkview.Checked
        OPOpenXLDesigner = InXlDesigner.Checked
        OPOpenXpedition = InXpedition.Checked
        OPOpenZenitPCB = InZenitPCB.Checked

        ' Output boxes do not map one to one onto input boxes. One input option can have several
        ' output variants, for example InAllegro against OutAllegroLong and OutAllegroShort. That
        ' is why this block is longer than the input block above.
        OpOutputAccel = OutAccel.Checked
        OpOutputAlgorex = OutAlgorex.Checked
        OpOutputAllegroLong = OutAllegroLong.Checked
        OpOutputAllegroShort = OutAllegroShort.Checked
        OpOutputAltium = OutAltium.Checked
        OpOutputAppliconBRAVO = OutAppliconBRAVO.Checked
        OpOutputAppliconLEAP = OutAppliconLEAP.Checked
        OpOutputAutoTRAX = OutAutoTRAX.Checked
        OpOutputAutoTRAXColon = OutAutoTRAXColon.Checked
        OpOutputAutoTRAXEDA = OutAutoTRAXEDA.Checked
        OpOutputAutoTRAXDEX = OutAutoTRAXDEX.Checked
        OpOutputBAE = OutBAE.Checked
        OpOutputBoardMaker = OutBoardMaker.Checked
        OpOutputBSch = OutBSch.Checked
        OpOutputCADintPart = OutCADintPart.Checked
        OpOutputCADintPkg = OutCADintPkg.Checked
        OpOutputCadlus = OutCadlus.Checked
        OpOutputCadnetix = OutCadnetix.Checked
        OpOutputCadnetixNODES = OutCadnetixNODES.Checked
        OpOutputCadStarCSP = OutCADStarCSP.Checked
        OpOutputCadStarHEA = OutCADStarHEA.Checked
        OpOutputCadStarHEAQ = OutCADStarHEAQ.Checked
        OpOutputCadvance = OutCadvance.Checked
        OpOutputCalay90 = OutCalay90.Checked
        OpOutputCalayName = OutCalayName.Checked
        OpOutputCalayName_ = OutCalayName_.Checked
        OpOutputCalayNumber = OutCalayNumber.Checked
        OpOutputCase = OutCase.Checked
        OpOutputCIRCADLay = OutCIRCADLay.Checked
        OpOutputCIRCADSch = OutCIRCADSch.Checked
        OpOutputCirCADianDesigner = OutCirCADianDesigner.Checked
        OpOutputComputerVision = OutComputerVision.Checked
        OpOutputCR2000 = OutCR2000.Checked
        OpOutputCR3000 = OutCR3000.Checked
        OpOutputCR5000BD = OutCR5000BD.Checked
        OpOutputCR5000CCF = OutCR5000CCF.Checked
        OpOutputCR5000ECF = OutCR5000ECF.Checked
        OpOutputCR8000CCF = OutCR8000CCF.Checked
        OpOutputCR8000NDF = OutCR8000NDF.Checked
        OpOutputCSiEDA5 = OutCSiEDA5.Checked
        OpOutputCSV = OutCSV.Checked
        OpOutputD2CAD = OutD2CAD.Checked
        OpOutputDash = OutDash.Checked
        OpOutputDesignSpark = OutDesignSpark.Checked
        OpOutputDKMagic = OutDKMagic.Checked
        OpOutputDouglas = OutDouglas.Checked
        OpOutputDraftsmanEE = OutDraftsmanEE.Checked
        OpOutputEagleNet = OutEagleNet.Checked
        OpOutputEagleWrl = OutEagleWrl.Checked
        OpOutputEagleScript = OutEagleScript.Checked
        OpOutputEasyPC = OutEasyPC.Checked
        OpOutputECAD = OutECAD.Checked
        OpOutputEDIF200 = OutEDIF200.Checked
        OpOutputEDWin = OutEDWin.Checked
        OpOutputEEDesigner = OutEEDesigner.Checked
        OpOutputgEDA = OutgEDA.Checked
        OpOutputExpressPCB = OutExpressPCB.Checked
        OpOutputFreePCB = OutFreePCB.Checked
        OpOutputFuturenetNetName = OutFuturenetNetName.Checked
        OpOutputFuturenetNetNumber = OutFuturenetNetNumber.Checked
        OpOutputFuturenetPinName = OutFuturenetPinName.Checked
        OpOutputFuturenetPinNumber = OutFuturenetPinNumber.Checked
        OpOutputFritzingBoard = OutFritzingBoard.Checked
        OpOutputFritzingSch = OutFritzingSch.Checked
        OpOutputGenericPCB = OutGenericPCB.Checked
        OpOutputIntergraph = OutIntergraph.Checked
        OpOutputJumboCAD = OutJumboCAD.Checked
        OpOutputKiCad = OutKiCad.Checked
        OpOutputLayo1PCB = OutLayo1PCB.Checked
        OpOutputMcCADName = OutMcCADName.Checked
        OpOutputMcCADNumber = OutMcCADNumber.Checked
        OpOutputMentorHyphen = OutMentorHyphen.Checked
        OpOutputMentorPeriod = OutMentorPeriod.Checked
        OpOutputMM2 = OutMM2.Checked
        OpOutputMMColmo = OutMMColmo.Checked
        OpOutputMMColmoNEO = OutMMColmoNEO.Checked
        OpOutputMultiWire = OutMultiWire.Checked
        OpOutputOrCADCapture = OutOrCADCapture.Checked
        OpOutputOrCADiscf = OutOrCADiscf.Checked
        OpOutputOrCADMAX = OutOrCADMAX.Checked
        OpOutputOrCADNetlist = OutOrCADNetlist.Checked
        OpOutputOrCADPCBII = OutOrCADPCBII.Checked
        OpOutputOrCADWirelist = OutOrCADWirelist.Checked
        OpOutputOsmond = OutOsmond.Checked
        OpOutputPad2Pad = OutPad2Pad.Checked
        OpOutputPADSPCB = OutPADSPCB.Checked
        OpOutputPADSPCBBasic = OutPADSPCBBasic.Checked
        OpOutputPADSPCBExtended = OutPADSPCBExtended.Checked
        OpOutputPADSPCB2000 = OutPADSPCB2000.Checked
        OpOutputPADSPCB23 = OutPADSPCB23.Checked
        OpOutputPADSPCB45 = OutPADSPCB45.Checked
        OpOutputPCADALT = OutPCADALT.Checked
        OpOutputPCADASCII = OutPCADASCII.Checked
        OpOutputPCADNLT = OutPCADNLT.Checked
        OpOutputPCADWRL = OutPCADWRL.Checked
        OpOutputPCB123 = OutPCB123.Checked
        OpOutputPCBArtist = OutPCBArtist.Checked
        OpOutputPCBElegance = OutPCBElegance.Checked
        OpOutputPCBInvestigatorCSV = OutPCBInvestigatorCSV.Checked
        OpOutputPCBInvestigatorIPC = OutPCBInvestigatorIPC.Checked
        OpOutputProCADGeneric = OutProCADGeneric.Checked
        OpOutputProCADRatsnest = OutProCADRatsnest.Checked
        OpOutputProCADWirelist = OutProCADWirelist.Checked
        OpOutputProfiCAD = OutProfiCAD.Checked
        OpOutputProtelShort = OutProtelShort.Checked
        OpOutputProtelLong = OutProtelLong.Checked
        OpOutputPulsonix = OutPulsonix.Checked
        OpOutputRealPCB = OutRealPCB.Checked
        OpOutputRedacHEA = OutRedacHEA.Checked
        OpOutputRedacRecal = OutRedacRecal.Checked
        OpOutputScicardsSpaced = OutScicardsSpaced.Checked
        OpOutputScicardsStandard = OutScicardsStandard.Checked
        OpOutputScripting = OutScripting.Checked
        OpOutputTangoPeriod = OutTangoPeriod.Checked
        OpOutputTangoComma = OutTangoComma.Checked
        OpOutputTangoHyphen = OutTangoHyphen.Checked
        OpOutputTarget = OutTarget.Checked
        OpOutputTelesis = OutTelesis.Checked
        OpOutputTinyCAD = OutTinyCAD.Checked
        OpOutputTinyCADxml = OutTinyCADxml.Checked
        OpOutputUltiboard5 = OutUltiboard5.Checked
        OpOutputUltiboard10 = OutUltiboard10.Checked
        OpOutputUltiboard14 = OutUltiboard14.Checked
        OpOutputUltimate = OutUltimate.Checked
        OpOutputUnknown = OutUnknown.Checked
        OpOutputVectron = OutVectron.Checked
        OpOutputVeeCADCompPins = OutVeeCADCompPins.Checked
        OpOutputVeeCADNodes = OutVeeCADNodes.Checked
        OpOutputVisula = OutVisula.Checked
        OpOutputVutraxPinList = OutVutraxPinList.Checked
        OpOutputVutraxRatsNest = OutVutraxRatsNest.Checked
        OpOutputWinQcad = OutWinQcad.Checked
        OpOutputWorkview = OutWorkview.Checked
        OpOutputXLDesigner = OutXLDesigner.Checked
        OpOutputXpedition = OutXpedition.Checked
        OpOutputZenitPCB = OutZenitPCB.Checked

        ' This comes after every flag assignment, so by the time these calls run, each flag
        ' already holds the dialog's final state. GenMode is reset to an empty string first, then
        ' UpdateMenuOptions and CaseUpdateEnables run in that order.
        GenMode = ""
        UpdateMenuOptions()
        CaseUpdateEnables()

    End Sub

    ''' <summary>
    ''' Sets every check box on one side to the given state. SST.SelectedIndex = 0 picks the input
    ''' boxes, and any other value picks the output boxes. Example: with index 1 selected,
    ''' CheckAll(True) ticks every Out* box and leaves the In* boxes as they were. Only the controls
    ''' change here; the flags follow when OK calls UpdateConfigValues.
    ''' </summary>
    Private Sub CheckAll(ByVal Checked As Boolean)

        If SST.SelectedIndex = 0 Then
            InAccel.Checked = Checked
            InAlgorex.Checked = Checked
            InAllegro.Checked = Checked
            InAltium.Checked = Checked
            InApplicon.Checked = Checked
            InAutoTRAX.Checked = Checked
            InBAE.Checked = Checked
            InBoardMaker.Checked = Checked
            InBSch.Checked = Checked
            InCADint.Checked = Checked
            InCadlus.Checked = Checked
            InCadnetix.Checked = Checked
            InCADStar.Checked = Checked
            InCadvance.Checked = Checked
            InCalay.Checked = Checked
            InCase.Checked = Checked
            InCIRCAD.Checked = Checked
            InCirCADianDesigner.Checked = Checked
            InComputerVision.Checked = Checked
            InCR.Checked = Checked
            InCSiEDA5.Checked = Checked
            InCSV.Checked = Checked
            InD2CAD.Checked = Checked
            InDash.Checked = Checked
            InDesignSpark.Checked = Checked
            InDKMagic.Checked = Checked
            InDouglas.Checked = Checked
            InDraftsmanEE.Checked = Checked
            InEagle.Checked = Checked
            InEasyPC.Checked = Checked
            InECAD.Checked = Checked
            InEDIF200.Checked = Checked
            InEDWin.Checked = Checked
            InEEDesigner.Checked = Checked
            IngEDA.Checked = Checked
            InExpressPCB.Checked = Checked
            InFreePCB.Checked = Checked
            InFuturenet.Checked = Checked
            InFritzing.Checked = Checked
            InGenericPCB.Checked = Checked
            InIntergraph.Checked = Checked
            InJumboCAD.Checked = Checked
            InKiCad.Checked = Checked
            InLayo1PCB.Checked = Checked
            InMcCAD.Checked = Checked
            InMentor.Checked = Checked
            InMM.Checked = Checked
            InMultiWire.Checked = Checked
            InOrCAD.Checked = Checked
            InOsmond.Checked = Checked
            InPad2Pad.Checked = Checked
            InPADSPCB.Checked = Checked
            InPCAD.Checked = Checked
            InPCB123.Checked = Checked
            InPCBArtist.Checked = Checked
            InPCBElegance.Checked = Checked
            InPCBInvestigator.Checked = Checked
            InProtel.Checked = Checked
            InProCAD.Checked = Checked
            InProfiCAD.Checked = Checked
            InPulsonix.Checked = Checked
            InRealPCB.Checked = Checked
            InRedac.Checked = Checked
            InScicards.Checked = Checked
            InScripting.Checked = Checked
            InTango.Checked = Checked
            InTarget.Checked = Checked
            InTelesis.Checked = Checked
            InTinyCAD.Checked = Checked
            InUltiboard.Checked = Checked
            InUltimate.Checked = Checked
            InUnknown.Checked = Checked
            InVectron.Checked = Checked
            InVisula.Checked = Checked
            InVeeCAD.Checked = Checked
            InVutrax.Checked = Checked
            InWinQcad.Checked = Checked
            InWorkview.Checked = Checked
            InXlDesigner.Checked = Checked
            InXpedition.Checked = Checked
            InZenitPCB.Checked = Checked

        Else
            ' The output branch has its own list of boxes. A box missing from this list would not
            ' respond to Select All or Unselect All, even though AllignAll still lays it out.
            OutAccel.Checked = Checked
            OutAlgorex.Checked = Checked
            OutAllegroLong.Checked = Checked
            OutAllegroShort.Checked = Checked
            OutAltium.Checked = Checked
            OutAppliconBRAVO.Checked = Checked
            OutAppliconLEAP.Checked = Checked
            OutAutoTRAX.Checked = Checked
            OutAutoTRAXColon.Checked = Checked
            OutAutoTRAXEDA.Checked = Checked
            OutAutoTRAXDEX.Checked = Checked
            OutBAE.Checked = Checked
            OutBoardMaker.Checked = Checked
            OutBSch.Checked = Checked
            OutCADintPart.Checked = Checked
            OutCADintPkg.Checked = Checked
            OutCadlus.Checked = Checked
            OutCadnetix.Checked = Checked
            OutCadnetixNODES.Checked = Checked
            OutCADStarCSP.Checked = Checked
            OutCADStarHEA.Checked = Checked
            OutCADStarHEAQ.Checked = Checked
            OutCadvance.Checked = Checked
            OutCalay90.Checked = Checked
            OutCalayName.Checked = Checked
            OutCalayName_.Checked = Checked
            OutCalayNumber.Checked = Checked
            OutCase.Checked = Checked
            OutCIRCADLay.Checked = Checked
            OutCIRCADSch.Checked = Checked
            OutCirCADianDesigner.Checked = Checked
            OutComputerVision.Checked = Checked
            OutCR2000.Checked = Checked
            OutCR3000.Checked = Checked
            OutCR5000BD.Checked = Checked
            OutCR5000CCF.Checked = Checked
            OutCR5000ECF.Checked = Checked
            OutCR8000CCF.Checked = Checked
            OutCR8000NDF.Checked = Checked
            OutCSiEDA5.Checked = Checked
            OutCSV.Checked = Checked
            OutD2CAD.Checked = Checked
            OutDash.Checked = Checked
            OutDesignSpark.Checked = Checked
            OutDKMagic.Checked = Checked
            OutDouglas.Checked = Checked
            OutDraftsmanEE.Checked = Checked
            OutEagleWrl.Checked = Checked
            OutEagleNet.Checked = Checked
            OutEagleScript.Checked = Checked
            OutEasyPC.Checked = Checked
            OutECAD.Checked = Checked
            OutEDIF200.Checked = Checked
            OutEDWin.Checked = Checked
            OutEEDesigner.Checked = Checked
            OutExpressPCB.Checked = Checked
            OutFreePCB.Checked = Checked
            OutFuturenetNetName.Checked = Checked
            OutFuturenetNetNumber.Checked = Checked
            OutFuturenetPinName.Checked = Checked
            OutFuturenetPinNumber.Checked = Checked
            OutFritzingBoard.Checked = Checked
            OutFritzingSch.Checked = Checked
            OutgEDA.Checked = Checked
            OutGenericPCB.Checked = Checked
            OutIntergraph.Checked = Checked
            OutJumboCAD.Checked = Checked
            OutKiCad.Checked = Checked
            OutLayo1PCB.Checked = Checked
            OutMcCADName.Checked = Checked
            OutMcCADNumber.Checked = Checked
            OutMentorHyphen.Checked = Checked
            OutMentorPeriod.Checked = Checked
            OutMM2.Checked = Checked
            OutMMColmo.Checked = Checked
            OutMMColmoNEO.Checked = Checked
            OutMultiWire.Checked = Checked
            OutOrCADCapture.Checked = Checked
            OutOrCADiscf.Checked = Checked
            OutOrCADMAX.Checked = Checked
            OutOrCADNetlist.Checked = Checked
            OutOrCADPCBII.Checked = Checked
            OutOrCADWirelist.Checked = Checked
            OutOsmond.Checked = Checked
            OutPad2Pad.Checked = Checked
            OutPADSPCB.Checked = Checked
            OutPADSPCBBasic.Checked = Checked
            OutPADSPCBExtended.Checked = Checked
            OutPADSPCB2000.Checked = Checked
            OutPADSPCB23.Checked = Checked
            OutPADSPCB45.Checked = Checked
            OutPCADALT.Checked = Checked
            OutPCADASCII.Checked = Checked
            OutPCADNLT.Checked = Checked
            OutPCADWRL.Checked = Checked
            OutPCB123.Checked = Checked
            OutPCBArtist.Checked = Checked
            OutPCBElegance.Checked = Checked
            OutPCBInvestigatorCSV.Checked = Checked
            OutPCBInvestigatorIPC.Checked = Checked
            OutProtelShort.Checked = Checked
            OutProtelLong.Checked = Checked
            OutProCADGeneric.Checked = Checked
            OutProCADRatsnest.Checked = Checked
            OutProCADWirelist.Checked = Checked
            OutProfiCAD.Checked = Checked
            OutPulsonix.Checked = Checked
            OutRealPCB.Checked = Checked
            OutRedacHEA.Checked = Checked
            OutRedacRecal.Checked = Checked
            OutScicardsSpaced.Checked = Checked
            OutScicardsStandard.Checked = Checked
            OutScripting.Checked = Checked
            OutTangoPeriod.Checked = Checked
            OutTangoComma.Checked = Checked
            OutTangoHyphen.Checked = Checked
            OutTarget.Checked = Checked
            OutTelesis.Checked = Checked
            OutTinyCAD.Checked = Checked
            OutTinyCADxml.Checked = Checked
            OutUltiboard5.Checked = Checked
            OutUltiboard10.Checked = Checked
            OutUltiboard14.Checked = Checked
            OutUltimate.Checked = Checked
            OutUnknown.Checked = Checked
            OutVectron.Checked = Checked
            OutVisula.Checked = Checked
            OutVeeCADCompPins.Checked = Checked
            OutVeeCADNodes.Checked = Checked
            OutVutraxPinList.Checked = Checked
            OutVutraxRatsNest.Checked = Checked
            OutWinQcad.Checked = Checked
            OutWorkview.Checked = Checked
            OutXLDesigner.Checked = Checked
            OutXpedition.Checked = Checked
            OutZenitPCB.Checked = Checked

        End If

    End Sub

    ''' <summary>
    ''' UpdateConfigValues runs while the check boxes still hold the user's choices, and only then
    ''' does the form report DialogResult OK and close.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        UpdateConfigValues()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without calling UpdateConfigValues, so no OpOpen* or OpOutput* flag is written by
    ''' this dialog. The window position is still saved by Config_FormClosing.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Ticks every box on the side chosen in SST, through CheckAll.
    ''' </summary>
    Private Sub SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAll.Click

        CheckAll(True)

    End Sub

    ''' <summary>
    ''' Clears every box on the side chosen in SST, through CheckAll.
    ''' </summary>
    Private Sub UnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnselectAll.Click

        CheckAll(False)

    End Sub

    ''' <summary>
    ''' Rebuilds InConfigList and OutConfigList from the check boxes now in the InConfig and
    ''' OutConfig panels. It then places each panel's boxes in columns ten boxes tall, in caption
    ''' order. Because the lists are rebuilt from the panels on each call, it can be run again after
    ''' boxes are added or renamed.
    ''' </summary>
    Public Sub AllignAll()

        Dim Col As Integer = 0
        Dim Row As Integer = 0
        Dim i As Integer
        ' Top and Left are local variables that shadow the form's own Top and Left properties.
        ' Assigning them in this method never moves the form.
        Dim Top As Integer
        Dim Left As Integer = 0
        Dim x As Integer = 0
        Dim Num As Integer
        Dim Txt As String = ""
        Dim Txt2 As String = ""
        ' The lists take the panels' check boxes in caption order, each ending with its empty entry.
        ReDim InConfigList(0) : ReDim OutConfigList(0)
        ' Each pass writes the box into the current last slot and then grows the array by one.
        ' With N boxes, UBound ends equal to N and the extra slot is never filled. With no boxes,
        ' UBound stays 0 and the layout loops below do nothing.
        For Each cb As CheckBox In InConfig.Controls.OfType(Of CheckBox).OrderBy(Function(c) c.Text)
            InConfigList(UBound(InConfigList)).Chk = cb : ReDim Preserve InConfigList(UBound(InConfigList) + 1)
        Next
        For Each cb As CheckBox In OutConfig.Controls.OfType(Of CheckBox).OrderBy(Function(c) c.Text)
            OutConfigList(UBound(OutConfigList)).Chk = cb : ReDim Preserve OutConfigList(UBound(OutConfigList) + 1)
        Next
        Num = Math.Ceiling(UBound(InConfigList) / 20)
        Col = 0
        Row = 0
        Top = 0
        Left = 0
        ' The loop stops at UBound - 1 to skip the unfilled last slot. Each box goes to x = Col *
        ' 180 + 3 and y = Row * 20 + 6; after ten boxes, Row wraps to 0 and Col advances. Example:
        ' index 0 lands at (3, 6), index 9 at (3, 186), index 10 starts column 1 at (183, 6), and
        ' index 23 falls in column 2, row 3, at (363, 66).
        For i = 0 To UBound(InConfigList) - 1
            Top = Row * 20 + 6
            Left = Col * 180 + 3
            InConfigList(i).Chk.Location = New Point(Left, Top)
            Row += 1
            If Row = 10 Then
                Row = 0
                Col += 1
            End If
        Next

        ' Col, Row, Top and Left are reset because the input pass left them at its last position.
        ' The output boxes restart at column 0 inside their own panel, with the same
        ' ten-per-column spacing.
        Col = 0
        Row = 0
        Top = 0
        Left = 0
        For i = 0 To UBound(OutConfigList) - 1
            Top = Row * 20 + 6
            Left = Col * 180 + 3
            OutConfigList(i).Chk.Location = New Point(Left, Top)
            Row += 1
            If Row = 10 Then
                Row = 0
                Col += 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Each SST change re-runs UpdateTB, the same call Config_Load makes after placing TB2 on TB1.
    ''' </summary>
    Private Sub SST_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SST.SelectedIndexChanged

        UpdateTB()

    End Sub

End Class
