' Writes the alternate pin section of an Xref text file and reads such a file back into the XL and
' NL grids. GenAltPinList gathers matching Parts data into DBA.AltPins for each NL row whose pin
' cell is marked Tomato. It sorts them and writes one Part|Package|Library|Type|Pin=AltPin line
' per distinct pin, using UsedPins, which it resets, and PinNotUsed to drop repeats. The load
' handler reads lines in order: filter lines set the Xref type and refresh the screens, lines
' before "**Alternate" fill XL cells, and lines after it fill alternate pins in NL, with
' ComponentIs matching each net row. AltPins and UsedPins are grown with an empty last slot, and
' loops over them, Parts and SortedAltPins stop one short of UBound.
Imports System.IO

Partial Public Class Main
    Inherits Form


#Region "   XREF Stuff"
    '=== XREF Stuff ======================================================================

#Region "   Output from here - Input from a file created by this same utility"
    '=  Output ==========================================

    Private Sub GenAltPinList(ByVal FMAT As String, ByVal obw As StreamWriter)
        ' Writes into obw at its current position and leaves the writer open for the caller.
        Dim tmp As String = ""

        ' The blank line separates this section from earlier output; the loader skips empty lines.
        obw.WriteLine()
        ' The loader switches into alternate pin mode on any line containing "**ALTERNATE",
        ' ignoring case, so this heading must keep that word.
        tmp = "**Alternate Pin List"
        obw.WriteLine(tmp)

        ' The loader below reads alternate pin lines in the XT layout only, so that layout is
        ' written whatever the Xref list type.
        FMAT = "XT"
        ' Every header line starts with ** so the loader skips it as data, and each filter line is
        ' followed by a blank line.
        Select Case UCase(FMAT)
            Case "XTV"
                tmp = "**Filtered by Part Package Library Value Type Component"
                obw.WriteLine(tmp)
                obw.WriteLine()
                tmp = "**Part|Package|Library|Value|Type|Component|Pin=AltPin"
            Case "XT"
                tmp = "**Filtered by Part Package Library Type"
                obw.WriteLine(tmp)
                obw.WriteLine()
                tmp = "**Part|Package|Library|Type|Pin=AltPin"
            Case "X"
                tmp = "**Filtered by Part Package Library"
                obw.WriteLine(tmp)
                obw.WriteLine()
                tmp = "**Part|Package|Library|Pin=AltPin"
        End Select
        ' The column legend also starts with ** and is ignored on load.
        obw.WriteLine(tmp)

        Dim vcm As String = ""
        Dim vFrom As String = ""
        Dim vTo As String = ""
        Dim vRefDes As String = ""
        Dim vPart As String = ""
        Dim vLibr As String = ""
        Dim vUPart As String = ""
        Dim vTyp As String = ""
        Dim vPrevUPart As String = ""
        Dim vPkg As String = ""
        Dim vUPkg As String = ""
        Dim vValue As String = ""
        Dim vPin As String = ""
        Dim vAltPin As String = ""

        ' DataIn carries the look-ahead result from one pass of the XT or X loop to the next; it
        ' starts False so the first sorted entry sets the group key.
        Dim i As Integer = 0
        Dim DataIn As Boolean = False

        ' Both lists are rebuilt on every call: AltPins starts with one empty slot that each new
        ' entry fills before the array grows by one, and UsedPins starts empty so PinNotUsed sees
        ' only this run's pins.
        ReDim DBA.AltPins(0)
        ReDim UsedPins(0)

        Dim irec As Integer
        'get the alt pin data for this part !!!    no dupes
        For irec = 0 To NL.RowCount - 1
            ' Row irec of NL is read together with entry irec of DBA.Nets, so the grid and the
            ' array must stay in the same order.
            If NL.Rows(irec).Cells(2).Style.BackColor = Color.Tomato Then
                vUPart = UCase(DBA.Nets(irec).Component)
                vPin = DBA.Nets(irec).Pin
                vAltPin = DBA.Nets(irec).AltPin
                'get the part from parts
                For i = 0 To UBound(DBA.Parts) - 1
                    With DBA
                        If vUPart = .Parts(i).Component Then
                            'Just get the fields and not the refdes at this point.......
                            vTyp = .Parts(i).CompType
                            vPart = .Parts(i).Part
                            vPkg = .Parts(i).Package
                            vLibr = .Parts(i).Library
                            vValue = .Parts(i).Value
                            'add the alt pin, pin   ===============================================
                            With DBA
                                .AltPins(UBound(.AltPins)).Type = vTyp
                                .AltPins(UBound(.AltPins)).Comp = vUPart
                                .AltPins(UBound(.AltPins)).Part = vPart
                                .AltPins(UBound(.AltPins)).Package = vPkg
                                .AltPins(UBound(.AltPins)).Library = vLibr
                                .AltPins(UBound(.AltPins)).value = vValue
                                .AltPins(UBound(.AltPins)).Pin = vPin
                                .AltPins(UBound(.AltPins)).AltPin = vAltPin
                                ' Growing after filling keeps an empty trailing slot, which is why
                                ' the loops below stop at UBound - 1.
                                ReDim Preserve .AltPins(UBound(.AltPins) + 1)
                            End With
                        End If
                    End With
                Next
            End If
        Next

        ' FMAT still holds the value set above and is passed to PinNotUsed to choose which fields
        ' identify a used pin.
        Select Case FMAT
            Case "XTV"
                ' Each sorted entry is written with all seven fields and no duplicate filtering.
                DBA.SortAltPins("Part,Package,Library,Value,Type,Comp,Pin")
                For i = 0 To UBound(DBA.SortedAltPins) - 1
                    With DBA
                        tmp = .SortedAltPins(i).Part & "|" & .SortedAltPins(i).Package & "|" & .SortedAltPins(i).Library & "|" & .SortedAltPins(i).value & "|" & .SortedAltPins(i).Type & "|" & .SortedAltPins(i).Comp & "|" & .SortedAltPins(i).Pin & "=" & .SortedAltPins(i).AltPin
                        obw.WriteLine(tmp)
                    End With
                Next
            Case "XT"
                ' These keys put entries with the same part, package, library and type next to
                ' each other, ordered by component and then pin, so the first component met for a
                ' pin is the one whose alternate pin is written.
                DBA.SortAltPins("Part,Package,Library,Type,Comp,Pin")
                For i = 0 To UBound(DBA.SortedAltPins) - 1
                    With DBA
                        ' tried to find each pin of the part for a particular type but only got one
                        If DataIn = False Then
                            vUPart = UCase(.SortedAltPins(i).Comp)
                            vTyp = UCase(.SortedAltPins(i).Type)
                            vPrevUPart = UCase(.SortedAltPins(i).Part)
                            vPkg = UCase(.SortedAltPins(i).Package)
                            vLibr = UCase(.SortedAltPins(i).Library)
                            vValue = UCase(.SortedAltPins(i).value)
                            vPin = UCase(.SortedAltPins(i).Pin)
                            vAltPin = UCase(.SortedAltPins(i).AltPin)
                        Else
                            DataIn = False
                        End If

                        'if a pin of the part is used for a particular refdes it is not added again to the file
                        If UCase(.SortedAltPins(i).Type) = vTyp And UCase(.SortedAltPins(i).Part) = vPrevUPart And UCase(.SortedAltPins(i).Package) = vPkg And UCase(.SortedAltPins(i).Library) = vLibr Then
                            ' A pin already written for this part, package, library and type is
                            ' skipped. Each pin then appears only once per group, even when several
                            ' components use the same part.
                            If PinNotUsed(.SortedAltPins(i).Part, .SortedAltPins(i).Package, .SortedAltPins(i).Library, .SortedAltPins(i).Type, .SortedAltPins(i).Pin, FMAT) Then
                                ' Example: with entries sorted as U1 pin 3, U1 pin 5, U2 pin 3
                                ' sharing identical part, package, library and type text, the
                                ' first two are written and recorded, and U2 pin 3 finds its match
                                ' in UsedPins and is skipped.
                                tmp = .SortedAltPins(i).Part & "|" & .SortedAltPins(i).Package & "|" & .SortedAltPins(i).Library & "|" & .SortedAltPins(i).Type & "|" & .SortedAltPins(i).Pin & "=" & .SortedAltPins(i).AltPin
                                obw.WriteLine(tmp)
                                ' cnt is the empty last slot of UsedPins; it is filled, then the
                                ' array grows by one to keep a new empty slot.
                                Dim cnt As Integer = UBound(UsedPins)
                                UsedPins(cnt).Part = .SortedAltPins(i).Part
                                UsedPins(cnt).Pkg = .SortedAltPins(i).Package
                                UsedPins(cnt).Libr = .SortedAltPins(i).Library
                                UsedPins(cnt).Typ = .SortedAltPins(i).Type
                                UsedPins(cnt).Pin = DBA.SortedAltPins(i).Pin
                                ReDim Preserve UsedPins(UBound(UsedPins) + 1)
                            End If
                        End If

                        'This strangely causes the one before to be output last so that if all pins of the part are used then the last one is added not the first one
                        If UCase(.SortedAltPins(i + 1).Part) = vPrevUPart And UCase(.SortedAltPins(i + 1).Package) = vPkg And UCase(.SortedAltPins(i + 1).Library) = vLibr And UCase(.SortedAltPins(i + 1).Type) = vTyp Then
                            DataIn = True
                        End If
                    End With
                Next
            ' Same grouping as XT but without the type: the key, the look-ahead and the UsedPins
            ' record leave Type out, and PinNotUsed ignores it because fmat is not "XT".
            Case "X"
                DBA.SortAltPins("Part,Package,Library,Comp,Pin")
                For i = 0 To UBound(DBA.SortedAltPins) - 1
                    With DBA
                        If DataIn = False Then
                            vUPart = UCase(.SortedAltPins(i).Comp)
                            vTyp = UCase(.SortedAltPins(i).Type)
                            vPrevUPart = UCase(.SortedAltPins(i).Part)
                            vPkg = UCase(.SortedAltPins(i).Package)
                            vLibr = UCase(.SortedAltPins(i).Library)
                            vValue = UCase(.SortedAltPins(i).value)
                            vPin = UCase(.SortedAltPins(i).Pin)
                            vAltPin = UCase(.SortedAltPins(i).AltPin)
                        Else
                            DataIn = False
                        End If

                        If UCase(.SortedAltPins(i).Part) = vPrevUPart And UCase(.SortedAltPins(i).Package) = vPkg And UCase(.SortedAltPins(i).Library) = vLibr Then
                            If PinNotUsed(.SortedAltPins(i).Part, .SortedAltPins(i).Package, .SortedAltPins(i).Library, .SortedAltPins(i).Type, .SortedAltPins(i).Pin, FMAT) Then
                                tmp = .SortedAltPins(i).Part & "|" & .SortedAltPins(i).Package & "|" & .SortedAltPins(i).Library & "|" & .SortedAltPins(i).Pin & "=" & .SortedAltPins(i).AltPin
                                obw.WriteLine(tmp)
                                Dim cnt As Integer = UBound(UsedPins)
                                UsedPins(cnt).Part = .SortedAltPins(i).Part
                                UsedPins(cnt).Pkg = .SortedAltPins(i).Package
                                UsedPins(cnt).Libr = .SortedAltPins(i).Library
                                UsedPins(cnt).Pin = DBA.SortedAltPins(i).Pin
                                ReDim Preserve UsedPins(UBound(UsedPins) + 1)
                            End If
                        End If

                        If UCase(.SortedAltPins(i + 1).Part) = vPrevUPart And UCase(.SortedAltPins(i + 1).Package) = vPkg And UCase(.SortedAltPins(i + 1).Library) = vLibr Then
                            DataIn = True
                        End If
                    End With
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Scans the filled slots of UsedPins and returns False at the first entry with the same part,
    ''' package, library and pin, plus type when fmat is "XT"; with nothing recorded it returns
    ''' True. These compares are case-sensitive, unlike the uppercased group keys in GenAltPinList.
    ''' </summary>
    Private Function PinNotUsed(ByVal part As String, ByVal pkg As String, ByVal libr As String, ByVal typ As String, ByVal pin As String, ByVal fmat As String) As Boolean

        For i = 0 To UBound(UsedPins) - 1
            If fmat = "XT" Then
                If UsedPins(i).Part = part And UsedPins(i).Pkg = pkg And UsedPins(i).Libr = libr And UsedPins(i).Typ = typ And UsedPins(i).Pin = pin Then
                    Return False
                End If
            Else
                If UsedPins(i).Part = part And UsedPins(i).Pkg = pkg And UsedPins(i).Libr = libr And UsedPins(i).Pin = pin Then
                    Return False
                End If
            End If
        Next

        Return True
    End Function

    '= Input from here - Output to a file created by this same utility =========================

    Private Sub DoXrefMenuLoadList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DoXrefMenuLoadList.Click, DoLoadAltPinFile.Click
        ' Handles both load menu items with the same steps and the same file layout.
        Dim tmp As String = ""
        Dim citms(0) As String
        Dim Lupd1Stng As String = ""
        Dim Lupd2Stng As String = ""
        Dim Lupd3Stng As String = ""
        Dim vFullCmp As String = ""
        Dim vCmpID As Integer = 0
        Dim vRefDes As String = ""
        Dim vcm As String = ""
        ' vPreProc turns True at the "**Alternate" heading and never back, splitting the file into
        ' an Xref part and an alternate pin part.
        Dim vPreProc As Boolean = False
        Dim FileLine As String = ""
        Dim Rec2 As String = ""
        Dim vFromUpd As String = ""
        Dim vPartUpd As Boolean = False
        Dim vPkgUpd As Boolean = False
        Dim vLibrUpd As Boolean = False
        Dim vPart As String = ""
        Dim vPkg As String = ""
        Dim vLibr As String = ""
        Dim vTyp As String = ""
        Dim XrefType As String = ""
        ' vUpd is never reset, so once a filter line changes an option the refresh calls run for
        ' that line.
        Dim vUpd As Boolean = False

        With Me

            'setup default responses did not start as doing all changes so some things need default values
            .XL.CurrentCell = Nothing
            ' The fill steps below only write into empty cells, so all part, package, library and
            ' alternate pin cells are emptied first; a value left from an earlier load would
            ' otherwise block the new one.
            For irec = 0 To .XL.RowCount - 1
                .XL.Rows(irec).Cells(1).Value = ""
                .XL.Rows(irec).Cells(2).Value = ""
                .XL.Rows(irec).Cells(3).Value = ""
            Next
            For irec = 0 To .NL.RowCount - 1
                .NL.Rows(irec).Cells(3).Value = ""
            Next
            ' The first XL row's cell colours decide which columns may be filled; XL needs at
            ' least one row here.
            If .XL.Rows(0).Cells(1).Style.BackColor = Color.White Then vPartUpd = True
            If .XL.Rows(0).Cells(2).Style.BackColor = Color.White Then vPkgUpd = True
            If .XL.Rows(0).Cells(3).Style.BackColor = Color.White Then vLibrUpd = True

            'Do stuff
            With .FOpen
                .AddExtension = True
                .CheckFileExists = True
                .DefaultExt = "txt"
                .FileName = "*_XRef.txt"
                .Filter = "Xref Files|*_XRef.txt|Xref Files|*.txt|All Files|*.*"

                ' The dialog opens in the last used folder, or in the Projects folder under
                ' BasePath when none is set.
                If LastPath = "" Then
                    .InitialDirectory = BasePath & "Projects\"
                Else
                    .InitialDirectory = LastPath
                End If
                ' Cancel returns with the grids already cleared above.
                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

                Dim INXR As New StreamReader(.FileName)
                Try
                ' Peek is tested after each line, so the first ReadLine runs even on an empty
                ' file; its Nothing result equals "" in Visual Basic and is skipped like a blank
                ' line, and Continue Do goes straight to that Peek test.
                Do
                    tmp = INXR.ReadLine
                    If tmp = "" Then
                        Continue Do
                    End If

                    ' The output mode is switched through OutFileChanged only when the text after
                    ' the colon differs from GenMode, ignoring case.
                    If UCase(tmp).Contains("**OUTPUT FORMAT:") Then
                        WTF.GetSplitVals(tmp, Lupd1Stng, Lupd2Stng, ":", True)
                        If Not UCase(GenMode) = UCase(Lupd2Stng) Then
                            OutFileChanged(Lupd2Stng)
                        End If
                    End If

                    'Get filters and update output screens (the alternate pin list's own filter line
                    ' names its layout, not the Xref filter)
                    If UCase(tmp).Contains("**FILTERED") And Not vPreProc Then
                        ' XREF TYPE VALUE is tested before XREF TYPE because the shorter text is
                        ' part of the longer one, and any other filter line counts as X. Each case
                        ' sets DEPI and DCTI to its own pair (XTV: False, False; XT: False, True;
                        ' X: True, True) and flags a refresh only if that changes them.
                        If UCase(tmp).Contains("XREF TYPE VALUE") Then
                            XrefType = "XTV"
                            If DBA.DEPI Or DBA.DCTI Then
                                DBA.DEPI = False
                                DBA.DCTI = False
                                vUpd = True
                            End If
                        ElseIf UCase(tmp).Contains("XREF TYPE") Then
                            XrefType = "XT"
                            If DBA.DEPI Or Not DBA.DCTI Then
                                DBA.DEPI = False
                                DBA.DCTI = True
                                vUpd = True
                            End If
                        Else
                            XrefType = "X"
                            If Not DBA.DEPI Or Not DBA.DCTI Then
                                DBA.DEPI = True
                                DBA.DCTI = True
                                vUpd = True
                            End If
                        End If

                        ' DEPO and DCTO are then made equal to DEPI and DCTI, flagging a refresh
                        ' when either differed.
                        If Not DBA.DEPI = DBA.DEPO Then
                            vUpd = True
                            DBA.DEPO = DBA.DEPI
                        End If
                        If Not DBA.DCTI = DBA.DCTO Then
                            vUpd = True
                            DBA.DCTO = DBA.DCTI
                        End If

                        ' The refresh runs before the data lines that follow this filter line are
                        ' read.
                        If vUpd Then
                            UpdateValHeaderColor()
                            SeedInXref()
                            SeedOutXref(False, True)
                            UpdateOptions()
                        End If
                    End If

                    If UCase(tmp).Contains("**ALTERNATE") Then
                        'Clears out all the alternate pin entries that may be loaded in to the .nl grid
                        For i = 0 To NL.RowCount - 1
                            ' Only rows whose pin cell is already empty are touched, and each
                            ' touched cell is also selected.
                            If CStr(NL.Rows(i).Cells(2).Value) = "" Then
                                NL.Rows(i).Cells(2).Selected = True
                                NL.Rows(i).Cells(2).Value = ""
                            End If
                        Next
                        vPreProc = True
                    End If

                    ' Lines starting with ** are headings, legends and filter lines and carry no
                    ' data; every other line goes to the branch chosen by vPreProc.
                    If WTF.LeftStr(tmp, 2) = "**" Then
                        'Process nothing
                    ElseIf Not vPreProc Then
                        ' In an Xref line the text before "=", up to the first "|", is the
                        ' component, compared uppercased with column 5 of XL, and the text after
                        ' "=" is split on "|" into citms.
                        If WTF.GetSplitVals(tmp, Lupd1Stng, Lupd2Stng, "=") Then
                            WTF.GetSplitVals(Lupd1Stng, Lupd1Stng, FileLine, "|")
                            vFullCmp = UCase(Lupd1Stng)

                            vCmpID = WTF.SplitString(Lupd2Stng, "|", False, True, citms)
                            vPart = "" : vPkg = "" : vLibr = ""

                            ' How many fields are taken depends on the filter type: X takes only
                            ' the part, XT the part and package, XTV all three, and the rest stay
                            ' "". Example: with XT and a right side of "P1|PK1|LB1", part is P1,
                            ' package PK1 and library "", so an enabled library column receives
                            ' "".
                            Select Case XrefType
                                Case "X"
                                    vPart = citms(0)
                                Case "XT"
                                    vPart = citms(0)
                                    vPkg = citms(1)
                                Case "XTV"
                                    vPart = citms(0)
                                    vPkg = citms(1)
                                    vLibr = citms(2)
                            End Select

                            ' Only empty cells of a matching XL row are written, and only in
                            ' columns whose flag is on; CurrentCell is moved onto each cell before
                            ' its value is set and RefreshEdit is called after.
                            For irec = 0 To Me.XL.RowCount - 1
                                If UCase(CStr(Me.XL.Rows(irec).Cells(5).Value)) = vFullCmp Then
                                    If CStr(Me.XL.Rows(irec).Cells(1).Value) = "" Then
                                        If vPartUpd = True Then
                                            Me.XL.CurrentCell = Me.XL.Rows(irec).Cells(1)
                                            Me.XL.Rows(irec).Cells(1).Value = vPart : Me.XL.RefreshEdit()
                                        End If
                                    End If
                                    If CStr(Me.XL.Rows(irec).Cells(2).Value) = "" Then
                                        If vPkgUpd = True Then
                                            Me.XL.CurrentCell = Me.XL.Rows(irec).Cells(2)
                                            Me.XL.Rows(irec).Cells(2).Value = vPkg : Me.XL.RefreshEdit()
                                        End If
                                    End If
                                    If CStr(Me.XL.Rows(irec).Cells(3).Value) = "" Then
                                        If vLibrUpd = True Then
                                            Me.XL.CurrentCell = Me.XL.Rows(irec).Cells(3)
                                            Me.XL.Rows(irec).Cells(3).Value = vLibr : Me.XL.RefreshEdit()
                                        End If
                                        ' After the first matching row whose library cell was
                                        ' empty, the line is done, so later XL rows with the same
                                        ' component are left as they are.
                                        Continue Do
                                    End If
                                End If
                            Next
                        End If
                    Else
                        ' An alternate pin line uses the layout GenAltPinList writes,
                        ' Part|Package|Library|Type|Pin=AltPin, so Lupd2Stng ends up holding the
                        ' alternate pin.
                        WTF.GetSplitVals(tmp, Lupd1Stng, Lupd2Stng, "=", True)

                        WTF.SplitString(Lupd1Stng, "|", False, True, citms)
                        WTF.RedimIt(citms, 6)
                        ' vcm takes the fourth field, which the writer fills with the type, and
                        ' vTyp the fifth, the pin; ComponentIs gets vcm as its type, and the pin
                        ' cell is compared with vTyp.
                        vPart = citms(0) : vPkg = citms(1) : vLibr = citms(2) : vcm = citms(3) : vTyp = citms(4)


                        ' Every NL row with a Tomato pin cell and an empty alternate pin cell is
                        ' tested, so one line fills that pin on each matching component, and a
                        ' cell filled by an earlier line is not overwritten.
                        For irec = 0 To Me.NL.RowCount - 1
                            If Me.NL.Rows(irec).Cells(2).Style.BackColor = Color.Tomato And CStr(Me.NL.Rows(irec).Cells(3).Value) = "" Then
                                If ComponentIs(CStr(Me.NL.Rows(irec).Cells(1).Value), vPart, vPkg, vLibr, vcm) Then
                                    ' The pin compare is exact text, while ComponentIs ignores
                                    ' case.
                                    If CStr(Me.NL.Rows(irec).Cells(2).Value) = vTyp Then
                                        Me.NL.CurrentCell = Me.NL.Rows(irec).Cells(3)
                                        Me.NL.Rows(irec).Cells(3).Value = Lupd2Stng : Me.NL.RefreshEdit()
                                        ' CellEnter starts no edit on a cell that is already current or
                                        ' not yet white, and the last cell is never left, so the value
                                        ' goes to the data here, as CellEndEdit sends a typed one.
                                        UpdateNetList(CStr(Me.NL.Rows(irec).Cells(1).Value), vTyp, Lupd2Stng, CStr(If(Me.NL.ColumnCount = 6, Me.NL.Rows(irec).Cells(5).Value, ""))) : DBF.InXrefChanged = True
                                    End If
                                End If
                            End If
                        Next
                    End If
                Loop While Not INXR.Peek = -1
                Finally
                ' Close and Dispose run in Finally so the file is released even when a line throws
                ' during the load.
                INXR.Close()
                INXR.Dispose()
                End Try
                ' Moves the selection back to the first cell after the load, which commits the last
                ' filled XL cell.
                Me.XL.CurrentCell = Me.XL.Rows(0).Cells(0)
            End With
        End With
    End Sub

    ''' <summary>
    ''' True when the Parts entry of component comp matches the four other fields, ignoring case.
    ''' The last Parts slot is not read.
    ''' </summary>
    Private Function ComponentIs(ByVal comp As String, ByVal part As String, ByVal pkg As String, ByVal libr As String, ByVal typ As String) As Boolean

        Dim iRec As Integer
        ' The loader passes the file's fourth field as typ, so a line matches only components
        ' whose CompType equals the type written for that group.
        For iRec = 0 To UBound(DBA.Parts) - 1
            With DBA
                If UCase(.Parts(iRec).Component) = UCase(comp) And _
                    UCase(.Parts(iRec).Part) = UCase(part) And _
                    UCase(.Parts(iRec).Package) = UCase(pkg) And _
                    UCase(.Parts(iRec).Library) = UCase(libr) And _
                    UCase(.Parts(iRec).CompType) = UCase(typ) Then Return True
            End With
        Next
        Return False
    End Function

#End Region

#End Region

End Class
