''' <summary>
''' Writes and reads the PCB Elegance components-and-netlist text format, using WTF for line I/O and
''' splitting and DBA for the part and net data, error tables and options. SaveWireList writes a
''' fixed comment header, then COMP lines and NET lines, and passes the outcome to DBA.SaveEnd.
''' LoadWireList first scans the whole file with GetFileType to check its shape and punctuation,
''' then rereads it, handing control to ReadParts at the first COMP line and to ReadNets at the NET
''' line that ends the parts. SetWTF and SetDB must be called first, since every other method uses
''' both objects. The needs field is shared state: GetFileType resets and updates it, and
''' LoadWireList rejects the file when it is not empty.
''' </summary>
Public Class PCBEleganceF
    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays

    ''' <summary>
    ''' Holds the double quote, apostrophe and hyphen; GetFileType resets it to these and updates it
    ''' through DBA.NeedsPunctuation, and any characters left afterwards are reported as an input
    ''' format error.
    ''' </summary>
    Dim needs As String = """'-"

    ''' <summary>
    ''' Stores the helper used for all reading, writing, splitting and padding of lines.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX

    End Function

    ''' <summary>
    ''' Stores the object holding parts, nets, lookup defaults, error lists and the DSO and DDEN
    ''' options.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX

    End Function

    ''' <summary>
    ''' LineNo is passed by reference through the header, component and net writers, so error
    ''' entries can cite the output line that caused them.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim LineNo As Integer = 1
        Dim cnc As Boolean = False
        Dim cnn As Boolean = False
        Dim tl As String = ""
        ' Creating the writer on a path makes a new file or overwrites an existing one.
        Dim obw As System.IO.StreamWriter = New System.IO.StreamWriter(filn)

        tl = "# PCB elegance components and netlist file"
        WTF.WriteLine(obw, LineNo, tl)
        tl = "# Format 3.5"
        WTF.WriteLine(obw, LineNo, tl)
        ' The "hh" specifier gives a 12-hour clock with no AM/PM marker.
        tl = "# Date: " & Format(Now, "MMMM dd, yyyy hh:mm:ss")
        WTF.WriteLine(obw, LineNo, tl)
        tl = "#"
        WTF.WriteLine(obw, LineNo, tl)
        tl = "# Property is presented in the format (prop_name,""prop_value"")"
        WTF.WriteLine(obw, LineNo, tl)
        tl = "#"
        WTF.WriteLine(obw, LineNo, tl)
        tl = "# COMP  Reference              Geometry                           Value  Properties"
        WTF.WriteLine(obw, LineNo, tl)
        tl = "# NET   Netname                Nodes     Properties"
        WTF.WriteLine(obw, LineNo, tl)
        tl = "#"
        WTF.WriteLine(obw, LineNo, tl)
        ' DSO picks the sorted arrays, and WriteComponents checks the same flag to decide where
        ' part and package names come from.
        If DBA.DSO = True Then
            cnc = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
            cnn = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            cnc = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
            cnn = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If
        ' The writer is closed before SaveEnd, so the file is complete when its name is handed on.
        obw.Close()
        obw.Dispose()
        Call DBA.SaveEnd(cnc, PartHdr, PartErrors, True, "", "", cnn, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Each part row is written as one COMP line. The loop stops at UBound - 1, so the last array
    ''' element is not written. The result is WTF.ToBool of the error text collected here, and that
    ''' text is also appended to PartErrors.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim L As Integer
        Dim vn As String = ""
        Dim rErrors As String = ""
        Dim cp As String
        Dim pg As String

        cp = ""
        pg = ""

        For L = 0 To UBound(ARAP) - 1
            ' Unsorted data goes through GetXrefFromEDWin, which leaves its result in DBA.XPart
            ' and DBA.XPkg for the next lines to read.
            If DBA.DSO = True Then
                DBA.XPart = ARAP(L).Part
                DBA.XPkg = ARAP(L).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(L).XRefID, ARAP(L).Value, ARAP(L).CompType)
            End If
            ' An empty part or package name is replaced by the PCBElegance default from
            ' DBA.GetDefault.
            If DBA.XPart = "" Then
                cp = DBA.GetDefault("PCBElegance", "Part")
            Else
                cp = DBA.XPart
            End If
            If DBA.XPkg = "" Then
                pg = DBA.GetDefault("PCBElegance", "Pkg")
            Else
                pg = DBA.XPkg
            End If
            ' For reference R1, package 0805 and part 10K, this gives "COMP  " then R1 padded to
            ' 25, 0805 padded to 35 and "10K" in quotes, matching the header's column layout.
            vn = "COMP  " & WTF.PadRight(ARAP(L).Component, 25) & WTF.PadRight(pg, 35) & """" & cp & """"
            DBA.ChkOutVal("C", ARAP(L).Component, LineNo, True, "C", vn, rErrors)
            ' Both the looked-up name and the value actually written, which may be the default,
            ' are passed to the check.
            DBA.ChkOutVal("PRT", DBA.XPart, cp, LineNo, True, "C", vn, rErrors)
            DBA.ChkOutVal("PKG", DBA.XPkg, pg, LineNo, True, "C", vn, rErrors)
            WTF.WriteLine(obw, LineNo, vn)
        Next L
        PartErrors &= rErrors
        Return WTF.ToBool(rErrors)
    End Function

    ''' <summary>
    ''' Consecutive rows with the same Net value are grouped into NET lines of at most five
    ''' component-pin nodes. The final result is WTF.ToBool of the error text gathered in s.
    ''' </summary>
    Private Function WriteNets(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim i As Integer
        Dim tl As String = ""
        Dim ct As Integer = 0
        Dim nn As String = ""
        Dim bc As Boolean = True
        Dim cc As String = ""
        Dim p As String = ""

        Dim s As String = ""

        ' While looping, WriteNets also serves as the flag for "current net is empty" and stops
        ' nodes being appended; the final Return replaces it.
        WriteNets = False
        tl = "# Netlist"
        WTF.WriteLine(obw, LineNo, tl)
        tl = ""
        For i = 0 To UBound(ARAN) - 1
            p = DBA.GetPin(i, ARAN)
            If ARAN(i).Net <> nn Then
                ' bc stops a flush before the very first net, when nothing has been built yet.
                If bc = True Then
                    bc = False
                Else
                    If tl <> "" Then
                        WTF.WriteLine(obw, LineNo, tl)
                        tl = ""
                        nn = ""
                        ct = 0
                    End If
                End If
                nn = ARAN(i).Net
                ' The net name is wrapped in apostrophes, the same marks that GetFileType and
                ' ReadNets look for on input.
                tl = "NET   " & WTF.PadRight("'" & nn & "'", 25)
                ct = 0
                ' Rows with a blank net name produce no NET line.
                If nn = "" Then
                    tl = ""
                    Continue For
                Else
                    ' An empty net is dropped when DDEN is set; otherwise it is logged as "EN" and
                    ' its NET line is written with no nodes.
                    If DBA.IsEmptyNet(ARAN(i).Component, p, i, ARAN) = True Then
                        If DBA.DDEN = True Then
                            tl = ""
                            Continue For
                        End If
                        DBA.AddToET("EN", LineNo, True, "N", tl, nn, s, "I")
                        WriteNets = True
                    Else
                        WriteNets = False
                    End If
                End If
            End If
            cc = ARAN(i).Component
            If tl = "" Then
                If nn <> "" Then
                    tl &= cc & "-" & p
                End If
            Else
                If WriteNets = False Then
                    tl &= " " & cc & "-" & p
                End If
            End If
            ' Values are checked for every row except the last one the loop visits, and only for
            ' rows on a named net.
            If i <> UBound(ARAN) - 1 Then
                If WriteNets = False And ARAN(i).Net <> "" Then
                    DBA.ChkOutVal("C", cc, LineNo, True, "N", tl, s)
                    DBA.ChkOutVal("PIN", p, LineNo, True, "N", tl, s)
                End If
            End If
            ct += 1
            ' A net with seven nodes gives one line with five nodes and a second line with two.
            ' Clearing nn makes the next row open a new NET line with the same name.
            If ct = 5 Then
                If ARAN(i + 1).Net = nn Then
                    If tl <> "" Then
                        WTF.WriteLine(obw, LineNo, tl)

                    End If
                    tl = ""
                    nn = ""
                    ct = 0
                End If
            End If
        Next i
        ' Writes the line still being built for the last net.
        If tl <> "" Then
            WTF.WriteLine(obw, LineNo, tl)
        End If

        NetErrors &= s
        Return WTF.ToBool(s)
    End Function

    ''' <summary>
    ''' If the file is missing, the method returns without calling LoadEnd. If the format check
    ''' fails, errors go to HeaderErrors and nothing is parsed, but LoadEnd still runs.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim ft As String
        Dim SH As Boolean = False
        Dim tl As String = ""
        Dim ln As Integer = 0
        Dim EV As Boolean = False
        Dim nc As Boolean = False
        Dim nn As Boolean = False

        If System.IO.File.Exists(filn) = False Then
            Exit Sub
        End If

        Dim obr As New System.IO.StreamReader(filn)

        ft = GetFileType(filn, ln)

        ' The file is rejected when GetFileType did not return "Standard" or when needs still
        ' holds characters, which are then listed in the IFFN entry.
        If ft = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", ln, True, "F", tl, needs, HeaderErrors, "C")
            End If
        Else
            ' GetFileType leaves the first disallowed punctuation in DBA.PunctuationErr and that
            ' line's number in ln.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", ln, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
            Else

                ' The counter is reset because GetFileType advanced it while scanning.
                ln = 0
                Do While obr.Peek <> -1
                    tl = WTF.ReadLine(obr, ln, True, False)
                    If tl = "" Then
                        Continue Do
                    End If
                    If WTF.LeftStr(tl, 1) = "#" Then
                        Continue Do
                    End If
                    Call WTF.SplitString(tl, " ")

                    If WTF.LeftStr(tl, 1) = "*" Then
                        Continue Do
                    End If

                    ' ReadParts reads until it meets a NET line and leaves that line in tl, so the
                    ' same text is split again below and passed to ReadNets as its first line.
                    If Trim(UCase(WTF.Aray(0))) = "COMP" Then
                        nc = ReadParts(obr, PartErrors, ln, tl)
                    End If

                    Call WTF.SplitString(tl, " ", False, True, WTF.Aray)
                    If Trim(UCase(WTF.Aray(0))) = "NET" Then
                        ' ReadNets reads to the end of the file, so the outer loop ends after it
                        ' returns.
                        nn = ReadNets(obr, NetErrors, ln, tl)
                    End If

                Loop
            End If
        End If

        obr.Close()
        obr.Dispose()

        Call DBA.LoadEnd(True, "", "", nc, PartHdr, PartErrors, True, "", "", nn, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)

    End Sub

    ''' <summary>
    ''' Reads the file in upper case and returns "Standard" only if it found a comment line, a
    ''' qualifying COMP line and a qualifying NET line; otherwise it returns an empty string. It
    ''' also records the first line with disallowed punctuation. Quotes are allowed only while parts
    ''' are being read, because part values are quoted.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim r As Integer = 0
        Dim t As String = ""
        Dim s As String = ""
        Dim NC As Boolean = False
        Dim NN As Boolean = False
        Dim ST As Boolean = False
        Dim tle As String = ""
        Dim ie As Boolean = False
        Dim fle As Integer = 0
        Dim fli As String = ""

        GetFileType = ""
        Dim obr As New System.IO.StreamReader(filn)
        'This is System.IO.StreamReader for reading lines of text from a file
        needs = """'-"
        Do While obr.Peek <> -1

            tle = UCase(WTF.ReadLine(obr, ln, False, False))
            ' Read lne from file

            If tle = "" Then

            Else
                If WTF.LeftStr(tle, 1) = "#" Then
                    ie = True
                Else
                    r = WTF.SplitString(tle, " ")
                    If NC = False Then
                        ' COMP R1 0805 "10K" qualifies, with four fields and two quotes; a value
                        ' with a space gives five fields and does not.
                        If WTF.Aray(0) = "COMP" And r = 4 And tle.Split(WTF.Quote).Length - 1 = 2 Then
                            NC = True
                        End If
                    End If

                    If NN = False And r > 2 Then
                        If WTF.Aray(0) = "NET" And WTF.Aray(1).Split(WTF.Apostrophe).Length - 1 = 2 Then
                            ' Two splits strip the keyword and the net name, leaving the node list
                            ' in t. For "R1-1 C2-2", the space split gives 2 parts and there are 2
                            ' hyphens, so the line matches; a node without a hyphen breaks the
                            ' match.
                            Call WTF.GetSplitVals(tle, s, t, " ")
                            Call WTF.GetSplitVals(t, s, t, " ")
                            If t.Split(WTF.Spc).Length = t.Split(WTF.Hyphen).Length - 1 Then
                                NN = True
                            End If
                        End If
                    End If

                    ' Only the first offending line is recorded, because fle is set once.
                    If fle = 0 Then
                        If NC = True And NN = False Then
                            If DBA.HasPuncuation(tle, "({[=,:;*|!^") = True Then
                                fle = ln
                                fli = DBA.PunctuationErr
                            End If
                        End If
                        If NN = True Then
                            If DBA.HasPuncuation(tle, "({[""=,:;*|!^") = True Then
                                fle = ln
                                fli = DBA.PunctuationErr
                            End If
                        End If
                    End If

                    ' After a COMP line is recognised, every later non-comment line is passed to
                    ' NeedsPunctuation.
                    If NC = True Then
                        needs = DBA.NeedsPunctuation(tle, needs)
                    End If

                End If
            End If
        Loop
        If ie = True And NC = True And NN = True Then
            GetFileType = "Standard"
        End If
        ' Sets ln and DBA.PunctuationErr to the first offending line and its saved text; otherwise
        ' ln keeps the count reached by the scan.
        If fle <> 0 Then
            ln = fle
            DBA.PunctuationErr = fli
        End If
        obr.Close()
        obr.Dispose()
    End Function

    ''' <summary>
    ''' The first pass uses the COMP line passed in through tl. The loop stops at a NET line, which
    ''' is left in tl; if the file ends first, an EOFE error is added.
    ''' </summary>
    Private Function ReadParts(ByVal obr As System.IO.StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim tc As String = ""
        Dim tt As String = ""
        Dim St As String = ""
        Dim il As Integer
        Dim bn As Boolean = True
        Dim rErrors As String = ""

        il = 0
        Do While obr.Peek <> -1
            If bn = True Then
                bn = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
            End If
            If tl = "" Then
                Continue Do
            End If
            If WTF.LeftStr(tl, 1) = "#" Then
                Continue Do
            End If

            il = WTF.SplitString(tl, " ")

            If UCase(WTF.Aray(0)) = "NET" Then
                GoTo PartsDone
            End If

            If UCase(WTF.Aray(0)) = "COMP" Then
                ' Short COMP lines are logged as PCE and the field array is padded to four
                ' entries, so the indexes below exist.
                If il < 4 Then
                    DBA.AddToET("PCE", LineNo, True, "C", tl, "", rErrors, "E")
                    il = WTF.RedimIt(WTF.Aray, 4)
                End If

                ' The fields are taken in header order: reference, geometry and then the quoted
                ' value.
                tc = WTF.Aray(1)
                tt = WTF.Aray(2)
                St = WTF.Aray(3)
                ' Fields after the fourth are joined back with spaces, so a quoted value
                ' containing spaces stays whole.
                If il > 4 Then
                    For ct As Integer = 4 To il - 1
                        St &= " " & WTF.Aray(ct)
                    Next ct
                End If
                ' A value without exactly two double quotes is logged but still stored, with its
                ' quotes trimmed.
                If St.Split(WTF.Quote).Length - 1 <> 2 Then
                    DBA.AddToET("PRTBM", LineNo, True, "N", tl, """", rErrors, "E")
                End If
                St = WTF.TrimIt(St, """")
                DBA.AddComponent(tc, True, St, True, tt, False, "", False, "", LineNo, tl, True, rErrors)
            End If

        Loop
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", rErrors, "C")
PartsDone:
        PartErrors &= rErrors
        Return WTF.ToBool(rErrors)
    End Function

    ''' <summary>
    ''' Reads NET lines to the end of the file. A two-field line is an empty net, dropped when DDEN
    ''' is set. Each further field is split at the hyphen into component and pin and stored with
    ''' AddNet.
    ''' </summary>
    Private Function ReadNets(ByVal obr As System.IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim tc As String = ""
        Dim tn As String = ""
        Dim bn As Boolean = True
        Dim nn As Integer
        Dim sl As String
        Dim se As Integer
        Dim phl As Integer = 0
        Dim rErrors As String = ""
        Dim cm As String = ""
        Dim bli As Boolean = False

        nn = 0
        se = 0
        sl = ""

        Do While bn Or obr.Peek <> -1
            ' On the first pass the NET line passed in through tl is used instead of reading a new
            ' line, even when it is the last line of the file.
            If bn = True Then
                bn = False
            Else

                tl = WTF.ReadLine(obr, LineNo, True, False)
            End If

            If tl = "" Then
                Continue Do
            End If

            If WTF.LeftStr(tl, 1) = "*" Then
                Continue Do
            End If
            If WTF.LeftStr(tl, 1) = "#" Then
                Continue Do
            End If

            nn = WTF.SplitString(tl, " ")
            If UCase(Trim(WTF.Aray(0))) = "NET" Then
                If nn < 2 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", rErrors, "C")
                    Continue Do
                End If
                ' When the name field differs from cm, the single-node check runs for the previous
                ' name and counting restarts, with this line recorded as the one to cite.
                If cm <> WTF.Aray(1) Then
                    If se = 1 Then
                        DBA.AddToET("SNN", phl, True, "N", sl, "", rErrors, "I")
                    End If
                    se = 0
                    sl = tl
                    phl = LineNo
                    cm = WTF.Aray(1)
                End If
                If cm.Split(WTF.Apostrophe).Length - 1 <> 2 Then
                    DBA.AddToET("NETBM", LineNo, True, "N", tl, "'", rErrors, "E")
                End If
                cm = WTF.TrimIt(cm, "'")
                If nn = 2 Then
                    If DBA.DDEN = True Then
                        Continue Do
                    End If
                    DBA.AddEmptyNet(cm, LineNo, cm, rErrors)
                Else
                    For ct As Integer = 2 To nn - 1
                        If WTF.GetSplitVals(WTF.Aray(ct), tc, tn, "-") = False Then
                            ' A node without a hyphen is logged as NODEMM but is still passed to
                            ' AddNet.
                            DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(ct), "-", rErrors, rErrors)
                        End If
                        DBA.AddNet(cm, tc, tn, LineNo, LineNo, tl, tl, bli, rErrors)
                        bli = False
                        se += 1
                    Next
                End If
            End If
        Loop

        ' Repeats the single-node check for the last net, which no later NET line would trigger.
        If se = 1 Then
            DBA.AddToET("SNN", phl, True, "N", sl, "", rErrors, "I")
        End If
        NetErrors &= rErrors
        Return WTF.ToBool(rErrors)

    End Function

End Class
