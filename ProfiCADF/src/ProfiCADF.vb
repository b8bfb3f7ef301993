''' <summary>
''' ProfiCAD net list (.sxe), an XML file written one element a line:
''' &lt;netlist program="ProfiCAD"&gt;, then for each net &lt;net name=".."&gt; with one
''' &lt;node ref=".." pin=".."/&gt; a node and &lt;/net&gt;, and &lt;/netlist&gt; last. A net with
''' no nodes is written as &lt;net name=".."/&gt;. Names are XML escaped. Nets only.
''' </summary>
Public Class ProfiCADF

    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ' Characters the file must hold. GetFileType strikes out each one it finds.
    Private needs As String = ""

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Private Function Esc(ByVal s As String) As String
        Return System.Security.SecurityElement.Escape(s)
    End Function

    ' The value of attribute Name in an element line, unescaped, or "" when it is missing.
    Private Function Attr(ByVal tl As String, ByVal Name As String) As String
        Dim i As Integer = InStr(tl, " " & Name & "=""")
        If i = 0 Then Return ""
        i += Len(Name) + 3
        Dim j As Integer = InStr(i, tl, """")
        If j = 0 Then Return ""
        Return System.Net.WebUtility.HtmlDecode(Mid(tl, i, j - i))
    End Function

    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim Nts() As DBArrays.DBArrays.Net
        Dim LineNo As Integer = 1
        Dim tl As String
        Dim Errs As String = ""
        Dim Pin As String
        Dim Open As Boolean = False
        If DBA.DSO Then Nts = DBA.SortedNets Else Nts = DBA.Nets
        Dim obw As New IO.StreamWriter(filn)
        WTF.WriteLine(obw, LineNo, "<?xml version=""1.0"" encoding=""UTF-8""?>")
        WTF.WriteLine(obw, LineNo, "<netlist program=""ProfiCAD"" design=""" & Esc(ProjectName) & """>")
        For i As Integer = 0 To UBound(Nts) - 1
            Pin = DBA.GetPin(i, Nts)
            ' Entries of one net must sit together: a new net element starts when the name changes.
            If i = 0 OrElse Nts(i).Net <> Nts(i - 1).Net Then
                If Open Then WTF.WriteLine(obw, LineNo, "  </net>")
                Open = False
                If DBA.IsEmptyNet(Nts(i).Component, Pin, i, Nts) Then
                    If DBA.DDEN Then Continue For
                    DBA.AddToET("EN", LineNo, True, "N", "", Nts(i).Net, Errs, "I")
                    WTF.WriteLine(obw, LineNo, "  <net name=""" & Esc(Nts(i).Net) & """/>")
                    Continue For
                End If
                WTF.WriteLine(obw, LineNo, "  <net name=""" & Esc(Nts(i).Net) & """>")
                Open = True
            End If
            tl = "    <node ref=""" & Esc(Nts(i).Component) & """ pin=""" & Esc(Pin) & """/>"
            DBA.CheckCP(Nts(i).Component, Pin, i, LineNo, tl, Errs, Nts)
            WTF.WriteLine(obw, LineNo, tl)
        Next
        If Open Then WTF.WriteLine(obw, LineNo, "  </net>")
        WTF.WriteLine(obw, LineNo, "</netlist>")
        obw.Close()
        obw.Dispose()
        NetErrors = NetErrors & Errs
        DBA.SaveEnd(True, "", "", True, "", "", WTF.ToBool(Errs), NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        If Not IO.File.Exists(filn) Then Exit Sub
        Dim LineNo As Integer = 0
        Dim HasNets As Boolean = False
        Dim FT As String = GetFileType(filn, LineNo)
        If FT = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", "", needs, HeaderErrors, "C")
        Else
            Dim obr As New IO.StreamReader(filn)
            HasNets = ReadNets(obr, NetErrors)
            obr.Close()
            obr.Dispose()
        End If
        DBA.LoadEnd(True, Header, HeaderErrors, True, "", "", True, "", "", HasNets, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' "Standard" when a netlist element of ProfiCAD holds a net and a node element. Names are
    ''' escaped, so no punctuation is refused and DBA.PunctuationErr is cleared.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String
        Dim Title As Boolean = False
        Dim HasNet As Boolean = False
        Dim HasNode As Boolean = False
        needs = "<>=/"""
        Dim obr As New IO.StreamReader(filn)
        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, ln, True, False)
            If tl = "" Then Continue While
            needs = DBA.NeedsPunctuation(tl, needs)
            ' XML names are case sensitive, so the elements are matched as written.
            If tl.StartsWith("<netlist ") And Attr(tl, "program") = "ProfiCAD" Then Title = True
            If tl.StartsWith("<net ") Then HasNet = True
            If tl.StartsWith("<node ") Then HasNode = True
        End While
        obr.Close()
        obr.Dispose()
        DBA.PunctuationErr = ""
        If Title And HasNet And HasNode Then Return "Standard"
        Return ""
    End Function

    ''' <summary>
    ''' Node elements outside a net element are logged and dropped. A net with no nodes is added
    ''' as an empty net and one with a single node is logged as a single node net.
    ''' </summary>
    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String) As Boolean
        Dim Errs As String = ""
        Dim LineNo As Integer = 0
        Dim tl As String
        Dim Net As String = ""
        Dim NetLine As String = ""
        Dim NetLn As Integer = 0
        Dim Nodes As Integer = -1
        Dim NewNet As Boolean = False
        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            Select Case True
                Case tl.StartsWith("<net ")
                    If Nodes >= 0 Then DBA.AddToET("IBM", LineNo, True, "N", tl, "</net>", Errs, "E")
                    EndNet(Net, NetLn, NetLine, Nodes, Errs)
                    Net = Attr(tl, "name")
                    NetLine = tl
                    NetLn = LineNo
                    NewNet = True
                    Nodes = 0
                    ' A self-closed net element has no nodes.
                    If tl.EndsWith("/>") Then
                        EndNet(Net, NetLn, NetLine, Nodes, Errs)
                        Nodes = -1
                    End If
                Case tl.StartsWith("<node ")
                    If Nodes < 0 Then
                        DBA.AddToET("IMM", LineNo, True, "N", tl, "<net", Errs, "E")
                    Else
                        DBA.AddNet(Net, Attr(tl, "ref"), Attr(tl, "pin"), LineNo, NetLn, tl, NetLine, NewNet, Errs)
                        Nodes += 1
                    End If
                Case tl = "</net>"
                    EndNet(Net, NetLn, NetLine, Nodes, Errs)
                    Nodes = -1
            End Select
        End While
        EndNet(Net, NetLn, NetLine, Nodes, Errs)
        NetErrors = NetErrors & Errs
        Return WTF.ToBool(Errs)
    End Function

    Private Sub EndNet(ByVal Net As String, ByVal NetLn As Integer, ByVal NetLine As String, ByVal Nodes As Integer, ByRef Errs As String)
        If Nodes = 0 Then DBA.AddEmptyNet(Net, NetLn, NetLine, Errs)
        If Nodes = 1 Then DBA.AddToET("SNN", NetLn, True, "N", NetLine, "", Errs, "I")
    End Sub

End Class
