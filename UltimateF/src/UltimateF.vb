' Writes and reads back two text files: a comma-separated parts list and a wire list whose nets
' start with "*" header lines, moving data between them and the shared DBArrays store. The save
' methods walk DBA's parts or nets (the sorted copies when DBA.DSO is set), build one record per
' part or net, check fields with ChkOutVal and pass the collected error text to DBA.SaveEnd. The
' load methods parse the same layouts, fill DBA's Parts, CompPosition and Nets, and finish with
' DBA.LoadEnd. LoadWireList first scans the whole file with GetFileType, which also sets the needs
' field, and reads nets only when that scan finds the expected layout and no stray punctuation.
' SetWTF must be called before any load or save method, because WTF starts as Nothing and each of
' them uses it.
Imports System.IO

Public Class UltimateF
    Private WTF As WTFunctions.Functions
    ''' <summary>
    ''' Starts as a new store; SetDB replaces it with the caller's instance.
    ''' </summary>
    Private DBA As DBArrays.DBArrays = New DBArrays.DBArrays
    ''' <summary>
    ''' GetFileType resets this to the full set and passes it through DBA.NeedsPunctuation for each
    ''' non-blank line; LoadWireList reports any text left in it as a format error.
    ''' </summary>
    Private needs As String = "*-,()+"

#Region "Misc Functions"
    ''' <summary>
    ''' Later load and save calls read and fill the instance passed here.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
#End Region

#Region "Save Lists"
    Public Sub SavePartsList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim rec As String = ""
        Dim P() As DBArrays.DBArrays.Part
        Dim i As Integer = 0
        Dim posX, posY, rotation As Double
        Dim PartError As String
        Dim LineNo As Integer
        Dim ln As Integer
        Dim pkg As String
        Dim [lib] As String
        Dim val As String = ""
        Dim x As String = ""
        Dim t As String = ""
        Dim z As String = ""
        Dim ang As Double = 0
        Dim ip As Integer = 0
        ' DSO selects the sorted copy, which is also what decides below where package and library
        ' come from.
        If DBA.DSO = True Then
            P = DBA.SortedParts
        Else
            P = DBA.Parts
        End If
        Dim mLineNo As Integer = 1
        Dim ex As Boolean = False
        PartError = ""
        Dim S As New StreamWriter(filn)
        rec = "* VERSION 6 0"
        WTF.WriteLine(S, mLineNo, rec)
        rec = ""
        WTF.WriteLine(S, mLineNo, rec)

        ' The last element is never written; the same UBound - 1 bound is used for nets, matching
        ' arrays that keep an empty trailing slot as CompPosition does in LoadPartList.
        For i = 0 To UBound(P) - 1
            ip = i
            ' With DSO the package and library come straight from the part; otherwise
            ' GetXrefFromEDWin is called with the part's cross-reference id, value and type, and
            ' XPkg and XLib are read after it.
            If DBA.DSO = True Then
                DBA.XPkg = P(ip).Package
                DBA.XLib = P(ip).Library
            Else : DBA.GetXrefFromEDWin(P(ip).XRefID, P(ip).Value, P(ip).CompType)
            End If

            ' Empty package, library or value fall back to the "Ultimate" defaults; the second
            ' field still prints the raw Value, so a part with no value gets an empty second field
            ' but a default last field.
            If DBA.XPkg = "" Then
                pkg = DBA.GetDefault("Ultimate", "Pkg")
            Else
                pkg = DBA.XPkg
            End If

            If DBA.XLib = "" Then
                [lib] = DBA.GetDefault("Ultimate", "Lib")
            Else
                [lib] = DBA.XLib
            End If

            If P(ip).Value = "" Then
                val = DBA.GetDefault("Ultimate", "Val")
            Else
                val = P(ip).Value
            End If
            ln = DBA.GetCompPosition(P(ip).Component)

            ' Zero coordinates are written when there is no board datum, no placement
            ' (GetCompPosition gave -1) or conversion is turned off.
            If DBA.BoardDatum.ID = "" Or ln = -1 Or DBA.DoConvert = False Then
                rec = P(ip).Component & ","
                rec &= P(ip).Value & ","
                rec &= [lib] & "\" & pkg & ","
                rec &= "0,0,0," & val & ";"
            Else
                rec = P(ip).Component & ","
                rec &= P(ip).Value & ","
                rec &= [lib] & "\" & pkg & ","

                With DBA
                    ' Matching datum and output units copy the stored numbers; any mismatch ends
                    ' in mils, e.g. datum "MM" with output "INCH" goes through MMToMil, and datum
                    ' "I" with output "MM" goes through InchToMil.
                    If (UCase(DBA.BoardDatum.ID) = "I" And UCase(DBA.OutputUnits) = "INCH") Or (UCase(DBA.BoardDatum.ID) = "MM" And UCase(DBA.OutputUnits) = "MM") Then
                        posX = .CompPosition(ln).x1
                        posY = .CompPosition(ln).y1
                    ElseIf UCase(DBA.BoardDatum.ID) = "I" Then
                        posX = WTF.InchToMil(.CompPosition(ln).x1)
                        posY = WTF.InchToMil(.CompPosition(ln).y1)
                    Else
                        posX = WTF.MMToMil(.CompPosition(ln).x1)
                        posY = WTF.MMToMil(.CompPosition(ln).y1)
                    End If
                    rotation = .CompPosition(ln).Rot
                End With

                ' Format "0" rounds to whole units, so 1234.6 becomes "1235", and rotation 90
                ' becomes "90.0"; rec is rebuilt from scratch here, replacing the prefix built
                ' just above.
                x = Format(posX, "0")
                z = Format(posY, "0")
                ang = DBA.CompPosition(ln).Rot
                t = Format(ang, "0.0")
                rec = P(ip).Component & ","
                rec &= P(ip).Value & ","
                rec &= [lib] & "\" & pkg & ","
                rec &= x & "," & z & "," & t & "," & val & ";"
            End If

            ' Each ChkOutVal call may add to PartError, which is appended to PartErrors after the
            ' file is closed.
            DBA.ChkOutVal("C", P(ip).Component, mLineNo, False, "C", rec, PartError)
            DBA.ChkOutVal("LIB", DBA.XLib, [lib], mLineNo, False, "C", rec, PartError)
            DBA.ChkOutVal("PKG", DBA.XPkg, pkg, mLineNo, False, "C", rec, PartError)

            WTF.WriteLine(S, mLineNo, rec)
        Next

        S.Close()
        S.Dispose()

        PartErrors &= PartError
        ex = WTF.ToBool(PartError)
        DBA.SaveEnd(ex, PartHdr, PartErrors, True, "", "", True, "", "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Writes each net as a "*" header line numbered by PNI followed by one line holding all its
    ''' nodes.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim Nets() As DBArrays.DBArrays.Net
        Dim PrevNet As String = ""
        Dim EmptyNet As Boolean
        Dim NetError As String
        Dim PNI As Integer = 0
        Dim pin As String = ""
        Dim rec As String = ""
        Dim i As Integer
        If DBA.DSO = True Then
            Nets = DBA.SortedNets
        Else : Nets = DBA.Nets
        End If

        Dim mLineNo As Integer = 1
        Dim ex As Boolean = False
        NetError = ""
        Dim S As New StreamWriter(filn)
        ' GetFileType looks for "++++ GENERATED" and "++++ END", so these marker lines are what
        ' lets the file be loaded again.
        rec = "++++ Generated by DalvoLia Wirelist Translator"
        WTF.WriteLine(S, mLineNo, rec)
        rec = ""
        WTF.WriteLine(S, mLineNo, rec)

        WTF.WriteLine(S, mLineNo, rec)
        Dim NCnt As Integer = 0
        Dim pn As Integer = 0
        Dim OutLine As String = ""
        Dim WriteNet As Boolean = False
        For i = 0 To UBound(Nets) - 1

            pin = DBA.GetPin(i, Nets)
            ' A new net starts only when the name differs from the previous entry, so all entries
            ' of one net must be adjacent in the array.
            If PrevNet <> Nets(i).Net Then
                PrevNet = Nets(i).Net
                NCnt = 0
                EmptyNet = DBA.IsEmptyNet(Nets(i).Component, pin, i, Nets)
                If EmptyNet = True Then
                    If DBA.DDEN = False Then
                        ' When the last node was kept, the pending node line will be written
                        ' before this header, so the empty-net note points one line further on.
                        If WriteNet = True Then
                            pn = mLineNo + 1
                        Else
                            pn = mLineNo
                        End If
                        DBA.AddToET("EN", pn, True, "N", "", PrevNet, NetError, "I")
                    Else
                        ' With DDEN set, an empty net gets no header at all; PrevNet is already
                        ' updated, so its later entries are not treated as a new net.
                        Continue For
                    End If
                End If
                ' Flushes the previous net's node line before the next header.
                If OutLine <> "" Then WTF.WriteLine(S, mLineNo, OutLine)
                ' Nets are numbered 0, 1, 2… instead of named; ReadNets turns a numeric name back
                ' into "NET0", "NET1" and so on.
                OutLine = "* " & WTF.PadRight(Format(PNI, ""), 11) & "(WIDTH=1.00)"
                WTF.WriteLine(S, mLineNo, OutLine)
                OutLine = ""
                PNI = PNI + 1
            End If
            If DBA.IsEmptyNet(Nets(i).Component, pin, i, Nets) = False Then
                WriteNet = True
                ' Nodes gather on one line with a trailing comma, e.g. "U1-4,R7-2,", which has the
                ' equal comma and hyphen counts GetFileType tests for.
                OutLine &= Nets(i).Component & "-" & pin & ","
                NCnt = NCnt + 1
                DBA.ChkOutVal("C", Nets(i).Component, mLineNo, True, "N", OutLine, NetError)
                DBA.ChkOutVal("PIN", pin, mLineNo, True, "N", OutLine, NetError)
            Else : WriteNet = False
            End If
        Next
        ' The last net has no following header, so its node line is written here.
        If OutLine <> "" Then WTF.WriteLine(S, mLineNo, OutLine)
        OutLine = ""
        WTF.WriteLine(S, mLineNo, OutLine)
        OutLine = "++++ END OF LIST ++++"
        WTF.WriteLine(S, mLineNo, OutLine)
        S.Close()
        S.Dispose()
        NetErrors &= NetError
        ex = WTF.ToBool(NetError)
        ' Unlike SavePartsList, the error flag and text go in the net positions of SaveEnd.
        DBA.SaveEnd(True, "", "", True, "", "", ex, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
#End Region

#Region "Load Lists"

#Region "Load Compoments List"
    ''' <summary>
    ''' Reads back the SavePartsList layout; a missing file returns without calling LoadEnd.
    ''' </summary>
    Public Sub LoadPartList(ByVal filn As String, ByRef ProjectName As String, ByRef Hdr As String, ByRef HdrErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef PartListFile As String)
        Dim PartsOK As Boolean
        Dim orec As String
        Dim LineNo As Integer
        Dim FromWL As String = ""
        Dim compID As String = ""
        Dim cpid As String = ""
        Dim y As String = ""
        Dim cp As String = ""
        Dim ln As Integer


        Dim cpx As Double = 0
        Dim cpy As Double = 0
        Dim cpr As Double = 0
        Dim CPXS As String = ""
        Dim CPYS As String = ""
        Dim CPRS As String = ""
        If System.IO.File.Exists(filn) = False Then
            Exit Sub
        End If
        Dim S As StreamReader
        PartsOK = True
        orec = ""
        LineNo = 0
        compID = ""
        cpid = ""
        cp = ""
        CPXS = ""
        CPYS = ""
        CPRS = ""

        cpx = 0
        cpy = 0
        cpr = 0
        ' The file holds mils, so the datum is fixed to inch at the origin and input units to
        ' mils.
        DBA.BoardDatum.ID = "I"
        DBA.InputUnits = "Mil"
        DBA.BoardDatum.x = "0.0000"
        DBA.BoardDatum.y = "0.0000"
        ReDim DBA.Parts(0)

        S = New StreamReader(filn)
        Do While S.Peek <> -1
            orec = WTF.ReadLine(S, LineNo, False, False)
            ' Blank lines and "*" lines, such as the version header, are skipped.
            If orec = "" Then
                GoTo lv2next
            ElseIf WTF.LeftStr(orec, 1) = "*" Then
                GoTo lv2next
            End If
            ' Fields: 0 designator, 1 value, 2 library\package, 3 x, 4 y, 5 rotation; the trailing
            ' value field is not read.
            WTF.SplitString(orec, ",")
            FromWL = WTF.Aray(0)
            compID = WTF.Aray(1)
            ' Get the Library, pacakge, itempacakge
            If WTF.GetSplitVals(WTF.Aray(2), cpid, y, "\") = False Then
                ' A missing "\" records PKGMM but the line is still loaded.
                DBA.AddToET("PKGMM", LineNo, False, "C", orec, "\", PartErrors, "E")
            End If
            ' Coordinates are converted from mils and stored as text with four decimals; CDbl
            ' needs numeric rotation text.
            cpx = WTF.MilToInch(WTF.Aray(3))
            cpy = WTF.MilToInch(WTF.Aray(4))
            cpr = CDbl(WTF.Aray(5))

            CPXS = Format(cpx, "0.0000")
            CPYS = Format(cpy, "0.0000")
            CPRS = Format(cpr, "0.0000")

            ' AddComponent gets the designator, package y, library cpid and value compID.
            DBA.AddComponent(FromWL, False, "", True, y, True, cpid, False, compID, LineNo, orec, False, PartErrors)
            With DBA
                ' Fills the current last slot, then grows the array by one, so an empty slot
                ' always trails the real entries.
                ln = UBound(.CompPosition)
                .CompPosition(ln).x1 = CPXS
                .CompPosition(ln).y1 = CPYS
                ' The file has no extent, side or pin data, so both corners share one point and
                ' side and pins get fixed values.
                .CompPosition(ln).x2 = CPXS
                .CompPosition(ln).y2 = CPYS
                .CompPosition(ln).Rot = CPRS
                .CompPosition(ln).comp = FromWL
                .CompPosition(ln).side = "T"
                .CompPosition(ln).pin1 = "1"
                .CompPosition(ln).pinlast = "1"
                ReDim Preserve .CompPosition(UBound(.CompPosition) + 1)
            End With
lv2next:
        Loop
        S.Close()
        S.Dispose()
        ' PartsOK is passed on as a success flag. It stays True unless PartErrors holds any
        ' text, including text passed in by the caller.
        If PartErrors <> "" Then
            PartsOK = False
            PartListFile = System.IO.Path.GetFileName(filn)
        End If
        ' PartListFile is set to the bare file name only when errors exist.
        DBA.LoadEnd(True, "", "", PartsOK, PartHdr, PartErrors, True, "", "", True, "", "", True, "", "", 0, "", 0, "", PartListFile, filn, False)
    End Sub
#End Region

#Region "Load Wirelist"

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef InputWireListPath As String, ByRef ProjectName As String)
        Dim FType As String
        Dim x As Boolean = System.IO.File.Exists(filn)
        If x = False Then Exit Sub

        Dim rec As String = ""
        Dim LineNo As Integer = 0
        Dim PinLineNo As Integer = 0
        ' Nets is cleared even if the file later fails the format checks.
        ReDim DBA.Nets(0)
        Dim fhv As Boolean = False
        Dim S As StreamReader
        ' S is opened before GetFileType opens its own reader, so S is still at the file start
        ' when ReadNets uses it.
        S = New StreamReader(filn)

        FType = GetFileType(filn, LineNo)
        ' rec is still empty here, so the format errors carry no line text.
        If FType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", rec, needs, HeaderErrors, "C")
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", rec, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' GetFileType advanced LineNo through the whole file, so counting restarts for
                ' ReadNets.
                LineNo = 0
                fhv = ReadNets(S, rec, LineNo, ProjectName, NetErrors)
            End If
        End If
        S.Close()
        S.Dispose()

        ' Text already in NetErrors when called also marks the load as failed.
        If NetErrors <> "" Then fhv = False
        DBA.LoadEnd(True, "", "", True, "", "", True, "", "", fhv, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Returns "Standard" only when the file has the generated marker, the end marker, a "*" line
    ''' with "(WIDTH=" and a line with as many commas as hyphens; ln ends at the first line with
    ''' forbidden punctuation, or else at the last line read.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        GetFileType = ""
        Dim rec As String = ""
        Dim x As Integer
        Dim fgd As Boolean = False
        Dim lgt As Boolean = False
        Dim flh As Boolean = False
        Dim fhv As Boolean = False
        Dim c1 As Integer = 0
        Dim c2 As Integer = 0

        Dim pte As Integer = 0
        Dim ptr As String = ""
        Dim ptel As Integer = 0

        Dim S As StreamReader
        S = New StreamReader(filn)
        needs = "*-,()+"
        Do While S.Peek <> -1
            ' Upper-casing makes all marker searches case-insensitive.
            rec = UCase(WTF.ReadLine(S, ln, False, False))
            If rec = "" Then
                GoTo lv2next
            End If
            x = InStr(rec, "++++ GENERATED")
            If x > 0 Then fgd = True
            x = InStr(rec, "++++ END")
            If x > 0 Then lgt = True
            If WTF.LeftStr(rec, 1) = "*" Then
                x = InStr(rec, "(WIDTH=")
                If x > 0 Then flh = True
            End If
            ' Split length minus one counts separators: "U1-4,R7-2," gives 2 commas and 2 hyphens.
            c1 = rec.Split(WTF.Comma).Length - 1
            c2 = rec.Split(WTF.Hyphen).Length - 1
            If c1 = c2 And c1 > 0 Then fhv = True
            ' Only the first offending line is kept, and its PunctuationErr text is saved because
            ' later HasPuncuation calls can overwrite it; it is restored after the loop.
            If pte = 0 And DBA.HasPuncuation(rec, "{["":;#|!^") = True Then
                pte = ln
                ptr = DBA.PunctuationErr
            End If

            needs = DBA.NeedsPunctuation(rec, needs)
lv2next:
        Loop

        If fgd = True And lgt = True And flh = True And fhv = True Then GetFileType = "Standard"

        If pte <> 0 Then
            ln = pte
            DBA.PunctuationErr = ptr
        End If


        S.Close()
        S.Dispose()

    End Function

    ''' <summary>
    ''' Reads lines after the markers, treating "*" lines as net headers and other lines as
    ''' comma-separated "Comp-Pin" nodes for the current net.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef tl As String, ByRef LineNo As Integer, ByRef ProjectName As String, ByRef NetErrors As String) As Boolean
        Dim CompID As String = ""
        Dim PinNo As String = ""
        Dim NetName As String = ""
        Dim NetError As String = ""
        Dim PinLineNo As Integer
        Dim FirstNode As Boolean
        Dim VL As Integer
        Dim NetFnd As Integer = 0
        Dim pnc As Integer = 0
        Dim NodeLineRec As String = ""
        Dim NodeLineNo As Integer = 0
        Dim i As Integer = 0


        Do While obr.Peek <> -1

            tl = WTF.ReadLine(obr, LineNo, False, False)

            If tl = "" Then GoTo lv2next
            If WTF.LeftStr(tl, 1) = "+" Then
                GoTo lv2next
            End If
            If WTF.LeftStr(tl, 1) = "*" Then
                ' pnc is reset at each header and set by each node line, so 0 means the previous
                ' net had no node line.
                If pnc = 0 And NetName <> "" Then
                    If DBA.DDEN = False Then
                        DBA.AddEmptyNet(NetName, NodeLineNo, NodeLineRec, NetError)
                    End If
                End If
                ' A count of 1 from the last node line of the previous net is reported as SNN.
                If pnc = 1 Then
                    DBA.AddToET("SNN", NodeLineNo, True, "N", NodeLineRec, "", NetError, "I")
                End If

                VL = WTF.SplitString(tl, " ")
                ' Headers with fewer than three pieces are errors unless they are exactly two with
                ' a numeric second piece; Aray is grown to three so Aray(1) can be read.
                If VL < 3 Then
                    If VL <> 2 Or IsNumeric(WTF.Aray(1)) = False Then
                        DBA.AddToET("PCE", LineNo, True, "N", tl, "", NetError, "E")
                    End If
                    WTF.RedimIt(WTF.Aray, 3)
                End If

                NetName = WTF.Aray(1)
                NodeLineNo = LineNo
                NodeLineRec = tl
                If IsNumeric(NetName) = True Then
                    NetName = "NET" & NetName
                End If
                pnc = 0
                ' FirstNode is True only for a net's first node passed to AddNet.
                FirstNode = True
                GoTo lv2next
            End If
            VL = WTF.SplitString(tl, ",")
            pnc = VL
            ' The last piece is skipped; lines written by SaveWireList end with a comma, leaving
            ' nothing after it.
            For i = 0 To UBound(WTF.Aray) - 1
                If WTF.GetSplitVals(WTF.Aray(i), CompID, PinNo, "-") = False Then
                    DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(i), "-", NetError, "E")
                End If
                DBA.AddNet(NetName, CompID, PinNo, LineNo, NodeLineNo, tl, NodeLineRec, FirstNode, NetError)
                FirstNode = False
            Next
lv2next:
        Loop

        ' The final net has no following header, so its empty or single-node checks run here.
        If pnc = 0 And NetName <> "" Then
            If DBA.DDEN = False Then
                DBA.AddEmptyNet(NetName, NodeLineNo, NodeLineRec, NetError)
            End If
        End If
        If pnc = 1 Then
            DBA.AddToET("SNN", NodeLineNo, True, "N", NodeLineRec, "", NetError, "I")
        End If
        NetErrors &= NetError

        ' LoadWireList uses this value as its net success flag.
        ReadNets = WTF.ToBool(NetError)
    End Function
#End Region

#End Region

End Class
