' Reads and writes CADSTAR wirelists in three layouts: CSP, a net-only list ending in .EOD, and
' HEA and HEAQ, which list components and then nets and end in .END, with HEAQ quoting every
' value. On save, SaveWireList picks the layout from DBA.SubOutFileFormat, writes the fixed header
' lines, hands the body to WriteComponents and WriteNets, and passes their results to DBA.SaveEnd.
' On load, GetFileType first scans the whole file to classify it and check its punctuation.
' LoadWireList then calls the readers in order, and each leaves its last line in the shared ByRef
' tl so the next reader or the end-marker check starts from it. SetDB and SetWTF must be called
' before either path, because both use DBA and WTF throughout.
Imports DBArrays.DBArrays
Public Class CADStarF
    ''' <summary>
    ''' Helper object that supplies line reading and writing, splitting into the shared Aray field,
    ''' quote trimming and ToBool; it is set only through SetWTF.
    ''' </summary>
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Holds the punctuation that GetFileType reports as still needed; LoadWireList rejects the
    ''' file unless it is empty. GetFileType resets it to this starting value on every scan.
    ''' </summary>
    Private needs As String = """._"
    ''' <summary>
    ''' Stores the data object used by every save and load path; it has no Return, so it yields the
    ''' default False.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    ''' <summary>
    ''' Stores the helper object; like SetDB, it yields the default False.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    ''' <summary>
    ''' Writes the layout named in DBA.SubOutFileFormat; with any other value only an empty file is
    ''' written and both success flags stay False. DBA.DSO picks the sorted arrays over the original
    ''' order.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        ' writes a CADSTAR *.fmt formatted wirelist
        Dim ln As String = ""
        Dim LineNo As Integer = 1
        Dim GoodPart As Boolean = False
        Dim GoodNet As Boolean = False
        ' Creating the writer overwrites any existing file at filn.
        Dim obw As IO.StreamWriter = New IO.StreamWriter(filn)
        Select Case DBA.SubOutFileFormat
            ' CSP has no component section, so only nets are written between the .CON header and
            ' .EOD.
            Case "CSP"
                ln = ".CSP 23"
                WTF.WriteLine(obw, LineNo, ln)
                ln = ".PCB"
                WTF.WriteLine(obw, LineNo, ln)
                ln = ".CON"
                WTF.WriteLine(obw, LineNo, ln)
                ln = ""
                WTF.WriteLine(obw, LineNo, ln)
                'write netlist
                If DBA.DSO = True Then
                    GoodNet = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
                Else
                    GoodNet = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
                End If
                ln = ""
                WTF.WriteLine(obw, LineNo, ln)
                ln = ".EOD"
                WTF.WriteLine(obw, LineNo, ln)
                ' With no components written, the part result is forced to True so that
                ' DBA.SaveEnd sees only the net result for this layout.
                GoodPart = True
            Case "HEA"
                ln = ".HEA"
                WTF.WriteLine(obw, LineNo, ln)
                ' The .TIM line stamps the current local date and time in space-separated fields.
                ln = ".TIM " & Format(Now(), "yyyy M d h m s")
                WTF.WriteLine(obw, LineNo, ln)
                ln = ".TYP FULL"
                WTF.WriteLine(obw, LineNo, ln)
                ln = ""
                WTF.WriteLine(obw, LineNo, ln)
                ln = ".REM"
                WTF.WriteLine(obw, LineNo, ln)
                ln = "        ASSY.    = "
                WTF.WriteLine(obw, LineNo, ln)
                ln = "        REV.     = "
                WTF.WriteLine(obw, LineNo, ln)
                ln = "        Engineer = "
                WTF.WriteLine(obw, LineNo, ln)
                ln = ".EOR"
                WTF.WriteLine(obw, LineNo, ln)
                ln = ""
                WTF.WriteLine(obw, LineNo, ln)
                ln = ".REM"
                WTF.WriteLine(obw, LineNo, ln)
                ln = "        Component Listing: "
                WTF.WriteLine(obw, LineNo, ln)
                ln = ".EOR"
                WTF.WriteLine(obw, LineNo, ln)
                ln = ""
                WTF.WriteLine(obw, LineNo, ln)
                ' HEA writes components before nets, which is the order ReadComponents and
                ' ReadNets expect when the file is loaded back.
                If DBA.DSO = True Then
                    GoodPart = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
                Else
                    GoodPart = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
                End If
                ln = ""
                WTF.WriteLine(obw, LineNo, ln)
                ln = ".REM"
                WTF.WriteLine(obw, LineNo, ln)
                ln = "        Node Listing: "
                WTF.WriteLine(obw, LineNo, ln)
                ln = ".EOR"
                WTF.WriteLine(obw, LineNo, ln)
                If DBA.DSO = True Then
                    GoodNet = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
                Else
                    GoodNet = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
                End If
                ln = ""
                WTF.WriteLine(obw, LineNo, ln)
                ln = ".END"
                WTF.WriteLine(obw, LineNo, ln)
            ' HEAQ drops the remark blocks and writes only .HEA, the components, the nets and
            ' .END.
            Case "HEAQ"
                ln = ".HEA"
                WTF.WriteLine(obw, LineNo, ln)
                If DBA.DSO = True Then
                    GoodPart = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
                    GoodNet = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
                Else
                    GoodPart = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
                    GoodNet = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
                End If
                ln = ""
                WTF.WriteLine(obw, LineNo, ln)
                ln = ".END"
                WTF.WriteLine(obw, LineNo, ln)
        End Select
        obw.Close()
        obw.Dispose()
        ' The writer is closed before DBA.SaveEnd runs, so the file is complete when the results
        ' and the file name are reported.
        DBA.SaveEnd(GoodPart, PartHdr, PartErrors, True, "", "", GoodNet, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Writes one block per net in the current output layout. It works on runs of consecutive
    ''' entries that share the same Net value, so the array must already be grouped by net. Problems
    ''' found by DBA checks build up in Last; they are appended to NetErrors and turned into the
    ''' result with WTF.ToBool.
    ''' </summary>
    Private Function WriteNets(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As Net) As Boolean
        Dim ln As String = ""
        Dim LastNet As String = ""
        Dim LastComp As String = ""
        Dim pin As String = ""
        Dim temp As Integer = 0
        Dim First As Boolean = True
        Dim FirstCell As String = ""
        Dim SecondCell As String = ""
        Dim Last As String = ""
        Dim isEN As Boolean = False
        ' The loop stops one short of UBound, so the array's last slot is never written.
        For i As Integer = 0 To UBound(ARAN) - 1
            Select Case DBA.SubOutFileFormat
                Case "CSP"
                    pin = DBA.GetPin(i, ARAN)
                    LastComp = ARAN(i).Component
                    ' A change of net name first flushes the pending member line of the previous
                    ' net, then starts the new net with its quoted name on a line of its own.
                    If LastNet <> ARAN(i).Net Then
                        If First = True Then
                            First = False
                        Else
                            If ln <> "" Then
                                If FirstCell <> "" And SecondCell <> "" Then
                                    ln = FirstCell & " " & SecondCell & " " & ln
                                End If
                                If Trim(ln) <> "" Then
                                    WTF.WriteLine(obw, LineNo, ln)
                                End If
                            End If
                        End If
                        LastNet = ARAN(i).Net
                        ln = """" & ARAN(i).Net & """"
                        isEN = False
                        ' If DBA.DDEN is set, an empty net skips its name line through SkipEN;
                        ' otherwise it is reported with the "EN" code and still written.
                        If DBA.IsEmptyNet(ARAN(i).Component, pin, i, ARAN) = True Then
                            isEN = True
                            If DBA.DDEN = True Then
                                GoTo SkipEN
                            End If
                            DBA.AddToET("EN", LineNo, True, "N", ln, ARAN(i).Net, Last, "I")
                        End If
                        WTF.WriteLine(obw, LineNo, ln)
SkipEN:                 temp = 0
                        ln = ""
                        FirstCell = ""
                        SecondCell = ""
                    End If
                    ' Members are joined as "component pin" pairs separated by spaces on one
                    ' pending line.
                    If ln = "" Then
                        ln = ln & LastComp & " " & pin
                    Else
                        ln = ln & " " & LastComp & " " & pin
                    End If
                    ' The component and pin of an empty net are not checked with ChkOutVal.
                    If isEN = False Then
                        DBA.ChkOutVal("C", LastComp, LineNo, True, "N", ln, Last)
                        DBA.ChkOutVal("PIN", pin, LineNo, True, "N", ln, Last)
                    End If
                    temp = temp + 1
                    ' After eight pairs the line is written. Its last pair is kept in FirstCell
                    ' and SecondCell and repeated at the start of the next line. For example, ten
                    ' members give a line of pairs 1 to 8 and then a line holding pairs 8, 9 and
                    ' 10. ReadZukenNets drops that repeated leading pair when it reads the file
                    ' back.
                    If temp = 8 Then
                        If FirstCell <> "" And SecondCell <> "" Then
                            ln = FirstCell & " " & SecondCell & " " & ln
                        End If
                        If Trim(ln) <> "" Then
                            WTF.WriteLine(obw, LineNo, ln)
                        End If
                        FirstCell = LastComp
                        SecondCell = pin
                        ln = ""
                        temp = 0
                    End If
                ' HEA and HEAQ write each net as a .ADD_TER line naming the first member and the
                ' net, followed by the remaining members.
                Case "HEA", "HEAQ"
                    pin = DBA.GetPin(i, ARAN)
                    ' Every new net is preceded by a blank line, unless DBA.DDEN suppresses an
                    ' empty net.
                    If ARAN(i).Net <> LastNet Then
                        isEN = False
                        If DBA.IsEmptyNet(ARAN(i).Component, pin, i, ARAN) = True Then
                            If DBA.DDEN = True Then
                                isEN = True
                            Else
                                ' LineNo + 1 points the report at the .ADD_TER line, which is
                                ' written after the blank line.
                                DBA.AddToET("EN", LineNo + 1, True, "N", ln, ARAN(i).Net, Last, "I")
                            End If
                        End If
                        ln = ""
                        If isEN = False Then
                            WTF.WriteLine(obw, LineNo, ln)
                        End If
                        LastNet = ARAN(i).Net
                        ' HEAQ quotes each field and separates the fields with spaces, while HEA
                        ' separates bare fields with tabs. For example, net N1 with U1 pin 1 gives
                        ' .ADD_TER "U1" "1" "N1" in HEAQ.
                        If DBA.SubOutFileFormat = "HEAQ" Then
                            ln = ".ADD_TER """ & ARAN(i).Component & """ """ & pin & """ """ & LastNet & """"
                        Else
                            ln = ".ADD_TER" & vbTab & ARAN(i).Component & vbTab & pin & vbTab & LastNet
                        End If
                        If isEN = False Then
                            WTF.WriteLine(obw, LineNo, ln)
                        End If
                        temp = 0
                    Else
                        ' temp counts the members written after the .ADD_TER line: the first gets
                        ' a .TER prefix, and later ones are indented continuation lines with no
                        ' keyword.
                        If temp = 0 Then
                            If DBA.SubOutFileFormat = "HEAQ" Then
                                ln = ".TER     """ & ARAN(i).Component & """ """ & pin & """"
                            Else
                                ln = ".TER" & vbTab & vbTab & ARAN(i).Component & vbTab & pin
                            End If
                            WTF.WriteLine(obw, LineNo, ln)
                            temp = temp + 1
                        ElseIf temp > 0 Then
                            If DBA.SubOutFileFormat = "HEAQ" Then
                                ln = "         """ & ARAN(i).Component & """ """ & pin & """"
                            Else
                                ln = vbTab & vbTab & ARAN(i).Component & vbTab & pin
                            End If
                            WTF.WriteLine(obw, LineNo, ln)
                        End If
                    End If
            End Select
        Next i
        ' In CSP the last net's pending member line is still unwritten when the loop ends, so it
        ' is flushed here; the HEA forms write every line as they go.
        Select Case DBA.SubOutFileFormat
            Case "CSP"
                If Trim(ln) <> "" Then
                    WTF.WriteLine(obw, LineNo, ln)
                End If
        End Select
        ' Last holds only the text gathered by this call, and that text is appended to the
        ' caller's running NetErrors.
        NetErrors = NetErrors & Last
        Return WTF.ToBool(Last)
    End Function

    ''' <summary>
    ''' Writes one .ADD_COM line per component, taking the part and package either from the sorted
    ''' array or from a lookup keyed by cross-reference, value and type. A blank part or package
    ''' falls back to the "CADStar" default. The number of fields written tells ReadComponents
    ''' whether a part or a package is given: four fields with the part repeated, or three fields
    ''' with the package.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As Part) As Boolean
        Dim ln As String = ""
        Dim Last As String = ""
        Dim xp As String = ""
        Dim xpk As String = ""
        For i As Integer = 0 To UBound(ARAP) - 1
            ' With DBA.DSO the sorted array already carries the part and package, and they are
            ' copied into DBA.XPart and DBA.XPkg. Otherwise GetXrefFromEDWin runs, and those two
            ' properties are read after it.
            If DBA.DSO = True Then
                DBA.XPart = ARAP(i).Part
                DBA.XPkg = ARAP(i).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If
            If DBA.XPart = "" Then ' try to get default part
                xp = DBA.GetDefault("CADStar", "Part")
            Else
                xp = DBA.XPart
            End If
            If DBA.XPkg = "" Then ' try to get default package
                xpk = DBA.GetDefault("CADStar", "Pkg")
            Else
                xpk = DBA.XPkg
            End If
            ' The branch is chosen by the looked-up DBA.XPart and DBA.XPkg, not by the values
            ' after defaults. A found part wins, then a found package. When neither was found, the
            ' default part in xp is written.
            If DBA.XPart <> "" Then
                If DBA.SubOutFileFormat = "HEAQ" Then
                    ln = ".ADD_COM """ & ARAP(i).Component & """ """ & xp & """ """ & xp & """"
                Else
                    ln = ".ADD_COM" & vbTab & ARAP(i).Component & vbTab & xp & vbTab & xp
                End If
                DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", ln, Last)
                DBA.ChkOutVal("PRT", DBA.XPart, xp, LineNo, True, "C", ln, Last)
            Else
                If DBA.XPkg <> "" Then
                    If DBA.SubOutFileFormat = "HEAQ" Then
                        ln = ".ADD_COM """ & ARAP(i).Component & """ """ & xpk & """"
                    Else
                        ln = ".ADD_COM" & vbTab & ARAP(i).Component & vbTab & xpk
                    End If
                    DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", ln, Last)
                    DBA.ChkOutVal("PKG", DBA.XPkg, xpk, LineNo, True, "C", ln, Last)
                Else
                    If DBA.SubOutFileFormat = "HEAQ" Then
                        ln = ".ADD_COM """ & ARAP(i).Component & """ """ & xp & """ """ & xp & """"
                    Else
                        ln = ".ADD_COM" & vbTab & ARAP(i).Component & vbTab & xp & vbTab & xp
                    End If
                    DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", ln, Last)
                    DBA.ChkOutVal("PRT", DBA.XPart, xp, LineNo, True, "C", ln, Last)
                End If
            End If
            ' Exactly one line is written per array entry, whichever branch built it.
            WTF.WriteLine(obw, LineNo, ln)
        Next i
        PartErrors = PartErrors & Last
        Return WTF.ToBool(Last)
    End Function

    ''' <summary>
    ''' Classifies the file, rejects it on format or punctuation problems, and otherwise runs the
    ''' readers for its layout. Every outcome except a missing file ends in DBA.LoadEnd with the
    ''' section results and error text.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef ValueHdr As String, ByRef ValueErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        ' reads the CADSTAR *.fmt wirelist
        If IO.File.Exists(filn) = False Then
            Return
        End If
        Dim GoodHdr As Boolean = False
        Dim tl As String = ""
        Dim FndEnd As Integer = 0
        Dim FndEOD As Integer = 0
        Dim rl As Boolean = False
        Dim GoodPart As Boolean = False
        Dim FileType As Integer = 0
        Dim CSPComps As Boolean = False
        Dim CSPNets As Boolean = False
        Dim FndRemark As Boolean = False
        Dim FndEndB As Boolean = False

        ' This reader stays at the start of the file, because GetFileType scans the file with its
        ' own separate reader.
        Dim ibr As New IO.StreamReader(filn)
        ' FileType is passed as GetFileType's line counter. On return it holds the line to blame
        ' for a punctuation problem, and it is used as the line number in the errors below.
        Dim FTR As String = GetFileType(filn, FileType)
        ' An unknown layout or any punctuation still listed in needs rejects the whole file; the
        ' IFFN entry records exactly what is listed.
        If (FTR = "") Or (needs <> "") Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors)
            If needs <> "" Then
                DBA.AddToET("IFFN", FileType, True, "F", tl, needs, HeaderErrors)
            End If
        Else
            ' DBA.PunctuationErr is set by GetFileType when a line in the checked region contains
            ' a character from its forbidden list.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", FileType, True, "F", tl, DBA.PunctuationErr, HeaderErrors)
            Else
                ' The line counter is reset because the readers count lines again from the top of
                ' the file with ibr.
                FileType = 0
                Select Case FTR
                    Case "CSP"
                        DBA.SubInFileFormat = "CSP"
                        GoodHdr = True
                        ' CSP has no header or component section to validate, so both flags are
                        ' set to True up front.
                        GoodPart = True
                        CSPNets = ReadZukenNets(ibr, NetErrors, FileType, tl)
                        ' The readers return the line they stopped on through tl, so the end
                        ' marker is checked against the line that ended parsing.
                        If UCase(Trim(tl)) = ".EOD" Then
                            FndEndB = True
                        End If
                    Case "HEA"
                        DBA.SubInFileFormat = "HEA"
                        GoodHdr = True
                        GoodPart = ReadComponents(ibr, PartErrors, FileType, tl)
                        CSPNets = ReadNets(ibr, NetErrors, FileType, tl)
                        If UCase(tl) = ".END" Then
                            FndEndB = True
                        End If
                    Case "HEAQ"
                        DBA.SubInFileFormat = "HEAQ"
                        GoodHdr = True
                        GoodPart = ReadComponents(ibr, PartErrors, FileType, tl)
                        CSPNets = ReadQNets(ibr, NetErrors, FileType, tl)
                        If UCase(tl) = ".END" Then
                            FndEndB = True
                        End If
                    Case Else
                        DBA.AddToET("IFF", 0, True, "N", "", "", HeaderErrors)
                End Select
                ' A reader that stops anywhere other than the layout's end marker leaves FndEndB
                ' False, and an FMM error names the marker that was expected.
                If FndEndB = False Then
                    If FTR = "CSP" Then
                        DBA.AddToET("FMM", FileType, True, "E", tl, ".EOD", EndErrors, "E")
                    Else
                        DBA.AddToET("FMM", FileType, True, "E", tl, ".END", EndErrors, "E")
                    End If
                End If
            End If
        End If
        ibr.Close()
        ibr.Dispose()
        DBA.LoadEnd(GoodHdr, Header, HeaderErrors, GoodPart, PartHdr, PartErrors, True, "", "", CSPNets, NetHdr, NetErrors, True, EndHdr, EndErrors, 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Scans every line in upper case and sets flags for the keywords, markers and quotes it finds.
    ''' CSP needs .CSP, at least one quote, .EOD, and no .ADD_COM or .ADD_TER. HEAQ needs .HEA,
    ''' .ADD_COM, .ADD_TER, .END and quotes, and HEA needs the same with no quotes. For example, a
    ''' file with .HEA, .ADD_COM, .ADD_TER and .END lines and no quote character returns "HEA". A
    ''' file that fits none of these returns an empty string.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        ' returns which CADSTAR wirelist format the file has (CSP, HEA or HEAQ)
        Dim ftl As String = ""
        Dim hasQuotes As Boolean = False
        Dim tl As String = ""
        Dim haveADD_COM As Boolean = False
        Dim haveADD_TER As Boolean = False
        Dim haveEND As Boolean = False
        Dim haveEOD As Boolean = False
        Dim haveCSP As Boolean = False
        Dim haveHEA As Boolean = False
        Dim havREM As Boolean = False
        Dim pc As Integer = 0
        Dim pct As String = ""
        Dim ibr As New IO.StreamReader(filn)
        ' needs is reset so that results from an earlier file do not carry over.
        needs = """._"
        Do Until ibr.Peek = -1
            tl = UCase(WTF.ReadLine(ibr, ln, True, True))

            ' SplitString fills WTF.Aray, and element 0 is then compared against the keywords.
            WTF.SplitString(tl, " ")
            If InStr(tl, """") > 0 Then
                hasQuotes = True
            End If
            If WTF.Aray(0) = ".ADD_COM" Then
                haveADD_COM = True
            End If
            If WTF.Aray(0) = ".ADD_TER" Then
                haveADD_TER = True
            End If
            If tl = ".END" Then
                haveEND = True
            End If
            If tl = ".EOD" Then
                haveEOD = True
            End If
            If WTF.Aray(0) = ".CSP" Then
                haveCSP = True
            End If
            If WTF.Aray(0) = ".HEA" Then
                haveHEA = True
            End If
            ' Lines from .REM up to .EOR are remark text. The .REM line itself is excluded from
            ' the punctuation checks, while the .EOR line is checked.
            If tl.Contains(".REM") = True Then
                havREM = True
            End If
            If tl.Contains(".EOR") Then
                havREM = False
            End If
            ' Punctuation is checked only outside remarks and only once a .ADD_COM or .CSP line
            ' has been seen, so header text before that point is ignored.
            If havREM = False And (haveADD_COM Or haveCSP) Then
                ' pc keeps the first offending line, and later hits do not replace it or its
                ' message.
                If pc = 0 And DBA.HasPuncuation(tl, "({['=,:;#*|!^") Then
                    pc = ln
                    pct = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(tl, needs)
            End If
        Loop
        ' CSP files drop the underscore from needs, and HEA files drop the quote, so neither
        ' layout is rejected for lacking that character.
        If haveCSP = True And hasQuotes = True And haveADD_COM = False And haveADD_TER = False And haveEOD = True Then
            needs = needs.Replace("_", "")
            ftl = "CSP"
        End If
        ' The HEAQ and HEA tests differ only in the hasQuotes flag, so at most one of them can
        ' match.
        If haveHEA And haveADD_COM And haveADD_TER And hasQuotes And haveEND Then
            ftl = "HEAQ"
        End If
        If haveHEA And haveADD_COM And haveADD_TER And hasQuotes = False And haveEND Then
            needs = needs.Replace("""", "")
            ftl = "HEA"
        End If
        ' When punctuation was found, the line counter is overwritten with that line's number, and
        ' DBA.PunctuationErr is restored from the first hit.
        If pc <> 0 Then
            ln = pc
            DBA.PunctuationErr = pct
        End If
        ibr.Close()
        ibr.Dispose()
        Return ftl
    End Function

#Region "Zuken HDL/CSP Functions"

    ''' <summary>
    ''' Reads header lines until the first line that starts with a quote, which is where the CSP net
    ''' names begin, noting whether .PCB and .CON were present.
    ''' </summary>
    Private Function ReadZukenHeader(ByVal obr As IO.StreamReader, ByRef HeaderErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        ' reads the .HEADER of the CADSTAR wirelist (*.fmt)
        Dim HavPCB As Boolean = False
        Dim HavCON As Boolean = False
        Dim ln As String = ""
        Do Until obr.Peek = -1
            tl = WTF.ReadLine(obr, LineNo, False, True)
            If tl = "" Then Continue Do
            If WTF.LeftStr(tl, 1) = """" Then GoTo CheckHeader
            If UCase(Trim(tl)) = ".PCB" Then HavPCB = True
            If UCase(Trim(tl)) = ".CON" Then HavCON = True
            'ignore the rest of the Header
        Loop
        ' Only reached when the file ends before any quoted line; the .PCB and .CON checks still
        ' run afterwards.
        DBA.AddToET("EOFE", LineNo, True, "H", tl, "", ln)
CheckHeader:
        If HavPCB = False Then
            DBA.AddToET("PM", LineNo, True, "H", tl, ".PCB", ln, "E")
        End If
        If HavCON = False Then
            DBA.AddToET("PM", LineNo, True, "H", tl, ".CON", ln, "E")
        End If
        ' ln collects only this section's error text, which is appended to HeaderErrors and then
        ' turned into the result.
        HeaderErrors = HeaderErrors & ln
        Return WTF.ToBool(ln)
    End Function

    ''' <summary>
    ''' Parses CSP nets. A quoted line with a single field starts a net, and the lines after it hold
    ''' "component pin" pairs. It reports empty nets, nets with only one member, unbalanced quotes
    ''' and odd field counts, and stops at .EOD.
    ''' </summary>
    Private Function ReadZukenNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        ' reads the *.DDF netlist part of the .fmt file
        Dim LastComp As String = ""
        Dim LastPin As String = ""
        Dim GoodNet As Boolean = False
        Dim ln As String = ""
        Dim GoodLine As Boolean = False
        ' readline starts True, so the first pass of the second loop reuses the net-name line
        ' already found by the first loop instead of reading past it.
        Dim readline As Boolean = True
        Dim NumOfQuotes As Integer = 0
        Dim ptr As Integer = 0
        Dim PrevNet As String = ""
        Dim GoodPrev As Boolean = True
        Dim PrevLn As String = ""
        Dim PrevLl As Integer = 0
        Dim hasRiders As Boolean = False
        Dim SaveRiders As Boolean = False
        Dim FirstCell As String = ""
        Dim SecondCell As String = ""
        Dim PtrMt As Integer = 0
        ' Skips ahead to the first line that starts with a quote; reaching the end of the file
        ' first is reported as EOFE and skips all net parsing.
        Do Until obr.Peek = -1
            tl = WTF.ReadLine(obr, LineNo, True, True)
            If WTF.LeftStr(tl, 1) = """" Then
                GoTo ReadNetLines
            End If
        Loop
        DBA.AddToET("EOFE", LineNo, True, "N", tl, "", ln)
        GoTo EndNets
ReadNetLines:
        Do Until obr.Peek = -1
            If readline = False Then
                tl = WTF.ReadLine(obr, LineNo, True, True)
            End If
            readline = False
            If tl = "" Then Continue Do
            ' Lines starting with * are skipped as comment lines.
            If WTF.LeftStr(tl, 1) = "*" Then Continue Do
            ptr = WTF.SplitString(tl, " ", False, False, WTF.Aray)
            NumOfQuotes = tl.Split(WTF.Quote).Length - 1
            ' A new net first settles the previous one: if it never got a member it goes to
            ' AddEmptyNet, and if PtrMt shows exactly one member an SNN note is raised.
            If NumOfQuotes > 0 And ptr = 1 Then 'start of a net
                If NumOfQuotes <> 2 Then
                    DBA.AddToET("NETBM", LineNo, True, "N", tl, """", ln, "E")
                End If
                If GoodPrev = False Then
                    DBA.AddEmptyNet(PrevNet, PrevLl, PrevLn, ln)
                End If
                If PtrMt = 1 Then
                    DBA.AddToET("SNN", PrevLl, True, "N", PrevLn, "", ln, "I")
                End If
                PrevLn = tl
                PrevLl = LineNo
                PrevNet = WTF.TrimIt(tl, """")
                GoodPrev = False
                SaveRiders = True
                PtrMt = 0
            Else
                ' A member line must be free of quotes. A quoted line with more than one field is
                ' reported as BLF and adds nothing.
                If Not UCase(Trim(tl)) = ".EOD" Then
                    If NumOfQuotes > 0 Then
                        DBA.AddToET("BLF", LineNo, True, "N", tl, "", ln)
                    Else
                        ' An odd number of fields leaves a component without a pin. It is reported
                        ' as PCE, and the array is grown by one slot so the pairing loop still
                        ' runs.
                        If Not WTF.isEven(ptr) Then
                            DBA.AddToET("PCE", LineNo, True, "N", tl, "", ln, "E")
                            ptr = WTF.RedimIt(WTF.Aray, ptr + 1)
                        End If
                        For j As Integer = 0 To ptr - 1 Step 2
                            LastComp = WTF.Aray(j)
                            LastPin = WTF.Aray(j + 1)
                            ' A leading pair equal to the last pair of the previous line is
                            ' skipped. This undoes the repeat that WriteNets puts at the start of
                            ' each continuation line.
                            If j = 0 Then
                                If FirstCell = LastComp And SecondCell = LastPin Then Continue For
                            End If
                            GoodPrev = True
                            ' SaveRiders is True only for a net's first stored member, and it is
                            ' cleared straight after.
                            DBA.AddNet(PrevNet, LastComp, LastPin, LineNo, PrevLl, WTF.Aray(j) & " " & WTF.Aray(j + 1), PrevLn, SaveRiders, ln)
                            SaveRiders = False
                            FirstCell = LastComp
                            SecondCell = LastPin
                            PtrMt = PtrMt + 1
                        Next j
                    End If
                Else
                    ' On .EOD the current net still gets its empty-net check, and tl is left
                    ' holding .EOD so LoadWireList can confirm the end marker.
                    If GoodPrev = False Then
                        DBA.AddEmptyNet(PrevNet, PrevLl, PrevLn, ln)
                    End If
                    GoTo EndNets
                End If
            End If
        Loop
        ' Reached only when the file runs out before .EOD.
        DBA.AddToET("EOFE", LineNo, True, "E", tl, "", ln, "E")
EndNets:
        ' The last net's single-member check is repeated here because no later net line will
        ' trigger it.
        If PtrMt = 1 Then
            DBA.AddToET("SNN", PrevLl, True, "N", PrevLn, "", ln, "I")
        End If
        NetErrors = NetErrors & ln
        Return WTF.ToBool(ln)
    End Function

#End Region

    ''' <summary>
    ''' Parses HEA nets. Each .ADD_TER line opens a net with its first member, and the following
    ''' lines add members to that net. It stops at .END and reports single-member nets, bad field
    ''' counts and unbalanced quotes.
    ''' </summary>
    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        ' reads the nets from the end of a CADSTAR full wirelist file .HEA
        Dim ErrText As String = ""
        Dim GoodNet As Boolean = False
        Dim GoodLine As Boolean = False
        Dim LastPin As String = ""
        Dim LastComp As String = ""
        Dim LastNet As String = ""
        ' readline starts True, so the first pass handles the line ReadComponents stopped on,
        ' usually the first .ADD_TER.
        Dim readline As Boolean = True
        Dim NumOfQuotes As Integer = 0
        Dim GoodPrev As Boolean = False
        Dim PrevLn As String = ""
        Dim PrevLl As Integer = 0
        Dim hasRiders As Boolean = False
        Dim NetLn As Integer = 0
        Dim temp As Integer = 0
        Do Until obr.Peek = -1
            If readline = False Then
                tl = WTF.ReadLine(obr, LineNo, False, True)
            End If
            readline = False
            If tl = "" Then Continue Do
            ' .END jumps straight to the final check and leaves tl as .END for LoadWireList.
            If UCase(tl) = ".END" Then GoTo EndNets
            NumOfQuotes = tl.Split(WTF.Quote).Length - 1
            If NumOfQuotes > 0 Then
                hasRiders = True
            Else
                hasRiders = False
            End If
            NetLn = WTF.SplitString(tl, " ", False, False, WTF.Aray)
            ' Every line is expected to split into four fields. Any other count is reported as PCE
            ' and the array is resized to four, so the fixed positions used below can still be
            ' read.
            If NetLn <> 4 Then
                NetLn = WTF.RedimIt(WTF.Aray, 4)
                DBA.AddToET("PCE", LineNo, True, "N", tl, "", ErrText, "E")
            End If
            ' temp counts the members stored for the current net, and a value of 1 when the next
            ' net opens raises SNN for the previous one.
            If UCase(WTF.Aray(0)) = ".ADD_TER" Then
                If temp = 1 Then
                    DBA.AddToET("SNN", PrevLl, True, "N", PrevLn, "", ErrText, "I")
                End If
                temp = 0
                PrevLn = tl
                PrevLl = LineNo
                ' On .ADD_TER the fields are component, pin, net.
                LastComp = WTF.Aray(1)
                LastPin = WTF.Aray(2)
                LastNet = WTF.Aray(3)
                GoodPrev = True
                ' An .ADD_TER line with empty component and pin records an empty net and adds no
                ' member.
                If LastComp = "" And LastPin = "" Then
                    DBA.AddEmptyNet(LastNet, PrevLl, PrevLn, ErrText)
                    Continue Do
                End If
            Else
                ' Member lines take component and pin from fields 2 and 3. The net name carries
                ' over in LastNet from the last .ADD_TER.
                LastComp = WTF.Aray(2)
                LastPin = WTF.Aray(3)
            End If
            ' If any quote appears on the line, each value taken from it must carry exactly two
            ' quotes, and the quotes are stripped before storing.
            If hasRiders = True Then ' has riders
                NumOfQuotes = LastComp.Split(WTF.Quote).Length - 1
                If NumOfQuotes <> 2 Then
                    DBA.AddToET("CBM", LineNo, True, "N", tl, """", ErrText, "E")
                End If
                LastComp = WTF.TrimIt(LastComp, """")
                NumOfQuotes = LastPin.Split(WTF.Quote).Length - 1
                If NumOfQuotes <> 2 Then
                    DBA.AddToET("PINBM", LineNo, True, "N", tl, """", ErrText, "E")
                End If
                LastPin = WTF.TrimIt(LastPin, """")
                ' Only an .ADD_TER line carries a net name, so only that line's net field is
                ' checked and trimmed; member lines reuse the trimmed name.
                If GoodPrev = True Then
                    NumOfQuotes = LastNet.Split(WTF.Quote).Length - 1
                    If NumOfQuotes <> 2 Then
                        DBA.AddToET("NETBM", LineNo, True, "N", tl, """", ErrText, "E")
                    End If
                    LastNet = WTF.TrimIt(LastNet, """")
                End If
            End If
            ' GoodPrev is True only for the member taken from the .ADD_TER line, which tells
            ' AddNet that the entry opens a net.
            DBA.AddNet(LastNet, LastComp, LastPin, LineNo, PrevLl, tl, PrevLn, GoodPrev, ErrText)
            GoodPrev = False
            temp = temp + 1
        Loop
        DBA.AddToET("EOFE", LineNo, True, "E", tl, "", ErrText, "E")
EndNets:
        If temp = 1 Then
            DBA.AddToET("SNN", PrevLl, True, "N", PrevLn, "", ErrText, "I")
        End If
        NetErrors = NetErrors & ErrText
        Return WTF.ToBool(ErrText)
    End Function

    ''' <summary>
    ''' Parses HEAQ nets, where every value is quoted and each line's field count gives its kind:
    ''' four for .ADD_TER with a net, three for .TER, and two for a plain continuation line.
    ''' </summary>
    Private Function ReadQNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        ' reads the nets from the end of a CADSTAR full wirelist file .HEA with quoted values
        Dim ErrText As String = ""
        Dim GoodNet As Boolean = False
        Dim GoodLine As Boolean = False
        Dim LastPin As String = ""
        Dim LastComp As String = ""
        Dim LastNet As String = ""
        Dim readline As Boolean = True
        Dim NumOfQuotes As Integer = 0
        Dim ptr As Integer = 0
        Dim GoodPrev As Boolean = False
        Dim PrevLn As String = ""
        Dim PrevLl As Integer = 0
        Dim hasRiders As Boolean = False
        Dim PtrMt As Integer = 0
        Do Until obr.Peek = -1
            If readline = False Then
                tl = WTF.ReadLine(obr, LineNo, False, True)
            End If
            readline = False
            If tl = "" Then Continue Do
            ' .END ends the section and stays in tl for the end-marker check in LoadWireList.
            If UCase(tl) = ".END" Then GoTo EndNets
            ptr = WTF.SplitString(tl, " ")
            If ptr = 4 And UCase(WTF.Aray(0)) = ".ADD_TER" Then
                LastComp = WTF.Aray(1)
                LastPin = WTF.Aray(2)
                LastNet = WTF.Aray(3)
                If PtrMt = 1 Then
                    DBA.AddToET("SNN", PrevLl, True, "N", PrevLn, "", ErrText, "I")
                End If
                PrevLn = tl
                PrevLl = LineNo
                GoodPrev = True
                PtrMt = 0
            ElseIf ptr = 3 And UCase(WTF.Aray(0)) = ".TER" Then
                LastComp = WTF.Aray(1)
                LastPin = WTF.Aray(2)
            ElseIf ptr = 2 Then
                LastComp = WTF.Aray(0)
                LastPin = WTF.Aray(1)
            Else
                ' On any other field count the line is reported as PCE, and component and pin keep
                ' the values from the previous line.
                DBA.AddToET("PCE", LineNo, True, "N", tl, "", ErrText, "E")
            End If
            ' Only .ADD_TER lines have their net quotes checked and stripped, so later lines reuse
            ' the already-trimmed name.
            If UCase(WTF.Aray(0)) = ".ADD_TER" Then
                NumOfQuotes = LastNet.Split(WTF.Quote).Length - 1
                If NumOfQuotes <> 2 Then
                    DBA.AddToET("NETBM", LineNo, True, "N", tl, """", ErrText, "E")
                End If
                LastNet = WTF.TrimIt(LastNet, """")
            End If
            ' Quotes on component and pin are checked on every line, because HEAQ quotes them
            ' always.
            NumOfQuotes = LastComp.Split(WTF.Quote).Length - 1
            If NumOfQuotes <> 2 Then
                DBA.AddToET("CBM", LineNo, True, "N", tl, """", ErrText, "E")
            End If
            LastComp = WTF.TrimIt(LastComp, """")
            NumOfQuotes = LastPin.Split(WTF.Quote).Length - 1
            If NumOfQuotes <> 2 Then
                DBA.AddToET("PINBM", LineNo, True, "N", tl, """", ErrText, "E")
            End If
            LastPin = WTF.TrimIt(LastPin, """")
            ' An empty component and pin pair marks an empty net; it is not counted in PtrMt and
            ' does not clear GoodPrev.
            If LastComp = "" And LastPin = "" Then
                DBA.AddEmptyNet(LastNet, PrevLl, PrevLn, ErrText)
            Else
                DBA.AddNet(LastNet, LastComp, LastPin, LineNo, PrevLl, tl, PrevLn, GoodPrev, ErrText)
                GoodPrev = False
                PtrMt = PtrMt + 1
            End If
        Loop
        DBA.AddToET("EOFE", LineNo, True, "N", tl, "", ErrText, "E")
EndNets:
        If PtrMt = 1 Then
            DBA.AddToET("SNN", PrevLl, True, "N", PrevLn, "", ErrText, "I")
        End If
        NetErrors = NetErrors & ErrText
        Return WTF.ToBool(ErrText)
    End Function

    ''' <summary>
    ''' Reads .ADD_COM lines until the first .ADD_TER or .END and stores each component with its
    ''' part or package. Other lines, such as header and remark lines, are passed over. It stops
    ''' with tl still holding the line that ended the section, for the net reader to pick up.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As IO.StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        ' reads the components from the first part of a CADSTAR full wirelist file .HEA
        Dim Last As String = ""
        Dim HasRiders As Boolean = False
        Dim ln As String = ""
        Dim readline As Boolean = True
        Dim NumOfQuotes As Integer = 0
        Dim LastPart As String = ""
        Dim LastPkg As String = ""
        Dim ptr2 As Integer = 0
        Dim LastComp As String = ""
        Dim Hascp As Boolean = False
        Dim HasPk As Boolean = False

        Do Until obr.Peek = -1
            If readline = False Then
                tl = WTF.ReadLine(obr, LineNo, False, True)
            End If
            readline = False
            If tl = "" Then Continue Do
            ptr2 = WTF.SplitString(tl, " ", False, False, WTF.Aray)
            ' The section ends on .ADD_TER or .END, and that line is not consumed.
            If UCase(WTF.Aray(0)) = ".ADD_TER" Or UCase(WTF.Aray(0)) = ".END" Then GoTo EndComponents
            If Not UCase(Trim(WTF.Aray(0))) = ".ADD_COM" Then Continue Do
            NumOfQuotes = tl.Split(WTF.Quote).Length - 1 'test for riders.
            If NumOfQuotes > 0 Then
                HasRiders = True
            Else
                HasRiders = False
            End If
            HasPk = False
            Hascp = False
            ' The field count says what the line carries: two means component only, three adds a
            ' package, and four adds a part, matching the four-field form where WriteComponents
            ' repeats the part. Hascp is True when no part was read, and HasPk is True when no
            ' package was read.
            Select Case ptr2
                Case 2 ' just comp
                    LastComp = WTF.Aray(1)
                    LastPart = ""
                    LastPkg = ""
                    HasPk = True
                    Hascp = True
                Case 3 ' comp and pkg
                    LastComp = WTF.Aray(1)
                    LastPart = ""
                    LastPkg = WTF.Aray(2)
                    Hascp = True
                Case 4 ' comp and part
                    LastComp = WTF.Aray(1)
                    LastPart = WTF.Aray(2)
                    LastPkg = ""
                    HasPk = True
                Case Else
                    LastComp = WTF.Aray(1)
                    LastPart = ""
                    LastPkg = ""
                    HasPk = True
                    Hascp = True
                    DBA.AddToET("PCE", LineNo, True, "C", tl, "", Last, "E")
            End Select
            ' Quoted lines must have exactly two quote marks on each value. Quotes are stripped
            ' from the component and from the package or part, depending on the field count.
            If HasRiders = True Then ' has riders
                NumOfQuotes = LastComp.Split(WTF.Quote).Length - 1
                If NumOfQuotes <> 2 Then
                    DBA.AddToET("CBM", LineNo, True, "C", tl, """", Last, "E")
                End If
                LastComp = WTF.TrimIt(LastComp, """")
                If ptr2 = 3 Then
                    NumOfQuotes = LastPkg.Split(WTF.Quote).Length - 1
                    If NumOfQuotes <> 2 Then
                        DBA.AddToET("PKGBM", LineNo, True, "C", tl, """", Last, "E")
                    End If
                    LastPkg = WTF.TrimIt(LastPkg, """")
                Else
                    NumOfQuotes = LastPart.Split(WTF.Quote).Length - 1 'test for bad rider marks
                    If NumOfQuotes <> 2 Then
                        DBA.AddToET("PRTBM", LineNo, True, "C", tl, """", Last, "E")
                    End If
                    LastPart = WTF.TrimIt(LastPart, """")
                    If WTF.Aray(3) <> "" Then
                        NumOfQuotes = WTF.Aray(3).Split(WTF.Quote).Length - 1
                        If NumOfQuotes <> 2 Then
                            DBA.AddToET("PRTBM", LineNo, True, "C", tl, """", Last, "E")
                        End If
                        WTF.Aray(3) = WTF.TrimIt(WTF.Aray(3), """")
                    End If
                End If
            End If
            ' Each accepted .ADD_COM line is stored at once with its line number and text, so
            ' errors can point back to the source line.
            DBA.AddComponent(LastComp, HasPk, LastPart, Hascp, LastPkg, False, "", False, "", LineNo, tl, True, Last)
        Loop
        ' Reached only when the file ends with no .ADD_TER or .END after the components.
        DBA.AddToET("EOFE", LineNo, True, "C", "", "", Last)
EndComponents:
        PartErrors = PartErrors & Last
        Return WTF.ToBool(Last)
    End Function

End Class
