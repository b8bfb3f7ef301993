' Writes and reads a tab-separated wire list in which each net begins with a "NET number name"
' line, and each connection below it is a numbered component.pin entry. Saving walks the net array
' in order, numbers nets and their nodes, checks each value and writes each line through WTF while
' messages collect in one string. Loading first scans the whole file with GetFileType, which sets
' the shared needs field and the punctuation error state. Only when those checks pass does
' ReadNets parse the file from its first non-blank line. SetDB and SetWTF must be called first,
' because every other member uses both objects.
Imports System.IO

Public Class DraftsmanEEF
    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' GetFileType resets this to "." and passes it through NeedsPunctuation for each line;
    ''' LoadWireList rejects the file if anything is left in it.
    ''' </summary>
    Dim needs As String = "."

    Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String, _
                        ByRef WireListFile As String, ByRef ProjectName As String)
        'Saves data to a WireList file
        '15 May 06 Setup file
        Dim Nets() As DBArrays.DBArrays.Net
        ' DSO picks the sorted copy of the nets over the order in which they were stored.
        If DBA.DSO = True Then
            Nets = DBA.SortedNets
        Else
            Nets = DBA.Nets
        End If
        Dim NextNet As String = ""
        Dim curNet As String = ""
        Dim nnctr As Integer = 1
        Dim nctr As Integer = 1
        Dim Pin As String = ""
        Dim HasNC As Boolean = False
        Dim hctr As Integer = 1
        Dim msg As String = ""
        Dim NothingElse As Boolean = False
        Dim obr As New StreamWriter(filn)

        For x = 0 To Nets.GetUpperBound(0) - 1
            Pin = DBA.GetPin(x, Nets)
            ' A change of net name starts a header line, so rows of one net must be adjacent; a
            ' name that reappears later gets a second NET number. Example: GND on U1.3 then R4.1
            ' gives "NET 1 GND<tab>1<tab>U1.3" then "<tab><tab>2<tab>R4.1".
            If curNet <> Nets(x).Net Then
                nctr = 0
                curNet = Nets(x).Net
                NothingElse = False
                ' An empty net gets a header with no node number, and its node counter stays at 0.
                If DBA.IsEmptyNet(Nets(x).Component, Pin, x, Nets) = True Then 'If the next line has a net name but no other data
                    NothingElse = True
                    NextNet = "NET " & Format(nnctr, "") & " " & Nets(x).Net
                    nnctr += 1
                Else
                    nctr = 1
                    NextNet = "NET " & Format(nnctr, "") & " " & Nets(x).Net & vbTab & Format(nctr, "") & vbTab & _
                    Nets(x).Component & "." & Pin
                    nnctr += 1
                    nctr += 1
                End If
            Else
                NextNet = vbTab & vbTab & Format(nctr, "") & vbTab & Nets(x).Component & "." & Pin
                nctr += 1
            End If
            ' Empty nets are logged as EN and written only while DDEN is False; otherwise they are
            ' left out of the file.
            If NothingElse = True Then
                If DBA.DDEN = False Then
                    DBA.AddToET("EN", hctr, True, "N", "", Nets(x).Net, msg, "I")
                    WTF.WriteLine(obr, hctr, NextNet)
                End If
            Else
                ' Component and pin are checked against the built line before it is written, and
                ' any message is added to msg.
                DBA.ChkOutVal("C", Nets(x).Component, hctr, True, "N", NextNet, msg)
                DBA.ChkOutVal("PIN", Pin, hctr, True, "N", NextNet, msg)
                WTF.WriteLine(obr, hctr, NextNet)
            End If
        Next
        obr.Close()
        obr.Dispose()
        ' The collected messages go to NetErrors, and HasNC is taken from the same text before
        ' SaveEnd finishes the save.
        NetErrors &= msg
        HasNC = WTF.ToBool(msg)
        DBA.SaveEnd(True, "", "", True, "", "", HasNC, NetHdr, NetErrors, WireListFile, filn, True)

    End Sub

    Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, _
                        ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        'Loads data from the WireList file
        '14 Jan 04 Created
        '15 Jul 04 Updated for Net Errors file handling and ProjectFileName line number handling correction
        '22 Jul 09 Updated to comply with data structures
        If File.Exists(filn) = False Then Exit Sub
        Dim HasNC As Boolean = False
        Dim tl As String = ""
        Dim ln As Integer = 0
        Dim HasNets As Boolean = False
        Dim obr As New StreamReader(filn)
        ' GetFileType reads the file through its own reader, so obr is still at the start. It may
        ' also move ln to the first line with a punctuation error.
        Dim filtyp As String = GetFileType(filn, ln)

        ' The file is rejected when its type is not recognised or required punctuation is still
        ' missing; IFFN reports what remains in needs.
        If filtyp = "" Or needs <> "" Then ' wrong file
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", ln, True, "F", tl, needs, HeaderErrors, "C")
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", ln, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' ln is reset because GetFileType advanced it while scanning.
            ln = 0
            Do While obr.Peek <> -1
                tl = WTF.ReadLine(obr, ln, False, False)
                If tl = "" Then
                Else
                    ' ReadNets takes this first non-blank line through tl and reads on to the end
                    ' of the stream. HasNets is its result, which comes from its message text, not
                    ' from a count of nets.
                    HasNets = ReadNets(obr, NetErrors, ln, tl)
                End If
            Loop
        End If
        obr.Close()
        obr.Dispose()
        DBA.LoadEnd(True, "", "", True, "", "", True, "", "", HasNets, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub

    Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        'confirm if this is a wire list file
        '30 Dec 09 Created
        '09 Jan 10 Modified
        Dim ftyp As String = ""
        Dim t1 As String = ""
        Dim HasNet As Boolean = False
        Dim HasNum As Boolean = False
        Dim HasDot As Boolean = False
        Dim ErrLoc As Integer = 0
        Dim ErrMsg As String = ""

        Dim p As Integer = 0
        Dim HasPart As Boolean = False
        ' Reset so that a previous scan cannot leave a stale requirement.
        needs = "."
        Dim obr As New StreamReader(filn)
        Do While obr.Peek <> -1
            t1 = UCase(WTF.ReadLine(obr, ln, True, True))
            If t1 = "" Then
                'pass
            Else
                ' More than four space-separated words on any line counts as having a part.
                p = WTF.SplitString(t1, " ")
                If p > 4 Then HasPart = True
                ' WTF.Aray is resized before indexes up to 4 are read, so short lines do not need
                ' their own check.
                WTF.RedimIt(WTF.Aray, 5)
                If WTF.Aray(0) = "NET" Then HasNet = True
                If HasNet = True And HasNum = False Then
                    ' A header such as "NET 1 GND 1 U1.3" gives NET, 1, GND, 1, U1.3: words 1 and
                    ' 3 are numeric and word 4 has a dot.
                    If IsNumeric(WTF.Aray(1)) = True And IsNumeric(WTF.Aray(3)) = True And WTF.Aray(4).Contains(".") Then HasNum = True
                End If
                If HasNet = True And HasDot = False Then
                    ' A continuation such as "2 R4.1" counts only after some NET line has been
                    ' seen.
                    If IsNumeric(WTF.Aray(0)) = True And WTF.Aray(1).Contains(".") Then HasDot = True
                End If
                ' Only the first punctuation error is kept. Its line and message are put back
                ' after the loop so the loader reports that one.
                If ErrLoc = 0 And DBA.HasPuncuation(t1, "({[" & Chr(34) & "'=,:;#*|!^") Then
                    ErrLoc = ln
                    ErrMsg = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(t1, needs)
            End If
        Loop

        ' All four features must appear somewhere in the file; otherwise the empty string marks it
        ' as not a wire list.
        If HasNet = True And HasNum = True And HasDot = True And HasPart = True Then ftyp = "Standard"
        If ErrLoc <> 0 Then
            ln = ErrLoc
            DBA.PunctuationErr = ErrMsg
        End If
        obr.Close()
        obr.Dispose()
        Return ftyp
    End Function
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, _
                        ByRef tl As String) As Boolean
        'Reads Net data from the Wire List File
        '25 May 06 Updated
        '02 Jul 09 Updated to comply with data in Structures
        Dim msg As String = ""
        ' On the first pass the line already read by the caller is used instead of reading a new
        ' one.
        Dim FirstLx As Boolean = True
        Dim FromOther As String = ""
        Dim cur As String = ""
        Dim curcomp As String = ""
        Dim curpin As String = ""
        Dim p As Integer = 0
        Dim keepnet As Boolean = False
        Dim Source As String = ""
        Dim curnd As Integer = 0
        Dim lastnd As Integer = 0
        Dim lastl As Integer = 0
        Dim nd As String = ""
        Dim st As String = ""

        Do While obr.Peek <> -1
            If FirstLx = True Then
                FirstLx = False
            Else
                tl = WTF.ReadLine(obr, LineNo, False, False)
            End If
            If Trim(tl) = "" Then
            Else
                p = WTF.SplitString(tl, vbTab)
                ' A single tab field is an empty net, which must be exactly three words, "NET node
                ' name".
                If p = 1 Then 'Used for Nets that have no connections
                    p = WTF.SplitString(WTF.Aray(0), " ")
                    If p <> 3 Then DBA.AddToET("PCE", LineNo, True, "N", tl, "", msg, "E")
                    ' Padding lets missing words read as empty, so the checks below report them
                    ' and do not fail.
                    p = WTF.RedimIt(WTF.Aray, 3)
                    If UCase(WTF.Aray(0)) <> "NET" Then DBA.AddToET("PM", LineNo, True, "N", tl, "NET", msg, "E")
                    If WTF.Aray(1) = "" Then 'No Node Value
                        DBA.AddToET("NODEIM", LineNo, True, "N", tl, "", msg, "E")
                    Else
                        If IsNumeric(WTF.Aray(1)) = False Then DBA.AddToET("NODEIE", LineNo, True, "N", tl, WTF.Aray(1), msg, "E")
                    End If
                    Source = WTF.Aray(2)
                    DBA.AddEmptyNet(Source, LineNo, tl, msg)
                Else
                    ' Three tab fields mean a header with its first connection, for example "NET 1
                    ' GND", "1", "U1.3". The first field is then split again on spaces.
                    If WTF.Aray(0) <> "" And p = 3 Then
                        nd = WTF.Aray(1)
                        cur = WTF.Aray(2)
                        p = WTF.SplitString(WTF.Aray(0), " ", False, False, WTF.Aray)
                        p = WTF.RedimIt(WTF.Aray, 2)
                        If UCase(WTF.Aray(0)) <> "NET" Then DBA.AddToET("PM", LineNo, True, "N", tl, "NET", msg, "E")
                        If WTF.Aray(1) = "" Then 'No Net Value
                            DBA.AddToET("NETIM", LineNo, True, "N", tl, "", msg, "E")
                        Else
                            If IsNumeric(WTF.Aray(1)) = False Then DBA.AddToET("NETIE", LineNo, True, "N", tl, WTF.Aray(1), msg, "E")
                        End If
                        Source = WTF.Aray(2)
                        ' lastl counts the rows added since the last header. If the previous net
                        ' got only its header row, SNN is logged against that header's line and
                        ' text.
                        If lastl = 1 Then DBA.AddToET("SNN", lastnd, True, "N", st, "", msg, "I")
                        st = tl
                        lastnd = LineNo
                        ' keepnet marks a header row for AddNet; continuation rows clear it.
                        keepnet = True
                        lastl = 0 'latest was the Net which is line 1
                        If nd = "" Then 'No node value
                            DBA.AddToET("NODEIM", LineNo, True, "N", tl, nd, msg, "E")
                        Else
                            If IsNumeric(nd) = False Then DBA.AddToET("NODEIE", LineNo, True, "N", tl, nd, msg, "E")
                        End If
                        If WTF.GetSplitVals(cur, curcomp, curpin, ".") = False Then
                            DBA.AddToET("NODEMM", LineNo, True, "N", tl, ".", msg, "E")
                        End If

                    ElseIf WTF.Aray(0) = "" And WTF.Aray(1) = "" And p = 4 Then
                        ' A continuation has four tab fields with the first two empty, and it
                        ' keeps Source, lastnd and st from the header above.
                        If WTF.Aray(2) = "" Then 'No node value Chg Node
                            DBA.AddToET("NODEIM", LineNo, True, "N", tl, WTF.Aray(2), msg, "E")
                        Else
                            If IsNumeric(WTF.Aray(2)) = False Then DBA.AddToET("NODEIE", LineNo, True, "N", tl, WTF.Aray(2), msg, "E")
                        End If
                        If WTF.GetSplitVals(WTF.Aray(3), curcomp, curpin, ".") = False Then 'Chg Node
                            DBA.AddToET("NODEMM", LineNo, True, "N", tl, ".", msg, "E")
                        End If
                        keepnet = False
                    Else
                        ' Any other layout is reported as BLF and skipped, so AddNet and lastl are
                        ' not touched.
                        DBA.AddToET("BLF", LineNo, True, "N", tl, "", msg, "C")
                        Continue Do
                    End If
                    ' Each row joins the net named by the latest header, with that header's line
                    ' number and text passed along.
                    DBA.AddNet(Source, curcomp, curpin, LineNo, lastnd, tl, st, keepnet, msg)
                    lastl += 1
                End If
            End If
        Loop
        ' The last net has no following header, so its single-row check is done here.
        If lastl = 1 Then DBA.AddToET("SNN", lastnd, True, "N", st, "", msg, "I")

        NetErrors &= msg
        ' The messages are added to NetErrors, and the result is derived from that same text.
        Return WTF.ToBool(msg)
    End Function

End Class
