' Reads and writes netlist text files in three layouts (Generic, Ratsnest, Wirelist) and a package
' parts list, moving data between those files and the shared DBA database object. The writers take
' parts and nets from DBA, using the sorted arrays when DBA.DSO is set. They build fixed-width
' lines and write them through WTF.WriteLine, which advances a line counter passed ByRef, then
' collect error text and hand it to DBA.SaveEnd. LoadWireList first calls GetFileType, which scans
' the whole file to choose a layout and fill the needs field; a header reader then positions the
' stream and a body reader feeds DBA until DBA.LoadEnd is called. SetDB and SetWTF must run before
' any other member, because the rest use both fields.
Option Explicit On
Imports System.Array
Imports Wt = WTFunctions.Functions
Imports DBA = DBArrays.DBArrays
Imports System.IO
Imports System.Threading.Thread
Imports System.Collections

Imports Microsoft.VisualBasic

Public Class ProCADF

    ''' <summary>
    ''' Shared helper for reading, writing, splitting and padding text. The readers take the tokens
    ''' of the most recent SplitString call from WTF.Aray, so each index into Aray refers to the
    ''' split just above it.
    ''' </summary>
    Private WTF As Wt
    ''' <summary>
    ''' Holds parts, nets, component positions, output options and the current cross-reference
    ''' values XPart, XPkg and XLib. Methods here set those values and then read them back, so they
    ''' stay changed after a call returns.
    ''' </summary>
    Private DBA As DBA
    ''' <summary>
    ''' Punctuation characters that a recognised file must contain. GetFileType resets this field
    ''' and passes it through DBA.NeedsPunctuation for every line. Once a layout matches, the
    ''' characters that layout never uses are removed. LoadWireList rejects the file if anything is
    ''' left.
    ''' </summary>
    Private needs As String = "/,[]():"

    ''' <summary>
    ''' Stores the database object that every reader and writer works on; call it before any of
    ''' them.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBA) As Boolean
        DBA = DBX
    End Function

    ''' <summary>
    ''' Stores the text helper that every reader and writer uses; call it before any of them.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As Wt) As Boolean
        WTF = WTFX
    End Function

    ''' <summary>
    ''' Opens filn for writing, which creates or overwrites it, and chooses the writer from
    ''' DBA.SubOutFileFormat. Generic writes a header, then parts, then pins. Ratsnest writes only
    ''' nets. Wirelist writes a header, then nets. If the format string matches none of the three,
    ''' the file is left empty.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim sh As String = ""
        Dim LineNo As Integer = 1
        Dim ErrorLines As String = ""
        Dim tl As String = ""
        Dim obw As StreamWriter = New StreamWriter(filn)
        Dim NetsOk As String = ""
        Dim PartsOk As Boolean = False
        Dim NetsOKB As Boolean = False
        Dim xerr As String = ""
        ' Starts at 1 and is passed ByRef, so each writer continues numbering where the previous
        ' one stopped. Error entries logged through ChkOutVal and AddToET carry these numbers.
        Dim templineno As Integer = 1
        Select Case DBA.SubOutFileFormat
            Case "Generic"
                WriteGenericHeader(obw, templineno)
                ' For Generic, parts and nets must both come from the same pair of arrays, because
                ' WriteGenericNets matches net rows to parts by component name.
                If DBA.DSO Then
                    PartsOk = WriteGenericParts(obw, templineno, PartErrors, DBA.SortedParts)
                    NetsOKB = WriteGenericNets(obw, templineno, NetErrors, DBA.SortedParts, DBA.SortedNets)
                Else
                    PartsOk = WriteGenericParts(obw, templineno, PartErrors, DBA.Parts)
                    NetsOKB = WriteGenericNets(obw, templineno, NetErrors, DBA.Parts, DBA.Nets)
                End If
            Case "Ratsnest"
                ' Ratsnest and Wirelist have no part section, so the parts flag is set outright.
                PartsOk = True
                If DBA.DSO Then
                    NetsOKB = WriteRatsnestNets(obw, templineno, NetErrors, DBA.SortedNets)
                Else
                    NetsOKB = WriteRatsnestNets(obw, templineno, NetErrors, DBA.Nets)
                End If
            Case "Wirelist"
                WriteWirelistHeader(obw, templineno)
                PartsOk = True
                If DBA.DSO Then
                    NetsOKB = WriteWirelistNets(obw, templineno, NetErrors, DBA.SortedNets)
                Else
                    NetsOKB = WriteWirelistNets(obw, templineno, NetErrors, DBA.Nets)
                End If
        End Select
        ' Closing flushes the buffered text into filn before its name is passed to SaveEnd.
        obw.Close()
        obw.Dispose()
        NetErrors = NetErrors & xerr
        NetsOKB = WTF.ToBool(xerr)
        DBA.SaveEnd(PartsOk, PartHdr, PartErrors, True, "", "", NetsOKB, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Writes one line per net: the padded net name followed by " comp,pin" entries. ARAN must keep
    ''' all rows of a net together, since a new line starts whenever Net differs from the previous
    ''' row. Like the other loops here, it stops at UBound - 1; arrays carry one spare slot at the
    ''' end, as ReadGenericParts does when it grows CompPosition.
    ''' </summary>
    Public Function WriteWirelistNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByVal ARAN() As DBA.Net) As Boolean
        Dim sh As String = ""
        Dim EmptyNetPin As String = ""
        Dim tempnet As String = ""
        Dim xerr As String = ""
        Dim ipinc As Integer = 0
        Dim maxnetlen As Integer = 0
        ' Finds the longest net name and adds 1 so that every pin list starts in the same column.
        ' With nets "GND" and "VCC12" the width is 6, and "GND" becomes "GND   ".
        For i As Integer = 0 To UBound(ARAN) - 1
            If Len(ARAN(i).Net) > maxnetlen Then maxnetlen = Len(ARAN(i).Net)
        Next
        maxnetlen = maxnetlen + 1

        ' ReadWirelistHeader and GetFileType both look for these three words to recognise the
        ' layout.
        sh = "SIGNAL       CELL CONNECTIONS"
        WTF.WriteLine(obw, LineNo, sh)
        sh = ""
        WTF.WriteLine(obw, LineNo, sh)

        For i As Integer = 0 To UBound(ARAN) - 1
            ' The pin is fetched before the grouping test because both the empty-net check and the
            ' pin text need it.
            EmptyNetPin = DBA.GetPin(i, ARAN)

            ' On a change of net, any pending line is flushed and the per-line entry counter is
            ' reset.
            If tempnet <> ARAN(i).Net Then

                If sh <> "" Then
                    WTF.WriteLine(obw, LineNo, sh)
                    ipinc = 0
                End If
                sh = ""
                tempnet = ARAN(i).Net

                ' For a net with no attached component, setting DBA.DDEN drops the row via
                ' Continue For. sh stays "", so nothing is written for that net. Otherwise an "EN"
                ' entry of severity "I" is logged and the net name is still written on its own.
                If DBA.IsEmptyNet(ARAN(i).Component, EmptyNetPin, i, ARAN) Then 'A occurs if Net = GND (/GND without any attached component)
                    If DBA.DDEN Then Continue For 'E213 "Empty Net: {0}. Vanished during processing."
                    DBA.AddToET("EN", LineNo, True, "N", "", tempnet, xerr, "I")
                End If

                sh = WTF.PadRight(tempnet, maxnetlen)
            End If

            ' Only rows with a component add an entry. ChkOutVal receives the line under
            ' construction and xerr, so any complaint about the component or pin text is recorded
            ' against this line.
            If DBA.IsEmptyNet(ARAN(i).Component, EmptyNetPin, i, ARAN) = False Then
                DBA.ChkOutVal("C", ARAN(i).Component, LineNo, True, "N", sh, xerr)
                DBA.ChkOutVal("PIN", EmptyNetPin, LineNo, True, "N", sh, xerr)
                sh = sh & " " & ARAN(i).Component & "," & EmptyNetPin
                ipinc = ipinc + 1
                ' After nine entries, if the next row is on the same net, the line is written and
                ' a continuation line starts with the net name again. A net with 20 pins gives
                ' lines of 9, 9 and 2 entries. ARAN(i + 1) always exists here because of the spare
                ' end slot.
                If ipinc = 9 And ARAN(i + 1).Net = ARAN(i).Net Then
                    WTF.WriteLine(obw, LineNo, sh)
                    sh = WTF.PadRight(tempnet, maxnetlen)
                    ipinc = 0
                End If

            End If

        Next

        ' Flushes the last net's line.
        If sh <> "" Then WTF.WriteLine(obw, LineNo, sh)
        NetErrors = NetErrors & xerr
        ' The accumulated error text is appended to NetErrors, and the result is whatever
        ' WTF.ToBool makes of that text.
        Return WTF.ToBool(xerr)
    End Function

    ''' <summary>
    ''' Same grouping and nine-entry wrapping as WriteWirelistNets. The differences are a title line
    ''' with the source name and a timestamp, net names prefixed with "/", and a width of longest
    ''' name + 2 to make room for the slash. With "VCC12" as the longest name, "/GND" is padded to
    ''' 7.
    ''' </summary>
    Public Function WriteRatsnestNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByVal ARAN() As DBA.Net) As Boolean
        Dim sh As String = ""
        Dim EmptyNetPin As String = ""
        Dim tempnet As String = ""
        Dim xerr As String = ""
        Dim ipinc As Integer = 0
        Dim maxnetlen As Integer = 0
        For i As Integer = 0 To UBound(ARAN) - 1
            If Len(ARAN(i).Net) > maxnetlen Then maxnetlen = Len(ARAN(i).Net)
        Next
        maxnetlen = maxnetlen + 2

        ' The first token "$CON" is what ReadRatsnestHeader matches. Uppercased, "$CON LIST
        ' BEGINS" is what GetFileType uses to detect the layout.
        sh = "$CON list begins ...  Source database: " & Path.GetFileName(DBA.InFilnPath) & "     " & Format(Now, "dd-MMM-yy  HH:mm:ss")
        WTF.WriteLine(obw, LineNo, sh)
        sh = ""

        For i As Integer = 0 To UBound(ARAN) - 1
            EmptyNetPin = DBA.GetPin(i, ARAN)

            If tempnet <> ARAN(i).Net Then

                If sh <> "" Then
                    WTF.WriteLine(obw, LineNo, sh)
                    ipinc = 0
                End If
                sh = ""
                tempnet = ARAN(i).Net

                If DBA.IsEmptyNet(ARAN(i).Component, EmptyNetPin, i, ARAN) Then 'A occurs if Net = GND (/GND without any attached component)
                    If DBA.DDEN Then Continue For 'E213 "Empty Net: {0}. Vanished during processing."
                    DBA.AddToET("EN", LineNo, True, "N", "", tempnet, xerr, "I")
                End If

                ' ReadRatsnestNets checks for and trims this "/", and GetFileType's slash-line
                ' test depends on it.
                sh = WTF.PadRight("/" & tempnet, maxnetlen)
            End If

            If DBA.IsEmptyNet(ARAN(i).Component, EmptyNetPin, i, ARAN) = False Then
                DBA.ChkOutVal("C", ARAN(i).Component, LineNo, True, "N", sh, xerr)
                DBA.ChkOutVal("PIN", EmptyNetPin, LineNo, True, "N", sh, xerr)
                sh = sh & " " & ARAN(i).Component & "," & EmptyNetPin
                ipinc = ipinc + 1
                If ipinc = 9 And ARAN(i + 1).Net = ARAN(i).Net Then
                    WTF.WriteLine(obw, LineNo, sh)
                    sh = WTF.PadRight("/" & tempnet, maxnetlen)
                    ipinc = 0
                End If

            End If


        Next

        If sh <> "" Then WTF.WriteLine(obw, LineNo, sh)
        NetErrors = NetErrors & xerr
        Return WTF.ToBool(xerr)
    End Function

    ''' <summary>
    ''' Writes a fixed banner. The "Output Format:", "Input file:" and "Date:" lines are the ones
    ''' GetFileType requires before it accepts Generic or Wirelist. Two blank lines end the header.
    ''' </summary>
    Public Sub WriteGenericHeader(ByVal obw As StreamWriter, ByRef LineNo As Integer)
        Dim sh As String = ""
        sh = "PROCAP VERSION 7.0                                       * PROCAP  NETLISTER *"
        WTF.WriteLine(obw, LineNo, sh)
        sh = "(c) 1986-2003 Interactive CAD Systems         All rights reserved   01-15-2003"
        WTF.WriteLine(obw, LineNo, sh)
        sh = "Output Format: GENERIC"
        WTF.WriteLine(obw, LineNo, sh)
        sh = "Input file: " & Path.GetFileName(DBA.InFilnPath)
        WTF.WriteLine(obw, LineNo, sh)
        sh = "Date: " & Format(Now, "dd-MM-yy") & "   Time: " & Format(Now, "HH:mm:ss")
        WTF.WriteLine(obw, LineNo, sh)
        sh = ""
        WTF.WriteLine(obw, LineNo, sh)
        WTF.WriteLine(obw, LineNo, sh)
    End Sub

    ''' <summary>
    ''' Same banner as the Generic header except for the format name. It shares the three lines
    ''' GetFileType checks for Wirelist.
    ''' </summary>
    Public Sub WriteWirelistHeader(ByVal obw As StreamWriter, ByRef LineNo As Integer)
        Dim sh As String = ""
        sh = "PROCAP VERSION 7.0                                       * PROCAP  NETLISTER *"
        WTF.WriteLine(obw, LineNo, sh)
        sh = "(c) 1986-2003 Interactive CAD Systems         All rights reserved   01-15-2003"
        WTF.WriteLine(obw, LineNo, sh)
        sh = "Output Format: WIRELIST"
        WTF.WriteLine(obw, LineNo, sh)
        sh = "Input file: " & Path.GetFileName(DBA.InFilnPath)
        WTF.WriteLine(obw, LineNo, sh)
        sh = "Date: " & Format(Now, "dd-MM-yy") & "   Time: " & Format(Now, "HH:mm:ss")
        WTF.WriteLine(obw, LineNo, sh)
        sh = ""
        WTF.WriteLine(obw, LineNo, sh)
        WTF.WriteLine(obw, LineNo, sh)
    End Sub
    ''' <summary>
    ''' Makes two passes over ARAP: a PARTS table with one line per component, then an ATTRIBUTES
    ''' block per component carrying its package. In each pass, library, part and package come from
    ''' the part's own fields when DSO is set, or else from DBA.GetXrefFromEDWin, which fills XPart,
    ''' XPkg and XLib. A blank value falls back to this format's default from DBA.GetDefault.
    ''' </summary>
    Public Function WriteGenericParts(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBA.Part) As Boolean

        Dim sh As String = ""
        Dim xerr As String = ""
        Dim tpart As String = ""
        Dim tpkg As String = ""
        Dim tlib As String = ""
        Dim xa As String = ""
        Dim ya As String = ""
        Dim nline As String = ""
        Dim xn As Double = Nothing
        Dim yn As Double = Nothing
        Dim an As Double = Nothing
        Dim i As Integer = 0
        Dim tempval As String = ""

        sh = "PARTS:"
        WTF.WriteLine(obw, LineNo, sh)
        sh = ""
        WTF.WriteLine(obw, LineNo, sh)
        sh = "     Instance  Ref. Coordinate   Angle   Size     Cellname         Value"
        WTF.WriteLine(obw, LineNo, sh)

        For ic As Integer = 0 To UBound(ARAP) - 1

            ' These assignments overwrite the shared XPart, XPkg and XLib on DBA for each
            ' component.
            If DBA.DSO Then
                DBA.XPart = ARAP(ic).Part
                DBA.XPkg = ARAP(ic).Package
                DBA.XLib = ARAP(ic).Library
            Else
                DBA.GetXrefFromEDWin(ARAP(ic).XRefID, ARAP(ic).Value, ARAP(ic).CompType)
            End If

            If DBA.XPart = "" Then
                tpart = DBA.GetDefault("ProCAD", "Part")
            Else
                tpart = DBA.XPart
            End If

            If DBA.XPkg = "" Then
                tpkg = DBA.GetDefault("ProCAD", "Pkg")
            Else
                tpkg = DBA.XPkg
            End If

            If DBA.XLib = "" Then
                tlib = DBA.GetDefault("ProCAD", "Lib")
            Else
                tlib = DBA.XLib
            End If

            ' The default line uses placeholder coordinates "0,  0", angle 0 and size 1. The
            ' component is padded to 12 columns and "[lib]part" to 21, with the value appended.
            ' ReadGenericParts splits such a line into seven tokens: component, "0,", "0", "0",
            ' "1", "[lib]part" and value.
            sh = "      " & WTF.PadRight(ARAP(ic).Component, 12) & "0,  0            0       1   " & WTF.PadRight("[" & tlib & "]" & tpart, 21) & ARAP(ic).Value

            ' The LIB and PRT checks get both the raw cross-reference value and the resolved text.
            ' They run against the default line even when a positioned line replaces it below.
            DBA.ChkOutVal("C", ARAP(ic).Component, LineNo, True, "C", sh, xerr)
            DBA.ChkOutVal("LIB", DBA.XLib, tlib, LineNo, True, "C", sh, xerr)
            DBA.ChkOutVal("PRT", DBA.XPart, tpart, LineNo, True, "C", sh, xerr)

            ' GetCompPosition returns -1 when the component has no position. A positioned line is
            ' written only when a board datum is set, a position exists and DoConvert is on.
            i = DBA.GetCompPosition(ARAP(ic).Component)
            If DBA.BoardDatum.ID = "" Or i = -1 Or DBA.DoConvert = False Then
                WTF.WriteLine(obw, LineNo, sh)
            Else

                ' In this branch the component is padded to 9 columns instead of 12, and computed
                ' coordinate fields follow it.
                sh = "      " & WTF.PadRight(ARAP(ic).Component, 9)
                With DBA
                    ' And binds tighter than Or, so stored coordinates are copied unchanged only
                    ' for an inch datum with inch output or a millimetre datum with millimetre
                    ' output. Any other inch datum goes through InchToMil; everything else goes
                    ' through MMToMil.
                    If UCase(DBA.BoardDatum.ID) = "I" And UCase(DBA.OutputUnits) = "INCH" Or UCase(DBA.BoardDatum.ID) = "MM" And UCase(DBA.OutputUnits) = "MM" Then
                        xn = DBA.CompPosition(i).x1
                        yn = DBA.CompPosition(i).y1
                    ElseIf UCase(DBA.BoardDatum.ID) = "I" Then
                        xn = WTF.InchToMil(DBA.CompPosition(i).x1)
                        yn = WTF.InchToMil(DBA.CompPosition(i).y1)
                    Else
                        xn = WTF.MMToMil(DBA.CompPosition(i).x1)
                        yn = WTF.MMToMil(DBA.CompPosition(i).y1)
                    End If
                    an = DBA.CompPosition(i).Rot

                End With
                ' x and y are rounded to whole numbers, x gets a trailing comma, and each takes 8
                ' columns; the pair is then padded to 18. With xn = 1250.4 and yn = -300 this
                ' gives "1250,   -300    " plus two spaces. An angle of 90 becomes "90.00" padded
                ' to 10, and size "1" is padded to 4.
                xa = WTF.PadRight(Format(xn, "0") & ",", 8)
                ya = WTF.PadRight(Format(yn, "0"), 8)
                nline = Format(an, "0.00")
                tempval = xa & ya
                tempval = WTF.PadRight(tempval, 18)
                tempval = tempval & WTF.PadRight(nline, 10)
                tempval = tempval & WTF.PadRight("1", 4)
                sh = sh & tempval
                sh = sh & WTF.PadRight("[" & tlib & "]" & tpart, 21) & ARAP(ic).Value
                WTF.WriteLine(obw, LineNo, sh)

            End If
        Next
        ' GetFileType needs "ATTRIBUTES:", "CELL:", "REFERENCES:" and "CELL DATA:" to recognise
        ' Generic, and all of them are written in this section.
        sh = ""
        WTF.WriteLine(obw, LineNo, sh)
        WTF.WriteLine(obw, LineNo, sh)
        sh = "ATTRIBUTES:"
        WTF.WriteLine(obw, LineNo, sh)
        sh = ""
        WTF.WriteLine(obw, LineNo, sh)
        WTF.WriteLine(obw, LineNo, sh)

        ' Resolution is repeated because XPart, XPkg and XLib are single shared values,
        ' overwritten for each component in the first pass.
        For ic As Integer = 0 To UBound(ARAP) - 1

            If DBA.DSO Then
                DBA.XPart = ARAP(ic).Part
                DBA.XPkg = ARAP(ic).Package
                DBA.XLib = ARAP(ic).Library
            Else
                DBA.GetXrefFromEDWin(ARAP(ic).XRefID, ARAP(ic).Value, ARAP(ic).CompType)
            End If

            If DBA.XPart = "" Then
                tpart = DBA.GetDefault("ProCAD", "Part")
            Else
                tpart = DBA.XPart
            End If

            If DBA.XPkg = "" Then
                tpkg = DBA.GetDefault("ProCAD", "Pkg")
            Else
                tpkg = DBA.XPkg
            End If

            If DBA.XLib = "" Then
                tlib = DBA.GetDefault("ProCAD", "Lib")
            Else
                tlib = DBA.XLib
            End If

            ' "CELL:" and the REFERENCES line that follows let ReadGenericParts tie the next
            ' RAT$PKG line to this component.
            sh = "     CELL:" & "[" & tlib & "]" & tpart

            WTF.WriteLine(obw, LineNo, sh)

            sh = "          REFERENCES: " & ARAP(ic).Component
            WTF.WriteLine(obw, LineNo, sh)

            sh = "          CELL DATA:"
            WTF.WriteLine(obw, LineNo, sh)

            ' ReadGenericParts matches the token "RAT$PKG". It splits "[PKG]name" at "]" to
            ' recover the package name.
            sh = "               RAT" & "$PKG" & "   " & "[PKG]" & tpkg
            DBA.ChkOutVal("PKG", DBA.XPkg, tpkg, LineNo, True, "C", sh, xerr)
            WTF.WriteLine(obw, LineNo, sh)

            sh = ""
            WTF.WriteLine(obw, LineNo, sh)
            WTF.WriteLine(obw, LineNo, sh)

        Next
        PartErrors = PartErrors & xerr
        Return WTF.ToBool(xerr)
    End Function

    ''' <summary>
    ''' Writes the PINS section. For each part it scans every net row for that component, so the
    ''' work grows with parts times net rows. Every part block ends with a blank line, even for a
    ''' part with no pins. Net rows whose component is not in ARAP are never written.
    ''' </summary>
    Private Function WriteGenericNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAP() As DBA.Part, ByRef ARAN() As DBA.Net) As Boolean

        Dim sh As String = ""
        Dim xerr As String = ""
        Dim NetsOk As Boolean = True
        Dim cn As String = ""
        Dim pinatt As String = ""
        Dim tpin As String = ""
        Dim tpinname As String = ""

        sh = "PINS:"

        WTF.WriteLine(obw, LineNo, sh)
        sh = "     INSTANCE      PINTYPE  PIN_NAME       SIGNAME"
        WTF.WriteLine(obw, LineNo, sh)
        sh = ""
        WTF.WriteLine(obw, LineNo, sh)

        For i As Integer = 0 To UBound(ARAP) - 1
            For j As Integer = 0 To UBound(ARAN) - 1
                If ARAP(i).Component = ARAN(j).Component Then

                    tpin = DBA.GetPin(j, ARAN)
                    tpinname = DBA.GetPinName(j, ARAN)
                    ' A blank pin name falls back to the pin number, and a blank pin attribute
                    ' falls back to the default "Dir". The direction is then padded to 9 columns.
                    If tpinname = "" Then tpinname = tpin
                    pinatt = DBA.GetPinAttribute(j, ARAN)
                    If pinatt = "" Then
                        cn = DBA.GetDefault("ProCAD", "Dir")
                    Else
                        cn = pinatt
                    End If

                    cn = WTF.PadRight(cn, 9)

                    ' A non-numeric pin only logs "PINNN"; the pin line is still written.
                    If IsNumeric(tpin) = False Then DBA.AddToET("PINNN", LineNo, True, "N", sh, tpin, xerr, "E")
                    ' Fields are the component padded to 6, "(" plus the pin padded to 4, ")", two
                    ' spaces, direction (9), pin name (15) and net. For example: "     U1    (1
                    ' )  IN       A0             NET1".
                    sh = "     " & WTF.PadRight(ARAN(j).Component, 6) & "(" & WTF.PadRight(tpin, 4) & ")  " & cn & WTF.PadRight(tpinname, 15) & ARAN(j).Net

                    DBA.ChkOutVal("DIR", pinatt, cn, LineNo, True, "N", sh, xerr)
                    WTF.WriteLine(obw, LineNo, sh)

                End If
            Next

            sh = ""
            WTF.WriteLine(obw, LineNo, sh)
        Next

        NetErrors = NetErrors & xerr
        Return WTF.ToBool(xerr)
    End Function

    ''' <summary>
    ''' Writes a "$PKG" title line followed by one line per part: the component padded to 9 columns,
    ''' then "[PKG]" and the package. The package comes from the part's Package field when DSO is
    ''' set, else from the cross-reference lookup, with the default used when blank. LoadPartList
    ''' reads this layout back.
    ''' </summary>
    Public Sub SavePartsList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef PartListFile As String, ByRef ProjectName As String)
        Dim sh As String = ""
        Dim tempstr As String = ""
        Dim lastcomp As String = ""
        Dim ARAPR() As DBA.Part
        Dim xerr As String = ""
        Dim ErrFound As Boolean = False
        Dim Processing As StreamWriter = New StreamWriter(filn)
        Dim templineno As Integer = 1

        If DBA.DSO Then
            ARAPR = DBA.SortedParts
        Else
            ARAPR = DBA.Parts
        End If

        ' The first token "$PKG" is what LoadPartList looks for before handing over to ReadParts.
        sh = "$PKG list begins ...  Source database: " & Path.GetFileName(DBA.InPartPath) & "     " & Format(Now, "dd-MMM-yy  HH:mm:ss")
        WTF.WriteLine(Processing, templineno, sh)

        For i As Integer = 0 To UBound(ARAPR) - 1
            If DBA.DSO Then
                DBA.XPkg = ARAPR(i).Package
            Else
                DBA.GetXrefFromEDWin(ARAPR(i).XRefID, ARAPR(i).Value, ARAPR(i).CompType)
            End If

            If DBA.XPkg = "" Then
                tempstr = DBA.GetDefault("ProCAD", "Pkg")
            Else
                tempstr = DBA.XPkg
            End If

            lastcomp = ARAPR(i).Component

            sh = WTF.PadRight(ARAPR(i).Component, 9) & "[PKG]" & tempstr
            DBA.ChkOutVal("C", ARAPR(i).Component, templineno, True, "C", sh, xerr)
            DBA.ChkOutVal("PKG", DBA.XPkg, tempstr, templineno, False, "C", sh, xerr)

            WTF.WriteLine(Processing, templineno, sh)
        Next

        Processing.Close()
        Processing.Dispose()
        PartErrors = PartErrors & xerr
        ErrFound = WTF.ToBool(xerr)
        ' The result derived from xerr goes into the parts-flag argument of SaveEnd; the net
        ' arguments are fixed values.
        DBA.SaveEnd(ErrFound, PartHdr, PartErrors, True, "", "", True, "", "", PartListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Returns at once if filn does not exist, before DBA.Parts is touched. Otherwise it resets
    ''' Parts to one slot and skips lines until one whose first token, uppercased, is "$PKG".
    ''' ReadParts then consumes the rest of the file. tfn stays False when no "$PKG" line is found.
    ''' </summary>
    Public Sub LoadPartList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef PartListFile As String)
        If File.Exists(filn) = False Then Exit Sub
        Dim prts As Boolean = False
        Dim tfn As Boolean = False
        Dim LineNo As Integer = 0
        Dim tl As String = ""
        Dim nets As Boolean = False
        ReDim DBA.Parts(0)
        Dim obr As StreamReader = New StreamReader(filn)

        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then
            Else
                WTF.SplitString(UCase(tl), " ")

                If WTF.Aray(0) = "$PKG" Then
                    prts = True
                    tfn = ReadParts(obr, LineNo, PartErrors, tl)
                End If
            End If
        End While

        obr.Close()
        obr.Dispose()

        DBA.LoadEnd(True, "", "", tfn, PartHdr, PartErrors, True, "", "", True, "", "", True, "", "", 0, "", 0, "", PartListFile, filn, False)

    End Sub

    ''' <summary>
    ''' Returns without calling DBA if filn is missing. GetFileType opens and reads the file on its
    ''' own reader, so obr is still at the start when parsing begins. LoadEnd is reached whether or
    ''' not the file was accepted.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        If File.Exists(filn) = False Then Exit Sub
        Dim nets As Boolean = False
        Dim hdr As Boolean = False
        Dim prts As Boolean = False
        Dim tfn As Boolean = False
        Dim ftype As String = Nothing
        Dim LineNo As Integer = 0
        Dim tl As String = ""
        Dim obr As StreamReader = New StreamReader(filn)

        ftype = GetFileType(filn, LineNo)

        ' The file is rejected when no layout matched or required punctuation is missing: "IFF" is
        ' always logged, and "IFFN" lists what needs still holds. A forbidden character found by
        ' GetFileType is reported next as "IFFP". In both cases LineNo is the value GetFileType
        ' left.
        If ftype = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", tl, needs, HeaderErrors, "C")
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", LineNo, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' The count is reset so that body line numbers start fresh. The project name is the
            ' file name without its extension, so "board.net" gives "board".
            LineNo = 0
            DBA.SubInFileFormat = ftype
            ProjectName = Path.GetFileNameWithoutExtension(filn)

            Select Case ftype
                Case "Generic"
                    ' The header reader leaves the first section keyword, uppercased, in tl. Parts
                    ' are read only if that keyword is "PARTS:". Nets are read only if tl is
                    ' "PINS:" at that point, either straight after the header or where
                    ' ReadGenericParts stopped.
                    hdr = ReadGenericHeader(obr, LineNo, tl, Header, HeaderErrors)
                    If UCase(tl) = "PARTS:" Then
                        prts = ReadGenericParts(obr, LineNo, tl, PartHdr, PartErrors)
                    End If
                    If UCase(tl) = "PINS:" Then
                        nets = ReadGenericNets(obr, LineNo, tl, NetHdr, NetErrors)
                    End If
                Case "Ratsnest"
                    hdr = ReadRatsnestHeader(obr, LineNo, tl, Header, HeaderErrors)
                    ' These layouts carry no part section, so the parts flag is set outright.
                    prts = True
                    nets = ReadRatsnestNets(obr, LineNo, tl, NetHdr, NetErrors)
                Case "Wirelist"
                    hdr = ReadWirelistHeader(obr, LineNo, tl, Header, HeaderErrors)
                    prts = True
                    nets = ReadWirelistNets(obr, LineNo, tl, NetHdr, NetErrors)
            End Select
        End If

        obr.Close()
        obr.Dispose()

        ' On a rejected file, hdr, prts and nets are still False here.
        DBA.LoadEnd(hdr, Header, HeaderErrors, prts, PartHdr, PartErrors, True, "", "", nets, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Skips lines until one whose first token is "$CON", leaving that uppercased line in tl.
    ''' Returns False if the end of the file comes first. Header and HeaderErrors are not touched.
    ''' </summary>
    Private Function ReadRatsnestHeader(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef tl As String, ByRef Header As String, ByRef HeaderErrors As String) As Boolean
        Dim hdr As Boolean = False

        While obr.Peek() <> -1
            tl = UCase(WTF.ReadLine(obr, LineNo, True, False))
            If tl = "" Then
            Else
                WTF.SplitString(tl, " ")

                If WTF.Aray(0) = "$CON" Then
                    hdr = True
                    Exit While
                End If
            End If
        End While

        Return hdr
    End Function

    ''' <summary>
    ''' Skips lines until the first three tokens are SIGNAL, CELL and CONNECTIONS. Returns False if
    ''' the end of the file is reached first.
    ''' </summary>
    Private Function ReadWirelistHeader(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef tl As String, ByRef Header As String, ByRef HeaderErrors As String) As Boolean
        Dim hdr As Boolean = False

        While obr.Peek() <> -1
            tl = UCase(WTF.ReadLine(obr, LineNo, True, False))
            If tl = "" Then
            Else
                WTF.SplitString(tl, " ")

                If WTF.Aray(0) = "SIGNAL" And WTF.Aray(1) = "CELL" And WTF.Aray(2) = "CONNECTIONS" Then
                    hdr = True
                    Exit While
                End If
            End If
        End While

        Return hdr
    End Function

    ''' <summary>
    ''' Each non-blank line is "/NET" followed by "comp,pin" tokens. For example, "/GND U1,7 U2,7"
    ''' adds nodes U1 pin 7 and U2 pin 7 to net GND. Continuation lines repeat the net name, so
    ''' their nodes join the same net.
    ''' </summary>
    Private Function ReadRatsnestNets(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef tl As String, ByRef NetHdr As String, ByRef NetErrors As String) As Boolean
        Dim nets As Boolean = False
        Dim nc As Integer = 0
        Dim tempc As String = ""
        Dim tempp As String = ""
        Dim tempn As String = ""
        Dim xerr As String = ""
        Dim hasnlast As Boolean = False
        Dim xnet As String = ""

        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)

            If tl = "" Then
            Else
                nc = WTF.SplitString(tl, " ")

                If tempc <> WTF.Aray(0) Then hasnlast = True
                tempc = WTF.Aray(0)
                ' A missing "/" only logs "NETMM". The line is still processed with TrimIt
                ' stripping any slash from the name.
                If WTF.LeftStr(tempc, 1) <> "/" Then DBA.AddToET("NETMM", LineNo, True, "N", tl, "/", xerr, "E")
                xnet = WTF.TrimIt(tempc, "/")

                ' A line holding only the net name is an empty net. With DDEN set it is skipped;
                ' otherwise it goes to AddEmptyNet.
                If nc = 1 Then
                    If DBA.DDEN Then Continue While 'E213 "Empty Net: {0}. Vanished during processing."
                    DBA.AddEmptyNet(xnet, LineNo, tl, xerr)
                End If

                For j As Integer = 1 To UBound(WTF.Aray) - 1
                    ' Each node token is split at "," into component and pin. Without a comma
                    ' "NODEMM" is logged, but AddNet is still called with whatever values
                    ' GetSplitVals left.
                    If WTF.GetSplitVals(WTF.Aray(j), tempn, tempp, ",") = False Then DBA.AddToET("NODEMM", LineNo, True, "N", tl, ",", xerr, "E")
                    DBA.AddNet(xnet, tempn, tempp, LineNo, LineNo, tl, tl, hasnlast, xerr)

                Next
            End If
        End While

        NetErrors = NetErrors & xerr
        Return WTF.ToBool(xerr)
    End Function

    ''' <summary>
    ''' Same line handling as ReadRatsnestNets, except that the first token is the net name as
    ''' written, with no "/" to check or strip.
    ''' </summary>
    Private Function ReadWirelistNets(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef tl As String, ByRef NetHdr As String, ByRef NetErrors As String) As Boolean
        Dim nets As Boolean = False
        Dim nc As Integer = 0
        Dim tempc As String = ""
        Dim tempp As String = ""
        Dim tempn As String = ""
        Dim xerr As String = ""
        Dim hasnlast As Boolean = False

        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)

            If tl = "" Then
            Else
                nc = WTF.SplitString(tl, " ")

                If tempc <> WTF.Aray(0) Then hasnlast = True
                tempc = WTF.Aray(0)

                If nc = 1 Then
                    If DBA.DDEN Then Continue While 'E213 "Empty Net: {0}. Vanished during processing."
                    DBA.AddEmptyNet(tempc, LineNo, tl, xerr)
                End If

                For j As Integer = 1 To UBound(WTF.Aray) - 1
                    If WTF.GetSplitVals(WTF.Aray(j), tempn, tempp, ",") = False Then DBA.AddToET("NODEMM", LineNo, True, "N", tl, ",", xerr, "E")
                    DBA.AddNet(tempc, tempn, tempp, LineNo, LineNo, tl, tl, hasnlast, xerr)
                Next
            End If
        End While

        NetErrors = NetErrors & xerr
        Return WTF.ToBool(xerr)
    End Function

    ''' <summary>
    ''' Skips lines until the first section keyword and leaves it uppercased in tl, so LoadWireList
    ''' can decide which body reader runs next.
    ''' </summary>
    Private Function ReadGenericHeader(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef tl As String, ByRef Header As String, ByRef HeaderErrors As String) As Boolean
        Dim hdr As Boolean = False

        While obr.Peek() <> -1
            tl = UCase(WTF.ReadLine(obr, LineNo, True, False))
            If tl = "" Then
            Else
                If tl = "PARTS:" Or tl = "ATTRIBUTES:" Or tl = "PINS:" Then
                    hdr = True
                    Exit While
                End If
            End If
        End While

        Return hdr
    End Function

    ''' <summary>
    ''' Sets the board datum to ID "I" at origin 0 with input units "Mil" before reading, so later
    ''' output conversion knows how positions were stored. Parses PARTS rows into components and
    ''' positions until "ATTRIBUTES:", which switches to the package pass, or "PINS:", which ends
    ''' the method.
    ''' </summary>
    Private Function ReadGenericParts(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef tl As String, ByRef PartHdr As String, ByRef PartErrors As String) As Boolean
        Dim prts As Boolean = False
        Dim pc As Integer = 0
        Dim tempc As String = ""
        Dim tempg As String = ""
        Dim tempt As String = ""
        Dim xerr As String = ""
        Dim cp As String = ""
        Dim cn As String = ""
        Dim sn As String = ""
        Dim xn As Double = 0
        Dim yn As Double = 0
        Dim an As Double = 0
        Dim attrs As Boolean = False
        DBA.BoardDatum.ID = "I"
        DBA.InputUnits = "Mil"
        DBA.BoardDatum.x = "0.0000"
        DBA.BoardDatum.y = "0.0000"

        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then
            ElseIf tl = "PINS:" Then
                Exit While
            Else
                pc = WTF.SplitString(tl, " ")

                ' Skips the column heading row, whose first token is INSTANCE.
                If UCase(WTF.Aray(0)) = "INSTANCE" Then
                    Continue While
                End If

                If UCase(tl) = "ATTRIBUTES:" Then
                    attrs = True
                    Exit While
                End If

                ' Rows with fewer than 6 tokens log "PCE". Aray is then resized to 7 whenever it
                ' is short, so indices 5 and 6 always exist.
                If pc < 6 Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", xerr, "E")
                If pc < 7 Then WTF.RedimIt(WTF.Aray, 7)

                If InStr(tl, "[") = 0 Then DBA.AddToET("PRTMM", LineNo, True, "C", tl, "[", xerr, "E")
                If InStr(tl, "]") = 0 Then DBA.AddToET("PRTMM", LineNo, True, "C", tl, "]", xerr, "E")

                ' For a cell token such as "[STD]7400", splitting at "]" gives "[STD" and "7400",
                ' and trimming "[" leaves library STD. Token 6 is the value.
                tempc = WTF.Aray(0)
                tempg = WTF.Aray(5)
                WTF.GetSplitVals(tempg, cp, tempg, "]")
                cp = WTF.TrimIt(cp, "[")
                tempt = WTF.Aray(6)

                DBA.AddComponent(tempc, True, tempg, False, "", True, cp, False, tempt, LineNo, tl, True, xerr)
                ' Coordinates go through MilToInch and are stored with four decimals. x2 and y2
                ' copy x1 and y1, and pin1 and pinlast are "1", so each position is a single
                ' point.
                xn = WTF.MilToInch(WTF.Aray(1))
                yn = WTF.MilToInch(WTF.Aray(2))
                ' An empty or non-numeric angle field is read as 0.
                an = Val(WTF.Aray(3))
                DBA.CompPosition(UBound(DBA.CompPosition)).x1 = Format(xn, "0.0000")
                DBA.CompPosition(UBound(DBA.CompPosition)).y1 = Format(yn, "0.0000")
                DBA.CompPosition(UBound(DBA.CompPosition)).x2 = DBA.CompPosition(UBound(DBA.CompPosition)).x1
                DBA.CompPosition(UBound(DBA.CompPosition)).y2 = DBA.CompPosition(UBound(DBA.CompPosition)).y1

                DBA.CompPosition(UBound(DBA.CompPosition)).Rot = Format(an, "0.0000")
                DBA.CompPosition(UBound(DBA.CompPosition)).comp = tempc
                DBA.CompPosition(UBound(DBA.CompPosition)).pin1 = "1"
                DBA.CompPosition(UBound(DBA.CompPosition)).pinlast = "1"
                ' Growing by one keeps an empty slot at the end, so UBound always indexes the slot
                ' for the next row. This requires CompPosition to have at least one element before
                ' the first row.
                ReDim Preserve DBA.CompPosition(UBound(DBA.CompPosition) + 1)

            End If
        End While

        ' In the attributes pass, a "REFERENCES:" line sets the current component and a later
        ' "RAT$PKG" line supplies "[PKG]name". The part after "]" is stored as that component's
        ' Pkg. The REFERENCES line must come before RAT$PKG in each block, as WriteGenericParts
        ' writes them.
        If attrs Then
            While obr.Peek() <> -1
                tl = WTF.ReadLine(obr, LineNo, True, False)

                If tl = "" Then
                ElseIf UCase(tl) = "PINS:" Then
                    Exit While
                Else
                    pc = WTF.SplitString(tl, " ")
                    If UCase(WTF.Aray(0)) = "REFERENCES:" Then tempc = WTF.Aray(1)

                    If UCase(WTF.Aray(0)) = "RAT" & "$PKG" Then

                        If InStr(tl, "[") = 0 Then DBA.AddToET("PKGMM", LineNo, True, "C", tl, "[", xerr, "E")
                        If InStr(tl, "]") = 0 Then DBA.AddToET("PKGMM", LineNo, True, "C", tl, "]", xerr, "E")
                        WTF.GetSplitVals(WTF.Aray(1), cp, tempt, "]")
                        DBA.AddComponentValue(True, tempc, "Pkg", True, tempt, LineNo, True, "C", tl, xerr)

                    End If
                End If
            End While
        End If

        PartErrors = PartErrors & xerr
        Return WTF.ToBool(xerr)
    End Function

    ''' <summary>
    ''' Reads PINS rows until the end of the file, and each row updates a net through DBA.UpdateNet.
    ''' The node label joins the pin and direction: pin 1 with direction IN gives "1:IN".
    ''' </summary>
    Private Function ReadGenericNets(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef tl As String, ByRef NetHdr As String, ByRef NetErrors As String) As Boolean
        Dim nets As Boolean = False
        Dim nc As Integer = 0
        Dim tempc As String = ""
        Dim tempp As String = ""
        Dim tempn As String = ""
        Dim tempnl As String = ""
        Dim xerr As String = ""
        Dim NetName As String = ""
        Dim tpinname As String = ""

        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then
            Else
                nc = WTF.SplitString(tl, " ")
                If UCase(WTF.Aray(0)) = "INSTANCE" Then
                    Continue While
                End If

                ' Short rows log "PCE" and Aray is resized to 6 so that index 5 exists.
                If nc < 6 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", xerr, "E")
                    WTF.RedimIt(WTF.Aray, 6)
                End If
                If InStr(tl, "(") = 0 Then DBA.AddToET("PINMM", LineNo, True, "C", tl, "(", xerr, "E")
                If InStr(tl, ")") = 0 Then DBA.AddToET("PINMM", LineNo, True, "C", tl, ")", xerr, "E")

                tempc = WTF.Aray(0)
                ' Written pin lines split as "U1", "(1", ")", "IN", "A0", "NET1". So Aray(1) is
                ' the pin with "(" trimmed, Aray(3) the direction, Aray(4) the pin name and
                ' Aray(5), put in NetName, the signal name. A pin that fills its parentheses, as in
                ' "(1234)", shifts every later field by one.
                tempp = WTF.TrimIt(WTF.Aray(1), "(")
                tempnl = tempp & ":" & WTF.Aray(3)
                tpinname = WTF.Aray(4)
                NetName = WTF.Aray(5)
                DBA.UpdateNet(NetName, tempc, False, tempp, tempnl, tpinname, tempn, LineNo, LineNo, tl, tl, True, xerr)

            End If
        End While

        NetErrors = NetErrors & xerr
        Return WTF.ToBool(xerr)
    End Function

    ''' <summary>
    ''' Opens its own reader and reads every line, trimmed and uppercased, setting a flag for each
    ''' layout marker. Every line also passes through DBA.NeedsPunctuation. Generic needs all three
    ''' header lines plus all six section markers. Ratsnest needs "$CON LIST BEGINS" and a
    ''' qualifying slash line. Wirelist needs the SIGNAL/CELL/CONNECTIONS line, the three header
    ''' lines and a qualifying non-slash line. The tests run in that order, so a later match
    ''' overrides an earlier one.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim obr As StreamReader = New StreamReader(filn)
        Dim result As String = ""
        Dim tl As String = ""
        Dim prts As Boolean = False
        Dim ftype As Boolean = False
        Dim ratn As Boolean = False
        Dim outf As Boolean = False
        Dim he As Boolean = False
        Dim pr As Boolean = False
        Dim akz As Boolean = False
        Dim tr As Boolean = False
        Dim cd As Boolean = False
        Dim ref As Boolean = False
        Dim nets As Boolean = False
        Dim ncd As Boolean = False
        Dim pins As Boolean = False
        Dim ln6 As Boolean = False
        Dim ok As Boolean = False
        Dim tempn As Integer = Nothing
        Dim tempp As String = ""
        Dim temporaryln As Integer = 0

        needs = "/,[]():"
        While obr.Peek() <> -1
            tl = Trim(UCase(WTF.ReadLine(obr, ln, False, False)))

            If tl = "" Then
            Else
                If InStr(tl, "OUTPUT FORMAT:") > 0 Then outf = True
                If InStr(tl, "INPUT FILE:") > 0 Then he = True
                If InStr(tl, "DATE:") > 0 Then pr = True
                If tl = "PARTS:" Then prts = True
                If tl = "ATTRIBUTES:" Then akz = True
                If InStr(tl, "CELL:") > 0 Then tr = True
                If InStr(tl, "REFERENCES:") > 0 Then ref = True
                If tl = "CELL DATA:" Then cd = True
                If tl = "PINS:" Then pins = True
                If InStr(tl, "$CON LIST BEGINS") > 0 Then ratn = True
                If WTF.LeftStr(tl, 1) = "/" Then
                    ' A slash line qualifies when its token count minus 1 equals the number of
                    ' WTF.Comma separators, meaning one separator for each token after the net
                    ' name.
                    If WTF.SplitString(tl, " ") - 1 = tl.Split(WTF.Comma).Length - 1 Then ln6 = True
                End If

                If InStr(tl, "SIGNAL") > 0 And InStr(tl, "CELL") > 0 And InStr(tl, "CONNECTIONS") > 0 Then nets = True

                If WTF.LeftStr(tl, 1) <> "/" Then
                    ' The same token-versus-separator test is applied to lines without a leading
                    ' slash, which is the Wirelist net line layout.
                    If WTF.SplitString(tl, " ") - 1 = tl.Split(WTF.Comma).Length - 1 Then ncd = True
                End If

                ' After any parts, signal or slash line has been seen, the first line with a
                ' forbidden character is recorded. Its line number and DBA.PunctuationErr are
                ' saved so that the first hit is what gets reported after the scan.
                If prts Or nets Or ln6 Then
                    If temporaryln = 0 And DBA.HasPuncuation(tl, "{""'=;*|!^") Then
                        temporaryln = ln
                        tempp = DBA.PunctuationErr
                    End If
                End If

                needs = DBA.NeedsPunctuation(tl, needs)

            End If
        End While

        If ok = False And he And outf And pr And prts And akz And tr And ref And cd And pins Then
            ' Each match removes from needs the characters that layout never uses, so only
            ' punctuation the layout requires can remain as a complaint.
            needs = WTF.ReplaceNull(needs, "/")
            result = "Generic"
        End If

        If ok = False And ratn And ln6 Then
            needs = WTF.ReplaceNull(needs, "[]():")
            result = "Ratsnest"
        End If

        If ok = False And nets And outf And he And pr And ncd Then
            needs = WTF.ReplaceNull(needs, "/[]():")
            result = "Wirelist"
        End If

        ' ln ends as the total lines read unless a forbidden character was found, in which case it
        ' is that first offending line.
        If temporaryln <> 0 Then
            ln = temporaryln
            DBA.PunctuationErr = tempp
        End If

        obr.Close()
        obr.Dispose()
        Return result
    End Function

    ''' <summary>
    ''' Each non-blank line after "$PKG" is a component followed by "[PKG]name". For example, "U1
    ''' [PKG]DIP14" adds component U1 with package DIP14. A missing bracket logs "PKGMM", but the
    ''' component is still added.
    ''' </summary>
    Private Function ReadParts(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef tl As String) As Boolean
        Dim tempg As String = ""
        Dim pkgName As String = ""
        Dim xerr As String = ""
        Dim ipincc As Integer = 0
        Dim pkgLib As String = ""

        While obr.Peek() <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)

            If tl = "" Then
            Else
                WTF.SplitString(tl, " ")

                If InStr(tl, "[") = 0 Then DBA.AddToET("PKGMM", LineNo, True, "C", tl, "[", xerr, "E")
                If InStr(tl, "]") = 0 Then DBA.AddToET("PKGMM", LineNo, True, "C", tl, "]", xerr, "E")
                tempg = WTF.Aray(0)
                ' Splitting at "]" leaves "[PKG" in pkgLib and the package name in pkgName; only
                ' pkgName is passed on.
                WTF.GetSplitVals(WTF.Aray(1), pkgLib, pkgName, "]")
                DBA.AddComponent(tempg, False, "", True, pkgName, False, "", False, "", LineNo, tl, False, xerr)

            End If
        End While

        PartErrors = PartErrors & xerr
        Return WTF.ToBool(xerr)
    End Function
End Class
