' Handles the main form's Tools, View, compare, CSV and parts-list menu commands, mostly by
' toggling option flags in DBA or opening the single form instances held in Cases. The
' short-circuit check scans DBA.Nets for a component pin that sits on more than one net, fills
' DBA.ShortList and turns it into report text for the _LM window. Netlist capture copies DBA.Nets
' into CNets1 or CNets2, normalises pins and sorts the copy, fills the matching Compare list box,
' then merges the two type lists into paired entries for the Compare combo boxes. The parts
' handlers copy or move the Part, Package or Library field into Value, or write generated xrefs
' into column 6 of the PL grid. The DBA arrays here keep one spare slot at the end, so loops stop
' at UBound - 1 and UBound = 0 means the array holds nothing.
Imports WireListTranslator.Vars

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Returns the short-circuit report text, or an empty string when no shorts exist; the report
    ''' is shown in _LM only when display is True.
    ''' </summary>
    Private Function DoDoCheckForShorts(ByVal display As Boolean) As String

        ' Any open _LM window is closed before the scan, and it is reopened with the new report
        ' only on the display path below.
        If Cases._LM.Visible Then
            Cases._LM.Close()
        End If

        ' ShortList starts with only the spare slot, so UBound(ShortList) = 0 after the scan means
        ' no short was added.
        ReDim DBA.ShortList(0)
        Dim First As Boolean = True

        Dim ST As String = ""

        Dim DS As String = ""
        Dim ET As String = ""

        For i = 0 To UBound(DBA.Nets) - 1

            ' Entries that IsEmptyNet reports as empty never start a group, although they can
            ' still be found as a later match of another entry.
            If DBA.IsEmptyNet(DBA.Nets(i).Component, DBA.GetPin(i, DBA.Nets), i, DBA.Nets) Then Continue For

            ' First is reset for each outer entry, so entry i is added once, on its first match,
            ' as the head of its group.
            First = True

            ' Only later entries are compared, so each pair is checked once; for example, with
            ' Nets(0) on net A and Nets(4) on net B, both at U1 pin 3, ShortList gets A flagged
            ' first and then B unflagged.
            For ii = i + 1 To UBound(DBA.Nets) - 1

                If DBA.Nets(i).Component = DBA.Nets(ii).Component And DBA.Nets(i).Pin = DBA.Nets(ii).Pin And DBA.Nets(i).Net <> DBA.Nets(ii).Net Then

                    If First Then

                        DBA.AddShort(DBA.Nets(i).Net, DBA.Nets(i).Component, DBA.Nets(i).Pin, DBA.Nets(i).LineNo, First)

                        First = False

                    End If

                    DBA.AddShort(DBA.Nets(ii).Net, DBA.Nets(ii).Component, DBA.Nets(ii).Pin, DBA.Nets(ii).LineNo, First)

                End If


            Next

        Next

        If UBound(DBA.ShortList) = 0 Then

            MsgBox("There were no shorts found.", MsgBoxStyle.Information, "Short Circuit Locator")
            ' The "no shorts" message box appears even when display is False, and the caller then
            ' receives an empty string.
            Return ST
        End If

        For i = 0 To UBound(DBA.ShortList) - 1

            With DBA.ShortList(i)

                ' Group heads get ">>" as their end text and all other entries get a new line; for
                ' U1 pin 3 on net A, DS becomes "U1 - 3 - A - ".
                If .first Then ET = ">>" Else ET = vbNewLine
                DS = .comp & " - " & .pin & " - " & .net & " - "

                ' ST is passed to AddToET on every entry and is returned afterwards, so the report
                ' is whatever AddToET accumulates in it.
                DBA.AddToET("SC", .ln, True, "N", DS, ET, ST, "C")

            End With
        Next

        If display Then

            ' DisplayShorts is set before ShowLM so the _LM window is opened in short-report mode,
            ' with Mode cleared.
            DisplayShorts = True
            Dim HD As String = "Short Circuit Errors"
            Dim msg As String = Cases._LM.SetMsgTxt(HD, ST)
            Cases._LM.Mode = ""
            ShowLM()
            Cases._LM.FocusOK()

        End If

        Return ST

    End Function

    Private Sub TBCheckForShorts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBCheckForShorts.Click

        DoDoCheckForShorts(True)

    End Sub

    Private Sub DoDisplayErrorsDetailed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoDisplayErrorsDetailed.Click

        DoDoDisplayErrorsDetailed()

    End Sub

    Private Sub DoDisplayErrorsSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoDisplayErrorsSimple.Click

        DoDoDisplayErrorsSimple()

    End Sub

    Private Sub DoViewToolbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoViewToolbar.Click

        ' Only the main toolbar toggle calls RS after UpdateOptions; the other two toolbar toggles
        ' only refresh options.
        DBA.DVTB = Not DBA.DVTB
        UpdateOptions()
        RS()

    End Sub

    Private Sub DoViewToolbarOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoViewToolbarOptions.Click

        DBA.DVTBO = Not DBA.DVTBO
        UpdateOptions()

    End Sub

    Private Sub DoViewToolbarTools_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoViewToolbarTools.Click

        DBA.DVTBT = Not DBA.DVTBT
        UpdateOptions()

    End Sub

    Private Sub TBDisplayErrors2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBDisplayErrors2.Click

        DisplayErrors()

    End Sub

    Private Sub DoDisplayErrors2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoDisplayErrors2.Click

        DisplayErrors()

    End Sub

    Private Sub DoStats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoStats.Click

        DoDoStats()

    End Sub

    ''' <summary>
    ''' Keeps a single Compare window: it is shown if hidden, otherwise raised, so repeated captures
    ''' reuse it.
    ''' </summary>
    Private Sub CompareNetlists()

        If Not Cases._Compare.Visible Then

            Cases._Compare.Show()

        Else

            Cases._Compare.BringToFront()

        End If

    End Sub

    Sub CheckHasPinNames()

        ' The netlist is reset and the alternate pin names are rebuilt only when DBA reports that
        ' pin-name use changed.
        If DBA.HasPinNamesChanged Then

            ResetNL()
            UpdateAltPinNames()

        End If

    End Sub

    Private Sub DoResetDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoResetDefaults.Click

        ' The saved defaults file is deleted before LoadDefaults runs, so that file is no longer
        ' there for it to read.
        If IO.File.Exists(BasePath & "Config\Defaults.dat") Then IO.File.Delete(BasePath & "Config\Defaults.dat")
        Cases.LoadDefaults()

    End Sub

    Private Sub SortOutput()

        ' Toggles output sorting; the output netlist is rebuilt at once only when DAR is set,
        ' otherwise the new order shows on the next generation.
        DBA.DSO = Not DBA.DSO
        UpdateOptions()

        If DBA.DAR Then ReGenOutNet()

    End Sub

    Private Sub DoSortOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoSortOutput.Click

        SortOutput()

    End Sub

    Private Sub TBSortOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBSortOutput.Click

        SortOutput()

    End Sub

    Sub DoDoDetectFileFormat()

        With FOpen
            .DefaultExt = "*"
            .FileName = "*.*"
            .Filter = ("All files|*.*")
            .InitialDirectory = BasePath & "Projects\"
            .Title = "Auto Detect File Format"

            If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            ' Current data is cleared once a file is chosen, so cancelling the file dialog keeps it.
            ClearAll()

            Cases.Detect(.FileName)

            ' ClearAll has already run, so cancelling the _AD dialog still leaves the current data
            ' cleared; only OK opens the file in the detected format.
            If Cases._AD.ShowDialog = Windows.Forms.DialogResult.OK Then Cases.DTOpen(.FileName)

        End With

    End Sub

    Private Sub DoAutoDetectFileFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoAutoDetectFileFormat.Click

        DoDoDetectFileFormat()

    End Sub

    Private Sub TBToolRemoveUnusedParts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBToolRemoveUnusedParts.Click

        RemoveUnusedParts()

    End Sub

    Private Sub TBToolRemoveEmptyNets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBToolRemoveEmptyNets.Click

        DoDoDeleteEmptyNets()

    End Sub

    Private Sub DoToolSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoToolSort.Click

        DoDoSort()

    End Sub

    Private Sub DoDoSort()

        ' Both windows are closed first so that Sort always opens fresh, owned by the main form.
        If Cases._LM.Visible Then Cases._LM.Close()
        If Cases._Sort.Visible Then Cases._Sort.Close()
        Cases._Sort.Show(Me)

    End Sub

    Private Sub TBToolSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBToolSort.Click

        DoDoSort()

    End Sub

    Private Sub TBAutoDetectFileFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBAutoDetectFileFormat.Click

        DoDoDetectFileFormat()

    End Sub

    Private Sub Stats_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Stats.ItemClicked
    End Sub

    Private Sub DoNetlist1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoNetlist1.Click

        DoDoNetlist1()

    End Sub

    Sub DoDoNetlist1()

        ReDim DBA.CNets1(0)
        ' The second ReDim sizes CNets1 to the same length as Nets, which CopyTo needs so that
        ' every slot, including the spare one, fits.
        ReDim DBA.CNets1(UBound(DBA.Nets))

        DBA.Nets.CopyTo(DBA.CNets1, 0)

        ' CNets1 is changed in place by DoDoNetlist (pins rewritten, order sorted), and CTyp1 is
        ' passed ByRef and rebuilt there.
        DoDoNetlist(DBA.CNets1, Cases._Compare.Net1, DBA.CTyp1)

        UpdateMenus()

        ' The path of the list captured as netlist 1 is kept so the comparison can report where it
        ' came from.
        ComparePath1 = DBF.InputWireListPath

    End Sub

    ''' <summary>
    ''' Prepares one captured netlist for comparison: it rewrites pins, sorts ARA by net, component
    ''' and pin, fills LB, rebuilds Typ, then merges CTyp1 and CTyp2 into the Compare combo boxes.
    ''' ARA is an array, so every change made here lands in the caller's CNets1 or CNets2.
    ''' </summary>
    Private Sub DoDoNetlist(ByVal ARA() As DBArrays.DBArrays.Net, ByVal LB As System.Windows.Forms.ListBox, ByRef Typ As String())

        Dim PRT As String = ""
        Dim SUF As String = ""
        Dim HasNonNumericPin As Boolean = False
        Dim [CType] As String = ""
        Dim TP As String = ""
        Dim CPT As String = ""

        ReDim Typ(0)

        For p As Integer = 0 To UBound(ARA) - 1

            If ARA(p).Component = "" Then Continue For

            ' When the text GetSplitVals returns in PRT from AltPin with ':' is numeric, AltPin
            ' replaces Pin; otherwise Pin is tested the same way, and a non-numeric result only
            ' sets the warning flag.
            WTF.GetSplitVals(ARA(p).AltPin, PRT, SUF, ":")
            If IsNumeric(PRT) Then

                ARA(p).Pin = ARA(p).AltPin

            Else

                WTF.GetSplitVals(ARA(p).Pin, PRT, SUF, ":")
                If Not IsNumeric(PRT) Then

                    HasNonNumericPin = True

                End If

            End If

        Next

        For p As Integer = 0 To UBound(ARA) - 1

            ' Each pin is padded to width 8 so the text sort orders shorter numbers first, for
            ' example "2" before "10"; the Trim below removes the padding again.
            ARA(p).Pin = WTF.PadLeft(ARA(p).Pin, 8)

        Next

        ' SortNets leaves its result in DBA.SortedNets, which is copied back over ARA so the
        ' caller's array ends up sorted.
        DBA.SortNets("Net,Comp,Pin", ARA)
        DBA.SortedNets.CopyTo(ARA, 0)

        For p As Integer = 0 To UBound(ARA) - 1

            [CType] = DBA.GetComponentType(ARA(p).Component)
            ARA(p).Pin = Trim(ARA(p).Pin)

            ' Typ keeps distinct, non-empty component types with a spare empty slot at the end; a
            ' type already present jumps to SkipType, which only moves on to the next entry.
            For z As Integer = 0 To UBound(Typ) - 1

                If [CType] = Typ(z) Then GoTo SkipType

            Next

            If Not [CType] = "" Then

                Typ(UBound(Typ)) = [CType]
                ReDim Preserve Typ(UBound(Typ) + 1)

            End If

SkipType:
        Next

        LB.Items.Clear()

        For p As Integer = 0 To UBound(ARA) - 1

            ' Entries with neither component nor pin are listed by net name alone; all others
            ' appear as "Net  Comp.Pin".
            If ARA(p).Component = "" And ARA(p).Pin = "" Then

                LB.Items.Add(ARA(p).Net)

            Else

                LB.Items.Add(ARA(p).Net & "  " & ARA(p).Component & "." & ARA(p).Pin)

            End If

        Next

        Dim buf As String = ""

        ' CTyp gathers the types from both captures, tagged "1" or "2" by origin, with duplicates
        ' removed; both lists are read from DBA, including the one just rebuilt through Typ.
        ReDim DBA.CTyp(0)

        For p As Integer = 0 To UBound(DBA.CTyp1) - 1

            CPT = DBA.GetComponentType(DBA.CTyp1(p)) & "1"

            For pp As Integer = 0 To UBound(DBA.CTyp) - 1

                buf = DBA.CTyp(pp)

                If CPT = buf Then GoTo SkipType1

            Next

            DBA.CTyp(UBound(DBA.CTyp)) = CPT
            ReDim Preserve DBA.CTyp(UBound(DBA.CTyp) + 1)

SkipType1:
        Next

        For p As Integer = 0 To UBound(DBA.CTyp2) - 1

            CPT = DBA.GetComponentType(DBA.CTyp2(p)) & "2"

            For pp As Integer = 0 To UBound(DBA.CTyp) - 1

                buf = DBA.CTyp(pp)

                If CPT = buf Then GoTo SkipType2

            Next

            DBA.CTyp(UBound(DBA.CTyp)) = CPT
            ReDim Preserve DBA.CTyp(UBound(DBA.CTyp) + 1)

SkipType2:
        Next

        ' The spare slot is dropped before sorting so the empty string does not sort first; with
        ' only the spare slot present this leaves an empty array, and the ReDim below restores one
        ' slot.
        ReDim Preserve DBA.CTyp(UBound(DBA.CTyp) - 1)

        ' Sorting puts each type's "1" entry directly before its "2" entry; for example, CTyp1 {C,
        ' R} and CTyp2 {R, U} give C1, R1, R2, U2.
        If UBound(DBA.CTyp) > 0 Then Array.Sort(DBA.CTyp)

        ' The spare slot is restored so that CTyp(p + 1) below still exists when p is the last
        ' real entry.
        ReDim Preserve DBA.CTyp(UBound(DBA.CTyp) + 1)

        Cases._Compare.CompType1.Items.Clear()
        Cases._Compare.CompType2.Items.Clear()

        For p As Integer = 0 To UBound(DBA.CTyp) - 1

            [CType] = DBA.GetComponentType(DBA.CTyp(p))
            TP = DBA.GetComponentType(DBA.CTyp(p + 1))

            ' When GetComponentType gives the same type for this entry and the next, the type is
            ' in both captures and fills both combo boxes; p is advanced to skip the partner. In
            ' the example, the rows become C | blank, R | R, blank | U.
            If [CType] = TP Then
                Cases._Compare.CompType1.Items.Add([CType])
                Cases._Compare.CompType2.Items.Add([CType])
                p += 1
            Else

                ' Unpaired entries go only to the side named by their trailing tag, and a blank
                ' keeps the two combo boxes aligned row for row.
                Dim RI As String = WTF.RightStr(DBA.CTyp(p), 1)

                If RI = "1" Then

                    Cases._Compare.CompType1.Items.Add([CType])
                    Cases._Compare.CompType2.Items.Add("")

                Else

                    Cases._Compare.CompType1.Items.Add("")
                    Cases._Compare.CompType2.Items.Add([CType])

                End If

            End If

        Next

        Cases._Compare.UpdateComment()

        CompareNetlists()

        ' The warning is shown after the Compare window opens, and the capture is still kept.
        If HasNonNumericPin Then

            MsgBox("Some Pins are not numeric and the compare may fail.", MsgBoxStyle.Information, "Compare Warning")

        End If

        Cases._Compare.UpdateEnables()

    End Sub

    Private Sub DoNetlist2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoNetlist2.Click

        DoDoNetlist2()

    End Sub

    Sub DoDoNetlist2()

        ' CNets2 is sized to Nets' length so CopyTo fits, and it is then handled exactly like
        ' netlist 1, with CTyp2 and the Net2 list box.
        ReDim DBA.CNets2(UBound(DBA.Nets))

        DBA.Nets.CopyTo(DBA.CNets2, 0)

        DoDoNetlist(DBA.CNets2, Cases._Compare.Net2, DBA.CTyp2)
        UpdateMenus()

        ComparePath2 = DBF.InputWireListPath

    End Sub

    Private Sub TBNetlist1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBNetlist1.Click

        DoDoNetlist1()

    End Sub

    Private Sub TBNetlist2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBNetlist2.Click

        DoDoNetlist2()

    End Sub

    Private Sub TBCompareNetlists_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBCompareNetlists.Click


    End Sub

    Private Sub DoClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoClear.Click

        Cases._Compare.DoDoClear()

    End Sub

    Private Sub TBClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBClear.Click

        Cases._Compare.DoDoClear()

    End Sub

    Private Sub DoCompareNetlists_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoCompareNetlists.Click


    End Sub

    Private Sub TBCompare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBCompare.Click

        CompareNetlists()

    End Sub

    Private Sub DoCompare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoCompare.Click

        CompareNetlists()

    End Sub

    Private Sub DoImportCSVFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoImportCSVFile.Click

        DoDoImportCSVFile()

    End Sub

    Sub DoDoImportCSVFile()

        Cases._CSVInOut.ImportCSVFile()

    End Sub

    Private Sub DoExportCSVFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoExportCSVFile.Click

        DoDoExportCSVFile()

    End Sub

    Sub DoDoExportCSVFile()

        ' When the output format is not CSV yet, the first click only switches to CSV output and
        ' asks for the Xref values to be checked; no file is written on this pass.
        If Not GenMode = "CSV" Then

            DBA.SubOutFileFormat = ""
            DBA.ChangeHasPinName(False, False)
            Cases._Main.OutFileChanged("CSV")

            MsgBox("Check Xref values and Export again.", MsgBoxStyle.Information, "CSV Export Format Selected")
            Exit Sub

        End If

        Cases._CSVInOut.ExportCSVFile()

    End Sub

    Private Sub DoIllegalCharacters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoIllegalCharacters.Click

        Cases._IC.ShowDialog()

    End Sub

    Private Sub TBIllegalCharacters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBIllegalCharacters.Click

        Cases._IC.ShowDialog()

    End Sub

    ''' <summary>
    ''' Accepts "key=value" text, with the key matched case-insensitively, and sets the _LM window
    ''' geometry; unknown keys and non-numeric values are ignored, and CInt rounds, so "LMTop=12.6"
    ''' stores 13.
    ''' </summary>
    Private Sub CMDtxt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMDtxt.TextChanged

        Dim l As String = ""
        Dim R As String = ""

        WTF.GetSplitVals(CMDtxt.Text, l, R, "=")
        Select Case UCase(l)

            Case "LMLEFT"

                If IsNumeric(R) Then LMLeft = CInt(R)

            Case "LMTOP"

                If IsNumeric(R) Then LMTop = CInt(R)

            Case "LMHEIGHT"

                If IsNumeric(R) Then LMHeight = CInt(R)

            Case "LMWIDTH"

                If IsNumeric(R) Then LMWidth = CInt(R)

        End Select

    End Sub

    Private Sub DoRunScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoRunScript.Click

        If Not Cases._SCR.Visible Then

            Cases._SCR.Show()

        Else

            Cases._SCR.BringToFront()

        End If

    End Sub

    Private Sub DoCopyPartToValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        CopyTo("Part", False)

    End Sub

    ''' <summary>
    ''' Copies the Part, Package or Library field of every part into Value; with del True the source
    ''' field is cleared, making it a move. Any other Itm changes nothing, but the refresh below
    ''' still runs.
    ''' </summary>
    Private Sub CopyTo(ByVal Itm As String, ByVal del As Boolean)

        ' The loop stops before the spare last slot of DBA.Parts.
        For z As Integer = 0 To UBound(DBA.Parts) - 1

            With DBA
                Select Case Itm

                    Case "Part"

                        .Parts(z).Value = .Parts(z).Part
                        If del Then .Parts(z).Part = ""

                    Case "Pkg"

                        .Parts(z).Value = .Parts(z).Package
                        If del Then .Parts(z).Package = ""

                    Case "Lib"

                        .Parts(z).Value = .Parts(z).Library
                        If del Then .Parts(z).Library = ""

                End Select


            End With

        Next

        ' The xrefs are reseeded from the changed Value fields before LoadPL reloads the grid, so
        ' the grid shows the new values.
        SeedInXref()
        SeedOutXref(False, True)
        LoadPL()

    End Sub

    Private Sub PartsMenu3_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PartsMenu3.Opening

        ' Menu captions follow the current grid headers; columns 2 to 5 match the Part, Pkg, Lib
        ' and Val mapping used by AutoGenXRef.
        DoMenu3CopyPart.Text = PL.Columns(2).HeaderText & " to Value"
        DoMenu3CopyPkg.Text = PL.Columns(3).HeaderText & " to Value"
        DoMenu3CopyLib.Text = PL.Columns(4).HeaderText & " to Value"

        DoMenu3MovePart.Text = PL.Columns(2).HeaderText & " to Value"
        DoMenu3MovePkg.Text = PL.Columns(3).HeaderText & " to Value"
        DoMenu3MoveLib.Text = PL.Columns(4).HeaderText & " to Value"

        DoMenu3GenXrefPart.Text = "using " & PL.Columns(2).HeaderText
        DoMenu3GenXrefPkg.Text = "using " & PL.Columns(3).HeaderText
        DoMenu3GenXrefLib.Text = "using " & PL.Columns(4).HeaderText
        DoMenu3GenXrefVal.Text = "using " & PL.Columns(5).HeaderText

        ' UBound = 0 means Parts holds only its spare slot, so the copy, move and xref commands
        ' are disabled.
        If UBound(DBA.Parts) = 0 Then

            DoMenu3CopyTo.Enabled = False
            DoMenu3MoveTo.Enabled = False
            DoMenu3AutoGenXref.Enabled = False
            DoXrefMenu3CreateList.Enabled = False

        Else

            DoMenu3CopyTo.Enabled = True
            DoMenu3MoveTo.Enabled = True
            DoMenu3AutoGenXref.Enabled = True
            DoXrefMenu3CreateList.Enabled = True

        End If

    End Sub

    Private Sub DoFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoFind.Click

        ' Both Find handlers reset the same two fields before opening the dialog modally, so every
        ' search opens in the same state.
        Cases._Find.x = 0
        Cases._Find.Comment.Text = ""
        Cases._Find.ShowDialog()

    End Sub

    Private Sub TBFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBFind.Click

        Cases._Find.x = 0
        Cases._Find.Comment.Text = ""
        Cases._Find.ShowDialog()

    End Sub

    Private Sub DoCopyMenuPartTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoCopyMenuPartTo.Click

        CopyTo("Part", False)

    End Sub

    Private Sub DoCopyMenuPkgTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoCopyMenuPkgTo.Click

        CopyTo("Pkg", False)

    End Sub

    Private Sub DoCopyMenuLibTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoCopyMenuLibTo.Click

        CopyTo("Lib", False)

    End Sub

    Private Sub DoMoveMenuPartTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoMoveMenuPartTo.Click

        CopyTo("Part", True)

    End Sub

    Private Sub DoMoveMenuPkgTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoMoveMenuPkgTo.Click

        CopyTo("Pkg", True)

    End Sub

    Private Sub DoMoveMenuLibTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoMoveMenuLibTo.Click

        CopyTo("Lib", True)

    End Sub

    Private Sub DoMenu3CopyPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoMenu3CopyPart.Click

        CopyTo("Part", False)

    End Sub

    Private Sub DoMenu3CopyPkg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoMenu3CopyPkg.Click

        CopyTo("Pkg", False)

    End Sub

    Private Sub DoMenu3CopyLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoMenu3CopyLib.Click

        CopyTo("Lib", False)

    End Sub

    Private Sub DoMenu3MovePart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoMenu3MovePart.Click

        CopyTo("Part", True)

    End Sub

    Private Sub DoMenu3MovePkg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoMenu3MovePkg.Click

        CopyTo("Pkg", True)

    End Sub

    Private Sub DoMenu3MoveLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoMenu3MoveLib.Click

        CopyTo("Lib", True)

    End Sub

    Private Sub DoMenu3GenXrefPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoMenu3GenXrefPart.Click

        AutoGenXRef("Part")

    End Sub

    ''' <summary>
    ''' Fills xref column 6 of PL for every row from the chosen source column: Part is 2, Pkg is 3,
    ''' Lib is 4 and Val is 5. An unknown Cat leaves cln at 0, and column 0 is read.
    ''' </summary>
    Private Sub AutoGenXRef(ByVal Cat As String)

        Dim cln As Integer = 0
        Dim AGTxt As String = ""
        Dim EXR As String = ""

        Select Case Cat

            Case "Part"

                cln = 2

            Case "Pkg"

                cln = 3

            Case "Lib"

                cln = 4

            Case "Val"

                cln = 5

        End Select

        ' The whole xref column is cleared first, so existing xrefs are replaced rather than kept.
        ' No cell stays current, so the first row written below is entered and edited as well.
        PL.CurrentCell = Nothing
        For Y As Integer = 0 To PL.Rows.Count - 1

            PL.Rows(Y).Cells(6).Value = ""

        Next

        ' After the clearing pass, each row's xref is read again, and only rows whose xref is
        ' still empty are written.
        For Y As Integer = 0 To PL.Rows.Count - 1

            EXR = PL.Rows(Y).Cells(6).Value.ToString
            AGTxt = PL.Rows(Y).Cells(cln).Value.ToString

            ' An empty source gives "@" plus column 1. Otherwise column 1 is added unless DCTI is
            ' set, and column 5 unless DEPI is set: "74HC00", "U3" and "DIP14" give
            ' "74HC00@U3@DIP14", and for Val with both flags off, "10k" gives "10k@R1@10k".
            If AGTxt = "" Then
                AGTxt = "@" & PL.Rows(Y).Cells(1).Value.ToString
            Else
                If Not DBA.DCTI Then AGTxt = AGTxt & "@" & PL.Rows(Y).Cells(1).Value.ToString
                If Not DBA.DEPI Then AGTxt = AGTxt & "@" & PL.Rows(Y).Cells(5).Value.ToString
            End If
            ' In a single-line If, all colon-joined statements are conditional, so a row is made
            ' current and written only when its xref was empty. Leaving the row then commits it
            ' through PL_CellEndEdit.
            If EXR = "" Then PL.CurrentCell = PL.Rows(Y).Cells(6) : PL.Rows(Y).Cells(6).Value = AGTxt : PL.RefreshEdit()

        Next

        ' Moving the current cell back to the first row leaves the last written row, so that row's
        ' edit is committed too.
        PL.CurrentCell = PL.Rows(0).Cells(6)

    End Sub

    Private Sub PL_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PL.CellContentClick

    End Sub

    Private Sub DoMenu3GenXrefPkg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoMenu3GenXrefPkg.Click

        AutoGenXRef("Pkg")

    End Sub

    Private Sub DoMenu3GenXrefLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoMenu3GenXrefLib.Click

        AutoGenXRef("Lib")

    End Sub

    Private Sub DoMenu3GenXrefVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoMenu3GenXrefVal.Click

        AutoGenXRef("Val")

    End Sub

End Class
