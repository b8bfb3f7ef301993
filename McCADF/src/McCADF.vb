' Writes the project's nets and parts to tab-separated text files and reads such files back into
' the shared DBArrays object, which holds the part and net arrays, the format settings and the
' error text each method appends to. Both save methods choose sorted or unsorted arrays by
' DBA.DSO, build one line per entry, check it with ChkOutVal and finish with SaveEnd. Loading a
' wire list first runs GetFileType over the whole file, which sets the needs field and the line
' number that LoadWireList checks before ReadNets parses the nets. Loading a parts list hands the
' first data line to ReadParts. SetDB and SetWTF must be called before any of this, since every
' method uses DBA and WTF.
Option Explicit On
Public Class McCADF
'*****************************************************************
'temporary transfer module for outfile routines
'*****************************************************************
'*********************************************************************
'================================================
'save waiting components to PCB format
'================================================
'Save Parts List
'*****************************************************************
'Common Objects
'*****************************************************************
    Dim WTF As WTFunctions.Functions
    ''' <summary>
    ''' Both helper objects start as Nothing and are assigned only through SetDB and SetWTF.
    ''' </summary>
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' This is state shared between GetFileType and LoadWireList. GetFileType resets it at the start
    ''' of each call.
    ''' </summary>
    Dim needs As String = ":/."
    Public Sub New()
    End Sub
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' Writes one line per net pin. In Number format the lines sit between a NET List header and a
    ''' /END. trailer, nets are numbered N:1, N:2 in order of first appearance, and components are
    ''' written as # plus their one-based index in the parts array. In Name format the net and
    ''' component names are written directly. Errors gathered in NetError are appended to NetErrors
    ''' and passed on to SaveEnd.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String,
            ByRef WireListFile As String, ByRef ProjectName As String)
        Dim IOStream As System.IO.StreamWriter
        'Field information
        Dim NetOK As Boolean
        Dim ln As Integer
        Dim ThisR As Integer
        Dim Net2 As DBArrays.DBArrays.Net()
        Dim Parts2 As DBArrays.DBArrays.Part()
        If DBA.DSO Then
            Parts2 = DBA.SortedParts
            Net2 = DBA.SortedNets
        Else
            Parts2 = DBA.Parts
            Net2 = DBA.Nets
        End If
        Dim line As String = ""
        Dim t1 As Integer = 1
        Dim StoredNet As String = ""
        Dim NType As String
        Dim NetError As String
        Dim towriteNET As String = ""
        IOStream = New System.IO.StreamWriter(filn)
        NType = ""
        NetOK = False
        NetError = ""
        ln = 1
        'create the Net Name
        If DBA.SubOutFileFormat = "Number" Then
            line = "NET List"
            WTF.WriteLine(IOStream, ln, line)
        End If
        ' The loop stops at UBound minus one, so the last slot of the net array is not written.
        For i As Integer = 0 To UBound(Net2, 1) - 1
            'create the Net Pin
            NType = DBA.GetPin(i, Net2)
            ' Rows are expected grouped by net: only the first row of each run carries the net
            ' name or number, and later rows start with a tab.
            If StoredNet <> Net2(i).Net Then
                StoredNet = Net2(i).Net
                'Test for an N type net created by adding a netname
                'Determines if more than just the Netname has been entered
                If DBA.IsEmptyNet(Net2(i).Component, NType, i, Net2) Then
                    If DBA.DDEN Then
                        Continue For
                    Else
                        DBA.AddToET("EN", ln, True, "N", "", StoredNet, NetError, "I")
                    End If
                End If
                If DBA.SubOutFileFormat = "Number" Then
                    ' Example: the third net that is not skipped gives "N:3" followed by a tab.
                    line = "N:" & Format(t1, "") & vbTab
                    t1 = t1 + 1
                Else
                    line = StoredNet & vbTab
                End If
            Else
                line = vbTab
            End If
            If DBA.SubOutFileFormat = "Number" Then
                ' For a component at index 4 of Parts2 this writes "#5", a tab, then the pin.
                line = line & "#" & Format(
                DBA.ComponentIndex(Net2(i).Component, Parts2) + 1,
                "") & vbTab & NType
            Else
                line = line & Net2(i).Component & vbTab & NType
            End If
            'write the line
            If Not DBA.IsEmptyNet(Net2(i).Component, NType, i, Net2) Then
                DBA.ChkOutVal("C", Net2(i).Component, ln, True, "N", line, NetError)
                DBA.ChkOutVal("PIN", NType, ln, True, "N", line, NetError)
            End If
            WTF.WriteLine(IOStream, ln, line)
        Next
        If DBA.SubOutFileFormat = "Number" Then
            line = "/END."
            WTF.WriteLine(IOStream, ln, line)
        End If
        IOStream.Close()
        IOStream.Dispose()
        NetErrors = NetErrors & NetError
        NetOK = WTF.ToBool(NetError)
        DBA.SaveEnd(True, "", "", True, "", "", NetOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Writes a PART List header, then one line per part with the part name in column 0, the
    ''' component in column 1 and the package in column 4, separated by tabs, which are the columns
    ''' ReadParts reads back.
    ''' </summary>
    Public Sub SavePartsList(ByVal filn As String, ByRef PartHdr As String,
        ByRef PartErrors As String, ByRef PartListFile As String, ByRef ProjectName As String)

        Dim IOStream As System.IO.StreamWriter
        'Field information
        Dim line As String = ""
        Dim Parts2 As DBArrays.DBArrays.Part()
        If DBA.DSO Then
            Parts2 = DBA.SortedParts
        Else
            Parts2 = DBA.Parts
        End If
        Dim ln As Integer = 0
        Dim t1 As Integer = 1
        Dim PartOK As Boolean = False
        Dim CompError As String = ""
        Dim part As String = ""
        Dim pkg As String = ""
        line = "PART List"
        IOStream = New System.IO.StreamWriter(filn)
        WTF.WriteLine(IOStream, t1, line)
        ' As in SaveWireList, the final array slot is not written.
        For i As Integer = 0 To UBound(Parts2, 1) - 1
            'comment based on Component type
            If DBA.DSO Then
                DBA.XPart = Parts2(i).Part
                DBA.XPkg = Parts2(i).Package
            Else
                'get the component part and package name
                DBA.GetXrefFromEDWin(Parts2(i).XRefID, Parts2(i).Value, Parts2(i).CompType)
            End If
            ' An empty part or package falls back to the McCAD default, while the checks below
            ' receive both the original XPart or XPkg and the value actually written.
            If DBA.XPart = "" Then
                part = DBA.GetDefault("McCAD", "Part")
            Else
                part = DBA.XPart
            End If
            If DBA.XPkg = "" Then
                pkg = DBA.GetDefault("McCAD", "Pkg")
            Else
                pkg = DBA.XPkg
            End If
            line = part & vbTab & Parts2(i).Component & vbTab & vbTab & vbTab _
            & pkg & vbTab & vbTab & vbTab
            DBA.ChkOutVal("C", Parts2(i).Component, t1, True, "C", line, CompError)
            DBA.ChkOutVal("PRT", DBA.XPart, part, t1, False, "C", line, CompError)
            DBA.ChkOutVal("PKG", DBA.XPkg, pkg, t1, False, "C", line, CompError)
            'write the line out
            WTF.WriteLine(IOStream, t1, line)
        Next
        IOStream.Close()
        IOStream.Dispose()
        PartErrors = PartErrors & CompError
        PartOK = WTF.ToBool(CompError)
        DBA.SaveEnd(PartOK, PartHdr, PartErrors, True, "", "", True, "", "", PartListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Does nothing when the file is missing. Blank lines and a PART LIST header in any case are
    ''' skipped. The first other line goes to ReadParts, which reads the rest of the stream, so the
    ''' outer loop ends after that call. A file with no data line leaves PartFound False.
    ''' </summary>
    Public Sub LoadPartList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String,
        ByRef PartHdr As String, ByRef PartErrors As String, ByRef PartListFile As String)

        'Open and Parse our text file.
        If Not System.IO.File.Exists(filn) Then
        Else
            Dim headerFound As Boolean = False
            Dim PartFound As Boolean = False
            Dim ln As Integer = 0
            Dim tl As String = ""
            Dim Chkit As Boolean = False
            Dim obr As System.IO.StreamReader
            obr = New System.IO.StreamReader(filn)
            Do While obr.Peek() <> -1
                tl = WTF.ReadLine(obr, ln, True, False)
                If tl = "" Then
                ElseIf UCase(tl) = "PART LIST" Then
                    headerFound = True
                Else
                    PartFound = ReadParts(obr, ln, PartErrors, tl)
                End If
            Loop
            obr.Close()
            obr.Dispose()
            DBA.LoadEnd(True, "", "", PartFound, PartHdr, PartErrors, True,
                        "", "", True, "", "", True, "", "", 0, "", 0, "", PartListFile, filn, False)
        End If
    End Sub
    ''' <summary>
    ''' Does nothing when the file is missing. GetFileType opens its own reader, so obr still stands
    ''' at the start of the file afterwards.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String,
    ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        If Not System.IO.File.Exists(filn) Then
        Else
            Dim headerFound As Boolean = False
            Dim NetsFound As Boolean = False
            Dim ln As Integer = 0
            Dim obr As System.IO.StreamReader
            Dim tl As String = ""
            obr = New System.IO.StreamReader(filn)
            Dim Ftype As String = GetFileType(filn, ln)
            ' The file is rejected when no format was recognised or when the scan did not empty
            ' needs; the IFFN entry reports what remains of needs.
            If Ftype = "" Or needs <> "" Then
                DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
                If needs <> "" Then
                    DBA.AddToET("IFFN", ln, True, "F", tl, needs, HeaderErrors, "C")
                End If
            Else
                ' Here ln is the first line that GetFileType found with disallowed punctuation, so
                ' that line is reported.
                If DBA.PunctuationErr <> "" Then
                    DBA.AddToET("IFFP", ln, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
                Else
                    ' ln is reset because GetFileType advanced it through the whole file.
                    ln = 0
                    ' ReadNets resets SubInFileFormat to Name and switches it to Number when a net
                    ' name holds a colon, so this value is replaced during parsing.
                    DBA.SubInFileFormat = Ftype
                    ProjectName = IO.Path.GetFileNameWithoutExtension(filn)
                    NetsFound = ReadNets(obr, ln, tl, NetHdr, NetErrors)
                End If
            End If
            obr.Close()
            obr.Dispose()
            DBA.LoadEnd(True, "", "", True, "", "", True, "", "", NetsFound, NetHdr, NetErrors, True,
                        "", "", 0, "", 0, "", WireListFile, filn, True)
        End If
    End Sub
    ''' <summary>
    ''' Scans the whole file uppercased and classifies it from its three-column rows. A row counts
    ''' as numbered when its second field, with # removed, ends in a digit, and as designated when
    ''' its first field holds a colon. Number needs both, Name needs numbered rows and no colon in
    ''' any such row, and any other result is "". For example "N:1", "#5", "3" marks both, while
    ''' "GND", "U1", "3" marks only numbered.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        GetFileType = ""
        needs = ":/."
        Dim tl As String = ""
        Dim NumberFound As Boolean = False
        Dim DesignFound As Boolean = False
        Dim PartFound As Boolean = False
        Dim ErrCout As Integer = 0
        Dim ErrText As String = ""
        Dim Lct As Integer = 0
        Dim Insideloop As Boolean = False
        'determine the file type
        Dim obr As System.IO.StreamReader
        obr = New System.IO.StreamReader(filn)
        Do While obr.Peek() <> -1
            tl = UCase(WTF.ReadLine(obr, ln, False, False))
            If tl = "" Then
            Else
                Lct = WTF.SplitString(tl, vbTab, False, True, WTF.Aray)
                If Lct = 3 Then
                    ' Once a numbered row has been seen, a space inside any field of a
                    ' three-column row sets Insideloop, which blocks both formats.
                    If InStr(WTF.Aray(0), " ") > 0 And NumberFound Then Insideloop = True
                    If InStr(WTF.Aray(1), " ") > 0 And NumberFound Then Insideloop = True
                    If InStr(WTF.Aray(2), " ") > 0 And NumberFound Then Insideloop = True
                    If WTF.Aray(1).Contains("#") Then WTF.Aray(1) = WTF.TrimIt(WTF.Aray(1), "#")
                    If IsNumeric(WTF.RightStr(WTF.Aray(1), 1)) Then
                        NumberFound = True
                    End If
                    If WTF.Aray(0).Contains(":") Then
                        DesignFound = True
                    End If
                End If
                ' Only the first line with a listed punctuation mark is recorded, because ErrCout
                ' becomes non-zero there. Its text is kept in ErrText and written back at the end,
                ' so that first line is the one LoadWireList reports.
                If ErrCout = 0 And DBA.HasPuncuation(tl, "({[""'=,;*|!^") Then
                    ErrCout = ln
                    ErrText = DBA.PunctuationErr
                End If
                ' needs carries over from line to line, so each non-blank line is checked against
                ' what the earlier lines left.
                needs = DBA.NeedsPunctuation(tl, needs)
            End If
        Loop
        If Not PartFound And NumberFound And DesignFound And Not Insideloop Then
            GetFileType = "Number"
        End If
        If Not PartFound And NumberFound And Not DesignFound And Not Insideloop Then
            needs = WTF.ReplaceNull(needs, ":/.")
            GetFileType = "Name"
        End If
        ' Without a punctuation error, ln ends at the last line read.
        If ErrCout <> 0 Then
            ln = ErrCout
            DBA.PunctuationErr = ErrText
        End If
        obr.Close()
        obr.Dispose()
    End Function
    ''' <summary>
    ''' Parses part rows into a fresh DBA.Parts. tl holds the first data line already read by
    ''' LoadPartList, and ChkHeader makes the first pass process it before reading further lines.
    ''' </summary>
    Private Function ReadParts(ByVal obr As System.IO.StreamReader,
    ByRef LineNo As Integer, ByRef PartErrors As String, ByRef tl As String) As Boolean
        Dim CompType As String = ""
        Dim CompVal As String
        Dim Part As String = ""
        Dim Pkg As String = ""
        Dim header As String = ""
        Dim ChkHeader As Boolean = True
        Dim ErrorFldr As String = ""
        Dim ct As Integer = 0
        DBA.Parts = New DBArrays.DBArrays.Part(0) {}
        Do While ChkHeader Or obr.Peek() <> -1
            If ChkHeader Then
                ChkHeader = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
            End If
            If tl = "" Then
            Else
                ct = WTF.SplitString(tl, vbTab)
                ' Sizes the split to five slots so column 4 can be read on shorter rows.
                ct = WTF.RedimIt(WTF.Aray, 5)
                CompType = WTF.Aray(0)
                Part = WTF.Aray(1)
                Pkg = WTF.Aray(4)
                ' Errors from every row build up in ErrorFldr, whose text also gives the return
                ' value through ToBool.
                DBA.AddComponent(Part, True, CompType, True, Pkg, False, "", False, "", LineNo, tl, False, ErrorFldr)
            End If
        Loop
        PartErrors = PartErrors & ErrorFldr
        Return WTF.ToBool(ErrorFldr)
    End Function
    ''' <summary>
    ''' Reads nets until the end of the stream or a /END. line, skipping blanks and the NET LIST
    ''' header. Spaces are removed from each row before splitting. A row with a non-empty first
    ''' field starts a new net, and following rows with an empty first field add pins to it.
    ''' </summary>
    Private Function ReadNets(ByVal obr As System.IO.StreamReader, ByRef LineNo As Integer, ByRef tl As String,
        ByRef NetHdr As String, ByRef NetErrors As String) As Boolean
        Dim NetName As String = ""
        Dim CompVal As String
        Dim Component As String = ""
        Dim Net As String = ""
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim ErrText As String = ""
        Dim s1 As Integer = 0
        Dim s2 As Integer
        Dim Colon As Integer
        Dim NetLine As String = ""
        Dim NetLineNo As Integer = 0
        Dim FirstPin As Boolean = False
        Dim PinCtr As Integer = 0
        Dim s As String
        DBA.SubInFileFormat = "Name"
        Do While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then
            ElseIf UCase(tl) = "NET LIST" Then
            ElseIf UCase(tl) = "/END." Then
                Exit Do
            Else
                tl = tl.Replace(" ", "")
                s1 = WTF.SplitString(tl, vbTab)
                If WTF.Aray(0) <> "" Then
                    ' A net with exactly one pin row gets an SNN entry when the next net starts.
                    If PinCtr = 1 Then DBA.AddToET("SNN", NetLineNo, True, "N", NetLine, "", ErrText, "I")
                    PinCtr = 0
                    FirstPin = True
                    NetName = WTF.Aray(0)
                    NetLine = tl
                    NetLineNo = LineNo
                    Colon = InStr(NetName, ":")
                    ' Number rows such as "N:12" are split at the colon into Component and Net. A
                    ' numeric net such as 12, or a bare name such as 7, becomes NET12 or NET7,
                    ' while GND stays as it is.
                    If Colon > 0 Then
                        DBA.SubInFileFormat = "Number"
                        WTF.GetSplitVals(WTF.Aray(0), Component, Net, ":")
                    Else
                        Net = WTF.Aray(0)
                    End If
                    If IsNumeric(Net) Then Net = "NET" & Net
                End If
                ' And binds tighter than Or, so this matches a row holding only a net name, or a
                ' component and pin row whose component is #0 or empty.
                If s1 = 1 And WTF.Aray(0) <> "" Or s1 = 2 And (WTF.Aray(1) = "#0" Or WTF.Aray(1) = "") Then
                    ' With DDEN set, empty nets are dropped without any entry.
                    If DBA.DDEN Then
                    Else
                        DBA.AddEmptyNet(Net, LineNo, tl, ErrText)
                    End If
                Else
                    ' Sized to three so the component and pin reads have slots on two-field rows.
                    s1 = WTF.RedimIt(WTF.Aray, 3)
                    Comp = WTF.Aray(1)
                    Pin = Trim(WTF.Aray(2))
                    ' LineNo and NetLineNo let AddNet report both the pin row and the row that
                    ' named its net.
                    DBA.AddNet(Net, Comp, Pin, LineNo, NetLineNo, tl, NetLine, FirstPin, ErrText)
                    ' FirstPin is True only for the first pin row after a header, so AddNet can
                    ' tell it apart from continuation rows.
                    FirstPin = False
                    PinCtr = PinCtr + 1
                End If
            End If
        Loop
        ' This checks the last net when the file ends or the /END. marker is read.
        If PinCtr = 1 Then DBA.AddToET("SNN", NetLineNo, True, "N", NetLine, "", ErrText, "I")
        NetErrors = NetErrors & ErrText
        Return WTF.ToBool(ErrText)
    End Function
End Class
