''' <summary>
''' Writes and reads a plain-text wire list in which each net line holds the net name, two spaces,
''' then space-separated component-pin nodes joined by hyphens. SetDB and SetWTF must be called
''' before any other method, since all of them work through the DBA and WTF objects. Saving walks a
''' net array (DBA.SortedNets when DBA.DSO is set, otherwise DBA.Nets) and writes one line for each
''' run of consecutive entries sharing a net name. Loading first scans the whole file with
''' GetFileType, which sets the shared needs field and the punctuation error. Only if that scan
''' passes does ReadNets feed each node to DBA.AddNet. Errors collect in strings passed by reference
''' and go to DBA.SaveEnd or DBA.LoadEnd.
''' </summary>
Public Class gEDAF

    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays
    Private needs As String = "-"

    Public Sub New()
    End Sub

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim Line As String = ""
        Dim LineNo As Integer
        Dim ok As Boolean = False
        LineNo = 1
        Dim obw As New IO.StreamWriter(filn)

        If DBA.DSO Then
            ok = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            ok = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If

        obw.Close()
        obw.Dispose()

        DBA.SaveEnd(True, "", "", True, "", "", ok, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    Private Function WriteNets(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, _
                               ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim Pin As String
        Dim n As Integer
        Dim err As String
        Dim first As Boolean
        Dim NetNo As String
        Dim Line As String = ""
        Dim NetName As String = ""
        Pin = ""
        first = True
        Dim i As Integer
        NetNo = ""
        Pin = ""
        err = ""
        n = 0
        i = 0
        For i = 0 To UBound(ARAN) - 1
            Pin = DBA.GetPin(i, ARAN)
            If NetName <> ARAN(i).Net Then
                NetName = ARAN(i).Net
                ' When DBA.DDEN is set, an empty net raises no error entry and its first entry is
                ' not added to any line.
                If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) Then
                    If DBA.DDEN Then Continue For
                    ' Later nets report LineNo + 1 because the previous net's line is still
                    ' pending and is only written below.
                    If first Then
                        DBA.AddToET("EN", LineNo, True, "N", "", NetName, err, "I")
                    Else : DBA.AddToET("EN", LineNo + 1, True, "N", "", NetName, err, "I")
                    End If
                End If
                n = 0
                ' Flushes the previous net's line with a trailing space before a new net starts.
                If Line <> "" Then Line &= " " : WTF.WriteLine(obw, LineNo, Line)

                first = False
                ' The two spaces after the name are the separator that GetFileType and ReadNets
                ' split on. Example: net GND with U1-7 and C3-2 becomes " GND   U1-7 C3-2 ".
                Line = " " & NetName & "  "
            End If
            ' An entry with neither component nor pin adds only a space, so it leaves no node
            ' text.
            If ARAN(i).Component = "" And Pin = "" Then
                Line &= " "
            Else
                Line &= " " & ARAN(i).Component & "-" & Pin
            End If
        Next
        If Line <> "" Then Line &= " " : WTF.WriteLine(obw, LineNo, Line)
        NetErrors &= err
        Return WTF.ToBool(err)
    End Function


    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        ' A missing file returns at once, without calling LoadEnd.
        If Not System.IO.File.Exists(filn) Then Exit Sub
        Dim StandardOK As Boolean = False
        Dim err As String = ""
        Dim DataType As String
        Dim LineNo As Integer = 0
        Dim ok As Boolean = False
        Dim filr As New IO.StreamReader(filn)

        DataType = GetFileType(filn, LineNo)
        ' The file is rejected when no line looked standard, or when NeedsPunctuation left needs
        ' as anything other than an empty string.
        If DataType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", err, needs, HeaderErrors, "C")
        Else
            ' The error is reported at the line where GetFileType first found punctuation. GoTo
            ' skips reading, but the reader is still closed and LoadEnd still runs.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", err, DBA.PunctuationErr, HeaderErrors, "C")
                GoTo TheEnd
            End If

            ' GetFileType advanced LineNo across the whole file, so it is reset before the real
            ' read.
            LineNo = 0

            ok = ReadNets(filr, NetErrors, LineNo)

        End If
TheEnd:
        filr.Close()
        filr.Dispose()

        DBA.LoadEnd(True, "", "", True, "", "", True, "", "", ok, NetHdr, NetErrors, _
                    True, "", "", 0, "", 0, _
                    "", WireListFile, filn, True)

    End Sub


    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim Line As String = ""
        Dim StandardOK As Boolean = False
        Dim n As Integer
        Dim ln_Error As Integer = 0
        Dim PunError As String = ""

        Dim DoubleSpace As Boolean = False
        Dim filr As New IO.StreamReader(filn)

        needs = "-"
        While filr.Peek() <> -1
            Line = UCase(WTF.ReadLine(filr, ln, False, False))
            If Line.Contains("  ") Then DoubleSpace = True
            n = WTF.SplitString(Line, " ")
            ' A line of n fields qualifies only when it has exactly n - 1 hyphens, which is one
            ' per node after the net name, and no spaced hyphen.
            If n > 1 And Line.Split(WTF.Hyphen).Length - 1 = n - 1 And Not Line.Contains(" - ") Then StandardOK = True
            ' Only the first offending line is recorded, but later lines are still scanned so that
            ' needs is updated for every line.
            If ln_Error = 0 And DBA.HasPuncuation(Line, "({[""'=,:;$#*|!^") Then
                ln_Error = ln
                PunError = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(Line, needs)
        End While

        Dim FileType As String = ""

        ' A file counts as Standard only if some line passed the node test and some line contained
        ' a double space.
        If StandardOK And DoubleSpace Then FileType = "Standard"

        If ln_Error <> 0 Then
            ln = ln_Error
            DBA.PunctuationErr = PunError
        End If

        filr.Close()
        filr.Dispose()

        GetFileType = FileType
    End Function

    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer) As Boolean
        Dim err As String = ""
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim m As Integer
        Dim i As Integer
        Dim NetName As String = ""
        Dim Post As String = ""
        Dim first As Boolean = False
        Dim PostLine As Integer = 0
        Dim Part1 As String = ""
        Dim Part2 As String = ""
        Dim tl As String
        Dim splits As Integer = 0


        While obr.Peek() <> -1

            tl = WTF.ReadLine(obr, LineNo, True, False)

            If tl = "" Then Continue While

            ' A double space marks a header line: Part1 is the net name and Part2 holds the nodes
            ' on the same line.
            If WTF.GetSplitVals(tl, Part1, Part2, "  ") Then ' SF20 - C1 C2 C3
                ' If the previous net ended up with exactly one node, it is logged at that net's
                ' header line.
                If splits = 1 Then DBA.AddToET("SNN", PostLine, True, "N", Post, "", err, "I")
                NetName = Part1

                Post = tl
                PostLine = LineNo
                first = True
                splits = 0
            Else
                ' A line without a double space is read as continuation nodes of the current net
                ' when it contains a hyphen. Otherwise it is read as a bare name, which is
                ' recorded as an empty net.
                If Part2 = "" Then
                    If InStr(Part1, "-") > 0 Then
                        Part2 = Part1
                    Else
                        DBA.AddEmptyNet(Part1, LineNo, tl, err)
                        Continue While
                    End If
                Else
                    Part2 = Part1
                End If
            End If
            m = WTF.SplitString(Part2, " ")
            For i = 0 To m - 1
                ' A node with no hyphen is flagged but is still passed to AddNet.
                If WTF.GetSplitVals(WTF.Aray(i), Comp, Pin, "-") = False Then DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(i), "-", err, "E")
                ' first is true only for the first node after a header.
                DBA.AddNet(NetName, Comp, Pin, LineNo, LineNo, WTF.Aray(i), tl, first, err)
                first = False
                splits += 1
            Next
        End While
        ' The same single-node check is applied to the last net in the file.
        If splits = 1 Then DBA.AddToET("SNN", PostLine, True, "N", Post, "", err, "I")

        NetErrors &= err
        Return WTF.ToBool(err)
    End Function

End Class
