''' <summary>
''' MM-2 / Colmo / ColmoNEO net list (.net): a title line "#MM-2 NETLIST", "#COLMO NETLIST" or
''' "#COLMONEO NETLIST" that names the sub-format, then each net as a "$NET name" line followed by
''' one node a line, and "$END" last. MM-2 writes a node as "Component-Pin", Colmo and ColmoNEO as
''' "Component.Pin". Nets only.
''' </summary>
Public Class MMF

    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ' Characters the file must hold. GetFileType strikes out each one it finds.
    Private needs As String = ""
    ' Characters a net, component or pin name may not hold.
    Private Const Bad As String = "(){}[]""',;:=#*|!^$"

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    ' The sub-format name as the output menu sets it and GetFileType returns it, from a title.
    Private Function SubFormat(ByVal Title As String) As String
        Select Case UCase(Title)
            Case "#MM-2 NETLIST" : Return "2"
            Case "#COLMO NETLIST" : Return "Colmo"
            Case "#COLMONEO NETLIST" : Return "ColmoNEO"
        End Select
        Return ""
    End Function

    Private Function Separator(ByVal SubFmt As String) As String
        If SubFmt = "2" Then Return "-"
        Return "."
    End Function

    ''' <summary>
    ''' DBA.SubOutFileFormat picks the sub-format; any name but "Colmo" or "ColmoNEO" writes MM-2.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim Nts() As DBArrays.DBArrays.Net
        Dim LineNo As Integer = 1
        Dim tl As String
        Dim Errs As String = ""
        Dim Pin As String
        Dim Title As String = "#MM-2 NETLIST"
        If DBA.SubOutFileFormat = "Colmo" Then Title = "#COLMO NETLIST"
        If DBA.SubOutFileFormat = "ColmoNEO" Then Title = "#COLMONEO NETLIST"
        Dim Sep As String = Separator(SubFormat(Title))
        If DBA.DSO Then Nts = DBA.SortedNets Else Nts = DBA.Nets
        Dim obw As New IO.StreamWriter(filn)
        WTF.WriteLine(obw, LineNo, Title)
        For i As Integer = 0 To UBound(Nts) - 1
            Pin = DBA.GetPin(i, Nts)
            ' Entries of one net must sit together: a new $NET line starts when the name changes.
            If i = 0 OrElse Nts(i).Net <> Nts(i - 1).Net Then
                If DBA.IsEmptyNet(Nts(i).Component, Pin, i, Nts) Then
                    If DBA.DDEN Then Continue For
                    DBA.AddToET("EN", LineNo, True, "N", "", Nts(i).Net, Errs, "I")
                    WTF.WriteLine(obw, LineNo, "$NET " & Nts(i).Net)
                    Continue For
                End If
                WTF.WriteLine(obw, LineNo, "$NET " & Nts(i).Net)
            End If
            tl = Nts(i).Component & Sep & Pin
            DBA.CheckCP(Nts(i).Component, Pin, i, LineNo, tl, Errs, Nts)
            WTF.WriteLine(obw, LineNo, tl)
        Next
        WTF.WriteLine(obw, LineNo, "$END")
        obw.Close()
        obw.Dispose()
        NetErrors = NetErrors & Errs
        DBA.SaveEnd(True, "", "", True, "", "", WTF.ToBool(Errs), NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        If Not IO.File.Exists(filn) Then Exit Sub
        Dim LineNo As Integer = 0
        Dim HasNets As Boolean = False
        Dim HasEnd As Boolean = False
        Dim FT As String = GetFileType(filn, LineNo)
        If FT = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", "", needs, HeaderErrors, "C")
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", LineNo, True, "F", "", DBA.PunctuationErr, HeaderErrors, "C")
        Else
            DBA.SubInFileFormat = FT
            Dim obr As New IO.StreamReader(filn)
            LineNo = 0
            HasNets = ReadNets(obr, NetErrors, LineNo, Separator(FT), HasEnd)
            obr.Close()
            obr.Dispose()
        End If
        If Not HasEnd Then DBA.AddToET("EOFM", LineNo, True, "E", "", "$END", EndErrors, "E")
        DBA.LoadEnd(True, Header, HeaderErrors, True, "", "", True, "", "", HasNets, NetHdr, NetErrors, HasEnd, EndHdr, EndErrors, 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Returns the sub-format named by the title when a $NET line and a node line follow it.
    ''' ln ends on the first line with a character from Bad, and DBA.PunctuationErr names it.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String
        Dim FT As String = ""
        Dim HasNet As Boolean = False
        Dim HasNode As Boolean = False
        Dim BadLn As Integer = 0
        Dim BadChr As String = ""
        needs = "#$"
        Dim obr As New IO.StreamReader(filn)
        While obr.Peek() <> -1
            tl = UCase(WTF.ReadLine(obr, ln, True, False))
            If tl = "" Then Continue While
            ' The title's own "-" does not count for the MM-2 node separator.
            If FT = "" And SubFormat(tl) <> "" Then
                FT = SubFormat(tl)
                needs = "$" & Separator(FT)
                Continue While
            End If
            needs = DBA.NeedsPunctuation(tl, needs)
            If WTF.LeftStr(tl, 5) = "$NET " Then
                HasNet = True
                tl = Mid(tl, 6)
            ElseIf tl = "$END" Then
                Continue While
            ElseIf HasNet AndAlso InStr(tl, Separator(FT)) > 1 Then
                HasNode = True
            End If
            If BadLn = 0 AndAlso DBA.HasPuncuation(tl, Bad) Then
                BadLn = ln
                BadChr = DBA.PunctuationErr
            End If
        End While
        obr.Close()
        obr.Dispose()
        ' Punctuation is reported only for a file of this format, so none is left over for the
        ' next reader that Detect asks.
        If Not (FT <> "" And HasNet And HasNode) Then DBA.PunctuationErr = "" : Return ""
        If BadLn <> 0 Then ln = BadLn
        DBA.PunctuationErr = BadChr
        Return FT
    End Function

    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByVal Sep As String, ByRef HasEnd As Boolean) As Boolean
        Dim Errs As String = ""
        Dim tl As String
        Dim Net As String = ""
        Dim NetLine As String = ""
        Dim NetLn As Integer = 0
        Dim Nodes As Integer = -1
        Dim NewNet As Boolean = False
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim Started As Boolean = False
        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While
            If Not Started Then
                Started = SubFormat(tl) <> ""
                Continue While
            End If
            If UCase(tl) = "$END" Then
                HasEnd = True
                Exit While
            End If
            If UCase(WTF.LeftStr(tl, 5)) = "$NET " Then
                EndNet(Net, NetLn, NetLine, Nodes, Errs)
                Net = Trim(Mid(tl, 6))
                NetLine = tl
                NetLn = LineNo
                Nodes = 0
                NewNet = True
            ElseIf Nodes < 0 Then
                DBA.AddToET("BLFMM", LineNo, True, "N", tl, "$NET", Errs, "E")
            Else
                If Not WTF.GetSplitVals(tl, Comp, Pin, Sep) Then DBA.AddToET("CMM", LineNo, True, "N", tl, Sep, Errs, "E")
                DBA.AddNet(Net, Comp, Pin, LineNo, NetLn, tl, NetLine, NewNet, Errs)
                Nodes += 1
            End If
        End While
        EndNet(Net, NetLn, NetLine, Nodes, Errs)
        NetErrors = NetErrors & Errs
        Return WTF.ToBool(Errs)
    End Function

    ''' <summary>
    ''' A net with no nodes is added as an empty net and one with a single node is logged.
    ''' </summary>
    Private Sub EndNet(ByVal Net As String, ByVal NetLn As Integer, ByVal NetLine As String, ByVal Nodes As Integer, ByRef Errs As String)
        If Nodes = 0 Then DBA.AddEmptyNet(Net, NetLn, NetLine, Errs)
        If Nodes = 1 Then DBA.AddToET("SNN", NetLn, True, "N", NetLine, "", Errs, "I")
    End Sub

End Class
