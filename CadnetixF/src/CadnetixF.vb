''' <summary>
''' Reads and writes a text wire list in two layouts, "Nets" and "Nodes", and moves parts and nets
''' between the file and the shared DBArrays object. Saving writes an optional header, then a PARTS
''' LIST section from the sorted parts and a NET LIST section from the nets, wrapping long lines
''' with "$" continuations and closing with EOS. Loading first classifies the whole file with
''' GetFileType, then rereads it and hands each section to ReadComponents or ReadNets. Those methods
''' feed DBArrays and gather error text through AddToET. SetDB and SetWTF must be called first,
''' because every other method works through the DBA and WTF fields without a check.
''' </summary>
Public Class CadnetixF

    ''' <summary>
    ''' Line-level helper used to write, read, pad and split lines and to turn error text into a
    ''' flag; after each split, WTF.Aray holds the tokens that later code reads.
    ''' </summary>
    Private WTF As WTFunctions.Functions
    ''' <summary>
    ''' Shared design data holding parts, nets, format settings and error tables; loading fills it
    ''' and saving reads from it.
    ''' </summary>
    Private DBA As DBArrays.DBArrays

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim LineNo As Integer
        Dim DidComps, DidNets As Boolean
        Dim tl As String = ""

        DidComps = False
        DidNets = False '==no netlist declared
        LineNo = 1
        ' The writer overwrites filn. The header below is written only in the Nets layout, so the
        ' Nodes layout starts straight with PARTS LIST.
        Dim outfil As New IO.StreamWriter(filn)
        'write out an header lines
        If DBA.SubOutFileFormat = "Nets" Then
            tl = "COPYRIGHT " & Format(Now, "yyyy")
            WTF.WriteLine(outfil, LineNo, tl)
            tl = "DESIGNERS:"
            WTF.WriteLine(outfil, LineNo, tl)
            tl = "DATE:      " & Format(Now, "dddd, MMMM dd,yyyy")
            WTF.WriteLine(outfil, LineNo, tl)
            tl = "FILE:      " & IO.Path.GetFileName(filn)
            WTF.WriteLine(outfil, LineNo, tl)
            'blank line 
            tl = ""
            WTF.WriteLine(outfil, LineNo, tl)
        End If
        ' Parts are written before nets. The parts section ends in its own EOS, while the nets
        ' section gets the EOS written after it.
        DidComps = WriteComponents(outfil, LineNo, PartErrors)
        ' DSO chooses the sorted net array over the net array in its stored order.
        If DBA.DSO Then
            DidNets = WriteNets(outfil, LineNo, NetErrors, DBA.SortedNets)
        Else
            DidNets = WriteNets(outfil, LineNo, NetErrors, DBA.Nets)
        End If
        tl = "EOS"
        ' Write, not WriteLine, so the file ends on EOS with no line break; this line goes
        ' straight to outfil rather than through WTF.WriteLine, so LineNo is not passed.
        outfil.Write(tl)
        outfil.Close()
        outfil.Dispose()
        DBA.SaveEnd(DidComps, PartHdr, PartErrors, True, "", "", DidNets, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Writes NET LIST from ARAN, treating each run of consecutive entries with the same Net as one
    ''' net and each entry as one component/pin pair. Nets lines start "NN name" and hold 8 pairs,
    ''' while Nodes puts a NODE header on its own line and then 4 pairs per line. Errors found here
    ''' are appended to NetErrors and decide the return value.
    ''' </summary>
    Private Function WriteNets(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim i, a As Integer
        Dim DidErrors As Boolean
        Dim tl As String = ""
        Dim LstNet As String = ""
        Dim lSec As Boolean = True
        Dim LstComp As String = ""
        Dim Pin As String = ""
        Dim Errs As String = ""

        DidErrors = False
        tl = "NET LIST"
        WTF.WriteLine(obw, LineNo, tl)
        tl = ""
        If DBA.SubOutFileFormat = "Nodes" Then
            WTF.WriteLine(obw, LineNo, tl)
        End If
        ' The loop covers indices 0 to UBound - 1, which also keeps ARAN(i + 1) below in range.
        For i = 0 To UBound(ARAN) - 1
            Pin = DBA.GetPin(i, ARAN)
            If ARAN(i).Net <> LstNet Then
                ' The first net has no earlier line to flush; for later nets the pending pairs of
                ' the previous net are written out here.
                If lSec = True Then
                    lSec = False
                Else
                    If Trim(tl) <> "" Then
                        WTF.WriteLine(obw, LineNo, tl)
                    End If
                End If
                LstNet = ARAN(i).Net
                If DBA.SubOutFileFormat = "Nets" Then
                    ' In Nets the header stays in tl so the first pairs share its line.
                    tl = "NN " & LstNet
                Else
                    ' Nodes headers go out at once on their own line: numeric names get NODE and
                    ' others NODENAME, and the trailing $ is what GetFileType's "$" test finds
                    ' when the file is read back.
                    If IsNumeric(LstNet) Then
                        tl = "NODE     " & WTF.PadRight(LstNet, 18) & "$"
                    Else
                        tl = "NODENAME " & WTF.PadRight(LstNet, 18) & "$"
                    End If
                    If LstNet <> "" Then
                        ' With DDEN set, an empty net in the Nodes layout is left out: its header
                        ' is dropped and SkipIC moves on to the next entry.
                        If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) Then
                            If Not DBA.DDEN Then
                                WTF.WriteLine(obw, LineNo, tl)
                            Else
                                a = 0
                                tl = ""
                                GoTo SkipIC
                            End If
                        Else
                            WTF.WriteLine(obw, LineNo, tl)
                        End If
                    End If
                    tl = ""
                End If
                a = 0
                ' An empty net is logged as EN. In Nodes its header line has already been written,
                ' so LineNo - 1 points the report at it; in Nets the header is still pending in
                ' tl.
                If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) Then
                    DidErrors = True
                    If DBA.SubOutFileFormat = "Nets" Then
                        DBA.AddToET("EN", LineNo, True, "N", tl, LstNet, Errs, "I")
                    Else
                        DBA.AddToET("EN", LineNo - 1, True, "N", tl, LstNet, Errs, "I")
                    End If
                Else
                    DidErrors = False
                End If
            End If
            LstComp = ARAN(i).Component
            ' tl is empty at the start of a Nodes net and after each wrapped line, so the pair
            ' starts the line with no separator. Once DidErrors is set for an empty net, further
            ' pairs are not added to a line already started.
            If tl = "" Then
                If DBA.SubOutFileFormat = "Nets" Then
                    tl &= LstComp & " " & Pin
                Else
                    tl &= "    " & WTF.PadRight(LstComp, 8) & WTF.PadLeft(Pin, 3)
                End If
            Else
                If DBA.SubOutFileFormat = "Nets" Then
                    If Not DidErrors Then
                        tl &= " " & LstComp & " " & Pin
                    End If
                Else
                    If Not DidErrors Then
                        tl &= "    " & WTF.PadRight(LstComp, 8) & WTF.PadLeft(Pin, 3)
                    End If
                End If
            End If
            ' ChkOutVal checks component and pin for every entry but the last in the loop, and
            ' only for named nets without an empty-net error.
            If i <> UBound(ARAN) - 1 Then
                If Not DidErrors And ARAN(i).Net <> "" Then
                    DBA.ChkOutVal("C", LstComp, LineNo, True, "N", tl, Errs)
                    DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", tl, Errs)
                End If
            End If
            a += 1
            ' Nets example: a net with 10 pins gives "NN X", 8 pairs and " $" on one line, then a
            ' second line of 2 pairs, which is flushed when the net changes or after the loop.
            If DBA.SubOutFileFormat = "Nets" Then
                If a = 8 Then
                    ' The $ is added only if the next entry continues the same net, so a line that
                    ' ends exactly at a net boundary gets none.
                    If ARAN(i).Net = ARAN(i + 1).Net And i < UBound(ARAN) Then
                        tl &= " $"
                    End If
                    If Trim(tl) <> "" Then
                        WTF.WriteLine(obw, LineNo, tl)
                    End If
                    tl = ""
                    a = 0
                End If
            Else
                If a = 4 Then
                    If ARAN(i).Net = ARAN(i + 1).Net And i < UBound(ARAN) Then
                        tl &= "  $"
                    End If
                    If Trim(tl) <> "" Then
                        WTF.WriteLine(obw, LineNo, tl)
                    End If
                    tl = ""
                    a = 0
                End If
            End If
SkipIC:
        Next
        ' Flushes the last net's remaining pairs unless its name is empty.
        If tl <> "" And LstNet <> "" Then
            WTF.WriteLine(obw, LineNo, tl)
        End If
        NetErrors &= Errs
        Return WTF.ToBool(Errs)
    End Function

    ''' <summary>
    ''' Writes PARTS LIST, then ID (Nets) or a blank line (Nodes), then the parts from SortedParts
    ''' and a closing EOS. Nets groups consecutive entries sharing Part, Package and CompType onto
    ''' one line as "part package comp comp ...", while Nodes writes one padded line per part.
    ''' Errors gathered here are appended to PartErrors and decide the return value.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String) As Boolean
        Dim tl As String = ""
        ' These starting values differ from the first entry's fields, so entry 0 opens a new
        ' group.
        Dim LastPart As String = "-----"
        Dim Lastpkg As String = "-----"
        Dim Comptype As String = "-----"
        Dim fndr As Boolean = True
        Dim a, i As Integer
        Dim Errs As String = ""
        Dim ThisN As Boolean = False
        Dim tPart As String = ""
        Dim tPackage As String = ""

        tl = "PARTS LIST"
        WTF.WriteLine(obw, LineNo, tl)

        If DBA.SubOutFileFormat = "Nets" Then
            ' The ID line is what GetFileType needs to classify a file as Nets, and ReadComponents
            ' uses it to choose how it splits records.
            tl = "ID"
        Else
            tl = ""
        End If

        WTF.WriteLine(obw, LineNo, tl)
        tl = ""
        If DBA.SubOutFileFormat = "Nets" Then
            ' Stops one short of UBound like WriteNets, which keeps SortedParts(i + 1) in range.
            For i = 0 To UBound(DBA.SortedParts) - 1
                If LastPart <> DBA.SortedParts(i).Part Or Lastpkg <> DBA.SortedParts(i).Package Or Comptype <> DBA.SortedParts(i).CompType Then
                    a = 0
                    If fndr Then
                        fndr = False
                    Else
                        WTF.WriteLine(obw, LineNo, tl)
                    End If

                    ' When part and package are both empty, the defaults from GetDefault are
                    ' written instead and the substitution goes through ChkOutVal, which can add
                    ' to Errs. LastPart and Lastpkg keep the raw empty values, so grouping still
                    ' compares the stored data.
                    If DBA.SortedParts(i).Part = "" And DBA.SortedParts(i).Package = "" Then
                        tPart = DBA.GetDefault("Cadnetix", "Part")
                        tPackage = DBA.GetDefault("Cadnetix", "Pkg")
                    Else
                        tPart = DBA.SortedParts(i).Part
                        tPackage = DBA.SortedParts(i).Package
                    End If
                    If DBA.SortedParts(i).Part = "" And DBA.SortedParts(i).Package = "" Then
                        DBA.ChkOutVal("PRT", DBA.SortedParts(i).Part, tPart, LineNo, True, "C", tl, Errs)
                        DBA.ChkOutVal("PKG", DBA.SortedParts(i).Package, tPackage, LineNo, True, "C", tl, Errs)
                    End If
                    tl = tPart & " " & tPackage & " " & DBA.SortedParts(i).Component
                    LastPart = DBA.SortedParts(i).Part
                    Lastpkg = DBA.SortedParts(i).Package
                    Comptype = DBA.SortedParts(i).CompType
                Else
                    ' ThisN marks that the previous line was just wrapped, so this component
                    ' starts a fresh line.
                    If ThisN Then
                        tl = DBA.SortedParts(i).Component
                        ThisN = False
                    Else
                        tl &= " " & DBA.SortedParts(i).Component
                    End If
                    ' a counts the components added after a group's first one. Example: a group of
                    ' 12 gives a first line with part, package, 9 components and " $", then a line
                    ' with the remaining 3.
                    a = a + 1
                    If a = 8 Then
                        If DBA.SortedParts(i + 1).Part = LastPart And DBA.SortedParts(i + 1).Package = Lastpkg And DBA.SortedParts(i + 1).CompType = Comptype Then
                            tl &= " $"
                            WTF.WriteLine(obw, LineNo, tl)
                            tl = ""
                            a = 0
                            ThisN = True
                        End If
                    End If
                End If
            Next
        Else
            For i = 0 To UBound(DBA.SortedParts) - 1
                ' In the Nodes layout there is no grouping; each part gets its own line, with part
                ' and package padded to 19 columns.
                tl = WTF.PadRight(DBA.SortedParts(i).Part, 19) & WTF.PadRight(DBA.SortedParts(i).Package, 19) & DBA.SortedParts(i).Component
                WTF.WriteLine(obw, LineNo, tl)
                tl = ""
            Next
        End If
        ' Flushes the last Nets group; in Nodes tl is already empty here.
        If tl <> "" Then
            WTF.WriteLine(obw, LineNo, tl)
        End If
        tl = "EOS"
        WTF.WriteLine(obw, LineNo, tl)
        PartErrors &= Errs
        Return WTF.ToBool(Errs)
    End Function
    ''' <summary>
    ''' Loads a wire list into DBA. A missing file returns at once, and LoadEnd is not called.
    ''' Otherwise GetFileType makes a separate pass to find the file type and any punctuation error,
    ''' and only a recognised file without punctuation errors is parsed. LoadEnd then gets the
    ''' header, part and net results.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim tl, res As String, tf, HdrFound, HasComps, HasNodes As Boolean
        Dim x, a As Integer
        tf = False '==end of file?
        tl = ""
        res = ""
        a = 0
        x = 0 '==linenumber
        HdrFound = False
        HasComps = False
        HasNodes = False '== did we read the netlist
        If Not IO.File.Exists(filn) Then
            Exit Sub
        End If
        Dim ncr As New IO.StreamReader(filn)  'new file
        ' GetFileType opens its own reader, so ncr is still at the start of the file; x comes back
        ' as the line number used in the punctuation report.
        res = GetFileType(filn, x)
        If res = "" Then 'wrong file type
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", x, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' Line counting restarts for the real parse.
                x = 0
                DBA.SubInFileFormat = res
                While ncr.Peek <> -1
                    tl = WTF.ReadLine(ncr, x, True, False)
                    If tl = "" Then 'skip blank lines
                        Continue While
                    End If
                    If WTF.LeftStr(tl, 1) = "*" Then 'skip comments
                        Continue While
                    End If
                    WTF.SplitString(tl, " ")
                    'search for PARTS LIST

                    If UCase(Trim(tl)) = "PARTS LIST" Then
                        HasComps = True
                        ' ReadComponents reads up to its section end and leaves the last line read
                        ' in tl. If it stopped at NET LIST, the next test sees that line at once,
                        ' which is why the two checks are separate Ifs and not ElseIf.
                        tf = ReadComponents(ncr, PartErrors, x, tl)
                    End If
                    If UCase(Trim(tl)) = "NET LIST" Then
                        HasNodes = ReadNets(ncr, NetErrors, x, tl)
                    End If
                End While
            End If
        End If
        ncr.Close()
        ncr.Dispose()
        DBA.LoadEnd(HasComps, Header, HeaderErrors, tf, PartHdr, PartErrors, True, "", "", HasNodes, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Classifies the file in one full uppercase pass, setting flags for PARTS LIST, ID, EOS and
    ''' NET LIST lines, NODE or NODENAME headers, NN headers and any "$". It returns "Nets", "Nodes"
    ''' or "" when neither pattern fits. ln advances as lines are read and, if punctuation was
    ''' found, is set to that line.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String = ""
        Dim IFL, IDL, IEL, IND, [IN], INOD, FOS As Boolean
        GetFileType = ""
        IFL = False
        IDL = False
        IEL = False
        IND = False
        [IN] = False
        INOD = False
        FOS = False
        Dim stn As Integer
        stn = 0
        Dim PArr As String = ""

        Dim ofil As New IO.StreamReader(filn)
        While ofil.Peek <> -1
            tl = UCase(WTF.ReadLine(ofil, ln, True, True))
            If tl = "" Then
            Else
                WTF.SplitString(tl, " ")
                If tl = "PARTS LIST" Then
                    IFL = True
                End If
                If tl = "ID" Then
                    IDL = True
                End If
                If tl = "EOS" Then
                    IEL = True
                End If
                If tl = "NET LIST" Then
                    IND = True
                End If
                If WTF.Aray(0) = "NODENAME" Or WTF.Aray(0) = "NODE" Then
                    [IN] = True
                End If
                If WTF.Aray(0) = "NN" Then
                    INOD = True
                End If
                If InStr(tl, "$") > 0 Then
                    FOS = True
                End If
                ' Punctuation is checked only from PARTS LIST on, so header lines such as DATE:,
                ' whose text has a comma, are not tested; stn = 0 keeps only the first hit.
                If IFL Then
                    If stn = 0 And DBA.HasPuncuation(tl, "({[""'=,:;#*|!^") Then
                        stn = ln
                        PArr = DBA.PunctuationErr
                    End If
                End If
            End If
        End While

        ' A file is "Nets" when it has an ID line and NN net headers. It is "Nodes" when it has no
        ' ID line but has NODE or NODENAME headers and a "$" somewhere. The IDL test keeps the two from
        ' both matching.
        If IFL And IDL And IEL And IND And INOD Then
            GetFileType = "Nets"
        End If
        If IFL And Not IDL And IEL And IND And [IN] And FOS Then
            GetFileType = "Nodes"
        End If
        ' PunctuationErr is restored to the text recorded at the first hit, because HasPuncuation
        ' also ran on every later line.
        If stn <> 0 Then
            ln = stn
            DBA.PunctuationErr = PArr
        End If
        ofil.Close()
        ofil.Dispose()
    End Function

    ''' <summary>
    ''' Scans header lines until PARTS LIST, NET LIST or EOS and leaves that line in tl for the
    ''' caller. If the stream ends first, EOFE is logged. A missing DATE: or FILE: line is logged as
    ''' PM at the current line, and the new errors are appended to HeaderErrors and decide the
    ''' return value.
    ''' </summary>
    Private Function ReadHeader(ByVal obr As IO.StreamReader, ByRef HeaderErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim HasDate, HasFile As Boolean
        Dim Temp As String
        HasDate = False
        HasFile = False
        Temp = ""
        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then
                Continue While
            End If
            If UCase(Trim(tl)) = "PARTS LIST" Then
                GoTo SectionFound
            End If
            If UCase(Trim(tl)) = "NET LIST" Then
                GoTo SectionFound
            End If
            If UCase(Trim(tl)) = "EOS" Then
                GoTo SectionFound
            End If

            'do we have date and filename ?
            WTF.SplitString(tl, " ")
            If UCase(Trim(WTF.Aray(0))) = "DATE:" Then
                HasDate = True
            End If
            If UCase(Trim(WTF.Aray(0))) = "FILE:" Then
                HasFile = True
            End If
        End While
        DBA.AddToET("EOFE", LineNo, True, "H", tl, "", Temp, "C")
SectionFound:
        If Not HasDate Then
            DBA.AddToET("PM", LineNo, True, "H", tl, "DATE:", Temp, "I")
        End If
        If Not HasFile Then
            DBA.AddToET("PM", LineNo, True, "H", tl, "FILE:", Temp, "I")
        End If
        HeaderErrors &= Temp
        Return WTF.ToBool(Temp)
    End Function

    ''' <summary>
    ''' Parses the NET LIST section up to EOS and accepts both NN lines (Nets) and NODE/NODENAME
    ''' headers (Nodes). Cno holds the current net name, and each component/pin pair that follows is
    ''' added with DBA.AddNet. NodeL and LineNoTmp keep the current header line for later reports,
    ''' and al counts the pins added to the current net.
    ''' </summary>
    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Cno As String = ""
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim Temp As String = ""
        Dim Pno As Integer
        Dim FoundEOS As Boolean = False
        Dim NmCc As Integer = 0
        Dim LineNoTmp As Integer = 0
        Dim NodeL As String = ""
        Dim FoundNet As Boolean = False 'if we get in a new net then true
        Dim FoundAnet As Boolean = False

        Dim al As Integer = 0
        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then
                Continue While
            End If
            ' A trailing $ only marks a continued line, so it is cut and the line still ends in a
            ' space. Each line is parsed on its own, because its pairs go to the current Cno.
            If WTF.RightStr(tl, 1) = "$" Then
                tl = WTF.LeftStr(tl, Len(tl) - 1)
                If WTF.RightStr(tl, 1) <> " " Then
                    tl &= " "
                End If
            End If

            NmCc = WTF.SplitString(tl, " ")
            If UCase(WTF.Aray(0)) = "NODE" Or UCase(WTF.Aray(0)) = "NODENAME" Then
                FoundAnet = True
                ' If FoundNet is still true, the previous header got no pin, so it is stored as an
                ' empty net before the new one starts.
                If FoundNet Then
                    DBA.AddEmptyNet(Cno, LineNoTmp, NodeL, Temp)

                End If
                If UCase(WTF.Aray(0)) = "NODE" Then
                    ' Numeric NODE names get a prefix, so "NODE 5" becomes net NODE5; NODENAME
                    ' keeps the name as written.
                    Cno = "NODE" & WTF.Aray(1)
                Else
                    Cno = WTF.Aray(1)
                End If
                ' A net that ends with exactly one pin is reported as SNN against its header line.
                If al = 1 Then
                    DBA.AddToET("SNN", LineNoTmp, True, "N", NodeL, "", Temp, "I")
                End If
                NodeL = tl
                LineNoTmp = LineNo
                FoundNet = True
                al = 0
            Else
                If UCase(tl) = "EOS" Then
                    ' FoundAnet limits this to files with NODE or NODENAME headers; an NN line
                    ' with no pairs is handled on its own line below.
                    If FoundNet And FoundAnet Then
                        DBA.AddEmptyNet(Cno, LineNoTmp, NodeL, Temp)
                    End If
                    FoundEOS = True
                    GoTo EndOfSection
                End If
                ' An odd token count leaves a component without a pin, so PCE is logged and the
                ' array grows by one to keep the pair loop from reading past its end.
                If Not WTF.isEven(NmCc) Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", Temp, "E")
                    NmCc = WTF.RedimIt(WTF.Aray, NmCc + 1)
                End If
                If UCase(WTF.Aray(0)) = "NN" Then
                    If al = 1 Then
                        DBA.AddToET("SNN", LineNoTmp, True, "N", NodeL, "", Temp, "I")
                    End If
                    Cno = WTF.Aray(1)
                    NodeL = tl
                    LineNoTmp = LineNo
                    FoundNet = True
                    al = 0
                    ' Drops NN and the name so only pairs remain; for example, "NN GND U1 3 U2 7"
                    ' leaves 4 tokens, which make two pairs.
                    NmCc = WTF.RedimDown(WTF.Aray, 2)
                End If
                ' A count of zero comes from an NN line without pairs, which then becomes an empty
                ' net.
                If NmCc = 0 Then
                    DBA.AddEmptyNet(Cno, LineNoTmp, NodeL, Temp)
                Else
                    For Pno = 0 To NmCc - 1 Step 2
                        Comp = WTF.Aray(Pno)
                        Pin = WTF.Aray(Pno + 1)
                        ' FoundNet is passed true only for the first pin after a header and is
                        ' cleared after it.
                        DBA.AddNet(Cno, Comp, Pin, LineNo, LineNo, Comp & " " & Pin, tl, FoundNet, Temp)
                        FoundNet = False
                        al = al + 1
                    Next
                End If
            End If
        End While
        ' Reached only when the stream ends without EOS, since EOS jumps past this line.
        DBA.AddToET("EOFE", LineNo, True, "N", tl, "", Temp, "E")
EndOfSection:

        ' Covers the section's last net, which no later header checks.
        If al = 1 Then
            DBA.AddToET("SNN", LineNoTmp, True, "N", NodeL, "", Temp, "I")
        End If
        If Not FoundEOS Then
            DBA.AddToET("SMM", LineNo, True, "N", tl, "EOS", Temp, "E")
        End If
        NetErrors &= Temp
        Return WTF.ToBool(Temp)
    End Function

    ''' <summary>
    ''' Parses the PARTS LIST section, one part/package record per logical line, and adds each
    ''' listed component through DBA.AddComponent. It stops at EOS, NET LIST or $NETS and leaves
    ''' that line in tl. Only EOS counts as a proper end; any other stop logs SMM.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As IO.StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Part As String = ""
        Dim Pkg As String = ""
        Dim FoundMore As String = ""
        Dim Temp As String = ""
        Dim FoundEOS As Boolean = False
        Dim WeElement As Integer = 0
        Dim HasID As Boolean = False
        Dim GetOnly As Boolean = False

        Dim b As Integer = 0
        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then
                Continue While
            End If
            If UCase(tl) = "EOS" Then
                FoundEOS = True
                GoTo EndOfSection
            End If
            If UCase(tl) = "NET LIST" Then
                GoTo EndOfSection
            End If
            ' ID marks the Nets layout, where every record is read as part, package, then
            ' components.
            If UCase(Trim(tl)) = "ID" Then
                HasID = True
                Continue While
            End If
            If UCase(tl) = "$NETS" Then
                GoTo EndOfSection
            End If
            ' Unlike in ReadNets, a trailing $ joins the next line onto this one, so a wrapped
            ' group written as "P K C1 ... C9 $" followed by "C10 C11" is read as one record.
            While WTF.RightStr(tl, 1) = "$"
                tl = WTF.LeftStr(tl, Len(tl) - 1)
                If WTF.RightStr(tl, 1) <> " " Then
                    tl &= " "
                End If
                If obr.Peek = -1 Then
                    Exit While
                End If
                tl &= WTF.ReadLine(obr, LineNo, True, False)
            End While
            If HasID Then
                WeElement = WTF.SplitString(tl, " ", False, False, WTF.Aray)
                Part = WTF.Aray(0) : Pkg = WTF.Aray(1)
            Else
                WeElement = WTF.SplitString(tl, " ")
                ' Without ID, exactly 3 tokens mean part, package and component. Any other count
                ' keeps only the first token as the part, leaves the package empty and takes the
                ' count from WTF.RedimUp.
                If WeElement = 3 Then
                    Part = WTF.Aray(0) : Pkg = WTF.Aray(1)
                Else
                    Part = WTF.Aray(0) : Pkg = "" : WeElement = WTF.RedimUp(WTF.Aray, 1)
                End If
            End If
            ' When part and package are both empty, GetOnly is passed for the first component only
            ' and then cleared.
            If Part = "" And Pkg = "" Then
                GetOnly = True
            Else
                GetOnly = False
            End If

            ' Components start at index 2, after part and package, so a record with fewer than 3
            ' elements adds nothing.
            For b = 2 To WeElement - 1
                FoundMore = WTF.Aray(b)
                DBA.AddComponent(FoundMore, GetOnly, Part, GetOnly, Pkg, False, "", False, "", LineNo, tl, True, Temp)
                GetOnly = False
            Next
        End While
        ' Reached only when the stream runs out before any section end.
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", Temp, "C")
EndOfSection:

        If Not FoundEOS Then
            DBA.AddToET("SMM", LineNo, True, "C", tl, "EOS", Temp, "E")
        End If
        PartErrors &= Temp
        Return WTF.ToBool(Temp)
    End Function

End Class
