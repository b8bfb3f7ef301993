' Converts netlists between four text layouts (ALT, NLT, the brace-nested ASCII form and WRL) and
' the part and net arrays held by a DBArrays object, with WTFunctions doing all line reading,
' writing and splitting. SetDB and SetWTF must be called first, since every other member goes
' through DBA and WTF. Saving picks the layout from DBA.SubOutFileFormat, then writes header,
' components and nets through WTF.WriteLine, which shares one ByRef LineNo counter, and ends in
' DBA.SaveEnd. Loading first scans the whole file in GetFileType to pick a layout and narrow the
' needs field, then reads it again with the matching loader, which feeds DBA and collects error
' text for DBA.LoadEnd.
Imports DBArrays, WTFunctions, System.IO
Imports System.Text


Public Class P_CADF
    ''' <summary>
    ''' One group of the ALT PARTS listing: Part is the name written, dPrt the default part name,
    ''' xPrt the raw cross-reference result (may be empty), and Comp the designators in the group,
    ''' always ending in one empty spare slot that is filled before the array grows again.
    ''' </summary>
    Private Structure PLL
        Dim Part As String
        Dim dPrt As String
        Dim xPrt As String
        Dim Comp() As String
    End Structure
    ''' <summary>
    ''' Helper object for line I/O, splitting and trimming; set by SetWTF and used by every save and
    ''' load path.
    ''' </summary>
    Private WTF As WTFunctions.Functions
    ''' <summary>
    ''' Shared part/net store and error table; set by SetDB and read or filled by every save and
    ''' load path.
    ''' </summary>
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Rebuilt from scratch at the start of each WriteComponents call, so nothing carries over
    ''' between saves.
    ''' </summary>
    Private PLst() As PLL
    ''' <summary>
    ''' Punctuation set that GetFileType resets to this same value at the start of every scan and
    ''' then narrows; LoadWireList treats any character still left here as an invalid format.
    ''' </summary>
    Private needs As String = "-%;/{}.,"
#Region "Properties"
    ''' <summary>
    ''' Only stores the reference; the function never assigns its result, so callers receive the
    ''' default False.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    ''' <summary>
    ''' Only stores the reference; like SetDB, the Boolean result is never assigned.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
#End Region
#Region "Save"
    ''' <summary>
    ''' WRL files get only a nets section, so done is forced True there; the other layouts get a
    ''' header, the components and then the nets, and done comes from WriteComponents. DBA.DSO
    ''' selects the sorted part and net arrays instead of the plain ones for both writers.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)

        ' The StreamWriter(path) constructor creates the file or overwrites an existing one.
        Dim ob As New StreamWriter(filn)
        Dim done As Boolean = False
        ' LineNo starts at 1 and is passed ByRef to every writer, so error entries recorded during
        ' writing carry the output line they belong to.
        Dim LineNo As Integer = 1
        Dim tl As String = ""
        Dim net As Boolean = False

        If DBA.SubOutFileFormat = "WRL" Then
            If DBA.DSO Then
                net = WriteNets(ob, LineNo, NetErrors, DBA.SortedParts, DBA.SortedNets)
            Else
                net = WriteNets(ob, LineNo, NetErrors, DBA.Parts, DBA.Nets)
            End If
            done = True
        Else
            WriteHeader(ob, ProjectName, LineNo)
            If DBA.DSO Then
                done = WriteComponents(ob, LineNo, PartErrors, DBA.SortedParts)
                net = WriteNets(ob, LineNo, NetErrors, DBA.SortedParts, DBA.SortedNets)
            Else
                done = WriteComponents(ob, LineNo, PartErrors, DBA.Parts)
                net = WriteNets(ob, LineNo, NetErrors, DBA.Parts, DBA.Nets)
            End If
        End If
        ' The writer is closed before SaveEnd runs, so the file is complete on disk when SaveEnd
        ' receives its name.
        ob.Close()
        ob.Dispose()
        ' SaveEnd gets the component result, the net result and the error text that the writers
        ' appended to PartErrors and NetErrors.
        DBA.SaveEnd(done, PartHdr, PartErrors, True, "", "", net, NetHdr, NetErrors, WireListFile, filn, True)

    End Sub
    ''' <summary>
    ''' ALT and NLT start with % comment lines and an empty "Board = ;" line; GetFileType needs that
    ''' line (upper-cased "BOARD =") before it tests any PARTS or NETS line. ASCII opens three brace
    ''' blocks that the ASCII branch of WriteNets closes. WRL has no case and gets no header.
    ''' </summary>
    Private Sub WriteHeader(ByVal obw As StreamWriter, ByVal ProjectName As String, ByRef LineNo As Integer)
        Dim tl As String = ""

        Select Case DBA.SubOutFileFormat
            Case "ALT"
                tl = "%"
                WTF.WriteLine(obw, LineNo, tl)
                tl = "% P-CAD(ALT) Netlist Format %"
                WTF.WriteLine(obw, LineNo, tl)
                tl = ""
                WTF.WriteLine(obw, LineNo, tl)
                tl = "Board = ;"
                WTF.WriteLine(obw, LineNo, tl)
                tl = ""
                WTF.WriteLine(obw, LineNo, tl)
            Case "ASCII"
                ' The project name becomes the component name, e.g. ProjectName "demo" gives
                ' "{COMPONENT demo.net".
                tl = "{COMPONENT " & ProjectName & ".net"
                WTF.WriteLine(obw, LineNo, tl)
                tl = "  {DETAIL"
                WTF.WriteLine(obw, LineNo, tl)
                tl = "    {SUBCOMP"
                WTF.WriteLine(obw, LineNo, tl)
            Case "NLT"
                tl = "%"
                WTF.WriteLine(obw, LineNo, tl)
                tl = "% P-CAD(NLT) Netlist Format"
                WTF.WriteLine(obw, LineNo, tl)
                tl = "%"
                WTF.WriteLine(obw, LineNo, tl)
                tl = ""
                WTF.WriteLine(obw, LineNo, tl)
                tl = "Board = ;"
                WTF.WriteLine(obw, LineNo, tl)
                tl = ""
                WTF.WriteLine(obw, LineNo, tl)
        End Select

    End Sub
    ''' <summary>
    ''' The ALT, NLT and WRL branches assume ARAN is grouped by net: a new output line begins
    ''' whenever an entry's Net differs from the previous one, and the finished line is written only
    ''' when the next net name appears. The ASCII branch is driven by parts instead and writes each
    ''' part's pins as a nested block.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim net As String = ""
        Dim Tnet As String = ""
        Dim EN As String = ""
        Dim RC As String = ""
        Dim EWhere As String = ""
        Dim Part As String = ""
        Dim dPrt As String = ""
        Dim Pin As String = ""

        Select Case DBA.SubOutFileFormat
            Case "ALT"
                net = "NETS"
                WTF.WriteLine(obw, LineNo, net)
                net = ""
                ' Trace: entries (N1,U1,1), (N1,R1,2), (N2,U2,3). Item 0 differs from the empty
                ' Tnet, so net becomes "  N1 =" plus " U1/1"; item 1 appends " R1/2"; item 2
                ' writes "  N1 = U1/1 R1/2" and starts "  N2 =".
                For item As Integer = 0 To UBound(ARAN)
                    Pin = DBA.GetPin(item, ARAN)
                    If ARAN(item).Net <> Tnet Then
                        If net <> "" Then
                            WTF.WriteLine(obw, LineNo, net)
                            net = ""
                        End If
                        Tnet = ARAN(item).Net
                        net = "  " & Tnet & " ="
                        ' An empty net is either dropped from the output when DBA.DDEN is set
                        ' (Continue For skips the node append below) or kept and recorded as an EN
                        ' information entry in EWhere.
                        If DBA.IsEmptyNet(ARAN(item).Component, Pin, item, ARAN) Then
                            If DBA.DDEN Then
                                net = ""
                                Continue For
                            Else
                                DBA.AddToET("EN", LineNo, True, "N", "", Tnet, EWhere, "I")
                            End If
                        End If
                    End If
                    ' IsEmptyNet is asked again for every entry, not only the first of a net, so
                    ' each node is tested before it is appended.
                    If Not DBA.IsEmptyNet(ARAN(item).Component, Pin, item, ARAN) Then
                        net = net & " " & ARAN(item).Component & "/" & Pin
                        ' CheckCP receives the current index and the whole array, and is called
                        ' for every entry except the one at UBound.
                        If item <> UBound(ARAN) Then
                            DBA.CheckCP(ARAN(item).Component, Pin, item, LineNo, net, EWhere, ARAN)
                        End If
                    End If
                Next
            Case "ASCII"
                ' Each part becomes an "{I" block whose "{CN" sub-block lists that part's pins;
                ' the loop stops before ARAP's last index, and the pin scan below likewise stops
                ' before ARAN's last index.
                For item As Integer = 0 To UBound(ARAP) - 1
                    ' Without DSO, GetXrefFromEDWin is called and its result is then read back
                    ' from DBA.XPart, so the branch relies on that call setting XPart.
                    If DBA.DSO Then
                        DBA.XPart = ARAP(item).Part
                    Else
                        DBA.GetXrefFromEDWin(ARAP(item).XRefID, ARAP(item).Value, ARAP(item).CompType)
                    End If
                    ' An empty cross-reference falls back to the configured default part name from
                    ' GetDefault("PCAD", "Part").
                    If DBA.XPart = "" Then
                        dPrt = DBA.GetDefault("PCAD", "Part")
                    Else
                        dPrt = DBA.XPart
                    End If

                    ' Example: part "RES" and designator R1 give "      {I RES.PRT R1"; LoadASCII
                    ' later takes the third token as the designator and splits the second at "."
                    ' to get "RES".
                    Tnet = dPrt & ".PRT "
                    net = Space(6) & "{I " & Tnet & ARAP(item).Component
                    DBA.ChkOutVal("C", ARAP(item).Component, LineNo, True, "N", net, EWhere)
                    ' ChkOutVal gets both the raw cross-reference result and the name actually
                    ' written, so it sees when the default was used.
                    DBA.ChkOutVal("PRT", DBA.XPart, dPrt, LineNo, True, "N", net, EWhere)
                    WTF.WriteLine(obw, LineNo, net)
                    net = Space(8) & "{CN"
                    WTF.WriteLine(obw, LineNo, net)
                    ' Every net entry is scanned for every part, so cost grows with parts times
                    ' nets; each match writes "pin net", e.g. "          1 GND", the pairs
                    ' LoadASCII reads after "{CN".
                    For p As Integer = 0 To UBound(ARAN) - 1
                        If ARAN(p).Component = ARAP(item).Component Then
                            Pin = DBA.GetPin(p, ARAN)
                            net = Space(10) & Pin
                            net = net & " " & ARAN(p).Net
                            DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", net, EWhere)
                            WTF.WriteLine(obw, LineNo, net)
                        End If
                    Next
                    net = Space(8) & "}"
                    WTF.WriteLine(obw, LineNo, net)
                    net = Space(6) & "}"
                    WTF.WriteLine(obw, LineNo, net)
                Next
                ' After all parts, these three braces close SUBCOMP, DETAIL and COMPONENT opened
                ' by WriteHeader, leaving the brace count balanced.
                net = Space(4) & "}"
                WTF.WriteLine(obw, LineNo, net)
                net = Space(2) & "}"
                WTF.WriteLine(obw, LineNo, net)
                net = "}"
                WTF.WriteLine(obw, LineNo, net)
            ' Same grouping as ALT, but each net line gets a trailing ";" when written.
            ' GetFileType tells the two layouts apart by that ";" on net lines.
            Case "NLT"
                net = "NETS"
                WTF.WriteLine(obw, LineNo, net)
                net = ""
                For item As Integer = 0 To UBound(ARAN)
                    Pin = DBA.GetPin(item, ARAN)
                    If ARAN(item).Net <> Tnet Then
                        If net <> "" Then
                            net = net & ";"
                            WTF.WriteLine(obw, LineNo, net)
                            net = ""
                        End If
                        Tnet = ARAN(item).Net
                        net = "  " & Tnet & " ="
                        If DBA.IsEmptyNet(ARAN(item).Component, Pin, item, ARAN) Then
                            If DBA.DDEN Then
                                net = ""
                                Continue For
                            Else
                                DBA.AddToET("EN", LineNo, True, "N", "", Tnet, EWhere, "I")
                                ' A kept empty net gets a trailing space after "=".
                                net = net & " "
                            End If
                        End If
                    End If
                    If Not DBA.IsEmptyNet(ARAN(item).Component, Pin, item, ARAN) Then
                        net = net & " " & ARAN(item).Component & "/" & Pin
                        If item <> UBound(ARAN) Then
                            DBA.CheckCP(ARAN(item).Component, Pin, item, LineNo, net, EWhere, ARAN)
                        End If
                    End If
                Next

            ' WRL has no NETS heading; a line starts with the bare net name and joins component
            ' and pin with "-", e.g. "GND U1-7 C3-2", the shape GetFileType and LoadWRL look for.
            Case "WRL"
                For item As Integer = 0 To UBound(ARAN)
                    Pin = DBA.GetPin(item, ARAN)
                    If Tnet <> ARAN(item).Net Then
                        Tnet = ARAN(item).Net
                        If net <> "" Then
                            WTF.WriteLine(obw, LineNo, net)
                        End If
                        net = Tnet
                        If DBA.IsEmptyNet(ARAN(item).Component, Pin, item, ARAN) Then
                            If DBA.DDEN Then
                                net = ""
                                Continue For
                            Else
                                DBA.AddToET("EN", LineNo, True, "N", "", Tnet, EWhere, "I")
                                net = net & " "
                            End If
                        End If
                    End If
                    If Not DBA.IsEmptyNet(ARAN(item).Component, Pin, item, ARAN) Then
                        net = net & " " & ARAN(item).Component & "-" & Pin
                        If item <> UBound(ARAN) Then
                            DBA.CheckCP(ARAN(item).Component, Pin, item, LineNo, net, EWhere, ARAN)
                        End If
                    End If
                Next item
        End Select

        ' Errors found during writing are appended to the caller's text, not replacing it.
        NetErrors = NetErrors & EWhere
        Return WTF.ToBool(EWhere)

    End Function
    ''' <summary>
    ''' ALT groups components by their pair of resolved part name and CompType; NLT writes one line
    ''' per component; ASCII writes nothing here, because its components come out inside WriteNets.
    ''' tParts and tCTypes run parallel to PLst by index, and all three grow together, each with one
    ''' spare trailing slot.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim Cmp As String = ""
        Dim tl As String = ""
        ' Resetting to one element clears the previous call's groups and gives the first group a
        ' one-slot Comp array to fill.
        ReDim PLst(0)
        ReDim PLst(0).Comp(0)
        Dim tParts(0) As String
        Dim tCTypes(0) As String

        Dim PWhere As String = ""
        Dim part As String = ""
        Dim tPart As String = ""
        Dim dPart As String = ""
        Dim [CType](0) As String

        Dim ins1 As Integer = 0
        Dim ins2 As Integer = 0
        Dim Value As String = ""
        Dim dValue As String = ""
        Dim CTyp As String = ""

        Select Case DBA.SubOutFileFormat
            Case "ALT"
                tl = "PARTS"
                WTF.WriteLine(obw, LineNo, tl)
                For item As Integer = 0 To UBound(DBA.Parts) - 1
                    Dim exists As Boolean = False
                    ' Each part is compared with every known group; on a match its designator goes
                    ' into that group's spare Comp slot and the array grows by one to keep a
                    ' spare. Example: R1 "RES", R2 "RES" with equal CompType, and C1 "CAP" give
                    ' groups "RES: R1, R2" and "CAP: C1".
                    For tyb As Integer = 0 To UBound(tParts)
                        If DBA.DSO Then
                            DBA.XPart = ARAP(item).Part
                        Else
                            DBA.GetXrefFromEDWin(ARAP(item).XRefID, ARAP(item).Value, ARAP(item).CompType)
                        End If
                        tPart = DBA.XPart
                        If DBA.XPart = "" Then
                            part = DBA.GetDefault("PCAD", "Part")
                            dPart = part
                        Else
                            part = DBA.XPart
                        End If
                        Cmp = ARAP(item).Component
                        CTyp = ARAP(item).CompType
                        If part = tParts(tyb) And CTyp = tCTypes(tyb) Then
                            ins2 = UBound(PLst(tyb).Comp)
                            PLst(tyb).Comp(ins2) = Cmp
                            ReDim Preserve PLst(tyb).Comp(ins2 + 1)
                            exists = True
                            Exit For
                        End If
                    Next
                    ' A new group fills the spare PLst slot, then PLst grows by one and the new
                    ' spare gets its own one-slot Comp array so a later group can index Comp(0);
                    ' tParts and tCTypes take the same key in their spare slots.
                    If Not exists Then
                        ins1 = UBound(PLst)
                        ins2 = UBound(PLst(ins1).Comp)
                        PLst(ins1).Part = part
                        PLst(ins1).dPrt = dPart
                        PLst(ins1).xPrt = tPart
                        PLst(ins1).Comp(ins2) = Cmp
                        ReDim Preserve PLst(ins1).Comp(ins2 + 1)
                        ReDim Preserve PLst(ins1 + 1)
                        ReDim Preserve PLst(ins1 + 1).Comp(0)
                        tParts(UBound(tParts)) = part
                        tCTypes(UBound(tCTypes)) = CTyp
                        ReDim Preserve tParts(UBound(tParts) + 1)
                        ReDim Preserve tCTypes(UBound(tCTypes) + 1)
                    End If
                Next
                ' Both loops stop one short of UBound to skip the spare trailing group and the
                ' spare trailing designator slot.
                For item As Integer = 0 To UBound(PLst) - 1
                    tl = PLst(item).Part & " = "
                    For Pin As Integer = 0 To UBound(PLst(item).Comp) - 1
                        tl = tl & PLst(item).Comp(Pin) & ", "
                    Next
                    ' The last ", " is cut before ";" is added: "RES = R1, R2, " becomes "  RES =
                    ' R1, R2;", the "=" and trailing ";" shape GetFileType uses to recognise an
                    ' ALT parts line.
                    tl = "  " & WTF.LeftStr(tl, Len(tl) - 2) & ";"
                    DBA.ChkOutVal("PRT", PLst(item).xPrt, dPart, LineNo, True, "C", tl, PWhere)
                    WTF.WriteLine(obw, LineNo, tl)
                Next
            Case "ASCII"

            ' Each component becomes "  value = designator; % part", e.g. "  10K = R1; % RES"; the
            ' "=", ";" and "%" together mark an NLT parts line in GetFileType, and
            ' ReadNLTComponents splits the line at "=" and "%".
            Case "NLT"
                tl = "PARTS"
                WTF.WriteLine(obw, LineNo, tl)
                For item As Integer = 0 To UBound(ARAP) - 1
                    If DBA.DSO Then
                        DBA.XPart = ARAP(item).Part
                    Else
                        DBA.GetXrefFromEDWin(ARAP(item).XRefID, ARAP(item).Value, ARAP(item).CompType)
                    End If
                    If DBA.XPart = "" Then
                        part = DBA.GetDefault("PCAD", "Part")
                    Else
                        part = DBA.XPart
                    End If
                    ' An empty component value is replaced by the configured default from
                    ' GetDefault("PCAD", "Val").
                    If ARAP(item).Value = "" Then
                        dValue = DBA.GetDefault("PCAD", "Val")
                    Else
                        dValue = ARAP(item).Value
                    End If
                    tl = "  " & dValue & " = "
                    tl = tl & ARAP(item).Component & "; % "
                    tl = tl & part
                    DBA.ChkOutVal("C", ARAP(item).Component, LineNo, True, "C", tl, PWhere)
                    DBA.ChkOutVal("PRT", DBA.XPart, part, LineNo, True, "C", tl, PWhere)
                    WTF.WriteLine(obw, LineNo, tl)
                Next
                ' A blank line separates the parts list from the NETS heading that WriteNets
                ' writes next.
                tl = ""
                WTF.WriteLine(obw, LineNo, tl)
        End Select

        PartErrors = PartErrors & PWhere
        Return WTF.ToBool(PWhere)

    End Function
#End Region
#Region "Load"
    ''' <summary>
    ''' A missing file returns without calling LoadEnd. GetFileType opens its own reader, so the
    ''' file is read twice, while ob1 is still at its start when a loader runs.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        If Not File.Exists(filn) Then
            Exit Sub
        End If

        Dim done As Boolean = False
        Dim PartsDone As Boolean = False
        Dim NetsDone As Boolean = False
        Dim EndDone As Boolean = False
        Dim SubOut As Boolean = False
        Dim PCount As Integer = 0
        Dim tl As String = ""
        Dim LineNo As Integer = 0
        Dim HeaderLineNo As Integer = 0
        Dim PartLineNo As Integer = 0
        Dim NetLineNo As Integer = 0

        Dim ob1 As StreamReader = New StreamReader(filn)
        ' LineNo comes back from GetFileType set to the first line with disallowed punctuation, or
        ' else to the last line read, and is used as such in the error entries below.
        Dim FileFormat As String = GetFileType(filn, LineNo)
        ' The load is refused when no layout matched or when the scan left required punctuation
        ' unaccounted for; IFFN carries the characters still in needs.
        If FileFormat = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", LineNo, True, "F", tl, needs, HeaderErrors, "C")
            End If
        Else
            ' PunctuationErr is restored by GetFileType from the first offending line, so a file
            ' with banned punctuation is rejected before any data is loaded.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' The counter is reset because GetFileType advanced it during its own pass over
                ' the file.
                LineNo = 0
                Select Case FileFormat
                    Case "ALT"
                        done = True
                        LoadALT(ob1, LineNo, PartsDone, PartHdr, PartErrors, NetsDone, NetHdr, NetErrors)
                        SubOut = True
                    Case "NLT"
                        done = True
                        LoadNLT(ob1, LineNo, PartsDone, PartHdr, PartErrors, NetsDone, NetHdr, NetErrors)
                        SubOut = True
                    Case "ASCII"
                        done = True
                        LoadASCII(ob1, LineNo, Header, done, HeaderErrors, PartsDone, PartHdr, PartErrors, NetsDone, NetHdr, NetErrors, PCount, tl)
                        Do While ob1.Peek <> -1
                            ' This next call must be made to see if any part lines have the embedded subcommand sections that do not pass the punctuation test
                            tl = WTF.ReadLine(ob1, LineNo, True, False)
                            PCount = WTF.UpdateCount(tl, PCount, "{", "}")
                        Loop
                        SubOut = True
                    Case "WRL"
                        ' WRL has no parts section, so PartsDone is set directly and only the net
                        ' result comes from LoadWRL.
                        done = True
                        PartsDone = True
                        NetsDone = LoadWRL(ob1, LineNo, NetsDone, NetErrors)
                        SubOut = True
                End Select
            End If
        End If
        ob1.Close()
        ob1.Dispose()

        ' PCount holds the running brace tally from LoadASCII and the loop above; for the other
        ' layouts it stays 0.
        DBA.LoadEnd(done, Header, HeaderErrors, PartsDone, PartHdr, PartErrors, True, "", "", NetsDone, NetHdr, NetErrors, SubOut, EndHdr, EndErrors, PCount, "()", 0, "", WireListFile, filn, True)

    End Sub
    ''' <summary>
    ''' Each upper-cased line sets marker flags, and after the loop the signatures are tested in the
    ''' order ALT, NLT, ASCII, WRL, so when several match the later one overwrites ft. Punctuation
    ''' is checked only until the first offending line is found, and needs is narrowed by
    ''' NeedsPunctuation on each examined line and then by the chosen layout's own set. ln is passed
    ''' ByRef to WTF.ReadLine for every line read.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String

        Dim ft As String = ""
        Dim tl As String = ""
        Dim Board As Boolean = False
        Dim PartsSection As Boolean = False
        Dim NetsSection As Boolean = False
        Dim ALTPartsMid As Boolean = False
        Dim ALTPartsEnd As Boolean = False
        Dim ALTNetsBegin As Boolean = False
        Dim ALTNetsMid As Boolean = False
        Dim ALTParts As Boolean = False
        Dim NLTPartsEnd As Boolean = False
        Dim NLTNetsMid As Boolean = False
        Dim ASCIIComp As Boolean = False
        Dim ASCIIDet As Boolean = False
        Dim ASCIISubComp As Boolean = False
        Dim ASCIICN As Boolean = False
        Dim ASCIII As Boolean = False
        Dim tPart As String = ""
        Dim tSplit As String = ""
        Dim WRL As Boolean = False
        Dim Init As Boolean = False
        Dim tError As Boolean = False
        Dim ln1 As Integer = 0
        Dim ErrN As String = ""
        Dim NotWRL As Boolean = False

        Dim sr As StreamReader = New StreamReader(filn)
        ' Reset on every call so a previous scan's leftovers do not affect this file.
        needs = "-%;/{}.,"
        Do While sr.Peek <> -1
            tl = UCase(WTF.ReadLine(sr, ln, False, False))
            If tl = "" Then
                Continue Do
            End If
            ' "BOARD =" comes from the ALT and NLT header; both parts and nets tests below require
            ' it.
            If tl.Contains("BOARD =") Then
                Board = True
            End If
            If tl = "PARTS" Then
                PartsSection = True
            End If
            If tl = "NETS" Then
                NetsSection = True
            End If
            ' "*PARTS", "*NETS" and any double space (ALT and NLT lines are indented by two) each
            ' rule out WRL at the end.
            If tl = "*PARTS" Then
                ALTPartsEnd = True
            End If
            If tl = "*NETS" Then
                ALTNetsBegin = True
            End If
            If tl.Contains("  ") Then
                ALTParts = True
            End If
            '`````````````````````````````````````````````````````````````````````````````````````````````````````
            ' Part Line detection for WRL (Netlist for standard PCB transfer) check
            '`````````````````````````````````````````````````````````````````````````````````````````````````````
            Dim Lns As Integer = WTF.SplitString(tl, " ")
            ' A numeric first token sets WRL, which rules WRL out at the final test, as does
            ' NotWRL from a hyphen in the second token.
            If IsNumeric(WTF.Aray(0)) Then
                WRL = True
                If Lns > 1 Then
                    If WTF.Aray(1).Contains("-") Then
                        NotWRL = True
                    End If
                End If
            End If
            ' Only lines between PARTS and NETS are tested, and only until one layout is
            ' recognised. And binds tighter than Or, so the first test reads ("=" and ends with
            ' ",") or ends with ";". "  RES = R1, R2;" sets ALTPartsMid; "  10K = R1; % RES" ends
            ' in "S" but has "=", ";" and "%", setting NLTPartsEnd.
            If Board And PartsSection And Not NetsSection And Not ALTPartsMid And Not NLTPartsEnd Then
                If tl.Contains("=") And WTF.RightStr(tl, 1) = "," Or WTF.RightStr(tl, 1) = ";" Then
                    ALTPartsMid = True
                End If
                If tl.Contains("=") And tl.Contains(";") And tl.Contains("%") Then
                    NLTPartsEnd = True
                End If
            End If

            ' The first node line after NETS decides: "=" and "/" without a closing ";" is ALT,
            ' with one it is NLT.
            If Board And PartsSection And NetsSection And Not ALTNetsMid And Not NLTNetsMid Then
                If tl.Contains("=") And tl.Contains("/") And WTF.RightStr(tl, 1) <> ";" Then
                    ALTNetsMid = True
                End If
                If tl.Contains("=") And tl.Contains("/") And WTF.RightStr(tl, 1) = ";" Then
                    NLTNetsMid = True
                End If
            End If

            ' The five ASCII tags are tested until all have been seen at least once on any lines.
            If Not (ASCIIComp And ASCIIDet And ASCIISubComp And ASCIII And ASCIICN) Then
                If tl.Contains("{COMPONENT") Then
                    ASCIIComp = True
                End If
                If tl.Contains("{DETAIL") Then
                    ASCIIDet = True
                End If
                If tl.Contains("{SUBCOMP") Then
                    ASCIISubComp = True
                End If
                If tl.Contains("{I ") Then
                    ASCIII = True
                End If
                If tl.Contains("{CN") Then
                    ASCIICN = True
                End If
            End If
            '  LINE VALUES LINE TEST
            If Not tl.Contains("=") And Not tl.Contains("{") And Not Init Then
                ' Init is set once, by the first line with no "=" or "{" whose part after the
                ' split holds a "-" and one fewer WTF.Spc pieces than WTF.Hyphen pieces, as in a
                ' net name followed by hyphenated nodes like those WriteNets writes for WRL.
                If WTF.GetSplitVals(tl, tPart, tSplit, " ") Then
                    If tSplit.Contains("-") Then
                        If tSplit.Split(WTF.Spc).Length - 1 = tSplit.Split(WTF.Hyphen).Length - 1 - 1 Then
                            Init = True
                        End If
                    End If
                End If
            End If

            ' The disallowed set differs by region: inside PARTS or NETS braces and brackets are
            ' banned, inside the ASCII blocks "=", ",", ";" and ":" are, and on WRL-shaped lines
            ' both are; ln1 freezes at the first offending line, after which no line is checked or
            ' passed to NeedsPunctuation.
            If ln1 = 0 Then
                If PartsSection Or NetsSection Then
                    If DBA.HasPuncuation(tl, "({[""':#*|!^") Then
                        ln1 = ln
                        ErrN = DBA.PunctuationErr
                    End If
                    needs = DBA.NeedsPunctuation(tl, needs)
                ElseIf ASCIIComp And ASCIIDet And ASCIISubComp Then
                    If DBA.HasPuncuation(tl, "([""'=,:;#*|!^") Then
                        ln1 = ln
                        ErrN = DBA.PunctuationErr
                    End If
                    needs = DBA.NeedsPunctuation(tl, needs)
                ElseIf Init Then
                    If DBA.HasPuncuation(tl, "({[""'=,:;#*|!^") Then
                        ln1 = ln
                        ErrN = DBA.PunctuationErr
                    End If
                    needs = DBA.NeedsPunctuation(tl, needs)
                End If
            End If
        Loop
        ' Each recognised layout passes its own character set to ReplaceNull together with needs,
        ' and LoadWireList accepts the file only when the result is empty.
        If ALTPartsMid And ALTNetsMid Then
            needs = WTF.ReplaceNull(needs, "-%{}.,")
            ft = "ALT"
        End If
        If NLTPartsEnd And NLTNetsMid Then
            needs = WTF.ReplaceNull(needs, "-{}.,")
            ft = "NLT"
        End If

        If ASCIIComp And ASCIIDet And ASCIISubComp And ASCIII And ASCIICN Then
            needs = WTF.ReplaceNull(needs, "-%;/,")
            ft = "ASCII"
        End If
        ' WRL needs the Init line shape and none of the ALT or NLT markers and no numeric first
        ' token anywhere in the file.
        If Init And Not WRL And Not NotWRL And Not ALTPartsEnd And Not ALTNetsBegin And Not ALTParts Then
            needs = WTF.ReplaceNull(needs, "%;/{}.,")
            ft = "WRL"
        End If
        ' ln then reports the first offending line instead of the last line read, and
        ' PunctuationErr is restored for LoadWireList to test.
        If ln1 <> 0 Then
            ln = ln1
            DBA.PunctuationErr = ErrN
        End If
        sr.Close()
        sr.Dispose()
        Return ft

    End Function
#Region "ASCII"
    ''' <summary>
    ''' "{I" lines register a component whose designator is the third token; a "{CN" line switches
    ''' on pin-pair mode, which lasts until a line starting with "}". Tokens are then read two at a
    ''' time as pin and net for the most recent component. PCount keeps a running count of "{"
    ''' against "}" across all lines, and NetLog counts how often each net name occurs so nets seen
    ''' only once can be reported.
    ''' </summary>
    Private Function LoadASCII(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef Header As String, ByRef HeaderSectionOK As Boolean, ByRef HeaderErrors As String, ByRef ComponentSectionOK As Boolean, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NodesSectionOK As Boolean, ByRef NetHdr As String, ByRef NetErrors As String, ByRef PCount As Integer, ByRef tl As String) As Boolean
        Dim CompID As String = ""
        Dim CompType As Boolean
        Dim tPart As String = ""
        Dim cnt As Integer = 0
        Dim tCount As String = ""
        Dim PartErrs As String = ""

        Dim Value As String = ""
        Dim NWhere As String = ""
        Dim CN As Integer = 0
        Dim Nets As String = ""
        Dim L As Integer = 0
        Dim CNET As Boolean = False

        ' NetLog is cleared so counts from an earlier load are not mixed in.
        ReDim DBA.NetLog(0)
        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            PCount = WTF.UpdateCount(tl, PCount, "{", "}")

            If tl = "" Then
                Continue Do
            End If
            ' A line starting with "}" closes a block, and the pin pairs of a {CN block end there.
            If WTF.LeftStr(tl, 1) = "}" Then
                CNET = False
                Continue Do
            End If
            ' CN is the token count; a non-brace line with fewer than two tokens is logged as PCE
            ' and the array padded so the index reads below stay in range.
            CN = WTF.SplitString(tl, " ", False, False, WTF.Aray)
            If CN < 2 And WTF.LeftStr(tl, 1) <> "{" Then
                DBA.AddToET("PCE", LineNo, True, "C", tl, "", NetErrors, "E")
                WTF.RedimIt(WTF.Aray, 2)
            End If
            ' For "{I RES.PRT R1" the designator is R1 and "RES.PRT" is split at "." into tPart
            ' "RES"; CompType records whether that split succeeded.
            If WTF.LeftStr(tl, 2) = "{I" Then
                CompID = WTF.Aray(2)
                If WTF.GetSplitVals(WTF.Aray(1), tPart, tCount, ".") Then
                    CompType = True
                Else
                    CompType = False
                End If
                DBA.AddComponent(CompID, CompType, tPart, False, "", False, "", False, "", LineNo, tl, True, PartErrs)
            Else
                ' A lone "{" has no tag and is logged as a PM error.
                If Trim(tl) = "{" Then
                    DBA.AddToET("PM", LineNo, True, "N", tl, "{???", NWhere, "E")
                End If
                ' On the "{CN" line itself L = 1 skips the tag token; pin pairs on following lines
                ' start at token 0.
                If WTF.LeftStr(UCase(tl), 3) = "{CN" Then
                    CNET = True
                    L = 1
                Else
                    L = 0
                End If
                If CNET Then
                    ' An odd number of tokens after the tag, e.g. "1 GND 2" (CN 3, L 0), is logged
                    ' as PCE and the array grown by one so the last pin pairs with an empty net;
                    ' CN takes RedimIt's return value.
                    If Not WTF.isEven(CN - L) And CN > 1 Then
                        DBA.AddToET("PCE", LineNo, True, "N", tl, "", NWhere, "E")
                        CN = WTF.RedimIt(WTF.Aray, CN + 1)
                    End If
                    ' Example: "{CN 1 GND 2 VCC" has CN 5 and L 1, giving pairs (1, GND) and (2,
                    ' VCC), both added under the current CompID.
                    For L = L To CN - 1 Step +2
                        tPart = WTF.Aray(L)
                        Nets = WTF.Aray(L + 1)
                        DBA.UpdateNet(Nets, CompID, False, tPart, LineNo, LineNo, WTF.Aray(L) & " " & WTF.Aray(L + 1), tl, True, NWhere)

                        DBA.LogNet(Nets, tl, LineNo)
                    Next
                End If
            End If
        Loop
        ' A net logged exactly once appears on a single pin only and is reported as an SNN
        ' information entry at the line that logged it.
        For item As Integer = 0 To UBound(DBA.NetLog) - 1
            Dim i As Integer = item
            With DBA
                If .NetLog(i).Count = 1 Then
                    DBA.AddToET("SNN", .NetLog(i).NetLineNo, True, "N", .NetLog(i).NetLine, "", NWhere, "I")
                End If
            End With
        Next
        PartErrors = PartErrors & PartErrs
        NetErrors = NetErrors & NWhere
        ' Each OK flag depends only on its own error text being empty; the return value combines
        ' both texts.
        If PartErrs = "" Then
            ComponentSectionOK = True
        Else
            ComponentSectionOK = False
        End If
        If NWhere = "" Then
            NodesSectionOK = True
        Else
            NodesSectionOK = False
        End If
        Return WTF.ToBool(PartErrs & NWhere)

    End Function
#End Region
#Region "NLT"
    ''' <summary>
    ''' When ReadNLTComponents stops at the NETS line it leaves tl set to it through ByRef, so the
    ''' check below starts ReadNLTNets in the same pass without another read.
    ''' </summary>
    Private Function LoadNLT(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef ComponentSectionOK As Boolean, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NodesSectionOK As Boolean, ByRef NetHdr As String, ByRef NetErrors As String) As Boolean
        Dim tl As String = ""

        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)

            If tl = "" Then
                Continue Do
            End If
            If UCase(Trim(tl)) = "PARTS" Then
                ComponentSectionOK = ReadNLTComponents(obr, PartErrors, LineNo, tl)
            End If
            If UCase(Trim(tl)) = "NETS" Then
                NodesSectionOK = ReadNLTNets(obr, NetErrors, LineNo, tl)
            End If
        Loop

    End Function
#End Region
#Region "WRL"
    ''' <summary>
    ''' A line whose first token has no "-" starts a new net named by that token; nodes from token 1
    ''' onward are split at "-" and added under NetName. EN counts the current net's nodes so a net
    ''' with exactly one node is reported as SNN when the next net starts or the file ends. The
    ''' reader is passed to WTF.ResetPeek before the loop.
    ''' </summary>
    Private Function LoadWRL(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef NodesSectionOK As Boolean, ByRef NetErrors As String) As Boolean
        Dim tl As String = ""
        Dim Comp As String = ""
        Dim NetName As String = ""
        Dim ins1 As Integer = 0
        Dim err1 As Boolean = False
        Dim Pin As String = ""

        Dim Lns As Integer = 0
        Dim EN As Integer = 0
        Dim EWhere As String = ""
        Dim EN_Line As String = ""
        Dim EN_LineNo As Integer = 0

        WTF.ResetPeek(obr, LineNo)
        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)

            If tl = "" Then
                Continue Do
            End If
            Lns = WTF.SplitString(tl, " ")
            ins1 = InStr(WTF.Aray(0), "-")
            ' A first token containing "-" clears NetName instead of naming a new net.
            If ins1 > 0 Then
                NetName = ""
            Else
                ' EN = 1 means the previous net had a single node, reported at that net's own
                ' line.
                If EN = 1 Then
                    DBA.AddToET("SNN", EN_LineNo, True, "N", EN_Line, "", EWhere, "I")
                End If
                NetName = WTF.Aray(0)
                EN_Line = tl
                EN_LineNo = LineNo
                EN = 0
            End If

            ' A line holding only a net name is a net with no nodes.
            If Lns = 1 Then
                DBA.AddEmptyNet(NetName, LineNo, tl, EWhere)
                Continue Do
            End If

            ' err1 is True only for the first node on each line.
            err1 = True
            For i As Integer = 1 To Lns - 1
                ' "U1-7" gives Comp "U1" and Pin "7"; a token without "-" is logged as NODEMM and
                ' still passed to AddNet.
                If Not WTF.GetSplitVals(WTF.Aray(i), Comp, Pin, "-") Then
                    DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(i), "-", EWhere, "E")
                End If
                DBA.AddNet(NetName, Comp, Pin, LineNo, LineNo, WTF.Aray(i), tl, err1, EWhere)
                err1 = False
                EN = EN + 1
            Next
        Loop
        If EN = 1 Then
            DBA.AddToET("SNN", EN_LineNo, True, "N", EN_Line, "", EWhere, "I")
        End If
        NetErrors = NetErrors & EWhere
        Return WTF.ToBool(EWhere)

    End Function
#End Region
    ''' <summary>
    ''' Same dispatch as LoadNLT: ReadALTComponents returns with tl holding the NETS line, so
    ''' ReadALTNets starts in the same pass.
    ''' </summary>
    Private Function LoadALT(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef ComponentSectionOK As Boolean, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NodesSectionOK As Boolean, ByRef NetHdr As String, ByRef NetErrors As String) As Boolean
        Dim tl As String = ""

        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)

            If tl = "" Then
                Continue Do
            End If
            If UCase(Trim(tl)) = "PARTS" Then
                ComponentSectionOK = ReadALTComponents(obr, PartErrors, LineNo, tl)
            End If
            If UCase(Trim(tl)) = "NETS" Then
                NodesSectionOK = ReadALTNets(obr, NetErrors, LineNo, tl)
            End If
        Loop

    End Function
    ''' <summary>
    ''' "RES = R1, R2;" is split at "=" into part name and designator list; ";" and a trailing ","
    ''' are trimmed and the list split at ",". A line without "=" continues the previous part, whose
    ''' name stays in tPart2, and uses what GetSplitVals left in tPart. Lines starting with "*" are
    ''' skipped; reaching end of file instead of a NETS line adds an EOFE entry.
    ''' </summary>
    Private Function ReadALTComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Comp As String = ""
        Dim PartsPart As Boolean
        Dim tPart As String = ""
        Dim tPart2 As String = ""
        Dim tVal As String = ""
        Dim PartCount As Integer = 0
        Dim PWhere As String = ""
        Dim i As Integer

        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)

            If tl = "" Then
                Continue Do
            End If
            If WTF.LeftStr(tl, 1) = "*" Then
                Continue Do
            End If
            If UCase(Trim(tl)) = "NETS" Then
                Exit Do
            End If
            If WTF.GetSplitVals(tl, tPart, tVal, "=") Then
                tPart2 = tPart
                tPart = WTF.TrimIt(tVal, ";")
                tPart = WTF.TrimItRight(tPart, ",")
            Else
                tPart = WTF.TrimIt(tPart, ";")
                tPart = WTF.TrimItRight(tPart, ",")
            End If

            ' A line whose designator list trims to nothing is logged as CIM and skipped.
            If Trim(tPart) = "" Then
                DBA.AddToET("CIM", LineNo, True, "C", tl, "", PWhere, "E")
                Continue Do
            End If
            PartCount = WTF.SplitString(tPart, ",")
            ' PartsPart is True only for the first designator of each line.
            PartsPart = True
            For i = 0 To PartCount - 1
                Comp = WTF.Aray(i)
                DBA.AddComponent(Comp, PartsPart, tPart2, False, "", False, "", False, "", LineNo, tl, True, PWhere)
                PartsPart = False
            Next
        Loop

        If UCase(Trim(tl)) <> "NETS" Then
            DBA.AddToET("EOFE", LineNo, True, "C", tl, "", PWhere, "C")
        End If
        PartErrors = PartErrors & PWhere
        Return WTF.ToBool(PWhere)

    End Function
    ''' <summary>
    ''' "  10K = R1; % RES" splits at "=" into tDetail "10K" and "R1; % RES", which splits at "%"
    ''' into Comp "R1; " and tSubComp "RES"; Comp is then trimmed of ";" and ",". A missing "%" is
    ''' logged as CMM, and the component is still added. tDetail is set only by lines with "=", so a
    ''' following line without one reuses it.
    ''' </summary>
    Private Function ReadNLTComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Comp As String = ""
        Dim tPart As String = ""
        Dim tVal As String = ""
        Dim PartCount As Integer = 0
        Dim PWhere As String = ""
        Dim tDetail As String = ""
        Dim tSubComp As String = ""
        Dim tCompTyp As String = ""

        Dim PartsPart As Boolean = True
        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)

            If tl = "" Then
                Continue Do
            End If
            If WTF.LeftStr(tl, 1) = "*" Then
                Continue Do
            End If
            If UCase(Trim(tl)) = "NETS" Then
                Exit Do
            End If
            If WTF.GetSplitVals(tl, tPart, tCompTyp, "=") Then
                If Not WTF.GetSplitVals(tCompTyp, Comp, tSubComp, "%") Then
                    DBA.AddToET("CMM", LineNo, True, "C", tl, "%", PWhere, "E")
                End If
                tDetail = tPart
                Comp = WTF.TrimIt(Comp, ";")
                Comp = WTF.TrimIt(Comp, ",")
            Else
                If Not WTF.GetSplitVals(tl, Comp, tSubComp, "%") Then
                    DBA.AddToET("CMM", LineNo, True, "C", tl, "%", PWhere, "E")
                End If
                Comp = WTF.TrimIt(Comp, ";")
                Comp = WTF.TrimIt(Comp, ",")
            End If
            DBA.AddComponent(Comp, True, tSubComp, False, "", False, "", False, tDetail, LineNo, tl, True, PWhere)
        Loop

        If UCase(Trim(tl)) <> "NETS" Then
            DBA.AddToET("EOFE", LineNo, True, "C", tl, "", PWhere, "C")
        End If
        PartErrors = PartErrors & PWhere
        Return WTF.ToBool(PWhere)

    End Function
    ''' <summary>
    ''' "GND = U1/7 C3/2;" gives Net "GND" and node list "U1/7 C3/2" after the ";" is trimmed; a
    ''' line without "=" adds its nodes to the current net. Nodes are split at "/", and a token
    ''' without one is logged as NODEMM. Reading goes to end of file, and EN tracks node counts so
    ''' single-node nets become SNN entries, the last one checked after the loop.
    ''' </summary>
    Private Function ReadNLTNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Net As String = ""
        Dim Val As String = ""
        Dim tVal As String = ""
        Dim ComponentLine As Boolean = True
        Dim Pin As String = ""
        Dim InSubName As Boolean = False
        Dim NWhere As String = ""
        Dim nval As String = ""
        Dim NodeCount As Integer = 0
        Dim EN As Integer = 0
        Dim EN_Line As String = ""
        Dim EN_LineNo As Integer = 0

        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)

            If tl = "" Then
                Continue Do
            End If
            If WTF.GetSplitVals(tl, nval, tVal, "=") Then
                If EN = 1 Then
                    DBA.AddToET("SNN", EN_LineNo, True, "N", EN_Line, "", NWhere, "I")
                End If
                EN_Line = tl
                EN_LineNo = LineNo
                EN = 0
                Net = nval
                nval = Trim(WTF.TrimIt(tVal, ";"))
                ' Nothing after "=" means a net with no nodes, registered through AddEmptyNet.
                If nval = "" Then
                    DBA.AddEmptyNet(Net, LineNo, tl, NWhere)
                    Continue Do
                End If
            Else
                nval = Trim(WTF.TrimIt(nval, ";"))
            End If
            NodeCount = WTF.SplitString(nval, " ")
            ' InSubName is True only for the first node of each line.
            InSubName = True
            Dim i As Integer
            For i = 0 To UBound(WTF.Aray) - 1
                If Not WTF.GetSplitVals(WTF.Aray(i), Val, Pin, "/") Then
                    DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(i), "/", NWhere, "E")
                End If
                DBA.AddNet(Net, Val, Pin, LineNo, LineNo, WTF.Aray(i), tl, InSubName, NWhere)
                InSubName = False
                EN = EN + 1
            Next
        Loop
        If EN = 1 Then
            DBA.AddToET("SNN", EN_LineNo, True, "N", EN_Line, "", NWhere, "I")
        End If
        NetErrors = NetErrors & NWhere
        Return WTF.ToBool(NWhere)

    End Function
    ''' <summary>
    ''' Same line handling as ReadNLTNets for layouts without the closing ";": "GND = U1/7 C3/2"
    ''' gives net "GND" and two nodes, and the node loop runs to the count SplitString returns.
    ''' </summary>
    Private Function ReadALTNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Net As String = ""
        Dim Comp As String = ""
        Dim TN As String = ""
        Dim ComponentLine As Boolean = True
        Dim Pin As String = ""
        Dim InSubName As Boolean = False
        Dim NWhere As String = ""
        Dim Value As String = ""
        Dim NodeCount As Integer = 0
        Dim EN As Integer = 0
        Dim EN_Line As String = ""
        Dim EN_LineNo As Integer = 0

        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then
                Continue Do
            End If
            If WTF.GetSplitVals(tl, Value, TN, "=") Then
                If EN = 1 Then
                    DBA.AddToET("SNN", EN_LineNo, True, "N", EN_Line, "", NWhere, "I")
                End If
                EN = 0
                EN_Line = tl
                EN_LineNo = LineNo
                Net = Value
                Value = Trim(TN)
                ' A net name with nothing after "=" is registered as an empty net, and EN has
                ' already been reset so it is not counted as a single-node net.
                If Value = "" Then
                    DBA.AddEmptyNet(Net, LineNo, tl, NWhere)
                    Continue Do
                End If
            Else
                Value = Trim(Value)
            End If
            NodeCount = WTF.SplitString(Value, " ")
            InSubName = True
            Dim i As Integer
            For i = 0 To NodeCount - 1
                If Not WTF.GetSplitVals(WTF.Aray(i), Comp, Pin, "/") Then
                    DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(i), "/", NWhere, "E")
                End If
                DBA.AddNet(Net, Comp, Pin, LineNo, LineNo, WTF.Aray(i), tl, InSubName, NWhere)
                InSubName = False
                EN = EN + 1
            Next
        Loop
        If EN = 1 Then
            DBA.AddToET("SNN", EN_LineNo, True, "N", EN_Line, "", NWhere, "I")
        End If
        NetErrors = NetErrors & NWhere
        Return WTF.ToBool(NWhere)

    End Function
#End Region
End Class
