''' <summary>
''' Reads and writes a text wire list made of a "PARTS LIST" section and a "NET LIST" section, each
''' closed by an "EOS" line, in either a "Standard" layout or a column-padded "Formatted" layout.
''' The part and net data live in the DBA object and the text helpers in WTF, so SetDB and SetWTF
''' must be called before saving or loading. Saving writes the components and then the nets through
''' one StreamWriter, sharing a running line counter that the error entries refer to, and reports
''' through DBA.SaveEnd. Loading first scans the whole file in GetFileType to pick the layout and
''' check punctuation. It then rereads the file, hands the reader to ReadComponents or ReadNets at
''' each section heading, and finishes with DBA.LoadEnd.
''' </summary>
Public Class ScicardsF
    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Punctuation the file still needs. GetFileType resets it to "$" and passes each line through
    ''' DBA.NeedsPunctuation; LoadWireList rejects the file when anything is left.
    ''' </summary>
    Dim needs As String = "$"

    ''' <summary>
    ''' Supplies the data store that every save and load reads from and writes to.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function


    ''' <summary>
    ''' Supplies the reading, writing and string helpers used throughout.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    ''' <summary>
    ''' Both sections get the same ln, so line numbers in error entries run on across the whole
    ''' file. DBA.DSO chooses the sorted arrays or the unsorted ones, and the choice applies to both
    ''' sections.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, _
     ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, _
     ByRef ProjectName As String)

        Dim zTmp As String = ""
        Dim ln As Integer = 1
        Dim CompsError As Boolean = False
        Dim NetsError As Boolean = False
        Dim cw As New System.IO.StreamWriter(filn)
        If DBA.DSO = True Then
            CompsError = WriteComponents(cw, ln, PartErrors, DBA.SortedParts)
            NetsError = WriteNets(cw, ln, NetErrors, DBA.SortedNets)
        Else
            CompsError = WriteComponents(cw, ln, PartErrors, DBA.Parts)
            NetsError = WriteNets(cw, ln, NetErrors, DBA.Nets)
        End If

        ' The writer is closed before SaveEnd, so the file is complete when SaveEnd receives filn.
        cw.Close()
        cw.Dispose()
        DBA.SaveEnd(CompsError, PartHdr, PartErrors, True, "", "", _
            NetsError, NetHdr, NetErrors, WireListFile, filn, True)

    End Sub

    ''' <summary>
    ''' Each net is written as a NODENAME header line followed by its pins, four to a line. Errors
    ''' from DBA.CheckCP collect in ErrText, which is appended to NetErrors; the return value is
    ''' WTF.ToBool of that text.
    ''' </summary>
    Private Function WriteNets(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, _
      ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean

        Dim zTmp As String = ""
        Dim NetLen As Integer = 0
        Dim ln1 As Integer = 0
        Dim df1 As String = ""
        Dim FirstPass As Boolean = True
        Dim tmp As String = ""
        Dim P As Integer = 0
        Dim pinn As String = ""
        Dim lsep As String = ""
        Dim EmptyNet As Boolean = False
        Dim ErrText As String = ""
        Dim SNN1 As Integer

        ' The designator column width comes from the widest designator, pin or alternate pin name.
        ' Like every loop here, this one stops at UBound - 1. The lookahead ARAN(SNN1 + 1) further
        ' down relies on that to stay in range.
        For SNN1 = 0 To UBound(ARAN) - 1
            If Len(ARAN(SNN1).Component) > NetLen Then NetLen = Len(ARAN(SNN1).Component)
            If Len(ARAN(SNN1).Pin) > NetLen Then NetLen = Len(ARAN(SNN1).Pin)
            If Len(ARAN(SNN1).AltPin) > NetLen Then NetLen = Len(ARAN(SNN1).AltPin)
        Next
        NetLen = NetLen + 2               'Allow 2 spaces between Designator & Pin 
        P = P + 1
        ' Example: if the longest name is "U12", the width is 3 + 2 = 5, then raised to the floor
        ' of 10.
        If NetLen < 10 Then NetLen = 10
        ' P is always 3 here, so each shorter pin is right-aligned in 3 columns. "5" becomes "  5".
        If P < 3 Then P = 3

        zTmp = "NET LIST"
        WTF.WriteLine(obw, LineNo, zTmp)

        If DBA.SubOutFileFormat = "Formatted" Then
            zTmp = ""
            WTF.WriteLine(obw, LineNo, zTmp)
        End If

        For SNN1 = 0 To UBound(ARAN) - 1

            pinn = DBA.GetPin(SNN1, ARAN)

            ' A new net begins whenever the Net name differs from the previous entry's, so each
            ' net's entries must be contiguous.
            If ARAN(SNN1).Net <> df1 Then 'New Net
                df1 = ARAN(SNN1).Net
                If DBA.IsEmptyNet(ARAN(SNN1).Component, pinn, SNN1, ARAN) = True Then
                    ' When DBA.DDEN is set, this entry is skipped entirely, with no header and no
                    ' pin, although df1 already holds its name.
                    If DBA.DDEN = True Then Continue For
                    EmptyNet = True
                End If
                ' The previous net's pin line is written only now. The Trim test drops a line that
                ' holds only the indent, which happens after a full line of four pins has already
                ' been written.
                If FirstPass = True Then
                    FirstPass = False
                Else
                    If zTmp.Trim <> "" Then
                        WTF.WriteLine(obw, LineNo, zTmp)
                    End If
                End If

                ' Standard indents header and pin lines by one space and Formatted by two; lsep
                ' also separates the columns.
                If DBA.SubOutFileFormat = "Standard" Then
                    zTmp = " NODENAME " & df1 & " $"
                Else
                    zTmp = "NODENAME " & df1 & " $"
                End If

                ' An empty net is recorded as an "EN" entry with severity "I" at the line number
                ' of its header.
                If EmptyNet = True Then DBA.AddToET("EN", LineNo, True, "N", "", df1, ErrText, "I")
                EmptyNet = False
                WTF.WriteLine(obw, LineNo, zTmp)

                If DBA.SubOutFileFormat = "Standard" Then
                    zTmp = " "
                    lsep = " "
                Else
                    zTmp = "  "
                    lsep = "  "
                End If
                ln1 = 0
            End If

            ' The designator is left-justified to NetLen. The pin is right-justified to three
            ' columns or to its own length if longer, so a pin "5" is written as "  5".
            If ARAN(SNN1).Component = "" Then
                tmp = Space(NetLen)
            Else
                tmp = WTF.LeftStr(ARAN(SNN1).Component & Space(NetLen), NetLen)
            End If
            zTmp = zTmp & lsep & tmp & lsep & WTF.RightStr(Space(P) & pinn, Math.Max(P, Len(pinn)))
            ' CheckCP receives the line built so far and may add an error for this designator and
            ' pin to ErrText.
            DBA.CheckCP(ARAN(SNN1).Component, pinn, SNN1, LineNo, zTmp, ErrText, ARAN)

            ln1 = ln1 + 1
            ' After four pins the line is written. If the next entry belongs to the same net, lsep
            ' and "$" are appended first to mark the continuation.
            If ln1 = 4 Then
                If ARAN(SNN1 + 1).Net = ARAN(SNN1).Net Then
                    zTmp = zTmp & lsep & "$"
                End If
                WTF.WriteLine(obw, LineNo, zTmp)
                ln1 = 0
                If DBA.SubOutFileFormat = "Standard" Then
                    zTmp = " "
                Else
                    zTmp = "  "
                End If
            End If
        Next

        ' Flushes the last net's pending pins before the closing EOS.
        If Trim(zTmp) <> "" Then WTF.WriteLine(obw, LineNo, zTmp)

        zTmp = "EOS"
        WTF.WriteLine(obw, LineNo, zTmp)
        NetErrors = NetErrors & ErrText
        WriteNets = WTF.ToBool(ErrText)

    End Function

    ''' <summary>
    ''' Makes two passes over the array. The first measures the longest part and package names, with
    ''' floors of 18 and 16, for the Formatted columns; the second writes one line per component.
    ''' With DSO off, GetXrefFromEDWin fills DBA.XPart and DBA.XPkg, so it must be called again for
    ''' each component in the second pass.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, _
      ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean

        Dim zTmp As String = ""
        Dim zTmp2 As String = ""
        Dim part As String = ""
        Dim Pkg As String = ""
        Dim xprt As String = ""
        Dim pln As Integer = 0
        Dim pkgln As Integer = 0
        Dim ARAPos As Integer
        For ARAPos = 0 To UBound(ARAP) - 1
            If DBA.DSO = True Then
                DBA.XPart = ARAP(ARAPos).Part
                DBA.XPkg = ARAP(ARAPos).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(ARAPos).XRefID, ARAP(ARAPos).Value, ARAP(ARAPos).CompType)
            End If
            If Len(DBA.XPart) > pln Then pln = Len(DBA.XPart)
            If Len(DBA.XPkg) > pkgln Then pkgln = Len(DBA.XPkg)
        Next
        If pln < 18 Then pln = 18
        If pkgln < 16 Then pkgln = 16

        zTmp = "PARTS LIST"
        WTF.WriteLine(obw, LineNo, zTmp)

        If DBA.SubOutFileFormat = "Formatted" Then
            zTmp = ""
            WTF.WriteLine(obw, LineNo, zTmp)
        End If

        For ARAPos = 0 To UBound(ARAP) - 1

            If DBA.DSO = True Then
                DBA.XPart = ARAP(ARAPos).Part
                DBA.XPkg = ARAP(ARAPos).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(ARAPos).XRefID, ARAP(ARAPos).Value, ARAP(ARAPos).CompType)
            End If

            ' A missing name is written as "NONE" so the line keeps all of its fields. The checks
            ' below still receive the raw DBA.XPart and DBA.XPkg.
            If DBA.XPart = "" Then
                part = "NONE"
            Else
                part = DBA.XPart
            End If
            If DBA.XPkg = "" Then
                Pkg = "NONE"
            Else
                Pkg = DBA.XPkg
            End If

            ' Standard: a two-space indent, then package, part and designator separated by single
            ' spaces. Formatted: part and package padded to the measured widths, with the
            ' designator last.
            If DBA.SubOutFileFormat = "Standard" Then
                zTmp = "  " & Pkg & " " & part & " " & ARAP(ARAPos).Component
            Else
                zTmp = WTF.PadRight(part, pln)
                zTmp = zTmp & WTF.PadRight(Pkg, pkgln)
                zTmp = zTmp & ARAP(ARAPos).Component
            End If

            ' Each check may add an error for this line to zTmp2; the package is checked only in
            ' Formatted. zTmp2 is appended to PartErrors, and the return value is WTF.ToBool of
            ' it.
            DBA.ChkOutVal("C", ARAP(ARAPos).Component, LineNo, True, "C", zTmp, zTmp2)
            DBA.ChkOutVal("PRT", DBA.XPart, LineNo, True, "C", zTmp, zTmp2)
            If DBA.SubOutFileFormat = "Formatted" Then DBA.ChkOutVal("PKG", DBA.XPkg, LineNo, True, "C", zTmp, zTmp2)
            WTF.WriteLine(obw, LineNo, zTmp)
        Next
        zTmp = "EOS"
        WTF.WriteLine(obw, LineNo, zTmp)
        PartErrors = PartErrors & zTmp2
        WriteComponents = WTF.ToBool(zTmp2)
    End Function


    ''' <summary>
    ''' If the file is missing, the sub returns without calling LoadEnd, so nothing is reported. If
    ''' GetFileType rejects the file, only header errors are recorded and no section is read, but
    ''' LoadEnd is still called.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, _
      ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, _
      ByRef WireListFile As String, ByRef ProjectName As String)

        'Checks to see if the file exists
        If System.IO.File.Exists(filn) = False Then
            Exit Sub
        End If

        Dim tl As String = ""
        Dim ReadError As Boolean = False
        Dim HasParts As Boolean = False
        Dim LineNo As Integer = 0
        Dim CompsErr As Boolean = False
        Dim NetsErr As Boolean = False
        ' GetFileType reads the file with its own reader, so this reader still starts at the first
        ' line.
        Dim ibr As New System.IO.StreamReader(filn)
        Dim FileType As String

        FileType = GetFileType(filn, LineNo)
        ' Fails when no layout was recognised or when needs still holds required punctuation; IFFN
        ' reports what remains. tl is still empty at this point.
        If FileType = "" Or needs <> "" Then 'Tests to see if the punctuation is correct
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", tl, needs, HeaderErrors, "C")
        ElseIf DBA.PunctuationErr <> "" Then
            ' GetFileType left LineNo at the first line with forbidden punctuation, so IFFP points
            ' there.
            DBA.AddToET("IFFP", LineNo, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' The count restarts because GetFileType advanced it to the end of the file.
            LineNo = 0
            Do Until ibr.Peek = -1
                tl = WTF.ReadLine(ibr, LineNo, True, False)
                If tl = "" Then Continue Do
                If WTF.LeftStr(tl, 1) = "*" Then Continue Do
                ' ReadComponents can stop on a "NET LIST" line and leave it in tl. The separate If
                ' below, not an ElseIf, then starts ReadNets in the same pass.
                If tl = "PARTS LIST" Then
                    HasParts = True
                    CompsErr = ReadComponents(ibr, PartErrors, LineNo, tl, FileType)
                End If
                If tl = "NET LIST" Then
                    HasParts = True
                    NetsErr = ReadNets(ibr, NetErrors, LineNo, tl)
                End If
            Loop
        End If
        ibr.Close()
        ibr.Dispose()
        DBA.LoadEnd(True, "", "", CompsErr, PartHdr, PartErrors, True, _
        "", "", NetsErr, NetHdr, NetErrors, True, _
        "", "", 0, "", 0, "", WireListFile, filn, True)

    End Sub

    ''' <summary>
    ''' Returns "Standard" or "Formatted" only when the file has both section headings, an EOS line
    ''' and a line holding both NODENAME and "$"; otherwise it returns "". Lines are uppercased
    ''' before testing. ln ends at the last line read, or at the first line with a forbidden
    ''' character if there is one.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String

        Dim rtrn As String = ""
        Dim tl As String = ""
        Dim HasComp As Boolean = False
        Dim HasNets As Boolean = False
        Dim EndOK As Boolean = False
        Dim SF As System.IO.StreamReader
        Dim NoP As Boolean = False
        Dim Stand As Boolean = False
        Dim Fmt1 As Boolean = False
        Dim PLn As Integer = 0
        Dim Bad As String = ""

        ' Reset so that a previous load's leftover does not carry over.
        needs = "$"
        SF = New System.IO.StreamReader(filn)   'Tests to see if the file is correct

        Do Until SF.Peek = -1

            tl = UCase(WTF.ReadLine(SF, ln, False, False))
            If tl = "" Then       'skips blank lines
            Else
                If tl = "PARTS LIST" Then           'Tests to see if the file contains parts list
                    HasComp = True
                End If
                If tl = "NET LIST" Then       'Tests to see if the file contains Nets list
                    HasNets = True
                End If
                If tl = "EOS" Then                    'Tests to see if the file contains EOS
                    EndOK = True
                End If
                If tl.Contains("NODENAME") And tl.Contains("$") Then NoP = True

                ' Four spaces in a row inside the parts section mark the padded Formatted columns.
                ' The Standard writer uses only single spaces after its two-space indent.
                If HasComp = True And HasNets = False And tl.Contains("    ") Then Fmt1 = True

                ' Only the first offending line is kept. Its PunctuationErr is saved in Bad,
                ' because later HasPuncuation calls may replace it, and it is restored after the
                ' loop.
                If PLn = 0 And DBA.HasPuncuation(tl, "({[" & ControlChars.Quote & "'=,:;#*|!^") = True Then
                    PLn = ln
                    Bad = DBA.PunctuationErr
                End If
                ' needs passes through every non-blank line, and whatever is left at the end is
                ' what LoadWireList tests.
                needs = DBA.NeedsPunctuation(tl, needs)
            End If

        Loop
        'Tests to see if the properties are correct
        If HasComp = True And HasNets = True And EndOK = True And (NoP = True Or Stand = True) And Fmt1 = False Then
            rtrn = "Standard"
        End If
        If HasComp = True And HasNets = True And EndOK = True And (NoP = True Or Stand = True) And Fmt1 = True Then
            rtrn = "Formatted"
        End If
        If PLn <> 0 Then
            ln = PLn
            DBA.PunctuationErr = Bad
        End If

        SF.Close()
        SF.Dispose()
        Return rtrn

    End Function

    ''' <summary>
    ''' Reads up to EOS or end of file. A NODENAME or NODE line opens a net; every other line is
    ''' read as designator and pin pairs for DBA.AddNet. tl returns the last line read, and errors
    ''' are appended to NetErrors.
    ''' </summary>
    Private Function ReadNets(ByVal obr As System.IO.StreamReader, ByRef NetErrors As String, _
      ByRef LineNo As Integer, ByRef tl As String) As Boolean

        Dim NetName As String = ""
        Dim NetErr As Boolean = False
        Dim Comp As String = ""
        Dim lparts As Integer = 0
        Dim Pin As String = "'"
        Dim PartDeclar As String = ""
        Dim DpinLn As String = ""
        Dim DLinNo As Integer = 0
        ' SP is True only for the first pair after a header. FP is False between a header and its
        ' first pin. nn counts the pins of the current net.
        Dim SP As Boolean = False
        Dim FP As Boolean = True
        Dim nn As Integer = 0          'NODE NAME
        Dim ErrText As String = ""
        Dim np As Integer

        Do Until obr.Peek = -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue Do
            If WTF.LeftStr(tl, 1) = "*" Then Continue Do
            lparts = WTF.SplitString(tl, " ")

            ' EOS shares this branch so that the closing checks for the previous net still run.
            If UCase(WTF.Aray(0)) = "NODENAME" Or UCase(WTF.Aray(0)) = "NODE" Or UCase(tl) = "EOS" Then

                If UCase(WTF.Aray(0)) = "NODENAME" Or UCase(WTF.Aray(0)) = "NODE" Then
                    If WTF.RightStr(tl, 1) <> "$" Then DBA.AddToET("BLFMM", LineNo, True, "N", tl, "$", ErrText, "E")
                    ' "NODE 7" produces the net name "NODE7".
                    If UCase(WTF.Aray(0)) = "NODE" Then WTF.Aray(1) = "NODE" & WTF.Aray(1)
                End If

                ' A previous header with no pins is recorded as an empty net. FP starts as True,
                ' so the first header does not trigger this.
                If FP = False Then DBA.AddEmptyNet(NetName, DLinNo, DpinLn, ErrText)

                ' On EOS, the single-pin check for the last net happens at AgainB2 instead of on
                ' the next line.
                If UCase(tl) = "EOS" Then GoTo AgainB2
                ' A net with exactly one pin gets an informational "SNN" entry at its header line.
                If nn = 1 Then DBA.AddToET("SNN", DLinNo, True, "N", DpinLn, "", ErrText, "I")

                NetName = WTF.Aray(1)
                DpinLn = tl
                DLinNo = LineNo
                SP = True
                FP = False
                nn = 0
            Else
                ' A trailing "$" marks a continuation, and the last token is dropped before
                ' pairing. For example, "U1 1 U2 3 $" gives five tokens, cut to four, which form
                ' the pairs (U1,1) and (U2,3).
                If WTF.RightStr(tl, 1) = "$" Then
                    tl = WTF.TrimItRight(tl, "$")
                    lparts = WTF.RedimIt(WTF.Aray, lparts - 1)
                End If
                ' With an odd count the array grows by one, so the last designator still gets a
                ' pin slot.
                If WTF.isEven(lparts) = False Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", ErrText, "E")
                    lparts = WTF.RedimIt(WTF.Aray, lparts + 1)  'Corrects the punctuation error
                End If
                For np = 0 To lparts - 1 Step 2

                    Comp = WTF.Aray(np)
                    Pin = WTF.Aray(np + 1)
                    DBA.AddNet(NetName, Comp, Pin, LineNo, DLinNo, Comp & " " & Pin, DpinLn, SP, ErrText)
                    FP = True
                    SP = False
                    nn = nn + 1
                Next
            End If

        Loop


        ' Reached only when the file ends without EOS, because EOS jumps past this line.
        DBA.AddToET("EOFE", LineNo, True, "N", tl, "", ErrText, "E")
AgainB2:
        If nn = 1 Then DBA.AddToET("SNN", DLinNo, True, "N", DpinLn, "", ErrText, "I")
        If UCase(tl) <> "EOS" Then DBA.AddToET("SMM", LineNo, True, "N", tl, "EOS", ErrText, "E")

        NetErrors = NetErrors & ErrText
        Return WTF.ToBool(ErrText)

    End Function

    ''' <summary>
    ''' Reads up to EOS, "NET LIST" or end of file, returning the stopping line in tl. A line that
    ''' starts with a space goes to AddComponent with SP False; any other line goes with SP True.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As System.IO.StreamReader, ByRef PartErrors As String, _
      ByRef LineNo As Integer, ByRef tl As String, ByVal FileType As String) As Boolean

        Dim xprt As String = "" 'Crossreference part number
        Dim part As String = ""  'Component part number
        Dim Compon As String = "" 'Component designator
        Dim ErrText As String = ""
        Dim CompType As Integer = 0
        Dim pn As Integer = 0
        Dim SP As Boolean = False


        Do Until obr.Peek = -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then Continue Do
            If WTF.LeftStr(tl, 1) = "*" Then Continue Do
            If UCase(tl) = "EOS" Then GoTo AgainBA2
            If UCase(tl) = "NET LIST" Then GoTo AgainBA2
            If WTF.LeftStr(tl, 1) = " " Then
                tl = Trim(tl)
                pn = WTF.SplitString(tl, " ", False, False, WTF.Aray)
                SP = False
            Else
                pn = WTF.SplitString(tl, " ")
                SP = True           'Varables used to tell with the first line of a component
            End If
            ' The array is then forced to three slots, so extra fields are dropped and missing
            ' fields still exist.
            If pn <> 3 Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", ErrText, "E")
            pn = WTF.RedimIt(WTF.Aray, 3)           'Resets the array so the first 3 colums can be used.
            xprt = WTF.Aray(0)
            Compon = WTF.Aray(1)
            part = WTF.Aray(2)
            ' For fields "A B C", Standard gives designator A, cross-reference B and part C.
            ' Otherwise the cross-reference is A and the designator is B.
            If FileType = "Standard" Then xprt = WTF.Aray(1) : Compon = WTF.Aray(0)

            DBA.AddComponent(part, True, xprt, SP, Compon, _
             False, "", False, "", LineNo, tl, True, ErrText)

        Loop

        'Checks to see if end of file
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", ErrText, "C")

AgainBA2:
        ' Stopping on "NET LIST" or at the end of the file leaves tl not equal to EOS, so "SMM" is
        ' recorded.
        If UCase(tl) <> "EOS" Then DBA.AddToET("SMM", LineNo, True, "C", tl, "EOS", ErrText, "E")

        PartErrors = PartErrors & ErrText
        Return WTF.ToBool(ErrText)

    End Function

End Class
