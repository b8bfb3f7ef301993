' Reads and writes a plain-text wire list made of a $PACKAGES section of "! package; component"
' records, a $NETS section of "net; component.pin ..." records and a closing $END line. Saving
' walks the part and net arrays held by the DBA object, runs each output value through
' DBA.ChkOutVal, and hands the results to DBA.SaveEnd. Loading first scans the whole file with
' GetFileType to check its layout and punctuation. It then reads the file again from the top,
' passing one reader on to ReadComponents and ReadNets, which feed DBA.AddComponent and DBA.AddNet
' and collect error text. SetWTF and SetDB must be called before anything else, because every path
' uses both objects.
Imports System.IO

Public Class BSchF
    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Punctuation the loaded file still has to show: LoadWireList resets it to "!;." and
    ''' GetFileType narrows it through DBA.NeedsPunctuation on every record line. The load is
    ''' rejected unless it ends up empty.
    ''' </summary>
    Dim needs As String = "!;."

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        ' LineNo is passed by reference through both section writers and the final $END write, so
        ' any advance one writer makes carries into the next section.
        Dim LineNo As Integer = 1
        Dim NetOK As Boolean

        Dim PartOK As Boolean

        Dim tl As String = ""
        PartOK = False
        NetOK = False
        Dim obw As New StreamWriter(filn)

        ' DSO selects the sorted copies of both arrays; WriteComponents checks the same flag to
        ' take the package straight from each part instead of from the cross-reference lookup.
        If DBA.DSO = True Then
            PartOK = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
            NetOK = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)

        Else
            PartOK = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
            NetOK = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If
        tl = "$END"
        WTF.WriteLine(obw, LineNo, tl)
        ' Closing before SaveEnd flushes the writer, so the file named by filn is complete when
        ' SaveEnd receives it.
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(PartOK, PartHdr, PartErrors, True, "", "", NetOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub


    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim tl As String = ""
        Dim Err As String = ""
        Dim XPkg As String = ""
        tl = "$PACKAGES"
        WTF.WriteLine(obw, LineNo, tl)
        ' The loop stops one short of UBound, so the array's last slot is never written.
        For i As Integer = 0 To UBound(ARAP) - 1
            Err = ""
            If DBA.DSO = True Then
                DBA.XPkg = ARAP(i).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If
            ' An empty package from either source falls back to the configured default for this
            ' format.
            If DBA.XPkg = "" Then
                XPkg = DBA.GetDefault("BSch", "Pkg")
            Else
                XPkg = DBA.XPkg

            End If
            ' For package DIP14 and component U1 the record reads "! DIP14; U1".
            tl = "! " & XPkg & "; " & ARAP(i).Component
            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", tl, Err)
            DBA.ChkOutVal("PKG", DBA.XPkg, XPkg, LineNo, True, "C", tl, Err)
            WTF.WriteLine(obw, LineNo, tl)
        Next
        PartErrors &= Err
        Return WTF.ToBool(Err)
    End Function

    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim s As String = ""
        Dim tk As String = ""
        Dim Pin As String = ""
        Dim Err As String = ""
        Dim cnt As Integer = 0
        Dim Ok As Boolean = False
        s = "$NETS"
        WTF.WriteLine(obw, LineNo, s)
        s = ""
        ' As in WriteComponents, the last slot is skipped, which also keeps ARAN(i + 1) below
        ' within bounds.
        For i As Integer = 0 To UBound(ARAN) - 1
            Pin = DBA.GetPin(i, ARAN)
            ' A new net starts whenever the name changes, so nodes of one net must sit next to
            ' each other in the array or the net is written twice.
            If tk <> ARAN(i).Net Then
                ' Flushes the previous net's pending line; the Trim test keeps the initial empty
                ' text from being written as a blank line.
                If Trim(s) <> "" Then WTF.WriteLine(obw, LineNo, s)
                Ok = False
                tk = ARAN(i).Net
                ' An empty net is dropped entirely when DDEN is set. Otherwise it is logged and Ok
                ' is set so that only its "net; " header line is written.
                If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) Then
                    If DBA.DDEN = True Then
                        s = ""
                        Continue For
                    Else
                        DBA.AddToET("EN", LineNo, True, "N", "", tk, Err, "I")
                        Ok = True
                    End If
                End If
                ' Example with seven nodes on GND: the first line becomes "GND;  U1.1 U1.2 U1.3
                ' U1.4 U1.5 ," and the next line becomes "     U2.1 U2.2".
                s = tk & "; "
                cnt = 0
            End If
            If Ok = False Then
                s &= " " & ARAN(i).Component & "." & Pin
                DBA.ChkOutVal("C", ARAN(i).Component, LineNo, True, "N", s, Err)
                DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", s, Err)
            End If
            cnt = cnt + 1
            ' The line is wrapped only when the next entry belongs to the same net, so a net with
            ' exactly five nodes ends without a trailing comma.
            If cnt = 5 Then
                If ARAN(i + 1).Net = tk Then
                    s &= " ,"
                    WTF.WriteLine(obw, LineNo, s)
                    s = "    "
                    cnt = 0
                End If

            End If
        Next
        ' Writes the last net's pending line, which the boundary check never reaches.
        If s <> "" Then WTF.WriteLine(obw, LineNo, s)
        NetErrors &= Err
        Return WTF.ToBool(Err)
    End Function

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim FirstReadPart As Boolean

        Dim tl As String
        Dim gft As String
        Dim ln As Integer
        Dim ContinueProcess As Boolean
        Dim FoundPart As Boolean
        Dim FoundNode As Boolean
        Dim FoundEnd As Boolean
        Dim ibr As StreamReader

        ' A missing file returns before LoadEnd, leaving every ByRef output untouched.
        If File.Exists(filn) = False Then Exit Sub
        FirstReadPart = False
        tl = ""
        ln = 0
        ContinueProcess = False
        FoundPart = False
        FoundNode = False
        FoundEnd = False
        ibr = New StreamReader(filn)

        needs = "!;."
        gft = GetFileType(filn, ln)
        ' The file is rejected if GetFileType did not recognise its layout or if some required
        ' punctuation never appeared.
        If gft = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", ln, True, "F", tl, needs, HeaderErrors, "C")

        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", ln, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
            Else

                ' ibr was opened before GetFileType, which used its own reader, so this pass
                ' starts at the top; only the line count needs resetting.
                ln = 0
                ContinueProcess = True
                Do While ibr.Peek <> -1
                    tl = WTF.ReadLine(ibr, ln, True, False)
                    If tl = "" Then Continue Do

                    WTF.SplitString(tl, " ")
                    ' ReadComponents leaves tl holding the line that ended its section. When that
                    ' line is $NETS, the test below calls ReadNets in the same iteration, and a
                    ' stop on $END sets FoundEnd.
                    If Trim(UCase(WTF.Aray(0))) = "$PACKAGES" Then FoundPart = ReadComponents(ibr, PartErrors, ln, tl)
                    If Trim(UCase(tl)) = "$NETS" Then FoundNode = ReadNets(ibr, NetErrors, ln, tl)
                    If Trim(UCase(tl)) = "$END" Then FoundEnd = True
                Loop
            End If
        End If
        ibr.Close()
        ibr.Dispose()
        DBA.LoadEnd(ContinueProcess, Header, HeaderErrors, FoundPart, PartHdr, PartErrors, True, "", "", FoundNode, NetHdr, NetErrors, FoundEnd, EndHdr, EndErrors, 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Returns "Standard" only when all five layout checks pass, otherwise an empty string. It also
    ''' records the first line containing forbidden punctuation in ln and DBA.PunctuationErr.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim gft As String = ""
        Dim tl As String = ""
        Dim Cnt As Integer = 0
        Dim FoundPackages As Boolean = False
        Dim FoundNets As Boolean = False
        Dim FoundEnd As Boolean = False
        Dim FoundBrac As Boolean = False
        Dim FoundGood As Boolean = False
        Dim perr As Integer = 0
        Dim per As String = ""
        Dim ibr As New StreamReader(filn)
        Do While ibr.Peek <> -1
            tl = UCase(WTF.ReadLine(ibr, ln, False, False))
            If tl = "" Then Continue Do

            If UCase(Trim(tl)) = "$PACKAGES" Then
                FoundPackages = True
            ElseIf UCase(Trim(tl)) = "$NETS" Then
                FoundNets = True
            ElseIf UCase(Trim(tl)) = "$END" Then
                FoundEnd = True
            Else
                Cnt = WTF.SplitString(tl, " ")
                If Cnt > 1 Then
                    ' Recognises a package record such as "! DIP14; U1", which splits into three
                    ' tokens, but only between $PACKAGES and $NETS.
                    If WTF.Aray(0) = "!" And WTF.RightStr(WTF.Aray(1), 1) = ";" And Cnt = 3 And FoundPackages = True And FoundNets = False Then
                        FoundBrac = True
                    End If
                End If
                ' Recognises a net record once both markers have been seen: the first token ends
                ' with ";", there are more than two tokens, and a "." is present.
                If WTF.RightStr(WTF.Aray(0), 1) = ";" And Cnt > 2 And InStr(tl, ".") > 0 And FoundPackages = True And FoundNets = True Then
                    FoundGood = True
                End If
                ' Only the first offending line is kept, because perr stops being zero after it.
                If perr = 0 And DBA.HasPuncuation(tl, "{(['=:#*|^") = True Then
                    perr = ln
                    per = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(tl, needs)
            End If

        Loop
        If FoundPackages = True And FoundNets = True And FoundEnd = True And FoundBrac = True And FoundGood = True Then gft = "Standard"
        ' ln is otherwise left as the reads set it; a forbidden-punctuation line replaces it so
        ' the caller reports that line.
        If perr <> 0 Then
            ln = perr
            DBA.PunctuationErr = per
        End If
        ibr.Close()
        ibr.Dispose()
        Return gft
    End Function


    Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Part As String = ""
        Dim Dev As String = ""
        Dim Pkg As String = ""
        Dim Err As String = ""
        Dim cnt As Integer = 0
        Dim FOS As String = ""
        Dim FoundExclam As Integer = 0
        Dim FoundSemi As Integer = 0
        Dim TrimIt As String = ""
        Dim ln As String = ""
        Dim LongSyntax As Boolean = False
        Dim WasError As Boolean = False
        Dim FirstRead As Boolean = True
        Dim FileIs As Boolean = False
        Dim num As Integer = 0
        Dim i As Integer

        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue Do

            ' A trailing comma joins the next line, so "! DIP14; U1 U2," followed by "U3" becomes
            ' one record listing three components.
            Do While WTF.RightStr(tl, 1) = ","
                tl = WTF.LeftStr(tl, Len(tl) - 1) & " "
                If obr.Peek = -1 Then Exit Do
                tl &= WTF.ReadLine(obr, LineNo, True, False)
            Loop

            ' Reaching $END inside this section is logged as an error, but the section still ends
            ' normally.
            If UCase(tl) = "$END" Then
                DBA.AddToET("EOSNF", LineNo, True, "C", tl, "", Err, "E")
                GoTo SectionDone
            End If
            If UCase(tl) = "$NETS" Then GoTo SectionDone

            FoundExclam = InStr(tl, "!")
            If FoundExclam = 0 Then DBA.AddToET("CMM", LineNo, True, "C", tl, "!", Err, "E")
            FoundSemi = InStr(tl, ";")
            If FoundSemi = 0 Then DBA.AddToET("CMM", LineNo, True, "C", tl, ";", Err, "E")
            ' A line missing "!" or ";" is reported and skipped without adding components.
            If FoundExclam = 0 Or FoundSemi = 0 Then Continue Do

            WTF.GetSplitVals(tl, FOS, ln, ";")
            num = WTF.SplitString(FOS, "!", False, True, WTF.Aray)
            Select Case num
                Case 2
                    Part = WTF.Aray(0)
                    Dev = WTF.Aray(1)
                    LongSyntax = False
                    DBA.SubInFileFormat = "Short"
                    ' The first record fixes the file's syntax: after a long first record, any
                    ' short record is logged as PCE, and the reverse also holds.
                    If FirstRead = True Then
                        FirstRead = False
                        FileIs = False
                    End If
                    If FileIs = True Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", Err, "E")
                Case 3
                    Dev = WTF.Aray(0)
                    Pkg = WTF.Aray(1)
                    Part = WTF.Aray(2)
                    LongSyntax = True
                    DBA.SubInFileFormat = "Long"
                    If FirstRead = True Then
                        FirstRead = False
                        FileIs = True
                    End If

                    If FileIs = False Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", Err, "E")
                Case Else
                    Dev = ""
                    Pkg = ""
                    Part = ""
                    LongSyntax = False
                    DBA.AddToET("PCE", LineNo, True, "C", tl, "", Err, "E")
            End Select
            If LongSyntax = True Then
                ' Counts apostrophes by the number of split pieces minus one, so "'DIP14'" gives 3
                ' − 1 = 2, the only accepted count.
                If Dev.Split(WTF.Apostrophe).Length - 1 <> 2 Then
                    DBA.AddToET("PKGBM", LineNo, True, "C", tl, "'", Err, "E")
                End If
                Dev = WTF.TrimIt(Dev, "'")
                If Pkg.Split(WTF.Apostrophe).Length - 1 <> 2 Then
                    DBA.AddToET("PRTBM", LineNo, True, "C", tl, "'", Err, "E")
                End If
                Pkg = WTF.TrimIt(Pkg, "'")
            End If

            num = WTF.SplitString(ln, " ")
            ' WasError is True only for the first name in each record, so only that AddComponent
            ' call gets True in its flag arguments.
            WasError = True
            For i = 0 To num - 1
                TrimIt = WTF.Aray(i)
                DBA.AddComponent(TrimIt, LongSyntax And WasError, Pkg, WasError, Dev, False, "", False, Part, LineNo, tl, True, Err)
                WasError = False
            Next
        Loop
        ' Reached only when the stream runs out before $NETS or $END; the GoTo jumps past this.
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", Err, "C")
SectionDone:
        PartErrors &= Err
        Return WTF.ToBool(Err)
    End Function

    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim tk As String = ""
        Dim Pin As String = ""
        Dim Net As String = ""
        Dim Err As String = ""
        Dim FirstNetLine As Boolean = True
        Dim FirstLineLn As Integer = 0
        Dim LastNetText As String = ""
        Dim cnt As Integer = 0
        ' cont is the node count of the current net: −1 before any header, 0 right after one, and
        ' it grows by one per node, including nodes on continuation lines.
        Dim cont As Integer = -1

        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue Do

            tl = Trim(WTF.TrimIt(tl, ","))
            cnt = WTF.SplitString(tl, " ")
            If UCase(Trim(WTF.Aray(0))) = "$END" Then Exit Do

            If WTF.RightStr(WTF.Aray(0), 1) = ";" Then
                ' A new header closes the previous net: zero nodes makes it an empty net, which is
                ' added unless DDEN is set.
                If cont = 0 Then
                    If DBA.DDEN = False Then DBA.AddEmptyNet(Net, FirstLineLn, LastNetText, Err)
                End If

                ' Exactly one node is reported as informational only, at the net's first line; two
                ' or more nodes need nothing.
                If cont = 1 Then DBA.AddToET("SNN", FirstLineLn, True, "N", LastNetText, "", Err, "I")
                Net = WTF.TrimIt(WTF.Aray(0), ";")
                LastNetText = tl
                FirstLineLn = LineNo
                cont = 0
                cnt = WTF.RedimDown(WTF.Aray, 1)
            End If

            ' The header token is cut from WTF.Aray by RedimDown above, so header lines and
            ' continuation lines both reach this loop.
            For i As Integer = 0 To UBound(WTF.Aray) - 1
                ' A node without "." is reported but still passed to AddNet with whatever parts
                ' the split produced.
                If WTF.GetSplitVals(WTF.Aray(i), tk, Pin, ".") = False Then DBA.AddToET("NODEMM", LineNo, True, "N", tl, ".", Err, "E")
                DBA.AddNet(Net, tk, Pin, LineNo, FirstLineLn, tl, LastNetText, FirstNetLine, Err)
                cont = cont + 1
            Next
        Loop
        ' The last net has no following header, so the same zero- and one-node checks run once
        ' more after the loop.
        If cont = 0 Then
            If DBA.DDEN = False Then DBA.AddEmptyNet(Net, FirstLineLn, LastNetText, Err)
        End If
        If cont = 1 Then DBA.AddToET("SNN", FirstLineLn, True, "N", LastNetText, "", Err, "I")
        NetErrors &= Err
        Return WTF.ToBool(Err)
    End Function

End Class
