' Writes a net list to a numbered text wire-list file and reads one back, using the shared
' DBArrays object for net data and error records and WTFunctions for line I/O and token splitting.
' SetDB and SetWTF must be called before any save or load, since every method uses both objects.
' Saving runs SaveWireList, WriteNets, then DBA.SaveEnd. Loading first has GetFileType scan the
' whole file to detect the format and punctuation problems, and only then does ReadNets parse the
' nets. The needs field carries GetFileType's punctuation result into LoadWireList.
Option Strict Off
Option Explicit On

Imports WTFunctions
Imports DBarrays

Public Class ComputerVisionF
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function


    ''' <summary>
    ''' Set by GetFileType from DBA.NeedsPunctuation. LoadWireList rejects the file unless it is
    ''' empty afterwards.
    ''' </summary>
    Private needs As String = "-"

    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String,
    ByRef WireListFile As String, ByRef ProjectName As String)
        Dim b10 As String = ""
        Dim lnn As Integer = 1

        Dim ok As Boolean = False
        Dim obw As System.IO.StreamWriter = New System.IO.StreamWriter(filn)
        ' When DBA.DSO is set, the sorted copy of the nets is written instead of the unsorted
        ' array.
        If DBA.DSO Then ok = WriteNets(obw, lnn, NetErrors, DBA.SortedNets) Else ok = WriteNets(obw, lnn, NetErrors, DBA.Nets)
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(True, "", "", True, "", "", ok, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Each entry is one pin, and pins of the same net are expected to be adjacent. At every change
    ''' of net name the buffered line is flushed and a new line starts with a four-digit sequence
    ''' number.
    ''' </summary>
    Private Function WriteNets(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim XX As Integer
        Dim Compr As Integer
        Dim CMP As String = ""
        Dim NETX As String = ""
        Dim NETX2 As String = ""
        Dim PN As String
        Dim pinOK As Boolean = True
        Dim SPN As Integer = 1
        Dim MaxPinNm As Integer
        Dim SM As String
        Dim err As String = ""
        Dim rerr As Boolean = False
        Dim pn2 As String = ""
        Dim erCt As Integer = 0

        ' The net-name column is two wider than the longest name and at least 22 wide. A longest
        ' name of 25 gives a width of 27.
        For XX = 0 To UBound(ARAN) - 1
            If Len(ARAN(XX).Net) > MaxPinNm Then MaxPinNm = Len(ARAN(XX).Net)
        Next
        MaxPinNm = MaxPinNm + 2
        If MaxPinNm < 22 Then MaxPinNm = 22
        For XX = 0 To UBound(ARAN) - 1
            pn2 = DBA.GetPin(XX, ARAN)
            If Not ARAN(XX).Net = NETX Then
                ' pinOK suppresses the flush on the very first net, when nothing has been buffered
                ' yet.
                If pinOK Then pinOK = False Else If Not CMP = "" Then WTF.WriteLine(obw, LineNo, CMP)
                NETX = ARAN(XX).Net
                ' Empty nets get no pins. With DBA.DDEN they are dropped, otherwise they are
                ' written as number and name and logged as "EN".
                If DBA.IsEmptyNet(ARAN(XX).Component, pn2, XX, ARAN) Then
                    If DBA.DDEN Then
                        CMP = ""
                    Else
                        CMP = Format(SPN, "0000") & " " & NETX
                        DBA.AddToET("EN", LineNo, True, "N", CMP, NETX, err, "I")
                        SPN = SPN + 1
                    End If
                    GoTo NX
                Else
                    CMP = Format(SPN, "0000") & " " & WTF.LeftStr(ARAN(XX).Net & Space(MaxPinNm), MaxPinNm)
                    SPN = SPN + 1
                    erCt = 0
                End If
            End If
            CMP = CMP & " " & ARAN(XX).Component & "-" & pn2
            DBA.ChkOutVal("C", ARAN(XX).Component, LineNo, True, "N", CMP, err)
            DBA.ChkOutVal("PIN", pn2, LineNo, True, "N", CMP, err)
            erCt = erCt + 1
            ' After seven pins, if the next entry is on the same net, the line is written and a
            ' continuation line starts with MaxPinNm+5 spaces. The five columns cover the four
            ' digits and their space. For example, 9 pins give two lines of 7 and 2 pins.
            If erCt = 7 Then
                ' XX+1 stays within the array because the loop stops one short of UBound.
                If ARAN(XX + 1).Net = NETX Then
                    WTF.WriteLine(obw, LineNo, CMP)
                    CMP = Space(MaxPinNm + 5)
                    erCt = 0
                End If
            End If
NX:
        Next
        ' Flushes the last net, since only a change of net triggers a write inside the loop.
        If Not Trim(CMP) = "" Then WTF.WriteLine(obw, LineNo, CMP)
        NetErrors = NetErrors & err
        Return WTF.ToBool(err)
    End Function


    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String,
    ByRef WireListFile As String, ByRef ProjectName As String)
        If Not System.IO.File.Exists(filn) Then Exit Sub
        Dim ok As Boolean = False
        Dim tl As String = ""
        Dim LineNo As Integer = 0
        Dim errs As Boolean = False
        Dim ibr As System.IO.StreamReader = New System.IO.StreamReader(filn)
        Dim WireType As String
        ' GetFileType opens its own reader, so ibr is still at the start of the file for ReadNets.
        WireType = GetFileType(filn, LineNo)
        If WireType = "" Or Not needs = "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If Not needs = "" Then DBA.AddToET("IFFN", LineNo, True, "F", tl, needs, HeaderErrors, "C")
        ElseIf Not DBA.PunctuationErr = "" Then
            DBA.AddToET("IFFP", LineNo, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' LineNo may hold GetFileType's error line or last line, so it is reset before
            ' numbering restarts.
            LineNo = 0
            errs = ReadNets(ibr, NetErrors, LineNo, tl)
        End If
        ibr.Close()
        ibr.Dispose()
        DBA.LoadEnd(True, "", "", True, "", "", True, "", "", errs, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub
#Region "Get File Type"
    ''' <summary>
    ''' A file is "Standard" if any line has a 4-character numeric first token, contains "-", and
    ''' has more than two tokens. Only the first line with a punctuation error is kept, and ln
    ''' returns that line, or else the last line read.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim ft As String = ""
        Dim tl As String = ""
        Dim errln As Integer = 0
        Dim stlnet As Boolean = False
        Dim SpL As Integer = 0
        Dim PErr As String = ""
        needs = "-"
        Dim ir As System.IO.StreamReader = New System.IO.StreamReader(filn)
        Do While ir.Peek <> -1
            tl = UCase(WTF.ReadLine(ir, ln))
            SpL = WTF.SplitString(tl)
            If IsNumeric(WTF.Aray(0)) And Len(WTF.Aray(0)) = 4 And tl.Contains("-") And SpL > 2 Then stlnet = True
            If errln = 0 And DBA.HasPuncuation(tl) Then
                errln = ln
                PErr = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(tl, needs)
        Loop
        If stlnet Then ft = "Standard"
        If Not errln = 0 Then
            ln = errln
            DBA.PunctuationErr = PErr
        End If
        ir.Close()
        ir.Dispose()
        Return ft
    End Function
#End Region
    ''' <summary>
    ''' A header line is "number [name] comp-pin ...". When token 1 contains "-", the net is unnamed
    ''' and pins start at index 1, otherwise at 2. For example, "0003 VCC U1-4 R2-1" yields pins at
    ''' indexes 2 and 3.
    ''' </summary>
    Private Function ReadNets(ByVal obr As System.IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim NETX As String = ""
        Dim NETX2 As String = ""
        Dim comp As String = ""
        Dim ok As Boolean = True
        Dim a As Integer = 0
        Dim BMC As Boolean = False
        tl = "" : Dim err As String = "" : Dim setnt1 As Boolean = False
        Dim sa As Integer = 0
        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False)
            If tl = "" Then
            ElseIf WTF.LeftStr(tl, 1) = " " Then
                sa = WTF.SplitString(Trim(tl))
                a = 0
                sa = WTF.RedimIt(WTF.Aray, sa + 2)
                For XX As Integer = sa To 2 Step -1
                    WTF.Aray(XX) = WTF.Aray(XX - 2)
                Next
            Else
                sa = WTF.SplitString(tl)
                If Not IsNumeric(WTF.Aray(0)) Then
                    DBA.AddToET("NETIM", LineNo, True, "N", tl, "", err, "E")
                    sa = WTF.RedimUp(WTF.Aray, 1)
                End If
                NETX2 = WTF.Aray(1)
                setnt1 = True
                a = InStr(NETX2, "-")
                If a > 0 Then NETX2 = ""
                ' A single pin is logged as "SNN" but still added. A line with only a number, or a
                ' number and a name, becomes an empty net and skips the pin loop.
                If sa = If(a > 0, 2, 3) Then
                    DBA.AddToET("SNN", LineNo, True, "N", tl, "", err, "I")
                ElseIf sa = If(a > 0, 1, 2) Then
                    DBA.AddEmptyNet(NETX2, LineNo, tl, err)
                    GoTo NX
                End If
            End If
            For XX As Integer = If(a > 0, 1, 2) To sa - 1
                If Not WTF.GetSplitVals(WTF.Aray(XX), NETX, comp, "-") Then DBA.AddToET("NODEMM", LineNo, True, "N", tl, "-", err, "E")
                ' setnt1 is true only for the first pin of a header line, which marks where each
                ' net begins.
                DBA.AddNet(NETX2, NETX, comp, LineNo, LineNo, WTF.Aray(XX), tl, setnt1, err)
                setnt1 = False
            Next
NX:
        Loop
        NetErrors = NetErrors & err
        Return WTF.ToBool(err)
    End Function
End Class
