' Reads and writes EESchema netlist text files through a DBArrays object and a WTFunctions helper,
' which SetDB and SetWTF must supply before any save or load. Saving writes a fixed header, then
' one component line per part entry followed by a pin line for every net entry of that component,
' and ends with ")" and "*". Loading first scans the whole file in GetFileType to find the
' EESCHEMA marker and check punctuation, then reads it again and passes the lines to ReadNets,
' which records components, nodes and nets in DBA. The needs field carries the list of required
' characters from GetFileType to LoadWireList.
Imports System.IO
Public Class KiCadF
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' LoadWireList treats a non-empty value after GetFileType as required characters that the file
    ''' lacks, and GetFileType resets it to the full set before each scan.
    ''' </summary>
    Private needs As String ' a collection of puncuation missing
    Sub New()
        needs = "#(){}=*"
    End Sub
    ''' <summary>
    ''' Must be called before saving or loading, because every method here dereferences DBA.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    ''' <summary>
    ''' Must be called before saving or loading, because every line is read and written through WTF.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
#Region "Save"
    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String,
                            ByRef WireListFile As String, ByRef ProjectName As String)
        Dim tl As String = "" ' Text Line
        Dim db As Boolean = False
        Dim LineNo As Integer = 1
        Dim obw As StreamWriter
        obw = New StreamWriter(filn)
        tl = "# EESchema Netlist"
        WTF.WriteLine(obw, LineNo, tl)
        tl = "("
        WTF.WriteLine(obw, LineNo, tl)
        ' DBA.DSO chooses the sorted arrays, and WriteNets then also takes package and library
        ' from the part entry instead of the cross-reference lookup.
        If DBA.DSO Then
            db = WriteNets(obw, LineNo, NetErrors, DBA.SortedParts, DBA.SortedNets)
        Else
            db = WriteNets(obw, LineNo, NetErrors, DBA.Parts, DBA.Nets)
        End If
        ' Closes the last component group, because WriteNets writes "  )" only when the component
        ' changes.
        tl = "  )"
        WTF.WriteLine(obw, LineNo, tl)
        tl = ")"
        WTF.WriteLine(obw, LineNo, tl)
        tl = "*"
        WTF.WriteLine(obw, LineNo, tl)
        obw.Close()
        obw.Dispose()
        ' The error flag from WriteNets and the accumulated NetErrors go to SaveEnd after the file
        ' is closed.
        DBA.SaveEnd(True, "", "", True, "", "", db, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String,
                       ByRef ARAP As DBArrays.DBArrays.Part(), ByRef ARAN As DBArrays.DBArrays.Net()) As Boolean
        Dim tl As String = "" ' Text Line
        Dim el As String = ""
        Dim comp As String = ""
        Dim cnt As Integer = 1
        Dim first As Boolean = True
        Dim ThisPin As String = ""
        Dim PPkg As String = ""
        Dim PLib As String = ""
        Dim PVal As String = ""
        ' Runs through index UBound - 1, the same bound used for the net array below.
        For xp As Integer = 0 To UBound(ARAP) - 1
            ' A change of component closes the previous group, but not before the first one.
            If comp <> ARAP(xp).Component Then
                comp = ARAP(xp).Component
                If first Then
                    first = False
                Else
                    tl = "  )"
                    WTF.WriteLine(obw, LineNo, tl)
                End If
            End If
            ' Either path leaves the result in DBA.XPkg and DBA.XLib, which are read just below.
            If DBA.DSO Then
                DBA.XPkg = ARAP(xp).Package
                DBA.XLib = ARAP(xp).Library
            Else
                Call DBA.GetXrefFromEDWin(ARAP(xp).XRefID, ARAP(xp).Value, ARAP(xp).CompType)
            End If
            ' Empty package, library or value fields fall back to the defaults stored under
            ' "KiCad".
            If DBA.XPkg = "" Then
                PPkg = DBA.GetDefault("KiCad", "Pkg")
            Else
                PPkg = DBA.XPkg
            End If
            If DBA.XLib = "" Then
                PLib = DBA.GetDefault("KiCad", "Lib")
            Else
                PLib = DBA.XLib
            End If
            If ARAP(xp).Value = "" Then
                PVal = DBA.GetDefault("KiCad", "Val")
            Else
                PVal = ARAP(xp).Value
            End If
            ' With cnt = 1, package DIP8, component U1, value LM358 and library linear, the line
            ' becomes "  ( 0001 DIP8 U1 LM358 {Lib=linear}", and the next part gets 0002.
            tl = "  ( " & Format(cnt, "0000")
            cnt += 1 ' sequential reference
            tl &= " " & PPkg
            tl &= " " & ARAP(xp).Component
            tl &= " " & PVal
            tl &= " {Lib=" & PLib & "}"
            ' Each check gets the raw value and the value actually written, appends any problem to
            ' el, and is tagged with the current LineNo.
            DBA.ChkOutVal("C", ARAP(xp).Component, LineNo, True, "N", tl, el)
            DBA.ChkOutVal("PKG", DBA.XPkg, PPkg, LineNo, True, "N", tl, el)
            DBA.ChkOutVal("LIB", DBA.XLib, PLib, LineNo, True, "N", tl, el)
            DBA.ChkOutVal("VAL", ARAP(xp).Value, PVal, LineNo, True, "N", tl, el)
            WTF.WriteLine(obw, LineNo, tl)
            ' Scans the whole net array for every part, so nets are grouped under their component
            ' whatever the array order.
            For yp As Integer = 0 To UBound(ARAN) - 1
                If ARAN(yp).Component = ARAP(xp).Component Then
                    tl = "    ( "
                    ' A pin 3 on net VCC gives "    ( 3 VCC )".
                    ThisPin = DBA.GetPin(yp, ARAN)
                    tl &= ThisPin
                    tl &= " " & ARAN(yp).Net & " )"
                    DBA.ChkOutVal("PIN", ThisPin, LineNo, True, "N", tl, el)
                    WTF.WriteLine(obw, LineNo, tl)
                End If
            Next
        Next
        NetErrors = NetErrors & el
        ' The result comes from the collected error text and becomes the db flag passed to
        ' SaveEnd.
        Return WTF.ToBool(el)
    End Function
#End Region
#Region "Read"
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String,
                            ByRef NetHdr As String, ByRef NetErrors As String,
                            ByRef EndHdr As String, ByRef EndErrors As String,
                            ByRef WireListFile As String, ByRef ProjectName As String)
        ' A missing file ends the load without reporting anything through LoadEnd.
        If Not File.Exists(filn) Then
            Exit Sub
        End If
        Dim flag As Boolean = False
        Dim tl As String = "" ' Text Line
        Dim LineCount As Integer = 0
        Dim LineNo As Integer = 0
        Dim org As Boolean = False
        Dim NetsGood As Boolean = False
        Dim DeviceOK As Boolean = False
        Dim LeftP As Integer = 0
        Dim RightP As Integer = 0
        Dim NetNode As Integer = 0
        Dim SR As StreamReader = New StreamReader(filn)
        ' Makes a separate full pass over the file. It refreshes needs and, if forbidden
        ' punctuation is found, moves LineNo to the first offending line.
        Dim FT As String = GetFileType(filn, LineNo)
        ' An empty file type means no line contained "EESCHEMA".
        If FT = "" Or Not needs = "" Then ' a missing critical ascii
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If Not needs = "" Then
                DBA.AddToET("IFFN", LineNo, True, "F", tl, needs, HeaderErrors, "C")
            End If
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' Restarts counting because GetFileType advanced LineNo through the whole file.
                LineNo = 0
                ' ReadNets reads from the same reader until "*" or end of file, so this loop
                ' usually runs only a few times. Only the first line of each pass is checked here
                ' for the header.
                While SR.Peek <> -1

                    tl = WTF.ReadLine(SR, LineNo, True, False)
                    ' The parenthesis count started here continues inside ReadNets through its
                    ' ByRef PCount and is finally passed to LoadEnd with "()".
                    LineCount = WTF.UpdateCount(tl, LineCount, "(", ")")
                    If tl = "" Then
                    Else ' Not an Empty Line
                        If WTF.LeftStr(UCase(tl), 10) = "# EESCHEMA" Then
                            org = True ' file okay
                        End If
                        ' NetsGood keeps only the result of the last ReadNets call.
                        NetsGood = ReadNets(SR, NetErrors, LineNo, LineCount, tl)
                        ' ReadNets returns the terminating line in tl, so "*" here marks a
                        ' properly ended file.
                        If tl = "*" Then
                            DeviceOK = True
                        End If
                    End If
                End While
            End If
        End If
        ' Reports a missing "*" terminator even when the header check failed and nothing was read.
        If Not DeviceOK Then
            DBA.AddToET("EOFM", LineNo, True, "E", "", "*", EndErrors, "E")
        End If
        SR.Close()
        SR.Dispose()
        DBA.LoadEnd(org, Header, HeaderErrors, True, "", "", True, "", "", NetsGood, NetHdr, NetErrors, DeviceOK, EndHdr, EndErrors, LineCount, "()", 0, "", WireListFile, filn, True)
    End Sub
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim ft As String = ""
        Dim tl As String = "" ' Text Line
        Dim org As Boolean = False
        Dim lno As Integer = 0
        Dim Errs As String = ""
        ' Resets needs before each scan so that earlier files do not affect the result.
        needs = "#(){}=*"
        Dim SR As StreamReader = New StreamReader(filn)
        While SR.Peek <> -1
            ' Lines are upper-cased, so the marker check is not case-sensitive.
            tl = UCase(WTF.ReadLine(SR, ln, False, False))
            If tl = "" Then ' empty line
            Else
                If tl.Contains("EESCHEMA") Then
                    org = True
                End If
                ' Because lno stays 0 only until the first hit, later bad lines do not override
                ' the first line number or its error text.
                If lno = 0 And DBA.HasPuncuation(tl, "[""',:;|!^") Then
                    lno = ln
                    Errs = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(tl, needs)
            End If
        End While
        If org Then
            ft = "EESchema"
        End If
        ' If no bad punctuation was found, ln stays at the count of lines read and PunctuationErr
        ' is left unchanged.
        If Not lno = 0 Then
            ln = lno
            DBA.PunctuationErr = Errs
        End If
        SR.Close()
        SR.Dispose()
        Return ft
    End Function
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        Dim xA As String = ""
        Dim NetNode As Integer
        Dim ts As String = "" ' Temp String
        Dim NodePin As String = "" ' Pin of a node
        Dim ntnm As String = "" ' Net Name
        Dim v As String = "" ' value of device
        Dim pre As String = "" 'Prefix for Device
        Dim usef As String = ""
        Dim DeviceValue As String = ""
        Dim LibOK As Boolean = False
        ' Clears the net log for this pass, and every node line adds to it through LogNet.
        DBA.NetLog = New DBArrays.DBArrays.NL(0) {}
        While Not obr.Peek = -1
            tl = Trim(WTF.ReadLine(obr, LineNo, True, False))
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            If tl = "" Then ' empty line
            ElseIf tl = ")" Then
            ElseIf WTF.LeftStr(tl, 1) = "}" Then ' Ending the Lib
            ElseIf WTF.LeftStr(tl, 1) = "*" Then ' Device defined correctly
                ' Leaves tl as the "*" line so LoadWireList can mark the device as complete.
                Exit While
            ElseIf tl = "(" Then ' ignore this line
            Else ' several options now
                ' Removing the inner spaces next to parentheses keeps them from adding empty
                ' fields to the space count below.
                tl = tl.Replace("( ", "(")
                tl = tl.Replace(" )", ")")
                ' NetNode here is the number of separators. A node such as "(3 VCC)" gives 1, and
                ' a component line with four or more fields gives more than 1.
                NetNode = tl.Split(WTF.Spc).Length - 1
                If NetNode > 1 Then ' use added for Lib card etc
                    If Not WTF.LeftStr(tl, 1) = "(" Then DBA.AddToET("BLFMM", LineNo, True, "N", tl, "(", xA, "E")
                    tl = WTF.TrimIt(tl, "(")
                    WTF.SplitString(tl, " ", False, False, WTF.Aray)
                    ' Resizing ensures that positions 1 to 4 exist even when the line has fewer
                    ' fields, so short lines give empty strings.
                    WTF.RedimIt(WTF.Aray, 4)
                    usef = WTF.Aray(1)
                    ts = WTF.Aray(2)
                    pre = WTF.Aray(3)
                    v = WTF.Aray(4)
                    If pre = "" Then DBA.AddToET("VALNM", LineNo, True, "N", tl, "", xA, "E")
                    If Not v = "" Then ' a lib found
                        ' Only checks that "LIB" appears somewhere in the field. The brace and "="
                        ' checks follow separately.
                        NetNode = InStr(UCase(v), "LIB", CompareMethod.Binary)
                        If NetNode = 0 Then
                            DBA.AddToET("PM", LineNo, True, "N", v, "Lib", xA, "E")
                        End If
                        If Not WTF.LeftStr(v, 1) = "{" Then
                            DBA.AddToET("LIBBM", LineNo, True, "N", v, "{", xA, "E")
                        End If
                        If Not WTF.RightStr(v, 1) = "}" Then
                            DBA.AddToET("LIBBM", LineNo, True, "N", v, "}", xA, "E")
                        End If
                        v = WTF.TrimIt(v, "{")
                        v = WTF.TrimIt(v, "}")
                        ' Splits the brace-stripped field at "=" into DeviceValue and v, so v ends
                        ' up holding the part after "=".
                        If Not WTF.GetSplitVals(v, DeviceValue, v, "=") Then
                            DBA.AddToET("LIBMM", LineNo, True, "N", v, "=", xA, "E")
                        End If
                        LibOK = True
                    Else
                        LibOK = False
                    End If
                    ' The component is recorded with the line number and text for error reporting,
                    ' and errors go to xA.
                    DBA.AddComponent(ts, False, "", True, usef, LibOK, v, False, pre, LineNo, tl, True, xA)
                Else
                    ' Node lines fall here, including malformed lines with a single separator.
                    If Not WTF.LeftStr(tl, 1) = "(" Then DBA.AddToET("NODEBM", LineNo, True, "N", tl, "(", xA, "E")
                    If Not WTF.RightStr(tl, 1) = ")" Then DBA.AddToET("NODEBM", LineNo, True, "N", tl, ")", xA, "E")
                    tl = WTF.TrimIt(tl, "(")
                    tl = WTF.TrimIt(tl, ")")
                    If Not WTF.GetSplitVals(tl, NodePin, ntnm, " ") Then
                        DBA.AddToET("NODEMM", LineNo, True, "N", tl, "space", xA, "E")
                    End If
                    ' ts still holds the field from the most recent component line, which links
                    ' each node to the component above it.
                    DBA.UpdateNet(ntnm, ts, False, NodePin, LineNo, LineNo, tl, tl, True, xA)
                    DBA.LogNet(ntnm, tl, LineNo) ' for batch mode check
                End If
            End If
        End While

        ' A net logged only once has one node in the whole file, and it is reported with severity
        ' "I".
        For jk As Integer = 0 To UBound(DBA.NetLog) - 1
            If DBA.NetLog(jk).Count = 1 Then ' no matching extra net entry
                DBA.AddToET("SNN", DBA.NetLog(jk).NetLineNo, True, "N", DBA.NetLog(jk).NetLine, "", xA, "I")
            End If
        Next
        ' Errors from this pass are appended, and the boolean result is derived from the same
        ' text.
        NetErrors = NetErrors & xA
        Return WTF.ToBool(xA)
    End Function
#End Region
End Class
