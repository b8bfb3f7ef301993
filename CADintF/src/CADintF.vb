' Writes and reads a parenthesised wire-list text file. The file holds a (PATH,project() header,
' then COMPONENTS, VALUES and NODES sections, and a closing line that repeats the project name.
' Saving walks the part and net arrays held by the DBArrays object, sorted or unsorted according
' to DBA.DSO, and checks each output line through it. Loading first classifies the whole file with
' GetFileType, then streams it once and hands each section to its own reader, which feeds DBA.
' SetDB and SetWTF must be called first, because every read, write, check and error entry goes
' through those two objects. Error text is gathered per section into ByRef strings and passed,
' with a flag for each section, to DBA.SaveEnd or DBA.LoadEnd.
Imports WTFunctions.Functions
Imports DBArrays.DBArrays
Imports System.IO
Imports System.Globalization.CultureInfo
Imports System.Threading.Thread

''' <summary>
''' Wire List scruter
''' </summary>
Public Class CADintF
    ''' <summary>
    ''' Helper object for line I/O, splitting and counting; it must be set through SetWTF before any
    ''' save or load, or the first call on it fails on Nothing.
    ''' </summary>
    Private WTF As WTFunctions.Functions
    ''' <summary>
    ''' Holds the part and net arrays, defaults, output checks and the error table; it must be set
    ''' through SetDB before use.
    ''' </summary>
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Required punctuation still unseen. GetFileType resets it to these three characters and
    ''' passes it through DBA.NeedsPunctuation for each line, and LoadWireList treats anything left
    ''' over as a format error.
    ''' </summary>
    Dim needs As String = "(),"
    ''' <summary>
    ''' Stores the shared data object. No value is assigned to the result, so the Boolean returned
    ''' is always False.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    ''' <summary>
    ''' Stores the helper object; like SetDB it always returns False.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' Writes the whole wire list to filn, replacing any existing file, and closes it before
    ''' DBA.SaveEnd receives the per-section flags, headers and error text.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef ValueHdr As String, ByRef ValueErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim obw As StreamWriter
        Dim ln As Integer
        Dim OutLine As String
        Dim valsexist As Boolean = False
        Dim netsexist As Boolean = False
        Dim XValExists, XComExists, XNetExists As Boolean
        OutLine = ""
        XComExists = False
        XNetExists = False
        ' Running line counter, passed ByRef through every writer and WTF.WriteLine, so numbering
        ' continues across sections and error entries carry file line numbers.
        ln = 1
        obw = New StreamWriter(filn)
        ' The header opens one parenthesis that stays open, while the trailing () is balanced; for
        ' example, project Board1 gives (PATH,Board1().
        OutLine = "(PATH," & ProjectName & "()"
        WTF.WriteLine(obw, ln, OutLine)
        ' DSO selects the pre-sorted arrays and also makes each writer take part, package and
        ' library names straight from the records instead of the cross-reference lookup.
        If DBA.DSO Then
            XComExists = WriteComponents(obw, ln, PartErrors, DBA.SortedParts)
            XValExists = WriteValues(obw, ln, ValueErrors, DBA.SortedParts)
            XNetExists = WriteNets(obw, ln, NetErrors, DBA.SortedNets)
        Else
            XComExists = WriteComponents(obw, ln, PartErrors, DBA.Parts)
            XValExists = WriteValues(obw, ln, ValueErrors, DBA.Parts)
            XNetExists = WriteNets(obw, ln, NetErrors, DBA.Nets)
        End If
        ' WriteNets leaves NODES open after closing its last net, so this line closes NODES and
        ' the next closes PATH while repeating the project name, which LoadWireList compares on
        ' reading.
        OutLine = ")"
        WTF.WriteLine(obw, ln, OutLine)
        OutLine = ")," & ProjectName
        WTF.WriteLine(obw, ln, OutLine)
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(XComExists, PartHdr, PartErrors, XValExists, ValueHdr, ValueErrors, XNetExists, NetHdr, NetErrors, WireListFile, filn, True)

    End Sub
    ''' <summary>
    ''' Writes the NODES section from an array in which the entries of one net are adjacent:
    ''' whenever the net name changes, the previous net gets its ')' and a new '(net' line opens. A
    ''' net reported by DBA.IsEmptyNet is logged as an EN entry, or dropped entirely when DBA.DDEN
    ''' is set.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As Net) As Boolean
        Dim ln As Integer
        Dim OutLine As String
        Dim PartName, PkgName As String
        Dim Placeholder3 As String
        Dim preNET As String
        Dim Out As Boolean = True
        Dim CompPrefix As String
        Dim repin As String
        Dim XisFile As String
        Dim XisFileErrors As String
        Dim EmptyNetAdded As Boolean
        OutLine = ""
        preNET = ""
        Out = True
        CompPrefix = ""
        repin = ""
        XisFileErrors = ""
        EmptyNetAdded = False
        OutLine = "(NODES"
        WTF.WriteLine(obw, LineNo, OutLine)
        ' Indices run to UBound - 1, so the slot at the upper bound is not written; the other
        ' writers use the same bound.
        For ln = 0 To UBound(ARAN) - 1
            repin = DBA.GetPin(ln, ARAN)
            If ARAN(ln).Net <> preNET Then
                ' Out is True only before the first net, so no ')' is written ahead of the first
                ' header.
                If Not Out Then
                    ' While EmptyNetAdded and DDEN are both True the closing ')' is withheld;
                    ' EmptyNetAdded is never cleared inside this loop.
                    If EmptyNetAdded And DBA.DDEN Then
                    Else
                        OutLine = ")"
                        If OutLine <> "" Then WTF.WriteLine(obw, LineNo, OutLine)
                        OutLine = ""
                    End If
                End If
                Out = False
                preNET = ARAN(ln).Net
                OutLine = "(" & ARAN(ln).Net
                ' The empty-net test runs before anything of the net is written, so with DDEN set,
                ' Continue For drops both its header and its node line.
                If DBA.IsEmptyNet(ARAN(ln).Component, repin, ln, ARAN) Then
                    EmptyNetAdded = True
                    If DBA.DDEN Then Continue For
                    DBA.AddToET("EN", LineNo, True, "N", OutLine, preNET, XisFileErrors, "I")
                End If
            End If
            If OutLine <> "" Then WTF.WriteLine(obw, LineNo, OutLine)
            OutLine = ""
            ' Node lines are 'Component,pin', or just the pin when the entry has no component.
            If ARAN(ln).Component = "" Then CompPrefix = "" Else CompPrefix = ARAN(ln).Component & ","
            OutLine = CompPrefix & repin
            ' Component and pin checks run only while no empty net has been met.
            If Not EmptyNetAdded Then
                DBA.ChkOutVal("C", CompPrefix, LineNo, True, "N", OutLine, XisFileErrors)
                DBA.ChkOutVal("PIN", repin, LineNo, True, "N", OutLine, XisFileErrors)
            End If

            If OutLine <> "" Then WTF.WriteLine(obw, LineNo, OutLine)
            OutLine = ""
        Next
        ' This closes only the last net; SaveWireList closes NODES itself.
        OutLine = ")"
        If OutLine <> "" Then WTF.WriteLine(obw, LineNo, OutLine)
        ' Errors are appended to the caller's text, while the result comes from WTF.ToBool on this
        ' section's errors alone.
        NetErrors = NetErrors & XisFileErrors
        Return WTF.ToBool(XisFileErrors)
    End Function
    ''' <summary>
    ''' Writes one 'Component,value' line per part. The value is DBA.XLib when set, else the part's
    ''' Value, else the CADint Val default; for example, an empty XLib and a Value of 10K on R1
    ''' gives 'R1,10K'.
    ''' </summary>
    Private Function WriteValues(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef ValueErrors As String, ByRef ARAP() As Part) As Boolean
        Dim XCompID As Integer
        Dim vall As String = ""
        Dim OutLine As String = ""
        Dim repin As String = ""
        Dim preID As String = ""
        Dim err As String = ""
        OutLine = "(VALUES"
        WTF.WriteLine(obw, LineNo, OutLine)
        For XCompID = 0 To UBound(ARAP) - 1
            ' Under DSO the library is copied from the record; otherwise the cross-reference
            ' lookup runs and DBA.XLib is read afterwards.
            If DBA.DSO Then DBA.XLib = ARAP(XCompID).Library Else DBA.GetXrefFromEDWin(ARAP(XCompID).XRefID, ARAP(XCompID).Value, ARAP(XCompID).CompType)
            If DBA.XLib = "" Then
                preID = ARAP(XCompID).Value
            Else
                preID = DBA.XLib
            End If
            If preID = "" Then
                vall = DBA.GetDefault("CADint", "Val")
            Else
                vall = preID
            End If
            OutLine = ARAP(XCompID).Component & "," & vall
            DBA.ChkOutVal("C", ARAP(XCompID).Component, LineNo, True, "V", OutLine, err)
            ' The check receives both the raw name, which is empty when the default was used, and
            ' the value actually written.
            DBA.ChkOutVal("VAL", preID, vall, LineNo, True, "V", OutLine, err)
            WTF.WriteLine(obw, LineNo, OutLine)
        Next
        OutLine = ")"
        WTF.WriteLine(obw, LineNo, OutLine)
        ' Unlike the component and net writers, this replaces the caller's ValueErrors instead of
        ' appending to it.
        ValueErrors = err
        Return WTF.ToBool(err)
    End Function
    ''' <summary>
    ''' Writes one COMPONENTS line per part in the style chosen by DBA.SubOutFileFormat:
    ''' 'Component,PartName' for Part, otherwise 'Component,*PkgName'. Empty part or package names
    ''' fall back to the CADint defaults.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As Part) As Boolean
        Dim XCompID As Integer
        Dim ErrorsInFile As String
        Dim OutLine As String
        Dim PartName, PkgName As String
        Dim Placeholder3 As String
        OutLine = ""
        ErrorsInFile = ""
        PartName = ""
        PkgName = ""
        Placeholder3 = ""
        OutLine = "(COMPONENTS"
        WTF.WriteLine(obw, LineNo, OutLine)
        For XCompID = 0 To UBound(ARAP) - 1
            ' With DSO the names come from the record; otherwise GetXrefFromEDWin runs and
            ' DBA.XPart and DBA.XPkg are read after it.
            If DBA.DSO Then
                DBA.XPart = ARAP(XCompID).Part
                DBA.XPkg = ARAP(XCompID).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(XCompID).XRefID, ARAP(XCompID).Value, ARAP(XCompID).CompType)
            End If
            If DBA.XPart = "" Then
                PartName = DBA.GetDefault("CADint", "Part")
            Else
                PartName = DBA.XPart
            End If
            If DBA.XPkg = "" Then
                PkgName = DBA.GetDefault("CADint", "Pkg")
            Else
                PkgName = DBA.XPkg
            End If
            ' For example, U1 with package SO8 writes 'U1,*SO8' when the format is not Part;
            ' ReadComponents and GetFileType use that star to recognise package style.
            If DBA.SubOutFileFormat = "Part" Then
                OutLine = ARAP(XCompID).Component & "," & PartName
                DBA.ChkOutVal("C", ARAP(XCompID).Component, LineNo, True, "C", OutLine, ErrorsInFile)
                DBA.ChkOutVal("PRT", DBA.XPart, PartName, LineNo, True, "C", OutLine, ErrorsInFile)
            Else
                OutLine = ARAP(XCompID).Component & ",*" & PkgName
                DBA.ChkOutVal("C", ARAP(XCompID).Component, LineNo, True, "C", OutLine, ErrorsInFile)
                DBA.ChkOutVal("PKG", DBA.XPkg, PkgName, LineNo, True, "C", OutLine, ErrorsInFile)
            End If

            WTF.WriteLine(obw, LineNo, OutLine)
        Next
        OutLine = ")"
        WTF.WriteLine(obw, LineNo, OutLine)
        ' Errors are appended to the caller's text, and the result reflects only this section's
        ' errors.
        PartErrors = PartErrors & ErrorsInFile
        Return WTF.ToBool(ErrorsInFile)
    End Function
    ''' <summary>
    ''' Validates and then loads a wire-list file into DBA. When filn does not exist nothing happens
    ''' at all, not even the call to DBA.LoadEnd.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef ValueHdr As String, ByRef ValueErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        If Not File.Exists(filn) Then
        Else
            Dim HasProject As Boolean = False
            Dim isFormated As Boolean = False
            Dim HasPart As Boolean = False
            Dim HasValues As Boolean = False
            Dim HasNet As Boolean = False
            Dim HasEnd As Boolean = False
            Dim ProjectPos As Integer = 0
            Dim parenthesis As Integer = 0
            Dim linecount As Integer = 0
            Dim ibr As StreamReader
            Dim TestLine As String = ""
            Dim CalculatedWLF As String = ""
            Dim FileType As String
            Dim samelisto As String = ""
            Dim lastline As String = ""
            Dim top As Boolean = True
            Dim LineOffset As Integer = 0
            ' This reader is opened before GetFileType, which scans the file with its own reader,
            ' so parsing below still starts at the first line.
            ibr = New StreamReader(filn)
            ' LineOffset comes back pointing at the first line with forbidden punctuation when
            ' there is one; it only labels the format errors below and is reset before parsing.
            FileType = GetFileType(filn, LineOffset)
            ' The file is parsed only when it classifies as Part or Package, every required
            ' punctuation character was seen and no forbidden punctuation was found.
            If FileType = "" Or needs <> "" Then
                DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
                IF needs <> "" then ' only in this case still not specified is a error
                    DBA.AddToET("IFFN", LineOffset, True, "F", CalculatedWLF, needs, HeaderErrors, "C")
                end if
            ElseIf DBA.PunctuationErr <> "" Then ' punctuation on the line, not allowed
                DBA.AddToET("IFFP", LineOffset, True, "F", CalculatedWLF, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                LineOffset = 0
                Do While ibr.Peek() <> -1
                    CalculatedWLF = WTF.ReadLine(ibr, LineOffset, True, False)
                    If CalculatedWLF = "" Then Continue Do
                    lastline = CalculatedWLF
                    ' Parentheses are counted before comment lines are skipped, so the balance
                    ' handed to LoadEnd includes any parentheses in '*' lines.
                    parenthesis = WTF.UpdateCount(CalculatedWLF, parenthesis, "(", ")")
                    If WTF.LeftStr(CalculatedWLF, 1) = "*" Then Continue Do

                    ' Only the first non-comment line is treated as the header. If it lacks (PATH,
                    ' a HIM error is logged and the line still falls through to the section
                    ' checks.
                    If top Then
                        top = False
                        ProjectPos = InStr(CalculatedWLF, "(PATH")
                        If ProjectPos = 0 Then
                            DBA.AddToET("HIM", LineOffset, True, "H", CalculatedWLF, "PATH", HeaderErrors, "E")
                        Else
                            HasProject = True
                            ' The line is split at the first comma and then at '(', so
                            ' (PATH,Board1() yields Board1 as ProjectName.
                            WTF.GetSplitVals(CalculatedWLF, TestLine, samelisto, ",")
                            WTF.GetSplitVals(samelisto, ProjectName, samelisto, "(")
                            Continue Do
                        End If
                    End If
                    ' ReadComponents and ReadValues hand back through the ByRef line the line that
                    ' ended their section. When a section ends at another header, the following If
                    ' picks it up at once, which relies on these checks running in COMPONENTS,
                    ' VALUES, NODES order.
                    If CalculatedWLF = "(COMPONENTS" Then HasPart = ReadComponents(ibr, PartErrors, LineOffset, parenthesis, CalculatedWLF)
                    If CalculatedWLF = "(VALUES" Then HasValues = ReadValues(ibr, ValueErrors, LineOffset, parenthesis, CalculatedWLF)
                    If CalculatedWLF = "(NODES" Then HasNet = ReadNets(ibr, NetErrors, LineOffset, parenthesis)
                    ' Only the file's last line is tested as the end line. It must start with ')'
                    ' and its second comma field must equal the project name ignoring case, for
                    ' example '),Board1' for Board1.
                    If ibr.Peek() = -1 Then
                        If WTF.LeftStr(CalculatedWLF, 1) = ")" Then
                            HasEnd = True 'Default True
                            WTF.SplitString(CalculatedWLF, ",", False, True, WTF.Aray)
                            If UCase(WTF.Aray(1)) <> UCase(ProjectName) Then
                                HasEnd = False
                                DBA.AddToET("GE", LineOffset, True, "E", CalculatedWLF, "Project name mismatch. -> " & samelisto & " <> " & ProjectName, EndErrors, "E")
                            End If
                        Else
                            HasEnd = False
                        End If
                    End If
                Loop
            End If

            ibr.Close()
            ibr.Dispose()
            ' LoadEnd runs whether or not parsing happened, receiving every section flag, the
            ' error texts and the final parenthesis balance.
            DBA.LoadEnd(HasProject, Header, HeaderErrors, HasPart, PartHdr, PartErrors, HasValues, ValueHdr, ValueErrors, HasNet, NetHdr, NetErrors, HasEnd, EndHdr, EndErrors, parenthesis, "()", 0, "", WireListFile, filn, True)
        End If
    End Sub
    ''' <summary>
    ''' Classifies the whole file without loading it. The result is 'Part' when the PATH header and
    ''' all three sections are present, each section has comma lines and the COMPONENTS lines have
    ''' no star; it is 'Package' when those lines contain a star, and an empty string otherwise.
    ''' Lines are upper-cased, so headers match in any case; the scan also resets and updates the
    ''' needs field and records the first forbidden punctuation.
    ''' </summary>
    Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim obr As StreamReader

        Dim OutLine As String = ""
        Dim testline As String = ""
        Dim Str_FileType As String = ""
        Dim Bool_IsProject As Boolean = False
        Dim Bool_IsPart As Boolean = False
        Dim Bool_IsBinary As Boolean = False
        Dim Bool_HasPins As Boolean = False
        Dim Bool_IsValue As Boolean = False
        Dim Bool_HasValue As Boolean = False
        Dim Bool_IsNets As Boolean = False
        Dim Bool_HasNets As Boolean = False
        Dim BeforePunctuationLineNo As Integer = 0
        Dim BeforePunctuationErrors As String = ""
        obr = New StreamReader(filn)

        needs = "(),"
        Do While obr.Peek <> -1
            testline = UCase(WTF.ReadLine(obr, ln, False, False))
            If testline = "" Then Continue Do

            If InStr(testline, "(PATH,", CompareMethod.Binary) > 0 Then Bool_IsProject = True  ' line is project name
            If testline = "(COMPONENTS" Then Bool_IsPart = True  ' line is part
            ' The flags act as a position marker: the comma and star tests apply only after
            ' (COMPONENTS and before (VALUES are seen, and likewise for the later sections.
            If Bool_IsPart And Not Bool_IsValue And Not Bool_IsNets Then
                If testline.Contains(",") Then Bool_IsBinary = True ' line is  binary mode
                If testline.Contains("*") Then Bool_HasPins = True ' has *Package or *Pin
            End If
            If testline = "(VALUES" Then Bool_IsValue = True  ' line is value
            If Bool_IsPart And Bool_IsValue And Not Bool_IsNets Then
                If testline.Contains(",") Then Bool_HasValue = True  ' line is  has value
            End If
            If testline = "(NODES" Then Bool_IsNets = True  ' line is nets
            If Bool_IsPart And Bool_IsValue And Bool_IsNets Then
                If testline.Contains(",") Then Bool_HasNets = True  ' line is  has net
            End If
            ' Only the first line with a forbidden character is kept; its message is captured now
            ' and written back after the loop.
            If BeforePunctuationLineNo = 0 And DBA.HasPuncuation(testline, "{[" & Chr(34) & "'=:;#|!^") Then
                BeforePunctuationLineNo = ln
                BeforePunctuationErrors = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(testline, needs)
        Loop
        If Bool_IsProject And Bool_IsPart And Bool_IsBinary And Not Bool_HasPins And Bool_IsValue And Bool_HasValue And Bool_IsNets And Bool_HasNets Then Str_FileType = "Part"
        If Bool_IsProject And Bool_IsPart And Bool_IsBinary And Bool_HasPins And Bool_IsValue And Bool_HasValue And Bool_IsNets And Bool_HasNets Then Str_FileType = "Package"
        ' With no forbidden punctuation, ln keeps the last line number reached by the scan.
        If BeforePunctuationLineNo <> 0 Then
            ln = BeforePunctuationLineNo
            DBA.PunctuationErr = BeforePunctuationErrors
        End If
        obr.Close()
        obr.Dispose()
        Return Str_FileType
    End Function
    ''' <summary>
    ''' Reads NODES entries: '(name' opens a net, 'comp,pin' lines add nodes and ')' closes the net,
    ''' while a second ')' in a row ends the section, matching the layout produced by WriteNets and
    ''' SaveWireList.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer) As Boolean
        Dim WLF As String = ""
        Dim cnn As String = ""
        Dim XisClosed As Boolean = False
        Dim ind As String = ""
        Dim XisOpen As Boolean = False
        Dim dpin As String = ""
        Dim XisFileError As String = ""
        Dim OutLine As String = ""
        Dim NetLineNo As Integer = 0
        Dim emptyflag As Boolean = False
        Dim ln As Integer = 0
        Dim SectionEnd As Boolean = False
        While obr.Peek <> -1
            WLF = WTF.ReadLine(obr, LineNo, True, False)
            If WLF = "" Then Continue While
            PCount = WTF.UpdateCount(WLF, PCount, "(", ")")
            If WTF.LeftStr(WLF, 1) = "*" Then Continue While
            If WLF = ")" Then
                XisOpen = False
                If XisClosed Then
                    SectionEnd = True
                    Exit While
                End If
                XisClosed = True
                ' No node arrived since the net header, so the net is recorded as empty.
                If emptyflag Then
                    DBA.AddEmptyNet(cnn, NetLineNo, OutLine, XisFileError)
                End If
            ElseIf WTF.LeftStr(WLF, 1) = "(" Then
                ' A header while a net is still open is logged as an error, but the new net still
                ' starts.
                If XisOpen Then DBA.AddToET("EONNNF", LineNo, True, "N", WLF, "", XisFileError, "E")
                XisOpen = True
                XisClosed = False
                cnn = WTF.RightStr(WLF, Len(WLF) - 1)
                ' ln counts the previous net's nodes. Exactly one node gives an SNN info entry
                ' against that net's header line, so '(N1', 'U1,3', ')' followed by '(N2' reports
                ' N1.
                If ln = 1 Then
                    DBA.AddToET("SNN", NetLineNo, True, "N", OutLine, "", XisFileError, "I")
                End If
                NetLineNo = LineNo
                OutLine = WLF
                emptyflag = True
                ln = 0 ' reset count for  net empty verification 
            Else
                ' A node line without a comma is logged, yet it is still passed to DBA.AddNet with
                ' whatever the split produced.
                If Not WTF.GetSplitVals(WLF, ind, dpin, ",") Then DBA.AddToET("NODEMM", LineNo, True, "N", WLF, ",", XisFileError, "E")
                DBA.AddNet(cnn, ind, dpin, LineNo, NetLineNo, WLF, OutLine, emptyflag, XisFileError)
                emptyflag = False
                ln = ln + 1
            End If
        End While
        ' Reaching end of file without the second ')' is logged as EOFE.
        If Not SectionEnd Then
            DBA.AddToET("EOFE", LineNo, True, "C", "", "", XisFileError, "E")
        End If
        ' The last net can only be checked here, since no further header follows it.
        If ln = 1 Then
            DBA.AddToET("SNN", NetLineNo, True, "N", OutLine, "", XisFileError, "I")
        End If

        NetErrors = NetErrors & XisFileError

        Return WTF.ToBool(XisFileError)
    End Function
    ''' <summary>
    ''' Reads 'comp,value' lines until ')'. Any '(' line, including (NODES, also ends the section,
    ''' but it is logged as EOSNF and returned in tl so LoadWireList can start that section.
    ''' </summary>
    Private Function ReadValues(ByVal obr As StreamReader, ByRef ValueErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        Dim cmp As String = ""
        Dim vl As String = ""
        Dim XisFile As String = ""
        Dim SectionEnd As Boolean = False
        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            If WTF.LeftStr(tl, 1) = "*" Then Continue While
            If tl = "(NODES" Then
                DBA.AddToET("EOSNF", LineNo, True, "C", tl, "", XisFile, "E")
                SectionEnd = True
                Exit While
            End If
            If WTF.LeftStr(tl, 1) = "(" Then
                DBA.AddToET("EOSNF", LineNo, True, "C", tl, "", XisFile, "E")
                SectionEnd = True
                Exit While
            End If
            If tl = ")" Then
                SectionEnd = True
                Exit While
            End If
            ' A line without a comma is logged, yet its split parts are still stored as the
            ' component's value.
            If Not WTF.GetSplitVals(tl, cmp, vl, ",") Then DBA.AddToET("VALMM", LineNo, True, "V", tl, ",", XisFile, "E")
            DBA.AddComponentValue(True, cmp, "Val", True, vl, LineNo, True, "V", tl, XisFile)
        End While
        ' Reaching end of file without a closing line is logged as EOFE.
        If Not SectionEnd Then
            DBA.AddToET("EOFE", LineNo, True, "V", "", "", XisFile, "C")
        End If
        ValueErrors = ValueErrors & XisFile
        Return WTF.ToBool(XisFile)
    End Function
    ''' <summary>
    ''' Reads 'comp,name' lines until ')'. SubInFileFormat starts as Part on each call, and a '('
    ''' line ends the section with an EOSNF error and is returned in tl.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        Dim comp As String = ""
        Dim XisFile As String = ""
        Dim XisFileError As String = ""
        Dim upn As Boolean = False
        Dim PartCount As Integer = 0
        Dim PackageValue As String = ""
        Dim PartValue As String = ""
        Dim pinn As String = ""
        Dim SectionEnd As Boolean = False
        DBA.SubInFileFormat = "Part"

        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            If WTF.LeftStr(tl, 1) = "*" Then Continue While
            If WTF.LeftStr(tl, 1) = "(" Then
                DBA.AddToET("EOSNF", LineNo, True, "C", tl, "", XisFile, "E")
                SectionEnd = True
                Exit While
            End If
            If tl = ")" Then
                SectionEnd = True
                Exit While
            End If

            If Not WTF.GetSplitVals(tl, comp, pinn, ",") Then DBA.AddToET("CMM", LineNo, True, "C", tl, ",", XisFile, "E")

            ' A value starting with "*" is a package; otherwise it is a part name. One starred
            ' line switches SubInFileFormat to "Package" for the rest of the load, and it is never
            ' switched back here.
            If WTF.LeftStr(pinn, 1) = "*" Then
                DBA.SubInFileFormat = "Package"
                PackageValue = WTF.TrimIt(pinn, "*")
                PartValue = ""
                upn = False
            Else
                PackageValue = ""
                PartValue = pinn
                upn = True
            End If
            ' Exactly one of the part and package flags is set, so each line fills either the part
            ' field or the package field.
            DBA.AddComponent(comp, upn, PartValue, Not upn, PackageValue, False, "", False, "", LineNo, tl, True, XisFile)
        End While
        ' Reaching end of file without ')' or another header is logged as EOFE.
        If Not SectionEnd Then
            DBA.AddToET("EOFE", LineNo, True, "C", "", "", XisFile, "C")
        End If
        PartErrors = PartErrors & XisFile
        Return WTF.ToBool(XisFile)
    End Function
End Class
