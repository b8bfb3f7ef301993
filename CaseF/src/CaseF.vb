' Converts between the in-memory part and net tables and a bracketed wire-list text file.
' SaveWireList writes one "[SIZE=...]" header per part, followed by a "pin=net;" line for each of
' that part's net entries. LoadWireList first runs GetFileType over the file to check its format
' and punctuation, then hands a second reader to ReadNets to rebuild the components and nets.
' SetDB and SetWTF must be called first, because every method works through those two objects. The
' shared needs field carries the set of required punctuation from LoadWireList into GetFileType.
Imports WTFunctions.Functions
Imports DBArrays.DBArrays
Imports System.IO

Public Class CaseF
    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays

    ''' <summary>
    ''' Punctuation the file must contain; GetFileType narrows it via NeedsPunctuation, and anything
    ''' left afterwards is reported as missing.
    ''' </summary>
    Dim needs As String = "=;[]()"
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Public Sub SaveWireList _
      (ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)

        Dim Parts() As DBArrays.DBArrays.Part
        Dim Nets() As DBArrays.DBArrays.Net
        Dim i As Integer
        Dim ln As Integer = 1
        Dim Pin As String = ""
        Dim compid As String = ""
        Dim errmess As String = ""
        Dim pkgid As String = ""
        Dim DefaultPkg As String = ""
        Dim NetOK As Boolean = False

        ' DSO picks the sorted copies of the tables; it also decides below where each part's
        ' package comes from.
        If DBA.DSO = True Then
            Parts = DBA.SortedParts
            Nets = DBA.SortedNets
        Else
            Parts = DBA.Parts
            Nets = DBA.Nets
        End If

        Dim wsr As New StreamWriter(filn)
        Dim x As Integer
        ' ASSERTIONS=OFF
        Dim linetext As String = "ASSERTIONS=OFF;VERSION=400;LOCATION=LOC;"
        WTF.WriteLine(wsr, ln, linetext)

        For x = 0 To UBound(Parts) - 1
            Dim y As Integer = x
            compid = Parts(y).Component

            If DBA.DSO = True Then
                DBA.XPkg = Parts(y).Package
            Else
                ' In unsorted mode the package comes from this lookup, which is expected to leave
                ' its result in DBA.XPkg.
                DBA.GetXrefFromEDWin(Parts(y).XRefID, Parts(y).Value, Parts(y).CompType)
            End If

            ' An empty package falls back to the configured default for this format, so the SHAPE
            ' field is never left empty by this code.
            If DBA.XPkg = "" Then
                DefaultPkg = DBA.GetDefault("Case", "Pkg")
            Else
                DefaultPkg = DBA.XPkg
            End If

            DBA.ChkOutVal("C", compid, ln, True, "N", linetext, errmess)
            DBA.ChkOutVal("PKG", DBA.XPkg, DefaultPkg, ln, True, "N", linetext, errmess)

            ' For example, compid "U1" with package "DIP14" gives
            ' "[SIZE=1;TIMES=1;LOC=(U1);PLOC=U1;SHAPE=DIP14]". ReadNets takes the component from
            ' field 3 (PLOC) and the package from field 4 (SHAPE).
            linetext = "[SIZE=1;TIMES=1;LOC=(" & compid & ");PLOC=" & compid & ";SHAPE=" & DefaultPkg & "]"
            WTF.WriteLine(wsr, ln, linetext)

            Dim k As Integer
            ' The whole net table is scanned once per part, so net lines are grouped under their
            ' part whatever order the net table is in.
            For k = 0 To UBound(Nets) - 1
                Dim j As Integer = k
                If Nets(j).Component = compid Then
                    Pin = DBA.GetPin(k, Nets)
                    ' pin=pinname, net = netname
                    linetext = Pin & "=" & Nets(j).Net & ";"
                    WTF.WriteLine(wsr, ln, linetext)
                End If
            Next
        Next
        wsr.Close()
        wsr.Dispose()

        ' Errors from ChkOutVal are appended to NetErrors, and their text also decides the NetOK
        ' flag passed to SaveEnd.
        NetErrors = NetErrors & errmess
        NetOK = WTF.ToBool(errmess)
        DBA.SaveEnd(True, "", "", True, "", "", NetOK, NetHdr, NetErrors, WireListFile, filn)

    End Sub

    Public Sub LoadWireList _
      (ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)

        ' A missing file returns at once, without calling LoadEnd or touching any error text.
        If File.Exists(filn) = False Then Exit Sub  'must exist
        Dim ErrorFound As Boolean = False
        Dim errmess As String = ""
        Dim ln As Integer = 0
        Dim NetFound As Boolean = False
        Dim ob As New StreamReader(filn)
        ' Reset here because GetFileType only ever removes characters from needs, and a previous
        ' load may have shrunk it.
        needs = "=;[]()"
        Dim FT As String = GetFileType(filn, ln)

        ' An unrecognised format or missing punctuation stops the load before any nets are read.
        If FT = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors)
            If needs <> "" Then DBA.AddToET("IFFN", ln, True, "F", errmess, needs, HeaderErrors)
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", ln, True, "F", errmess, DBA.PunctuationErr, HeaderErrors)
            Else
                ' GetFileType used its own reader, so line counting restarts for the second pass.
                ln = 0 ' reset, ignore punctuation line
                While ob.Peek <> -1
                    NetFound = ReadNets _
                      (ob, NetErrors, ln, errmess)
                End While
            End If
        End If

        ob.Close()
        ob.Dispose()
        DBA.LoadEnd(True, "", "", True, "", "", True, "", "", NetFound, NetHdr, NetErrors, True, "", "", 0, "()", 0, "", WireListFile, filn)
    End Sub

    ''' <summary>
    ''' Scans the whole file with its own reader. It returns "Standard" only when it sees both a
    ''' complete part header and a "name=value;" line. ln ends at the first line with forbidden
    ''' punctuation if there is one, otherwise at the last line read.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim errmess As String = ""
        Dim linetext As String = ""
        Dim wl1 As Boolean = False
        Dim nets As Boolean = False
        Dim ErrLine As Integer = 0
        Dim ftype As String = ""
        Dim comps As Boolean = False

        Dim wr As New StreamReader(filn)
        While wr.Peek <> -1
            linetext = UCase(WTF.ReadLine(wr, ln))
            If linetext = "" Then
            ElseIf WTF.LeftStr(linetext, 1) = "[" And wl1 = False Then 'only look at wirelist
                If linetext.Contains("SIZE=") = True And linetext.Contains("TIMES=") = True And _
                  linetext.Contains("LOC=") = True And linetext.Contains("PLOC=") = True And _
                  linetext.Contains("SHAPE=") = True And linetext.Contains(";") = True Then
                    wl1 = True
                End If
            ElseIf WTF.LeftStr(linetext, 1) <> "[" And nets = False Then
                If linetext.Contains("=") = True And WTF.RightStr(linetext, 1) = ";" Then
                    nets = True
                End If
            ElseIf ErrLine = 0 And DBA.HasPuncuation(linetext, "{""',:#*|!^") = True Then
                ErrLine = ln
                errmess = DBA.PunctuationErr
            End If
            ' Runs on every line, empty ones included, so needs ends holding only the characters
            ' seen nowhere in the file.
            needs = DBA.NeedsPunctuation(linetext, needs)
        End While

        If wl1 = True And nets = True Then
            ftype = "Standard"
        End If
        ' Only the first offending line is kept; PunctuationErr is restored to that line's
        ' message, since later calls may have changed it.
        If ErrLine <> 0 Then
            ln = ErrLine
            DBA.PunctuationErr = errmess
        End If
        wr.Close()
        wr.Dispose()
        Return ftype
    End Function

    ''' <summary>
    ''' Reads to the end of the stream. Each pin line is attached to the component of the most
    ''' recent "[SIZE=" line, and pin lines before any header get an empty component.
    ''' </summary>
    Private Function ReadNets _
      (ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim POrder As String = ""
        Dim pwcount As String = ""
        Dim curline As String = ""
        Dim PartID As String = ""
        Dim PinName As String = ""
        Dim errmess As String = ""
        Dim leadingparam As String = ""
        Dim NetName As String = ""
        Dim Pin As String = ""
        Dim LeftSide As String = ""
        Dim RightSide As String = ""
        Dim tvar As String = ""
        Dim tval As String = ""
        Dim PartFound As Integer = 0
        Dim Found As Boolean = False
        Dim CompName As String = ""
        Dim tf As Boolean = False
        Dim lastline As String = ""
        Dim i As Integer = 0
        Dim valid As Boolean = False

        ' Clears the per-net log so the single-node check below counts only this file.
        ReDim DBA.NetLog(0)
        Dim fields() As String

        While obr.Peek <> -1 ' is in wirelist, save to end of file
            tl = WTF.ReadLine(obr, LineNo)
            If tl = "" Then
            ElseIf WTF.LeftStr(UCase(tl), 10) = "ASSERTIONS" Then
            ElseIf WTF.LeftStr(UCase(tl), 6) = "[SIZE=" Then
                ' A written header splits on ";" into exactly 5 fields; any other count is
                ' reported, and the field array is resized to 5 so indexes 3 and 4 stay usable.
                PartFound = WTF.SplitString(tl, ";")
                If PartFound <> 5 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, , errmess, "E")
                    PartFound = WTF.RedimIt(WTF.Aray, 5)
                End If
                CompName = WTF.Aray(3)

                If WTF.GetSplitVals(CompName, tvar, CompName, "=") = False Then
                    DBA.AddToET("CMM", LineNo, True, "N", tl, "=", errmess, "E")
                End If

                PartID = WTF.Aray(4)
                If WTF.GetSplitVals(PartID, tvar, PartID, "=") = False Then
                    DBA.AddToET("CMM", LineNo, True, "N", tl, "=", errmess, "E")
                End If

                ' "SHAPE=DIP14]" yields "DIP14" once the value after "=" is taken and the closing
                ' bracket is trimmed.
                PartID = WTF.TrimIt(PartID, "]")
                DBA.AddComponent(CompName, False, "", True, PartID, False, "", False, "", LineNo, tl, True, errmess)
            Else
                ' For example, "3=GND;" gives PinName "3" and NetName "GND;". A missing "=" or
                ' trailing ";" is logged, but the line is still stored.
                If WTF.GetSplitVals(tl, PinName, NetName, "=") = False Then DBA.AddToET("NODEMM", LineNo, True, "N", tl, "=", errmess, "E")
                If WTF.RightStr(NetName, 1) <> ";" Then DBA.AddToET("NODEMM", LineNo, True, "N", tl, ";", errmess, "E")
                NetName = WTF.TrimIt(NetName, ";")
                DBA.UpdateNet(NetName, CompName, False, PinName, LineNo, LineNo, tl, tl, True, errmess)
                DBA.LogNet(NetName, tl, LineNo)
            End If
        End While

        ' A net named on only one line is reported at level "I" rather than "E".
        For i = 0 To UBound(DBA.NetLog)
            With DBA
                If .NetLog(i).Count = 1 Then
                    DBA.AddToET("SNN", .NetLog(i).NetLineNo, True, "N", .NetLog(i).NetLine, "", errmess, "I")
                End If
            End With
        Next

        NetErrors = NetErrors & errmess
        ' The Boolean result is derived from the collected error text; NetErrors keeps the
        ' messages themselves.
        ReadNets = WTF.ToBool(errmess)

    End Function

End Class
