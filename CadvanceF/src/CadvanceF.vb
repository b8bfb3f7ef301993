' Writes and reads a brace-delimited wire list made of a $NET_LIST header that names the units, a
' comp block of component lines and a nets block of net lines. SaveWireList writes the header and
' closing brace around WriteComponents and WriteNets, taking data from DBA's part and net arrays
' and reporting through DBA.SaveEnd. LoadWireList first runs GetFileType over the file to check
' its shape and punctuation, then rereads it and dispatches to ReadHeader, ReadComponents and
' ReadNets. Those readers share the current line, line number and brace count by reference and
' store results in DBA. SetDB and SetWTF must be called first, because every method works through
' the objects they supply.
Imports System.IO
Imports DBArrays.DBArrays
Public Class CadvanceF

    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Punctuation a wire list is expected to contain. GetFileType resets this to the full set and
    ''' passes it through DBA.NeedsPunctuation for each line, and LoadWireList treats anything left
    ''' over as a format error.
    ''' </summary>
    Dim needs As String = "${},[]=;.-"
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

#Region "Save Cadvance"

    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)

        Dim Line As String = ""
        Dim lcnt As Integer = 1
        ' The writer is opened before the Try, so a path that cannot be opened throws before
        ' anything is written. An exception inside the Try closes the file but skips SaveEnd.
        Dim obw As New StreamWriter(filn)
        Dim PartsOK As Boolean = False
        Dim NetsOK As Boolean = False

        Try
        ' The board datum ID goes in the header brackets, with MM used when it is empty. When
        ' coordinates are converted, the converted units go in the brackets instead.
        If DBA.BoardDatum.ID = "" Then
            Line = "$NET_LIST [MM] {"
        ElseIf DBA.DoConvert And Not ((UCase(DBA.BoardDatum.ID) = "I" And UCase(DBA.OutputUnits) = "INCH") _
        Or (UCase(DBA.BoardDatum.ID) = "MM" And UCase(DBA.OutputUnits) = "MM")) Then
            If UCase(DBA.BoardDatum.ID) = "I" Then Line = "$NET_LIST [MM] {" Else Line = "$NET_LIST [I] {"
        Else
            Line = "$NET_LIST [" & DBA.BoardDatum.ID & "] {"
        End If
        WTF.WriteLine(obw, lcnt, Line)

        ' DSO selects the pre-sorted copies. WriteNets starts a new output line whenever the net
        ' name changes, so entries of one net must sit next to each other.
        If DBA.DSO Then
            PartsOK = WriteComponents(obw, lcnt, PartErrors, DBA.SortedParts)
            NetsOK = WriteNets(obw, lcnt, NetErrors, DBA.SortedNets)
        Else
            PartsOK = WriteComponents(obw, lcnt, PartErrors, DBA.Parts)
            NetsOK = WriteNets(obw, lcnt, NetErrors, DBA.Nets)
        End If

        Line = "}"
        WTF.WriteLine(obw, lcnt, Line)
        Finally
        obw.Close()
        obw.Dispose()
        End Try
        DBA.SaveEnd(PartsOK, PartHdr, PartErrors, True, "", "", NetsOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Builds each net as one text line and writes it only when the next net begins, after the
    ''' trailing comma has been swapped for "};". For example, GND/U1/1 and GND/U2/3 give "
    ''' GND={U1-1,U2-3};". Error text from the checks collects in Com, which is appended to
    ''' NetErrors and passed to WTF.ToBool for the result.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean

        Dim lnz As String = "", PrevNet As String = "", NetOK As Boolean = True, cnt As Integer = 0
        Dim Com As String = "", Pin As String = "", PinA As Boolean = False
        Dim Net As String = ""
        Dim Value As String = ""

        lnz = "    nets {"
        WTF.WriteLine(obw, LineNo, lnz)

        For i As Integer = 0 To UBound(ARAN)
            Pin = DBA.GetPin(i, ARAN)
            PinA = False
            If Not PrevNet = ARAN(i).Net Then

                ' PinA marks an entry that IsEmptyNet reports as having no real component and pin.
                ' Such an entry gets an EN notice instead of the component and pin checks.
                If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) Then PinA = True

                PrevNet = ARAN(i).Net
                cnt = 0
                ' The first net has no pending line to flush, so NetOK only marks that first pass.
                If NetOK Then
                    NetOK = False
                    lnz = "        " & PrevNet & "={"

                Else
                    'see if no comp and need to add {}
                    lnz = WTF.LeftStr(lnz, Len(lnz) - 1)
                    lnz += "};"
                    ' An empty net's entry renders as a bare "-". So "NC={-," becomes "NC={-};",
                    ' which is rewritten here to "NC={};".
                    If WTF.RightStr(lnz, 5) = "={-};" Then
                        lnz = WTF.LeftStr(lnz, Len(lnz) - 5)
                        lnz += "={};"
                    End If


                    WTF.GetSplitVals(lnz, Net, Value, "=")

                    ' With DDEN set, a net whose value is just "{};" is dropped rather than
                    ' written.
                    If Not (Value = "{};" AndAlso DBA.DDEN) Then WTF.WriteLine(obw, LineNo, lnz)

                    lnz = "        " & PrevNet & "={"

                End If
            End If

            lnz = lnz & ARAN(i).Component & "-" & Pin
            ' The last array element is appended but not checked. Reaching it flushes the previous
            ' net when its net differs, and whatever lnz holds afterwards is replaced by the
            ' closing brace below.
            If Not i = UBound(ARAN) Then
                If (PinA) Then
                    If Not DBA.DDEN Then DBA.AddToET("EN", LineNo, True, "N", lnz, PrevNet, Com, "I")
                Else
                    DBA.ChkOutVal("C", ARAN(i).Component, LineNo, True, "N", lnz, Com)
                    DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", lnz, Com)
                End If
            End If

            lnz += ","
            cnt += 1
            ' After seven entries the line is written early if the same net continues, and the
            ' next line starts with indentation only. Its trailing comma is what ReadNets uses to
            ' recognise a continuation, so a ten-pin net becomes a line of seven entries ending
            ' "," and a line of three ending "};".
            If cnt = 7 Then
                If ARAN(i + 1).Net = PrevNet Then
                    WTF.WriteLine(obw, LineNo, lnz)
                    lnz = "        "
                    cnt = 0
                End If
            End If
        Next i
        lnz = "    }"
        WTF.WriteLine(obw, LineNo, lnz)
        NetErrors = NetErrors & Com
        Return WTF.ToBool(Com)
    End Function


    ''' <summary>
    ''' Writes one line per part as Ref[Value]={Part,side,x,y,rot};. Error text from ChkOutVal
    ''' collects in PartsOK, a string despite its name, which feeds PartErrors and the Boolean
    ''' result. The loop stops one short of UBound, so the final element is never written.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean

        Dim lnz As String = "", PartsOK As String = "", Part As String = "", k As Integer = 0
        Dim x As Double = 0.0
        Dim y As Double = 0.0
        Dim ro As Double = 0.0
        lnz = "    comp {"
        WTF.WriteLine(obw, LineNo, lnz)
        For cc As Integer = 0 To UBound(ARAP) - 1

            If DBA.DSO Then
                'no more xref to search for type
                DBA.XPart = ARAP(cc).Part
            Else
                ' DBA.XPart is read just below in both branches; in this branch it holds whatever
                ' GetXrefFromEDWin leaves in DBA.
                DBA.GetXrefFromEDWin(ARAP(cc).XRefID, ARAP(cc).Value, ARAP(cc).CompType)
            End If


            If DBA.XPart = "" Then
                Part = DBA.GetDefault("Cadvance", "Part")
            Else
                Part = DBA.XPart
            End If
            lnz = "        " & ARAP(cc).Component & "[" & ARAP(cc).Value & "]={"

            ' Without a board datum or conversion, or when GetCompPosition returns -1 for the
            ' reference, the line gets placeholder placement: side T, zero coordinates with three
            ' decimals, and rotation 0.0.
            If DBA.BoardDatum.ID = "" Or Not DBA.DoConvert Then
                lnz = lnz & Part & ",T, 0.000, 0.000, 0.0};"
            Else
                k = DBA.GetCompPosition(ARAP(cc).Component)
                If (k = -1) Then
                    lnz = lnz & Part & ",T, 0.000, 0.000, 0.0};"
                Else
                    If (UCase(DBA.BoardDatum.ID) = "I" And UCase(DBA.OutputUnits) = "INCH") _
                    Or (UCase(DBA.BoardDatum.ID) = "MM" And UCase(DBA.OutputUnits) = "MM") Then
                        x = DBA.CompPosition(k).x1
                        y = DBA.CompPosition(k).y1
                    Else
                        'convert locations
                        If UCase(DBA.BoardDatum.ID) = "I" Then
                            x = WTF.InchToMM(DBA.CompPosition(k).x1)
                            y = WTF.InchToMM(DBA.CompPosition(k).y1)
                        Else
                            x = WTF.MMtoInch(DBA.CompPosition(k).x1)
                            y = WTF.MMtoInch(DBA.CompPosition(k).y1)
                        End If
                    End If
                    ro = DBA.CompPosition(k).Rot
                    lnz = lnz & Part & "," & DBA.CompPosition(k).side & ", "
                    lnz = lnz & Format(x, "0.0000") & ", " & Format(y, "0.0000") & ", "
                    lnz = lnz & Format(ro, "0.0") & "};"
                End If
            End If

            ' Problems found in the component and part names are appended to PartsOK, but the line
            ' is still written.
            DBA.ChkOutVal("C", ARAP(cc).Component, LineNo, True, "C", lnz, PartsOK)
            DBA.ChkOutVal("PRT", Part, LineNo, True, "C", lnz, PartsOK)
            WTF.WriteLine(obw, LineNo, lnz)
        Next cc

        lnz = "}"
        WTF.WriteLine(obw, LineNo, lnz)
        PartErrors = PartErrors & PartsOK
        Return WTF.ToBool(PartsOK)
    End Function

#End Region

#Region "Load Cadvance"

    ''' <summary>
    ''' A missing file returns at once without calling LoadEnd. GetFileType opens its own reader
    ''' over the same file, so the reader opened here is used only for the section pass. LoadEnd
    ''' runs after the Finally whether or not the format checks passed.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim HasNets As Boolean = False
        Dim tl As String = ""
        Dim lnd As Integer = 0
        Dim ip As Integer = 0
        Dim PCount As Integer = 0
        Dim LineNo As Integer = 0
        Dim HasHeader As Boolean = False
        Dim HasComponents As Boolean = False
        Dim HasNET As Boolean = False
        Dim HasEOF As Boolean = False
        Dim ibr As StreamReader
        Dim Kind As String

        If Not File.Exists(filn) Then
            Exit Sub
        End If

        'determine file format and load input stream
        ibr = New StreamReader(filn)
        Try
        Kind = GetFileType(filn, LineNo)
        ' An unrecognised layout or any required punctuation not seen stops loading with IFF, plus
        ' IFFN naming the missing characters. tl is still empty at this point.
        If Kind = "" Or Not needs = "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If Not needs = "" Then DBA.AddToET("IFFN", LineNo, True, "F", tl, needs, HeaderErrors, "C")
        Else
            ' A forbidden character found by GetFileType stops loading with IFFP, reported at the
            ' line number GetFileType left in LineNo.
            If Not DBA.PunctuationErr = "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
            Else

                ' GetFileType advanced LineNo while scanning, so counting restarts for this pass.
                LineNo = 0

                While ibr.Peek() <> -1
                    tl = WTF.ReadLine(ibr, LineNo, True, False)
                    ' PCount is a running brace tally that the section readers also update by
                    ' reference; LoadEnd receives the final value.
                    PCount = WTF.UpdateCount(tl, PCount, "{", "}")
                    If (tl = "") Then
                        GoTo EOFA
                    ElseIf (WTF.LeftStr(tl, 1) = "*") Then
                        GoTo EOFA
                    End If

                    ' These are separate Ifs rather than ElseIf. A section reader that stops on
                    ' the next section's opening line leaves it in tl, so the following check
                    ' still dispatches it: ReadHeader exits on "COMP {" and ReadComponents is then
                    ' called at once.
                    If (WTF.LeftStr(UCase(tl), 9) = "$NET_LIST") Then
                        HasHeader = ReadHeader(ibr, HeaderErrors, LineNo, PCount, tl)
                    End If

                    If (UCase(tl) = "COMP {") Then
                        HasComponents = ReadComponents(ibr, PartErrors, LineNo, PCount, tl)
                    End If

                    If (UCase(tl) = "NETS {") Then
                        HasNET = ReadNets(ibr, NetErrors, LineNo, PCount, tl)
                    End If
EOFA:
                End While
            End If
        End If

        ' HasEOF is set only when the last line read is a lone closing brace.
        If tl = "}" Then HasEOF = True
        Finally
        ibr.Close()
        ibr.Dispose()
        End Try

        DBA.LoadEnd(HasHeader, Header, HeaderErrors, HasComponents, PartHdr, PartErrors, True, "", "", HasNET, NetHdr, NetErrors, HasEOF, EndHdr, EndErrors, PCount, "()", 0, "", WireListFile, filn, True)

    End Sub

    ''' <summary>
    ''' Scans the file once in upper case and returns "Standard" only when two conditions hold. A
    ''' COMP line must be followed, before any NETS line, by a component-shaped line such as
    ''' U1[10K]={P,T,0,0,0};. A NETS line must be followed by a net-shaped line such as
    ''' GND={U1-1,U2-3};. Otherwise it returns an empty string, and ln ends at the last line read
    ''' unless punctuation was found.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim FileType As String = ""
        Dim tL As String = ""
        Dim HasEQ As Boolean = False
        Dim HasAT As Boolean = False
        Dim HasHead As Boolean = False
        Dim HasEq2 As Boolean = False
        Dim HasAt2 As Boolean = False
        Dim PuncPass As Integer = 0
        Dim tPunc As String = ""
        Dim ibr As New StreamReader(filn)
        ' needs restarts from the full set on each call, so characters seen in an earlier scan do
        ' not count.
        needs = "${},[]=;.-"

        Try
        While ibr.Peek() <> -1
            tL = UCase(WTF.ReadLine(ibr, ln, False, False))
            ' "*" comment lines are skipped, as the loader skips them.
            If tL = "" Or WTF.LeftStr(tL, 1) = "*" Then GoTo EOFA

            ' Only the first space-separated token, read back from WTF.Aray(0), is compared with
            ' the section keywords.
            WTF.SplitString(tL, " ")

            If WTF.Aray(0) = "$NET_LIST" Then HasHead = True

            If WTF.Aray(0) = "COMP" Then HasAt = True
            If HasAt And Not HasEq And Not HasAt2 Then
                If tL.Contains("[") And tL.Contains("=") And tL.Contains(",") _
                And tL.Contains("{") And WTF.RightStr(tL, 1) = ";" Then
                    'something strongly indicates this is a standard file
                    ' but let's check further
                    HasAt2 = True

                End If
            End If
            If WTF.Aray(0) = "NETS" Then HasEq = True
            If HasEq And Not HasEq2 Then

                If tL.Contains("=") And tL.Contains("{") And tL.Contains(",") _
                And tL.Contains("-") And WTF.RightStr(tL, 1) = ";" Then
                    'something strongly indicates this is a standard file
                    ' but let's check further
                    HasEq2 = True
                End If
            End If

            ' Only the first line containing any of ( " ' : # * | ! ^ is recorded, and after it
            ' HasPuncuation is no longer called. Its message is kept in tPunc and restored to
            ' DBA.PunctuationErr at the end, with ln set to that line.
            If PuncPass = 0 And DBA.HasPuncuation(tL, "(""':#*|!^") Then
                PuncPass = ln
                tPunc = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(tL, needs)
EOFA:
        End While
        If HasAt And HasAt2 And HasEq And HasEq2 Then
            FileType = "Standard"
        End If
        If Not PuncPass = 0 Then
            ln = PuncPass
            DBA.PunctuationErr = tPunc
        End If

        Finally
        ibr.Close()
        ibr.Dispose()
        End Try
        Return FileType
    End Function


    ''' <summary>
    ''' Starts on the $NET_LIST line already in tl, so the first pass does not read. It returns
    ''' False if a COMP, NETS or closing-brace line comes first, leaving that line in tl for
    ''' LoadWireList.
    ''' </summary>
    Private Function ReadHeader(ByVal obr As StreamReader, ByRef HeaderErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        Dim RetVal As Boolean = False
        Dim First As Boolean = True
        Dim Brd As String = ""
        Dim r As String = ""

        While obr.Peek() <> -1
            If First Then
                First = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
                PCount = WTF.UpdateCount(tl, PCount, "{", "}")
            End If
            If (tl = "") Then
                GoTo EOFA
            ElseIf (UCase(tl) = "COMP {") Then
                Exit While
            ElseIf (UCase(tl) = "NETS {") Then
                Exit While
            ElseIf (tl = "}") Then
                Exit While
            End If

            If (WTF.LeftStr(UCase(tl), 9) = "$NET_LIST") Then
                WTF.GetSplitVals(tl, Brd, r, "[")
                WTF.GetSplitVals(r, Brd, r, "]")
                If WTF.LeftStr(UCase(Brd), 1) = "I" Then
                    Brd = "I"
                End If
                If UCase(Brd) = "MM" Then
                    DBA.BoardDatum.ID = "MM"
                    DBA.InputUnits = "MM"
                Else
                    DBA.BoardDatum.ID = "I"
                    DBA.InputUnits = "Inch"
                End If
                ' The datum origin is reset, and CompPosition and BoardVertex shrink to one empty
                ' slot, which ReadComponents fills and then extends.
                DBA.BoardDatum.x = "0.0000"
                DBA.BoardDatum.y = "0.0000"
                ReDim DBA.CompPosition(0)
                ReDim DBA.BoardVertex(0)
                RetVal = True
                Exit While
            End If
EOFA:
        End While
        Return RetVal
    End Function


    ''' <summary>
    ''' Parses net lines of the form NAME={Comp-Pin,...}; and passes each pin to DBA.AddNet. A line
    ''' ending in a comma continues on the next line; isS records that and becomes Reused for the
    ''' following row. Error and notice text collects in RetVal.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean

        Dim hn As String = "", isS As Boolean = False, RetVal As String = ""
        Dim c1 As Integer = 0
        Dim c2 As Integer = 0
        Dim c3 As Integer = 0
        Dim Com As String = "", Pin As String = "", Line As String = ""
        Dim SPin As Boolean = False
        Dim Net As String = "", NetLine As String = "", NetLineNo As Integer = 0, ThisNet As Boolean = False
        Dim Parts As String = "", isSingle As Boolean = False
        Dim Reused As Boolean = False, HasComps As Integer = 0, NCount As Integer = 0

        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If (tl = "") Then
                GoTo NextRow
            End If
            PCount = WTF.UpdateCount(tl, PCount, "{", "}")
            ' A lone brace closes the section and jumps past the end-of-file error.
            If (Trim(tl) = "}") Then
                GoTo EOFD
            ElseIf (WTF.RightStr(tl, 1) = ",") Then
                tl = WTF.TrimItRight(tl, ",") : isS = True
            Else
                isS = False
                If Not (WTF.RightStr(tl, 1) = ";") Then DBA.AddToET("BLFMM", LineNo, True, "N", tl, ";", RetVal, "E")
                tl = WTF.TrimIt(tl, ";")
            End If
            If Reused Then
                '   multiline net
                Parts = Trim(tl)
                ' Only the last line of a continued net must carry the closing brace.
                If Not isS Then
                    If (Not WTF.RightStr(Parts, 1) = "}") And Not isS Then DBA.AddToET("INFOBM", LineNo, True, "N", Parts, "}", RetVal, "E")
                    Parts = WTF.TrimIt(Parts, "}")
                End If

            Else
                'get net name
                If Not WTF.GetSplitVals(tl, Net, Parts, "=") Then
                    'equals expected error
                    DBA.AddToET("BLFMM", LineNo, True, "N", tl, "=", RetVal, "C")
                    GoTo NextRow
                End If

                ' NCount still holds the previous net's pin count, so a net with exactly one pin
                ' gets an SNN notice once the next net begins; EOFD repeats the check for the last
                ' net. Continuation lines add to the same count, so "GND={U1-1," followed by
                ' "U2-3};" counts two pins and gives no notice.
                If NCount = 1 Then DBA.AddToET("SNN", NetLineNo, True, "N", NetLine, "", RetVal, "I")
                NetLine = tl
                NetLineNo = LineNo
                ' ThisNet is True only for the first pin passed to AddNet for a net.
                ThisNet = True
                NCount = 0
                If Not (WTF.LeftStr(Parts, 1) = "{") Then DBA.AddToET("INFOBM", LineNo, True, "N", Parts, "{", RetVal, "E")
                Parts = WTF.TrimIt(Parts, "{")
                If (Not WTF.RightStr(Parts, 1) = "}") And Not isS Then DBA.AddToET("INFOBM", LineNo, True, "N", Parts, "}", RetVal, "E")
                Parts = WTF.TrimIt(Parts, "}")
            End If

            HasComps = WTF.SplitString(Parts, ",")
            ' A net with nothing between its braces is recorded through AddEmptyNet instead of
            ' AddNet.
            If HasComps = 0 Then DBA.AddEmptyNet(Net, LineNo, NetLine, RetVal) : GoTo NextRow
            For i As Integer = 0 To HasComps - 1
                ' An entry without a dash gets a NODEMM error but is still passed to AddNet.
                If Not WTF.GetSplitVals(WTF.Aray(i), Com, Pin, "-") Then
                    DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(i), "-", RetVal, "E")
                End If
                DBA.AddNet(Net, Com, Pin, LineNo, NetLineNo, WTF.Aray(i), NetLine, ThisNet, RetVal)
                ThisNet = False
                NCount = NCount + 1
            Next i
NextRow:
            Reused = isS
        End While
        ' Reached only when the file ends before the nets block's closing brace.
        DBA.AddToET("EOFE", LineNo, True, "N", tl, "", RetVal, "E")
EOFD:
        If NCount = 1 Then DBA.AddToET("SNN", NetLineNo, True, "N", NetLine, "", RetVal, "I")

        NetErrors = NetErrors & RetVal
        Return WTF.ToBool(RetVal)
    End Function


    ''' <summary>
    ''' Adds each component through DBA.AddComponent, with its bracketed value as the type, and
    ''' stores placement in the last CompPosition slot. A line without "=" is skipped after an
    ''' error. Other missing delimiters are reported and parsing continues.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean

        Dim c1 As Integer = 0, c2 As Integer = 0, c3 As Integer = 0, RetVal As String = ""
        Dim Part As String = "", b As Integer = 0, x As Double = 0.0, y As Double = 0.0, r As Double = 0.0, h As Integer = 0
        Dim Type As String = ""
        Dim Com As String = "", RefID As String = "", Value As String = ""

        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If (tl = "") Then
                GoTo NextRow
            End If
            PCount = WTF.UpdateCount(tl, PCount, "{", "}")
            If (Trim(tl) = "}") Then
                GoTo EOFD
            End If
            If Not (WTF.RightStr(tl, 1) = ";") Then DBA.AddToET("BLFMM", LineNo, True, "C", tl, ";", RetVal, "E")
            tl = WTF.TrimIt(tl, ";")
            If Not WTF.GetSplitVals(tl, RefID, Value, "=") Then
                DBA.AddToET("BLFMM", LineNo, True, "C", tl, "=", RetVal, "C")
                GoTo NextRow
            End If
            If Not WTF.GetSplitVals(RefID, Com, Type, "[") Then DBA.AddToET("VALMM", LineNo, True, "C", RefID, "[", RetVal, "E")
            If Not (WTF.RightStr(Type, 1) = "]") Then DBA.AddToET("VALMM", LineNo, True, "C", RefID, "]", RetVal, "E")
            Type = WTF.TrimIt(Type, "]")
            If Not (WTF.LeftStr(Value, 1) = "{") Then DBA.AddToET("INFOBM", LineNo, True, "C", Value, "{", RetVal, "E")
            Value = WTF.TrimIt(Value, "{")
            If Not (WTF.RightStr(Value, 1) = "}") Then DBA.AddToET("INFOBM", LineNo, True, "C", Value, "}", RetVal, "E")
            Value = WTF.TrimIt(Value, "}")
            'componentA[type]={xref,side,posx,posy,rot};
            b = WTF.SplitString(Value, ",", False, True, WTF.Aray)
            ' A field count other than five is reported, and WTF.Aray is resized to five so that
            ' the indexes read below exist.
            If Not b = 5 Then DBA.AddToET("PCE", LineNo, True, "C", Value, "", RetVal, "E") : b = WTF.RedimIt(WTF.Aray, 5)
            Part = WTF.Aray(0)
            DBA.AddComponent(Com, True, Part, False, "", False, "", False, Type, LineNo, tl, True, RetVal)
            With DBA
                h = UBound(.CompPosition)
                .CompPosition(h).side = WTF.Aray(1)
                ' Unparseable numbers become 0. x2 and y2 copy x1 and y1, and pin1 and pinlast are
                ' both set to 1.
                If Not Double.TryParse(WTF.Aray(2), x) Then x = 0.0
                .CompPosition(h).x1 = Format(x, "0.0000")
                If Not Double.TryParse(WTF.Aray(3), y) Then y = 0.0
                .CompPosition(h).y1 = Format(y, "0.0000")
                .CompPosition(h).x2 = .CompPosition(h).x1
                .CompPosition(h).y2 = .CompPosition(h).y1

                If Not Double.TryParse(WTF.Aray(4), r) Then r = 0.0
                .CompPosition(h).Rot = Format(r, "0.0000")
                .CompPosition(h).pin1 = "1" : .CompPosition(h).pinlast = "1"
                ' Growing the array after each component keeps an empty slot at UBound for the
                ' next one, the same slot ReadHeader creates.
                ReDim Preserve .CompPosition(UBound(.CompPosition) + 1)
            End With
NextRow:
        End While
        ' Reached only when the file ends before the comp block's closing brace.
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", RetVal, "C")
EOFD:
        PartErrors = PartErrors & RetVal
        Return WTF.ToBool(RetVal)
    End Function

#End Region

End Class
