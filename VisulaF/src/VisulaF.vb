' Writes and reads a wire list in which every field is quoted: a .HEA line, .ADD_COM component
' lines, .ADD_TER/.TER net blocks and a closing .END line. SetDB and SetWTF must be called first,
' because every other method works through the objects they store. SaveWireList writes the parts
' and then the nets from DBArrays and passes the outcome to SaveEnd. LoadWireList first runs
' GetFileType over the whole file to check its markers and punctuation, then reads the file again.
' ReadComponents and ReadNets each take over the shared reader until their section ends and hand
' the line that stopped them back through a ByRef argument. The results then go to LoadEnd.
Imports System.IO

Public Class VisulaF
    ''' <summary>
    ''' All line reading, splitting and writing goes through WTF, and all record storage, lookups
    ''' and error-table entries go through DBA. If SetWTF or SetDB has not set them, every other
    ''' method fails with a null reference.
    ''' </summary>
    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' These are characters the file must contain. GetFileType passes this value through
    ''' NeedsPunctuation for every non-blank line, and LoadWireList rejects the file if anything
    ''' is left. GetFileType sets it back to its starting value at the start of each scan.
    ''' </summary>
    Dim needs As String = ".""_"

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

#Region "Write Wire List"
    ''' <summary>
    ''' The output is .HEA, then one .ADD_COM line per part, then the net blocks, a blank line and
    ''' .END. LineNo is passed ByRef through every write so that the error entries can carry output
    ''' line numbers.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, _
                            ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)

        Dim tls As String
        Dim LineNo As Integer
        Dim HaveNets As Boolean
        Dim obw As StreamWriter
        Dim PartsWereFound As Boolean

        tls = ""
        LineNo = 1
        PartsWereFound = False
        HaveNets = False

        ' Opening the StreamWriter on a path replaces any existing file at that path.
        obw = New StreamWriter(filn)

        tls = ".HEA"
        WTF.WriteLine(obw, LineNo, tls)
        ' When DSO is set, the sorted copies of the part and net arrays are written, and
        ' WriteComponents also takes each part and package straight from the record.
        If DBA.DSO Then
            PartsWereFound = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
            HaveNets = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            PartsWereFound = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
            HaveNets = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If
        tls = ""
        WTF.WriteLine(obw, LineNo, tls)
        tls = ".END"
        WTF.WriteLine(obw, LineNo, tls)
        obw.Close()
        obw.Dispose()
        ' The two section flags are the return values of WriteComponents and WriteNets, which are
        ' computed from the error text they collected.
        DBA.SaveEnd(PartsWereFound, PartHdr, PartErrors, True, "", "", HaveNets, NetHdr, NetErrors, WireListFile, filn, True)

    End Sub

    ''' <summary>
    ''' Each net becomes a block that starts with a blank line, e.g. .ADD_TER "R1" "1" "VCC", then
    ''' .TER     "R2" "2", then further rows as indented two-field lines. That layout matches the
    ''' three line forms that ReadNets accepts.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, _
                               ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean

        Dim tls, LastNet, line2, lpin, ErrorMessages As String
        Dim i, jagged As Integer
        Dim emptyNet As Boolean
        ErrorMessages = ""
        LastNet = ""
        tls = ""
        lpin = ""
        jagged = 0
        emptyNet = False
        For i = 0 To UBound(ARAN) - 1
            lpin = DBA.GetPin(i, ARAN)
            If ARAN(i).Net <> LastNet Then
                LastNet = ARAN(i).Net
                ' When a net is empty and DDEN is set, its first row is skipped without output.
                ' Otherwise an informational EN entry is recorded and the net is still written.
                If DBA.IsEmptyNet(ARAN(i).Component, lpin, i, ARAN) Then
                    If DBA.DDEN Then
                        GoTo l10
                    End If
                    DBA.AddToET("EN", LineNo + 1, True, "N", "", LastNet, ErrorMessages, "I")
                    emptyNet = True
                End If
                tls = ""
                WTF.WriteLine(obw, LineNo, tls)
                line2 = ".ADD_TER " & Chr(34) & ARAN(i).Component & Chr(34) & " " & Chr(34) & lpin & Chr(34) & " " & Chr(34) & LastNet & Chr(34)
                ' CheckCP receives the finished line before it is written, so any problem it finds
                ' is tied to that output line.
                DBA.CheckCP(ARAN(i).Component, lpin, i, LineNo, line2, ErrorMessages, ARAN)
                WTF.WriteLine(obw, LineNo, line2)
                jagged = 0
            Else
                ' jagged counts the rows written after the .ADD_TER line of the current net. Only
                ' the first of those rows gets the .TER keyword, and the rest are padded to the
                ' same column.
                If jagged = 0 Then
                    line2 = ".TER     " & Chr(34) & ARAN(i).Component & Chr(34) & " " & Chr(34) & lpin & Chr(34)
                    DBA.CheckCP(ARAN(i).Component, lpin, i, LineNo, line2, ErrorMessages, ARAN)
                    WTF.WriteLine(obw, LineNo, line2)
                    jagged += 1
                Else
                    If jagged > 0 Then
                        line2 = "         " & Chr(34) & ARAN(i).Component & Chr(34) & " " & Chr(34) & lpin & Chr(34)
                        DBA.CheckCP(ARAN(i).Component, lpin, i, LineNo, line2, ErrorMessages, ARAN)
                        WTF.WriteLine(obw, LineNo, line2)
                    End If
                End If
            End If
l10:
        Next
        ' The local errors are appended to the caller's NetErrors, and the Boolean result is
        ' derived from this call's errors alone.
        NetErrors = NetErrors & ErrorMessages

        Return WTF.ToBool(ErrorMessages)

    End Function

    ''' <summary>
    ''' For each part, this works out a part and a package name, falls back to defaults for blank
    ''' ones, and writes one .ADD_COM line checked by ChkOutVal.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, _
                                     ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim tls, ErrorMessages, prt, pkg As String
        Dim i As Integer

        tls = ""
        ErrorMessages = ""
        prt = ""
        pkg = ""
        For i = 0 To UBound(ARAP) - 1
            ' Without DSO, the cross-reference lookup is called, and its result is read back
            ' through XPart and XPkg just below.
            If DBA.DSO Then
                DBA.XPart = ARAP(i).Part
                DBA.XPkg = ARAP(i).Package

            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If
            ' A blank part or package is replaced by the "Redac" default for that field, but the
            ' choice of line format below still tests the original XPart and XPkg.
            If DBA.XPart = "" Then
                prt = DBA.GetDefault("Redac", "Part")
            Else
                prt = DBA.XPart
            End If

            If DBA.XPkg = "" Then
                pkg = DBA.GetDefault("Redac", "Pkg")
            Else
                pkg = DBA.XPkg
            End If

            ' A known part is written twice, e.g. .ADD_COM "R1" "RES" "RES". A package with no
            ' part gives .ADD_COM "R1" "0805". When both are blank, the default part is written
            ' twice. These are the four- and three-field forms that ReadComponents expects.
            If DBA.XPart <> "" Then
                tls = ".ADD_COM " & Chr(34) & ARAP(i).Component & Chr(34) & " " & Chr(34) & prt & Chr(34) & " " & Chr(34) & prt & Chr(34)
                DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", tls, ErrorMessages)
                DBA.ChkOutVal("PRT", DBA.XPart, prt, LineNo, True, "C", tls, ErrorMessages)
            Else
                If DBA.XPkg <> "" Then
                    tls = ".ADD_COM " & Chr(34) & ARAP(i).Component & Chr(34) & " " & Chr(34) & pkg & Chr(34)
                    DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", tls, ErrorMessages)
                    DBA.ChkOutVal("PKG", DBA.XPkg, pkg, LineNo, True, "C", tls, ErrorMessages)
                Else
                    tls = ".ADD_COM " & Chr(34) & ARAP(i).Component & Chr(34) & " " & Chr(34) & prt & Chr(34) & " " & Chr(34) & prt & Chr(34)
                    DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", tls, ErrorMessages)
                    DBA.ChkOutVal("PRT", DBA.XPart, prt, LineNo, True, "C", tls, ErrorMessages)
                End If
            End If
            WTF.WriteLine(obw, LineNo, tls)
        Next
        PartErrors = PartErrors & ErrorMessages

        Return WTF.ToBool(ErrorMessages)

    End Function
#End Region

#Region "Read Wire List"
    ''' <summary>
    ''' If the file does not exist, the method returns without adding errors or calling LoadEnd.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, _
                            ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, _
                            ByRef WireListFile As String, ByRef ProjectName As String)

        Dim tls, FileType As String
        Dim LineNo, Spaces As Integer 'counter
        Dim HaveHeader, HavePart, HaveNets, HaveEnd As Boolean

        If Not File.Exists(filn) Then
            Exit Sub
        End If
        tls = ""
        LineNo = 0
        HaveHeader = False
        HavePart = False
        HaveNets = False
        HaveEnd = False
        Spaces = 0

        Dim obr As New StreamReader(filn)
        ' GetFileType opens its own reader, so obr still starts at the top of the file. It also
        ' leaves LineNo at the first line that has bad punctuation, if there is one.
        FileType = GetFileType(filn, LineNo)

        ' The file is rejected when the four markers were not all found or when some required
        ' character never appeared. The IFFN entry lists the characters that were still missing.
        If FileType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")

            If needs <> "" Then
                DBA.AddToET("IFFN", LineNo, True, "F", tls, needs, HeaderErrors, "C")
            End If
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", tls, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' The count is reset because GetFileType advanced LineNo during its own pass.
                LineNo = 0
                While Not obr.Peek = -1
                    tls = WTF.ReadLine(obr, LineNo, True, False)
                    If tls = "" Then
                        'Do Nothing
                    Else
                        ' Lines that start with "*" are comments and are skipped.
                        If WTF.LeftStr(tls, 1) = "*" Then
                            'Do Nothing
                        Else
                            If UCase(tls) = ".HEA" Then
                                HaveHeader = True
                            Else
                                Spaces = WTF.SplitString(tls, " ")
                                ' ReadComponents stops on the first .ADD_TER or .END line and
                                ' leaves that line in tls and its tokens in Aray. The .ADD_TER
                                ' test below therefore fires on the same pass and starts ReadNets
                                ' with that line. ReadNets in turn leaves .END in tls for the
                                ' HaveEnd test, so these three checks must stay separate and in
                                ' this order.
                                If UCase(WTF.Aray(0)) = ".ADD_COM" Then HavePart = ReadComponents(obr, PartErrors, LineNo, tls)
                                If UCase(WTF.Aray(0)) = ".ADD_TER" Then HaveNets = ReadNets(obr, NetErrors, LineNo, tls)
                                If UCase(tls) = ".END" Then HaveEnd = True
                            End If
                        End If
                    End If
                End While
            End If
        End If
        obr.Close()
        obr.Dispose()
        ' HaveEnd is set only when an .END line was reached, so a file that runs out first gets an
        ' EOFM entry.
        If Not HaveEnd Then DBA.AddToET("EOFM", LineNo, True, "E", tls, ".END", EndErrors, "E")
        DBA.LoadEnd(HaveHeader, Header, HeaderErrors, HavePart, PartHdr, PartErrors, _
                    True, "", "", HaveNets, NetHdr, NetErrors, HaveEnd, EndHdr, _
                    EndErrors, 0, "", 0, "", WireListFile, filn, True)

    End Sub

    ''' <summary>
    ''' This pass over the whole file sets a flag for .HEA, for the first well-formed .ADD_COM line,
    ''' for the first .ADD_TER line with four fields and six quotes, and for .END. It returns
    ''' "Standard" only when all four were seen, and "" otherwise.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String

        Dim rec, type As String
        Dim r1, r3, r4, r5 As Boolean
        Dim obr As StreamReader
        Dim spaces As Integer
        Dim fnos As Integer
        Dim errs As String

        type = ""
        rec = ""
        r1 = False
        r3 = False
        r4 = False
        r5 = False
        spaces = 0
        fnos = 0
        errs = ""
        ' Resetting needs here means each scan begins with every required character still
        ' outstanding. An empty file therefore leaves needs non-empty, and LoadWireList rejects
        ' it.
        needs = ".""_"
        obr = New StreamReader(filn)
        While Not obr.Peek = -1
            ' Lines are upper-cased, so the marker tests match in any letter case.
            rec = UCase(WTF.ReadLine(obr, ln, False, False))
            If rec = "" Then
                'Do Nothing
            Else
                spaces = WTF.SplitString(rec, " ")
                If rec = ".HEA" Then r1 = True
                ' Only a four-token line with exactly six quote characters, or a three-token
                ' .ADD_COM line with exactly four, counts as a well-formed marker, e.g.
                ' .ADD_COM "R1" "RES" "RES" or .ADD_COM "R1" "0805".
                If WTF.Aray(0) = ".ADD_COM" And (spaces = 4 Or spaces = 3) And Not r3 Then
                    If rec.Split(WTF.Quote).Length - 1 = 2 * spaces - 2 Then r3 = True
                End If
                If WTF.Aray(0) = ".ADD_TER" And spaces = 4 And Not r4 Then
                    ' Six quotes means three quoted fields, e.g. .ADD_TER "R1" "2" "GND".
                    If rec.Split(WTF.Quote).Length - 1 = 6 Then r4 = True
                End If
                If rec = ".END" Then r5 = True
                ' Only the first line with punctuation is recorded. Comment lines are exempt
                ' because "*" is itself in the checked set and would otherwise flag every comment.
                If fnos = 0 And WTF.LeftStr(rec, 1) <> "*" AndAlso DBA.HasPuncuation(rec, "({['+,:;#*|!^") Then
                    fnos = ln
                    errs = DBA.PunctuationErr
                End If

                ' Each line is passed to NeedsPunctuation together with the remaining set, so
                ' needs only shrinks during the scan and ends as whatever never appeared.
                needs = DBA.NeedsPunctuation(rec, needs)

            End If
        End While

        If r1 And r3 And r4 And r5 Then type = "Standard"
        ' The first offending line number replaces ln. PunctuationErr is restored from its
        ' first-hit value because later HasPuncuation calls may have overwritten it.
        If fnos <> 0 Then
            ln = fnos
            DBA.PunctuationErr = errs
        End If
        obr.Close()
        obr.Dispose()
        Return type

    End Function

    ''' <summary>
    ''' The .ADD_TER line already read by LoadWireList is handled first, because tse skips the first
    ''' read. The loop ends at .END without an EOFE entry, or at end of file with one. tl is ByRef
    ''' so that the .END line reaches the caller.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean

        Dim net, p1, p2, Errors, lnet As String
        Dim quotes, spaces, PinCount, ll As Integer
        Dim tse As Boolean
        net = ""
        p1 = ""
        p2 = ""
        tse = True
        quotes = 0
        Errors = ""
        lnet = ""
        ll = 0 'LineNo
        spaces = 0
        PinCount = 0

        While Not obr.Peek = -1
            If Not tse Then
                tl = WTF.ReadLine(obr, LineNo, False, True)
            Else
                tse = False
            End If

            If tl = "" Then GoTo nextline
            If UCase(tl) = ".END" Then GoTo endnets

            ' The quote count is the number of pieces from the split minus one, e.g. "R1" gives 2.
            ' A line with no quotes at all is reported and not parsed.
            quotes = tl.Split(WTF.Quote).Length - 1

            If quotes = 0 Then
                DBA.AddToET("BLFMM", LineNo, True, "N", tl, Chr(34), Errors, "C")
            Else
                spaces = WTF.SplitString(tl, " ")

                'It is entirely legitimate for a net name to be a quoted empty string.
                '          Otherwise it is an error and the net name must be empty%
                '          Similarly, there must be a minimum of two quotes and four
                '          spaces for the entire line to have been considered legal%
                '          Sometimes the information is grouped together%

                If UCase(WTF.Aray(0)) = ".ADD_TER" Then
                    If spaces <> 4 Then ' Only 4 = ".ADD_TER" & " " & Component & " " & Pin & " " & Net
                        DBA.AddToET("PCE", LineNo, True, "N", tl, "", Errors, "E")
                        ' After a PCE entry, Aray is resized to four slots before indexes 1 to 3
                        ' are read. For example, a net name containing a space splits into five
                        ' fields and is cut back.
                        spaces = WTF.RedimIt(WTF.Aray, 4)
                    End If
                    p1 = WTF.Aray(1)
                    p2 = WTF.Aray(2)
                    ' PinCount counts the pins added since the previous .ADD_TER line. A count of
                    ' exactly one marks that previous net, at line ll, as single-node.
                    If PinCount = 1 Then
                        DBA.AddToET("SNN", ll, True, "N", lnet, "", Errors, "I")
                    End If
                    net = WTF.Aray(3)
                    lnet = tl

                    ll = LineNo
                    PinCount = 0

                Else
                    If UCase(WTF.Aray(0)) = ".TER" Then
                        If spaces <> 3 Then
                            DBA.AddToET("PCE", LineNo, True, "N", tl, "", Errors, "E")
                            spaces = WTF.RedimIt(WTF.Aray, 3)
                        End If
                        p1 = WTF.Aray(1)
                        p2 = WTF.Aray(2)
                    Else
                        ' A line without a keyword must be an indented two-field continuation such
                        ' as "R3" "1". Any other shape is reported and skipped.
                        If spaces = 2 Then
                            p1 = WTF.Aray(0)
                            p2 = WTF.Aray(1)
                        Else
                            DBA.AddToET("PCE", LineNo, True, "N", tl, "", Errors, "E")
                            GoTo nextline
                        End If
                    End If
                End If
                ' Only an .ADD_TER line brings a net name. .TER and continuation rows keep the net
                ' from the last .ADD_TER.
                If UCase(WTF.Aray(0)) = ".ADD_TER" Then
                    quotes = net.Split(WTF.Quote).Length - 1
                    If quotes <> 2 Then
                        DBA.AddToET("NETBM", LineNo, True, "N", tl, Chr(34), Errors, "E")
                    End If
                    net = WTF.TrimIt(net, Chr(34))
                End If

                quotes = p1.Split(WTF.Quote).Length - 1
                If quotes <> 2 Then DBA.AddToET("CBM", LineNo, True, "N", tl, Chr(34), Errors, "E")
                p1 = WTF.TrimIt(p1, Chr(34))

                quotes = p2.Split(WTF.Quote).Length - 1
                If quotes <> 2 Then DBA.AddToET("PINBM", LineNo, True, "N", tl, Chr(34), Errors, "E")
                p2 = WTF.TrimIt(p2, Chr(34))

                ' A row whose component and pin are both empty records an empty net and does not
                ' count as a pin.
                If p1 = "" And p2 = "" Then
                    DBA.AddEmptyNet(net, ll, lnet, Errors)
                Else
                    DBA.AddNet(net, p1, p2, LineNo, ll, tl, lnet, True, Errors)
                    PinCount += 1
                End If
            End If
nextline:
        End While

        DBA.AddToET("EOFE", LineNo, True, "N", tl, "", Errors, "C")
endnets:
        ' This repeats the single-node check for the last net, because no further .ADD_TER line
        ' will trigger it.
        If PinCount = 1 Then
            DBA.AddToET("SNN", ll, True, "N", lnet, "", Errors, "I")
        End If
        NetErrors = NetErrors & Errors

        Return WTF.ToBool(Errors)

    End Function

    ''' <summary>
    ''' Like ReadNets, this starts with the line passed in tl and returns the line that stopped it,
    ''' leaving its tokens in Aray so LoadWireList can recognise .ADD_TER.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim ErrorMessage, comp, part, pkg As String 'ET Array Vars
        Dim tse As Boolean
        Dim xtrs As Integer
        Dim HavePart, HavePkg As Boolean

        comp = ""
        pkg = ""
        tse = True
        part = ""
        xtrs = 0
        ErrorMessage = ""
        HavePart = False
        HavePkg = False

        While Not obr.Peek = -1
            If Not tse Then
                tl = WTF.ReadLine(obr, LineNo, False, True)
            Else
                tse = False
            End If

            If tl = "" Then GoTo NextPart
            xtrs = WTF.SplitString(tl, " ", False, False, WTF.Aray)
            ' Aray is re-split on every line, so a stopping .ADD_TER line leaves its own tokens
            ' behind for the caller.
            If UCase(WTF.Aray(0)) = ".ADD_TER" Or UCase(WTF.Aray(0)) = ".END" Then GoTo EndParts
            HavePart = False
            HavePkg = False

            '* Either use COMP, PKG Group line OR more than 4 lines in the ".ADD_COM .... With
            '* the COMP, PKG Group, the other lines are errors.

            Select Case xtrs
                ' The field count picks the layout. Two fields is .ADD_COM "R1" with neither part
                ' nor package. Three fields adds a package, and four fields a part written twice.
                ' Any other count keeps only the component and adds a PCE entry.
                Case 2
                    comp = WTF.Aray(1)
                    part = ""
                    pkg = ""
                    HavePart = True
                    HavePkg = True
                Case 3
                    comp = WTF.Aray(1)
                    part = ""
                    pkg = WTF.Aray(2)
                    HavePkg = True
                Case 4
                    comp = WTF.Aray(1)
                    part = WTF.Aray(2)
                    pkg = ""
                    HavePart = True
                Case Else
                    comp = WTF.Aray(1)
                    part = ""
                    pkg = ""
                    HavePart = True
                    HavePkg = True

                    DBA.AddToET("PCE", LineNo, True, "C", tl, "", ErrorMessage, "E")
            End Select
            ' Each field must carry exactly two quote characters, and the quotes are removed after
            ' the check.
            If comp.Split(WTF.Quote).Length - 1 <> 2 Then
                DBA.AddToET("CBM", LineNo, True, "C", tl, Chr(34), ErrorMessage, "E")
            End If
            comp = WTF.TrimIt(comp, Chr(34))

            ' A three-field line has only a package to check. Every other count goes through the
            ' part and fourth-field checks.
            If xtrs = 3 Then

                If pkg.Split(WTF.Quote).Length - 1 <> 2 Then ' pin does not equal 2 quotes
                    DBA.AddToET("PKGBM", LineNo, True, "C", tl, Chr(34), ErrorMessage, "E")
                End If
                pkg = WTF.TrimIt(pkg, Chr(34))

            Else
                If xtrs <> 2 And part.Split(WTF.Quote).Length - 1 <> 2 Then  ' part does not equal 2 quotes
                    DBA.AddToET("PRTBM", LineNo, True, "C", tl, Chr(34), ErrorMessage, "E")
                End If
                part = WTF.TrimIt(part, Chr(34))

                ' A line shorter than three fields is resized before Aray(3) is read. A two-field
                ' line is legal here, so the PCE entry is added only for shorter lines.
                If xtrs < 3 Then
                    If xtrs <> 2 Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", ErrorMessage, "E")
                    WTF.RedimIt(WTF.Aray, 3)
                End If

                ' The fourth field is the repeated part name, and its quotes are checked with the
                ' same PRTBM code.
                If WTF.Aray(3) <> "" Then
                    If WTF.Aray(3).Split(WTF.Quote).Length - 1 <> 2 Then  ' DES does not equal 2 quotes
                        DBA.AddToET("PRTBM", LineNo, True, "C", tl, Chr(34), ErrorMessage, "E")
                    End If
                    WTF.Aray(3) = WTF.TrimIt(WTF.Aray(3), Chr(34))
                End If
            End If

            ' The flags are worked out again from the trimmed names. Both end True only when
            ' neither a part nor a package was given, e.g. .ADD_COM "R1"; a line such as .ADD_COM
            ' "R1" "0805" leaves both False.
            HavePart = False
            HavePkg = False

            If part <> "" Or pkg <> "" Then
                If part = "" And xtrs = 4 Then
                    HavePart = True
                ElseIf pkg = "" And xtrs = 3 Then
                    HavePkg = True
                End If
            Else
                HavePart = True
                HavePkg = True
            End If
            'This checks if there is a line of ".ADD_COM X X " without a part of pkg.  If two X's, then X is the part.  If 3 X's, then the last is X is the package
            DBA.AddComponent(comp, HavePart, part, HavePkg, pkg, False, "", False, "", LineNo, tl, True, ErrorMessage)
NextPart:
        End While
        ' This entry is reached only when the file ends before any .ADD_TER or .END line, because
        ' the GoTo to EndParts jumps past it.
        DBA.AddToET("EOFE", LineNo, True, "C", "", "", ErrorMessage, "E")
EndParts:
        PartErrors = PartErrors & ErrorMessage

        Return WTF.ToBool(ErrorMessage)

    End Function

#End Region
End Class
