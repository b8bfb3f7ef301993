' Reads and writes wire list text files in which each net is a line of the form "NAME : COMP-PIN ,
' COMP-PIN ." and long nets continue on following lines. Saving walks a net array held by DBA and
' groups consecutive entries with the same net name into one line. It wraps after six pins, then
' passes the outcome to DBA.SaveEnd. Loading first scans the whole file with GetFileType to check
' the layout and punctuation, then parses it with ReadNets into DBA. SetDB and SetWTF must be
' called first, because every other method uses both helpers directly.
Imports Microsoft.VisualBasic

Public Class ECADF
    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays

    ''' <summary>
    ''' Set to the full punctuation set by each GetFileType call and passed line by line through
    ''' DBA.NeedsPunctuation; LoadWireList rejects the file while anything remains in it.
    ''' </summary>
    Dim needs As String = ":,-."

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' The file is written and closed before SaveEnd runs, so SaveEnd sees the finished file.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim Errors As String = "", LineNo As Integer = 1, anyerr As Boolean = False
        Dim obw As New System.IO.StreamWriter(filn)
        ' DSO chooses between the sorted and unsorted net arrays; both go through the same writer.
        If DBA.DSO Then
            anyerr = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            anyerr = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(True, "", "", True, "", "", anyerr, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' The loop stops one short of UBound, which keeps the look-ahead ARAN(nts + 1) inside the
    ''' array.
    ''' </summary>
    Private Function WriteNets(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim ln As String = "", PIN As String = "", FNet As String = "", firstNet As Boolean = True, SNet As String = "", Errors As String = ""
        Dim anyerr As Boolean = False
        Dim pincnt As Integer = 0
        For nts As Integer = 0 To UBound(ARAN) - 1
            PIN = DBA.GetPin(nts, ARAN)
            ' A change of net name closes the pending line: its trailing comma is trimmed and a
            ' period appended before it is written.
            If ARAN(nts).Net <> FNet Then
                If firstNet Then
                    firstNet = False
                Else
                    If ln <> "" Then
                        ln = WTF.TrimItRight(ln, ",") & "."
                        WTF.WriteLine(obw, LineNo, ln)
                    End If
                End If
                FNet = ARAN(nts).Net
                anyerr = False
                ' An empty net is either dropped when DDEN is set or logged as an error with a
                ' bare "NAME : " line; Continue For skips adding a pin for that entry.
                If DBA.IsEmptyNet(ARAN(nts).Component, PIN, nts, ARAN) Then
                    If DBA.DDEN Then
                        ln = ""
                        Continue For
                    Else
                        anyerr = True
                        DBA.AddToET("EN", LineNo, True, "N", ln, FNet, Errors, "I")
                        ln = FNet & " : "
                        Continue For
                    End If
                Else
                    ln = FNet & " :"
                End If
                pincnt = 0
            End If
            ' Each pin is added as " COMP-PIN ,", so every line ends in a comma until it is
            ' closed.
            ln &= " " & ARAN(nts).Component & "-" & PIN & " ,"
            DBA.ChkOutVal("C", ARAN(nts).Component, LineNo, True, "N", ln, Errors)
            DBA.ChkOutVal("PIN", PIN, LineNo, True, "N", ln, Errors)
            pincnt += 1
            ' After six pins, a line is flushed only if the next entry belongs to the same net,
            ' and the net continues on a line indented four spaces. Otherwise the next net change
            ' closes it.
            If pincnt = 6 Then
                If ARAN(nts + 1).Net = FNet Then
                    WTF.WriteLine(obw, LineNo, ln)
                    ln = "    "
                    pincnt = 0
                End If
            End If
        Next
        ' Closes the final net, which no later name change would flush.
        If ln <> "" Then
            ln = WTF.TrimItRight(ln, ",") & "."
            WTF.WriteLine(obw, LineNo, ln)
        End If
        ' The Boolean result comes from the collected Errors text, not from anyerr.
        NetErrors &= Errors
        WriteNets = WTF.ToBool(Errors)
    End Function
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim anyerror As Boolean = False, WType As String, HdrErrors As String = "", LineNo As Integer = 0, ValidList As Boolean = False
        ' A missing file returns at once, without reporting an error or calling LoadEnd.
        If Not System.IO.File.Exists(filn) Then
            Exit Sub
        End If
        Dim ibr As New System.IO.StreamReader(filn)

        ' GetFileType reads the file through its own reader and leaves LineNo at the first
        ' punctuation-error line, if there is one.
        WType = GetFileType(filn, LineNo)
        ' The file is rejected when no line looked like a standard net line or when a required
        ' punctuation mark never appeared.
        If WType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", HdrErrors, needs, HeaderErrors, "C")
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", HdrErrors, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' LineNo is reset because ibr has not been read yet and ReadNets counts lines from
                ' the start.
                LineNo = 0

                'Read Nets
                ValidList = ReadNets(ibr, NetErrors, LineNo)
            End If
        End If

        ' Close file
        ibr.Close()
        ibr.Dispose()

        'Save end of loaded list.
        DBA.LoadEnd(True, "", "", True, "", "", True, "", "", ValidList, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)

    End Sub
    ''' <summary>
    ''' A line is valid when the part after ":" has one comma fewer than the count SplitString
    ''' returns and one hyphen per piece, and ends in "."; for example, " U1-1, U2-3." with a count
    ''' of 2 has 1 comma and 2 hyphens.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim ValidList As Boolean = False, errln As Integer = 0, srt As String = "", endv As String = "", PunctError As String = "", logerr As Boolean = False, pu As Integer = 0, lnv As String = ""
        Dim ibr As New System.IO.StreamReader(filn)
        GetFileType = ""
        needs = ":,-."
        Do While ibr.Peek() <> -1
            lnv = UCase(WTF.ReadLine(ibr, ln, False, False))
            If lnv = "" Then
                Continue Do
            End If
            If WTF.GetSplitVals(lnv, srt, endv, ":") Then
                pu = WTF.SplitString(endv, ",")
                If (endv.Split(WTF.Comma).Length - 1 = pu - 1) And (endv.Split(WTF.Hyphen).Length - 1 = pu) And WTF.RightStr(endv, 1) = "." Then
                    ValidList = True
                End If
            End If
            ' The errln check keeps only the first line with a forbidden character.
            If errln = 0 And DBA.HasPuncuation(lnv, "({[" & Chr(34) & "'=;#*|!^") Then
                errln = ln
                PunctError = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(lnv, needs)
        Loop
        If ValidList And Not logerr Then GetFileType = "Standard"

        ' With no punctuation error, ln is left at the last line number read.
        If errln <> 0 Then
            ln = errln
            DBA.PunctuationErr = PunctError
        End If
        ibr.Close()
        ibr.Dispose()
    End Function
    Private Function ReadNets(ByVal obr As System.IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer) As Boolean
        Dim Ret2 As String = "", Ret3 As String = "", Ret4 As String = ""
        Dim cnt1 As Integer = 0, cnt2 As Integer = 0, ln As String = "", ErrMsg As String = "", NetN As String = "", storedline As String = "", log As Integer = 0, lognn As Boolean = False, lastln As Boolean = False, anyerr As Boolean = False
        Dim NetCnt As Integer = 0
        Do While obr.Peek() <> -1
            ln = WTF.ReadLine(obr, LineNo, True, False)
            If ln = "" Then
                Continue Do
            End If
            ' A trailing comma marks that the net continues on the next line; the comma is removed
            ' before parsing.
            If WTF.RightStr(ln, 1) = "," Then
                lastln = True
                ln = Trim(WTF.LeftStr(ln, Len(ln) - 1))
            Else
                lastln = False
            End If
            ' anyerr holds whether the previous line ended in a comma, so this line is a
            ' continuation without a net name. Only a final line must end in ".".
            If anyerr Then
                If Not lastln Then
                    If WTF.RightStr(ln, 1) <> "." Then
                        DBA.AddToET("BLFMM", LineNo, True, "N", ln, ".", ErrMsg, "E")
                    End If
                    ln = WTF.TrimIt(ln, ".")
                End If
            Else
                If WTF.RightStr(ln, 1) <> "." And Not lastln Then
                    DBA.AddToET("BLFMM", LineNo, True, "N", ln, ",", ErrMsg, "E")
                End If
                ' Ret2 receives the net name and ln the node list. A line without ":" is logged
                ' and skipped, and a trailing comma makes the next line a continuation of it.
                If Not WTF.GetSplitVals(ln, Ret2, ln, ":") Then
                    DBA.AddToET("BLFMM", LineNo, True, "n", ln, ":", ErrMsg, "C")
                    anyerr = lastln
                    Continue Do
                Else
                    ' NetCnt = 1 means the previous net had a single node, reported at its header
                    ' line.
                    If NetCnt = 1 Then
                        DBA.AddToET("SNN", log, True, "N", NetN, "", ErrMsg, "I")
                    End If
                    NetN = ln
                    log = LineNo
                    lognn = True
                    NetCnt = 0
                    ln = WTF.TrimIt(ln, ".")
                    ln = WTF.TrimItRight(ln, ",")
                    ' A header with no nodes is recorded as an empty net.
                    If Trim(ln) = "" Then
                        DBA.AddEmptyNet(Ret2, log, NetN, ErrMsg)
                        anyerr = lastln
                        Continue Do
                    End If
                End If
            End If
            cnt1 = WTF.SplitString(ln, ",")
            For cnt2 = 0 To cnt1 - 1
                ' A node without "-" is logged, but AddNet is still called for it.
                If Not WTF.GetSplitVals(WTF.Aray(cnt2), Ret3, Ret4, "-") Then
                    DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(cnt2), "-", ErrMsg, "E")
                End If
                DBA.AddNet(Ret2, Ret3, Ret4, LineNo, log, WTF.Aray(cnt2), NetN, lognn, ErrMsg)
                NetCnt += 1
            Next
            anyerr = lastln
        Loop
        ' Repeats the single-node check for the last net, which no following header triggers.
        If NetCnt = 1 Then
            DBA.AddToET("SNN", log, True, "N", NetN, "", ErrMsg, "I")
        End If
        NetErrors &= ErrMsg
        ReadNets = WTF.ToBool(ErrMsg)
    End Function
End Class
