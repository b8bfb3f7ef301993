' Writes and reads a net list in a plain text layout: a line holding only a net name, followed by
' one line per connection in the form component (part)-pin, with a comma on each member except the
' net's last. Both directions use the DBArrays and WTFunctions objects passed in through SetDB and
' SetWTF, so those must be set before saving or loading. Loading first scans the whole file with
' GetFileType to check its layout and punctuation. It then reads the file again through ReadNets,
' which feeds nets and components into DBA. Error text from either direction is appended to the
' caller's strings and passed to DBA's SaveEnd or LoadEnd.
Imports System.Text
Imports System.IO
Public Class AlgorexF

    '############################################ ALGOREX NET FILE ################
    'This program Saves and Loads a standard CAD Net list in Algorex ASCII format
    '##############################################################################
    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Punctuation marks not yet found in the file. GetFileType resets this to all four marks and
    ''' narrows it through DBA.NeedsPunctuation, and LoadWireList rejects the file if any mark
    ''' remains.
    ''' </summary>
    Dim needs As String = "()-,"

    Public Sub New()

    End Sub

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function


    'This function saves a standard CAD Net list to an Algorex ASCII FILE
    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)

        Dim i, j As Integer
        Dim cp As String

        Dim Nts() As DBArrays.DBArrays.Net
        Dim pin As String = ""
        Dim rform As String = ""
        Dim np As String = ""
        Dim rn As String = ""

        Dim lc As Integer = 0
        Dim l, s, tl As String
        Dim pn As String = ""
        Dim cn As String = ""
        Dim Erepl As Boolean
        Dim ld As Integer = 1
        Dim obw As StreamWriter

        ' DSO chooses whether nets are written in DBA's sorted order or in stored order.
        If DBA.DSO Then
            Nts = DBA.SortedNets
        Else
            Nts = DBA.Nets
        End If
        obw = New StreamWriter(filn)
        Try
        l = ""
        s = ""
        tl = ""
        lc = 0
        rn = ""
        cp = ""
        pn = ""
        Erepl = False

        ' Stops one short of the upper bound because each pass also reads Nts(j + 1) to decide on
        ' the trailing comma.
        For j = 0 To UBound(Nts) - 1
            pin = DBA.GetPin(j, Nts)
            ' A change of net name starts a new net block, and rn remembers the current net so its
            ' name is written only once.
            If rn <> Nts(j).Net Then
                rn = Nts(j).Net
                np = Nts(j).Net
                ' Nets that DBA judges empty are dropped when DDEN is set. Otherwise an EN entry
                ' is logged in tl, and the jump to skip writes only the net name line, with no
                ' component line for this entry.
                If DBA.IsEmptyNet(Nts(j).Component, pin, j, Nts) Then
                    If DBA.DDEN Then
                        Continue For
                    Else
                        DBA.AddToET("EN", ld, True, "N", np, Nts(j).Net, tl, "I")
                    End If
                    GoTo skip
                Else
                    WTF.WriteLine(obw, ld, np)
                End If
            End If
            cn = Nts(j).Component
            lc = DBA.ComponentIndex(cn, DBA.Parts)
            ' The next line reads DBA.XPart straight after this call, so the call must stay before
            ' it.
            DBA.GetXrefFromEDWin(DBA.Parts(lc).XRefID, DBA.Parts(lc).Value, DBA.Parts(lc).CompType) 'do not remove
            If DBA.XPart = "" Then pn = DBA.GetDefault("Algorex", "Part") Else pn = DBA.XPart
            ' Example: component U1, part 7400 and pin 3 give U1 (7400)-3, and the comma is added
            ' only when the next entry is in the same net.
            np = Nts(j).Component + " (" + pn + ")-" + pin
            If Nts(j).Net = Nts(j + 1).Net Then np = np + ","
            ' Each field is checked for output problems, and any findings are collected in tl as
            ' this save's error text.
            DBA.ChkOutVal("C", Nts(j).Component, ld, True, "N", np, tl)
            DBA.ChkOutVal("PRT", DBA.XPart, pn, ld, True, "N", np, tl)
            DBA.ChkOutVal("PIN", pin, ld, True, "N", np, tl)

skip:
            If np <> "" Then WTF.WriteLine(obw, ld, np)
            np = ""
        Next j
        Finally
        obw.Close()
        obw.Dispose()
        End Try
        NetErrors = NetErrors & tl
        ' Any text in tl marks the save as having errors for SaveEnd.
        Erepl = WTF.ToBool(tl)
        DBA.SaveEnd(True, "", "", True, "", "", Erepl, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    'This function opens and loads a CAD net list in standard format from a Netlist-File
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)

        Dim sf As Boolean
        Dim i As Integer = 0
        Dim ft, l, s As String

        l = ""
        i = 0
        sf = False

        ' A missing file ends the load at once, with no error entry and no call to LoadEnd.
        If System.IO.File.Exists(filn) = False Then
            GoTo EndLoadWirelist
        End If

        ' STF is opened before GetFileType scans the file through its own reader, so STF still
        ' starts at the first line when ReadNets uses it.
        Dim STF As StreamReader = New StreamReader(filn)

        ft = GetFileType(filn, i) ' check if the file has the standard layout and validate it
        ' The file is rejected when it lacks either line shape or any of the four required marks,
        ' and the second entry names the missing marks.
        If ft = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", i, True, "F", l, needs, HeaderErrors, "C")
        Else
            ' GetFileType sets PunctuationErr for the first line holding a forbidden mark, and i
            ' then carries that line's number.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", i, True, "F", l, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' Runs once, and i doubles as the line counter that ReadNets advances.
                For i = 0 To 0
                    If STF.Peek() <> -1 Then sf = ReadNets(STF, NetErrors, i, l)
                Next i
            End If
        End If

        STF.Close()
        STF.Dispose()

        DBA.LoadEnd(True, "", "", True, "", "", True, "", "", sf, NetHdr, NetErrors, True, "", "", 0, "()", 0, "", WireListFile, filn, True)
EndLoadWirelist:
    End Sub

    'This function identifies what type of CAD Netlist is being loaded
    'Completed
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String

        Dim Etype, s, frm, irr As String
        Dim ErrorLn As Integer = 0
        Dim f1, f2 As Boolean
        f1 = False
        f2 = False
        Dim sp As Integer = 0
        ln = 0
        irr = ""
        ' Reset here because the field keeps its value between loads.
        needs = "()-,"
        Dim obr As StreamReader = New StreamReader(filn)
        frm = ""
        Etype = ""
        While obr.Peek() <> -1
            ' Lines are upper-cased, so the shape and punctuation checks ignore case.
            s = UCase(WTF.ReadLine(obr, ln, False, False))
            If s = "" Then

            Else
                sp = WTF.SplitString(s, " ")
                ' f1 marks a one-word line, taken as a net name. f2 marks a two-word line
                ' containing a space, '(' and '-', taken as a connection. The layout counts as
                ' Standard only if both shapes appear somewhere in the file.
                If sp = 1 Then f1 = True
                If sp = 2 And InStr(s, " ") > 0 And InStr(s, "(") > 0 And InStr(s, "-") > 0 Then f2 = True
                ' Only the first line with a forbidden mark is kept, together with DBA's
                ' description of it.
                If ErrorLn = 0 And DBA.HasPuncuation(s, "{[" + Chr(34) + "':;#*|!^") Then
                    ErrorLn = ln
                    irr = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(s, needs)
            End If
        End While

        If f1 And f2 Then
            Etype = "Standard"
        End If

        ' Without a punctuation error, ln ends as the count of lines read; with one, it becomes
        ' that line's number.
        If ErrorLn <> 0 Then
            ln = ErrorLn
            DBA.PunctuationErr = irr
        End If

        obr.Close()
        obr.Dispose()
        Return Etype
    End Function

    'This reads a standard nets table. Data is stored Properly
    'Completed
    Private Function ReadNets(ByVal obr As StreamReader, _
                                ByRef NetErrors As String, _
                                ByRef LineNo As Integer, _
                                ByRef tl As String) As Boolean

        Dim b, le, NetName, crp, lc, ppt As String
        Dim hld, st As String
        Dim k, pn, PinText, sn As String
        Dim Erepl As Boolean
        Erepl = False
        b = "" : le = "" : NetName = ""
        crp = "" : lc = "" : ppt = ""
        hld = "" : st = "" : k = ""
        pn = "" : PinText = "" : sn = ""
        Dim l As Integer = 0
        Dim LineNumber As Integer = 0
        ' hmv stays true while the latest net header has no members yet.
        Dim hmv As Boolean = False
        ' U counts the members of the current net.
        Dim U As Integer = 0

        Do While obr.Peek() <> -1

            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then GoTo GetNextline
            l = WTF.SplitString(tl, " ")

            ' A one-word line starts a new net, so the previous net is closed first. A header with
            ' no members becomes an empty net unless DDEN is set, and a net with exactly one
            ' member gets an SNN entry.
            If l = 1 Then
                If hmv Then
                    If DBA.DDEN Then
                    Else
                        DBA.AddEmptyNet(NetName, LineNumber, hld, b)
                    End If
                End If
                If U = 1 Then DBA.AddToET("SNN", LineNumber, True, "N", hld, "", b, "I")
                ' WTF.Aray holds the words from the SplitString call above.
                NetName = WTF.Aray(0)
                hld = tl
                LineNumber = LineNo
                hmv = True
                U = 0
            Else

                k = WTF.Aray(0)
                ' The second word is split at ')' into part text and pin text. A line such as U1
                ' (7400)-3, is meant to give component U1, part 7400 and pin 3.
                If Not WTF.GetSplitVals(WTF.Aray(1), pn, PinText, ")") Then
                    ' A line without ')' is logged and adds nothing.
                    DBA.AddToET("NETMM", LineNo, True, "N", tl, ")", b, "C")
                Else
                    If Not (WTF.LeftStr(pn, 1) = "(") Then
                        ' A missing '(' is logged, but the line is still used.
                        DBA.AddToET("NETMM", LineNo, True, "N", tl, "(", b, "E")
                    End If
                    crp = WTF.TrimIt(pn, "(")
                    lc = WTF.TrimIt(PinText, ",")
                    lc = WTF.TrimIt(lc, "-")
                    DBA.UpdateComponent(k, True, crp, False, "", False, "", False, "", LineNo, tl, True, b)
                    DBA.AddNet(NetName, k, lc, LineNo, LineNumber, tl, hld, hmv, b)
                    hmv = False
                    U = U + 1
                End If
            End If
GetNextline:
        Loop
        ' After the last line, the final net gets the same closing checks that a new header
        ' triggers.
        If U = 1 Then DBA.AddToET("SNN", LineNumber, True, "N", hld, "", b, "I")
        If hmv Then
            If DBA.DDEN Then
            Else
                DBA.AddEmptyNet(NetName, LineNumber, hld, b)
            End If
        End If
        NetErrors = NetErrors & b
        ' Returns WTF.ToBool of the collected error text b, which has also been appended to
        ' NetErrors.
        Return WTF.ToBool(b)
    End Function

End Class
