' Writes and reads a plain-text wire list: a first line of comma-separated net names, then, for
' each net, a line with its name and a line of semicolon-separated component.pin entries, with
' blank lines between. The Functions helpers and the DBArrays store must be supplied through
' SetWTF and SetDB before saving or loading. SaveWireList picks the sorted or unsorted net array,
' hands it to WriteNets and reports through SaveEnd. LoadWireList first lets GetFileType scan the
' whole file for layout and punctuation. It then reads the header and passes the remaining lines
' to ReadNets, which uses CheckHoles to name pins given without a component.
Imports System.IO
Imports WTFunctions
Imports DBArrays
Imports DBArrays.DBArrays

Public Class Pad2PadF

    ''' <summary>
    ''' Every other method uses these two fields without checking that they were set.
    ''' </summary>
    Private WTF As Functions
    Private DBA As DBArrays.DBArrays

    ''' <summary>
    ''' Holds the punctuation still missing from the file. GetFileType resets it to all three
    ''' characters and narrows it through NeedsPunctuation, and LoadWireList rejects the file if
    ''' anything is left.
    ''' </summary>
    Private needs As String = ",.;"

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As Functions) As Boolean
        WTF = WTFX
    End Function

    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String _
                            , ByRef NetErrors As String, ByRef WireListFile As String _
                            , ByRef ProjectName As String)

        Dim NetOK As Boolean = False
        Dim LineNo As Integer = 1
        Dim obw As New StreamWriter(filn)
        Dim NA() As Net
        Dim Header As String = ""

        If DBA.DSO Then NA = DBA.SortedNets Else NA = DBA.Nets
        NetOK = WriteNets(obw, LineNo, NetErrors, NA)

        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(True, "", "", True, "", "", NetOK, NetHdr, NetErrors _
                               , WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Makes two passes over ARAN, whose entries for one net are expected to be adjacent. The first
    ''' pass builds the header of net names; the second writes each net. A net is written only when
    ''' an entry with a different net name appears.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer _
                              , ByRef NetErrors As String, ByRef ARAN() As Net) As Boolean

        Dim NetLine As String = ""
        Dim Pin As String = ""
        Dim Comma As Boolean = True
        Dim Netnm As String = ""
        Dim NtCnct As String = ""
        Dim ET As String = ""
        Dim EmptyNets As Boolean = False

        ' Each new net name adds "name, " to the header, and empty nets are left out when DDEN is
        ' set. This pass stops before the last element.
        For i As Integer = 0 To UBound(ARAN) - 1
            If Pin <> ARAN(i).Net Then
                Pin = ARAN(i).Net
                Dim k As Integer = i
                NtCnct = DBA.GetPin(i, ARAN)
                If DBA.IsEmptyNet(ARAN(k).Component, NtCnct, i, ARAN) Then
                    If DBA.DDEN Then Continue For
                End If
                NetLine = NetLine & ARAN(i).Net & ", "

            End If

        Next
        ' Drops the final ", " so the header reads, for example, "GND, VCC".
        NetLine = WTF.LeftStr(NetLine, Len(NetLine) - 2)
        WTF.WriteLine(obw, LineNo, NetLine)
        NetLine = ""
        Pin = ""
        ' Pin holds the previous net's name. At the first change it is empty, so a blank line
        ' follows the header and Comma is cleared. At each later change the previous net's name,
        ' its pin line without the trailing ";" and a blank line are written. The bound includes
        ' the last element, unlike the header pass.
        For i As Integer = 0 To UBound(ARAN)
            Dim j As Integer = i
            NtCnct = DBA.GetPin(i, ARAN)
            If ARAN(i).Net <> Pin Then
                If DBA.IsEmptyNet(ARAN(j).Component, NtCnct, i, ARAN) Then
                    If DBA.DDEN Then Continue For
                    EmptyNets = True
                End If

                WTF.WriteLine(obw, LineNo, Pin)
                If WTF.RightStr(NetLine, 1) = ";" Then NetLine = WTF.LeftStr(NetLine, Len(NetLine) - 1)
                If NetLine <> "" Then WTF.WriteLine(obw, LineNo, NetLine)
                NetLine = ""
                If Not Comma Then WTF.WriteLine(obw, LineNo, NetLine) Else _
                    Comma = False

                ' The EN issue is logged against the net that is just starting, at the current
                ' output line.
                If EmptyNets = True Then
                    DBA.AddToET("EN", LineNo, 1, "N", "", ARAN(i).Net, ET, "I")
                    EmptyNets = False
                End If

                Pin = ARAN(i).Net
            End If
            ' An entry with no component is written as the bare pin, others as component.pin, each
            ' followed by ";", giving for example "U1.3;R2.1;".
            If ARAN(j).Component = "" Then Netnm = "" Else Netnm = ARAN(j).Component & "."

            NetLine = NetLine & Netnm & NtCnct & ";"
            ' CheckCP gets LineNo + 1, one line past what has been written so far, because this
            ' entry's net is written only at the next change.
            DBA.CheckCP(ARAN(j).Component, NtCnct, i, LineNo + 1, NetLine, ET, ARAN)

        Next
        ' The return value comes from passing the collected issue text to ToBool.
        NetErrors = NetErrors & ET
        Return WTF.ToBool(ET)
    End Function

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String _
                           , ByRef HeaderErrors As String, ByRef NetHdr As String _
                           , ByRef NetErrors As String, ByRef WireListFile As String _
                           , ByRef ProjectName As String)

        ' A missing file returns before LoadEnd, so nothing is reported.
        If Not IO.File.Exists(filn) Then Exit Sub

        Dim PastHeader As Boolean = False
        Dim HeaderLine As String = ""
        Dim NetList(0) As String
        Dim Hdr(0) As String
        Dim NtCnt As Integer = 0

        Dim HdrLineCnt As Integer = 0
        Dim EmptyNets As Boolean = False
        Dim NetErrFlg As Boolean = False

        ' GetFileType reads the file with its own reader, so this reader still starts at the first
        ' line.
        Dim ibs As New StreamReader(filn)

        Dim ListType As String = GetFileType(filn, HdrLineCnt)

        ' Nets are read only if both checks pass. A non-standard layout or missing punctuation
        ' logs IFF, plus IFFN naming what is missing. Otherwise a forbidden mark logs IFFP at the
        ' line GetFileType recorded.
        If ListType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, 1, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", HdrLineCnt, 1, "F", HeaderLine, needs, HeaderErrors, "C")
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", HdrLineCnt, 1, "F", HeaderLine, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' The count restarts because GetFileType left HdrLineCnt at its own result.
            HdrLineCnt = 0
            HeaderLine = WTF.ReadLine(ibs, HdrLineCnt, True, False)
            NtCnt = WTF.SplitString(HeaderLine, ",")
            NetList = WTF.Aray
            If UBound(NetList) = 0 Then
                DBA.AddToET("PM", HdrLineCnt, 1, "H", HeaderLine, "Netlist", HeaderErrors, "E")

            Else
                PastHeader = True
            End If

            ' Skips the line after the header, where the writer puts a blank line.
            HeaderLine = WTF.ReadLine(ibs, HdrLineCnt, True, False)
            NetErrFlg = ReadNets(ibs, NetErrors, HdrLineCnt, NetList, Hdr)

            ' ReadNets blanks each header name it meets, so any name still present was never found
            ' among the nets.
            For i As Integer = 0 To UBound(NetList) - 1
                If NetList(i) <> "" Then
                    DBA.AddToET("GE", 1, 1, "H", NetList(i), "Net not found in Netlist", HeaderErrors, "E")
                End If
            Next
            ' The last slot of Hdr is always the empty spare that ReadNets adds, which is why the
            ' loop stops one short.
            For i As Integer = 0 To UBound(Hdr) - 1
                DBA.AddToET("GE", 1, 1, "H", Hdr(i), "Net not found in Header", HeaderErrors, "E")
            Next
        End If

        ibs.Close()
        ibs.Dispose()
        DBA.LoadEnd(PastHeader, Header, HeaderErrors, 1, "", "", True, "", "" _
                   , NetErrFlg, NetHdr, NetErrors, True, "", "" _
                   , 0, "", 0, "" _
                   , WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Returns "Standard" only when the first non-empty line has a comma and at least one later
    ''' line has matching separator counts. ln advances with every line read and is set back to the
    ''' first line with a forbidden mark, if there was one.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        GetFileType = ""
        Dim lno As String = ""
        Dim IsFirst As Boolean = True
        Dim HasComa As Boolean = False
        Dim RecCount As Integer = 0
        Dim HasColonPeriods As Boolean = False
        Dim bln As Integer = 0
        Dim err As String = ""
        Dim ibs As New StreamReader(filn)
        needs = ",.;"
        Do While ibs.Peek <> -1
            lno = UCase(WTF.ReadLine(ibs, ln, False, False))
            If lno <> "" Then
                RecCount = WTF.SplitString(lno, ";")

                If IsFirst Then
                    IsFirst = False
                    If lno.Contains(",") Then HasComa = True

                Else

                    ' Split length minus one counts the separators. With RecCount 3, a non-numeric
                    ' first field needs 3 WTF.Period and 2 WTF.SemiColon occurrences, while a
                    ' numeric one needs 2 of each. Once set, HasColonPeriods stays True.
                    If IsNumeric(WTF.Aray(0)) Then
                        If RecCount - 1 = lno.Split(WTF.Period).Length - 1 And RecCount - 1 = lno.Split(WTF.SemiColon).Length - 1 Then HasColonPeriods = True
                    Else
                        If RecCount = lno.Split(WTF.Period).Length - 1 And RecCount - 1 = lno.Split(WTF.SemiColon).Length - 1 Then HasColonPeriods = True
                    End If

                    ' Only the first such line is kept, because bln stays nonzero afterwards; the
                    ' first non-empty line is not checked.
                    If bln = 0 And DBA.HasPuncuation(lno, "({[""'=:#*|!^") Then
                        bln = ln
                        err = DBA.PunctuationErr
                    End If
                End If
            End If
            ' Runs on every line, including blank and header lines.
            needs = DBA.NeedsPunctuation(lno, needs)
        Loop

        If HasComa And HasColonPeriods Then GetFileType = "Standard"
        ' Restores the error saved for the first flagged line, so it matches ln.
        If bln <> 0 Then
            ln = bln
            DBA.PunctuationErr = err
        End If

        ibs.Close()
        ibs.Dispose()
    End Function

    ''' <summary>
    ''' Treats each non-blank line not starting with "*" as a net name and the line right after it
    ''' as that net's pins, split on ";". Matched names are cleared in NetList; unmatched ones go
    ''' into MissingNets, which grows by one so that an empty spare slot stays at the end. A net
    ''' with exactly one pin is logged as SNN when the next net starts or the file ends.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String _
                            , ByRef LineNo As Integer, ByRef NetList() As String, ByRef MissingNets() As String) As Boolean

        Dim lini As String = ""
        Dim NetName As String = ""
        Dim pntPos As Integer = 0
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim NtCnt As Integer = 0
        Dim ET As String = ""
        Dim Net As String = ""
        Dim LinN As Integer = 0
        Dim FirstPin As Boolean = False
        Dim Pno As Integer = 0
        Dim PINCNT As Integer = 0
        ' The hole counters restart on every load, so suffixes begin again at "a".
        ReDim Holes(0)

        Dim i As Integer
        Dim p As Integer

        Do While obr.Peek <> -1

            lini = WTF.ReadLine(obr, LineNo, True, False)

            If lini = "" Then
            ElseIf WTF.LeftStr(lini, 1) = "*" Then
            Else

                If PINCNT = 1 Then DBA.AddToET("SNN", LinN, 1, "N", Net, "", ET, "I")

                NetName = lini
                Net = lini
                LinN = LineNo
                PINCNT = 0
                For i = 0 To UBound(NetList) - 1
                    If NetName = NetList(i) Then
                        NetList(i) = ""
                        Exit For
                    End If
                Next
                ' After a loop with no Exit For, i is past the last searched index. A name that
                ' appears twice is cleared the first time and therefore reported as missing from
                ' the header the second time.
                If i > UBound(NetList) - 1 Then
                    MissingNets(UBound(MissingNets)) = NetName
                    ReDim Preserve MissingNets(UBound(MissingNets) + 1)
                End If

                Pno = -1
                If obr.Peek <> -1 Then 'Read Next Line
                    lini = WTF.ReadLine(obr, LineNo, True, False)
                    Pno = WTF.SplitString(lini, ";")
                    If Pno = 0 Then
                        DBA.AddEmptyNet(NetName, LinN, Net, ET)

                    Else
                        ' FirstPin is True only for the first pin passed to AddNet in each net.
                        FirstPin = True

                        For p = 0 To Pno - 1
                            With WTF
                                pntPos = InStr(.Aray(p), ".")
                                ' A token without a period gets a suffix from CheckHoles and pin
                                ' "1": "5" becomes component "Hole_5a", and "TP" becomes "TP_a".
                                ' Otherwise the token splits at its first period: "U1.12" gives
                                ' "U1" and "12".
                                If pntPos = 0 Then
                                    Pin = CheckHoles(.Aray(p))
                                    If Not IsNumeric(.Aray(p)) Then Comp = Pin Else Comp = "Hole_" & Pin
                                    Pin = "1"
                                Else
                                    Comp = .LeftStr(.Aray(p), pntPos - 1)
                                    Pin = .RightStr(.Aray(p), Len(.Aray(p)) - pntPos)
                                End If


                                DBA.AddNet(NetName, Comp, Pin, LineNo, LinN, WTF.Aray(p), Net, FirstPin, _
                                           ET)
                                FirstPin = False
                                PINCNT = PINCNT + 1
                            End With
                        Next
                    End If

                End If

            End If
        Loop
        ' Pno is -1 when the file ends right after the last net name, so that empty net is added
        ' here.
        If Pno = -1 Then DBA.AddEmptyNet(NetName, LinN, Net, ET)
        If PINCNT = 1 Then DBA.AddToET("SNN", LinN, 1, "N", Net, "", ET, "I")
        NetErrors = NetErrors & ET
        Return WTF.ToBool(ET)
    End Function

    Private Structure Hole
        Public Name As String
        Public Cnt As Integer
    End Structure
    ''' <summary>
    ''' Holds one entry per period-less token name. The last slot is always an unused spare, which
    ''' CheckHoles fills for a new name before growing the array.
    ''' </summary>
    Private Holes() As Hole

    ''' <summary>
    ''' Counts how often a token name has been seen and returns the name with a letter suffix for
    ''' that count.
    ''' </summary>
    Private Function CheckHoles(ByVal Hole As String) As String
        Dim I As Integer = 0
        Dim HEnd As Integer = 0
        Dim H As String = ""
        Dim [rem] As Integer = 0
        Dim mdl As Integer = 0

        For I = 0 To UBound(Holes) - 1
            If Holes(I).Name = Hole Then
                Holes(I).Cnt += 1
                HEnd = I
                Exit For
            End If
        Next

        If I > UBound(Holes) - 1 Then
            HEnd = UBound(Holes)
            Holes(UBound(Holes)).Name = Hole
            Holes(UBound(Holes)).Cnt = 0
            ReDim Preserve Holes(UBound(Holes) + 1)
        End If

        ' Cnt 0 gives "a", 25 "z", 26 "aa", 27 "ab" and 52 "ba". A nonzero quotient becomes a
        ' leading letter counted from "a", and the remainder becomes the final letter.
        mdl = Math.DivRem(Holes(HEnd).Cnt, 26, [rem])

        If mdl > 0 Then
            H = Chr(mdl + 96)
        Else
            H = ""
        End If
        H &= Chr([rem] + 97)

        ' A numeric name takes the suffix directly, as in "5a"; any other name gets an underscore
        ' first, as in "TP_a".
        If IsNumeric(Hole) Then
            CheckHoles = Holes(HEnd).Name & H
        Else
            CheckHoles = Holes(HEnd).Name & "_" & H
        End If
    End Function

End Class
