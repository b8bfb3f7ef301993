' Reads and writes a plain-text wire list in which each net is a "Name:" line followed by "Pins:"
' lines of space-separated COMPONENT.PIN entries. SetDB and SetWTF must be called first, because
' every other method works through the DBA and WTF helpers they store. SaveWireList walks the net
' array and writes it back out, wrapping long pin lists. LoadWireList calls GetFileType to
' validate the whole file before handing a separate reader to ReadNets. The shared needs field
' carries GetFileType's punctuation result to LoadWireList.
Imports System.IO
Imports WTFunctions
Imports DBArrays
Public Class FreePCBF

    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' GetFileType resets this to ":." and narrows it line by line. LoadWireList treats any text
    ''' left in it as a format error.
    ''' </summary>
    Private needs As String = ":."

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String, _
                            ByRef WireListFile As String, ByRef ProjectName As String)
        Dim Nets() As DBArrays.DBArrays.Net
        ' When DSO is set, the sorted copy is written instead of the load order.
        If DBA.DSO = True Then Nets = DBA.SortedNets Else Nets = DBA.Nets
        Dim ln As Integer = 1
        Dim iline As String = ""
        Dim tline As String = ""
        Dim errs As String = ""
        Dim coor As String = ""
        Dim onet As String = ""
        Dim NetOK As Boolean = False
        Dim pinCount As Integer = 0
        Dim emn As Boolean = False
        Dim obw As New IO.StreamWriter(filn)
        ' The loop stops one short of UBound, so the Nets(i + 1) read at the eight-pin wrap stays
        ' in range.
        For i As Integer = 0 To UBound(Nets) - 1 'iline is set to pin in Net
            iline = DBA.GetPin(i, Nets)
            ' A new net name flushes the pending line. If the previous net was empty, that flushed
            ' line was its Name line, and a bare "Pins:" line follows it.
            If onet <> Nets(i).Net Then ' no match
                If tline <> "" Then
                    WTF.WriteLine(obw, ln, tline)
                    If emn = True Then
                        tline = "Pins:"
                        WTF.WriteLine(obw, ln, tline)
                    End If
                End If
                onet = Nets(i).Net
                tline = "Name: " & Nets(i).Net
                ' An empty net logs an "EN" entry and keeps its Name line pending. The GoTo skips
                ' appending a pin for it.
                If DBA.IsEmptyNet(Nets(i).Component, iline, i, Nets) Then
                    ' Clearing tline stops the Name line from being flushed when the next net
                    ' starts.
                    If DBA.DDEN = True Then tline = "" : GoTo endi 'Do not show empty net!
                    DBA.AddToET("EN", ln, True, "N", tline, Nets(i).Net, errs, "I")
                    emn = True
                    GoTo endi
                End If
                emn = False
                WTF.WriteLine(obw, ln, tline)
                tline = "Pins:"
                pinCount = 0
            End If
            tline = tline & " " & Nets(i).Component & "." & iline
            pinCount = pinCount + 1
            DBA.ChkOutVal("C", Nets(i).Component, ln, True, "N", tline, errs)
            DBA.ChkOutVal("PIN", iline, ln, True, "N", tline, errs)
            ' Each output line holds at most eight pins. For example, a net with 10 pins gives
            ' "Pins:" plus 8 entries, then a continuation line of five spaces plus 2 entries.
            If pinCount = 8 Then
                If Nets(i + 1).Net = onet Then
                    If tline <> "" Then WTF.WriteLine(obw, ln, tline)
                    tline = "     "
                    pinCount = 0
                End If
            End If
endi:
        Next
        ' Flushes the last net, which no following name change would write.
        If tline <> "" Then WTF.WriteLine(obw, ln, tline)
        If emn = True Then
            tline = "Pins:"
            WTF.WriteLine(obw, ln, tline)
        End If
        obw.Close() : obw.Dispose()
        NetErrors = NetErrors & errs
        NetOK = WTF.ToBool(errs)
        DBA.SaveEnd(True, "", "", True, "", "", NetOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, _
                            ByRef NetHdr As String, ByRef NetErrors As String, _
                            ByRef WireListFile As String, ByRef ProjectName As String)
        ' A missing file returns without calling LoadEnd, so none of the ByRef outputs are
        ' touched.
        If Not File.Exists(filn) Then Exit Sub

        Dim errs As String = ""
        Dim ln As Integer = 0
        Dim NetOK As Boolean = False
        Dim obr As New IO.StreamReader(filn)
        ' GetFileType opens its own reader, so obr is still at the start of the file. It also sets
        ' needs, ln and DBA.PunctuationErr.
        Dim ftype As String = GetFileType(filn, ln)
        ' Checks run in order: unknown format or missing punctuation first, then stray
        ' punctuation. Nets are read only when both pass.
        If ftype = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", ln, True, "F", errs, needs, HeaderErrors, "C")
            End If
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", ln, True, "F", errs, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' Reset because GetFileType advanced ln to the line count or to the trouble line.
            ln = 0
            ' ReadNets reads to the end of the stream itself, so this loop normally runs once.
            While obr.Peek <> -1
                NetOK = ReadNets(obr, NetErrors, ln, errs)
            End While
        End If
        obr.Close() : obr.Dispose()
        DBA.LoadEnd(True, "", "", True, "", "", True, "", "", NetOK, NetHdr, NetErrors, True, "", "", 0, "()", 0, "", WireListFile, filn, True)
    End Sub

    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim iline As String = ""
        Dim ftype As String = ""
        Dim ln1 As Integer = 0
        Dim buildi As String = ""
        Dim obr As New IO.StreamReader(filn)
        Dim HasName As Boolean = False
        Dim HasPins As Boolean = False
        Dim hasCon As Boolean = False
        Dim pCount As Integer = 0
        Dim pinCount As Integer = 0
        ' Reset on every call so results from an earlier file do not carry over.
        needs = ":."
        While obr.Peek <> -1 'Find File type
            iline = UCase(WTF.ReadLine(obr, ln, False, False))
            If iline = "" Then GoTo ending
            If iline.Contains("NAME:") Then HasName = True
            If iline.Contains("PINS:") Then
                HasPins = True
                ' Compares the token count after "PINS:" with the number of periods. For example,
                ' "PINS: U1.1 R2.3" gives 2 and 2. Once any Pins line matches, hasCon stays True.
                pinCount = iline.Split(WTF.Spc).Length - 1
                pCount = iline.Split(WTF.Period).Length - 1
                If pinCount = pCount Then hasCon = True
            End If
            ' Only the first line with forbidden punctuation is recorded, along with its error
            ' text.
            If ln1 = 0 And DBA.HasPuncuation(iline, "({[""',;#*|!^") Then
                ln1 = ln
                buildi = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(iline, needs)
ending:
        End While
        If (HasName = True And HasPins = True And hasCon = True) Then ftype = "Standard"
        ' On punctuation trouble, ln reports that line instead of the total read.
        If ln1 <> 0 Then ' assigns trouble line
            ln = ln1 : DBA.PunctuationErr = buildi
        End If
        obr.Close() : obr.Dispose()
        Return ftype
    End Function

#Region "ReadNetsFromFile"

    Private Function ReadNets(ByVal obr As System.IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim errs As String = ""
        Dim net As String = ""
        Dim pin As String = ""
        Dim com As String = ""
        Dim net1 As String = ""
        Dim eLine As String = ""
        Dim ndLine As String = ""
        Dim conNum As Integer = 0
        Dim hasPin As Boolean = False
        Dim ln As Integer = 0
        Dim hasC As Boolean = False
        ' A value of -1 means no Name line has been seen yet, so no empty net is reported before
        ' the first net.
        Dim totCons As Integer = -1
        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then GoTo goEnd
            ln = WTF.SplitString(tl, " ")
            If UCase(WTF.Aray(0)) = "NAME:" Then
                ' The previous net ended without any Pins line, so it is recorded as empty unless
                ' DDEN suppresses it.
                If hasC = False And totCons <> -1 Then
                    If DBA.DDEN = False Then DBA.AddEmptyNet(net1, conNum, tl, errs)
                End If
                ' A "Name:" line with no value is padded so that Aray(1) exists.
                If ln = 1 Then ln = WTF.RedimIt(WTF.Aray, 1)
                net1 = WTF.Aray(1)
                eLine = tl
                conNum = LineNo
                ' Flags the first pin added for this net when it is passed to AddNet.
                hasPin = True
                hasC = False
                totCons = 0
            Else
                If UCase(WTF.Aray(0)) = "PINS:" Then
                    hasC = True
                    ' Drops the "PINS:" token so that ln counts only pin entries. Continuation
                    ' lines keep all their tokens.
                    ln = WTF.RedimDown(WTF.Aray, 1)
                End If
                If ln = 0 Then
                    If DBA.DDEN = False Then DBA.AddEmptyNet(net1, conNum, tl, errs)
                Else
                    For i As Integer = 0 To ln - 1
                        ' An entry without a period logs "NODEMM" but is still added.
                        If WTF.GetSplitVals(WTF.Aray(i), com, pin, ".") = False Then DBA.AddToET("NODEMM", LineNo, True, "N", tl, ".", errs, "E")
                        DBA.AddNet(net1, com, pin, LineNo, conNum, tl, eLine, hasPin, errs)
                        hasPin = False
                        totCons = totCons + 1
                    Next i
                    ' totCons accumulates across the lines of a net. It is tested after each line,
                    ' so a net whose first line holds one pin is flagged as a single-node net.
                    If totCons = 1 Then DBA.AddToET("SNN", conNum, True, "N", eLine, "", errs, "I")
                End If
            End If
goEnd:
        End While

        ' The final net has no following Name line, so its empty check is repeated here.
        If hasC = False And totCons <> -1 Then
            If DBA.DDEN = False Then DBA.AddEmptyNet(net1, conNum, tl, errs)
        End If
        NetErrors = NetErrors & errs
        Return WTF.ToBool(errs)
    End Function

#End Region

End Class
