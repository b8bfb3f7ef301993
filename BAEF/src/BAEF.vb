' Writes and reads a text netlist made of a LAYOUT header, a PARTS section, a CONNECT section and
' END., moving data between the file and the DBArrays object given to SetDB, using the line I/O
' and string helpers of the WTFunctions object given to SetWTF. Saving writes the header, then the
' parts from WriteComponents and the nets from WriteNets, and passes the error flags and texts to
' DBA.SaveEnd. Loading first runs GetFileType over the whole file to judge its format and fill the
' shared needs field, then rereads the file, handing the PARTS and CONNECT sections to ReadParts
' and ReadNets, and ends with DBA.LoadEnd. SetWTF and SetDB must both be called before any other
' member.
Imports System.IO
Public Class BAEF

    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Punctuation still required of a loaded file. GetFileType resets it to these four characters
    ''' and replaces it line by line, and LoadWireList rejects the file unless it ends up empty.
    ''' </summary>
    Private needs As String = "/;.="

    ''' <summary>
    ''' Must be called before saving or loading, because every other member dereferences WTF.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean

        WTF = WTFX

    End Function

    ''' <summary>
    ''' Must be called before saving or loading, because every other member dereferences DBA.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean

        DBA = DBX

    End Function


#Region "       Save"

    Public Sub SaveWireList(ByVal filn As String, _
                            ByRef PartHdr As String, _
                            ByRef PartErrors As String, _
                            ByRef NetHdr As String, _
                            ByRef NetErrors As String, _
                            ByRef WireListFile As String, _
                            ByRef ProjectName As String)

        'filn = Full file path and file name
        Dim obw As StreamWriter
        Dim itl As String = ""
        Dim LineNo As Integer = 1
        Dim CompLen As Integer = 0
        Dim NetLen As Integer = 0
        Dim PinLen As Integer = 0
        Dim PartsErrors As Boolean = False
        Dim NetsErrors As Boolean = False

        'get needed values, checked + added
        DBA.GetNetLengths(CompLen, PinLen, NetLen)
        ' Turns the longest lengths into column widths: PinLen becomes the name column of PARTS
        ' lines and CompLen the net-name column of CONNECT lines.
        CompLen += 4
        NetLen += 3
        PinLen += 1

        'create new Netlist file
        obw = New StreamWriter(filn)
        itl = "LAYOUT S1;"
        WTF.WriteLine(obw, LineNo, itl)
        itl = ""
        WTF.WriteLine(obw, LineNo, itl)
        If ProjectName <> "" Then
            itl = "/* " & Path.GetFileNameWithoutExtension(ProjectName) & " */"
            WTF.WriteLine(obw, LineNo, itl)
            itl = ""
            WTF.WriteLine(obw, LineNo, itl)

        End If
        'save new arr
        If DBA.DSO Then
            PartsErrors = WriteComponents(obw, LineNo, PartErrors, PinLen, DBA.SortedParts)
            NetsErrors = WriteNets(obw, LineNo, NetErrors, CompLen, DBA.SortedNets)
        Else
            PartsErrors = WriteComponents(obw, LineNo, PartErrors, PinLen, DBA.Parts)
            NetsErrors = WriteNets(obw, LineNo, NetErrors, CompLen, DBA.Nets)
        End If

        itl = "END."
        WTF.WriteLine(obw, LineNo, itl)

        ' The writer is closed before SaveEnd, so the file is flushed before its name is handed
        ' on.
        obw.Close()
        obw.Dispose()

        'save headers
        DBA.SaveEnd(PartsErrors, _
                         PartHdr, _
                         PartErrors, _
                         True, _
                         "", _
                         "", _
                         NetsErrors, _
                         NetHdr, _
                         NetErrors, _
                        WireListFile, filn, True)

    End Sub

    ''' <summary>
    ''' Writes the PARTS keyword and one line per part, with the component padded to cl + 1 and
    ''' followed by ": package;". Each name and package is checked with ChkOutVal. Errors found here
    ''' are appended to PartErrors, and the result is WTF.ToBool of this call's errors only.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, _
        ByRef LineNo As Integer, _
                            ByRef PartErrors As String, _
                            ByVal cl As Integer, _
                            ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean

        Dim tl As String = ""
        Dim PartErr As String = ""
        Dim XPkg As String = ""
        'PARTS
        'LU     : SOIC16 (   5-  2)
        'R0     : R3MA (   4-  3)
        '
        'CONNECT
        '/PC5/    R0.1   -       LU.4
        '            .2   =      D3.1
        '            .3   =      AJ.2 +3VBB
        '/PC6/    R0.4   -       LU.6
        Dim i As Integer

        tl = ""
        PartErr = ""
        XPkg = ""
        tl = "PARTS"
        WTF.WriteLine(obw, LineNo, tl)

        'write part to netlist
        For i = 0 To UBound(ARAP) - 1
            If DBA.DSO Then
                DBA.XPkg = ARAP(i).Package
            Else
                ' Without DSO, the package is read back through DBA.XPkg after GetXrefFromEDWin.
                ' An empty result falls back to the BAE Pkg default.
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If
            If DBA.XPkg = "" Then
                XPkg = DBA.GetDefault("BAE", "Pkg")
            Else
                XPkg = DBA.XPkg
            End If
            ' For example, " R0" (3 characters) is padded to 7 characters when cl is 6, and then
            ' ": R3MA;" is added.
            tl = " " & ARAP(i).Component
            tl = WTF.PadRight(tl, cl + 1)
            tl = tl & ": " & XPkg & ";"

            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", tl, PartErr)
            ' The package check gets both the raw DBA.XPkg and the XPkg actually written, which
            ' may be the default.
            DBA.ChkOutVal("PKG", DBA.XPkg, XPkg, LineNo, True, "C", tl, PartErr)

            WTF.WriteLine(obw, LineNo, tl)
        Next

        tl = ""
        WTF.WriteLine(obw, LineNo, tl)
        PartErrors = PartErrors & PartErr
        Return WTF.ToBool(PartErr)

    End Function

    ''' <summary>
    ''' Writes the CONNECT keyword and one ";"-ended statement per net: "/name/" padded to nl, then
    ''' Component.Pin entries joined by "=". Errors are appended to NetErrors, and the result is
    ''' WTF.ToBool of this call's errors.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, _
        ByRef LineNo As Integer, _
                            ByRef NetErrors As String, _
                               ByVal nl As Integer, _
                               ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        'CONNECT
        '/PC5/    R0.1   -       LU.4
        '            .2   =      D3.1
        '            .3   =      AJ.2 +3VBB
        '/PC6/    R0.4   -       LU.6
        '               =       R27.2
        Dim WireWrite As Boolean
        Dim NewT As String = ""
        Dim LastT As String = ""
        Dim Pin As String
        Dim ColCount As Integer
        Dim NetErr As String = ""
        Dim i As Integer

        LastT = ""
        Pin = ""
        NetErr = ""
        ColCount = 0
        WireWrite = False
        NewT = "CONNECT"
        WTF.WriteLine(obw, LineNo, NewT)
        NewT = ""
        For i = 0 To UBound(ARAN) - 1

            Pin = DBA.GetPin(i, ARAN)

            ' A change of net name closes the previous statement. ARAN must therefore be grouped
            ' by net, or one net would be written as two statements with the same name.
            If LastT <> ARAN(i).Net Then
                If Trim(NewT) <> "" Then
                    NewT = NewT & ";"
                    WTF.WriteLine(obw, LineNo, NewT)
                End If
                WireWrite = False
                LastT = ARAN(i).Net

                ' An empty net is dropped entirely when DDEN is set. Otherwise it is written as a
                ' name-only statement with an EN entry, and WireWrite keeps its pins off the line.
                If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) Then
                    If DBA.DDEN Then
                        NewT = ""
                        GoTo NextNet
                    End If
                    DBA.AddToET("EN", LineNo, True, "N", "", LastT, NetErr, "I")
                    WireWrite = True
                End If
                ' For example, net PC5 starts the line as " /PC5/ " padded to nl characters.
                NewT = " /" & LastT & "/ "
                NewT = WTF.PadRight(NewT, nl)
                ColCount = 0
            End If
            If WireWrite = False Then
                ' The first pin of a line has no leading "="; later ones are joined by "=", giving
                ' R0.1=LU.4.
                If ColCount = 0 Then
                    NewT = NewT & ARAN(i).Component & "." & Pin
                Else
                    NewT = NewT & "=" & ARAN(i).Component & "." & Pin
                End If

                DBA.ChkOutVal("C", ARAN(i).Component, LineNo, True, "N", NewT, NetErr)
                DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", NewT, NetErr)

            End If

            ColCount = ColCount + 1
            ' After eight pins, if the next entry is on the same net, the line ends with "=" to
            ' mark continuation, and the next line starts with nl spaces so its pins line up.
            ' ReadNets strips that trailing "=". The loop bound UBound - 1 keeps ARAN(i + 1)
            ' inside the array.
            If ColCount = 8 Then
                If ARAN(i + 1).Net = LastT Then
                    NewT = NewT & "="
                    WTF.WriteLine(obw, LineNo, NewT)
                    NewT = Space(nl)
                    ColCount = 0
                End If
            End If
NextNet:
        Next
        ' Closes the last statement. NewT is empty here when the final net was dropped or there
        ' were no entries.
        If NewT <> "" Then
            NewT = NewT & ";"
            WTF.WriteLine(obw, LineNo, NewT)
        End If

        NewT = ""
        WTF.WriteLine(obw, LineNo, NewT)
        NetErrors = NetErrors & NetErr
        Return WTF.ToBool(NetErr)

    End Function

#End Region

#Region "       Load"

    ''' <summary>
    ''' Loads a netlist file into DBA and reports headers and errors for each section through the
    ''' ByRef strings, finishing with LoadEnd.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, _
                            ByRef Header As String, _
                            ByRef HeaderErrors As String, _
                            ByRef PartHdr As String, _
                            ByRef PartErrors As String, _
                            ByRef NetHdr As String, _
                            ByRef NetErrors As String, _
                   ByRef EndHdr As String, _
                   ByRef EndErrors As String, _
                            ByRef WireListFile As String, _
                            ByRef ProjectName As String)
        'tl = Temprorary Line
        'filn = Full file path and file name
        Dim tl As String
        Dim Found As Boolean
        Dim LoadOK As Boolean = False
        Dim filetype As String
        Dim ln As Integer
        Dim HasASt As Boolean
        Dim HasSt As Boolean
        Dim End1 As Boolean
        Dim obr As StreamReader

        'Open netlist file
        If Not File.Exists(filn) Then
            Exit Sub
        End If

        tl = ""
        ln = 0
        Found = False
        HasSt = False
        HasASt = False
        End1 = False
        obr = New StreamReader(filn)
        Try
        ' GetFileType opens its own reader and reads the whole file. It sets needs,
        ' DBA.PunctuationErr and ln, which hold the first bad-punctuation line if there is one,
        ' and the checks below use them.
        filetype = GetFileType(filn, ln)

        ' The file is rejected when its format is unknown or required punctuation is missing. The
        ' IFFN entry names the characters still left in needs.
        If filetype = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", ln, True, "F", tl, needs, HeaderErrors, "C")
            End If

        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", ln, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")

        Else
            ' Found marks that the file passed the format checks; LoadEnd receives it as the
            ' header result.
            ln = 0
            Found = True
            Do While obr.Peek() <> -1
                tl = WTF.ReadLine(obr, ln, True, False)
                If tl = "" Then GoTo NextLine

                ' ReadParts and ReadNets read from the same reader and leave in tl the line that
                ' stopped them. A CONNECT that ends PARTS is therefore caught by the next test in
                ' the same pass, and an END. that ends CONNECT sets End1, so these tests must stay
                ' in this order. The LAYOUT line and the project comment match none of them and
                ' are passed over.
                If UCase(tl) = "PARTS" Then
                    HasSt = ReadParts(obr, PartErrors, ln, tl)
                End If
                If Trim(UCase(tl)) = "CONNECT" Then
                    HasASt = ReadNets(obr, NetErrors, ln, tl, filetype)
                End If
                If Trim(UCase(tl)) = "END." Then
                    End1 = True
                End If
NextLine:
            Loop
        End If

        Finally
            ' The reader is closed even if reading throws; in that case LoadEnd is not reached.
            obr.Close()
            obr.Dispose()
        End Try

        'Save
        DBA.LoadEnd(Found, _
                    Header, _
                    HeaderErrors, _
                    HasSt, _
                    PartHdr, _
                    PartErrors, _
                    True, _
                    "", _
                    "", _
                    HasASt, _
                    NetHdr, _
                    NetErrors, _
                    End1, _
                    EndHdr, _
                    EndErrors, _
                    0, _
                    "", _
                    0, _
                    "", _
                    WireListFile, filn, True)

    End Sub

    ''' <summary>
    ''' Scans the file once with its own reader and returns "Standard" or "". On the way it resets
    ''' needs and sets flags for a LAYOUT line ending in ";", a PARTS line, a well-formed first part
    ''' line, CONNECT, a well-formed first net line and END. ln is advanced by each line read.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        'Checks and returns the file type a file from teh netlist file is saved as.
        'Returns file type or none if the file is not of set file format.
        'filn = Full file path and file name
        Dim al As String = ""
        Dim Head1 As String = ""
        Dim lns As String = ""
        Dim lnp As String = ""
        Dim LayF As Boolean = False
        Dim LayOK As Boolean = False
        Dim HasSt As Boolean = False
        Dim HasASt As Boolean = False
        Dim inNets As Boolean = False
        Dim HasEn As Boolean = False
        Dim CorFF As Boolean = False
        Dim IFFLn As Integer = 0
        Dim IFFpunc As String = ""
        Dim ibr As StreamReader

        'Open netlist file
        needs = "/;.="
        ibr = New StreamReader(filn)
        Do While ibr.Peek() <> -1
            Head1 = UCase(WTF.ReadLine(ibr, ln, True, False))
            If Head1 = "" Then
                GoTo NextLine2
            End If
            ' The LAYOUT header counts only when the line ends with ";".
            If UCase(Head1).Contains("LAYOUT") And WTF.RightStr(Head1, 1) = ";" Then 'Is file Layout 1 Standard
                LayF = True
            ElseIf UCase(Trim(Head1)) = "PARTS" Then
                LayOK = True
            ElseIf LayOK And Not inNets And Not HasSt Then
                If WTF.GetSplitVals(Head1, lns, lnp, ":") Then
                    If WTF.RightStr(lnp, 1) = ";" Then
                        HasSt = True
                    End If
                End If
            ElseIf Trim(UCase(Head1)) = "CONNECT" Then
                inNets = True

            ElseIf LayOK And inNets And Not HasASt Then
                If WTF.GetSplitVals(Head1, lns, lnp, " ") Then
                    ' In the named form, the text before the space must hold exactly two slashes,
                    ' as in /PC5/. The pin text must have one fewer "=" than ".", because n pins
                    ' are joined by n - 1 "="; R0.1=LU.4; has one "=" and two ".".
                    If lns.Split(WTF.Slash).Length - 1 = 2 Then 'Name
                        If lnp.Split(WTF.Equal).Length - 1 = lnp.Split(WTF.Period).Length - 1 - 1 Then
                            If WTF.RightStr(Head1, 1) = ";" Then
                                HasASt = True
                                CorFF = False
                            End If
                        End If
                    End If
                ElseIf Head1.Split(WTF.Equal).Length - 1 = Head1.Split(WTF.Period).Length - 1 - 1 Then
                    If WTF.RightStr(Head1, 1) = ";" Then
                        HasASt = True
                        CorFF = True
                    End If
                End If

            Else
                ' Every other line, including later part and net lines, is checked for END. and
                ' for the first character from {(['#|^, whose line and PunctuationErr are
                ' remembered. It is also fed to NeedsPunctuation, whose result replaces needs.
                If Trim(UCase(Head1)) = "END." Then
                    HasEn = True
                End If
                If IFFLn = 0 And DBA.HasPuncuation(Head1, "{(['#|^") Then
                    IFFLn = ln
                    IFFpunc = DBA.PunctuationErr

                End If
                needs = DBA.NeedsPunctuation(Head1, needs)
            End If

NextLine2:
        Loop

        ' The unnamed form has no /name/ delimiters, so "/" is no longer demanded. CorFF alone
        ' also makes the file Standard.
        If CorFF Then
            needs = needs.Replace("/", "")

        End If
        If LayF And LayOK And HasSt And inNets And HasASt And HasEn Then
            al = "Standard"
        End If

        If CorFF Then
            al = "Standard"
        End If
        ' When bad punctuation was found, ln is pointed at its first line and PunctuationErr is
        ' restored to what was recorded there.
        If IFFLn <> 0 Then
            ln = IFFLn
            DBA.PunctuationErr = IFFpunc
        End If


        ibr.Close()
        ibr.Dispose()

        Return al

    End Function

    ''' <summary>
    ''' Reads part lines until CONNECT, END. or end of file. Each "Name : Package;" line, or each
    ''' part of a "Name(a-b)" range, goes to DBA.AddComponent. Errors are appended to PartErrors,
    ''' and tl is left holding the stopping line.
    ''' </summary>
    Private Function ReadParts(ByVal obr As StreamReader, _
                        ByRef PartErrors As String, _
                        ByRef LineNo As Integer, _
                        ByRef tl As String) As Boolean
        Dim PartName As String = ""
        Dim CvPart As String = ""
        Dim PartRange As String = ""
        Dim PartBeg As String = ""
        Dim Part As String = ""
        Dim PartForced As Integer = 0
        Dim PStNeed As Integer = 0
        Dim PartE As String = ""
        Dim PartDig As Integer

        'PARTS
        'LU     : SOIC16 (   5-  2)
        'R0     : R3MA (   4-  3)

        'Process Part
        Do While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then GoTo NextPart2
            RemoveComments(tl)
            ' CONNECT and END. jump past the EOFE entry, which is recorded only when the file ends
            ' inside PARTS.
            If UCase(tl) = "CONNECT" Then GoTo PartsDone
            If UCase(tl) = "END." Then GoTo PartsDone
            If Not WTF.GetSplitVals(tl, PartName, CvPart, ":") Then
                DBA.AddToET("CMM", LineNo, True, "C", tl, ":", PartE, "E")
            End If
            CvPart = WTF.TrimIt(CvPart, ";")
            ' A range expands to numbered parts; R(1-3) : R3MA; adds R1, R2 and R3, each with
            ' package R3MA. A start above the end adds none.
            If WTF.GetSplitVals(PartName, PartName, PartRange, "(") Then
                PartRange = WTF.TrimIt(PartRange, ")")
                WTF.GetSplitVals(PartRange, PartBeg, PartRange, "-")
                ' CInt raises an exception when a bound is not numeric.
                PartForced = CInt(PartBeg)
                PStNeed = CInt(PartRange)
                For PartDig = PartForced To PStNeed

                    Part = PartName & Format(PartDig)
                    DBA.AddComponent(Part, False, "", True, CvPart, False, "", False, "", LineNo, tl, True, PartE)

                Next PartDig
            Else
                DBA.AddComponent(PartName, False, "", True, CvPart, False, "", False, "", LineNo, tl, True, PartE)
            End If

NextPart2:
        Loop

        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", PartE, "C")

PartsDone:
        PartErrors = PartErrors & PartE
        Return WTF.ToBool(PartE)

    End Function

    ''' <summary>
    ''' Reads CONNECT statements until END. or end of file. Each Component.Pin entry goes to
    ''' DBA.AddNet under the current net name, and tl is left holding the stopping line.
    ''' Continuation lines without a /name/ keep the last name.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, _
                           ByRef NetErrors As String, _
                           ByRef LineNo As Integer, _
                           ByRef tl As String, _
                           ByRef FileType As String) As Boolean
        'CONNECT
        '/PC5/    R0.1   -       LU.4
        '            .2   =      D3.1
        '            .3   =      AJ.2 +3VBB
        '/PC6/    R0.4   -       LU.6
        Dim al As String = ""
        Dim NewT As String = ""
        Dim NxtNet As String = ""
        Dim ActualNet As Boolean = True
        Dim lnb As Integer = 0
        Dim lnl As String = ""
        Dim NetErr As String = ""
        Dim PCount As Integer = 0
        Dim EmptyNets As Integer = -1
        Dim NumberedNets As Boolean
        Dim NetC As Integer = 1
        Dim NetStart As Boolean = True
        Dim NetName As String = ""
        Dim NetComps As String = ""
        Dim NetCompsCount As Integer = 0
        Dim PinLen As Integer = 0
        Dim PStPos As Integer

        NumberedNets = False
        If FileType = "NNN" Then
            NumberedNets = True

        End If

        Do While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            ' Blank lines jump to the loop end and so continue with the next line.
            If tl = "" Then GoTo NetDone
            RemoveComments(tl)
            If UCase(tl) = "END." Then Exit Do

            If NumberedNets Then
                If NetStart Then
                    NetStart = False
                    ' Net names are generated as NET plus five zero-padded digits; NetC 7 gives
                    ' NET00007.
                    NxtNet = "NET" & WTF.RightStr("00000" & Format(NetC), 5)
                    NetC = NetC + 1
                ElseIf WTF.RightStr(tl, 1) = ";" Then
                    NxtNet = "NET" & WTF.RightStr("00000" & Format(NetC), 5)
                    NetC = NetC + 1
                    ActualNet = True
                    lnl = tl
                    lnb = LineNo
                    NetCompsCount = tl.Split(WTF.Period).Length - 1
                    If NetCompsCount = 0 Then
                        If DBA.DDEN Then
                            GoTo NetDone
                        End If
                        DBA.AddEmptyNet(NxtNet, LineNo, tl, NetErr)
                    End If

                    If PinLen = 1 Then
                        DBA.AddToET("SNN", LineNo, True, "N", tl, "", NetErr, "I")

                    End If
                End If
            Else

                ' For example, "/PC5/ R0.1=LU.4;" becomes "PC5/ R0.1=LU.4;", which splits into
                ' NetName PC5 and the pin text, whose two "." count as two pins.
                If WTF.LeftStr(tl, 1) = "/" Then
                    tl = WTF.TrimItLeft(tl, "/")

                End If

                If WTF.GetSplitVals(tl, NetName, NetComps, "/") Then
                    NetName = WTF.TrimIt(NetName, "/")
                    ActualNet = True
                    lnl = tl
                    lnb = LineNo
                    NxtNet = NetName
                    tl = NetComps
                    NetCompsCount = tl.Split(WTF.Period).Length - 1
                    ' A statement with no pins is skipped when DDEN is set and otherwise stored as
                    ' an empty net. A single pin adds an SNN entry.
                    If NetCompsCount = 0 Then
                        If DBA.DDEN Then
                            GoTo NetDone
                        End If
                        DBA.AddEmptyNet(NxtNet, LineNo, tl, NetErr)
                    End If

                    If NetCompsCount = 1 Then
                        DBA.AddToET("SNN", LineNo, True, "N", tl, "", NetErr, "I")

                    End If

                End If
            End If

            ' Both the final ";" and the continuation "=" written by WriteNets are removed before
            ' splitting.
            tl = WTF.TrimItRight(tl, ";")
            tl = WTF.TrimItRight(tl, "=")
            ' SplitString returns the piece count and leaves the pieces in WTF.Aray.
            PCount = WTF.SplitString(tl, "=")

            For PStPos = 0 To PCount - 1
                ' A piece without "." gets a NODEMM entry, but AddNet is still called with
                ' whatever al and NewT hold.
                If Not WTF.GetSplitVals(WTF.Aray(PStPos), al, NewT, ".") Then
                    DBA.AddToET("NODEMM", LineNo, True, "N", tl, ".", NetErr, "E")
                End If
                DBA.AddNet(NxtNet, al, NewT, LineNo, lnb, tl, lnl, ActualNet, NetErr)

            Next

NetDone:
        Loop


        If EmptyNets = 0 Then
            If Not DBA.DDEN Then
                DBA.AddEmptyNet(NxtNet, lnb, lnl, NetErr)
            End If
        End If
        If EmptyNets = 1 Then
            DBA.AddToET("SNN", lnb, True, "N", lnl, "", NetErr, "I")
        End If

        NetErrors = NetErrors & NetErr
        Return WTF.ToBool(NetErr)

    End Function

    Private Sub RemoveComments(ByRef tl As String)

        Dim StartNote As Integer = 0
        Dim EndNote As Integer = 0

        StartNote = InStr(tl, "/*")
        If StartNote > 0 Then
            EndNote = InStr(tl, "*/")
            If EndNote = 0 Then
                tl = WTF.LeftStr(tl, StartNote - 1)
            Else
                tl = WTF.LeftStr(tl, StartNote - 1) & WTF.RightStr(tl, Len(tl) - EndNote - 1)
            End If
        End If

    End Sub




#End Region

End Class
