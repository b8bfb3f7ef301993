''' <summary>
''' Reads and writes a plain-text wire list: component lines (reference, quoted part, quoted
''' package), then blocks that each start with a Net line holding a quoted name and list
''' component.pin entries. SetDB and SetWTF must be called first, because every other method uses
''' the DBArrays and helper objects they store. Saving writes the components and then the nets
''' through one StreamWriter with a shared line counter, and passes the collected error text to
''' DBA.SaveEnd. Loading first scans the whole file with GetFileType to check its layout and
''' punctuation. It then reads components until the first Net line, hands that line to ReadNets
''' through a shared variable, and finishes with DBA.LoadEnd.
''' </summary>
Public Class DesignSparkF
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' GetFileType resets this value and passes it through DBA.NeedsPunctuation for each line; if
    ''' it is still non-empty after the scan, LoadWireList reports IFFN and reads nothing.
    ''' </summary>
    Private needs As String = Chr(34) & "."

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean

        DBA = DBX

    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean

        WTF = WTFX

    End Function
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)

        Dim tl As String = ""
        Dim obr As IO.StreamReader
        Dim obw As IO.StreamWriter
        Dim LineNo As Integer = 1
        Dim pok As Boolean = False
        Dim nok As Boolean = False

        obw = New IO.StreamWriter(filn)

        ' DSO chooses the sorted or unsorted arrays. WriteComponents also checks it to decide
        ' where part and package names come from.
        If DBA.DSO Then
            pok = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
            nok = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            pok = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
            nok = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If


        ' The writer is closed before SaveEnd runs, so everything written is flushed first.
        obw.Close()
        obw.Dispose()

        DBA.SaveEnd(pok, PartHdr, PartErrors, True, "", "", nok, NetHdr, NetErrors, WireListFile, filn, True)

    End Sub
    Private Function WriteNets(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean

        Dim tl As String = ""
        Dim Lastnet As String = ""
        Dim Errs As String = ""
        Dim pin As String = ""
        Dim lok As Boolean = False
        Dim Cnt As Integer

        ' The loop stops at UBound - 1, so the element at the upper bound is never written.
        For Cnt = 0 To UBound(ARAN) - 1
            pin = DBA.GetPin(Cnt, ARAN)

            ' A header is written only when the net name changes, so entries of one net must be
            ' next to each other in the array.
            If ARAN(Cnt).Net <> Lastnet Then
                lok = False
                ' When DDEN is set, an empty net is skipped entirely; Lastnet is not updated, so
                ' the next entry with the same name is tested again. Otherwise an EN notice is
                ' logged and lok turns off value checks for that net.
                If DBA.IsEmptyNet(ARAN(Cnt).Component, pin, Cnt, ARAN) Then
                    If DBA.DDEN Then
                        Continue For
                    Else
                        ' LineNo + 1 points at the header, which is written after the blank
                        ' separator line.
                        DBA.AddToET("EN", LineNo + 1, True, "N", tl, ARAN(Cnt).Net, Errs, "I")
                        lok = True
                    End If
                End If
                ' Each block is a blank line, then a header such as Net "GND", then pin lines such
                ' as U1.7.
                tl = ""
                WTF.WriteLine(obw, LineNo, tl)
                Lastnet = ARAN(Cnt).Net
                tl = "Net " & Chr(34) & ARAN(Cnt).Net & Chr(34)
                WTF.WriteLine(obw, LineNo, tl)
            End If

            tl = ARAN(Cnt).Component & "." & pin
            If lok = False Then
                DBA.ChkOutVal("C", ARAN(Cnt).Component, LineNo, True, "N", tl, Errs)
                DBA.ChkOutVal("PIN", pin, LineNo, True, "N", tl, Errs)
            End If

            ' A line that is only the dot, as when component and pin are both empty, is not
            ' written.
            If tl = "." Then
            Else
                WTF.WriteLine(obw, LineNo, tl)
            End If
        Next
        ' A final blank line closes the last block.
        tl = ""
        WTF.WriteLine(obw, LineNo, tl)
        NetErrors &= Errs

        Return WTF.ToBool(Errs)

    End Function
    Private Function WriteComponents(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean

        Dim tl As String = ""
        Dim Errs As String = ""
        Dim part As String = ""
        Dim pkg As String = ""
        Dim cnt As Integer

        For cnt = 0 To UBound(ARAP) - 1
            ' With DSO, part and package come straight from the part record; otherwise the
            ' cross-reference lookup uses XRefID, Value and CompType, and XPart and XPkg are read
            ' afterwards.
            If DBA.DSO Then
                DBA.XPart = ARAP(cnt).Part
                DBA.XPkg = ARAP(cnt).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(cnt).XRefID, ARAP(cnt).Value, ARAP(cnt).CompType)
            End If

            ' Empty names fall back to the DesignSpark defaults. The checks below receive both the
            ' raw and the chosen value.
            If DBA.XPart = "" Then part = DBA.GetDefault("DesignSpark", "Part") Else part = DBA.XPart
            If DBA.XPkg = "" Then pkg = DBA.GetDefault("DesignSpark", "Pkg") Else pkg = DBA.XPkg

            ' Gives a line such as R1 "RES" "0805".
            tl = ARAP(cnt).Component & " "
            tl &= Chr(34) & part & Chr(34) & " "
            tl &= Chr(34) & pkg & Chr(34)

            DBA.ChkOutVal("C", ARAP(cnt).Component, LineNo, True, "C", tl, Errs)

            DBA.ChkOutVal("PRT", DBA.XPart, part, LineNo, True, "C", tl, Errs)

            DBA.ChkOutVal("PKG", DBA.XPkg, pkg, LineNo, True, "C", tl, Errs)

            WTF.WriteLine(obw, LineNo, tl)
        Next
        PartErrors &= Errs
        Return WTF.ToBool(Errs)

    End Function

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)

        Dim tl As String
        Dim hok As Boolean
        Dim BegPnets As Integer
        Dim EndPnets As Integer
        Dim EndErr As Integer
        Dim ibr As IO.StreamReader
        Dim PartsOK As Boolean
        Dim hdr, pname, ename As String
        Dim netsok, dso As Boolean

        ' A missing file returns without calling LoadEnd.
        If IO.File.Exists(filn) = False Then
            Exit Sub
        End If

        hok = False
        hdr = ""
        BegPnets = 0
        EndPnets = 0
        EndErr = 0
        PartsOK = False
        netsok = False


        ' GetFileType opens its own reader, so ibr is still at the start of the file afterwards.
        ibr = New IO.StreamReader(filn)
        ' EndErr returns as the last line scanned, or as the first line with bad punctuation.
        tl = GetFileType(filn, EndErr)

        ' Reading needs the Standard type and an empty needs value. IFFN is reported at the line
        ' GetFileType left in EndErr.
        If tl = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", EndErr, True, "F", hdr, needs, HeaderErrors, "C")
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", EndErr, True, "F", hdr, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' The counter is reset so ReadComponents numbers lines from the start.
                EndErr = 0
                ' ReadComponents leaves the first Net line in hdr, and ReadNets handles that line
                ' before it reads any more.
                PartsOK = ReadComponents(ibr, PartErrors, EndErr, hdr)
                netsok = ReadNets(ibr, NetErrors, EndErr, hdr)
            End If
        End If
        ibr.Close()
        ibr.Dispose()

        ' LoadEnd always runs after the file opens; a rejected file gives False for PartsOK and
        ' netsok.
        DBA.LoadEnd(True, "", "", PartsOK, PartHdr, PartErrors, True, "", "", netsok, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)

    End Sub
    ''' <summary>
    ''' The file is typed Standard only if four kinds of line appear: before any NET line, a
    ''' three-token line with four quotes; a NET line; after it, a two-token line with two quotes;
    ''' and after it, a one-token line with a dot.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String

        Dim tl As String = ""
        Dim udtl As String = ""
        Dim piok As Boolean = False
        Dim niok As Boolean = False
        Dim liok As Boolean = False
        Dim siok As Boolean = False
        Dim tot As Integer = 0
        Dim pb As Integer = 0
        Dim pe As String = ""
        Dim ibr As IO.StreamReader

        needs = Chr(34) & "."
        ibr = New IO.StreamReader(filn)
        Do Until ibr.Peek = -1
            ' Upper-casing lets Net, net and NET all match.
            udtl = UCase(WTF.ReadLine(ibr, ln, False, False))
            If udtl = "" Then
            Else
                tot = WTF.SplitString(udtl, " ")
                If piok = False Then
                    If tot = 3 And niok = False Then
                        ' Splitting on the quote gives one more piece than there are quotes. For
                        ' example, R1 "RES" "0805" has 3 tokens and 4 quotes.
                        If udtl.Split(WTF.Quote).Length - 1 = 4 Then niok = True
                    End If
                End If

                If WTF.Aray(0) = "NET" Then piok = True
                If piok And tot = 2 And udtl.Split(WTF.Quote).Length - 1 = 2 Then siok = True
                If piok And tot = 1 And InStr(udtl, ".") > 0 Then liok = True
                ' Only the first line with punctuation is kept. Its error text is saved in pe and
                ' written back after the loop.
                If pb = 0 And DBA.HasPuncuation(udtl, "({['=,:;#*|!^") Then
                    pb = ln
                    pe = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(udtl, needs)

            End If
        Loop

        If niok And piok And siok And liok Then tl = "Standard"
        ' ln is replaced by the first punctuation line, so the error is reported there rather than
        ' at end of file.
        If pb <> 0 Then
            ln = pb
            DBA.PunctuationErr = pe
        End If

        ibr.Close()
        ibr.Dispose()

        Return tl

    End Function
    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean

        Dim netname As String = ""
        Dim nB As Boolean = False
        Dim Cnt As Integer = -1
        Dim pn As String = ""
        Dim cpe As String = ""
        Dim Errs As String = ""
        Dim tot As String
        Dim PinTot As Integer
        Dim fname As String = ""
        Dim fline As Integer = 0
        Dim ptot As Integer = 0
        Dim FirstTime As Boolean = True
        Dim TLx As String = ""
        ' empty becomes False at each header and True after a pin line. A new header, or the end
        ' of the file, while it is still False means the previous net had no pins.
        Dim empty As Boolean = True
        Dim etot As Integer = 0
        Dim com As String = ""

        Do Until obr.Peek = -1
            If FirstTime Then
                FirstTime = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
                If tl = "" Then Continue Do
            End If

            If WTF.LeftStr(UCase(tl), 4) = "NET " Then
                If empty = False Then DBA.AddEmptyNet(netname, fline, fname, Errs)
                empty = False
                WTF.GetSplitVals(tl, tot, netname, " ")
                ' Exactly two quotes are required, as in Net "VCC"; any other count logs NETBM.
                PinTot = netname.Split(WTF.Quote).Length - 1
                If PinTot <> 2 Then
                    If PinTot <> 2 Then DBA.AddToET("NETBM", LineNo, True, "N", tl, Chr(34), Errs, "E")
                End If
                ' ptot = 1 means the previous net had a single pin; SNN is logged at that net's
                ' header.
                If ptot = 1 Then DBA.AddToET("SNN", fline, True, "N", fname, "", Errs, "I")
                netname = WTF.TrimIt(netname, Chr(34))
                ' The header text and line are kept for messages about this net raised later.
                fname = tl
                fline = LineNo
                ptot = 0

            Else
                ' A quote in a pin line suggests a component line in the net section, so BLFMM is
                ' logged and the line is skipped.
                Cnt = InStr(tl, Chr(34))
                If Cnt > 0 Then
                    DBA.AddToET("BLFMM", LineNo, True, "N", tl, "Net", Errs, "C")
                Else

                    ' A False result from the split on the dot logs CMM, but the line is still
                    ' stored.
                    If WTF.GetSplitVals(tl, pn, com, ".") = False Then
                        DBA.AddToET("CMM", LineNo, True, "N", tl, ".", Errs, "E")
                    End If

                    ' Pin lines that appear before any header are dropped.
                    If netname = "" And empty Then
                    Else
                        DBA.AddNet(netname, pn, com, LineNo, fline, tl, fname, True, Errs)
                        ptot = ptot + 1
                    End If

                    empty = True
                End If
            End If
        Loop

        ' The same single-pin and empty-net checks run for the last net, which has no header after
        ' it.
        If ptot = 1 Then DBA.AddToET("SNN", fline, True, "N", fname, "", Errs, "I")
        If empty = False Then DBA.AddEmptyNet(netname, fline, fname, Errs)

        NetErrors &= Errs

        Return WTF.ToBool(Errs)

    End Function
    ''' <summary>
    ''' Blank lines and lines starting with * are skipped. Each other line must be a reference
    ''' followed by two quoted fields, until the first NET line.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As IO.StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean

        Dim com As String = ""
        Dim Errs As String = ""
        Dim part As String = ""
        Dim pkg As String = ""
        Dim cnt As Integer = 0
        Dim ptot As Integer = 0

        Do Until obr.Peek = -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then
            ElseIf WTF.LeftStr(tl, 1) = "*" Then
            Else
                ptot = WTF.SplitString(tl, " ", False, False, WTF.Aray)
                ' The jump skips the EOFE report and leaves the Net line in tl for ReadNets.
                If UCase(WTF.Aray(0)) = "NET" Then
                    GoTo NetFound
                Else
                    If ptot <> 3 Then
                        DBA.AddToET("PCE", LineNo, True, "C", tl, "", Errs, "E")
                        ' Resizing to three slots keeps the three field reads below in range after
                        ' a PCE error.
                        ptot = WTF.RedimIt(WTF.Aray, 3)
                    End If
                    com = WTF.Aray(0)
                    part = WTF.Aray(1)
                    pkg = WTF.Aray(2)

                    ' Each quoted field needs exactly two quotes; otherwise PRTBM or PKGBM is
                    ' logged, and the quotes are then trimmed.
                    cnt = part.Split(WTF.Quote).Length - 1
                    If cnt <> 2 Then DBA.AddToET("PRTBM", LineNo, True, "C", tl, Chr(34), Errs, "E")
                    part = WTF.TrimIt(part, Chr(34))

                    cnt = pkg.Split(WTF.Quote).Length - 1
                    If cnt <> 2 Then DBA.AddToET("PKGBM", LineNo, True, "C", tl, Chr(34), Errs, "E")
                    pkg = WTF.TrimIt(pkg, Chr(34))

                    DBA.AddComponent(com, True, part, True, pkg, False, "", False, "", LineNo, tl, True, Errs)

                End If
            End If
        Loop

        ' The end of the file was reached with no NET line.
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", Errs, "C")

NetFound:
        PartErrors &= Errs

        Return WTF.ToBool(Errs)

    End Function

End Class
