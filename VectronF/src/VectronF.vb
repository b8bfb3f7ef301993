''' <summary>
''' Reads and writes a plain-text netlist and parts list, working through a DBArrays store (DBA) and
''' a WTFunctions helper (WTF) that SetDB and SetWTF must supply before any other member runs, since
''' every method uses both. Saving picks either the sorted or the raw part or net arrays by DBA.DSO,
''' formats one line per part or per net, and hands the outcome to DBA.SaveEnd. Loading a wire list
''' first scans the file with GetFileType, and only if its shape and punctuation pass does ReadNets
''' feed each component and pin pair to DBA.AddNet. Errors are gathered as text and turned into a
''' Boolean result through WTF.ToBool before being passed on to DBA.LoadEnd or DBA.SaveEnd.
''' </summary>
Public Class VectronF
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    Private needs As String = "*"
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
    Public Sub SavePartsList(filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim obw As IO.StreamWriter
        Dim lob As Integer = 1
        Dim ErrLine As String = ""
        Dim rtf As Boolean = False

        obw = New System.IO.StreamWriter(filn)
        If DBA.DSO Then
            rtf = WriteParts(obw, lob, PartErrors, DBA.SortedParts)
        Else
            rtf = WriteParts(obw, lob, PartErrors, DBA.Parts)
        End If
        ' The writer is closed before SaveEnd, so the output file is complete when SaveEnd
        ' receives its name.
        obw.Close()
        obw.Dispose()

        ' Only the parts slots carry real values; the net slots get True and empty strings.
        DBA.SaveEnd(rtf, PartHdr, PartErrors, True, "", "", True, "", "", WireListFile, filn, True)
    End Sub
    Public Sub SaveWireList(filn As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim ErrLine As String = ""
        Dim rt As Boolean = False
        Dim lon As Integer = 1

        Dim obw As IO.StreamWriter
        obw = New System.IO.StreamWriter(filn)

        If DBA.DSO Then
            rt = WriteNets(obw, lon, NetErrors, DBA.SortedNets)
        Else
            rt = WriteNets(obw, lon, NetErrors, DBA.Nets)
        End If
        obw.Close()
        obw.Dispose()

        ' Mirror of SavePartsList: here the net slots carry the result, and the parts slots get
        ' neutral values.
        DBA.SaveEnd(True, "", "", True, "", "", rt, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    Private Function WriteParts(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim i As Integer
        Dim out As String = ""
        Dim ErrLine As String = ""
        Dim pk As String = ""
        Dim ln As Integer = 0
        'this is the array of Parts from the DBA
        'we do not get the component type from the edwin file.
        For i = 0 To UBound(ARAP) - 1
            If Len(ARAP(i).Component) > ln Then ln = Len(ARAP(i).Component)
        Next
        ln += 2
        ' The column width is the longest component name plus 2, but never less than 10: a longest
        ' name "U12" gives 5, which is raised to 10.
        If ln < 10 Then ln = 10
        For i = 0 To UBound(ARAP) - 1
            ' With DSO the package comes from the part record; otherwise XPkg is read as
            ' GetXrefFromEDWin leaves it.
            If DBA.DSO Then
                DBA.XPkg = ARAP(i).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If

            ' An empty package falls back to the "Vectron" "Pkg" default, and both the original
            ' and the chosen package go to ChkOutVal.
            If DBA.XPkg = "" Then
                pk = DBA.GetDefault("Vectron", "Pkg")
            Else
                pk = DBA.XPkg
            End If
            out = WTF.PadRight(ARAP(i).Component, ln) & pk
            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, False, "C", out, ErrLine)
            DBA.ChkOutVal("PKG", DBA.XPkg, pk, LineNo, False, "C", out, ErrLine)
            WTF.WriteLine(obw, LineNo, out)
        Next
        PartErrors &= ErrLine
        Return WTF.ToBool(ErrLine)
    End Function
    Private Function WriteNets(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim out As String = ""
        Dim XNet As String = ""
        Dim BlankNet As Boolean = True
        Dim pinfound As String = ""
        Dim ErrLine As String = ""
        Dim ln As Integer = 0
        Dim Hcnt As Boolean = False
        For i As Integer = 0 To UBound(ARAN) - 1
            If Len(ARAN(i).Net) > ln Then ln = Len(ARAN(i).Net)
        Next
        ln += 2
        ' The same width rule applies with a floor of 11; if the longest net name has 12
        ' characters, ln is 14 and "*GND" is padded to 14 before its first pair.
        If ln < 11 Then ln = 11
        For i As Integer = 0 To UBound(ARAN) - 1
            pinfound = DBA.GetPin(i, ARAN)

            ' Pairs are joined onto one line while the net name stays the same, so entries of one
            ' net must be adjacent or that net gets a second header line.
            If ARAN(i).Net <> XNet Then
                If out <> "" Then
                    WTF.WriteLine(obw, LineNo, out) : out = ""
                End If
                XNet = ARAN(i).Net

                If DBA.IsEmptyNet(ARAN(i).Component, pinfound, i, ARAN) Then ' If empty net.
                    ' If DDEN is set, out stays empty and the empty net is left out; otherwise it
                    ' is logged as "EN" and written as a bare "*NAME" line.
                    If Not DBA.DDEN Then  'DDEMPTYNET DEFINED    If empty net. 
                        DBA.AddToET("EN", LineNo, True, "N", "", XNet, ErrLine, "I")
                        out = "*" & XNet
                    End If
                    ' Skips ChkOutVal, since an empty net has no component or pin to check.
                    Continue For
                Else    'not empty net
                    out = WTF.PadRight("*" & XNet, ln) & " " & ARAN(i).Component & " " & pinfound
                End If
            Else
                out = out & " " & ARAN(i).Component & " " & pinfound
            End If
            DBA.ChkOutVal("C", ARAN(i).Component, LineNo, True, "N", out, ErrLine)
            DBA.ChkOutVal("PIN", pinfound, LineNo, True, "N", out, ErrLine)
        Next
        ' Flushes the last net, which no later change of name would write.
        If out <> "" Then WTF.WriteLine(obw, LineNo, out)
        NetErrors &= ErrLine
        Return WTF.ToBool(ErrLine)
    End Function
    Public Sub LoadPartList(ByVal filn As String, ByRef ProjectName As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef PartListFile As String)
        If Not IO.File.Exists(filn) Then
            Exit Sub
        End If
        Dim cumm As Boolean = False
        Dim obr As IO.StreamReader
        Dim rtf As Boolean = False
        Dim tl As String = ""
        Dim ln As Integer = 0
        Dim XNet As String = ""
        ' Clears the parts array so that AddComponent in ReadParts starts from an empty list.
        ReDim DBA.Parts(0)
        Dim Comp As String = ""
        Dim out As String = ""
        Dim ErrLine As String = ""
        obr = New IO.StreamReader(filn)
        rtf = ReadParts(obr, tl, ln, PartErrors, ProjectName)
        obr.Close()
        obr.Dispose()
        PartErrors &= ErrLine

        DBA.LoadEnd(True, "", "", rtf, PartHdr, PartErrors, True, "", "", True, "", "", True, "", "", 0, "()", 0, "", PartListFile, filn, False)
    End Sub
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef InputWireListPath As String, ByRef ProjectName As String)
        If Not IO.File.Exists(filn) Then
            Exit Sub
        End If
        Dim out As String = ""
        Dim ln As Integer = 0
        Dim XNet As String = ""
        Dim cumm As Boolean = False
        ' Clears the net array before the file is checked, so a rejected file leaves no nets.
        ReDim DBA.Nets(0)
        Dim obr As IO.StreamReader
        obr = New IO.StreamReader(filn)
        ' GetFileType opens its own reader, so obr is still at the start of the file when ReadNets
        ' uses it.
        Dim ftyp As String = GetFileType(filn, ln)
        ' needs is a class field that GetFileType resets to "*" and then passes through
        ' NeedsPunctuation.
        If ftyp = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", ln, True, "F", out, needs, HeaderErrors, "C")
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", ln, True, "F", out, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' Resets the line counter that GetFileType left at the last line read or at the
                ' first punctuation line.
                ln = 0
                cumm = ReadNets(obr, out, ln, XNet, ProjectName)
                ' ReadNets writes its errors into XNet through its NetErrors argument, and they
                ' are appended here.
                NetErrors &= XNet
            End If
        End If
        obr.Close()
        obr.Dispose()
        DBA.LoadEnd(True, "", "", True, "", "", True, "", "", cumm, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub
    Public Function GetFileType(filn As String, ByRef ln As Integer) As String
        Dim tl As String = ""
        Dim hcnt As Integer = 0
        Dim pn As Boolean = False
        Dim hash As Boolean = False
        Dim rs As String = ""
        Dim hn As Integer = 0
        Dim XNet As String = ""
        Dim ObR As IO.StreamReader
        ObR = New IO.StreamReader(filn)
        needs = "*"
        Do While (ObR.Peek <> -1)
            tl = UCase(WTF.ReadLine(ObR, ln, False, False))
            If tl = "" Then
                Continue Do
            End If
            hcnt = WTF.SplitString(tl, " ")
            ' A header candidate starts with "*" and has an odd token count, such as "*GND U1 1"
            ' with three tokens.
            If WTF.LeftStr(tl, 1) = "*" And WTF.isEven(hcnt) = False Then
                hash = True
            End If
            If hcnt > 2 Then
                ' A pair line has more than two tokens, a non-numeric token at position 1, a
                ' numeric one at position 2, and an odd count; both this and the header condition
                ' are needed for "Standard".
                If Not IsNumeric(WTF.Aray(1)) And IsNumeric(WTF.Aray(2)) And WTF.isEven(hcnt) = False Then
                    pn = True
                End If
            End If
            ' Only the first line with punctuation is recorded, because hn is nonzero afterwards.
            If hn = 0 And DBA.HasPuncuation(tl, "({[""'=,:;#|!^") Then
                hn = ln
                XNet = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(tl, needs)
        Loop
        If hash And pn Then
            rs = "Standard"
        End If
        ' Reports the first punctuation line through ln and restores the message captured for it.
        If hn <> 0 Then ln = hn : DBA.PunctuationErr = XNet
        ObR.Close()
        ObR.Dispose()
        Return rs
    End Function
    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef tl As String, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ProjectName As String) As Boolean
        Dim CurrentNet As String = ""
        Dim XNet As String = ""
        Dim Xtl As String = ""
        Dim ErrLine As String = ""
        Dim pin As String = ""
        Dim cmp As String = ""
        Dim tmppin As String = ""
        Dim ln As Integer = 1
        Dim Xln As String = ""
        Dim XCmp As String = ""
        Dim BlankNet As Boolean = False
        Dim CntPin As Integer = 0
        Dim cnt As Integer = 0
        Do While (obr.Peek <> -1)
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then
                Continue Do
            End If
            ' A "*" line starts a new net; the text after the name holds its first pairs, while
            ' lines without "*" continue the current net.
            If WTF.LeftStr(tl, 1) = "*" Then
                WTF.GetSplitVals(tl, CurrentNet, Xtl, " ")
                CurrentNet = WTF.TrimIt(CurrentNet, "*")
                ' A net that ended with exactly one pair is flagged "SNN" against its own header
                ' line (ln, Xln), not the current one.
                If CntPin = 1 Then
                    DBA.AddToET("SNN", ln, True, "N", Xln, "", ErrLine, "I")
                End If
                Xln = tl
                ln = LineNo
                BlankNet = True
                CntPin = 0
                Xtl = Trim(Xtl)
                If Xtl = "" Then
                    ' A header with nothing after the name is stored as an empty net, and CntPin
                    ' stays 0, so no "SNN" follows for it.
                    DBA.AddEmptyNet(CurrentNet, LineNo, tl, ErrLine)
                    Continue Do
                End If
            Else
                Xtl = tl
            End If
            cnt = WTF.SplitString(Xtl, " ", False, True, WTF.Aray)
            ' An odd token count means a component without a pin; the error is logged and the
            ' array is grown by one so the pair loop can still read index i+1.
            If Not WTF.isEven(cnt) Then
                DBA.AddToET("PCE", LineNo, True, "N", tl, "", ErrLine, "E")
                cnt = WTF.RedimIt(WTF.Aray, cnt + 1)
            End If
            For i As Integer = 0 To cnt - 1 Step 2
                cmp = WTF.Aray(i)
                pin = WTF.Aray(i + 1)
                DBA.AddNet(CurrentNet, cmp, pin, LineNo, ln, tl, Xln, BlankNet, ErrLine)
                ' BlankNet is true only for the first pair after a header.
                BlankNet = False
                CntPin += 1
            Next
        Loop
        ' Repeats the single-pair check for the last net, which no further header closes.
        If CntPin = 1 Then
            DBA.AddToET("SNN", ln, True, "N", Xln, "", ErrLine, "I")
        End If
        NetErrors &= ErrLine
        Return WTF.ToBool(ErrLine)
    End Function
    Private Function ReadParts(ByVal obr As IO.StreamReader, ByRef tl As String, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ProjectName As String) As Boolean
        Dim cmp As String = ""
        Dim Pkg As String = ""
        Dim XData As String = ""
        Dim ErrLine As String = ""
        Dim ln As Integer = 1
        Dim Xln As String = ""
        Dim cnt As Integer = 0
        Dim cumm As Boolean = False
        Do While (obr.Peek <> -1)
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then
                Continue Do
            End If
            ' The first token is the component and the rest of the line is the package.
            WTF.GetSplitVals(tl, cmp, Pkg, " ")
            DBA.AddComponent(cmp, False, "", True, Pkg, False, "", False, "", LineNo, tl, False, ErrLine)
        Loop
        PartErrors &= ErrLine
        Return WTF.ToBool(ErrLine)
    End Function
End Class
