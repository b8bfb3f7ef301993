' Writes and reads a text wire list made of a fixed header, a net section whose lines read "\net\
' \comp\-\pin\ …", and a "%Part" section whose lines read "\part\ \comp\ …". Lines longer than
' seven entries continue on lines that start with "* ". SaveWireList writes the header, then the
' nets, then the parts. LoadWireList first checks the whole file with GetFileType, then reads the
' parts, rewinds, and reads the header and nets. DBA stores the data and collects the error text,
' and WTF does the line I/O and token splitting, so SetDB and SetWTF must be called before either
' path runs.
Imports System.IO

Public Class XpeditionF
    ''' <summary>
    ''' Every read, write, token split and ToBool call goes through this helper, and through DBA
    ''' below, so both must be set first.
    ''' </summary>
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Holds the punctuation characters a valid file must contain. GetFileType resets it and passes
    ''' it through DBA.NeedsPunctuation for each nonblank line, and LoadWireList rejects the file if
    ''' anything is left.
    ''' </summary>
    Private needs As String = ";%=\-"
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' Writes the header, nets and parts in that fixed order, with LineNo passed by reference
    ''' through every writer so error entries can cite output lines. SaveEnd is called only after
    ''' the writer is closed and gets both section results.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim OBW As StreamWriter
        Dim LineNo As Integer, GoodSave As Boolean, Errors As String = "", PartWired As Boolean
        LineNo = 1 : PartWired = False : GoodSave = False
        OBW = New StreamWriter(filn)
        WriteHeader(OBW, LineNo)
        ' DBA.DSO chooses whether nets are written from SortedNets or from Nets in their stored
        ' order.
        If DBA.DSO = True Then
            GoodSave = WriteNets(OBW, LineNo, NetErrors, DBA.SortedNets)
        Else
            GoodSave = WriteNets(OBW, LineNo, NetErrors, DBA.Nets)
        End If
        PartWired = WriteParts(OBW, LineNo, PartErrors)

        OBW.Close() : OBW.Dispose() : OBW = Nothing
        DBA.SaveEnd(PartWired, PartHdr, PartErrors, True, "", "", GoodSave, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Writes the four fixed header lines that ReadHeader later checks for: the version line,
    ''' "%net", "%Prior=" and "%page=".
    ''' </summary>
    Private Sub WriteHeader(ByVal obw As StreamWriter, ByRef LineNo As Integer)
        Dim tl As String = ""
        tl = ";; V4.1.0"
        WTF.WriteLine(OBW, LineNo, tl)
        tl = "%net"
        WTF.WriteLine(OBW, LineNo, tl)
        tl = "%Prior=1"
        WTF.WriteLine(OBW, LineNo, tl)
        tl = "%page=0001"
        WTF.WriteLine(OBW, LineNo, tl)
    End Sub
    ''' <summary>
    ''' Groups consecutive entries that share a net name onto one output line. It appends errors
    ''' from DBA.AddToET and DBA.CheckCP to NetErrors and returns WTF.ToBool of those errors.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim tl As String = "", NN As String = ""
        Dim pn As String = "", NL As Integer = 0
        Dim ind As Integer = 0, errs As String = ""
        Dim FirstToWire As Boolean = True
        ' The loop stops one short of UBound, so ARAN(Zn + 1) in the line-wrap test below stays in
        ' range.
        For Zn As Integer = 0 To UBound(ARAN) - 1
            pn = DBA.GetPin(Zn, ARAN)
            If NN <> ARAN(Zn).Net Then
                ' Ind is the width of the "\name\ " prefix. For net "GND" that is 3 + 3 = 6, so
                ' continuation lines start with 6 spaces and then "* ".
                NN = ARAN(Zn).Net : Ind = Len(NN) + 3 : NL = 0
                If DBA.IsEmptyNet(ARAN(Zn).Component, pn, Zn, ARAN) = True Then
                    ' When DBA.DDEN is set, the net is skipped outright. The GoTo jumps past both
                    ' the flush of the previous line and the write of this entry.
                    If DBA.DDEN = True Then GoTo ned
                    ' Before the first entry nothing is pending, so the net lands on LineNo.
                    ' Later, the previous net's pending line is written first, so the reported
                    ' line is LineNo + 1.
                    If FirstToWire = True Then
                        DBA.AddToET("EN", LineNo, True, "N", "", NN, errs, "I")
                    Else
                        DBA.AddToET("EN", LineNo + 1, True, "N", "", NN, errs, "I")
                    End If
                End If
                ' Writes out the previous net's line, dropping the trailing separator space that
                ' each appended node leaves.
                If tl <> "" Then
                    If WTF.RightStr(tl, 1) = " " Then tl = WTF.LeftStr(tl, Len(tl) - 1)
                    WTF.WriteLine(OBW, LineNo, tl)
                End If
                tl = "\" & NN & "\ "
            End If

            ' An entry with no component and no pin replaces the line with the bare net name,
            ' which is how a net without nodes is written.
            If ARAN(Zn).Component = "" And pn = "" Then
                tl = "\" & NN & "\"
            Else
                Dim nod As String = "\" & ARAN(Zn).Component & "\-\" & pn & "\"
                tl &= nod & " "
                DBA.CheckCP(ARAN(Zn).Component, pn, Zn, LineNo, tl, errs, ARAN)
                NL = NL + 1
                ' Wraps after seven nodes, but only if the next entry belongs to the same net.
                ' This keeps a lone "* " line from being left with nothing after it.
                If NL = 7 And ARAN(Zn + 1).Net = ARAN(Zn).Net Then
                    WTF.WriteLine(OBW, LineNo, tl)
                    tl = Space(Ind) & "* "
                    NL = 0
                End If
            End If
ned:        FirstToWire = False
        Next Zn
        If tl <> "" Then
            If WTF.RightStr(tl, 1) = " " Then tl = WTF.LeftStr(tl, Len(tl) - 1)
            WTF.WriteLine(OBW, LineNo, tl)
        End If
        NetErrors &= errs
        Return WTF.ToBool(errs)
    End Function
    ''' <summary>
    ''' Works like WriteNets but over DBA.SortedParts, writing "\part\" followed by its component
    ''' names after a "%Part" line.
    ''' </summary>
    Private Function WriteParts(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String) As Boolean
        Dim errs As String = "", tl As String = "", fp As String = ""
        Dim ppn As String = "", pl As Integer = 0, Ind As Integer = 0
        Dim fpn As String = "", pn As String = ""
        tl = "%Part"
        WTF.WriteLine(OBW, LineNo, tl)
        tl = ""
        For Zn As Integer = 0 To UBound(DBA.SortedParts) - 1
            With DBA
                If .SortedParts(Zn).Part = "" Then
                    ' A blank part name falls back to the "Xpedition"/"Part" default from DBA, so
                    ' those components are still grouped under a name.
                    pn = DBA.GetDefault("Xpedition", "Part")
                Else
                    pn = .SortedParts(Zn).Part
                End If


                If ppn <> pn Then
                    ppn = pn : Ind = Len(ppn) + 3 : pl = 0
                    If tl <> "" Then
                        If WTF.RightStr(tl, 1) = " " Then tl = WTF.LeftStr(tl, Len(tl) - 1)
                        WTF.WriteLine(OBW, LineNo, tl)
                    End If
                    tl = "\" & ppn & "\ "
                    DBA.ChkOutVal("PRT", ppn, pn, LineNo, True, "C", tl, errs)
                End If
                fp = "\" & .SortedParts(Zn).Component & "\"
                tl &= fp & " "
                DBA.ChkOutVal("C", fp, LineNo, True, "C", tl, errs)
                pl = pl + 1
                ' This compares the raw Part fields rather than the defaulted name, so two
                ' adjacent blank parts count as the same part for wrapping.
                If pl = 7 And DBA.SortedParts(Zn + 1).Part = .SortedParts(Zn).Part Then
                    WTF.WriteLine(OBW, LineNo, tl)
                    tl = Space(Ind) & "* " : pl = 0
                End If
            End With
ned:    Next Zn
        If tl <> "" Then
            If WTF.RightStr(tl, 1) = " " Then tl = WTF.LeftStr(tl, Len(tl) - 1)
            WTF.WriteLine(OBW, LineNo, tl)
        End If
        PartErrors &= errs
        Return WTF.ToBool(errs)
    End Function
    ''' <summary>
    ''' The file is read in two passes over one reader: first it looks ahead to "%PART" and reads
    ''' the parts, then it rewinds to read the header and nets. All results go to DBA.LoadEnd.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHeader As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim GoodParts As Boolean = False
        Dim GoodHead As Boolean = False, ln As Integer = 0, GN As Boolean = False, GP As Boolean = False
        ' A missing file returns at once, without any error entry or LoadEnd call.
        If File.Exists(filn) = False Then Exit Sub
        Dim typed As String, Tl As String = "", finn As StreamReader
        finn = New StreamReader(filn)
        typed = GetFileType(filn, ln)
        ' GetFileType returns "" unless all four structure checks passed. Anything left in needs
        ' names expected punctuation that never appeared, and is reported with the IFFN entry.
        If typed = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", ln, True, "F", Tl, needs, HeaderErrors, "C")
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", ln, True, "F", Tl, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' The line counter is reset because GetFileType left it at the last line scanned
                ' or at the punctuation error line.
                ln = 0
                While finn.Peek <> -1
                    Tl = WTF.ReadLine(finn, ln, True, False) : If UCase(Tl) = "%PART" Then 'Part Definitions
                        ' If "%PART" never appears, GP stays False and the reader is at end of
                        ' file, which is why it is rewound next.
                        GP = ReadParts(finn, PartErrors, ln, Tl) : Exit While
                    End If
                End While
                WTF.ResetPeek(finn, ln)
                ' ReadHeader stops on the first net or "%PART" line and leaves it in Tl, and
                ' ReadNets starts from that held line. The two calls must therefore stay in this
                ' order with the same Tl.
                GoodHead = ReadHeader(finn, HeaderErrors, ln, Tl)
                GN = ReadNets(finn, NetErrors, ln, Tl)
            End If
        End If
        finn.Close() : finn.Dispose()
        DBA.LoadEnd(GoodHead, Header, HeaderErrors, GP, PartHeader, PartErrors, True, "", "", GN, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Scans the file, uppercased, on its own reader and returns "Standard" only when all four
    ''' flags are set: a "%NET" line, a well-formed net line after it, a "%PART" line, and a
    ''' well-formed part line after that.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String = "'", FVal As String = "", HFI As Boolean = False, EFH As Boolean = False
        Dim esnv As Boolean = False, EPH As Boolean = False, PErrLn As Integer = 0
        Dim ver As Integer = 0, PErrs As String = ""
        Dim reader As StreamReader = New StreamReader(filn)
        needs = ";%=\-"
        While Not reader.Peek() = -1
            ' ver is the space-separated token count of the line, and the tests below compare the
            ' backslash and hyphen counts against it.
            tl = UCase(WTF.ReadLine(reader, ln, False, False)) : If tl = "" Then Continue While Else ver = WTF.SplitString(tl, " ") : If WTF.Aray(0) = "%NET" Then HFI = True
            ' A net line with ver tokens needs 4·ver − 2 backslashes and ver − 1 hyphens. For
            ' example, "\N1\ \U1\-\1\ \U2\-\3\" has 3 tokens, 10 backslashes and 2 hyphens.
            If EFH = False And HFI = True And EPH = False Then If WTF.LeftStr(WTF.Aray(0), 1) = "\" And WTF.RightStr(WTF.Aray(0), 1) = "\" Then If tl.Split(WTF.BackSlash).Length - 1 = ver * 4 - 2 And tl.Split(WTF.Hyphen).Length - 1 = ver - 1 Then EFH = True
            If WTF.Aray(0) = "%PART" Then EPH = True
            ' A part line needs 2·ver backslashes. For example, "\P\ \U1\ \U2\" has 3 tokens and 6
            ' backslashes.
            If esnv = False And EPH = True Then If tl.Split(WTF.BackSlash).Length - 1 = ver * 2 Then esnv = True
            ' Only the first line with forbidden punctuation, once either section has been
            ' recognised, is recorded. Its line number replaces ln on return.
            If PErrLn = 0 Then If EFH Or esnv Then If DBA.HasPuncuation(tl, "({[""'=,:;#|!^") = True Then PErrLn = ln : PErrs = DBA.PunctuationErr
            needs = DBA.NeedsPunctuation(tl, needs)
        End While
        If HFI = True And EFH = True And EPH = True And esnv = True Then FVal = "Standard"
        If PErrLn <> 0 Then ln = PErrLn : DBA.PunctuationErr = PErrs
        reader.Close() : reader.Dispose() : reader = Nothing : Return FVal
    End Function
    Private Function ReadHeader(ByVal obr As StreamReader, ByRef HeaderErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean  ' This function reads the Header data from the file
        Dim errs As String = ""
        Dim SNV As Boolean = False, NV As Boolean = False, PV As Boolean = False, PGV As Boolean = False
        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While
            If UCase(tl) = "%PART" Then Exit While
            If WTF.LeftStr(tl, 1) = "\" Then Exit While
            If WTF.LeftStr(UCase(tl), 4) = ";; V" Then SNV = True
            If UCase(tl) = "%NET" Then NV = True
            If WTF.LeftStr(UCase(tl), 7) = "%PRIOR=" Then PV = True
            If WTF.LeftStr(UCase(tl), 6) = "%PAGE=" Then PGV = True
        End While
        If SNV = False Then DBA.AddToET("PM", 1, True, "H", tl, ";; V...", errs, "E")
        If NV = False Then DBA.AddToET("PM", 1, True, "H", tl, "%net", errs, "E")
        If PV = False Then DBA.AddToET("PM", 1, True, "H", tl, "%Prior=", errs, "E")
        If PGV = False Then DBA.AddToET("PM", 1, True, "H", tl, "%Page=", errs, "E")
        HeaderErrors &= errs
        Return WTF.ToBool(errs)
    End Function
    ''' <summary>
    ''' Each non-continuation line begins with a net name. The nodes that follow are split on "-"
    ''' into component and pin, and each part is checked for exactly two backslashes.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean  ' This function reads the netlist data from the file
        Dim errs As String = "", NetNm As String = "", FN As Boolean = True
        Dim CN As String = "", PL As Integer = 0, VS() As String = {"", "", ""}
        Dim RV As Integer = 0, snn As String = "", SNLine As Integer = 0, SNCount As Integer = 0, IsContinuation As Boolean = False
        While obr.Peek <> -1
            ' On the first pass the line already held in tl from ReadHeader is used instead of
            ' reading a new one.
            If FN = True Then FN = False Else tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While
            ' A continuation line keeps the current net name and treats every token as a node.
            If WTF.LeftStr(tl, 1) = "*" Then tl = WTF.TrimIt(tl, "*") : IsContinuation = True
            ' Any "%" line, normally "%Part", ends the net section.
            If WTF.LeftStr(tl, 1) = "%" Then Exit While
            RV = WTF.SplitString(tl, " ")
            If IsContinuation = True Then
                IsContinuation = False
            Else
                PL = WTF.Aray(0).Split(WTF.BackSlash).Length - 1
                NetNm = WTF.TrimIt(WTF.Aray(0), "\")
                If PL <> 2 Then DBA.AddToET("NETBM", LineNo, True, "N", NetNm, "\", errs, "E")
                ' Before starting a new net, it reports the previous net if exactly one node was
                ' counted for it, including nodes on continuation lines.
                If SNCount = 1 Then DBA.AddToET("SNN", SNLine, True, "N", snn, "", errs, "I")
                snn = tl : SNLine = LineNo : SNCount = 0 : PL = InStr(NetNm, "-")
                ' A first token that contains "-" is taken as a node, not a name, so the net name
                ' is left blank and the token stays in the list.
                If PL > 0 Then
                    NetNm = ""
                Else
                    For Zn As Integer = 0 To RV - 1
                        WTF.Aray(Zn) = WTF.Aray(Zn + 1)
                    Next Zn : RV = WTF.RedimIt(WTF.Aray, RV - 1)
                End If
            End If
            Select Case RV
                Case 0
                    DBA.AddEmptyNet(NetNm, SNLine, snn, errs)
                Case Else
                    Dim FPN As Boolean = True
                    For Zn As Integer = 0 To RV - 1
                        If WTF.GetSplitVals(WTF.Aray(Zn), VS(0), VS(1), "-") = False Then DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(Zn), "-", errs, "E")
                        PL = VS(0).Split(WTF.BackSlash).Length - 1
                        If PL <> 2 Then DBA.AddToET("CBM", LineNo, True, "N", VS(0), "\", errs, "E")
                        PL = VS(1).Split(WTF.BackSlash).Length - 1
                        If PL <> 2 Then DBA.AddToET("PINBM", LineNo, True, "N", VS(1), "\", errs, "E")
                        VS(0) = WTF.TrimIt(VS(0), "\") : VS(1) = WTF.TrimIt(VS(1), "\")
                        ' FPN is True only for the first node on each physical line, including
                        ' continuation lines.
                        DBA.AddNet(NetNm, VS(0), VS(1), LineNo, SNLine, WTF.Aray(Zn), snn, FPN, errs)
                        FPN = False : SNCount += 1
                    Next Zn
            End Select
nod:    End While
        ' The last net has no following net line to trigger its single-node check, so the check
        ' runs here.
        If SNCount = 1 Then DBA.AddToET("SNN", SNLine, True, "N", snn, "", errs, "I")
        NetErrors &= errs
        Return WTF.ToBool(errs)
    End Function
    ''' <summary>
    ''' Reads from just after "%PART" to end of file. It has no "%" stop, so this section is taken
    ''' as the last in the file.
    ''' </summary>
    Private Function ReadParts(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean  ' This function reads the partlist data from the file
        Dim PN As String = "", Comp As String = "", SlashCount As Integer = 0
        Dim errs As String = "", CPL As Integer = 0, FN As Boolean = True
        Dim sp As String = "", CP As Boolean = False, IsContinuation As Boolean = False
        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While
            ' A continuation line drops the "*" and is trimmed, so its tokens are all component
            ' names for the current part.
            If WTF.LeftStr(tl, 1) = "*" Then tl = Trim(WTF.RightStr(tl, Len(tl) - 1)) : IsContinuation = True
            CPL = WTF.SplitString(tl, " ")
            If IsContinuation = True Then
                IsContinuation = False
            Else
                PN = WTF.Aray(0)
                SlashCount = WTF.Aray(0).Split(WTF.BackSlash).Length - 1
                If SlashCount <> 2 Then DBA.AddToET("PRTBM", LineNo, True, "C", PN, "\", errs, "E")
                ' The part name is shifted out of the token list so that only component names
                ' remain for the loop below.
                PN = WTF.TrimIt(PN, "\") : For Zn As Integer = 0 To CPL - 1 : WTF.Aray(Zn) = WTF.Aray(Zn + 1) : Next Zn : CPL = WTF.RedimIt(WTF.Aray, CPL - 1)
            End If
            CP = True : For Zh As Integer = 0 To CPL - 1
                Comp = WTF.Aray(Zh) : SlashCount = Comp.Split(WTF.BackSlash).Length - 1 : If SlashCount <> 2 Then DBA.AddToET("CBM", LineNo, True, "C", Comp, "\", errs, "E")
                ' CP marks the first component on each line, as FPN does in ReadNets.
                Comp = WTF.TrimIt(Comp, "\") : DBA.AddComponent(Comp, CP, PN, False, "", False, "", False, "", LineNo, tl, True, errs)
                CP = False
            Next Zh
nod:    End While
        PartErrors &= errs
        Return WTF.ToBool(errs)
    End Function
End Class
