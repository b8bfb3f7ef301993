' Reads and writes a parts list and a wire list, moving their contents between text files and the
' parts and nets arrays held by DBA. Line reading, splitting, padding and writing go through WTF.
' SetDB and SetWTF must run first, because every other method uses both fields. On save,
' DBA.SubOutFileFormat picks one of three net writers. On load, GetFileType first scans the whole
' file to choose one of three net readers, and leaves missing punctuation in the needs field. Each
' reader and writer collects its messages in a local ET, appends them to the caller's error
' string, and then hands the result to DBA.LoadEnd or DBA.SaveEnd.
Imports WTFunctions
Imports DBArrays
Imports System.IO
Public Class CalayF
    ''' <summary>
    ''' Set by SetWTF. After each WTF.SplitString call, the readers read the split fields back from
    ''' WTF.Aray.
    ''' </summary>
    Private WTF As Functions
    ''' <summary>
    ''' Set by SetDB. Holds the parts and nets arrays that the loaders fill and the savers write,
    ''' plus the format flags that choose between them.
    ''' </summary>
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Kept as a field so LoadWireList can read what GetFileType left in it. It is only reassigned
    ''' inside GetFileType, which resets it to this starting value before each scan.
    ''' </summary>
    Dim needs As String = "'(;/:#" ' punctuation still needed, reported with IFFN
    ''' <summary>
    ''' Stores the array container that every load and save method uses, so it must be called before
    ''' any of them.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    ''' <summary>
    ''' Stores the helper object used for all line I/O and string handling; like SetDB, it must be
    ''' called before any load or save.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' Each line holds part, component and package in its first three fields. Errors are collected
    ''' in ET and passed to LoadEnd.
    ''' </summary>
    Public Sub LoadPartList(ByVal filn As String, ByRef ProjectName As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef PartListFile As String)
        ' load parts list database
        If Not File.Exists(filn) Then Exit Sub ' empty project
        Dim JustOpened As Boolean = False
        Dim LineText As String = ""
        Dim LineNum As Integer = 0
        Dim xtpk As String = ""
        Dim xprt As String = ""
        ' Resets DBA.Parts to a single element before the file is read, so a reload does not start
        ' from the previous contents.
        ReDim DBA.Parts(0)
        Dim Comp As String = ""
        Dim Part As String = ""
        Dim Pkg As String = ""
        Dim ET As String = ""

        Dim xtry As Integer = 0
        Dim result As Boolean = True

        Dim obr As StreamReader = New StreamReader(filn)
        ' WTF.ReadLine takes LineNum by reference, so the line number passed to the error and
        ' component calls follows the file.
        While obr.Peek() <> -1
            LineText = WTF.ReadLine(obr, LineNum, False, False)
            If LineText = "" Then Continue While
            ' A well-formed line has six space-separated fields: the three padded names plus the
            ' three zero columns that WriteParts writes, for example "RES R1 0805 000 000 0".
            xtry = WTF.SplitString(LineText, " ")
            ' Any other field count is reported as PCE at that line. Aray is then resized to six,
            ' so Aray(0) to Aray(2) below stay in range even for a short line such as "RES R1".
            If xtry <> 6 Then
                DBA.AddToET("PCE", LineNum, False, "C", LineText, "", ET, "E")
                xtry = WTF.RedimIt(WTF.Aray, 6)
            End If
            ' Field order in the file is part, then component, then package, the same order
            ' WriteParts writes them in.
            Part = WTF.Aray(0)
            Comp = WTF.Aray(1)
            Pkg = WTF.Aray(2)
            DBA.AddComponent(Comp, True, Part, True, Pkg, False, "", False, "", LineNum, LineText, False, ET)
        End While
        obr.Close()
        obr.Dispose()
        ' load header and file variables
        PartErrors = PartErrors + ET
        ' The loader's result is WTF.ToBool of this file's error text only. PartErrors may already
        ' hold earlier text.
        result = WTF.ToBool(ET)
        DBA.LoadEnd(True, "", "", result, PartHdr, PartErrors, True, "", "", True, "", "", True, "", "", 0, "()", 0, "", PartListFile, filn, False)
    End Sub
    ''' <summary>
    ''' Writes one fixed-width line per part to filn, then reports through DBA.SaveEnd, filling only
    ''' the parts slots.
    ''' </summary>
    Public Sub SavePartsList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim PartText As String = ""
        Dim LineNum As Integer = 0
        Dim xx As Integer = 0
        Dim PBL As Integer = 0
        Dim ET As String = ""
        Dim Pkg As String = ""
        Dim Part As String = ""
        Dim Comp As String = ""
        Dim xcp As String = ""
        Dim abc As String = ""
        ' New StreamWriter creates the file or overwrites an existing one, so a failed save can
        ' leave the old list gone.
        Dim obw As StreamWriter = New StreamWriter(filn)
        ' Numbering starts at 1 and is passed by reference, so WriteParts and WTF.WriteLine
        ' advance it per written line for use in messages.
        LineNum = 1
        Dim result As Boolean = False

        ' DBA.DSO picks the sorted array. SaveWireList makes the same choice, so "#n" component
        ' numbers in both files count positions in the same kind of array.
        If DBA.DSO Then
            result = WriteParts(obw, LineNum, PartErrors, DBA.SortedParts)
        Else
            result = WriteParts(obw, LineNum, PartErrors, DBA.Parts)
        End If
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(result, PartHdr, PartErrors, True, "", "", True, "", "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Called only by SavePartsList. ARAP is either DBA.SortedParts or DBA.Parts, and the return
    ''' value is WTF.ToBool of the messages collected here.
    ''' </summary>
    Private Function WriteParts(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        ' write parts list, check in check out of Component, Part, Pkg
        Dim LineText As String = ""
        Dim ET As String = ""
        Dim PartName As String = ""
        Dim PkgName As String = ""
        Dim CompName As String = ""
        Dim PartIndex As Integer = 0
        ' Stops at UBound - 1, so the last array slot is never written; an array of upper bound 0
        ' writes no lines.
        For xFor = PartIndex To UBound(ARAP) - 1

            ' With DSO, the part and package come straight from the array entry. Otherwise
            ' DBA.GetXrefFromEDWin fills DBA.XPart and DBA.XPkg from the entry's XRefID, Value and
            ' CompType.
            If DBA.DSO Then
                DBA.XPart = ARAP(xFor).Part
                DBA.XPkg = ARAP(xFor).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(xFor).XRefID, ARAP(xFor).Value, ARAP(xFor).CompType)
            End If
            ' use the default part or package when none is set
            If DBA.XPart = "" Then
                PartName = DBA.GetDefault("Calay", "Part")

            Else
                PartName = DBA.XPart
            End If
            If DBA.XPkg = "" Then
                PkgName = DBA.GetDefault("Calay", "Pkg")
            Else
                PkgName = DBA.XPkg
            End If
            ' In NetName# output, components are written as "#" plus their 1-based position from
            ' DBA.ComponentIndex. Index 0 becomes "#1", matching the numbers WriteNetsName writes
            ' into the wire list.
            If DBA.SubOutFileFormat = "NetName#" Then
                CompName = "#" & Format(DBA.ComponentIndex(ARAP(xFor).Component, ARAP) + 1)
            Else
                CompName = ARAP(xFor).Component
            End If
            ' Each name is padded to 20 characters, followed by three zero columns. A name
            ' containing a space would add fields and fail the six-field check in LoadPartList.
            LineText = WTF.PadRight(PartName, 20) & WTF.PadRight(CompName, 20) & WTF.PadRight(PkgName, 20) & "000     000     0"
            ' Component, part and package can be edited, so check component or parts instead of using arrays
            DBA.ChkOutVal("C", ARAP(xFor).Component, LineNo, False, "C", LineText, ET)
            ' The PRT and PKG checks get both the raw XPart or XPkg and the name actually written,
            ' which may be a default.
            DBA.ChkOutVal("PRT", DBA.XPart, PartName, LineNo, False, "C", LineText, ET)
            DBA.ChkOutVal("PKG", DBA.XPkg, PkgName, LineNo, False, "C", LineText, ET)
            WTF.WriteLine(obw, LineNo, LineText)
        Next
        PartErrors = PartErrors & ET
        Return WTF.ToBool(ET)
    End Function
    ''' <summary>
    ''' Writes the wire list in the format named by DBA.SubOutFileFormat, using sorted or unsorted
    ''' arrays as DBA.DSO says. It then reports through DBA.SaveEnd, filling only the net slots.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim ET As String = ""
        Dim LineNo As Integer = 1
        Dim NetsOK As Boolean = False
        Dim obw As StreamWriter = New StreamWriter(filn)

        ' sub net names
        Select Case DBA.SubOutFileFormat
            Case "NetName", "NetName#"
                If DBA.DSO Then
                    NetsOK = WriteNetsName(obw, LineNo, NetErrors, DBA.SortedParts, DBA.SortedNets)
                Else
                    NetsOK = WriteNetsName(obw, LineNo, NetErrors, DBA.Parts, DBA.Nets)
                End If
            Case "NetNumber"
                If DBA.DSO Then
                    NetsOK = WriteNetsNumber(obw, LineNo, NetErrors, DBA.SortedNets)
                Else
                    NetsOK = WriteNetsNumber(obw, LineNo, NetErrors, DBA.Nets)
                End If
            Case "90"
                If DBA.DSO Then
                    NetsOK = WriteNets90(obw, LineNo, NetErrors, DBA.SortedNets)
                Else
                    NetsOK = WriteNets90(obw, LineNo, NetErrors, DBA.Nets)
                End If
        End Select

        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(True, "", "", True, "", "", NetsOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Writes one line per net in NetName or NetName# form. A net's members must sit in adjacent
    ''' rows of ARAN, because a new line starts each time the Net value changes from the previous
    ''' row's.
    ''' </summary>
    Private Function WriteNetsName(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        ' called only by SaveWireList
        Dim LineText As String = ""
        Dim temp As String = ""
        Dim Comp As String = ""
        Dim PinName As String = ""
        Dim FirstTime As Boolean = True
        Dim BegLin As Integer = 0
        Dim ET As String = ""
        Dim NetEmpty As Boolean = False
        Dim NetLen As Integer = 0
        Dim NetNumber As Integer = 1
        ' The column width is the longest net name, at least 8, plus 1. For example, a longest
        ' name "CLK" gives 8 + 1 = 9, and "DATA_BUS_0" gives 10 + 1 = 11.
        For xET = 0 To UBound(ARAN) - 1
            If Len(ARAN(xET).Net) > NetLen Then NetLen = Len(ARAN(xET).Net)
        Next xET
        If NetLen < 8 Then NetLen = 8
        NetLen = NetLen + 1
        For x = 0 To UBound(ARAN) - 1
            PinName = DBA.GetPin(x, ARAN)
            ' A change of net flushes the line built so far, because lines are only written when
            ' the next net begins or after the loop ends.
            If ARAN(x).Net <> temp Then
                If FirstTime Then
                    FirstTime = False
                Else
                    ' write line from last net
                    If NetEmpty Then
                        ' A net written without members ends with " ;" instead of a trailing comma
                        ' plus ";".
                        LineText = LineText & " ;"
                    Else
                        ' NetName# members end in ",", so the last comma is trimmed before the
                        ' closing ";".
                        LineText = WTF.TrimItRight(LineText, ",")
                        If LineText <> "" Then LineText = LineText & ";"
                    End If
                    If LineText <> "" Then WTF.WriteLine(obw, LineNo, LineText)
                End If
                ' The new net name is saved before the empty check, so the following rows of the
                ' same net do not start a new line.
                temp = ARAN(x).Net
                NetEmpty = False
                ' if the first component of the net is empty
                If DBA.IsEmptyNet(ARAN(x).Component, PinName, x, ARAN) Then
                    ' With DDEN, the empty net gets no header, and the cleared text keeps the
                    ' flush from writing anything for it.
                    If DBA.DDEN Then
                        LineText = ""
                        Continue For  ' don't assign net name
                    Else
                        NetEmpty = True
                        ' Without DDEN, the empty net is reported as EN and written as a header
                        ' alone. Continue For keeps its own row from being added as a member.
                        DBA.AddToET("EN", LineNo, True, "N", LineText, temp, ET, "I")
                        If DBA.SubOutFileFormat = "NetName" Then
                            LineText = WTF.PadRight("/" & temp, NetLen)
                        Else
                            ' NetName# headers are numbered from 1 in write order, counting empty
                            ' nets too: the third header written is "/N:3".
                            LineText = WTF.PadRight("/N:" & Format(NetNumber), NetLen)
                            NetNumber = NetNumber + 1
                        End If
                        Continue For
                    End If
                End If
                If DBA.SubOutFileFormat = "NetName" Then
                    LineText = WTF.PadRight("/" & temp, NetLen)
                Else
                    LineText = WTF.PadRight("/N:" & Format(NetNumber), NetLen)
                    NetNumber = NetNumber + 1
                End If
                BegLin = 0
            End If
            ' NetName members look like " R1(2)". NetName# members look like " #3(2),", for
            ' example "/N:1" padded to 9 and then " #1(1), #3(2);". That line has the "/", ":",
            ' "#" and "," that GetFileType looks for to detect NetName#.
            If DBA.SubOutFileFormat = "NetName" Then
                LineText = LineText & " " & ARAN(x).Component & "(" & PinName & ")"
            Else
                LineText = LineText & " #" & Format(DBA.ComponentIndex(ARAN(x).Component, ARAP) + 1) & "(" & PinName & "),"
            End If
            DBA.ChkOutVal("C", ARAN(x).Component, LineNo, True, "N", LineText, ET)
            DBA.ChkOutVal("PIN", PinName, LineNo, True, "N", LineText, ET)
        Next x
        ' The last net is never flushed inside the loop, so it is closed and written here.
        LineText = WTF.TrimItRight(LineText, ",")
        If NetEmpty Then
            LineText = LineText & " ;"
        Else
            If LineText <> "" Then LineText = LineText & ";"
        End If
        If LineText <> "" Then WTF.WriteLine(obw, LineNo, LineText)
        NetErrors = NetErrors & ET

        Return WTF.ToBool(ET)

    End Function
    ''' <summary>
    ''' Writes the "90" form, one line per net: a bare padded net name followed by members such as "
    ''' R1('2)". The quote before the pin is what GetFileType looks for to detect this format.
    ''' </summary>
    Private Function WriteNets90(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        ' doesn't need ARAP because comp and pin are in net
        ' called only by SaveWireList
        Dim LineText As String = ""
        Dim temp As String = ""
        Dim Comp As String = ""
        Dim PinName As String = ""
        Dim FirstTime As Boolean = True
        Dim BegLin As Integer = 0
        Dim ET As String = ""
        Dim NetEmpty As Boolean = False
        Dim NetLen As Integer = 0
        For xET = 0 To UBound(ARAN) - 1
            If Len(ARAN(xET).Net) > NetLen Then NetLen = Len(ARAN(xET).Net)
        Next xET
        If NetLen < 8 Then NetLen = 8
        NetLen = NetLen + 1
        For x = 0 To UBound(ARAN) - 1
            PinName = DBA.GetPin(x, ARAN)
            ' A net closes the same way as in WriteNetsName, except that no trailing comma needs
            ' trimming, because members here carry none.
            If ARAN(x).Net <> temp Then
                If FirstTime Then
                    FirstTime = False
                Else
                    ' write line from last net
                    If NetEmpty Then
                        LineText = LineText & " ;"
                    Else
                        If LineText <> "" Then LineText = LineText & ";"
                    End If
                    If LineText <> "" Then WTF.WriteLine(obw, LineNo, LineText)
                End If

                temp = ARAN(x).Net
                NetEmpty = False
                ' if the first component of the net is empty
                If DBA.IsEmptyNet(ARAN(x).Component, PinName, x, ARAN) Then
                    If DBA.DDEN Then
                        LineText = ""
                        Continue For  ' don't assign net name
                    Else
                        NetEmpty = True
                        DBA.AddToET("EN", LineNo, True, "N", LineText, temp, ET, "I")
                        LineText = WTF.PadRight(temp, NetLen)
                        Continue For
                    End If
                End If
                LineText = WTF.PadRight(temp, NetLen)
            End If
            ' Example output line: "GND" padded to 9, then " R1('2) C3('1);". ReadNets90 strips
            ' the quote and the parenthesis back off.
            LineText = LineText & " " & ARAN(x).Component & "('" & PinName & ")"
            DBA.ChkOutVal("C", ARAN(x).Component, LineNo, True, "N", LineText, ET)
            DBA.ChkOutVal("PIN", PinName, LineNo, True, "N", LineText, ET)
        Next x
        If NetEmpty Then
            LineText = LineText & " ;"
        Else
            If LineText <> "" Then LineText = LineText & ";"
        End If
        If LineText <> "" Then WTF.WriteLine(obw, LineNo, LineText)
        NetErrors = NetErrors & ET
        Return WTF.ToBool(ET)
    End Function
    ''' <summary>
    ''' Writes one line per pin. The first pin of a net gets a header "N" plus a running number from
    ''' 0, giving "N0 R1 2", and later pins of that net are written as "R3 1". This mix of
    ''' three-field and two-field lines is what GetFileType detects as NetNumber.
    ''' </summary>
    Private Function WriteNetsNumber(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim LineText As String = ""
        Dim temp As String = ""
        Dim Comp As String = ""
        Dim PinName As String = ""
        Dim FirstTime As Boolean = True
        Dim NetNumber As Integer = 0
        Dim ET As String = ""
        Dim NetEmpty As Boolean = False
        Dim NetLen As Integer = 0
        For xET = 0 To UBound(ARAN) - 1
            If Len(ARAN(xET).Net) > NetLen Then NetLen = Len(ARAN(xET).Net)
        Next xET
        If NetLen < 8 Then NetLen = 8
        NetLen = NetLen + 1
        For x = 0 To UBound(ARAN) - 1
            PinName = DBA.GetPin(x, ARAN)
            If ARAN(x).Net <> temp Then
                temp = ARAN(x).Net
                NetEmpty = False
                ' if the first component of the net is empty
                If DBA.IsEmptyNet(ARAN(x).Component, PinName, x, ARAN) Then
                    If DBA.DDEN Then
                        LineText = ""
                        Continue For
                    Else
                        ' An empty net is written as its header alone, for example "N1 ", and the
                        ' following net takes the next number.
                        NetEmpty = True
                        DBA.AddToET("EN", LineNo, True, "N", LineText, temp, ET, "I")
                        LineText = "N" & Format(NetNumber) & " "
                        NetNumber = NetNumber + 1
                        ' the empty net is written without a component
                        WTF.WriteLine(obw, LineNo, LineText)
                        LineText = ""
                        Continue For
                    End If
                Else
                    LineText = "N" & Format(NetNumber) & " "
                    NetNumber = NetNumber + 1
                End If
            End If
            LineText = LineText & ARAN(x).Component & " " & PinName
            DBA.ChkOutVal("C", ARAN(x).Component, LineNo, True, "N", LineText, ET)
            DBA.ChkOutVal("PIN", PinName, LineNo, True, "N", LineText, ET)
            WTF.WriteLine(obw, LineNo, LineText)
            ' Text is cleared after every write, so each row produces exactly one line.
            LineText = ""
        Next x
        If LineText <> "" Then WTF.WriteLine(obw, LineNo, LineText)
        NetErrors = NetErrors & ET
        Return WTF.ToBool(ET)
    End Function
    ''' <summary>
    ''' Chooses a reader with GetFileType before any net is read. A file with unknown format or
    ''' missing punctuation is reported as IFF (and IFFN), and punctuation errors are reported as
    ''' IFFP; in these cases nothing is read and NetsOK stays False.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        If Not File.Exists(filn) Then Exit Sub ' empty project
        Dim FoundEndNets As Boolean = False
        Dim NetText As String = ""
        Dim xtry As Integer = 0
        Dim LineNum As Integer = 0
        Dim NetsOK As Boolean = False
        ' GetFileType opens its own reader on filn, so obr is still at the start of the file when
        ' a reader function receives it.
        Dim obr As StreamReader = New StreamReader(filn)
        Dim tlx As String
        ' GetFileType also sets LineNum, either to the first line with a punctuation error or to
        ' whatever ReadLine left there. It is reset to 0 before the real read.
        tlx = GetFileType(filn, LineNum)
        If (tlx = "") Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            ' needs holds the characters still missing after GetFileType's scan, and they are
            ' listed in the IFFN message.
            If needs <> "" Then DBA.AddToET("IFFN", LineNum, True, "F", NetText, needs, HeaderErrors, "C")
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", LineNum, True, "F", NetText, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            LineNum = 0
            DBA.SubInFileFormat = tlx
            Select Case tlx
                Case "NetName", "NetName#" ' read substituted net name
                    ' NetText starts empty and is passed as tl. Because of FirstTime, each
                    ' reader's first pass sees that empty text and continues, so the first file
                    ' line is read on the second pass.
                    NetsOK = ReadNetsNet(obr, NetErrors, LineNum, NetText)
                Case "NetNumber"
                    NetsOK = ReadNetsNumber(obr, NetErrors, LineNum, NetText)
                Case "90"
                    NetsOK = ReadNets90(obr, NetErrors, LineNum, NetText)
                Case Else '  No File Format found
            End Select
        End If
        obr.Close()
        obr.Dispose()
        ' Only the nets slots carry data; the parts and header slots receive fixed defaults.
        DBA.LoadEnd(True, "", "", True, "", "", True, "", "", NetsOK, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Scans every line of filn and sets four sticky flags, one per format. It also tracks the
    ''' first line with disallowed punctuation, and narrows the needs field to punctuation never
    ''' seen. It returns "NetName", "NetName#", "90", "NetNumber" or "".
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        ' called only by LoadWireList
        ' now handles punctuation
        ' missing punctuation is collected in needs and added to the IFFN error message (if any) in LoadWireList()
        Dim ftnet As String = ""
        Dim LineText As String = ""
        Dim NotLastRem As Boolean = False
        Dim FN1 As Boolean = False ' NetName
        Dim FN1H As Boolean = False ' NetName#
        Dim FN1G As Boolean = False ' 90
        Dim FN3O As Boolean = False ' NetNumber
        Dim xtry As Integer = 0
        Dim Count2 As Boolean = False
        Dim Count3 As Boolean = False
        Dim CountMore As Boolean = False
        Dim Net As Boolean = False
        Dim LineNum As Integer = 0
        Dim PunctErr As String = ""  '  written to error message with line number
        Dim xsav As Boolean = False
        ' Reset on every call, so a second load does not inherit characters removed during an
        ' earlier scan.
        needs = "'(;/:#"

        Dim obr As StreamReader = New StreamReader(filn)
        While obr.Peek <> -1
            ' ln is the line number argument, LineNum is the line of the first punctuation error
            LineText = WTF.ReadLine(obr, ln, False, False)
            If LineText = "" Then Continue While
            xtry = WTF.SplitString(LineText, " ")
            ' Any "." anywhere in the file later rules out NetNumber.
            If LineText.Contains(".") Then xsav = True
            ' Count2, Count3, CountMore and NotLastRem are never cleared, so they describe all
            ' lines read so far, not just the current line.
            If xtry = 2 Then Count2 = True
            If xtry = 3 Then Count3 = True
            If xtry > 3 Then CountMore = True
            If xtry > 1 Then NotLastRem = True
            ' Net needs a line starting with "N" that is read once some line has already had
            ' exactly two fields.
            If WTF.LeftStr(LineText, 1) = "N" And Count2 Then Net = True

            ' Once all four flags are set, no more format tests are made, but punctuation is still
            ' checked for each line.
            If Not (FN1 And FN1H And FN1G And FN3O) Then
                ' NetName test: the line starts with "/", contains "(", ends with ";", and has no
                ' ":" or "#". An example is "/GND R1(2) C3(1);".
                If WTF.LeftStr(LineText, 1) = "/" And LineText.Contains("(") And WTF.RightStr(LineText, 1) = ";" And NotLastRem And _
                    Not LineText.Contains(":") And Not LineText.Contains("#") Then _
                    FN1 = True ' /XXXXXXXXXX( (
                ' "90" test: the line does not start with "/", contains "(" and "'", and ends with
                ' ";". An example is "GND R1('2);".
                If WTF.LeftStr(LineText, 1) <> "/" And LineText.Contains("(") And _
                    WTF.RightStr(LineText, 1) = ";" And NotLastRem And LineText.Contains("'") Then _
                    FN1G = True 'XXXXXXXX ( (  no colon
                ' NetName# test: the line starts with "/", ends with ";", contains "(", ",", ":"
                ' and "#", and has no "'". An example is "/N:1 #1(1), #3(2);".
                If WTF.LeftStr(LineText, 1) = "/" And LineText.Contains("(") And _
                    WTF.RightStr(LineText, 1) = ";" And _
                    LineText.Contains(",") And LineText.Contains(":") And Not LineText.Contains("'") And LineText.Contains("#") Then FN1H = True
                ' NetNumber test: the file has two-field and three-field lines, none longer, and
                ' the header condition above.
                If Count2 And Count3 And Not CountMore And Net Then FN3O = True
            End If
            If FN3O Then
                ' Each format allows its own delimiters: NetNumber allows none of this list, while
                ' NetName also allows "(" and ";". Only the first offending line is kept, and only
                ' lines from the point where that flag became set are checked.
                If LineNum = 0 And DBA.HasPuncuation(LineText, "({[""'=,:;$#*|!^") Then
                    LineNum = ln
                    PunctErr = DBA.PunctuationErr
                End If
            End If
            If FN1 Then
                If LineNum = 0 And DBA.HasPuncuation(LineText, "{[""'=,:$#*|!^") Then
                    LineNum = ln
                    PunctErr = DBA.PunctuationErr
                End If
            End If
            If FN1H Then
                ' NetName# additionally allows ",", ":" and "#", the characters it uses in "/N:1
                ' #1(1),".
                If LineNum = 0 And DBA.HasPuncuation(LineText, "{[""'=$*|!^") Then
                    LineNum = ln
                    PunctErr = DBA.PunctuationErr
                End If
            End If
            If FN1G Then
                ' "90" allows "'", "(" and ";", since its members look like "R1('2)".
                If LineNum = 0 And DBA.HasPuncuation(LineText, "{[""=,:$#*|!^") Then
                    LineNum = ln
                    PunctErr = DBA.PunctuationErr
                End If
            End If
            needs = DBA.NeedsPunctuation(LineText, needs)
        End While
        ' The flags are tested in order, so when several are set the last one wins: NetNumber,
        ' then "90", then NetName#, then NetName. Each branch passes needs along with the
        ' characters that format does not use, so they are not reported as missing.
        If FN1 Then
            needs = WTF.ReplaceNull(needs, "':#")
            ftnet = "NetName" ' read substituted net name
        End If
        If FN1H Then
            needs = needs.Replace("'", "")
            ftnet = "NetName#" ' read substituted net number
        End If
        If FN1G Then
            needs = WTF.ReplaceNull(needs, "/:#")
            ftnet = "90"
        End If
        ' A "." anywhere in the file keeps the file from being read as NetNumber, even when the
        ' line counts fit.
        If FN3O And Not xsav Then
            needs = WTF.ReplaceNull(needs, "'(;/:#")
            ftnet = "NetNumber"  ' read standard net numbers
        End If
        ' When a punctuation error was found, ln is set to its line, and the saved text is put
        ' back into DBA.PunctuationErr. LoadWireList tests that text, and later HasPuncuation
        ' calls may have changed it.
        If LineNum <> 0 Then
            ln = LineNum
            DBA.PunctuationErr = PunctErr
        End If
        obr.Close()
        obr.Dispose()

        GetFileType = ftnet
    End Function
    ''' <summary>
    ''' Reads NetName and NetName# files. A header line starts a net and may carry members, and
    ''' later lines without a header add members to the same net. Each net's member count is kept in
    ''' xtry, so a net with one member is reported as SNN.
    ''' </summary>
    Private Function ReadNetsNet(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        'read substituted net name
        Dim temp As String = ""
        Dim Comp As String = ""
        Dim FirstTime As Boolean = True
        Dim Tester As String = ""
        Dim PrevLine As String = ""
        Dim ppc As String = ""
        Dim PrevLineNumber As Integer = 0
        Dim cont As Boolean = False
        Dim ET As String = ""
        Dim NotLast As Boolean = False
        Dim PrevNotLast As Boolean = False
        Dim xTtl As Integer = 0

        Dim Pin As String = ""
        Dim xpp As String = ""

        Dim xtry As Integer = 0
        Do Until obr.Peek() = -1
            If Not FirstTime Then
                tl = WTF.ReadLine(obr, LineNo, True, False)
            Else
                FirstTime = False
            End If
            If tl = "" Then Continue Do
            ' if last element is empty, don't add "Error"
            If WTF.RightStr(tl, 1) <> ";" Then
                NotLast = True
            Else
                NotLast = False
            End If
            If WTF.RightStr(tl, 1) <> ";" And Not NotLast Then DBA.AddToET("BLFMM", LineNo, True, "N", tl, ";", ET, "E")
            ' Trailing ";" and "," are removed before splitting, so the last member has no
            ' separator attached.
            tl = WTF.TrimIt(tl, ";")
            tl = WTF.TrimIt(tl, ",")
            xTtl = WTF.SplitString(tl, " ")
            ' And binds tighter than Or here: a line is a header if it starts with "/", or if its
            ' first field has neither "(" nor ")".
            If WTF.LeftStr(tl, 1) = "/" Or InStr(WTF.Aray(0), "(") = 0 And InStr(WTF.Aray(0), ")") = 0 Then
                temp = WTF.TrimIt(WTF.Aray(0), "/")
                ' temp is returned stripped of direction character and NET added to the net number
                If WTF.GetSplitVals(temp, Tester, ppc, ":") Then
                    temp = "NET" & ppc
                End If
                ' xtry still counts the previous net's members, so exactly one member means that
                ' net is reported as SNN at its header line.
                If xtry = 1 Then
                    DBA.AddToET("SNN", PrevLineNumber, True, "N", PrevLine, "", ET, "I")
                End If
                PrevLine = tl
                PrevLineNumber = LineNo
                ' cont is True only until the first member is added, so AddNet can tell a net's
                ' first member from the rest.
                cont = True
                xtry = 0
                If PrevNotLast Then DBA.AddToET("BLFMM", LineNo - 1, True, "N", tl, ";", ET, "E")
                ' A header without "/" is still read, but reported as BLFMM.
                If WTF.LeftStr(tl, 1) <> "/" Then DBA.AddToET("BLFMM", LineNo, True, "N", tl, "/", ET, "E")
                tl = WTF.TrimIt(tl, "/")
                ' A header with no members is stored through AddEmptyNet. Otherwise RedimDown
                ' removes the header field, and the member loop runs xTtl times.
                If UBound(WTF.Aray) = 1 Then
                    DBA.AddEmptyNet(temp, PrevLineNumber, PrevLine, ET)
                    PrevNotLast = NotLast
                    Continue Do
                Else
                    xTtl = WTF.RedimDown(WTF.Aray, 1)
                End If
            End If
            For xFor = 0 To xTtl - 1
                ' A member such as "R1(2)" splits at "(" into Comp "R1" and "2)", and the ")" is
                ' trimmed off. A missing "(" or ")" is reported as PINBM, but the member is still
                ' added.
                If Not WTF.GetSplitVals(WTF.Aray(xFor), Comp, Pin, "(") Then
                    DBA.AddToET("PINBM", LineNo, True, "N", WTF.Aray(xFor), "(", ET, "E")
                End If
                If WTF.RightStr(WTF.Aray(xFor), 1) <> ")" Then
                    DBA.AddToET("PINBM", LineNo, True, "N", WTF.Aray(xFor), ")", ET, "E")
                End If
                Pin = WTF.TrimIt(Pin, ")")
                DBA.AddNet(temp, Comp, Pin, LineNo, PrevLineNumber, WTF.Aray(xFor), PrevLine, cont, ET)
                cont = False
                xtry = xtry + 1  ' net is not empty
            Next xFor
            PrevNotLast = NotLast
        Loop
        If xtry = 1 Then DBA.AddToET("SNN", PrevLineNumber, True, "N", PrevLine, "", ET, "I")
        NetErrors = NetErrors & ET
        Return WTF.ToBool(ET)
    End Function
    ''' <summary>
    ''' Reads NetNumber files: header lines such as "N0 R1 2" and continuation lines such as "R3 1".
    ''' Each line adds at most one member.
    ''' </summary>
    Private Function ReadNetsNumber(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim temp As String = ""
        Dim pin As String = ""
        Dim FirstTime As Boolean = True
        Dim PrevLine As String = ""
        Dim ppc As String = ""
        Dim PrevLineNumber As Integer = 0
        Dim cont As Boolean = False
        Dim ET As String = ""
        Dim TrueorFalse As Boolean = False
        Dim xTtl As Integer = 0
        Dim xcp As String = ""
        Dim xtry As Integer = 0
        Dim result As Boolean = True
        Do Until obr.Peek() = -1
            If FirstTime Then
                FirstTime = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
            End If
            If tl = "" Then Continue Do
            xTtl = WTF.SplitString(tl, " ")
            ' Any line whose first character is "N" or "n" is taken as a net header, and its first
            ' field becomes the net name.
            If WTF.LeftStr(UCase(tl), 1) = "N" Then
                temp = WTF.Aray(0)
                'components in net is even
                If WTF.isEven(xTtl) Then DBA.AddToET("PCE", LineNo, True, "N", tl, "", ET, "E")
                xTtl = WTF.RedimIt(WTF.Aray, 3)
                ' pin receives the second field and xcp the third. They go to AddNet in the
                ' positions where ReadNetsNet passes component and pin.
                pin = WTF.Aray(1)
                xcp = WTF.Aray(2)
                If xtry = 1 Then
                    DBA.AddToET("SNN", PrevLineNumber, True, "N", PrevLine, "", ET, "I")
                End If
                PrevLine = tl
                PrevLineNumber = LineNo
                xtry = 0
                ' A header with nothing after the net name, as in "N1 ", is an empty net. It is
                ' skipped under DDEN and stored through AddEmptyNet otherwise.
                If pin = "" And xcp = "" Then
                    If DBA.DDEN Then ' skip empty line
                        Continue Do
                    Else
                        DBA.AddEmptyNet(WTF.Aray(0), LineNo, tl, ET)
                        Continue Do
                    End If
                End If
            Else
                ' A continuation line must have exactly two fields. Any other count is reported as
                ' PCE and resized to two, so the line is still added.
                If xTtl <> 2 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", ET, "E")
                    xTtl = WTF.RedimIt(WTF.Aray, 2)
                End If
                pin = WTF.Aray(0)
                xcp = WTF.Aray(1)
            End If
            DBA.AddNet(temp, pin, xcp, LineNo, PrevLineNumber, tl, PrevLine, cont, ET)

            xtry = xtry + 1
        Loop
        If xtry = 1 Then DBA.AddToET("SNN", PrevLineNumber, True, "N", PrevLine, "", ET, "I")
        NetErrors = NetErrors & ET
        Return WTF.ToBool(ET)
    End Function
    ''' <summary>
    ''' Reads "90" files. Each net is a bare name followed by members such as "R1('2)", and lines
    ''' not ending in ";" continue the net on the next line, as in ReadNetsNet.
    ''' </summary>
    Private Function ReadNets90(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim temp As String = ""
        Dim pin As String = ""
        Dim FirstTime As Boolean = True
        Dim PrevLine As String = ""
        Dim ppc As String = ""
        Dim PrevLineNumber As Integer = 0
        Dim cont As Boolean = False
        Dim ET As String = ""
        Dim PrevNotLast As Boolean = False
        Dim NotLast As Boolean = False
        Dim xcp As String = ""
        Dim xTtl As Integer = 0
        Dim xtry As Integer = 0
        Do Until obr.Peek() = -1
            If Not FirstTime Then
                tl = WTF.ReadLine(obr, LineNo, True, False)
            Else
                FirstTime = False
            End If
            If tl = "" Then Continue Do
            ' if last element is empty, don't add "Error"
            If WTF.RightStr(tl, 1) <> ";" Then
                NotLast = True
            Else
                NotLast = False
            End If
            If WTF.RightStr(tl, 1) <> ";" And Not NotLast Then DBA.AddToET("BLFMM", LineNo, True, "N", tl, ";", ET, "E")
            tl = WTF.TrimIt(tl, ";")
            xTtl = WTF.SplitString(tl, " ")
            ' A line is a header when its first field contains neither "('" nor ")". For example,
            ' in "GND R1('2) C3('1)" the first field "GND" is the net name.
            If InStr(WTF.Aray(0), "('") = 0 And InStr(WTF.Aray(0), ")") = 0 Then
                temp = Trim(WTF.Aray(0))
                If xtry = 1 Then
                    DBA.AddToET("SNN", PrevLineNumber, True, "N", PrevLine, "", ET, "I")
                End If
                PrevLine = tl
                PrevLineNumber = LineNo
                cont = True
                xtry = 0
                If PrevNotLast Then DBA.AddToET("BLFMM", LineNo - 1, True, "N", tl, ";", ET, "E")
                If UBound(WTF.Aray) = 1 Then
                    DBA.AddEmptyNet(temp, PrevLineNumber, PrevLine, ET)
                    PrevNotLast = NotLast
                    Continue Do
                Else
                    xTtl = WTF.RedimDown(WTF.Aray, 1)
                End If
            End If
            For xFor = 0 To xTtl - 1
                ' "R1('2)" splits at "(" into pin "R1" and "'2)". Trimming ")" and then "'" leaves
                ' "2", and the two values reach AddNet in the same order as in ReadNetsNumber.
                If Not WTF.GetSplitVals(WTF.Aray(xFor), pin, xcp, "(") Then
                    DBA.AddToET("PINBM", LineNo, True, "N", WTF.Aray(xFor), "(", ET, "E")
                End If
                If WTF.RightStr(WTF.Aray(xFor), 1) <> ")" Then
                    DBA.AddToET("PINBM", LineNo, True, "N", WTF.Aray(xFor), ")", ET, "E")
                End If
                xcp = WTF.TrimIt(xcp, ")")
                xcp = WTF.TrimIt(xcp, "'")
                DBA.AddNet(temp, pin, xcp, LineNo, PrevLineNumber, WTF.Aray(xFor), PrevLine, cont, ET)
                cont = False
                xtry = xtry + 1
            Next xFor
            PrevNotLast = NotLast
        Loop
        If xtry = 1 Then DBA.AddToET("SNN", PrevLineNumber, True, "N", PrevLine, "", ET, "I")
        NetErrors = NetErrors & ET
        Return WTF.ToBool(ET)
    End Function
End Class
