' Routes an open request for the input format named in Vars.InMode to that format's DDOpen
' routine, records detected files in DTList, and settles unit conversion. DTOpen only dispatches:
' it matches the mode string and passes True and the file name on. The two AddDet overloads share
' one append pattern that keeps a spare empty slot at the end of DTList, and both record nothing
' while DBA.PunctuationErr holds text. ConvertUnits uses DBA.BoardDatum.ID and the answer to a
' dialog to set DBA.OutputUnits and DBA.DoConvert.
Partial Module Cases
#Region "Project Declarations"

#End Region

    ''' <summary>
    ''' Each branch passes True and the file name unchanged. There is no Case Else, so an empty or
    ''' unlisted Vars.InMode returns without opening anything.
    ''' </summary>
    Sub DTOpen(ByVal filn As String)

#Region "Project Specific Code"
        ' Some mode strings differ from the routine they call. For example, "PADS" calls
        ' DDOpenPadsPcb and "CADSTAR" calls DDOpenCadStar, so adding a format means adding both
        ' the string and the call here.
        Select Case Vars.InMode
            Case "Accel"
                DDOpenAccel(True, filn)

            Case "Algorex"
                DDOpenAlgorex(True, filn)

            Case "Allegro"
                DDOpenAllegro(True, filn)

            Case "Altium"
                DDOpenAltium(True, filn)

            Case "Applicon"
                DDOpenApplicon(True, filn)

            Case "AutoTRAX"
                DDOpenAutoTRAX(True, filn)

            Case "BAE"
                DDOpenBAE(True, filn)

            Case "BoardMaker"
                DDOpenBoardMaker(True, filn)

            Case "BSch"
                DDOpenBSch(True, filn)

            Case "CADint"
                DDOpenCADint(True, filn)

            Case "Cadlus"
                DDOpenCadlus(True, filn)

            Case "Cadnetix"
                DDOpenCadnetix(True, filn)

            Case "CADSTAR"
                DDOpenCadStar(True, filn)

            Case "Cadvance"
                DDOpenCadvance(True, filn)

            Case "Calay"
                DDOpenCalay(True, filn)

            Case "Case"
                DDOpenCase(True, filn)

            Case "CIRCAD"
                DDOpenCIRCAD(True, filn)

            Case "CirCADianDesigner"
                DDOpenCirCADianDesigner(True, filn)

            Case "ComputerVision"
                DDOpenComputerVision(True, filn)

            Case "CR"
                DDOpenCR(True, filn)

            Case "CSiEDA5"
                DDOpenCSiEDA5(True, filn)

            Case "CSV"
                DDOpenCSV(True, filn)

            Case "D2CAD"
                DDOpenD2CAD(True, filn)

            Case "Dash"
                DDOpenDash(True, filn)

            Case "DesignSpark"
                DDOpenDesignSpark(True, filn)

            Case "DKMagic"
                DDOpenDKMagic(True, filn)

            Case "Douglas"
                DDOpenDouglas(True, filn)

            Case "DraftsmanEE"
                DDOpenDraftsmanEE(True, filn)

            Case "Eagle"
                DDOpenEagle(True, filn)

            Case "EasyPC"
                DDOpenEasyPC(True, filn)

            Case "ECAD"
                DDOpenECAD(True, filn)

            Case "EDIF200"
                DDOpenEDIF200(True, filn)

            Case "EDWin"
                DDOpenEDWin(True, filn)

            Case "EEDesigner"
                DDOpenEEDesigner(True, filn)

            Case "ExpressPCB"
                DDOpenExpressPCB(True, filn)

            Case "FreePCB"
                DDOpenFreePCB(True, filn)

            Case "Fritzing"          'Fritzing File
                DDOpenFritzing(True, filn)

            Case "Futurenet"
                DDOpenFuturenet(True, filn)

            Case "gEDA"
                DDOpengEDA(True, filn)

            Case "GenericPCB"
                DDOpenGenericPCB(True, filn)

            Case "Intergraph"
                DDOpenIntergraph(True, filn)

            Case "JumboCAD"
                DDOpenJumboCAD(True, filn)

            Case "KiCad"
                DDOpenKiCad(True, filn)

            Case "Layo1PCB"
                DDOpenLayo1PCB(True, filn)

            Case "McCAD"
                DDOpenMcCAD(True, filn)

            Case "Mentor"
                DDOpenMentor(True, filn)

            Case "MM"
                DDOpenMM(True, filn)

            Case "MultiWire"
                DDOpenMultiWire(True, filn)

            Case "OrCAD"
                DDOpenOrcad(True, filn)

            Case "PCAD"
                DDOpenPCAD(True, filn)

            Case "Osmond"
                DDOpenOsmond(True, filn)

            Case "Pad2Pad"
                DDOpenPad2Pad(True, filn)

            Case "PADS"
                DDOpenPadsPcb(True, filn)

            Case "PCB123"
                DDOpenPCB123(True, filn)

            Case "PCBArtist"
                DDOpenPCBArtist(True, filn)

            Case "PCBElegance"
                DDOpenPCBElegance(True, filn)

            Case "PCBInvestigator"
                DDOpenPCBInvestigator(True, filn)

            Case "ProCAD"
                DDOpenProCAD(True, filn)

            Case "ProfiCAD"
                DDOpenProfiCAD(True, filn)

            Case "Protel"
                DDOpenProtel(True, filn)

            Case "Pulsonix"
                DDOpenPulsonix(True, filn)

            Case "RealPCB"
                DDOpenRealPCB(True, filn)

            Case "Redac"
                DDOpenRedac(True, filn)

            Case "Scicards"
                DDOpenScicards(True, filn)

            Case "Tango"
                DDOpenTango(True, filn)

            Case "Target"
                DDOpenTarget(True, filn)

            Case "Telesis"
                DDOpenTelesis(True, filn)

            Case "TinyCAD"
                DDOpenTinyCAD(True, filn)

            Case "Ultiboard"
                DDOpenUltiboard(True, filn)

            Case "Ultimate"
                DDOpenUltimate(True, filn)

            ' "Unknown" is an ordinary mode value with its own routine, not a fallback for strings
            ' that match no case.
            Case "Unknown"
                DDOpenUnknown(True, filn)

            Case "Vectron"
                DDOpenVectron(True, filn)

            Case "VeeCAD"
                DDOpenVeeCAD(True, filn)

            Case "Visula"
                DDOpenVisula(True, filn)

            Case "Vutrax"
                DDOpenVutrax(True, filn)

            Case "WinQcad"
                DDOpenWinQcad(True, filn)

            Case "Workview"
                DDOpenWorkview(True, filn)

            Case "XLDesigner"
                DDOpenXLDesigner(True, filn)

            Case "Xpedition"
                DDOpenXpedition(True, filn)

            Case "ZenitPCB"
                DDOpenZenitPCB(True, filn)
        End Select
#End Region

    End Sub

    ''' <summary>
    ''' Appends one detected file and its format to DTList. The record is written at the current
    ''' last index and the array then grows by one, so the last element is always an unfilled slot.
    ''' DTList must already hold at least one element before the first call. Example: with bounds
    ''' 0..2, the record lands at index 2 and the array becomes 0..3, leaving index 3 empty.
    ''' </summary>
    Private Sub AddDet(ByVal filn As String, ByVal fmat As String)
        ' Any text in DBA.PunctuationErr suppresses the record, and DTList stays unchanged.
        If Not DBA.PunctuationErr = "" Then
            Exit Sub
        End If
        DTList(UBound(DTList)).fmat = fmat
        DTList(UBound(DTList)).filn = filn
        ReDim Preserve DTList(UBound(DTList) + 1)
    End Sub

    ''' <summary>
    ''' Performs the same append as the two-argument overload and also stores sft in subfmat. The
    ''' two-argument form leaves subfmat of the filled slot as it was.
    ''' </summary>
    Private Sub AddDet(ByVal filn As String, ByVal fmat As String, ByVal sft As String)
        If Not DBA.PunctuationErr = "" Then
            Exit Sub
        End If
        ' The index is read once so that all three field writes hit the same spare slot before
        ' ReDim Preserve keeps it and adds a new empty one.
        Dim NumbDT As Integer = UBound(DTList)
        DTList(NumbDT).fmat = fmat
        DTList(NumbDT).filn = filn
        DTList(NumbDT).subfmat = sft
        ReDim Preserve DTList(UBound(DTList) + 1)
    End Sub

    ''' <summary>
    ''' Decides whether unit conversion runs and which output units it uses, based on the board
    ''' datum ID and the user's answer to the _CompLoc dialog.
    ''' </summary>
    Sub ConvertUnits()
        ' Any statement that raises an error is skipped, and execution carries on with the next
        ' one.
        On Error Resume Next
        If Not DBA.BoardDatum.ID = "" Then
            ' Only the ID "I" selects inches. Every other non-empty ID, such as "M", yields "MM".
            If DBA.BoardDatum.ID = "I" Then
                DBA.OutputUnits = "Inch"
            Else
                DBA.OutputUnits = "MM"
            End If
        Else
            ' An empty ID turns conversion off and returns before any form is closed or shown.
            DBA.DoConvert = False
            Exit Sub
        End If

        ' Close is called only when _LM is visible, so a form that is not showing is left alone.
        If _LM.Visible Then
            _LM.Close()
        End If

        LoadVList()
        ' LoadVList runs before the modal dialog opens. Cancel turns conversion off, and any other
        ' dialog result falls through and sets DoConvert True.
        If _CompLoc.ShowDialog() = DialogResult.Cancel Then
            DBA.DoConvert = False
            Exit Sub
        End If
        DBA.DoConvert = True
    End Sub

End Module
