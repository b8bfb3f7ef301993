' Reads and writes a plain-text wire list made of a *TITLE line, a *PARTS section and a *NETS
' section. DBA holds the part and net tables, defaults and error lists, and WTF does all line
' input and output and token splitting; SetDB and SetWTF must be called before any save or load.
' Saving writes the title, then grouped part lines, then net lines. Loading first validates the
' whole file in GetFileType, then reads it again and hands each section to ReadComponents and
' ReadNets. Both directions finish through DBA.SaveEnd or DBA.LoadEnd with the error text gathered
' along the way.
Imports System.IO
Public Class GenericPCBF
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Punctuation still required. GetFileType resets it to "*-" and passes it through
    ''' DBA.NeedsPunctuation line by line, and LoadWireList rejects the file if anything is left in
    ''' it.
    ''' </summary>
    Private needs As String = "*-"


    ''' <summary>
    ''' SaveWireList and LoadWireList use DBA without a check, so this must be called first.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    ''' <summary>
    ''' Every read, write and split in this class goes through WTF, so this must also be called
    ''' first.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' Sections are written in a fixed order: the title carries the target file name without its
    ''' extension and today's date, then parts, then nets. n is the running output line number
    ''' shared by both writers, so reported errors refer to lines of the written file. Nets come
    ''' from DBA.SortedNets when DBA.DSO is True, otherwise from DBA.Nets. The writer is closed
    ''' before DBA.SaveEnd receives both error flags.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim L As String = ""
        Dim n As Integer = 1
        Dim EE As Boolean = False
        Dim EN As Boolean = False
        Dim obw As StreamWriter
        obw = New StreamWriter(filn)
        Dim DateTime As String = Format(Now(), "dddd, MMMM dd, yyyy ")
        L = "*TITLE " & Path.GetFileNameWithoutExtension(filn) & " generated on " & DateTime
        WTF.WriteLine(obw, n, L)
        EE = Me.WriteComponents(obw, n, PartErrors)
        If DBA.DSO = True Then
            EN = Me.WriteNets(obw, n, NetErrors, DBA.SortedNets)
        Else
            EN = Me.WriteNets(obw, n, NetErrors, DBA.Nets)
        End If
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(EE, PartHdr, PartErrors, True, "", "", EN, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Each net starts a line with its name padded to a common width, followed by COMPONENT-PIN
    ''' tokens. Entries of one net must be adjacent, because a new line starts whenever the name
    ''' changes. Only indices up to UBound - 1 are visited, so the last slot serves as the
    ''' look-ahead at ARAN(I + 1).
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim N As String = ""
        Dim PinsPerPrintLine As Integer = 0
        Dim T As String = ""
        Dim FN As Boolean = True
        Dim PN As String = ""
        Dim E As String = ""
        Dim PL As String = ""
        Dim CN As String = ""
        Dim NetLen As Integer = 0
        Dim PP As String
        For I As Integer = 0 To UBound(ARAN) - 1
            If Len(ARAN(I).Net) > NetLen Then NetLen = Len(ARAN(I).Net)
        Next
        ' Width is the longest net name, but at least 12, plus one column. A longest name of 5
        ' characters gives 13; one of 14 characters gives 15.
        If NetLen < 12 Then NetLen = 12
        NetLen = NetLen + 1
        PL = "*NETS"
        WTF.WriteLine(obw, LineNo, PL)
        PL = ""
        WTF.WriteLine(obw, LineNo, PL)
        For I As Integer = 0 To UBound(ARAN) - 1
            PP = DBA.GetPin(I, ARAN)
            If PN <> ARAN(I).Net Then
                PN = ARAN(I).Net
                PinsPerPrintLine = 0
                ' An empty net is skipped when DBA.DDEN is set, otherwise it is reported as EN.
                ' For any net after the first, the previous net's line is still pending, so the
                ' reported line is LineNo + 1.
                If DBA.IsEmptyNet(ARAN(I).Component, PP, I, ARAN) Then
                    If DBA.DDEN Then GoTo NextLoop
                    If FN Then
                        DBA.AddToET("EN", LineNo, True, "N", "", ARAN(I).Net, E, "I")
                    Else
                        DBA.AddToET("EN", LineNo + 1, True, "N", "", ARAN(I).Net, E, "I")
                    End If
                End If

                If FN = True Then
                    FN = False
                Else
                    WTF.WriteLine(obw, LineNo, PL)
                End If
                ' The name is padded with spaces and then cut to NetLen, so pin tokens start in
                ' the same column on every first line.
                PL = WTF.LeftStr(ARAN(I).Net & Space(NetLen), NetLen)
            End If

            N = ARAN(I).Component
            ' An entry with neither component nor pin adds only a space but still counts toward
            ' the 12 per line.
            If N = "" And PP = "" Then
                PL = PL & " "
            Else
                PL = PL & " " & N & "-" & PP
            End If

            ' Component and pin text are checked for output only on non-empty entries, and
            ' problems go into E with the current line number.
            If Not DBA.IsEmptyNet(N, PP, I, ARAN) Then
                DBA.ChkOutVal("C", ARAN(I).Component, LineNo, True, "N", PL, E)
                DBA.ChkOutVal("PIN", PP, LineNo, True, "N", PL, E)
            End If
            PinsPerPrintLine = PinsPerPrintLine + 1
            ' The 12th pin flushes the line only when more pins of the same net follow. A net of
            ' exactly 12 pins stays on one line, and one of 30 gives lines of 12, 12 and 6.
            ' Continuation lines begin with the next pin's leading space, which ReadNets reads as
            ' a continuation.
            If PinsPerPrintLine = 12 And ARAN(I + 1).Net = ARAN(I).Net Then
                If ARAN(I + 1).Net = PN Then
                    WTF.WriteLine(obw, LineNo, PL)
                    PL = ""
                    PinsPerPrintLine = 0
                End If
            End If
NextLoop:
        Next
        ' The loop always leaves the last net's line pending.
        WTF.WriteLine(obw, LineNo, PL)
        NetErrors = NetErrors & E
        Return WTF.ToBool(E)
    End Function
    ''' <summary>
    ''' Writes *PARTS and a blank line, then one line per run of adjacent SortedParts entries
    ''' sharing Part, Package, Value and CompType, and ends with a blank line. Each line is those
    ''' fields followed by every component in the run. For example, R1 and R2 both with RES, 0805
    ''' and 10K give RES 0805 10K R1 R2. Like WriteNets, it visits indices only up to UBound - 1.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String) As Boolean
        Dim OutLine As String = ""
        Dim PP As String = ""
        Dim PK As String = ""
        Dim RF As String
        Dim SP As Boolean = True
        Dim E As String = ""
        Dim CompCount As Integer = 0
        Dim CP As String = ""
        Dim dflt1 As String = ""
        Dim dflt2 As String = ""
        Dim val As String = ""
        OutLine = "*PARTS"
        WTF.WriteLine(obw, LineNo, OutLine)
        OutLine = ""
        WTF.WriteLine(obw, LineNo, OutLine)

        For I As Integer = 0 To UBound(DBA.SortedParts) - 1
            With DBA
                ' Comparison is against the raw fields of the previous group's head, so any
                ' difference, including in the unprinted CompType, starts a new line.
                If PP <> .SortedParts(I).Part Or PK <> .SortedParts(I).Package Or val <> .SortedParts(I).Value Or CP <> .SortedParts(I).CompType Then
                    If .SortedParts(I).Part = "" Then
                        dflt1 = DBA.GetDefault("GenericPCB", "Part")
                    Else
                        dflt1 = .SortedParts(I).Part
                    End If
                    If .SortedParts(I).Package = "" Then
                        dflt2 = DBA.GetDefault("GenericPCB", "Pkg")
                    Else
                        dflt2 = .SortedParts(I).Package
                    End If
                    If .SortedParts(I).Value = "" Then
                        val = DBA.GetDefault("GenericPCB", "Val")
                    Else
                        val = .SortedParts(I).Value
                    End If
                    CompCount = 0
                    ' The first group has no pending line; each later group flushes the previous
                    ' group's line first.
                    If SP = True Then
                        SP = False
                    Else
                        WTF.WriteLine(obw, LineNo, OutLine)
                    End If

                    ' Defaults from DBA.GetDefault are printed only when both Part and Package are
                    ' empty, and then the value default is used too. Otherwise the raw fields are
                    ' printed, even an empty one.
                    If .SortedParts(I).Part = "" And .SortedParts(I).Package = "" Then
                        OutLine = dflt1 & " " & dflt2 & " " & val & " " & .SortedParts(I).Component
                    Else
                        OutLine = .SortedParts(I).Part & " " & .SortedParts(I).Package & " " & .SortedParts(I).Value & " " & .SortedParts(I).Component
                    End If
                    PP = .SortedParts(I).Part
                    PK = .SortedParts(I).Package
                    ' val is reset to the raw Value so the next comparison does not see a
                    ' substituted default.
                    val = .SortedParts(I).Value
                    CP = .SortedParts(I).CompType
                Else
                    CompCount = CompCount + 1
                    OutLine = OutLine & " " & .SortedParts(I).Component
                End If
                If .SortedParts(I).Part = "" And .SortedParts(I).Package = "" And CompCount = 1 Then
                    DBA.ChkOutVal("PRT", .SortedParts(I).Part, dflt1, LineNo, True, "C", OutLine, E)
                    DBA.ChkOutVal("PKG", .SortedParts(I).Package, dflt2, LineNo, True, "C", OutLine, E)
                End If
            End With
        Next
        WTF.WriteLine(obw, LineNo, OutLine)
        OutLine = ""
        WTF.WriteLine(obw, LineNo, OutLine)
        PartErrors = PartErrors & E
        Return WTF.ToBool(E)
    End Function
    ''' <summary>
    ''' Does nothing, not even LoadEnd, when the file is missing. GetFileType reads the file on its
    ''' own and sets needs, DBA.PunctuationErr and r. Only a Standard file with nothing left in
    ''' needs and no punctuation error is read section by section; any rejection goes into
    ''' HeaderErrors.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        If Not System.IO.File.Exists(filn) Then
            Exit Sub
        End If

        Dim E As Boolean = False
        Dim T As String = ""
        Dim r As Integer = 0
        Dim FT As String
        Dim TP As Boolean = False
        Dim SP As Boolean = False
        Dim SN As Boolean = False
        Dim obr As StreamReader
        obr = New StreamReader(filn)
        FT = GetFileType(filn, r)
        If FT = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", r, True, "F", T, needs, HeaderErrors, "C")
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", r, True, "F", T, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' r restarts at 0 because GetFileType left it at the last or the offending line.
                r = 0
                While obr.Peek <> -1
                    T = WTF.ReadLine(obr, r, False, False)
                    If WTF.LeftStr(UCase(T), 6) = "*TITLE" Then
                        TP = True
                    End If
                    If UCase(T) = "*PARTS" Then
                        ' ReadComponents stops on the *NETS line and returns it in T, so the test
                        ' below fires in the same pass and ReadNets continues from the next line.
                        SP = ReadComponents(obr, PartErrors, r, T)
                    End If
                    If UCase(T) = "*NETS" Then
                        SN = ReadNets(obr, NetErrors, r, T)
                    End If
                End While
            End If
        End If
        obr.Close()
        obr.Dispose()
        DBA.LoadEnd(TP, Header, HeaderErrors, SP, PartHdr, PartErrors, True, "", "", SN, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Returns "Standard" only if *TITLE, *PARTS and *NETS lines were seen and a net line passed
    ''' the test below; otherwise it returns an empty string. From the first section header on, each
    ''' line is checked for forbidden punctuation and fed to DBA.NeedsPunctuation. ln ends at the
    ''' last line read, or at the first punctuation hit when there was one.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim ft As String = ""
        Dim Max As Integer
        Dim L As String = ""
        Dim HT As Boolean = False

        Dim PP As Boolean = False
        Dim PN As Boolean = False
        Dim NH As Boolean = False
        Dim n As Integer = 0
        Dim er As Single = 0
        Dim err As String = ""

        Dim obr As StreamReader
        obr = New StreamReader(filn)
        needs = "*-"
        While obr.Peek <> -1
            L = UCase(WTF.ReadLine(obr, ln, False, False))
            If L = "" Then GoTo nxtline
            Max = WTF.SplitString(L, " ", False, False, WTF.Aray)
            Select Case WTF.Aray(0)
                Case "*TITLE"
                    HT = True
                Case "*PARTS"
                    PP = True
                Case "*NETS"
                    PN = True
            End Select
            ' The test looks at lines from *NETS on: a line passes when its number of WTF.Hyphen
            ' occurrences equals the number of space-separated tokens after the first.
            If PN And Not NH Then
                If UBound(L.Split(WTF.Hyphen)) = Max - 1 Then
                    NH = True
                End If
            End If
            If PP = True Or PN = True Then
                ' er stays 0 until the first hit, so only the earliest offending line is kept. Its
                ' message is saved here and put back into DBA.PunctuationErr after the scan.
                If er = 0 And DBA.HasPuncuation(L, "({[""'=:;#|!^") = True Then
                    er = ln
                    err = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(L, needs)
            End If
nxtline:
        End While

        If HT = True And PP = True And PN = True And NH = True Then
            ft = "Standard"
        End If

        If er <> 0 Then
            ln = er
            DBA.PunctuationErr = err
        End If
        obr.Close()
        obr.Dispose()
        Return ft
    End Function
    ''' <summary>
    ''' Reads net lines until a line starting with *** or the end of the file. A line not starting
    ''' with a space opens a net; space-started lines add pins to the current net. Each pin token is
    ''' split at its hyphen and passed to DBA.AddNet with the net's first line and its text. For
    ''' example, GND U1-7 U2-8 adds U1 pin 7 and U2 pin 8 to GND, with FirstPin True for U1 only.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Net As String = ""
        Dim FlagGND As Boolean = False
        Dim np As String = ""
        Dim PrimNet As String = ""
        Dim HyphenPos As Integer
        Dim j As Integer
        Dim PrimComp As String = ""
        Dim k As String
        Dim E As Boolean = False
        Dim Errs As String = ""
        Dim PinCount As Integer
        Dim FirstPin As Boolean = False
        Dim PL As String = ""
        Dim PrimLine As Integer = 0
        Dim Pins As Integer = 0
        Dim count As Integer = 0

        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If WTF.LeftStr(tl, 3) = "***" Then GoTo Done
            Pins = WTF.SplitString(tl, " ")
            ' First line of each net?
            If WTF.LeftStr(tl, 1) <> " " Then
                ' count holds the previous net's pin count. A net with exactly one pin is reported
                ' as SNN at its first line.
                If count = 1 Then DBA.AddToET("SNN", PrimLine, True, "N", PL, "", Errs, "I")
                Net = WTF.Aray(0)
                PL = tl
                PrimLine = LineNo
                FirstPin = True
                count = 0
                HyphenPos = InStr(Net, "-")
                If HyphenPos > 0 Then Net = ""
                ' Drops the net-name token from the pin list; a first token that is a pin stays.
                If HyphenPos = 0 Then Pins = WTF.RedimDown(WTF.Aray, 1)
            End If
            ' A named net with no pins goes to DBA.AddEmptyNet instead of the pin loop.
            If Net <> "" Then
                If Pins = 0 Then
                    Me.DBA.AddEmptyNet(Net, LineNo, tl, Errs)
                    GoTo NextLine
                End If
            End If


            ' now deal with subsequent lines
            For I As Integer = 0 To Pins - 1
                ' A token without the separator is reported as NODEMM but still passed to AddNet
                ' with whatever GetSplitVals left.
                If Not WTF.GetSplitVals(WTF.Aray(I), PrimComp, np, "-") Then
                    DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(I), "-", Errs, "E")
                End If
                Me.DBA.AddNet(Net, PrimComp, np, LineNo, PrimLine, WTF.Aray(I), PL, FirstPin, Errs)
                FirstPin = False
                count = count + 1
            Next
NextLine:
        End While

        ' The last net is checked here because no later net line checks it; ending on *** jumps
        ' past this.
        If count = 1 Then DBA.AddToET("SNN", PrimLine, True, "N", PL, "", Errs, "I")
Done:
        NetErrors = NetErrors & Errs
        Return WTF.ToBool(Errs)
    End Function
    ''' <summary>
    ''' Reads part lines until *NETS, which is returned in tl, or until the end of the file, which
    ''' is reported as EOFE. Each line holds a part, a package and a third token, followed by
    ''' components. Each component goes to DBA.AddComponent with those three tokens, with WC set
    ''' when part and package are both empty.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim CK As String = ""
        Dim WC As Boolean
        Dim Comp As String = ""
        Dim PK As String = ""
        Dim i As Integer
        Dim FirstComp As String = ""
        Dim RefDes As String = ""
        Dim E As String = ""
        Dim Pins As Integer = 0

        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then GoTo NextRec
            If UCase(tl) = "*NETS" Then GoTo Done
            Pins = WTF.SplitString(tl, " ", False, False, WTF.Aray)
            ' Three or fewer tokens means no component follows. The line is reported as BLFMP and
            ' the array is resized to three so the indexing below stays in range.
            If Pins <= 3 Then
                DBA.AddToET("BLFMP", LineNo, True, "N", tl, "", E, "E")
                Pins = WTF.RedimIt(WTF.Aray, 3)
            End If
            Comp = WTF.Aray(0)
            PK = WTF.Aray(1)
            RefDes = WTF.Aray(2)
            If Comp = "" And PK = "" Then
                WC = True
            Else
                WC = False
            End If
            For i = 3 To Pins - 1
                CK = WTF.Aray(i)
                DBA.AddComponent(CK, WC, Comp, WC, PK, False, "", False, RefDes, LineNo, WTF.Aray(i), True, E)
            Next
NextRec:
        End While
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", E, "C")
Done:
        PartErrors = PartErrors & E
        Return WTF.ToBool(E)
    End Function
End Class
