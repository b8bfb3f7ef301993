' Writes and reads a pipe-delimited net list made of a Contents/Source/Date header, a ten-pipe
' component table, a "|Signal|Nodes" table and a closing "END OF FILE" line, marked as either
' schematic or layout. SaveWireList pulls parts and nets from the DBArrays object, writes them
' through WriteComponents and WriteNets, and hands the results to SaveEnd. LoadWireList first runs
' GetFileType over the whole file to classify it and check its punctuation. It then streams the
' file a second time, passing control to ReadParts and ReadNets, which feed AddComponent, AddNet
' and AddEmptyNet. SetDB and SetWTF must be called first, because every other member uses both
' objects, and the needs field carries GetFileType's punctuation result into LoadWireList.
Imports WTFunctions
Imports DBArrays
Imports System.IO
Public Class CIRCADF
    Dim WTF As Functions
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Holds the separators still missing after GetFileType runs; GetFileType resets it to "|-" at
    ''' the start of each scan, and LoadWireList treats any leftover text as a format error.
    ''' </summary>
    Dim needs As String = "|-"

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As Functions) As Boolean
        WTF = WTFX
    End Function

    ''' <summary>
    ''' Output order is fixed: three header lines, a blank, the component table, a blank, the net
    ''' table, a blank, then "END OF FILE", which is the sequence GetFileType requires before it
    ''' accepts a file. LineNo is shared ByRef with the writers so errors carry output line
    ''' positions.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim tl As String = ""
        Dim LineNo As Integer = 1
        Dim NetsOK As Boolean = False
        Dim PartsOK As Boolean = False
        Dim obw As New StreamWriter(filn)
        If DBA.SubOutFileFormat = "Sch" Then tl = "Contents: Schematic Net List" Else tl = "Contents: Layout Net List"
        WTF.WriteLine(obw, LineNo, tl)
        tl = "Source: " & DBA.InFilnPath
        WTF.WriteLine(obw, LineNo, tl)
        tl = "Date: " & Format(Now, "MM/dd/yy")
        WTF.WriteLine(obw, LineNo, tl)
        tl = ""
        WTF.WriteLine(obw, LineNo, tl)
        ' DSO selects the sorted copies of the parts and nets; otherwise the arrays are written in
        ' their stored order.
        If DBA.DSO = True Then
            PartsOK = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
        Else
            PartsOK = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
        End If
        tl = ""
        WTF.WriteLine(obw, LineNo, tl)
        If DBA.DSO = True Then
            NetsOK = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            NetsOK = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If
        tl = ""
        WTF.WriteLine(obw, LineNo, tl)
        tl = "END OF FILE"
        WTF.WriteLine(obw, LineNo, tl)
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(PartsOK, PartHdr, PartErrors, True, "", "", NetsOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Each row gets the same ten pipes as the header, so a reader sees eleven fields with the
    ''' reference at index 1. Indexes 0 through UBound-1 are written.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim tl As String = "", Herrors As String = "", pkgval As String = "", PartVal As String = "", LibVal As String = "", ModVal As String = "", PartNumVal As String = "", conName As String = "", colname As String = ""
        tl = "|Ref ID|Pattern|Type/Value|Modifier|Part Number|Manufacturer|Vendor|Price|Description|Symbol"
        WTF.WriteLine(obw, LineNo, tl)
        For i = 0 To UBound(ARAP) - 1
            'Get Package
            If DBA.DSO = True Then
                DBA.XPart = ARAP(i).Part
                DBA.XPkg = ARAP(i).Package
                DBA.XLib = ARAP(i).Library
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If
            If DBA.XPkg = "" Then
                pkgval = DBA.GetDefault("CIRCAD", "Pkg")
            Else : pkgval = DBA.XPkg
            End If
            If DBA.XPart = "" Then
                PartNumVal = DBA.GetDefault("CIRCAD", "Part")
            Else : PartNumVal = DBA.XPart
            End If
            'Library
            If DBA.XLib = "" Then
                LibVal = DBA.GetDefault("CIRCAD", "Lib")
            Else : LibVal = DBA.XLib
            End If
            'Value
            If WTF.GetSplitVals(LibVal, conName, colname, ":") = True Then
                ModVal = conName
                LibVal = colname
            Else
                ModVal = conName
                LibVal = ""
            End If
            ' Type/Value is chosen in this order: the split-off modifier, then the part's own
            ' Value (which also becomes ModVal for the VAL check), then the CIRCAD "Val" default.
            If ModVal = "" Then
                If ARAP(i).Value = "" Then
                    PartVal = DBA.GetDefault("CIRCAD", "Val")
                Else : PartVal = ARAP(i).Value : ModVal = ARAP(i).Value
                End If
            Else : PartVal = ModVal
            End If
            'Write Line 
            tl = "|" & ARAP(i).Component
            ' Schematic output puts "?" in Pattern and the package in Symbol; layout output does
            ' the reverse. ReadParts mirrors this when it picks the symbol column.
            If DBA.SubOutFileFormat = "Sch" Then tl &= "|?" Else tl &= "|" & pkgval
            tl &= "|" & PartVal
            tl &= "|" & LibVal
            tl &= "|" & PartNumVal
            tl &= "|"
            tl &= "|"
            tl &= "|"
            tl &= "|"
            If DBA.SubOutFileFormat = "Sch" Then tl &= "|" & pkgval Else tl &= "|?"
            ' Each check may add text to Herrors, which is appended to PartErrors once the loop
            ' has finished.
            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", tl, Herrors)
            DBA.ChkOutVal("PRT", DBA.XPart, PartNumVal, LineNo, True, "C", tl, Herrors)
            DBA.ChkOutVal("PKG", DBA.XPkg, pkgval, LineNo, True, "C", tl, Herrors)
            DBA.ChkOutVal("VAL", ModVal, PartVal, LineNo, True, "C", tl, Herrors)
            WTF.WriteLine(obw, LineNo, tl)
        Next
        PartErrors &= Herrors
        Return WTF.ToBool(Herrors)
    End Function
    ''' <summary>
    ''' Rows are built per net and flushed when the net name changes, so entries for one net must be
    ''' next to each other. For example, nets A, A, B give "|A|U1-1|U2-3" and then a separate
    ''' "|B|..." row.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim tl As String = "", LastNet As String = "", PinName As String = "", Herrors As String = ""
        Dim FirstTime As Boolean = True
        tl = "|Signal|Nodes"
        WTF.WriteLine(obw, LineNo, tl)
        tl = ""
        For i = 0 To UBound(ARAN) - 1
            PinName = DBA.GetPin(i, ARAN)
            If LastNet <> ARAN(i).Net Then
                ' The current row has not been flushed yet, so after the first entry the error is
                ' reported one line ahead, at the line this net will occupy.
                If DBA.IsEmptyNet(ARAN(i).Component, PinName, i, ARAN) Then
                    ' With DDEN set, an empty net is skipped entirely: no row is started and
                    ' LastNet is not updated.
                    If DBA.DDEN Then GoTo SkipIt1
                    If FirstTime = True Then
                        DBA.AddToET("EN", LineNo, True, "N", tl, ARAN(i).Net, Herrors, "I")
                    Else
                        DBA.AddToET("EN", LineNo + 1, True, "N", tl, ARAN(i).Net, Herrors, "I")
                    End If
                End If
                If tl <> "" Then WTF.WriteLine(obw, LineNo, tl)
                LastNet = ARAN(i).Net
                tl = "|" & ARAN(i).Net
            End If
            ' An entry with neither component nor pin adds no node, so an empty net is written as
            ' just "|Name".
            If ARAN(i).Component = "" And PinName = "" Then
                tl &= ""
            Else
                tl &= "|" & ARAN(i).Component & "-" & PinName
                DBA.ChkOutVal("C", ARAN(i).Component, LineNo, True, "N", tl, Herrors)
                DBA.ChkOutVal("PIN", PinName, LineNo, True, "N", tl, Herrors)
            End If
SkipIt1:
            FirstTime = False
        Next
        If tl <> "" Then WTF.WriteLine(obw, LineNo, tl)
        NetErrors &= Herrors
        Return WTF.ToBool(Herrors)
    End Function
    ''' <summary>
    ''' A missing file returns without calling LoadEnd. Otherwise every path, including format
    ''' failures, ends in LoadEnd with the collected error strings.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHeader As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim tl As String = "", Err As Boolean = False, FileType As String
        If Not IO.File.Exists(filn) Then
            Exit Sub
        Else : Err = False
        End If
        Dim LineNo As Integer = 0, SchSection As Boolean = False, PartsOK As Boolean = False, NetsOK As Boolean = False, EndofFile As Boolean = False
        Dim LineCount As Integer = 0
        Dim ibr As New StreamReader(filn)
        FileType = GetFileType(filn, LineNo)
        ' GetFileType must run first because it sets needs and PunctuationErr. Its scan counter
        ' leaves LineNo at the offending line or at the last line read, which is why LineNo is
        ' reset to 0 before the read loop.
        If FileType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", tl, needs, HeaderErrors, "C")
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", LineNo, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            LineNo = 0
            Select Case FileType
                Case "Sch"
                    SchSection = True
                    DBA.SubInFileFormat = FileType
                Case "Lay"
                    ' Layout files also set SchSection, so LoadEnd receives True for both formats.
                    SchSection = True
                    DBA.SubInFileFormat = FileType
                Case Else
                    DBA.AddToET("IFF", 0, True, "N", "", "", HeaderErrors, "C")
                    GoTo SkipIt
            End Select

            While ibr.Peek <> -1
                tl = WTF.ReadLine(ibr, LineNo, True, False)
                If tl = "" Then GoTo SkipLine
                WTF.SplitString(tl, "|")
                ' ReadParts stops on the "|SIGNAL|NODES" line and leaves it in tl, so the next
                ' test in the same pass starts ReadNets. ReadNets leaves "END OF FILE" in tl,
                ' which the third test then catches.
                If UCase(WTF.Aray(1)) = "REF ID" Then PartsOK = ReadParts(ibr, PartErrors, LineNo, tl, FileType)
                If UCase(tl) = "|SIGNAL|NODES" Then NetsOK = ReadNets(ibr, NetErrors, LineNo, tl)
                If UCase(tl) = "END OF FILE" Then EndofFile = True
SkipLine:
            End While
        End If
SkipIt:
        ' Format-error paths jump here with EndofFile still False, so they also report a missing
        ' end marker.
        If EndofFile = False Then DBA.AddToET("EOFM", LineNo, True, "E", tl, "END OF FILE", EndErrors, "E")
        ibr.Close()
        ibr.Dispose()
        DBA.LoadEnd(SchSection, Header, HeaderErrors, PartsOK, PartHdr, PartErrors, True, "", "", NetsOK, NetHdr, NetErrors, EndofFile, EndHeader, EndErrors, 0, "()", 0, "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Scans the whole file in upper case and returns "Sch" or "Lay" only if it finds a Contents
    ''' line, a ten-pipe line, the signal header, a later line with more than two pipes and a hyphen
    ''' (a net with at least two nodes), and "END OF FILE". Otherwise it returns "".
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim tl As String = "", FileType As String = "", SchSection As Boolean = False, LaySection As Boolean = False, banFound As Boolean = False, noN As Boolean = False, REFID As Boolean = False, EndofFile As Boolean = False
        Dim lnNo As Integer = 0, PunctuationError As String = "", cnt As Integer = 0
        Dim ibr As New StreamReader(filn)
        needs = "|-"
        While ibr.Peek <> -1
            tl = UCase(WTF.ReadLine(ibr, ln, False, False))
            If tl = "" Then GoTo SkipLine
            cnt = WTF.SplitString(tl, " ")
            If cnt > 1 Then
                If WTF.Aray(0) = "CONTENTS:" And UCase(WTF.Aray(1)) = "SCHEMATIC" Then SchSection = True
                If WTF.Aray(0) = "CONTENTS:" And UCase(WTF.Aray(1)) = "LAYOUT" Then LaySection = True
            End If
            ' Exactly ten pipes marks the component header. From that line on, every line is
            ' checked for punctuation and for the separators still needed.
            If tl.Split(WTF.Pipe).Length - 1 = 10 And banFound = False Then banFound = True
            If tl = "|SIGNAL|NODES" Then noN = True
            If noN = True And REFID = False Then
                If tl.Split(WTF.Pipe).Length - 1 > 2 And tl.Contains("-") Then REFID = True
            End If
            If tl = "END OF FILE" Then EndofFile = True
            If banFound = True Then
                ' Only the first offending line is recorded; its number replaces ln on return.
                If lnNo = 0 And DBA.HasPuncuation(tl, "({[""=,;#*!^") Then lnNo = ln : PunctuationError = DBA.PunctuationErr
                needs = DBA.NeedsPunctuation(tl, needs)
            End If
SkipLine:
        End While
        If SchSection = True And banFound = True And noN = True And REFID = True And EndofFile = True Then FileType = "Sch"
        ' If both Contents words appear, this later test wins and the file is classed as layout.
        If LaySection = True And banFound = True And noN = True And REFID = True And EndofFile = True Then FileType = "Lay"
        If lnNo <> 0 Then ln = lnNo : DBA.PunctuationErr = PunctuationError
        ibr.Close()
        ibr.Dispose()
        Return FileType
    End Function
    ''' <summary>
    ''' Takes the line already in tl as its first line and then reads onward until the first line
    ''' starting with "|". At that point it reports whichever of Contents, Source and Date were not
    ''' seen. The sch flag is set from whether the Contents line mentions SCHEMATIC.
    ''' </summary>
    Private Function ReadHeader(ByVal obr As StreamReader, ByRef HeaderErrors As String, ByRef LineNo As Integer, ByRef tl As String, ByRef sch As Boolean) As Boolean
        Dim CntsFound As Boolean = False, SrcFound As Boolean = False, DateFound As Boolean, FirstTime As Boolean, Herrors As String
        DateFound = False
        FirstTime = True
        Herrors = ""
        While obr.Peek <> -1
            If FirstTime = True Then
                FirstTime = False
            Else : tl = WTF.ReadLine(obr, LineNo, False, False)
            End If
            If UCase(WTF.LeftStr(tl, 9)) = "CONTENTS:" Then CntsFound = True : sch = InStr(UCase(tl), "SCHEMATIC") <> 0
            If UCase(WTF.LeftStr(tl, 7)) = "SOURCE:" Then SrcFound = True
            If UCase(WTF.LeftStr(tl, 5)) = "DATE:" Then DateFound = True
            If WTF.LeftStr(tl, 1) = "|" Then
                If CntsFound = False Then DBA.AddToET("PM", LineNo, True, "H", tl, "Contents:", Herrors, "E")
                If SrcFound = False Then DBA.AddToET("PM", LineNo, True, "H", tl, "Sources:", Herrors, "E")
                If DateFound = False Then DBA.AddToET("PM", LineNo, True, "H", tl, "Date:", Herrors, "E")
                GoTo EndLoop
            End If
        End While
EndLoop:
        HeaderErrors &= Herrors
        Return WTF.ToBool(Herrors)
    End Function
    ''' <summary>
    ''' Reads component rows until the signal header, which is left in tl for the caller.
    ''' </summary>
    Private Function ReadParts(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String, ByVal FileType As String) As Boolean
        Dim pkg As String = ""
        Dim REF As String = ""
        Dim ColCounts As Integer
        Dim PartNumber As String = ""
        Dim symb As String = ""
        Dim datasheet As String = ""
        Dim Cnt As Integer
        Dim value As String = ""
        Dim Herrors As String = ""
        ColCounts = 0
        Cnt = 0
        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then GoTo SkipLine
            If UCase(tl) = "|SIGNAL|NODES" Then Exit While
            ColCounts = tl.Split(WTF.Pipe).Length - 1
            If ColCounts <> 10 Then DBA.AddToET("BLFMM", LineNo, True, "C", tl, "|", Herrors, "E")
            Cnt = WTF.SplitString(tl, "|")
            ' Short or long rows are resized to eleven fields so that indexes 1 through 10 can be
            ' read without going out of range; the column-count error has already been logged.
            If Cnt <> 11 Then Cnt = WTF.RedimIt(WTF.Aray, 11)
            REF = WTF.Aray(1)
            ' Schematic files carry the symbol in the last column and layout files carry it in
            ' Pattern, matching how WriteComponents places pkgval.
            If FileType = "Sch" Then
                symb = WTF.Aray(10)
            Else : symb = WTF.Aray(2)
            End If
            PartNumber = WTF.Aray(5)
            value = WTF.Aray(3)
            ' Column 4 is the Modifier column that WriteComponents fills from the library split.
            datasheet = WTF.Aray(4)
            DBA.AddComponent(REF, True, PartNumber, True, symb, False, datasheet, True, value, LineNo, tl, True, Herrors)
SkipLine:
        End While
        PartErrors &= Herrors
        Return WTF.ToBool(Herrors)
    End Function
    ''' <summary>
    ''' Reads net rows until "END OF FILE", which is left in tl for LoadWireList. For
    ''' "|GND|U1-7|C3-2", pcnt is 4, the signal is field 1, and nodes come from fields 2 and 3.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Refs As String = ""
        Dim pin As String = "", signal As String = "", Refid As String = ""
        Dim T As Integer = 0, Herrors As String = ""
        Dim NetPinErr As Boolean = False, cnt As Integer = 0, pcnt As Integer = 0, pts As Integer = 0, i As Integer

        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then GoTo SkipLine
            If UCase(tl) = "END OF FILE" Then Exit While
            cnt = tl.Split(WTF.Pipe).Length - 1
            If cnt < 1 Then DBA.AddToET("BLFMM", LineNo, True, "N", tl, "|", Herrors, "E")
            If WTF.LeftStr(tl, 1) <> "|" Then DBA.AddToET("BLFMM", LineNo, True, "N", tl, "|", Herrors, "E")
            pcnt = WTF.SplitString(tl, "|", False, False, WTF.Aray)
            If pcnt < 1 Then DBA.AddToET("PCE", LineNo, True, "N", tl, "", Herrors, "E") : pcnt = WTF.RedimIt(WTF.Aray, 2)
            ' A row without a leading pipe keeps the signal name from the previous row.
            If WTF.LeftStr(tl, 1) = "|" Then signal = WTF.Aray(1)
            ' Three fields means a net with only one node, which is reported as an information
            ' message.
            If pcnt = 3 And WTF.LeftStr(tl, 1) = "|" Then DBA.AddToET("SNN", LineNo, True, "N", tl, "", Herrors, "I")
            If pcnt = 2 And WTF.LeftStr(tl, 1) = "|" Then
                DBA.AddEmptyNet(signal, LineNo, tl, Herrors)
            Else
                ' NetPinErr is True only for the first node of a row, so a row-level problem is
                ' attached to a single AddNet call.
                NetPinErr = True
                For i = 2 To pcnt - 1
                    ' A node without a hyphen is reported, but AddNet is still called with
                    ' whatever Refs and pin now hold.
                    If WTF.GetSplitVals(WTF.Aray(i), Refs, pin, "-") = False Then DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(i), "-", Herrors, "E")
                    DBA.AddNet(signal, Refs, pin, LineNo, LineNo, WTF.Aray(i), tl, NetPinErr, Herrors)
                    NetPinErr = False
                    pts += 1
                Next
            End If
SkipLine:
        End While
        NetErrors &= Herrors
        Return WTF.ToBool(Herrors)
    End Function
End Class
