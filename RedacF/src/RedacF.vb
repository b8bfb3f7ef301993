' Reads and writes net and component lists in two dot-command text formats. The first is a single
' file that opens with .HEA, holds .ADD_COM component rows and .ADD_TER/.TER net rows, and ends
' with .END. The second is a .PCB pair: a net file plus a component file with the extension prt,
' each ending with .EOD. Saving picks the format from DBA.SubOutFileFormat, walks the part and net
' arrays held by the DBArrays object (the sorted copies when DBA.DSO is set), writes every line
' through WTF.WriteLine with a line counter passed by reference, and reports through DBA.SaveEnd.
' Loading classifies a file with GetFileType, runs that format's readers, which feed
' DBA.AddComponent and DBA.AddNet and collect error text, and reports through DBA.LoadEnd; the
' .PCB component file is loaded separately by LoadPartList. SetDB and SetWTF have to be called
' first, since every other member uses both objects.
Imports System.IO
''' <summary>
'''  Module to load wirelist from 
''' </summary>
''' <remarks>
''' </remarks>
Public Class RedacF
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' GetFileType resets this to "._" and narrows it line by line through DBA.NeedsPunctuation.
    ''' LoadWireList treats the file as an unknown format whenever the value is not empty after that
    ''' scan, so this field carries state from one call to the other.
    ''' </summary>
    Private needs As String = "._"

    ''' <summary>
    ''' Must run before any save or load, since every save and load path calls through DBA.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    ''' <summary>
    ''' Must run before any save or load; every read, write and split here goes through WTF,
    ''' including the shared WTF.Aray buffer that the readers and LoadWireList inspect.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' Saves the wirelist and partlist files
    ''' </summary>
    ''' <param name="filn"></param>
    ''' <remarks></remarks>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef PartListFile As String, ByRef OutputPartListPath As String, ByRef ProjectName As String)
        ' LineNo starts at 1 and is passed by reference into every write, so the line numbers used
        ' in error entries run on across a file's sections.
        Dim LineNo As Integer, tl As String = ""
        LineNo = 1
        ' Any format value other than "HEA" takes the two-file .PCB path, which is also the only
        ' path that fills OutputPartListPath.
        If DBA.SubOutFileFormat = "HEA" Then SaveHEA(filn, LineNo, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, tl) Else SaveRecal(filn, LineNo, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, PartListFile, tl, OutputPartListPath)
    End Sub
    ''' <summary>
    ''' Writes the nets to filn and reports them, then writes the components to a sibling file with
    ''' the extension prt and reports those. Each file is closed before its SaveEnd call, so its
    ''' data has been flushed to disk first.
    ''' </summary>
    Private Sub SaveRecal(ByVal filn As String, ByRef LineNo As Integer, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef PartListFile As String, ByRef tl As String, ByRef OutputPartListPath As String)
        Dim sw As StreamWriter, swp As StreamWriter, DataWritten As Boolean = False, NetsOK As Boolean = False, periodLoc As Integer = 0
        sw = New System.IO.StreamWriter(filn)
        WriteRecalHeader(sw, LineNo)
        ' The net writers group rows by comparing each net name with the previous row's, so a net
        ' whose rows are not adjacent in the chosen array is written as more than one block.
        If DBA.DSO Then NetsOK = WriteRecalNets(sw, LineNo, NetErrors, DBA.SortedNets) Else NetsOK = WriteRecalNets(sw, LineNo, NetErrors, DBA.Nets)
        sw.Close() : sw.Dispose()
        ' Only the net section is reported here; the part flags are passed as True with empty
        ' header and error text.
        DBA.SaveEnd(True, "", "", True, "", "", NetsOK, NetHdr, NetErrors, WireListFile, filn, True)

        ' The part file is numbered from 1 again.
        LineNo = 1
        ' For "board.net", InStrRev gives 6 and the first six characters, "board.", are kept, so
        ' the part file becomes "board.prt".
        periodLoc = InStrRev(filn, ".")
        filn = WTF.LeftStr(filn, periodLoc)
        filn += "prt"
        ' Returned by reference so the caller learns the generated part file path.
        OutputPartListPath = filn
        'set the output partlist to be the same as the wirelist filename except use prt as the extenstion
        swp = New System.IO.StreamWriter(filn)
        If DBA.DSO Then DataWritten = WriteRecalComponents(swp, LineNo, PartErrors, DBA.SortedParts) Else DataWritten = WriteRecalComponents(swp, LineNo, PartErrors, DBA.Parts)
        swp.Close() : swp.Dispose()
        ' Mirrors the earlier SaveEnd call: here only the part section carries data and errors.
        DBA.SaveEnd(DataWritten, PartHdr, PartErrors, True, "", "", True, "", "", PartListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Writes one file: header, component rows, net rows, then a blank line and .END, the
    ''' terminator that ReadComponents, ReadNets and GetFileType look for.
    ''' </summary>
    Private Sub SaveHEA(ByVal filn As String, ByRef LineNo As Integer, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef tl As String)
        Dim sw As StreamWriter, DataWritten As Boolean = False, NetsOK As Boolean = False
        sw = New System.IO.StreamWriter(filn)
        WriteHeader(sw, LineNo)
        If DBA.DSO Then
            DataWritten = WriteComponents(sw, LineNo, PartErrors, DBA.SortedParts)
            NetsOK = WriteNets(sw, LineNo, NetErrors, DBA.SortedNets)
        Else
            DataWritten = WriteComponents(sw, LineNo, PartErrors, DBA.Parts)
            NetsOK = WriteNets(sw, LineNo, NetErrors, DBA.Nets)
        End If
        tl = "" : WTF.WriteLine(sw, LineNo, tl)
        tl = ".END" : WTF.WriteLine(sw, LineNo, tl)
        sw.Close() : sw.Dispose()
        ' Both sections are reported in a single SaveEnd call, using the flags returned by the two
        ' writers.
        DBA.SaveEnd(DataWritten, PartHdr, PartErrors, True, "", "", NetsOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' GetFileType keys on the .PCB line. ReadRecalNets ignores everything before an exact ".CON"
    ''' line and skips the .COD line.
    ''' </summary>
    Private Sub WriteRecalHeader(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer)
        Dim tl As String = ""
        tl = ".PCB" : WTF.WriteLine(obw, LineNo, tl)
        tl = ".REM DARWin Wirelist Translator" : WTF.WriteLine(obw, LineNo, tl)
        ' The timestamp comes before .CON, so its colons fall outside the span that GetFileType
        ' checks for punctuation.
        tl = ".REM Revised " & Format(Now, "ddd MMM dd hh:mm:ss yyyy") : WTF.WriteLine(obw, LineNo, tl)
        tl = ".CON" : WTF.WriteLine(obw, LineNo, tl)
        tl = ".COD 2" : WTF.WriteLine(obw, LineNo, tl)
        tl = "" : WTF.WriteLine(obw, LineNo, tl)
    End Sub

    ''' <summary>
    ''' The .HEA line marks the file for GetFileType. The "=" signs and the comma in the date come
    ''' before any .ADD_COM row, so they fall outside the punctuation check.
    ''' </summary>
    Private Sub WriteHeader(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer)
        Dim tl As String = ""
        tl = ".HEA" : WTF.WriteLine(obw, LineNo, tl)
        tl = ".JOB" : WTF.WriteLine(obw, LineNo, tl)
        tl = ".TYP FULL" : WTF.WriteLine(obw, LineNo, tl)
        tl = "" : WTF.WriteLine(obw, LineNo, tl)
        tl = ".REM" : WTF.WriteLine(obw, LineNo, tl)
        tl = "       " & Format(Now, "ddd, MMMM dd,yyyy") : WTF.WriteLine(obw, LineNo, tl)
        tl = "       ASSY.    =" : WTF.WriteLine(obw, LineNo, tl)
        tl = "       REV.     =" : WTF.WriteLine(obw, LineNo, tl)
        tl = "       Engineer =" : WTF.WriteLine(obw, LineNo, tl)
        tl = ".EOR" : WTF.WriteLine(obw, LineNo, tl)
        tl = "" : WTF.WriteLine(obw, LineNo, tl)
        tl = ".REM" : WTF.WriteLine(obw, LineNo, tl)
        tl = "       Component Listing:" : WTF.WriteLine(obw, LineNo, tl)
        tl = ".EOR" : WTF.WriteLine(obw, LineNo, tl)
        tl = "" : WTF.WriteLine(obw, LineNo, tl)
    End Sub
    ''' <summary>
    ''' Emits one tab-separated block per run of equal net names: ".ADD_TER comp pin net" for the
    ''' first row, ".TER" with the second row, and indented rows after that. For GND on U1 7, U2 7
    ''' and C1 2, the lines are .ADD_TER U1 7 GND, .TER U2 7, then C1 2. Error text from the checks
    ''' accumulates in CP, is appended to NetErrors, and WTF.ToBool(CP) is returned.
    ''' </summary>
    Private Function WriteNets(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, _
                               ByRef NetErrors As String, _
                               ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim tl As String = "", prevnet As String = "", CP As String = "", errstr As String = "", _
            sp As Integer = 0, Net As String = "", Comp As String = "", NetsEmpty As Boolean = False, t As Integer = 0
        Dim nl As String = ""
        tl = ".REM" : WTF.WriteLine(obw, LineNo, tl)
        tl = "       Node List" : WTF.WriteLine(obw, LineNo, tl)
        tl = ".EOR" : WTF.WriteLine(obw, LineNo, tl)

        ' The element at UBound(ARAN) is not visited; the loop covers indices 0 through UBound -
        ' 1.
        For t = 0 To UBound(ARAN) - 1
            nl = DBA.GetPin(t, ARAN)
            If ARAN(t).Net <> prevnet Then
                prevnet = ARAN(t).Net
                ' When DDEN is set, an empty net's first row is skipped; otherwise an EN entry
                ' goes into CP and the net is still written.
                If DBA.IsEmptyNet(ARAN(t).Component, nl, t, ARAN) Then
                    NetsEmpty = True
                    If DBA.DDEN Then Continue For
                    ' LineNo + 1 is used because the blank separator is written first, so the
                    ' .ADD_TER row lands one line later.
                    DBA.AddToET("EN", LineNo + 1, True, "N", "", prevnet, CP, "I")
                End If
                tl = "" : WTF.WriteLine(obw, LineNo, tl)
                tl = ".ADD_TER" & vbTab & ARAN(t).Component & vbTab & nl & vbTab & prevnet
                ' CheckCP receives tl and CP by reference before the write, so any change it makes
                ' to the row is what reaches the file, and its error text collects in CP.
                DBA.CheckCP(ARAN(t).Component, nl, t, LineNo, tl, CP, ARAN)
                ' Setting sp to 0 makes the next row of this net a .TER row; after that sp stays
                ' above 0 and the remaining rows are only indented.
                WTF.WriteLine(obw, LineNo, tl) : sp = 0
            Else
                If sp = 0 Then
                    tl = ".TER" & vbTab & vbTab & ARAN(t).Component & vbTab & nl
                    DBA.CheckCP(ARAN(t).Component, nl, t, LineNo, tl, CP, ARAN)
                    WTF.WriteLine(obw, LineNo, tl) : sp = sp + 1
                ElseIf sp > 0 Then
                    tl = vbTab & vbTab & ARAN(t).Component & vbTab & nl
                    DBA.CheckCP(ARAN(t).Component, nl, t, LineNo, tl, CP, ARAN)
                    WTF.WriteLine(obw, LineNo, tl)
                End If
            End If
        Next
        tl = ""
        ' The trailing blank line is left out once any empty net has been seen.
        If Not NetsEmpty Then WTF.WriteLine(obw, LineNo, tl)

        NetErrors = NetErrors & CP

        Return WTF.ToBool(CP)
    End Function
    ''' <summary>
    ''' Write the wirelist section of the file
    ''' </summary>
    ''' <param name="obw">stream writer object</param>
    ''' <param name="LineNo">file line number</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Private Function WriteRecalNets(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, _
                               ByRef NetErrors As String, _
                               ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        ' Writes each net as a ".REM netname" line followed by one line listing every member as
        ' space-separated component and pin pairs, e.g. ".REM GND" then " U1 7 U2 7", which
        ' ReadRecalNets reads back two tokens at a time. A net's pair line is written only when
        ' the next net starts or after the loop; then .EOD closes the file.
        Dim tl As String = "", prevnet As String = "", CP As String = "", errstr As String = "", _
            sp As Boolean = True, Net As String = "", Comp As String = "", WriteNets As Boolean = False
        Dim nl As String = ""
        For t As Integer = 0 To UBound(ARAN) - 1
            'run thru the net values for each line
            nl = DBA.GetPin(t, ARAN)
            If ARAN(t).Net <> prevnet Then
                prevnet = ARAN(t).Net
                ' Flushes the pair line built for the previous net before writing the new header.
                If Trim(tl) <> "" Then
                    WTF.WriteLine(obw, LineNo, tl)
                    tl = ""
                End If
                If DBA.IsEmptyNet(ARAN(t).Component, nl, t, ARAN) Then
                    If DBA.DDEN Then Continue For
                    ' Unlike WriteNets, there is no +1 here, since the .REM header is the next
                    ' line written.
                    DBA.AddToET("EN", LineNo, True, "N", "", ARAN(t).Net, CP, "I")
                End If
                tl = ".REM " & prevnet
                WTF.WriteLine(obw, LineNo, tl)
                tl = ""
            End If
            ' CheckCP sees the pair line as built so far for this net, before the current row is
            ' added.
            DBA.CheckCP(ARAN(t).Component, nl, t, LineNo, tl, CP, ARAN)
            tl = tl & " " & ARAN(t).Component & " " & nl
        Next
        If tl <> "" Then WTF.WriteLine(obw, LineNo, tl)
        ' GetFileType requires .EOD to classify the file as the .PCB format.
        tl = ".EOD"
        WTF.WriteLine(obw, LineNo, tl)

        NetErrors = NetErrors & CP

        Return WTF.ToBool(CP)
    End Function
    ''' <summary>
    ''' Write the part location data
    ''' </summary>
    ''' <param name="obw">IO.StreamWriter</param>
    ''' <param name="LineNo">line number</param>
    ''' <param name="PartErrors">component error string returns</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Private Function WriteComponents(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, _
                                     ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        ' For each part, takes the part and package names from the array when DSO is set, and
        ' otherwise from DBA.XPart and DBA.XPkg as filled by the cross-reference lookup. Empty
        ' names are replaced with the configured defaults. Writes one .ADD_COM row per part and
        ' returns WTF.ToBool of the collected error text.
        Dim wl As String = "", err As String = "", tl As String = "", Part As String = "", _
        Pkg As String = ""
        Dim t As Integer = 0
        tl = ""
        For t = 0 To UBound(ARAP) - 1
            'run thru the net values for each line
            If DBA.DSO Then
                DBA.XPart = ARAP(t).Part
                DBA.XPkg = ARAP(t).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(t).XRefID, ARAP(t).Value, ARAP(t).CompType)
            End If
            If DBA.XPart = "" Then Part = DBA.GetDefault("Redac", "Part") Else Part = DBA.XPart
            If DBA.XPkg = "" Then Pkg = DBA.GetDefault("Redac", "Pkg") Else Pkg = DBA.XPkg
            ' A known part writes ".ADD_COM ref part part". With no part but a known package, only
            ' three fields are written, e.g. ".ADD_COM R1 0805", which ReadComponents logs as PCE
            ' when reading the file back. With neither known, the default part fills both columns.
            If DBA.XPart <> "" Then
                wl = ".ADD_COM" & vbTab & ARAP(t).Component & vbTab & Part & vbTab & Part
                DBA.ChkOutVal("C", ARAP(t).Component, LineNo, True, "C", wl, err)
                DBA.ChkOutVal("PRT", DBA.XPart, Part, LineNo, True, "C", wl, err)
            ElseIf DBA.XPkg <> "" Then
                wl = ".ADD_COM" & vbTab & ARAP(t).Component & vbTab & Pkg
                DBA.ChkOutVal("C", ARAP(t).Component, LineNo, True, "C", wl, err)
                DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "C", wl, err)
            Else
                wl = ".ADD_COM" & vbTab & ARAP(t).Component & vbTab & Part & vbTab & Part
                DBA.ChkOutVal("C", ARAP(t).Component, LineNo, True, "C", wl, err)
                DBA.ChkOutVal("PRT", DBA.XPart, Part, LineNo, True, "C", wl, err)
            End If
            WTF.WriteLine(obw, LineNo, wl)
        Next
        wl = ""
        ' The blank line separates the component rows from the node list that SaveHEA writes next.
        WTF.WriteLine(obw, LineNo, wl)
        PartErrors = PartErrors & err
        Return WTF.ToBool(err)
    End Function
    ''' <summary>
    ''' Writes its own .PCB header ending in .REF, then two lines per part: ".REM part" and
    ''' "component package". For example, U1 with PART1 and PKG1 gives ".REM PART1" then "U1 PKG1".
    ''' LoadPartList reads only after the .REF line and pairs each .REM with the next line that is
    ''' not a .REM. The file ends with .EOD.
    ''' </summary>
    Private Function WriteRecalComponents(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, _
                                     ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim wl As String = "", err As String = "", tl As String = "", Part As String = "", _
        Pkg As String = ""
        Dim t As Integer = 0
        tl = ""
        tl = ".PCB" : WTF.WriteLine(obw, LineNo, tl)
        tl = ".REM DARWin Wirelist Translator" : WTF.WriteLine(obw, LineNo, tl)
        tl = ".REM Revised " & Format(Now, "ddd MMM dd hh:mm:ss yyyy") : WTF.WriteLine(obw, LineNo, tl)
        tl = ".REF" : WTF.WriteLine(obw, LineNo, tl)
        tl = "" : WTF.WriteLine(obw, LineNo, tl)
        For t = 0 To UBound(ARAP) - 1
            'run thru the net values for each line
            If DBA.DSO Then
                DBA.XPart = ARAP(t).Part
                DBA.XPkg = ARAP(t).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(t).XRefID, ARAP(t).Value, ARAP(t).CompType)
            End If
            ' Defaults replace empty names here, but the checks below still receive the raw
            ' DBA.XPart and DBA.XPkg alongside the chosen names.
            If DBA.XPart = "" Then Part = DBA.GetDefault("Redac", "Part") Else Part = DBA.XPart
            If DBA.XPkg = "" Then Pkg = DBA.GetDefault("Redac", "Pkg") Else Pkg = DBA.XPkg

            wl = ".REM " & Part
            DBA.ChkOutVal("PRT", DBA.XPart, Part, LineNo, False, "C", wl, err)
            WTF.WriteLine(obw, LineNo, wl)
            wl = ARAP(t).Component & " " & Pkg
            DBA.ChkOutVal("C", ARAP(t).Component, LineNo, True, "C", wl, err)
            DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, False, "C", wl, err)
            WTF.WriteLine(obw, LineNo, wl)
        Next
        wl = ".EOD"
        WTF.WriteLine(obw, LineNo, wl)
        PartErrors = PartErrors & err
        Return WTF.ToBool(err)
    End Function
    ''' <summary>
    ''' Loads the partlist file
    ''' </summary>
    ''' <param name="filn">partlist filename</param>
    ''' <remarks>
    ''' </remarks>
    Public Sub LoadPartList(ByVal filn As String, ByRef ProjectName As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef PartListFile As String)
        ' Returns without touching the outputs when the file is missing. Everything before the
        ' .REF line is ignored. After it, a .REM line supplies the value in vl, and the next line
        ' that is not a .REM is split into the two tokens passed to AddComponent with it.
        If Not File.Exists(filn) Then Exit Sub
        Dim tl As String = "", PartsWritten As Boolean = False, Part As String = "", Pkg As String = "", _
        ln As Integer = 0, front As String = "", Notes As String = "", _
         rn As String = "", refdes As String = "", refdesx As String = ""
        Dim firstline As Boolean = True, er As String = "", ws As String = "", vl As String = "", _
        en As String = "", ParseFailure As Boolean = False, bef As String = "", aft As String = ""
        Dim sr As StreamReader

        ln = 0 : tl = "" : PartsWritten = False
        sr = New StreamReader(filn)
        ' Cleared only after the file is known to exist, so a missing file leaves the caller's
        ' previous values in place.
        PartHdr = "" : PartErrors = ""
        Do While sr.Peek() <> -1
            tl = WTF.ReadLine(sr, ln, True, False)
            If tl = "" Then Continue Do
            If UCase(tl) = ".EOD" Then Continue Do
            WTF.GetSplitVals(tl, front, vl, " ")
            ' firstline stays True until .REF is seen, so the header's .REM lines are not read as
            ' parts.
            If UCase(tl) = ".REF" Then PartsWritten = True : firstline = False : Continue Do
            If Not firstline Then
                If front = ".REM" Then
                    ' Reads ahead from the .REM line. Each further consecutive .REM line is logged
                    ' as both a CNM and a PKGNM error, and the first other line completes the
                    ' part: ".REM PART1" then "U1 PKG1" gives AddComponent U1, PART1 and PKG1.
                    Do While sr.Peek() <> -1
                        tl = WTF.ReadLine(sr, ln, True, False)
                        WTF.SplitString(tl, " ")
                        If WTF.Aray(0) <> ".REM" Then
                            WTF.GetSplitVals(tl, refdesx, refdes, " ")
                            DBA.AddComponent(refdesx, True, vl, True, refdes, False, "", False, "", ln, tl, False, PartErrors)
                            Exit Do
                        End If
                        DBA.AddToET("CNM", ln, False, "C", tl, "", PartErrors, "E")
                        DBA.AddToET("PKGNM", ln, False, "C", tl, "", PartErrors, "E")
                    Loop
                End If
            End If
        Loop
        sr.Close() : sr.Dispose()

        ' PartsWritten is True once .REF has been seen, whether or not any part was added; it is
        ' the only section flag reported from here.
        DBA.LoadEnd(True, "", "", PartsWritten, PartHdr, PartErrors, True, "", "", _
                    True, "", "", True, "", "", _
                    0, "", 0, "", _
                       PartListFile, filn, True)
    End Sub
    ''' <summary>
    ''' load the wirelist file
    ''' </summary>
    ''' <param name="filn">filename to load</param>
    ''' <remarks>
    ''' </remarks>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef ValueHdr As String, ByRef ValueErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        ' GetFileType opens its own reader, so sr here still starts at the first line. The file
        ' gets IFF when the type is unknown or needs is not empty, or IFFP when a punctuation
        ' error was found. Otherwise the matching readers run, and LoadEnd reports every section.
        If Not File.Exists(filn) Then Exit Sub
        Dim tl As String, sr As StreamReader = Nothing, ln As Integer = 0, _
        HeaderWritten As Boolean = False, PartsWritten As Boolean = False, _
        NetsWritten As Boolean = False, EndWritten As Boolean = False, er As String = ""
        Dim etyp As String = "", ebl As String = ""
        HeaderWritten = False
        PartsWritten = False
        Dim ft As String = "", tl1 As String = ""
        tl = "" : er = ""
        NetsWritten = False
        EndWritten = False

        sr = New StreamReader(filn)
        ' ln comes back from GetFileType and is used as the line number for the IFFN and IFFP
        ' entries.
        ft = GetFileType(filn, ln)
        If ft = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", ln, True, "F", etyp, needs, HeaderErrors, "C")
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", ln, True, "F", etyp, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' Reset because the readers number lines from the start of sr.
            ln = 0
            Select Case ft
                Case "HEA"
                    HeaderWritten = True
                    ' Order matters: ReadComponents stops on the first .ADD_TER row and leaves
                    ' that line in etyp, and ReadNets processes the carried line before reading
                    ' any more.
                    PartsWritten = ReadComponents(sr, PartErrors, ln, etyp)
                    NetsWritten = ReadNets(sr, NetErrors, ln, etyp)
                    DBA.SubInFileFormat = ft
                Case "Recal"
                    HeaderWritten = True
                    ' This format holds nets only; its components come from the separate file read
                    ' by LoadPartList.
                    NetsWritten = ReadRecalNets(sr, NetErrors, ln, etyp)
                    DBA.SubInFileFormat = ft
                Case Else
                    DBA.AddToET("IFF", 0, True, "N", "", "", HeaderErrors, "C")
            End Select

            ' WTF.Aray still holds the last line the reader split, which is the .END or .EOD line
            ' when the file ended properly.
            If UCase(WTF.Aray(0)) = ".END" Or UCase(WTF.Aray(0)) = ".EOD" Then EndWritten = True
        End If
        sr.Close() : sr.Dispose()

        DBA.LoadEnd(HeaderWritten, Header, HeaderErrors, PartsWritten, PartHdr, PartErrors, _
                    True, "", "", NetsWritten, NetHdr, NetErrors, _
                    EndWritten, EndHdr, EndErrors, _
                    0, "", 0, "", _
                    WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' get file type
    ''' </summary>
    ''' <param name="filn">filename to interrogate</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim lp As Boolean = False, [rem] As Boolean = False, _
            com As Boolean = False, ter As Boolean = False, Eod As Boolean = False, _
            End_ As Boolean = False, _
            EndO As Boolean = False, sect As Integer = 0, pp As String = ""
        Dim rqs As Boolean = False, Recal As Boolean = False
        Dim tl As String = "", sr As StreamReader, ty As String = "", pb As String = ""
        sr = New StreamReader(filn)
        'get file type
        needs = "._"
        Do While sr.Peek <> -1
            tl = UCase(WTF.ReadLine(sr, ln, False, False))
            If tl = "" Then Continue Do 'skip blank lines
            If tl = ".HEA" Then lp = True
            If tl = ".PCB" Then rqs = True
            If tl = ".CON" Then EndO = True
            If tl.Contains(".REM") Then [rem] = True
            If tl.Contains(".ADD_COM") Then com = True
            If tl.Contains(".ADD_TER") Then ter = True
            If tl.Contains(".TER") Then Recal = True
            If tl = ".EOD" Then Eod = True
            If tl = ".END" Then End_ = True
            ' Punctuation is checked only from the .CON line or the first .ADD_COM row onward, and
            ' only the first offending line is kept: sect takes its line number and pp takes the
            ' message.
            If sect = 0 Then
                If EndO Or com Then
                    If DBA.HasPuncuation(tl, "({[""'=,:;#*|!^") Then
                        sect = ln : pp = DBA.PunctuationErr
                    End If
                End If
            End If
            ' needs is narrowed over the same span of lines; the .PCB branch below passes it
            ' through WTF.ReplaceNull before LoadWireList tests it.
            If EndO Or com Then needs = DBA.NeedsPunctuation(tl, needs)
        Loop
        If lp And com And ter And Recal And End_ Then ty = "HEA"
        If rqs And [rem] And Not com And Not ter And Not Recal And Eod Then
            needs = WTF.ReplaceNull(needs, "_")
            ty = "Recal"
        End If
        ' ln returns the first offending line when one was found; otherwise it keeps the value the
        ' reads left in it.
        If sect <> 0 Then ln = sect : DBA.PunctuationErr = pp
        sr.Close() : sr.Dispose()
        Return ty
    End Function

    ''' <summary>
    ''' reads the wirelist data
    ''' </summary>
    ''' <param name="obr">IO.Stream reader object</param>
    ''' <returns>false if no write, true if did write</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function ReadRecalNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim oRefDes As String = "", ln As Integer = 0, neterr As Boolean = False, _
             Net As String = "", xref As String = "", wl As String = "", err As String = "", _
            rf1 As String = "", rf2 As String = "", nozapamp As Boolean = False, start As Integer = 0, nn As Integer = 0
        Dim RefDes As String = "", pn As Integer = 0, lnn As Integer = 0
        Do While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If Trim(tl) = "" Then Continue Do
            If tl = ".CON" Then nozapamp = True : Continue Do
            If Not nozapamp Then Continue Do
            If InStr(UCase(tl), ".COD") > 0 Then Continue Do
            nn = WTF.SplitString(tl, " ")
            If WTF.Aray(0) = ".EOD" Then Continue Do
            If UCase(WTF.Aray(0)) = ".REM" Then
                ' Before the next net starts, a net with no pairs is added as empty unless DDEN is
                ' set, and a net with exactly one pair is reported as SNN.
                If neterr Then If Not DBA.DDEN Then DBA.AddEmptyNet(RefDes, lnn, rf1, wl)
                If pn = 1 Then DBA.AddToET("SNN", lnn, True, "N", rf1, "", wl, "I")
                neterr = True : RefDes = WTF.Aray(1) : rf1 = tl : lnn = LineNo : pn = 0
            Else
                ' Tokens are taken two at a time: "U1 7 U2 7" gives nn = 4 and the pairs (U1, 7)
                ' and (U2, 7).
                For start = 0 To nn - 1 Step 2
                    oRefDes = WTF.Aray(start)
                    rf2 = WTF.Aray(start + 1)
                    DBA.AddNet(RefDes, oRefDes, rf2, LineNo, lnn, tl, rf1, neterr, wl)
                    neterr = False : pn = pn + 1
                Next
            End If
        Loop

        ' Applies the same checks as a .REM line does, this time to the last net in the file.
        If pn = 1 Then DBA.AddToET("SNN", lnn, True, "N", rf1, "", wl, "I")
        If neterr Then If Not DBA.DDEN Then DBA.AddEmptyNet(RefDes, lnn, rf1, wl)

        NetErrors = NetErrors & wl

        Return WTF.ToBool(wl)
    End Function
    ''' <summary>
    ''' reads the wirelist data
    ''' </summary>
    ''' <param name="obr">IO.Stream reader object</param>
    ''' <returns>false if no write, true if did write</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim first As Boolean = False, neterr As Boolean = False, _
            loaderr As Integer = 0, Net As String = "", er As String = "", _
            wl As String = "", xr As String = "", _
         err As String = ""

        Dim NetLine As String = "", NetName As String = "", CompType As String = "", returnc As String = "", _
            Comp As String = "", pn As Integer = 0, nn As Integer = 0, firstpin As Boolean = True
        Dim Pin As String = "", ln As Integer = 0, EndFound As Boolean = False
        first = True : neterr = False : loaderr = 0 : returnc = ""
        Net = "" : CompType = "" : NetName = "" : Pin = "" : Comp = "" : pn = 0
        Do While obr.Peek() <> -1
            If Not first Then
                tl = WTF.ReadLine(obr, LineNo, True, True)
            Else
                first = False
            End If
            If Trim(tl) = "" Then Continue Do
            If WTF.LeftStr(tl, 1) = "*" Then Continue Do
            nn = WTF.SplitString(tl, " ", False, False, WTF.Aray)
            If UCase(WTF.Aray(0)) = ".ADD_TER" Then
                If nn <> 4 Then
                    nn = WTF.RedimIt(WTF.Aray, 4) : DBA.AddToET("PCE", LineNo, True, "N", tl, "", returnc, "E")
                End If
                ' The net that just ended had one pin; ln and NetLine still describe its .ADD_TER
                ' line at this point.
                If pn = 1 Then DBA.AddToET("SNN", ln, True, "N", NetLine, "", returnc, "I")
                ' WriteNets writes these lines as .ADD_TER, component, pin, net.
                Comp = WTF.Aray(1)
                Pin = WTF.Aray(2) : NetName = WTF.Aray(3)
                ' NetLine keeps the whole .ADD_TER line and ln keeps its line number. Both are used
                ' to report later rows of the same net.
                NetLine = tl : ln = LineNo : firstpin = True : pn = 0
            ElseIf UCase(WTF.Aray(0)) = ".TER" Then
                If nn <> 4 Then nn = WTF.RedimIt(WTF.Aray, 4) : DBA.AddToET("PCE", LineNo, True, "N", tl, "", returnc, "E")
                ' .TER rows and indented rows set no net of their own and reuse NetName from the
                ' last .ADD_TER.
                Comp = WTF.Aray(2)
                Pin = WTF.Aray(3)
            ElseIf UCase(Trim(tl)) = ".END" Then
                EndFound = True
                Exit Do
            Else
                If nn <> 4 Then nn = WTF.RedimIt(WTF.Aray, 4) : DBA.AddToET("PCE", LineNo, True, "N", tl, "", returnc, "E")
                ' Indented rows share the .TER column layout, with component and pin in fields 2
                ' and 3 as WriteNets writes them.
                Comp = WTF.Aray(2)
                Pin = WTF.Aray(3)
            End If
            ' A row with neither a component nor a pin is recorded as an empty net and not counted
            ' in pn.
            If Comp = "" And Pin = "" Then DBA.AddEmptyNet(NetName, LineNo, tl, returnc) : Continue Do
            DBA.AddNet(NetName, Comp, Pin, LineNo, ln, tl, NetLine, firstpin, returnc)
            ' Only the first pin after an .ADD_TER goes to AddNet with firstpin True.
            firstpin = False
            pn = pn + 1
        Loop

        ' Running out of lines without .END is reported as EOFE against the last line read.
        If Not EndFound Then DBA.AddToET("EOFE", LineNo, True, "N", tl, "", returnc, "E")

        If pn = 1 Then DBA.AddToET("SNN", ln, True, "N", NetLine, "", returnc, "I")
        NetErrors = NetErrors & returnc

        Return WTF.ToBool(returnc)
    End Function
    ''' <summary>
    ''' reads the component location data
    ''' </summary>
    ''' <param name="obr">IO.strean object</param>
    ''' <returns>boolean to indicate if it wrote any data</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function ReadComponents(ByVal obr As IO.StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim RefDes As String = "", first As Boolean = True, loaderr As Integer = 0, CompType As String = "",
            Part As String = ""
        Dim xrefid As String = "", returnc As String = ""
        Dim thisSec As Integer = 0
        Dim Pkg As String = "", nn As Integer = 0, DoNull As Boolean = False, EndFound As Boolean = False
        Do While obr.Peek() <> -1
            If Not first Then
                tl = WTF.ReadLine(obr, LineNo, True, True)
            Else
                first = False
            End If

            If tl = "" Then Continue Do
            nn = WTF.SplitString(tl, " ", False, False, WTF.Aray)
            ' Either stop counts as a proper end; only reaching the end of the file without one
            ' gives EOFE.
            If UCase(Trim(tl)) = ".END" Then EndFound = True : Exit Do
            If UCase(WTF.Aray(0)) = ".ADD_TER" Then EndFound = True : Exit Do
            If UCase(WTF.Aray(0)) <> ".ADD_COM" Then Continue Do
            If WTF.Aray(0) = ".ADD_COM" Then
                ' A three-field row, such as the package-only rows WriteComponents writes, is
                ' logged as PCE before its fields are resized and read.
                If nn <> 4 Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", returnc, "E") : nn = WTF.RedimIt(WTF.Aray, 4)
                RefDes = WTF.Aray(1) : CompType = WTF.Aray(2) : Part = WTF.Aray(3)
                DBA.AddComponent(RefDes, True, CompType, False, "", False, "", False, Part, LineNo, tl, _
                                 True, returnc)
            End If
        Loop
        If Not EndFound Then DBA.AddToET("EOFE", LineNo, True, "C", tl, "", returnc, "C")
        ' Errors are appended, not replaced, so the caller's PartErrors keeps its earlier text.
        PartErrors = PartErrors & returnc
        Return WTF.ToBool(returnc)
    End Function
End Class
