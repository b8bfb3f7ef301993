' Reads and writes a bracketed netlist text format and a quoted CSV variant. Every component and
' net passes through the shared DBArrays instance, and every line passes through the Functions
' helper; SetDB and SetWTF must set both before any other call. LoadWireList first scans the whole
' file with GetFileType to classify it and check punctuation, then rereads it. During that second
' read it hands control to ReadComponents at the first "[" line and to ReadNets at the "(" line
' where components stop. SaveWireList writes all component blocks and then all net blocks through
' one writer, so a single line counter runs through both sections. Errors from each section are
' gathered in local text, appended to the caller's ByRef strings and passed on to DBA.LoadEnd or
' DBA.SaveEnd.
Imports System.IO
Imports DBArrays
Imports WTFunctions

Public Class AltiumF
    ''' <summary>
    ''' Helper used here for every line read and write, split and bracket count; set by SetWTF and
    ''' needed before any Load or Save call.
    ''' </summary>
    Private WTF As Functions
    ''' <summary>
    ''' Shared component and net store that the readers fill and the writers read; set by SetDB and
    ''' needed before any Load or Save call.
    ''' </summary>
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Punctuation marks still expected in the file. GetFileType resets it to "[]()-" and passes it
    ''' through DBA.NeedsPunctuation for each line from the first "[" on; LoadWireList treats any
    ''' text left here as a format error.
    ''' </summary>
    Private needs As String = "[]()-"


    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As Functions) As Boolean
        WTF = WTFX
    End Function

    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, _
                            ByRef PartErrors As String, ByRef NetHdr As String, _
                            ByRef NetErrors As String, ByRef WireListFile As String, _
                            ByRef ProjectName As String)

        Dim PinNo As String = ""
        Dim LineNo As Integer = 1
        Dim PartSaved As Boolean = False
        Dim NetSaved As Boolean = False
        ' Opening the writer on filn replaces any existing file; it is closed before SaveEnd runs,
        ' so the file is complete by then.
        Dim obw As New StreamWriter(filn)

        ' DSO selects the sorted copies of the arrays; otherwise they are written in stored order.
        ' The same LineNo carries on from components into nets, so net errors give their position
        ' in the whole file.
        If DBA.DSO Then
            PartSaved = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
            NetSaved = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            PartSaved = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
            NetSaved = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If

        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(PartSaved, PartHdr, PartErrors, True, "", "", NetSaved, NetHdr, _
                    NetErrors, WireListFile, filn, True)

    End Sub

    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, _
                                 ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) _
                                 As Boolean

        ' Creates and writes to a file the list of nodes(Pin) from nets. 
        ' PinNo is the originally read pin no.
        ' Error strings are used to make up an error log.

        Dim TextLine As String = ""      ' temp storage string #1
        Dim temp As String = ""        ' temp storage string #2
        Dim NetHold As Boolean = True       ' first cycle only to avoid the ')' output
        Dim ErrorText As String = ""
        Dim PinNo As String = ""
        Dim FirstLine As Boolean = False

        ' Rows of one net are expected to be adjacent, since a new block opens whenever Net
        ' differs from the previous row's. Elements 0 to UBound-1 are written, leaving out the top
        ' slot. Example: rows A/U1/1, A/U2/3, then a net B that IsEmptyNet flags, whose row has no
        ' component or pin. These give "(", "A", "U1-1", "U2-3", ")", "(", "B", ")". With DDEN
        ' set, B is dropped and only A's block is written.
        For i As Integer = 0 To UBound(ARAN) - 1
            Dim X As Integer = i

            PinNo = DBA.GetPin(i, ARAN)
            ' On a net change the previous block is closed with ")". This is skipped for the first
            ' net (NetHold) and after a net dropped as empty (FirstLine): a dropped net opened no
            ' block, and the block before it was already closed.
            If temp <> ARAN(i).Net Then
                If Not NetHold Then
                    TextLine = ")"
                    If FirstLine = True Then
                        FirstLine = False
                    Else
                        WTF.WriteLine(obw, LineNo, TextLine)
                    End If
                Else
                    NetHold = False
                End If
                temp = ARAN(i).Net
                ' With DDEN an empty net is left out entirely, and the Continue also skips its
                ' node line. Otherwise it is logged as EN and written as a block with a name but
                ' no node.
                If DBA.IsEmptyNet(ARAN(i).Component, PinNo, i, ARAN) Then
                    If DBA.DDEN Then
                        FirstLine = True
                        Continue For
                    End If
                    DBA.AddToET("EN", LineNo + 1, True, "N", "", temp, ErrorText, "I")
                End If
                TextLine = ("(")
                WTF.WriteLine(obw, LineNo, TextLine)
                TextLine = temp
                WTF.WriteLine(obw, LineNo, TextLine)
            End If

            TextLine = ARAN(i).Component & "-" & PinNo
            ' A row with neither component nor pin would print as a bare "-", so it is left out;
            ' this is how a kept empty net ends up with no node line.
            If TextLine = "-" Then
            Else
                DBA.CheckCP(ARAN(i).Component, PinNo, i, LineNo, TextLine, ErrorText, ARAN)
                WTF.WriteLine(obw, LineNo, TextLine)
            End If
        Next

        ' The last open block is closed here. This is skipped when no net was written (NetHold
        ' still True) or when the last net was dropped as empty, since its predecessor's ")" was
        ' written at the net change.
        TextLine = ")"
        If FirstLine = False And Not NetHold Then
            WTF.WriteLine(obw, LineNo, TextLine)
        End If

        ' The return value comes from this call's own ErrorText, not from the accumulated
        ' NetErrors.
        NetErrors += ErrorText

        Return WTF.ToBool(ErrorText)

    End Function

    Private Function WriteCSVNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, _
                                  ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) _
                                  As Boolean

        ' Creates and writes to a file the list of nodes(Pin) from nets. 
        ' PinNo is the originally read pin no.
        ' Error strings are used to make up an error log.

        Dim TextLine As String = ""      ' temp storage string #1
        Dim temp As String = ""        ' temp storage string #2
        Dim NetHold As Boolean = True       ' first cycle only to avoid the ')' output
        Dim ErrorText As String = ""
        Dim PinNo As String = ""

        Dim FirstLine As Boolean = False

        ' Header row naming the columns in the order each data row uses; ReadCSVNets skips it and
        ' reads the columns as net name, designator and pin.
        TextLine = """Net Name"",""Designator"",""Pin Number"","

        WTF.WriteLine(obw, LineNo, TextLine)

        For i As Integer = 0 To UBound(ARAN) - 1
            Dim X As Integer = i

            PinNo = DBA.GetPin(i, ARAN)

            ' FirstLine here marks the current row as an empty net. It is cleared on every row, so
            ' CheckCP runs on each row that is not an empty net.
            FirstLine = False
            If DBA.IsEmptyNet(ARAN(i).Component, PinNo, i, ARAN) Then
                If DBA.DDEN Then
                    FirstLine = False
                    Continue For
                End If
                FirstLine = True
                DBA.AddToET("EN", LineNo, True, "N", "", ARAN(i).Net, ErrorText, "I")
            End If
            ' Each row is fully quoted with a trailing comma. Example: net GND, component U1, pin
            ' 7 gives "GND","U1","7", with six quote marks, the count ReadCSVNets checks for.
            TextLine = """" & ARAN(i).Net & """,""" & ARAN(i).Component & _
                       """,""" & PinNo & ""","

            If Not FirstLine Then
                DBA.CheckCP(ARAN(i).Component, PinNo, i, LineNo, TextLine, ErrorText, ARAN)
            End If

            WTF.WriteLine(obw, LineNo, TextLine)

        Next

        NetErrors += ErrorText

        Return WTF.ToBool(ErrorText)

    End Function

    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, _
                                      ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) _
                                      As Boolean

        ' Writes the output to the file. The package and part are taken from
        ' the ARAP array or the cross reference, else the defaults are used.

        Dim XrefPart As String = ""
        Dim XrefPkg As String = ""
        Dim ErrorText As String = ""
        Dim temp As String = ""

        ' The format header line is written only for the "Long" output format; other formats start
        ' straight with the first block.
        If DBA.SubOutFileFormat = "Long" Then
            temp = "PROTEL NETLIST 2.0"
            WTF.WriteLine(obw, LineNo, temp)
        End If
        ' Each part becomes a nine-line block: "[", designator, package, part, three blank lines
        ' and "]". Elements 0 to UBound-1 are written.
        For i As Integer = 0 To UBound(ARAP) - 1
            Dim X As Integer = i
            temp = "["
            WTF.WriteLine(obw, LineNo, temp)
            ' DBA.XPart and DBA.XPkg carry this part's values. With DSO they are copied from the
            ' array; otherwise the cross-reference lookup on XRefID, Value and CompType fills
            ' them. An empty value falls back to the default for the format.
            If DBA.DSO Then
                DBA.XPart = ARAP(X).Part
                DBA.XPkg = ARAP(X).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(X).XRefID, ARAP(X).Value, ARAP(X).CompType)
            End If

            If DBA.XPart = "" Then
                XrefPart = DBA.GetDefault("Altium", "Part")
            Else
                XrefPart = DBA.XPart
            End If
            If DBA.XPkg = "" Then
                XrefPkg = DBA.GetDefault("Altium", "Pkg")
            Else
                XrefPkg = DBA.XPkg
            End If
            temp = ARAP(X).Component
            ' Each value is loaded into temp and checked by ChkOutVal, with messages collected in
            ' ErrorText, before temp is written.
            DBA.ChkOutVal("C", ARAP(X).Component, LineNo, True, "C", temp, ErrorText)
            WTF.WriteLine(obw, LineNo, temp)
            temp = XrefPkg
            ' For package and part, ChkOutVal receives both the looked-up value (possibly empty)
            ' and the value written after the default fallback.
            DBA.ChkOutVal("PKG", DBA.XPkg, XrefPkg, LineNo, True, "C", temp, ErrorText)
            WTF.WriteLine(obw, LineNo, temp)
            temp = XrefPart
            DBA.ChkOutVal("PRT", DBA.XPart, XrefPart, LineNo, True, "C", temp, ErrorText)
            WTF.WriteLine(obw, LineNo, temp)
            temp = ""
            WTF.WriteLine(obw, LineNo, temp)
            WTF.WriteLine(obw, LineNo, temp)
            WTF.WriteLine(obw, LineNo, temp)
            temp = "]"
            WTF.WriteLine(obw, LineNo, temp)

        Next


        PartErrors += ErrorText

        Return WTF.ToBool(ErrorText)

    End Function

    Private Function WriteCSVComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, _
                                      ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) _
                                      As Boolean

        ' Writes the output to the file. The package and part are taken from
        ' the ARAP array or the cross reference, else the defaults are used.

        Dim XrefPart As String = ""
        Dim XrefPkg As String = ""
        Dim ErrorText As String = ""
        Dim temp As String = ""


        ' Header row; LoadCSVPartList skips it and reads the columns back in this order as
        ' Component, Pcb and Part.
        temp = """Designator"",""PCB Ref"",""SCH Ref"","
        WTF.WriteLine(obw, LineNo, temp)

        For i As Integer = 0 To UBound(ARAP) - 1
            Dim X As Integer = i
            If DBA.DSO Then
                DBA.XPart = ARAP(X).Part
                DBA.XPkg = ARAP(X).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(X).XRefID, ARAP(X).Value, ARAP(X).CompType)
            End If

            If DBA.XPart = "" Then
                XrefPart = DBA.GetDefault("Altium", "Part")
            Else
                XrefPart = DBA.XPart
            End If
            If DBA.XPkg = "" Then
                XrefPkg = DBA.GetDefault("Altium", "Pkg")
            Else
                XrefPkg = DBA.XPkg
            End If

            ' The whole row is built first, so all three ChkOutVal calls see the same finished row
            ' in temp.
            temp = """" & ARAP(X).Component & """,""" & XrefPkg & """,""" & XrefPart & ""","

            DBA.ChkOutVal("C", ARAP(X).Component, LineNo, True, "C", temp, ErrorText)
            DBA.ChkOutVal("PKG", DBA.XPkg, XrefPkg, LineNo, True, "C", temp, ErrorText)
            DBA.ChkOutVal("PRT", DBA.XPart, XrefPart, LineNo, True, "C", temp, ErrorText)

            WTF.WriteLine(obw, LineNo, temp)
        Next


        PartErrors += ErrorText

        Return WTF.ToBool(ErrorText)

    End Function

    Public Sub LoadCSVPartList(ByVal filn As String, ByRef ProjectName As String, _
                           ByRef Header As String, ByRef HeaderErrors As String, _
                           ByRef PartHdr As String, ByRef PartErrors As String, _
                           ByRef PartListFile As String)

        ' A missing file returns without touching DBA or the error strings.
        If Not File.Exists(filn) Then
            Exit Sub
        End If

        Dim PartSaved As Boolean = False
        Dim ibr As String = ""
        Dim LineNo As Integer = 0
        ' Parts is replaced with a new one-element array, so parts loaded earlier are discarded
        ' before AddComponent fills it.
        DBA.Parts = New DBArrays.DBArrays.Part(0) {}
        Dim Component As String = ""
        Dim Pcb As String = ""
        Dim Part As String = ""
        Dim ErrorText As String = ""
        Dim SplitCount As Integer = 0

        Dim ibt As New StreamReader(filn)

        Do While ibt.Peek <> -1
            ibr = WTF.ReadLine(ibt, LineNo, 0, 0)

            ' Row 1 is the header written by WriteCSVComponents and holds no part.
            If LineNo = 1 Then
                Continue Do
            End If

            If ibr = "" Then
                Continue Do
            End If

            ' A well-formed row has three quoted fields and six quote marks, so splitting on the
            ' quote gives seven pieces. Any other count is logged as BLFBM, but the row is still
            ' processed.
            If ibr.Split(WTF.Quote).Length - 1 <> 6 Then
                DBA.AddToET("BLFBM", LineNo, True, "N", ibr, """", ErrorText, "E")
            End If

            ibr = ibr.Replace("""", "")

            SplitCount = WTF.SplitString(ibr, ",", 0, 1, WTF.Aray)

            ' Fewer than three fields is logged as PCE, and WTF.RedimIt is called with 3 before
            ' Aray(0) to Aray(2) are read.
            If SplitCount < 3 Then
                DBA.AddToET("PCE", LineNo, True, "N", ibr, "", ErrorText, "E")
                SplitCount = WTF.RedimIt(WTF.Aray, 3)
            End If

            Component = WTF.Aray(0)
            Pcb = WTF.Aray(1)
            Part = WTF.Aray(2)

            DBA.AddComponent(Component, True, Part, True, Pcb, False, "", False, "", LineNo, ibr, 0, ErrorText)

        Loop

        ibt.Close()
        ibt.Dispose()

        PartErrors += ErrorText

        ' PartSaved is True only when this file added no error text.
        If ErrorText = "" Then
            PartSaved = True
        Else
            PartSaved = False
        End If

        DBA.LoadEnd(True, "", "", PartSaved, PartHdr, PartErrors, True, "", "", True, "", _
                    "", True, "", "", 0, "", 0, "", PartListFile, filn, False)

    End Sub

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, _
                                ByRef HeaderErrors As String, ByRef PartHdr As String, _
                                ByRef PartErrors As String, ByRef NetHdr As String, _
                                ByRef NetErrors As String, ByRef EndHdr As String, _
                                ByRef EndErrors As String, ByRef WireListFile As String, _
                                ByRef ProjectName As String)

        ' This routine reads the file and saves Components(Parts) and
        ' Nets(Wires).
        ' TextLine is used to store the file lines read so that they can
        ' be worked on within this procedure
        ' LineNo is the count for the lines read
        ' Error strings are used to record errors found in the file
        ' HdrFmt is used as check to see if the whole file is in the correct format.

        If Not File.Exists(filn) Then
            ' As in LoadCSVPartList, a missing file returns with nothing logged and LoadEnd not
            ' called.
            Exit Sub
        End If

        Dim HdrFmt As Boolean = True
        Dim TextLine As String = ""
        Dim LineNo As Integer = 0
        Dim NetHold As Boolean = False
        Dim PartHold As Boolean = False
        Dim PartSaved As Boolean = False
        Dim NetSaved As Boolean = False
        Dim StartCount As Integer = 0
        Dim StartACount As Integer = 0


        ' The main reader is opened before GetFileType, which scans the whole file with its own
        ' reader. If it finds bad punctuation, it sets LineNo to that line.
        Dim ibr As New StreamReader(filn)
        Dim FileType As String = GetFileType(filn, LineNo)

        DBA.SubInFileFormat = FileType

        ' An unrecognised layout, or any mark left in needs, is logged as IFF, with IFFN naming
        ' the missing marks. Nothing is read, and LoadEnd still runs with both section flags
        ' False.
        If FileType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", LineNo, True, "F", TextLine, needs, HeaderErrors, "C")
            End If
        Else

            ' Disallowed punctuation recorded by GetFileType stops reading; LineNo holds the line
            ' GetFileType recorded.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", TextLine, DBA.PunctuationErr, HeaderErrors, "C")
                GoTo ExitFunction
            End If

            ' Counting restarts because ibr is still at the start of the file.
            LineNo = 0

            If FileType = "CSV" Then

                NetSaved = ReadCSVNets(ibr, NetErrors, LineNo, TextLine)
                PartSaved = True

            Else

                ' StartCount and StartACount track "[" / "]" and "(" / ")" counts over the whole
                ' file. They are passed ByRef into ReadComponents and ReadNets, so lines read
                ' there are counted too, and both totals go to LoadEnd with their bracket pairs.
                Do While ibr.Peek <> -1

                    TextLine = WTF.ReadLine(ibr, LineNo, 1, 0)
                    StartCount = WTF.UpdateCount(TextLine, StartCount, "[", "]")
                    StartACount = WTF.UpdateCount(TextLine, StartACount, "(", ")")

                    If TextLine = "" Then
                        Continue Do
                    End If

                    ' ReadComponents consumes lines up to the first "(" line and leaves that line
                    ' in TextLine. The check below then starts ReadNets on the same line without
                    ' another read, and ReadNets reads on to the end of the file.
                    If Trim(UCase(TextLine)) = "[" Then
                        PartSaved = ReadComponents(ibr, PartErrors, LineNo, TextLine, _
                                                   StartCount, FileType)
                    End If

                    If Trim(UCase(TextLine)) = "(" Then
                        NetSaved = ReadNets(ibr, NetErrors, LineNo, TextLine, _
                                            StartACount)
                    End If

                Loop

            End If

ExitFunction:

        End If
 
        ibr.Close()
        ibr.Dispose()
        DBA.LoadEnd(HdrFmt, Header, HeaderErrors, PartSaved, PartHdr, PartErrors, True, _
                    "", "", NetSaved, NetHdr, NetErrors, True, "", "", StartCount, "[]", _
                    StartACount, "()", WireListFile, filn, True)

    End Sub

    Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String

        ' Check if the file is in the correct file format.
        ' The records are read in and checked for components, nets
        ' and punctuation.

        Dim LSplit As String = ""
        Dim BeginFile As Boolean = False
        Dim ComponentsList As Boolean = False
        Dim DesignatorFound As Boolean = False
        Dim FootPrintFound As Boolean = False
        Dim PartTypeFound As Boolean = False
        Dim BeginNets As Boolean = False
        Dim SomeOtherType As Boolean = False
        Dim EndComponents As Boolean = False
        Dim PunctErrorLine As Integer = 0
        Dim PunctuationErr As String = ""
        Dim StartCount As Integer = 0

        Dim ibf As New StreamReader(filn)
        ' needs is reset on every call, so a value left from an earlier file does not carry over.
        needs = "[]()-"

        Do While ibf.Peek <> -1

            ' Lines are compared in upper case, so the keyword checks below match any letter case.
            LSplit = UCase(WTF.ReadLine(ibf, ln, 0, 0))

            If LSplit = "" Then
                Continue Do
            End If

            ' The "(" and "[" flags are set by any line containing the mark, not only by a line
            ' holding it alone.
            If Not ComponentsList Then
                If LSplit.Contains("(") Then
                    ComponentsList = True
                End If
            End If

            If LSplit.Contains("]") Then
                EndComponents = True
            End If

            If LSplit.Contains("[") Then
                BeginFile = True
            End If

            If LSplit.Contains("DESIGNATOR") Then
                DesignatorFound = True
            End If
            If LSplit.Contains("FOOTPRINT") Then
                FootPrintFound = True
            End If
            If LSplit.Contains("PARTTYPE") Then
                PartTypeFound = True
            End If

            If LSplit.Contains("<<") Or LSplit.Contains(">>") Then
                SomeOtherType = True
            End If

            ' Net nodes are recognised by a line with exactly one hyphen after a "(" has been
            ' seen. "U1-2" splits into two pieces and counts; "R-1-2" splits into three and does
            ' not.
            If Not BeginNets Then
                If ComponentsList And LSplit.Split(WTF.Hyphen).Length - 1 = 1 Then
                    BeginNets = True
                End If
            End If

            ' Punctuation is checked only from the first "[" line on. The first line holding any
            ' listed mark is recorded along with DBA's error text, and NeedsPunctuation is given
            ' every such line to update needs.
            If BeginFile And StartCount = 0 Then
                If DBA.HasPuncuation(LSplit, "{""'=:;#|!^") Then
                    StartCount = ln
                    PunctuationErr = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(LSplit, needs)
            End If

        Loop

        Dim [CType] As String = ""

        ' Only "Standard" or "" is returned. "Standard" needs "[" and "(" lines, a one-hyphen node
        ' line, none of the DESIGNATOR, FOOTPRINT or PARTTYPE keywords and no "<<" or ">>".
        If BeginFile And ComponentsList Then
            If Not DesignatorFound And Not FootPrintFound And Not PartTypeFound And _
               BeginNets And Not SomeOtherType Then
                [CType] = "Standard"
            End If
        End If

        ' ln moves to the first bad punctuation line only if one was found; otherwise it keeps the
        ' count of lines read.
        If StartCount <> 0 Then
            ln = StartCount
            DBA.PunctuationErr = PunctuationErr
        End If

        ibf.Close()
        ibf.Dispose()

        Return [CType]

    End Function

    Private Function ReadCSVNets(ByVal obr As StreamReader, ByRef NetErrors As String, _
                                 ByRef LineNo As Integer, ByRef tl As String) As Boolean


        ' Skips the title record, then splits each line into the net name (NetName),
        ' the RefDes and the pin (A). Component holds the net being read, LastComponent
        ' and B the RefDes and pin of its first line. NodeCount counts the nodes of
        ' the net so that single node nets can be logged.
        ' ErrorText records the errors to be logged. TextLineHold is used to store the
        ' text of the line that starts the net.

        LineNo = 0
        Dim A As String = ""
        Dim RefDes As String = ""
        Dim Component As String = ""
        Dim TextLineHold As String = ""
        Dim ErrorText As String = ""
        Dim LastComponent As String = ""
        Dim NetName As String = ""
        Dim OtherStart As String = ""
        Dim B As String = ""
        Dim SplitBCount As Integer = 0
        Dim NodeCount As Integer = -1
        Dim StartCount As Integer = 0
        Dim OtherCount As Integer = 0
        Dim StartFound As Boolean = False


        Dim EmptyNet As Boolean = False
        Dim NetSaved As Boolean = False

        Do While obr.Peek <> -1

            tl = WTF.ReadLine(obr, LineNo, 1, 0)

            ' Row 1 is the header written by WriteCSVNets.
            If LineNo = 1 Then
                Continue Do
            End If

            ' Six quote marks mean three quoted fields; any other count is logged as BLFBM and the
            ' row is still read.
            If tl.Split(WTF.Quote).Length - 1 <> 6 Then
                DBA.AddToET("BLFBM", LineNo, True, "N", tl, """", ErrorText, "E")
            End If

            tl = tl.Replace("""", "")

            SplitBCount = WTF.SplitString(tl, ",", 0, 1, WTF.Aray)

            If SplitBCount < 3 Then
                DBA.AddToET("PCE", LineNo, True, "N", tl, "", ErrorText, "E")
                SplitBCount = WTF.RedimIt(WTF.Aray, 3)
            End If

            ' Columns are Net Name, Designator, Pin Number, the order WriteCSVNets writes. A
            ' holds the pin.
            NetName = WTF.Aray(0)
            RefDes = WTF.Aray(1)
            A = WTF.Aray(2)


            ' A row with neither designator nor pin is an empty net. With DDEN it is dropped,
            ' which also keeps it out of the node counting below; otherwise it is stored through
            ' AddEmptyNet.
            If RefDes = "" And A = "" Then
                If DBA.DDEN Then
                    Continue Do
                End If
                DBA.AddEmptyNet(NetName, LineNo, tl, ErrorText)
                EmptyNet = True
            Else
                EmptyNet = False
                DBA.AddNet(NetName, RefDes, A, LineNo, OtherCount, tl, OtherStart, StartFound, ErrorText)
            End If

            ' Row 2 is the first data row and starts the first net.
            If LineNo = 2 Then
                Component = WTF.Aray(0)
                LastComponent = RefDes
                B = A
                TextLineHold = tl
                StartCount = LineNo
                NodeCount = 1
                If RefDes = "" And A = "" Then
                    NetSaved = True
                End If
            Else
                ' When the name changes, the net just ended is logged as SNN at its first row if
                ' it had one node and was not empty. Example: rows N1/U1/1 (row 2), N1/U2/3 and
                ' N2/R1/1 (row 4) leave N1 at two nodes and N2 at one, so SNN is logged for row 4
                ' after the loop.
                If Not Component = NetName Then
                    If NodeCount = 1 And Not NetSaved Then
                        DBA.AddToET("SNN", StartCount, True, "N", TextLineHold, "", ErrorText, "I")
                    End If
                    Component = NetName
                    LastComponent = RefDes
                    B = A
                    TextLineHold = tl
                    StartCount = LineNo
                    NetSaved = EmptyNet
                    NodeCount = 1
                Else
                    NodeCount += 1
                End If
            End If
        Loop

        ' The final net has no following name change, so its single-node check is made here.
        If NodeCount = 1 And Not NetSaved Then
            DBA.AddToET("SNN", StartCount, True, "N", TextLineHold, "", ErrorText, "I")
        End If

        NetErrors += ErrorText

        Return WTF.ToBool(ErrorText)

    End Function

    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, _
                              ByRef LineNo As Integer, ByRef tl As String, _
                              ByRef NCount As Integer) As Boolean


        ' Reads the nets. A "(" line starts a net and the next line holds its name
        ' (RefDes), each following line holds a Component-Pin node and ")" ends the net.
        ' MyComponent and LPinNo are the parts of the node. SplitCount counts the
        ' nodes of the net so that single node nets can be logged.
        ' ErrorText records the errors to be logged. TextLineHold is used to store the
        ' text of the line that starts the net.

        Dim RefDes As String = ""
        Dim GetLevelFound As Boolean = False
        Dim NetMismatch As Boolean = False
        Dim ErrorText As String = ""
        Dim TextLineHold As String = ""
        Dim ReadBack As Boolean = False
        Dim BypassLineRead As Boolean = True
        Dim GetChkRead As Boolean = True
        Dim MyComponent As String = ""
        Dim LPinNo As String = ""
        Dim EndNetFound As Boolean = True
        Dim HoldLine As Boolean = False
        Dim SplitCount As Integer = 0
        Dim StartCount As Integer = 0

        NCount = WTF.UpdateCount(tl, NCount, "(", ")")

        Do While obr.Peek <> -1

            ' On the first pass tl still holds the caller's "(" line and is used without a read.
            If Not BypassLineRead Then
                tl = WTF.ReadLine(obr, LineNo, 1, 0)
                NCount = WTF.UpdateCount(tl, NCount, "(", ")")
            Else
                BypassLineRead = False
            End If

            ' A "(" while the previous net is still open is logged as NETMM expecting ")".
            ' NetMismatch marks the net as open so a later ")" can be matched.
            If tl = "(" Then
                If Not EndNetFound Then
                    DBA.AddToET("NETMM", LineNo, True, "N", tl, ")", ErrorText, "E")
                End If
                NetMismatch = True
                EndNetFound = False
            End If

            If tl = "" Then
                Continue Do
            End If

            If WTF.LeftStr(tl, 1) = "*" Then
                Continue Do
            End If

            ' The line after "(" is the net name. Before it replaces the old name, the previous
            ' net is logged as SNN if it held exactly one node. ReadBack stays True until the
            ' first node, and GetChkRead stays False until a node is added.
            If tl = "(" Then
                tl = WTF.ReadLine(obr, LineNo, 1, 0)
                NCount = WTF.UpdateCount(tl, NCount, "(", ")")
                If SplitCount = 1 Then
                    DBA.AddToET("SNN", StartCount, True, "N", TextLineHold, "", ErrorText, "I")
                End If
                RefDes = tl
                TextLineHold = tl
                StartCount = LineNo
                ReadBack = True
                GetChkRead = False
                SplitCount = 0
                HoldLine = False
            End If

            ' Node loop: runs while lines remain, or once more when HoldLine asks for the line
            ' already in tl to be examined.
            Do While HoldLine Or obr.Peek <> -1

                If Not HoldLine Then
                    tl = WTF.ReadLine(obr, LineNo, 1, 0)
                    NCount = WTF.UpdateCount(tl, NCount, "(", ")")
                End If
                HoldLine = False

                ' A blank line ends the node loop but not the net. EndNetFound stays False until
                ' ")" is read. The line after the blank is read by the outer loop and, unless it
                ' starts a net, is examined here first.
                If tl = "" Then
                    HoldLine = True
                    Exit Do
                End If

                If WTF.LeftStr(tl, 1) = "*" Then
                    Continue Do
                End If

                ' A ")" with no open net is logged as NETMM expecting "(". A net closed with no
                ' nodes is stored through AddEmptyNet at its name line.
                If tl = ")" Then
                    If Not NetMismatch Then
                        DBA.AddToET("NETMM", LineNo, True, "N", tl, "(", ErrorText, "E")
                    End If
                    EndNetFound = True
                    NetMismatch = False
                    If Not GetChkRead Then
                        DBA.AddEmptyNet(RefDes, StartCount, TextLineHold, ErrorText)
                    End If
                    Exit Do
                End If

                ' A node that GetSplitVals cannot split on "-" is logged as NODEMM, and AddNet is
                ' still called with MyComponent and LPinNo.
                If Not WTF.GetSplitVals(tl, MyComponent, LPinNo, "-") Then
                    DBA.AddToET("NODEMM", LineNo, True, "N", tl, "-", ErrorText, "E")
                End If

                DBA.AddNet(RefDes, MyComponent, LPinNo, LineNo, StartCount, tl, _
                           TextLineHold, ReadBack, ErrorText)

                ReadBack = False
                GetChkRead = True
                SplitCount += 1
            Loop

        Loop

        ' The last net is checked for a single node here, since no following "(" triggers the
        ' check.
        If SplitCount = 1 Then
            DBA.AddToET("SNN", StartCount, True, "N", TextLineHold, "", ErrorText, "I")
        End If

        NetErrors += ErrorText

        Return WTF.ToBool(ErrorText)

    End Function

    Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors _
                       As String, ByRef LineNo As Integer, ByRef tl As String, ByRef _
                       PCount As Integer, ByVal FileType As String) As Boolean


        ' Reads the components. A "[" line starts a component, followed by the
        ' Component name, its Package and its Part, and "]" ends it. Reading stops
        ' at the first "(" line, where the nets begin.
        ' DataFound counts the values read for the Component.
        ' ErrorText records the errors to be logged.

        Dim Component As String = ""
        Dim Package As String = ""
        Dim Part As String = ""
        ' DataFound starts at 7, so nothing is stored until a "[" resets it to 0. Values 0, 1 and
        ' 2 then take the name, package and part, and higher values store nothing.
        Dim DataFound As Integer = 7
        ' The caller's "[" line in tl is handled on the first pass without a read, so it is not
        ' counted twice.
        Dim BypassLineRead As Boolean = True
        Dim PartReadCheck As Boolean = False
        Dim ComponentMismatch As Boolean = True
        Dim ErrorText As String = ""
        Dim CountedOK As Boolean = False

        Do While obr.Peek <> -1

            If Not BypassLineRead Then
                tl = WTF.ReadLine(obr, LineNo, 1, 0)
                PCount = WTF.UpdateCount(tl, PCount, "[", "]")
            Else
                BypassLineRead = False
            End If

            ' In the "Long" format a blank line bypasses the checks and reaches the Select as a
            ' value. A blank package or part line is stored as empty, and the three blank lines
            ' after the part fall through with DataFound at 3.
            If Not (tl = "" And FileType = "Long") Then

                ' A "[" while a component is open is logged as CMM expecting "]".
                If tl = "[" Then
                    If Not ComponentMismatch Then
                        DBA.AddToET("CMM", LineNo, True, "C", tl, "]", ErrorText, "E")
                    End If
                    PartReadCheck = True
                    ComponentMismatch = False
                    DataFound = 0
                    Continue Do
                End If

                ' A "]" with no open component is logged as CMM expecting "[".
                If tl = "]" Then
                    If Not PartReadCheck Then
                        DBA.AddToET("CMM", LineNo, True, "C", tl, "[", ErrorText, "E")
                    End If
                    PartReadCheck = False
                    ComponentMismatch = True
                    DataFound = 0
                    Continue Do
                End If

                If WTF.LeftStr(tl, 1) = "*" Then
                    Continue Do
                End If

                ' The "(" line ends the components and stays in tl, so LoadWireList can start
                ' ReadNets on it.
                If Trim(tl) = "(" Then
                    GoTo ExitFunction
                End If

                If Not PartReadCheck And tl = "" Then
                    Continue Do
                End If

                If Trim(UCase(tl)) = "DESIGNATOR" Then
                    Continue Do
                End If

                If Trim(UCase(tl)) = "FOOTPRINT" Then
                    Continue Do
                End If

                ' Once any PARTTYPE line is seen, CountedOK stays True and is passed with every
                ' later part value.
                If Trim(UCase(tl)) = "PARTTYPE" Then
                    CountedOK = True
                    Continue Do
                End If

            End If

            Select Case DataFound
                Case 0
                    Component = tl
                    DataFound += 1
                    ComponentMismatch = False
                    DBA.AddComponent(Component, False, "", False, "", False, "", False, _
                                     "", LineNo, tl, 1, ErrorText)
                Case 1
                    Package = tl
                    DataFound += 1
                    ComponentMismatch = False
                    DBA.AddComponentValue(False, Component, "Pkg", True, Package, LineNo, _
                                      True, "C", tl, ErrorText)
                Case 2
                    Part = tl
                    DataFound += 1
                    ComponentMismatch = False
                    DBA.AddComponentValue(False, Component, "Prt", CountedOK, Part, LineNo, True, _
                                      "C", tl, ErrorText)
            End Select

        Loop

        ' Reaching the end of the file without a "(" line is logged as EOFE.
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", ErrorText, "C")

' SubInFileFormat is set from FileType on both exits.
ExitFunction:
        DBA.SubInFileFormat = FileType
        PartErrors += ErrorText

        Return WTF.ToBool(ErrorText)

    End Function


End Class
