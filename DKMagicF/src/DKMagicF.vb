' Writes and reads a wire list: text in which each net is a name followed by bracketed
' component-pin pairs, such as N1[U1-3,R2-1]. SetDB and SetWTF must be called first, because every
' other method uses the DBA and WTF objects they store. SaveWireList walks the net array and
' writes one bracketed line per net, wrapping long nets onto extra lines. LoadWireList first scans
' the file with GetFileType to check its shape and punctuation, then passes a reader to ReadNets,
' which splits each line into nets and pins. Errors are gathered as text and handed to DBA.SaveEnd
' or DBA.LoadEnd.
Imports System.IO
Public Class DKMagicF
    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Punctuation marks a wire list must contain. GetFileType narrows it line by line through
    ''' DBA.NeedsPunctuation, and LoadWireList treats anything left over as missing punctuation. It
    ''' is reset before each scan because the field keeps its value between loads.
    ''' </summary>
    Dim needs As String = "[]-,"
    ''' <summary>
    ''' Stores the object that holds the net arrays and the error reporting; it must be set before
    ''' saving or loading.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, _
                          ByRef NetErrors As String, ByRef WireListFile As String, _
                          ByRef ProjectName As String)

        Dim netnest As String = ""
        Dim netString As String = ""
        Dim NetErr As String = ""
        Dim ncmw As Integer = 0 'Net Component Counter
        Dim pin As String = ""
        Dim DoNetHeader As Boolean = True
        Dim fat As Boolean = False
        Dim ln As Integer = 1
        Dim wasEmpty As Boolean = False
        Dim Nets() As DBArrays.DBArrays.Net
        ' DSO chooses whether the sorted or the unsorted net list is written.
        If DBA.DSO Then
            Nets = DBA.SortedNets
        Else
            Nets = DBA.Nets
        End If
        Dim m As Integer
        '_________________________________________________________on save
        Dim objWriter As New StreamWriter(filn)
        'foreach line
        'increate counter while altered nets = new net
        For m = 0 To UBound(Nets) - 1 'lets save!
            pin = DBA.GetPin(m, Nets)
            'used
            If Nets(m).Net <> netnest Then
                If DoNetHeader Then
                    DoNetHeader = False
                Else
                    ' The trailing comma from the last pair is dropped before the bracket closes,
                    ' so N1[A-1,B-2, becomes N1[A-1,B-2].
                    If WTF.RightStr(netString, 1) = "," Then
                        netString = WTF.LeftStr(netString, Len(netString) - 1)
                    End If
                    If netString <> "" Then
                        netString = netString & "]"
                        If netString <> "" Then
                            'send the line
                            WTF.WriteLine(objWriter, ln, netString)
                        End If
                    End If
                End If
                netnest = Nets(m).Net
                wasEmpty = False
                ' Empty nets are dropped when DDEN is set. Otherwise they are reported as EN and
                ' written as name[ with no pairs, which closes as name[] when the next net starts
                ' or at the end.
                If DBA.IsEmptyNet(Nets(m).Component, pin, m, Nets) Then
                    If DBA.DDEN Then
                        netString = ""
                        Continue For
                    End If
                    wasEmpty = True
                    DBA.AddToET("EN", ln, True, "N", netString, netnest, NetErr, "I")
                    netString = netnest & "["
                    Continue For
                End If
                netString = netnest & "["
                ncmw = 0
            End If

            ' Each entry adds one component-pin pair, and its component and pin are then checked
            ' for output.
            netString = netString & Nets(m).Component & "-" & pin & ","
            DBA.ChkOutVal("C", Nets(m).Component, ln, True, "N", netString, NetErr)
            DBA.ChkOutVal("PIN", pin, ln, True, "N", netString, NetErr)

            ncmw = ncmw + 1

            ' After six pairs, if the next entry is in the same net, the line is written as it
            ' stands, comma included, and the net continues on a line starting with eight spaces.
            ' An eight-pair net therefore gives N1[A-1,...,F-6, and then a second line ending in
            ' G-7,H-8].
            If ncmw = 6 Then
                If Nets(m + 1).Net = netnest Then
                    WTF.WriteLine(objWriter, ln, netString)
                    netString = "        "
                    ncmw = 0
                End If
            End If

        Next
        ' Closes the last net, which no later name change would flush.
        If WTF.RightStr(netString, 1) = "," Then
            netString = WTF.LeftStr(netString, Len(netString) - 1)
        End If
        If netString <> "" Then
            netString = netString & "]"
            WTF.WriteLine(objWriter, ln, netString)
        End If

        objWriter.Close()
        objWriter.Dispose()
        NetErrors = NetErrors & NetErr

        ' Any collected error text makes fat true for SaveEnd.
        fat = WTF.ToBool(NetErr)
        DBA.SaveEnd(True, "", "", True, "", "", fat, NetHdr, NetErrors, WireListFile, filn, True)

    End Sub

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, _
                          ByRef HeaderErrors As String, ByRef NetHdr As String, _
                          ByRef NetErrors As String, ByRef WireListFile As String, _
                          ByRef ProjectName As String)
        ' A missing file returns at once, and LoadEnd is not called.
        If File.Exists(filn) = False Then Exit Sub
        Dim fat As Boolean = False
        Dim GF As String = ""
        Dim LineNo As Integer = 0
        Dim FatalErr As Boolean = False
        Dim objReader As New StreamReader(filn)
        Dim FileType As String


        needs = "[]-,"
        ' GetFileType reads the file through its own reader and advances LineNo. The file is
        ' accepted only if the type is Standard and every required mark in needs was seen.
        FileType = GetFileType(filn, LineNo)
        If FileType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", LineNo, True, "F", GF, needs, HeaderErrors, "C")
            End If
        Else
            ' Disallowed punctuation found by the scan is reported at the line number GetFileType
            ' left in LineNo.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", GF, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' LineNo restarts at zero because the scan moved it. ReadNets reads from
                ' objReader, which is still at the start of the file.
                LineNo = 0
                FatalErr = ReadNets(objReader, NetErrors, LineNo, GF)
            End If
        End If
        objReader.Close()
        objReader.Dispose()

        'Header Info
        DBA.LoadEnd(True, "", "", True, "", "", True, "", "", FatalErr, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)

    End Sub
    ''' <summary>
    ''' Scans every line in upper case and returns Standard if any line has a [ and exactly one more
    ''' hyphen than commas; for example, N1[A-1,B-2] has two hyphens and one comma. Otherwise it
    ''' returns an empty string.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim finstr As String = ""
        Dim gs As String = ""
        Dim fcnt As Boolean = False
        Dim xl As Integer = 0
        Dim erms As String = ""
        Dim obr As New StreamReader(filn)

        While obr.Peek() <> -1
            'read text
            gs = UCase(WTF.ReadLine(obr, ln, False, False))
            'check return
            If InStr(gs, "[") > 0 _
            And gs.Split(WTF.Hyphen).Length - 1 = gs.Split(WTF.Comma).Length - 1 + 1 Then
                fcnt = True
            End If

            ' Only the first line with a disallowed mark is kept: its number goes in xl and its
            ' message in erms. After the loop these are put back into ln and PunctuationErr, so
            ' the caller sees that first line.
            If xl = 0 And DBA.HasPuncuation(gs, "({""'=:;#*|!^") Then
                xl = ln
                erms = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(gs, needs)
        End While
        If fcnt Then finstr = "Standard"
        If xl <> 0 Then
            ln = xl
            DBA.PunctuationErr = erms
        End If

        obr.Close()
        obr.Dispose()
        Return finstr

    End Function
    ''' <summary>
    ''' Parses net lines into DBA and returns true when any error text was collected. A line ending
    ''' in a comma continues the same net on the next line, and nd carries that from one line to the
    ''' next.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, _
                              ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim ph2 As String = ""
        Dim ts As String = ""
        Dim pn As Integer
        Dim nn As Integer = 0
        Dim netnest As String = ""
        Dim NetErr As String = ""
        Dim ncmw As Integer = 0 'Net Component Counter
        Dim snnln As Integer = 0
        Dim snnnet As String = ""
        Dim NetName As String = ""
        Dim adne As Boolean = False
        Dim netnest2 As String = ""
        Dim nd As Boolean = False
        Dim didsnn As Integer = 0
        Dim SNNnc As Boolean = False

        While obr.Peek() <> -1

            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While

            'CHECK FOR COMMA
            If WTF.RightStr(tl, 1) = "," Then
                SNNnc = True
                tl = Trim(WTF.LeftStr(tl, Len(tl) - 1))
            Else
                SNNnc = False
            End If

            ' A continuation line holds only pairs. Unless it also ends with a comma, it must
            ' close the net with ].
            If nd Then ' check

                If SNNnc = False Then
                    If WTF.RightStr(tl, 1) <> "]" Then
                        DBA.AddToET("NODEBM", LineNo, True, "N", tl, "]", NetErr, "E")
                    End If
                    tl = WTF.TrimIt(tl, "]")

                End If

                netnest2 = Trim(tl)

            Else
                ' A new net line must look like name[pairs]. It is split at [ into the net name
                ' and the pair list.
                If WTF.RightStr(tl, 1) <> "]" And SNNnc = False Then
                    DBA.AddToET("NODEBM", LineNo, True, "N", tl, "]", NetErr, "E")
                End If
                tl = WTF.TrimIt(tl, "]")
                If Not WTF.GetSplitVals(tl, netnest, netnest2, "[") Then
                    DBA.AddToET("NODEBM", LineNo, True, "N", tl, "[", NetErr, "E")
                Else
                    ' didsnn counts the pairs added since the last net header. A count of exactly
                    ' one means the previous net had a single component, which is reported as SNN
                    ' using that net's saved line number and text.
                    If didsnn = 1 Then
                        DBA.AddToET("SNN", snnln, True, "N", snnnet, "", NetErr, "I")
                    End If
                    didsnn = 0
                    ' adne marks only the first pair of a new net for AddNet.
                    adne = True
                    snnnet = tl
                    snnln = LineNo
                End If
                ' A net written as name[] is registered as empty and skips the pair loop, but it
                ' still passes through Pass so that nd is updated.
                If netnest2 = "" Then
                    DBA.AddEmptyNet(netnest, LineNo, tl, NetErr)
                    GoTo Pass
                End If
            End If
            'add nets to arrays
            nn = WTF.SplitString(netnest2, ",")
            For pn = 0 To nn - 1
                If Not WTF.GetSplitVals(WTF.Aray(pn), ph2, ts, "-") Then
                    DBA.AddToET("CMM", LineNo, True, "N", tl, "-", NetErr, "E")
                End If
                DBA.AddNet(netnest, ph2, ts, LineNo, snnln, WTF.Aray(pn), snnnet, adne, NetErr)
                adne = False
                didsnn = didsnn + 1
            Next pn
Pass:
            nd = SNNnc
        End While

        ' Runs the same single-component check for the final net, since no later header triggers
        ' it.
        If didsnn = 1 Then
            DBA.AddToET("SNN", snnln, True, "N", snnnet, "", NetErr, "I")
        End If

        NetErrors = NetErrors & NetErr
        Return WTF.ToBool(NetErr)

    End Function

End Class
