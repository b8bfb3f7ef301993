Imports System.IO

Partial Public Class DBArrays

    Public Structure Part
        Public Component As String
        Public CompType As String
        Public Part As String
        Public Package As String
        Public Library As String
        Public Value As String
        Public XRefID As String
    End Structure

    Public Structure Net
        Public Net As String
        Public Component As String
        Public Pin As String
        Public AltPin As String
        Public PinName As String
        Public AltPinName As String
        Public tl As String
        Public tag As String
        Public LineNo As Integer
    End Structure

    Public Structure Pin
        Public Pin As String
        Public AltPin As String
    End Structure

    Public Structure XRPart
        Public CompType As String
        Public Part As String
        Public Package As String
        Public Library As String
        Public Value As String
        Public XRefID As String
        Public AltPin() As Pin
        Public AltPinName() As Pin
    End Structure

    Public Structure Xrf
        Public Type As String
        Public Part As String
        Public Package As String
        Public Library As String
        Public Value As String
        Public xref As String
    End Structure

    Public Structure AltPns
        Public Part As String
        Public Package As String
        Public Library As String
        Public value As String
        Public Type As String
        Public Comp As String
        Public Pin As String
        Public AltPin As String
    End Structure

    Public Structure Coord
        Public ID As String
        Public x As String
        Public y As String
    End Structure

    Public Structure CompPos
        Public comp As String
        Public x1 As String
        Public y1 As String
        Public x2 As String
        Public y2 As String
        Public Rot As String
        Public side As String
        Public pin1 As String
        Public pinlast As String
    End Structure

    Public Structure Dflt
        Public Format As String
        Public Part As String
        Public Package As String
        Public Library As String
        Public Value As String
        Public Type As String
        Public Direction As String
        Public Device As String
    End Structure

    Public Structure shrt
        Public net As String
        Public comp As String
        Public pin As String
        Public ln As Integer
        Public first As Boolean
    End Structure

    Public Structure se
        Public er As String
    End Structure

    Public Structure XPin
        Public Comp As String
        Public Pin As String
        Public PinName As String
        Public AltPin As String
    End Structure

    Public Structure NL
        Public NetName As String
        Public NetLine As String
        Public Count As Integer
        Public NetLineNo As Integer
    End Structure

    ''' <summary>
    ''' Set by a reader whose input names pads beside pins (the CSV reader), so the program shows
    ''' the pin-name column.
    ''' </summary>
    Public HasPadName As Boolean = False

    ''' <summary>
    ''' Logs one error, warning or note. Errors gets a detailed line, "WL" (wire list) or "PL"
    ''' (part list), the severity mark (! critical, - error, * information), the line number, the
    ''' code with its description and detail, then the text line. ShortErrors gets the same
    ''' without the text, so the code can be clicked for its description.
    ''' </summary>
    Public Sub AddToET(ByVal Code As String, ByVal LineNo As Integer, ByVal WL As Boolean, ByVal Sec As String, ByRef tl As String, Optional ByVal Detail As String = "", Optional ByRef Errors As String = "", Optional ByVal Severity As String = "C")
        Dim Mark As String
        Select Case UCase(Severity)
            Case "C" : Mark = "!"
            Case "I" : Mark = "*"
            Case Else : Mark = "-"
        End Select
        Dim Where As String = IIf(WL, "WL", "PL") & " " & Mark & " Line " & Format(LineNo, "")
        Dim Desc As String = GetErrorCode(Code)
        Dim Msg As String = Where & ": " & Code & " " & Desc
        If Detail <> "" Then Msg = Msg & " [" & Detail & "]"
        If tl <> "" Then Msg = Msg & vbCrLf & "        " & tl
        Errors = Errors & Msg & vbCrLf
        If ShortErrors Is Nothing Then ReDim ShortErrors(0)
        ShortErrors(UBound(ShortErrors)).er = Where & " " & Code
        ReDim Preserve ShortErrors(UBound(ShortErrors) + 1)
    End Sub

    ''' <summary>
    ''' The description of an error code: the whole codes first, then an item prefix (PRT, PKG,
    ''' NET, ...) joined to the kind of fault its suffix names (NM, MM, BM, ...). "" when unknown.
    ''' </summary>
    Public Function GetErrorCode(ByVal code As String) As String
        code = UCase(Trim(code))
        Select Case code
            Case "" : Return "Unknown parameter"
            Case "IFF" : Return "Invalid file format"
            Case "IFFN" : Return "Invalid file format, characters the format needs are missing"
            Case "IFFP" : Return "Invalid file format, punctuation the format does not allow"
            Case "SNN" : Return "Single node net"
            Case "EN" : Return "Empty net"
            Case "DC" : Return "Duplicate component"
            Case "CNF" : Return "Component not found in the part list"
            Case "CNM" : Return "Component name missing"
            Case "PCE" : Return "Parameter count error"
            Case "PM" : Return "Parameter missing"
            Case "PE" : Return "Project error"
            Case "GE" : Return "General error"
            Case "SC" : Return "Short circuit"
            Case "EOFE" : Return "Unexpected end of file"
            Case "EOFM" : Return "End of file marker missing"
            Case "EOSNF" : Return "End of section not found"
            Case "EONNNF" : Return "End of net, no node found"
            Case "FMM" : Return "File marker missing"
            Case "FBM" : Return "File brackets mismatched"
            Case "SMM" : Return "Section marker missing"
            Case "HIM" : Return "Header item missing"
            Case "PMM" : Return "Part marker missing"
            Case "IMM" : Return "Item marker missing"
            Case "IBM" : Return "Item bracket mismatched"
            Case "CMM" : Return "Component marker missing"
            Case "CBM" : Return "Component brackets or quotes mismatched"
            Case "CIM" : Return "Component information missing"
            Case "CIE" : Return "Component index error"
            Case "BLF" : Return "Bad line format"
        End Select
        Dim Items() As String = {"BLF", "NODE", "INFO", "TYPE", "NET", "PIN", "PRT", "PKG", "LIB", "VAL", "C"}
        Dim Names() As String = {"Line format", "Node", "Information", "Type", "Net name", "Pin", "Part name", "Package", "Library", "Value", "Component"}
        Dim Kinds() As String = {"NMDU", "NM", "MM", "BM", "IM", "IE", "PM", "MP", "DF", "NN", "PARAMNM", "VALUENM"}
        Dim KindNames() As String = {"missing, default used", "missing", "marker missing", "brackets or quotes mismatched", "item missing", "item is not a number", "parameter missing", "missing pins", "duplicate found", "is not a number", "missing", "missing"}
        For i As Integer = 0 To Items.Length - 1
            If code.StartsWith(Items(i)) Then
                Dim Suffix As String = code.Substring(Items(i).Length)
                For k As Integer = 0 To Kinds.Length - 1
                    If Suffix = Kinds(k) Then Return Names(i) & " " & KindNames(k)
                Next
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' The closing step of every load: each section whose reader failed or left errors gets its
    ''' heading, an unbalanced bracket count is logged at the end, and the file's name is handed
    ''' back for the error report.
    ''' </summary>
    Public Sub LoadEnd(ByVal HdrOK As Boolean, ByRef Header As String, ByRef HeaderErrors As String, _
                        ByVal PartOK As Boolean, ByRef PartHdr As String, ByRef PartErrors As String, _
                        ByVal ValueOK As Boolean, ByRef ValueHdr As String, ByRef ValueErrors As String, _
                        ByVal NetOK As Boolean, ByRef NetHdr As String, ByRef NetErrors As String, _
                        ByVal EndOK As Boolean, ByRef EndHdr As String, ByRef EndErrors As String, _
                        ByVal Count1 As Integer, ByVal Pair1 As String, ByVal Count2 As Integer, ByVal Pair2 As String, _
                        ByRef ListFile As String, ByRef filn As String, Optional ByVal WL As Boolean = True)
        If Count1 <> 0 Then AddToET("FBM", 0, WL, "E", "", Pair1, EndErrors, "E")
        If Count2 <> 0 Then AddToET("FBM", 0, WL, "E", "", Pair2, EndErrors, "E")
        SetHdr(HdrOK, "Header", Header, HeaderErrors)
        SetHdr(PartOK, "Components", PartHdr, PartErrors)
        SetHdr(ValueOK, "Values", ValueHdr, ValueErrors)
        SetHdr(NetOK, "Nets", NetHdr, NetErrors)
        SetHdr(EndOK, "End", EndHdr, EndErrors)
        ListFile = Path.GetFileName(filn)
    End Sub

    ''' <summary>
    ''' The closing step of every save, as LoadEnd for the parts, values and nets written.
    ''' </summary>
    Public Sub SaveEnd(ByVal PartOK As Boolean, ByRef PartHdr As String, ByRef PartErrors As String, _
                        ByVal ValueOK As Boolean, ByRef ValueHdr As String, ByRef ValueErrors As String, _
                        ByVal NetOK As Boolean, ByRef NetHdr As String, ByRef NetErrors As String, _
                        ByRef ListFile As String, ByRef filn As String, Optional ByVal WL As Boolean = True)
        SetHdr(PartOK, "Components", PartHdr, PartErrors)
        SetHdr(ValueOK, "Values", ValueHdr, ValueErrors)
        SetHdr(NetOK, "Nets", NetHdr, NetErrors)
        ListFile = Path.GetFileName(filn)
    End Sub

    Private Sub SetHdr(ByVal OK As Boolean, ByVal Section As String, ByRef Hdr As String, ByRef Errors As String)
        If Errors <> "" Or Not OK Then Hdr = Section & " Errors / Warnings" & vbCrLf
    End Sub

    ''' <summary>
    ''' An entry that AddEmptyNet made holds a net name with no component and no pin.
    ''' </summary>
    Public Function IsEmptyNet(ByVal Comp As String, ByVal Pin As String, ByVal Index As Integer, ByVal ARA() As Net) As Boolean
        Return Comp = "" And Pin = "" And ARA(Index).Net <> ""
    End Function

    ''' <summary>
    ''' Checks a node about to be written: a missing component or pin is logged against the line.
    ''' A node with neither (an empty net's entry, or the free last slot) is not a node: it is not
    ''' logged, and a line holding only its separator is left as that separator.
    ''' </summary>
    Public Sub CheckCP(ByVal Comp As String, ByVal Pin As String, ByVal Index As Integer, ByVal LineNo As Integer, ByRef tl As String, ByRef Errors As String, ByRef ARA() As Net)
        If Comp = "" And Pin = "" Then
            If Len(Trim(tl)) = 1 Then tl = Trim(tl)
            Exit Sub
        End If
        ChkOutVal("C", Comp, LineNo, True, "N", tl, Errors)
        ChkOutVal("PIN", Pin, LineNo, True, "N", tl, Errors)
    End Sub

    ''' <summary>
    ''' The pin type after the colon of AltPin: "AP13:D" gives "D".
    ''' </summary>
    Public Function GetPinAttribute(ByVal Index As Integer, ByVal ARA() As Net) As String
        Dim whereat As Integer = InStr(ARA(Index).AltPin, ":")
        If whereat = 0 Then Return ""
        Return Mid(ARA(Index).AltPin, whereat + 1)
    End Function

    ''' <summary>
    ''' The pin name of an entry: the alternate name wins when set, as GetPin does for the pin.
    ''' </summary>
    Public Function GetPinName(ByVal Index As Integer, ByVal ARA() As Net) As String
        If ARA(Index).AltPinName <> "" Then Return ARA(Index).AltPinName
        Return ARA(Index).PinName
    End Function

    Public Function HasPuncuation(ByVal ts As String) As Boolean
        Return HasPuncuation(ts, "({['=,:;#*|!^")
    End Function

    Public Sub SortXRefs(ByVal By As String)

        'Purpose: Sort the Xrefs array into SortedXRefs

        Dim t As New DataTable("DB")
        Dim DV As DataView
        Dim Index As Integer

        t.Columns.Add("Type", GetType(String))
        t.Columns.Add("Part", GetType(String))
        t.Columns.Add("Package", GetType(String))
        t.Columns.Add("Library", GetType(String))
        t.Columns.Add("Value", GetType(String))
        t.Columns.Add("Xref", GetType(String))
        For MyIndex As Integer = 0 To UBound(Xrefs) - 1
            With Xrefs(MyIndex)
                t.Rows.Add(.Type, .Part, .Package, .Library, .Value, .xref)
            End With
        Next MyIndex
        DV = New DataView(t)
        DV.Sort = By
        ReDim SortedXRefs(0)
        For Each Drv As DataRowView In DV
            Index = UBound(SortedXRefs)
            SortedXRefs(Index).Type = Drv.Item("Type").ToString
            SortedXRefs(Index).Part = Drv.Item("Part").ToString
            SortedXRefs(Index).Package = Drv.Item("Package").ToString
            SortedXRefs(Index).Library = Drv.Item("Library").ToString
            SortedXRefs(Index).Value = Drv.Item("Value").ToString
            SortedXRefs(Index).xref = Drv.Item("Xref").ToString
            ReDim Preserve SortedXRefs(UBound(SortedXRefs) + 1)
        Next
        t.Dispose()
        DV.Dispose()

    End Sub

End Class
