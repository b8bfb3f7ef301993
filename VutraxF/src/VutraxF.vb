Imports System.IO
Imports WTFunctions.Functions
''' <summary>
''' Converts between the DBA store and the pin-list and ratsnest netlist layouts. SetDB and SetWTF
''' must be called first, because every other method uses DBA and WTF.
''' </summary>
Public Class VutraxF
    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean

        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean

        WTF = WTFX
    End Function
    '=========================================================
    '                  w r i t e   w i r e l i s t
    '=========================================================
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String,
                     ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String,
                     ByRef ProjectName As String)
        Dim LineNo As Integer
        Dim obw As StreamWriter
        Dim line As String = ""
        Dim goodPart As Boolean = False
        Dim goodNet As Boolean = False
        ' Creating the writer overwrites any existing file at filn.
        obw = New StreamWriter(filn)
        line = "title " & Path.GetFileNameWithoutExtension(filn)
        WTF.WriteLine(obw, LineNo, line)
        line = ""
        WTF.WriteLine(obw, LineNo, line)
        line = "global  N/C  {The name of 'No Connection'}"
        WTF.WriteLine(obw, LineNo, line)
        line = ""
        ' Any format other than "PinList" writes the ratsnest layout.
        If DBA.SubOutFileFormat = "PinList" Then
            If DBA.DSO Then
                goodPart = WritePinListParts(obw, LineNo, PartErrors, DBA.SortedParts)
                goodNet = WritePinListNets(obw, LineNo, NetErrors, DBA.SortedNets)
            Else
                goodPart = WritePinListParts(obw, LineNo, PartErrors, DBA.Parts)
                goodNet = WritePinListNets(obw, LineNo, NetErrors, DBA.Nets)
            End If
        Else
            ' line is empty here, so these are four blank lines before the first fresh record.
            WTF.WriteLine(obw, LineNo, line)
            WTF.WriteLine(obw, LineNo, line)
            WTF.WriteLine(obw, LineNo, line)
            WTF.WriteLine(obw, LineNo, line)
            If DBA.DSO Then
                goodNet = WriteNets(obw, LineNo, NetErrors, DBA.SortedParts, DBA.SortedNets)
            Else
                goodNet = WriteNets(obw, LineNo, NetErrors, DBA.Parts, DBA.Nets)
            End If

            ' The ratsnest layout has no parts section. Package problems are reported with the net
            ' errors, so parts are always marked good.
            goodPart = True
        End If
        ' The writer is closed before SaveEnd so all text is flushed to filn first.
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(goodPart, PartHdr, PartErrors, True, "", "", goodNet, NetHdr, NetErrors,
                    WireListFile, filn, True)
    End Sub
    '-----------------<<  w r i t e   p i n l i s t   p a r t s >>-----------------
    Private Function WritePinListParts(ByVal obw As StreamWriter, ByRef LineNo As Integer,
                                       ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim CompRef As String = ""
        Dim line As String = ""
        Dim Pkg As String = ""
        Dim PkgWidth As Integer = 0
        Dim Parterr As String = ""
        line = ""
        WTF.WriteLine(obw, LineNo, line)
        line = "endheading"
        WTF.WriteLine(obw, LineNo, line)
        line = ""
        WTF.WriteLine(obw, LineNo, line)
        'get a count of the max size of the Package names for proper alignment
        For j = 0 To UBound(ARAP) - 1
            If DBA.DSO Then
                DBA.XPkg = ARAP(j).Package
            Else
                ' The lookup leaves its result in DBA.XPkg, which is read next. An empty result
                ' falls back to the Vutrax package default.
                DBA.GetXrefFromEDWin(ARAP(j).XRefID, ARAP(j).Value, ARAP(j).CompType)
            End If

            If DBA.XPkg = "" Then
                Pkg = DBA.GetDefault("Vutrax", "Pkg")
            Else
                Pkg = DBA.XPkg
            End If
            If Len(Pkg) > PkgWidth Then PkgWidth = Len(Pkg)
        Next j
        ' Widths under 10 are widened to 14, and a wider one gets one more column, so the widest
        ' package is still followed by a space. Example: widest package "DIP14" (5) gives 14, while
        ' widest "SOIC-16-WIDE" (12) gives 13.
        If PkgWidth < 10 Then PkgWidth = 14 Else PkgWidth += 1

        For i = 0 To UBound(ARAP) - 1
            If DBA.DSO Then
                DBA.XPkg = ARAP(i).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If
            If DBA.XPkg = "" Then
                Pkg = DBA.GetDefault("Vutrax", "Pkg")
            Else
                Pkg = DBA.XPkg
            End If
            ' Each part line is reference, package and a "?" placeholder. The reader expects
            ' exactly these three fields when "?" is present.
            CompRef = WTF.PadRight(ARAP(i).Component, 18)
            Pkg = WTF.PadRight(Pkg, PkgWidth)
            line = CompRef & Pkg & "?"
            ' LineNo + 1 is the number this line will have once written, so errors point at the
            ' output line.
            DBA.ChkOutVal("C", ARAP(i).Component, LineNo + 1, True, "C", line, Parterr)
            DBA.ChkOutVal("PKG", DBA.XPkg, Trim(Pkg), LineNo + 1, True, "C", line, Parterr)
            WTF.WriteLine(obw, LineNo, line)
            line = Space(31)
            WTF.WriteLine(obw, LineNo, line)
        Next i
        line = ""
        WTF.WriteLine(obw, LineNo, line)
        line = "endplace"
        WTF.WriteLine(obw, LineNo, line)
        line = ""
        WTF.WriteLine(obw, LineNo, line)
        PartErrors &= Parterr
        Return WTF.ToBool(Parterr)
    End Function
    '-----------------<<  w r i t e   p i n l i s t   N E T S >>-----------------
    Private Function WritePinListNets(ByVal obw As StreamWriter, ByRef LineNo As Integer,
                                      ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim line As String = ""
        Dim oldnet As String = ""
        Dim NetLen As Integer = 0
        Dim CompWidth As Integer = 0
        Dim PinLen As Integer = 0
        Dim AltPinLen As Integer = 0
        Dim CPLen As Integer = 0
        Dim ThreeCount As Integer = 0
        Dim ThisPin As String = ""
        Dim Neterr As String = ""
        line = ""
        For i = 0 To UBound(ARAN) - 1
            If Len(ARAN(i).Net) > NetLen Then NetLen = Len(ARAN(i).Net)
            If Len(ARAN(i).Component) > CompWidth Then CompWidth = Len(ARAN(i).Component)
            If Len(ARAN(i).Pin) > PinLen Then PinLen = Len(ARAN(i).Pin)
            If Len(ARAN(i).AltPin) > AltPinLen Then AltPinLen = Len(ARAN(i).AltPin)
        Next i
        ' Net names are padded to at least 10 characters.
        If NetLen < 10 Then NetLen = 10

        ' The column must fit a component plus either its Pin or AltPin plus the separating space,
        ' with a minimum of 7. The longest component and the longest pin may come from different
        ' entries. Example: component "U12" (3) and pin "14" (2) give 5 + 1 = 6, raised to 7.
        If (CompWidth + PinLen) > CPLen Then CPLen = (CompWidth + PinLen)
        If (CompWidth + AltPinLen) > CPLen Then CPLen = (CompWidth + AltPinLen)
        If (CPLen + 1) < 7 Then
            CPLen = 7
        Else
            CPLen = CPLen + 1
        End If

        For i = 0 To UBound(ARAN) - 1
            ThisPin = DBA.GetPin(i, ARAN)
            ' A new name line starts whenever Net changes, so entries of one net must be
            ' consecutive or the net is written more than once.
            If oldnet <> ARAN(i).Net Then
                oldnet = ARAN(i).Net
                If DBA.IsEmptyNet(ARAN(i).Component, ThisPin, i, ARAN) Then
                    If DBA.DDEN Then
                        Continue For
                    Else
                        DBA.AddToET("EN", LineNo + 1, True, "N", "", oldnet, Neterr, "I")
                    End If
                End If
                line = "name " & WTF.PadRight(ARAN(i).Net, NetLen)
            End If

            line = line & " " & WTF.PadRight(ARAN(i).Component & " " & ThisPin, CPLen)            'Place the components and pins on the line
            DBA.CheckCP(ARAN(i).Component, ThisPin, i, LineNo + 1, line, Neterr, ARAN)
            ThreeCount = ThreeCount + 1

            ' ARAN(i + 1) is always in range because the loop stops at UBound - 1. The final net's
            ' line is written only if the slot after the last entry has a different Net.
            If ARAN(i).Net <> ARAN(i + 1).Net Then
                WTF.WriteLine(obw, LineNo, line)
                line = ""
                ThreeCount = 0
            ElseIf ThreeCount = 3 Then
                WTF.WriteLine(obw, LineNo, line)
                ' Continuation lines are indented by "name " plus the padded net width, so pairs
                ' line up under the first pair. With NetLen 10 this is 15 spaces.
                line = Space(NetLen + 5)
                ThreeCount = 0
            End If
        Next i
        line = ""
        WTF.WriteLine(obw, LineNo, line)
        line = "endwires"
        WTF.WriteLine(obw, LineNo, line)
        NetErrors &= Neterr
        Return WTF.ToBool(Neterr)
    End Function
    '-----------------<<  w r i t e   n e t s >>-----------------
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer,
                               ByRef NetErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part,
                               ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim CompCount As Integer
        Dim line As String = ""
        Dim deviceLine As String = ""
        Dim CompRef As String = ""
        Dim ThisPin As String = ""
        Dim writePkg As Boolean = True
        Dim PairsOnLine As Integer = 0
        Dim Pkg As String = ""
        Dim Neterr As String = ""

        ' Each part becomes a "fresh <pkg> ? <ref>" header, a blank line, and a "device <pkg>"
        ' line followed by "pin net" pairs. ReadNets expects exactly this order.
        For CompCount = 0 To UBound(ARAP) - 1
            CompRef = ARAP(CompCount).Component

            If DBA.DSO Then
                DBA.XPkg = ARAP(CompCount).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(CompCount).XRefID, ARAP(CompCount).Value, ARAP(CompCount).CompType)
            End If
            If DBA.XPkg = "" Then
                Pkg = DBA.GetDefault("Vutrax", "Pkg")
            Else
                Pkg = DBA.XPkg
            End If
            line = "fresh " & Pkg & " ? " & CompRef 'header line
            DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo + 1, True, "C", line, Neterr)
            WTF.WriteLine(obw, LineNo, line)
            line = ""
            WTF.WriteLine(obw, LineNo, line)
            '-----<<  w r i t e   d e v i c e   l i n e   A n d   i t ' s   s l i c e s >>-----
            deviceLine = "device " & Pkg
            For i = 0 To UBound(ARAN) - 1
                ThisPin = DBA.GetPin(i, ARAN)

                ' The match ignores case, and every net entry is scanned once per part.
                If UCase(ARAN(i).Component) = UCase(CompRef) Then
                    deviceLine = deviceLine & "      " & ThisPin & " " & ARAN(i).Net
                    DBA.CheckCP(ARAN(i).Component, ThisPin, i, LineNo, line, Neterr, ARAN)
                    PairsOnLine = PairsOnLine + 1
                    If PairsOnLine >= 5 Then
                        If ARAN(i + 1).Net = ARAN(i).Net Then
                            WTF.WriteLine(obw, LineNo, deviceLine)
                            deviceLine = ""
                            PairsOnLine = 0
                        End If
                    End If
                End If
            Next i
            ' A blank line separates parts but is not written after the last part.
            If deviceLine <> "" Then WTF.WriteLine(obw, LineNo, deviceLine)
            PairsOnLine = 0
            deviceLine = ""
            If CompCount < UBound(DBA.Parts) - 1 Then WTF.WriteLine(obw, LineNo, deviceLine)
        Next CompCount
        NetErrors &= Neterr
        Return WTF.ToBool(Neterr)
    End Function
    '=========================================================
    '                  l o a d   w i r e l i s t
    '=========================================================
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String,
                       ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String,
                       ByRef ProjectName As String)
        ' A missing file returns without calling LoadEnd, so nothing is reported and the ByRef
        ' results are left unchanged.
        If Not File.Exists(filn) Then Exit Sub

        Dim gotHead As Boolean = False
        Dim tl As String = ""
        Dim LineNo As Integer = 0
        Dim hasT As Boolean = False
        Dim goodPart As Boolean = False
        Dim goodNet As Boolean = False
        Dim obr As StreamReader = New StreamReader(filn)       'create the input file stream
        ' GetFileType scans the whole file through its own reader, so obr is still at the start.
        ' On a punctuation error LineNo comes back as the offending line; otherwise it is reset
        ' below.
        Dim wiretype As String = GetFileType(filn, LineNo)     'Confirm the file is a known wire list file
        If wiretype = "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                LineNo = 0
                DBA.SubInFileFormat = wiretype
                While obr.Peek() <> -1                        'read the file line by line
                    tl = WTF.ReadLine(obr, LineNo, True, False)                   'read a line
                    If tl = "" Then                            'Does Line Contain any data? No, Get next line.
                    Else
                        If WTF.LeftStr(UCase(tl), 6) = "TITLE " Then hasT = True
                        ' ReadNets consumes the rest of the file, starting with this fresh line.
                        ' Parts are added there with the net errors, so goodPart is set to True.
                        If UCase(WTF.LeftStr(tl, 6)) = "FRESH " Then
                            goodNet = ReadNets(obr, NetErrors, LineNo, tl)
                            goodPart = True
                        ElseIf UCase(tl) = "ENDHEADING" Then                    ' Actual Start of file
                            goodPart = ReadPinListParts(obr, PartErrors, LineNo, tl)
                            ' ReadPinListParts leaves its last line in tl, which is endplace only
                            ' if the section was closed before end of file.
                            If UCase(tl) <> "ENDPLACE" Then DBA.AddToET("SMM", LineNo, True, "C", tl, "endplace", PartErrors, "E")
                            goodNet = ReadPinListNets(obr, NetErrors, LineNo, tl)
                            If UCase(tl) <> "ENDWIRES" Then DBA.AddToET("SMM", LineNo, True, "N", tl, "endwires", NetErrors, "E")
                        End If
                    End If
                End While                               'end of the not eof loop
            End If
        End If
        obr.Close()                     'end of file no more data
        obr.Dispose()                 'so get rid of the object
        DBA.LoadEnd(hasT, Header, HeaderErrors, goodPart, PartHdr, PartErrors, True, "", "", goodNet, NetHdr, NetErrors, True, "", "", 0, "", 0, "",
                    WireListFile, filn, True)
    End Sub
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim RetVal As String = ""
        Dim hastitle As Boolean = False
        Dim line As String = ""
        Dim hasGlobal As Boolean = False
        Dim hasEndheading As Boolean = False
        Dim hasEndplace As Boolean = False
        Dim hasEndwires As Boolean = False
        Dim hasName As Boolean = False
        Dim hasDevice As Boolean = False
        Dim hasFresh As Boolean = False
        Dim residue As Integer = 0
        Dim errline As Integer = 0
        Dim errtxt As String = ""
        Dim obr As StreamReader = New StreamReader(filn)               'create the input file stream
        While obr.Peek() <> -1 'read the file line by line
            line = UCase(WTF.ReadLine(obr, ln, False, False))
            If line = "" Then				'Got a good line?
            Else
                residue = WTF.SplitString(line, " ")
                If WTF.Aray(0) = "TITLE" Then hastitle = True
                If WTF.Aray(0) = "GLOBAL" Then hasGlobal = True
                If WTF.Aray(0) = "ENDHEADING" Then hasEndheading = True
                If WTF.Aray(0) = "ENDPLACE" Then hasEndplace = True
                If WTF.Aray(0) = "NAME" Then hasName = True
                If WTF.Aray(0) = "ENDWIRES" Then hasEndwires = True
                If WTF.Aray(0) = "FRESH" Then hasFresh = True
                If WTF.Aray(0) = "DEVICE" Then hasDevice = True
                ' Punctuation is checked only from the endheading or fresh line onward, because
                ' the header written by SaveWireList has braces and a quote in its global line.
                ' Only the first offending line is kept.
                If errline = 0 Then
                    If hasEndheading Or hasFresh Then
                        If DBA.HasPuncuation(line, "({[" & Chr(34) & "'=,:;#*|!^") Then
                            errline = ln
                            errtxt = DBA.PunctuationErr
                        End If
                    End If
                End If
            End If
        End While
        ' Ratsnest is tested last, so a file with the keywords of both layouts is taken as
        ' Ratsnest. If neither set is complete the result is "".
        If hastitle And hasGlobal And hasEndheading And hasEndplace And hasName And hasEndwires Then
            RetVal = "PinList"
        End If
        If hastitle And hasGlobal And hasFresh And hasDevice Then
            RetVal = "RatsNest"
        End If
        ' Without a punctuation error, ln is left as advanced by the reads.
        If Not errline = 0 Then
            ln = errline
            DBA.PunctuationErr = errtxt
        End If
        obr.Close()                     'end of file no more data
        obr.Dispose()                 'so get rid of the object
        Return RetVal
    End Function
    '-----------------<<  r e a d   p i n l i s t   p a r t s >>-----------------
    Private Function ReadPinListParts(ByVal obr As StreamReader, ByRef PartErrors As String,
                                             ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Parterr As String = ""
        Dim ReferenceDesignator As String = ""
        Dim pkgName As String = ""
        Dim Residue As Integer = 0
        While obr.Peek() <> -1 'read the file line by line
            tl = WTF.ReadLine(obr, LineNo, True, False)               'read a line
            If tl = "" Then				'Got a good line?
            ElseIf UCase(tl) = "ENDPLACE" Then             'End of section marker? Leave the loop
                GoTo PartsDone
            Else
                Residue = WTF.SplitString(tl, " ")
                ' With the "?" placeholder exactly three fields are required. Without it at least
                ' two are needed and extra fields are ignored. Short lines are padded so Aray(0)
                ' and Aray(1) always exist.
                If InStr(tl, "?") > 0 Then
                    If Residue <> 3 Then  'Split and validate the line length note that any missing data is put in the array 
                        Residue = WTF.RedimIt(WTF.Aray, 3)
                        DBA.AddToET("PCE", LineNo, True, "C", tl, "", Parterr, "E")
                    End If
                ElseIf Residue < 2 Then             'Does the line have at least a reference designator and the package?
                    Residue = WTF.RedimIt(WTF.Aray, 3)
                    DBA.AddToET("PCE", LineNo, True, "C", tl, "", Parterr, "E")
                End If

                ReferenceDesignator = WTF.Aray(0)
                pkgName = WTF.Aray(1)
                DBA.AddComponent(ReferenceDesignator, False, "", True, pkgName, False, "", False, "", LineNo, tl, True, Parterr)
            End If
        End While                               'end of the not eof loop
        ' Reached only when the file ends before endplace, since the GoTo skips it.
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", Parterr, "C")  'Got to End of file before end of heading so report it
PartsDone:
        PartErrors &= Parterr
        Return WTF.ToBool(Parterr)
    End Function
    '-----------------<<  r e a d   p i n l i s t   N e t s  >>-----------------
    Private Function ReadPinListNets(ByVal obr As StreamReader, ByRef NetErrors As String,
                                     ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Neterr As String = ""
        Dim Net As String = ""
        Dim NetLineNo As Integer = 0
        Dim NetLine As String = ""
        Dim Component As String = ""
        Dim Pin As String = ""
        Dim NewNet As Boolean = False
        Dim Residue As Integer = 0
        Dim Netcount As Integer = 0
        While obr.Peek() <> -1                   'read the file line by line
            tl = WTF.ReadLine(obr, LineNo, True, False)               'read a line
            If tl = "" Then			    'Got a good line?
            ElseIf UCase(tl) = "ENDWIRES" Then		        'End of section marker? Leave the loop
                GoTo NetsDone
            Else
                Residue = WTF.SplitString(tl, " ")
                If UCase(WTF.Aray(0)) = "NAME" Then
                    ' Netcount counts pairs across a name line and its continuation lines. A net
                    ' with one pair is reported as information when the next name line starts, and
                    ' again after the loop for the last net.
                    If Netcount = 1 Then DBA.AddToET("SNN", NetLineNo, True, "N", NetLine, "", Neterr, "I")
                    NetLine = tl
                    NetLineNo = LineNo
                    Net = WTF.Aray(1)
                    NewNet = True
                    Netcount = 0
                    ' Drops "name" and the net name so pairs start at index 0, as on continuation
                    ' lines, which reuse the last Net.
                    For i = 0 To Residue - 2 'shift away the name and the net name from the aray, so we can split with a common routine
                        WTF.Aray(i) = WTF.Aray(i + 2)
                    Next i
                    Residue = WTF.RedimIt(WTF.Aray, Residue - 2)
                    ' A name line with no pairs is recorded as an empty net. Netcount is already
                    ' 0, so it is not also reported as a single-pair net.
                    If Residue = 0 Then DBA.AddEmptyNet(Net, LineNo, tl, Neterr) : Continue While
                    If Not WTF.isEven(Residue) Then           'Does the line have everything?
                        DBA.AddToET("PCE", LineNo, True, "N", tl, "", Neterr, "E")   'report the error
                        Residue = WTF.RedimIt(WTF.Aray, Residue + 1)     'To deal with odd # getting components and pins split up into arrays
                    End If

                End If
                For i = 0 To Residue - 1 Step 2
                    Component = WTF.Aray(i)                'get the component
                    Pin = WTF.Aray(i + 1)                  'get the pin
                    DBA.AddNet(Net, Component, Pin, LineNo, NetLineNo, Pin & " " & Component, NetLine, NewNet, Neterr)
                    ' NewNet is True only for the first pair after a name line.
                    NewNet = False
                    Netcount = Netcount + 1
                Next i
            End If
        End While                               ' end of the not eof loop
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", Neterr, "E")  'Got to End of file before end of wires so report it
NetsDone:
        If Netcount = 1 Then DBA.AddToET("SNN", NetLineNo, True, "N", NetLine, "", Neterr, "I")
        NetErrors &= Neterr
        Return WTF.ToBool(Neterr)
    End Function
    '-----------------<<  r e a d   n e t s  >>-----------------
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer,
                             ByRef tl As String) As Boolean
        Dim Component As String = ""
        Dim netname As String = ""
        Dim Neterr As String = ""
        Dim PinName As String = ""
        Dim pkg As String = ""
        Dim Residue As Integer = 0
        Dim comp As String = ""
        Dim line As String = ""
        ' The fresh line that triggered this call is already in tl, so the first pass uses it
        ' without reading.
        Dim mustRead As Boolean = True
        Dim PinCount As Integer = 0
        Dim DC As Integer = 0
        Dim DCNameLine As Integer = 0
        Dim DCName As String = ""
        Dim actPinlocation As Integer = 0
        Dim actNet As String = ""

        ' NetLog is reset for each file. LogNet counts pairs per net so that nets with a single
        ' pair can be reported after the loop.
        ReDim DBA.NetLog(0)
        While obr.Peek() <> -1                   'read the file line by line
            If mustRead Then
                mustRead = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)               'read a line
            End If
            If tl = "" Then				'Got a good line?
            Else
                'SPLIT AND VALIDATE THE LINE LENGTH note that any missing data is put in the array 
                Residue = WTF.SplitString(tl, " ")
                If UCase(WTF.Aray(0)) = "FRESH" Then
                    ' A fresh line must have four fields, "fresh pkg ? ref". Component then stays
                    ' in force for the device and continuation lines that follow.
                    If Residue <> 4 Then
                        DBA.AddToET("PCE", LineNo, True, "N", tl, "", Neterr, "E")
                        Residue = WTF.RedimIt(WTF.Aray, 4)
                    End If
                    Component = WTF.Aray(3)               'get the component
                    pkg = WTF.Aray(1)             'get the package name 
                    DBA.AddComponent(Component, False, "", True, pkg, False, "", False, "", LineNo, tl, True, Neterr)
                Else
                    If UCase(WTF.Aray(0)) = "DEVICE" Then                    'make sure we are working with a device line
                        For i = 2 To Residue                  'shift away the keyword and the package name from the aray, so we can split with a common routine
                            WTF.Aray(i - 2) = WTF.Aray(i)
                        Next i
                        Residue = WTF.RedimIt(WTF.Aray, Residue - 2)
                    End If
                    If Not WTF.isEven(Residue) Then           'Does the line have everything?
                        DBA.AddToET("PCE", LineNo, True, "N", tl, "", Neterr, "E")   'report the error
                        Residue = WTF.RedimIt(WTF.Aray, Residue + 1)     'To deal with odd # getting components and pins split up into arrays
                    End If
                    ' Device pairs are "pin net", so Aray(i) is the pin and Aray(i + 1) the net.
                    For i = 0 To Residue - 1 Step 2
                        DBA.UpdateNet(WTF.Aray(i + 1), Component, False, WTF.Aray(i), LineNo, actPinlocation, WTF.Aray(i) & " " & WTF.Aray(i + 1),
                                      actNet, True, Neterr)
                        DBA.LogNet(WTF.Aray(i + 1), tl, LineNo)
                    Next i
                End If
            End If
        End While                               'end of the not eof loop
        For DC = 0 To UBound(DBA.NetLog) - 1
            With DBA
                If .NetLog(DC).Count = 1 Then .AddToET("SNN", .NetLog(DC).NetLineNo, True, "N", .NetLog(DC).NetLine, "", Neterr, "I")
            End With
        Next DC
        NetErrors &= Neterr
        Return WTF.ToBool(Neterr)
    End Function
End Class
