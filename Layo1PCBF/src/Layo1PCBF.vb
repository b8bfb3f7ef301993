' Reads and writes a plain-text board format in two parts: a parts list of fixed-column rows
' (reference, part, package) and a wire list of lines reading NET 'name' followed by component-pin
' pairs. The save methods take parts or nets from the shared DBArrays instance, using the sorted
' arrays when DSO is set, and finish through SaveEnd. The load methods refill Parts or Nets and
' finish through LoadEnd, logging problems with AddToET into the ByRef error strings. SetWTF must
' run before any other method, because WTF starts as Nothing.
Option Explicit On

Imports WTFunctions
Imports DBArrays


Public Class Layo1PCBF
    Private WTF As Functions
    ''' <summary>
    ''' Holds the parts, nets, cross-reference values and error table used by every method; SetDB
    ''' swaps in the caller's instance so results are shared.
    ''' </summary>
    Private DBA As New DBArrays.DBArrays
    ''' <summary>
    ''' Starts as the apostrophe and hyphen. GetFileType passes it through NeedsPunctuation line by
    ''' line, and LoadWireList treats any text left afterwards as a format error. GetFileType
    ''' resets it at the start of each scan.
    ''' </summary>
    Private needs As String = ChrW(39) & ChrW(45)

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Public Sub SavePartsList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim sortedParts() As DBArrays.DBArrays.Part
        Dim rl As String = ""
        Dim t2 As String = ""
        Dim SubKey As String = ""
        Dim LoopX As Integer
        Dim sw As IO.StreamWriter
        Dim fh As Integer = 1
        Dim PartErr As String = ""
        Dim PartOK As Boolean = False

        ' With DSO set, the part and package come straight from each sorted record. Otherwise
        ' GetXrefFromEDWin looks them up from the cross-reference ID, value and type and leaves
        ' them in XPart and XPkg.
        If DBA.DSO Then
            sortedParts = DBA.SortedParts
        Else
            sortedParts = DBA.Parts
        End If

        sw = New System.IO.StreamWriter(filn)
        rl = "# Layo1 PCB Format"
        WTF.WriteLine(sw, fh, rl)

        rl = "# Reference         .... Value Field         Module Field"
        WTF.WriteLine(sw, fh, rl)
        ' The loop stops one short of UBound, so the final array slot is never written.
        For LoopX = 0 To UBound(sortedParts) - 1
            If DBA.DSO Then
                DBA.XPart = sortedParts(LoopX).Part
                DBA.XPkg = sortedParts(LoopX).Package
            Else
                DBA.GetXrefFromEDWin(sortedParts(LoopX).XRefID, _
                    sortedParts(LoopX).Value, _
                    sortedParts(LoopX).CompType)
            End If
            ' An empty part or package falls back to the Layo1PCB defaults, so every row gets all
            ' three columns.
            If DBA.XPart = "" Then
                SubKey = DBA.GetDefault("Layo1PCB", "Part")
            Else
                SubKey = DBA.XPart
            End If
            If DBA.XPkg = "" Then
                t2 = DBA.GetDefault("Layo1PCB", "Pkg")
            Else
                t2 = DBA.XPkg
            End If
            ' The reference fills columns 1-20, "PART " takes 21-25, the part takes 26-45 and the
            ' package starts at 46. These are the positions LoadPartList finds in the second
            ' header line, so a saved file reads back column for column.
            rl = WTF.PadRight(sortedParts(LoopX).Component, 20)
            rl = rl & "PART " & WTF.PadRight(SubKey, 20)
            rl = rl & WTF.PadRight(t2, 20)
            DBA.ChkOutVal("C", sortedParts(LoopX).Component, fh, False, "C", rl, PartErr)
            DBA.ChkOutVal("PRT", DBA.XPart, SubKey, fh, False, "C", rl, PartErr)
            DBA.ChkOutVal("PKG", DBA.XPkg, t2, fh, False, "C", rl, PartErr)
            WTF.WriteLine(sw, fh, rl)
        Next

        sw.Close()
        sw.Dispose()
        PartErrors &= PartErr
        ' PartErrors may already hold the caller's text, but the OK flag is computed from this
        ' call's errors only.
        PartOK = WTF.ToBool(PartErr)
        DBA.SaveEnd(PartOK, PartHdr, PartErrors, True, _
            "", "", True, "", "", WireListFile, filn, True)

    End Sub

    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim sortedNets() As DBArrays.DBArrays.Net
        Dim ovtl As String
        Dim lastnet As String
        Dim PinNbr As String
        Dim loopx As Integer
        Dim linepl As Integer
        Dim fh As Integer
        Dim NetErr As String
        Dim NetOK As Boolean
        Dim ETup As Boolean

        If DBA.DSO Then
            sortedNets = DBA.SortedNets
        Else
            sortedNets = DBA.Nets
        End If

        ovtl = ""
        lastnet = ""
        linepl = 0
        PinNbr = ""
        fh = 1
        NetOK = False
        NetErr = ""
        ETup = True

        Dim sw As New IO.StreamWriter(filn)
        For loopx = 0 To UBound(sortedNets) - 1
            PinNbr = DBA.GetPin(loopx, sortedNets)
            ' A change of net name writes out the previous line and starts a new NET line, so
            ' entries of one net must be adjacent in the array.
            If lastnet <> sortedNets(loopx).Net Then
                lastnet = sortedNets(loopx).Net
                If DBA.IsEmptyNet(sortedNets(loopx).Component, PinNbr, loopx, sortedNets) Then
                    If Not DBA.DDEN Then
                        If ETup Then
                            DBA.AddToET("EN", fh, True, "N", "", lastnet, NetErr, "I")
                        Else
                            DBA.AddToET("EN", fh + 1, True, "N", "", lastnet, NetErr, "I")
                        End If
                    Else
                        GoTo iterateloop
                    End If
                End If

                If ovtl <> "" Then
                    WTF.WriteLine(sw, fh, ovtl)
                    linepl = 0
                End If
                ovtl = ("NET " & ChrW(39)) & lastnet & (ChrW(39))
            End If

            ' linepl counts the entries on the current line. At 5, if the next entry is in the
            ' same net, the four pairs so far are written and the fifth starts a fresh NET line;
            ' later lines then hold five. Example: a 10-pin net gives lines of 4, 5 and 1 pairs,
            ' while a 5-pin net stays on one line. sortedNets(loopx + 1) stays in range because
            ' the loop ends before UBound.
            linepl += 1

            If linepl = 5 Then
                If sortedNets(loopx + 1).Net = sortedNets(loopx).Net Then
                    WTF.WriteLine(sw, fh, ovtl)
                    linepl = 0
                    ovtl = ("NET " & ChrW(39)) & lastnet & (ChrW(39))
                End If
            End If
            If Not DBA.IsEmptyNet(sortedNets(loopx).Component, PinNbr, loopx, sortedNets) Then
                ovtl &= " " & sortedNets(loopx).Component & "-" & PinNbr
                DBA.ChkOutVal("C", sortedNets(loopx).Component, fh, True, "N", ovtl, NetErr)
                DBA.ChkOutVal("PIN", PinNbr, fh, True, "N", ovtl, NetErr)
            End If
iterateloop:
            ETup = False
        Next

        ' No name change follows the last net, so its line is flushed here.
        If ovtl <> "" Then
            WTF.WriteLine(sw, fh, ovtl)
        End If

        sw.Close()
        sw.Dispose()

        NetErrors = NetErrors & NetErr
        NetOK = WTF.ToBool(NetErr)
        ' The part arguments are passed as True and empty so that SaveEnd reports only on the
        ' nets.
        DBA.SaveEnd(True, "", "", True, "", "", NetOK, _
                    NetHdr, NetErrors, WireListFile, filn, True)

    End Sub

    ''' <summary>
    ''' Reads a parts list with one reader in two loops: the first finds the column header and the
    ''' second cuts each later line into name, value and ID.
    ''' </summary>
    Public Sub LoadPartList(ByVal filn As String, ByRef ProjectName As String, _
        ByRef Hdr As String, ByRef HdrErrors As String, ByRef PartHdr As String, _
        ByRef PartErrors As String, ByRef PartListFile As String)

        Dim iffStd As Boolean
        Dim CommIndex As Integer
        Dim readHdr As Boolean
        Dim readPart As Boolean
        Dim lenpl As String
        Dim ValueField As Integer
        Dim ln As Integer
        Dim PartName As String
        Dim LineNo As Integer
        Dim PartDefPgNo As Integer
        Dim x As Integer
        Dim readLine As IO.StreamReader
        Dim LineOne As Boolean
        Dim PartID As String
        Dim SubKey As String
        Dim PartValue As String

        If Not IO.File.Exists(filn) Then Exit Sub
        iffStd = False

        readHdr = True
        readPart = True
        lenpl = ""
        LineNo = 0
        CommIndex = 0
        x = 0
        PartDefPgNo = 0
        ValueField = 0
        PartName = ""
        PartID = ""
        PartValue = ""
        ReDim DBA.Parts(0)

        SubKey = ""
        ln = 1
        LineOne = True
        readLine = New IO.StreamReader(filn)
        ' The search stops at a # line naming both Value Field and Module Field, whose positions
        ' become the column starts. Example: for the header written by SavePartsList these are 26
        ' and 46, so ValueField is 20.
        Do While readLine.Peek <> -1
            lenpl = WTF.ReadLine(readLine, LineNo, False, False)
            If lenpl = "" Then Continue Do
            PartDefPgNo = InStr(UCase(lenpl), "PART", CompareMethod.Binary)
            ' A line containing PART is a data row reached before any header; LineOne stays True
            ' so that row is parsed by the second loop rather than lost.
            If PartDefPgNo > 0 Then
                Exit Do
            End If
            If WTF.LeftStr(lenpl, 1) = "#" Then
                SubKey = lenpl
                ln = LineNo
                CommIndex = InStr(UCase(lenpl), "VALUE FIELD", CompareMethod.Binary)
                x = InStr(UCase(lenpl), "MODULE FIELD", CompareMethod.Binary)
                If CommIndex > 0 And x > 0 Then
                    ValueField = x - CommIndex
                    LineOne = False
                    readHdr = True
                    Exit Do
                End If
            End If
        Loop

        ' A missing heading is logged against the last # line seen, and its column falls back to
        ' 26 or 46, the positions SavePartsList writes.
        If CommIndex = 0 Then
            DBA.AddToET("PM", ln, False, "H", SubKey, "Value Field", HdrErrors, "E")
            CommIndex = 26
        End If
        If x = 0 Then
            DBA.AddToET("PM", ln, False, "H", SubKey, "Module Field", HdrErrors, "E")
            x = 46
        End If


        If CommIndex > 0 And x > 0 Then
            ValueField = x - CommIndex
        Else
            GoTo noPartData
        End If

        Do While readLine.Peek <> -1
            If LineOne Then
                LineOne = False
            Else
                lenpl = WTF.ReadLine(readLine, LineNo, False, False)
            End If
            If lenpl = "" Then Continue Do
            ' With CommIndex 26 and x 46, the name is the first 20 characters, the value is
            ' characters 26-45 and the ID runs from 46 to the end; the six characters before
            ' CommIndex hold the "PART " keyword.
            PartName = Trim(WTF.LeftStr(lenpl, CommIndex - 6))
            PartValue = Trim(Mid(lenpl, CommIndex, ValueField))
            PartID = Trim(WTF.RightStr(lenpl, Len(lenpl) - x + 1))
            DBA.AddComponent(PartName, True, PartValue, True, PartID, False, "", False, "", _
                LineNo, lenpl, False, PartErrors)
        Loop
noPartData:
        readLine.Close()

        ' The error strings may hold the caller's earlier text, so any earlier error also marks
        ' the read as failed.
        If HdrErrors <> "" Then
            readHdr = False
        End If

        If PartErrors <> "" Then
            readPart = False
        End If


        If iffStd Then
            PartListFile = IO.Path.GetFileName(filn)
        End If


        DBA.LoadEnd(readHdr, Hdr, HdrErrors, readPart, PartHdr, PartErrors, _
                        True, "", "", True, "", _
                        "", True, "", "", 0, "", 0, "", PartListFile, filn, False)

    End Sub

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef InputWireListPath As String, ByRef ProjectName As String)
        Dim readNet As Boolean = False
        Dim ln As Integer
        Dim SubKey As String
        Dim readLine As IO.StreamReader
        Dim FF As String

        If Not IO.File.Exists(filn) Then Exit Sub
        SubKey = ""
        ln = 0
        ReDim DBA.Nets(0)


        ' This reader is opened before GetFileType scans the file with its own reader, so ReadNets
        ' still starts at the first line.
        readLine = New IO.StreamReader(filn)
        FF = GetFileType(filn, ln)

        ' An unrecognised format or leftover required punctuation is a format error, and needs is
        ' logged so the message names what never appeared. ln then holds the line GetFileType
        ' flagged or stopped on.
        If FF = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", ln, True, "F", SubKey, needs, HeaderErrors, "C")
            End If
        Else
            ' Stray punctuation is reported at the line where it first appeared. Only a clean file
            ' is parsed, with ln reset so line numbers restart.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", ln, True, "F", SubKey, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ln = 0
                DBA.SubInFileFormat = "Net"
                readNet = ReadNets(readLine, SubKey, ln, ProjectName, NetErrors)
            End If
        End If

        readLine.Close()
        readLine.Dispose()

        DBA.LoadEnd(True, "", "", True, "", _
                        "", True, "", "", readNet, NetHdr, NetErrors, _
                        True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Scans the whole file, in upper case and split on spaces. It returns "Standard" only if a NET
    ''' line was seen, a line from there on has the expected shape, and no line starts with a
    ''' hyphenated token.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim PltrErr As String = ""
        Dim LineNoE As Integer = 0
        Dim SpcCarInFild As Boolean = False
        Dim found As Boolean = False
        Dim found2 As Boolean = False
        Dim FileType As String = ""
        Dim lline As String = ""
        Dim LineND As Integer = 0

        Dim readLine As New IO.StreamReader(filn)
        needs = ChrW(39) & ChrW(45)
        Do While readLine.Peek <> -1
            lline = UCase(WTF.ReadLine(readLine, ln, False, False))

            If Trim(lline) = "" Then Continue Do

            LineND = WTF.SplitString(lline, " ")
            If WTF.Aray(0).Contains("-") Then
                SpcCarInFild = True
            End If

            ' Short lines are padded to two entries so Aray(1) can be read.
            If LineND < 2 Then
                WTF.RedimIt(WTF.Aray, 2)
            End If
            If WTF.Aray(0) = "NET" Then found = True
            ' Shape test: the second token holds exactly two apostrophes and the line has one
            ' hyphen per token after the second. Example: NET 'GND' U1-7 U2-14 gives 4 tokens and
            ' 2 hyphens, so found2 is set.
            If found And Not found2 Then
                If WTF.Aray(1).Split(WTF.Apostrophe).Length - 1 = 2 And lline.Split(WTF.Hyphen).Length - 1 = LineND - 2 Then found2 = True
            End If

            ' Only the first line with stray punctuation is recorded. Its PunctuationErr is saved
            ' because later HasPuncuation calls can change it, and it is restored after the loop.
            If LineNoE = 0 And DBA.HasPuncuation(lline, "({[" & ChrW(34) & "=,.:;#*|!^") Then
                LineNoE = ln
                PltrErr = DBA.PunctuationErr
            End If

            ' Each line removes from needs the marks it carries, so anything left at the end never
            ' appeared in the file.
            needs = DBA.NeedsPunctuation(lline, needs)

        Loop
        If found And found2 And Not SpcCarInFild Then FileType = "Standard"

        If LineNoE <> 0 Then
            ln = LineNoE
            DBA.PunctuationErr = PltrErr
        End If

        readLine.Close()
        readLine.Dispose()
        Return FileType
    End Function

    ''' <summary>
    ''' Parses NET lines, adding nets and pins through DBA and logging problems. tl and LineNo are
    ''' left at the last line read, and the result is WTF.ToBool of this call's errors.
    ''' </summary>
    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef tl As String, ByRef LineNo As Integer, _
                        ByRef ProjectName As String, ByRef NetErrors As String) As Boolean
        Dim netid As String = ""
        Dim Pin As String = ""
        Dim NetError As String = ""
        Dim ovtl As String = ""
        Dim GoodNet As Boolean = False
        Dim PinNbr As String = ""
        Dim LoopX As Integer
        Dim linepl As Integer = 0
        Dim lineep As Integer = 0
        Dim lineNet As Integer = 0
        Dim DashLoc As Integer = 0
        Dim x As Integer

        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then GoTo mpin
            linepl = WTF.SplitString(tl, " ")
            ' Every nonblank line must begin with NET; any other line is logged and skipped.
            If UCase(WTF.Aray(0)) = "NET" Then
                ' lineep counts the pins since the last NET line, so a line carrying one pin is
                ' logged as a single-node net when the next NET line or the end of file arrives.
                ' It resets on each NET line, so it counts per line, not per net.
                If lineep = 1 Then
                    DBA.AddToET("SNN", lineNet, True, "N", ovtl, "", NetError, "I")
                End If
                lineep = 0
                ovtl = tl
                lineNet = LineNo
                netid = WTF.Aray(1)
                ' A name containing a hyphen is treated as a pin, so the net name is blanked.
                DashLoc = InStr(netid, "-", CompareMethod.Binary)
                If DashLoc > 0 Then
                    netid = ""
                End If
                If netid <> "" Then
                    ' Splitting on the apostrophe gives one more piece than there are apostrophes;
                    ' any count other than two is logged before the quotes are trimmed.
                    x = netid.Split(WTF.Apostrophe).Length - 1
                    If x <> 2 Then
                        DBA.AddToET("NETBM", LineNo, True, "N", netid, "'", NetError, "E")
                    End If
                    netid = WTF.TrimIt(netid, "'")
                    ' A NET line with only its name becomes an empty net with no pins.
                    If linepl = 2 Then
                        DBA.AddEmptyNet(netid, LineNo, tl, NetError)
                        Continue Do
                    End If
                End If
                GoodNet = True
                ' Tokens from index 2 onward are component-pin pairs split at the hyphen. One
                ' without a hyphen is logged but still passed to UpdateNet, and GoodNet is True
                ' only for the line's first pin.
                For LoopX = 2 To linepl - 1
                    If Not WTF.GetSplitVals(WTF.Aray(LoopX), Pin, PinNbr, "-") Then
                        DBA.AddToET("CMM", LineNo, True, "N", WTF.Aray(LoopX), "-", NetError, "E")
                    End If
                    DBA.UpdateNet(netid, Pin, False, PinNbr, LineNo, LineNo, WTF.Aray(LoopX), tl, GoodNet, NetError)
                    GoodNet = False
                    lineep += 1
                Next
            Else
                DBA.AddToET("BLFMM", LineNo, True, "N", tl, "NET", NetError, "E")
            End If
mpin:
        Loop

        If lineep = 1 Then
            DBA.AddToET("SNN", lineNet, True, "N", ovtl, "", NetError, "I")
        End If

        NetErrors = NetErrors & NetError
        Return WTF.ToBool(NetError)
    End Function

End Class
