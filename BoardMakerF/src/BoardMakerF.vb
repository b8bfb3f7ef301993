''' <summary>
''' Writes and reads a BoardMaker wire list: a block of bracketed part lines followed by
''' parenthesised net groups. Saving walks the part and net arrays held by the DBArrays object
''' (sorted copies when DSO is set), validates each field through ChkOutVal, and writes numbered
''' lines through WTF; DBA.SaveEnd then gets the collected error text. Loading first scans the whole
''' file in GetFileType to check its shape and punctuation, then ReadParts and ReadNets consume one
''' shared reader in order, and DBA.LoadEnd gets the results. SetWTF and SetDB must be called before
''' anything else, because every method works through those two objects.
''' </summary>
Public Class BoardMakerF
    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Punctuation still expected in the file. GetFileType resets it to this full set and narrows
    ''' it line by line; LoadWireList treats any remaining character as a format failure.
    ''' </summary>
    Dim needs As String = "[](),"

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim LineNo As Integer = 1
        Dim errs As String = ""
        Dim CompErrors As Boolean = False
        Dim NetsErrors As Boolean = False
        ' The two writers share this stream and the LineNo counter, so the nets continue the line
        ' numbering where the parts stopped.
        Dim obw As System.IO.StreamWriter = New System.IO.StreamWriter(filn)

        If DBA.DSO Then
            CompErrors = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
            NetsErrors = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            CompErrors = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
            NetsErrors = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If

        ' The stream is closed before SaveEnd so the finished file is flushed to disk when SaveEnd
        ' runs.
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(CompErrors, PartHdr, PartErrors, True, "", "", NetsErrors, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    Private Function WriteComponents(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim pl As String = ""
        Dim ScopeStr As String = ""
        Dim PkgStr As String = ""
        Dim LibStr As String = ""

        ' The loop stops at UBound - 1, so the element at the upper bound is not written.
        For I As Integer = 0 To UBound(ARAP) - 1
            With ARAP(I)
                If DBA.DSO Then
                    DBA.XPkg = .Package
                    DBA.XLib = .Library
                Else
                    ' Outside DSO mode, the package is looked up through the cross-reference, and
                    ' DBA.XPkg holds the result for the check below.
                    DBA.GetXrefFromEDWin(.XRefID, .Value, .CompType)
                End If
                ' DBA.XPkg is read after either branch. The value falls back to the BoardMaker
                ' default.
                If DBA.XPkg = "" Then
                    PkgStr = DBA.GetDefault("BoardMaker", "Pkg")
                Else
                    PkgStr = DBA.XPkg
                End If
                If .Value = "" Then
                    LibStr = DBA.GetDefault("BoardMaker", "Val")
                Else
                    LibStr = .Value
                End If
                ' A part U1 with package DIP14 and value 7400 gives "[U1,DIP14,7400]".
                ' GetFileType and ReadParts expect this three-field bracketed form.
                pl = "[" & .Component & "," & PkgStr & "," & LibStr & "]"
                ' These checks append any problems to ScopeStr, which becomes this section's error
                ' text and its Boolean result.
                DBA.ChkOutVal("C", .Component, LineNo, True, "C", pl, ScopeStr)
                DBA.ChkOutVal("PKG", DBA.XPkg, PkgStr, LineNo, True, "C", pl, ScopeStr)
                DBA.ChkOutVal("VAL", .Value, LibStr, LineNo, True, "C", pl, ScopeStr)
                WTF.WriteLine(obw, LineNo, pl)
            End With
        Next
        PartErrors &= ScopeStr
        Return WTF.ToBool(ScopeStr)
    End Function

    Private Function WriteNets(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim pl As String = ""
        Dim OldNet As String = ""
        Dim ScopeStr As String = ""
        Dim Pin As String = ""
        Dim cnt As Integer = 0
        Dim InANet As Boolean = False
        Dim HasEmptyNet As Boolean = False

        ' Entries of one net are expected to be adjacent: a group opens only when .Net differs
        ' from the previous entry's.
        For I As Integer = 0 To UBound(ARAN) - 1
            With ARAN(I)
                Pin = DBA.GetPin(I, ARAN)

                If OldNet <> .Net Then
                    If Trim(pl) <> "" Then WTF.WriteLine(obw, LineNo, pl)
                    ' HasEmptyNet marks a "(" that is still open, so the previous group gets its
                    ' closing ")" before a new one starts.
                    If HasEmptyNet = True Then
                        pl = ")"
                        WTF.WriteLine(obw, LineNo, pl)
                        HasEmptyNet = False
                    End If
                    InANet = False
                    OldNet = .Net
                    ' With DDEN set, an empty net gets no group at all. Otherwise it gets an "EN"
                    ' error and a header with no pin lines, because InANet suppresses its pin.
                    If DBA.IsEmptyNet(.Component, Pin, I, ARAN) Then
                        If DBA.DDEN = True Then
                            pl = ""
                            Continue For
                        Else
                            DBA.AddToET("EN", LineNo + 1, True, "N", "", OldNet, ScopeStr, "I")
                            InANet = True
                        End If
                    End If
                    pl = "("
                    HasEmptyNet = True
                    WTF.WriteLine(obw, LineNo, pl)
                    ' A net named GND gives the header "GND,10,10,10,SIGNAL". GetFileType and
                    ' ReadNets recognise this five-field form as a net header.
                    pl = OldNet & ",10,10,10,SIGNAL"
                    WTF.WriteLine(obw, LineNo, pl)
                    cnt = 0
                End If
                If InANet = False Then
                    ' Pins are written one per line as "component,pin", for example "U1,7".
                    pl = .Component & "," & Pin
                Else
                    pl = ""
                End If
                If pl <> "" Then
                    DBA.ChkOutVal("C", .Component, LineNo, True, "N", pl, ScopeStr)
                    DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", pl, ScopeStr)
                    WTF.WriteLine(obw, LineNo, pl)
                    pl = ""
                End If
            End With
        Next
        ' Closes the final group, which no later change of net name could close.
        If HasEmptyNet = True Then
            pl = ")"
            WTF.WriteLine(obw, LineNo, pl)
        End If
        NetErrors &= ScopeStr
        Return WTF.ToBool(ScopeStr)
    End Function

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim FileType As String
        Dim PMsg As String = ""
        Dim ier As Integer = 0
        Dim ParseError As Boolean = False
        Dim partsExistT As Boolean = False
        Dim netsExistT As Boolean = False
        Dim EndFound As Boolean = False
        Dim partCount As Integer = 0
        Dim CErrors As Boolean = False

        ' A missing file returns with no error entry and without calling LoadEnd.
        If System.IO.File.Exists(filn) = False Then Exit Sub
        Dim ibr As System.IO.StreamReader = New System.IO.StreamReader(filn)

        ' GetFileType reads the file with its own reader, so ibr is still at the start when
        ' ReadParts runs.
        FileType = GetFileType(filn, ier)

        ' A format failure or missing punctuation stops the load before any part or net is read.
        ' The IFFN entry lists the punctuation characters that are still missing.
        If FileType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", ier, True, "F", PMsg, needs, HeaderErrors, "C")
            End If
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", ier, True, "F", PMsg, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' Line numbering restarts at zero because ibr reads from the top of the file.
                ier = 0
                CErrors = True
                partsExistT = ReadParts(ibr, PartErrors, ier, PMsg, partCount)
                ' ReadNets continues from the point where ReadParts stopped, so these two calls
                ' must run in this order.
                netsExistT = ReadNets(ibr, NetErrors, ier, PMsg, FileType, partCount)
                EndFound = True
            End If
        End If
        ibr.Close()
        ibr.Dispose()

        DBA.LoadEnd(CErrors, Header, HeaderErrors, partsExistT, PartHdr, PartErrors, True, "", "", netsExistT, NetHdr, NetErrors, EndFound, EndHdr, EndErrors, partCount, "()", 0, "", WireListFile, filn, True)
    End Sub

    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String

        Dim tl As String = "", FileType As String = ""
        Dim cnt As Integer = 0
        Dim CompField As String = "", NetField As String = ""
        Dim foundComponents As Boolean = False
        Dim foundNets As Boolean = False
        Dim EndFound As Boolean = False
        Dim lnno As Integer = 0
        Dim CL As String = ""

        Dim ibr As System.IO.StreamReader = New System.IO.StreamReader(filn)
        needs = "[](),"
        While ibr.Peek <> -1
            ' Lines are upper-cased here, so "signal" in the header field also matches.
            tl = UCase(WTF.ReadLine(ibr, ln, True, False))
            If tl = "" Then
            Else
                If foundComponents = False Then
                    ' A components line starts with "[", ends with "]" and has exactly two commas,
                    ' as in "[U1,DIP14,7400]".
                    If WTF.LeftStr(tl, 1) = "[" And WTF.RightStr(tl, 1) = "]" And Split(tl, WTF.Comma).Length - 1 = 2 Then
                        foundComponents = True
                    End If
                End If
                If foundComponents = True And foundNets = False Then
                    ' must be netted
                    cnt = WTF.SplitString(tl, ",")
                    ' After the parts, a five-field line ending in SIGNAL marks the start of the
                    ' nets.
                    If cnt = 5 Then
                        If UCase(WTF.Aray(4)) = "SIGNAL" Then
                            foundNets = True
                        End If
                    End If
                End If
                If foundNets = True Then
                    cnt = WTF.SplitString(tl, ",")
                    ' Any two-field line after that, such as a pin line, counts as the closing
                    ' part of the file.
                    If cnt = 2 Then
                        EndFound = True
                    End If
                End If
                ' Only the first line with forbidden punctuation is recorded. Its error text is
                ' kept in CL because later checks may overwrite DBA.PunctuationErr.
                If lnno = 0 And DBA.HasPuncuation(tl, "{*':#*|^") Then
                    lnno = ln : CL = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(tl, needs)
            End If
        End While

        ' All three sections must be seen for the file to count as "Standard". An empty result
        ' makes LoadWireList report IFF.
        If foundComponents = True And foundNets = True And EndFound = True Then
            FileType = "Standard"
        End If

        ' When punctuation is found, ln returns that line's number for the IFFP message. Otherwise
        ' it keeps the count left by the last read.
        If lnno <> 0 Then
            ln = lnno : DBA.PunctuationErr = CL
        End If

        ibr.Close()
        ibr.Dispose()
        Return FileType
    End Function
    '   End of File Type check code

    Private Function ReadParts(ByVal obr As System.IO.StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String, ByRef pc As Integer) As Boolean
        Dim Comp As String = "", CompLib As String = ""
        Dim Val As String = ""
        Dim scopeErr As String = ""
        Dim RN As Integer = 0

        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            ' pc is updated on every line read, including the "(" line that ends this section.
            pc = WTF.UpdateCount(tl, pc, "(", ")")

            If tl = "" Then
                ' ignore blank lines
            Else
                ' The first "(" line ends the part section. The jump to PartsDone skips the
                ' end-of-file error below, and that line has already been consumed from the
                ' stream.
                If WTF.LeftStr(tl, 1) = "(" Then GoTo PartsDone
                If WTF.LeftStr(tl, 1) <> "[" Then
                    DBA.AddToET("CMM", LineNo, True, "C", tl, "[", scopeErr, "E")
                End If
                If WTF.RightStr(tl, 1) <> "]" Then
                    DBA.AddToET("CMM", LineNo, True, "C", tl, "]", scopeErr, "E")
                End If
                ' The brackets are removed even after a CMM error, so the fields can still be
                ' read.
                tl = WTF.TrimIt(tl, "[")
                tl = WTF.TrimIt(tl, "]")
                RN = WTF.SplitString(tl, ",")
                ' A line without exactly three fields is reported as PCE. WTF.Aray is resized
                ' before the three fields are read.
                If RN <> 3 Then
                    DBA.AddToET("PCE", LineNo, True, "C", tl, "", scopeErr, "E")
                    WTF.RedimIt(WTF.Aray, 3)
                End If
                Comp = WTF.Aray(0)
                CompLib = WTF.Aray(1)
                Val = WTF.Aray(2)

                DBA.AddComponent(Comp, False, "", True, CompLib, False, "", True, Val, LineNo, tl, True, scopeErr)

            End If

        End While
        ' Reached only when the stream ends without a "(" line, meaning no net section follows the
        ' parts.
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", scopeErr, "C")

PartsDone:
        PartErrors &= scopeErr
        Return WTF.ToBool(scopeErr)
    End Function


    Private Function ReadNets(ByVal obr As System.IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String, ByRef FileType As String, ByRef pc As Integer) As Boolean
        Dim tlast As String = "", NetHeader As String = "", comp As String = "", pin As String = "", Nm As String = ""
        Dim NetCount As Boolean = True
        Dim cnt As Integer
        Dim OldNet As String = ""
        Dim OldNetLine As Integer = 0
        ' Pnum counts the pins of the current net. -1 means no net header has been seen yet, so
        ' the checks at the next header do nothing.
        Dim Pnum As Integer = -1
        Dim firstC As Boolean = True

        Dim ErrString As String = ""

        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            pc = WTF.UpdateCount(tl, pc, "(", ")")

            ' Bracket lines carry no data here. Grouping comes only from the five-field header
            ' lines.
            If tl = "" Then
            ElseIf tl = "(" Then
            ElseIf tl = ")" Then
            Else

                cnt = WTF.SplitString(tl, ",")

                If cnt = 5 Then
                    ' A new header closes the previous net. With no pins it is added as an empty
                    ' net unless DDEN is set. With one pin it gets an "SNN" entry.
                    If Pnum = 0 Then
                        If DBA.DDEN = False Then
                            DBA.AddEmptyNet(NetHeader, OldNetLine, OldNet, ErrString)
                        End If
                    End If
                    If Pnum = 1 Then
                        DBA.AddToET("SNN", OldNetLine, True, "N", OldNet, "", ErrString, "I")
                    End If
                    NetHeader = WTF.Aray(0)
                    ' OldNet keeps the whole header line and OldNetLine its line number, for the
                    ' messages about this net.
                    OldNet = tl
                    OldNetLine = LineNo
                    Pnum = 0
                    firstC = True

                ElseIf cnt = 2 Then
                    comp = WTF.Aray(0)
                    pin = WTF.Aray(1)
                    ' firstC is True only for the first pin after a header. Lines with any other
                    ' field count fall through and are ignored.
                    DBA.AddNet(NetHeader, comp, pin, LineNo, OldNetLine, tl, OldNet, firstC, ErrString)
                    Pnum = Pnum + 1
                    firstC = False
                End If
            End If

        End While

        ' The last net has no following header, so its pin count is checked here.
        If Pnum = 0 Then
            If DBA.DDEN = False Then
                DBA.AddEmptyNet(NetHeader, OldNetLine, OldNet, ErrString)
            End If
        End If
        If Pnum = 1 Then
            DBA.AddToET("SNN", OldNetLine, True, "N", OldNet, "", ErrString, "I")
        End If
        NetErrors &= ErrString
        Return WTF.ToBool(ErrString)
    End Function

    Private Sub RemoveComments(ByRef tl As String)
        Dim I1 As Integer = 0
        Dim I2 As Integer = 0

        I1 = InStr(tl, "/*")
        If I1 > 0 Then
            I2 = InStr(tl, "*/")
            tl = WTF.LeftStr(tl, I1 - 1) & WTF.RightStr(tl, Len(tl) - I2 - 1)
        End If
    End Sub

End Class
