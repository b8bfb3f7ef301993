' Reads and writes EDIF 2 0 0 netlists for the shared DBArrays store. SaveWireList writes, in this
' order, the header, an external library of part cells, a design library holding one circuit cell
' with an instance per part and a net per run of same-named net rows, and the closing design form.
' LoadWireList first pre-scans the file with GetFileType, then hands the header, external,
' contents and net sections to their own readers, which all consume the same StreamReader. SetDB
' and SetWTF must be called before any save or load, because every routine goes through DBA and
' WTF. On load, the Cells table built from the external section is what SaveNet later uses to
' attach a direction and a pin name to each net connection.
Imports System.IO
Imports VB = Microsoft.VisualBasic
Public Class EDIF200F
    ''' <summary>
    ''' Helper object set through SetWTF; each line written or read, and the token array Aray that
    ''' the readers inspect, go through it.
    ''' </summary>
    Dim WTF As WTFunctions.Functions
    ''' <summary>
    ''' Shared part and net store set through SetDB; it supplies the arrays written on save and
    ''' receives components and nets on load.
    ''' </summary>
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Settings dialog whose values SaveWireList copies after ShowDialog; its DefaultMode decides
    ''' whether the writers emit rename forms or plain identifiers.
    ''' </summary>
    Public par As New Params
    ''' <summary>
    ''' Distinct part list built by WriteParts, one entry per distinct cross-referenced part, always
    ''' ending in an empty working slot that the loops skip.
    ''' </summary>
    Dim pl() As PLST
    ''' <summary>
    ''' Punctuation still required, reset by GetFileType to the characters ( ) and double quote;
    ''' LoadWireList rejects the file unless this comes back empty.
    ''' </summary>
    Dim needs As String = "()"""
    ''' <summary>
    ''' External cells read on load; the top element is the slot being filled, so lookups in SaveNet
    ''' stop at UBound - 1.
    ''' </summary>
    Dim Cells() As Cell
    ''' <summary>
    ''' One external cell: Pkg holds the identifier from the cell's first rename form, and SaveNet
    ''' matches it against a part's Package.
    ''' </summary>
    Private Structure Cell
        Dim Symbol As String
        Dim Pkg As String
        Dim Pins() As Pns
    End Structure
    ''' <summary>
    ''' One port of an external cell, with the &amp; prefix stripped from Pin and quote and
    ''' parenthesis characters stripped from PinName.
    ''' </summary>
    Private Structure Pns
        Dim Pin As String
        Dim PinName As String
        Dim Dir As String
    End Structure
    Dim Prts() As Pts
    Private Structure Pts
        Dim Comp As String
        Dim Inst As String
        Dim CellRef As String
    End Structure
    Public Structure pins
        Dim Pin As String
        Dim PinName As String
        Dim Dir As String
        Dim DDir As String
    End Structure
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

#Region "Save Functions"
    ''' <summary>
    ''' The write order matters because each writer leaves forms open for a later one to close.
    ''' WriteHeader leaves the EDIF form open, WriteLibHeader the library, and WriteCellHeader the
    ''' cell, view and contents forms. WriteNets closes contents, view, cell and library, and
    ''' WriteEnd closes EDIF. Leaving out or reordering a step unbalances the parentheses of the
    ''' output.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByVal Ver As String,
                            ByVal IsInstance As Boolean, ByVal AutoGen As Boolean,
                            ByRef PartHdr As String, ByRef PartErrors As String,
                            ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        ' The file name offered in the dialog is the input file's base name, without folder or
        ' extension.
        par.FN = Path.GetFileNameWithoutExtension(DBA.InFilnPath)
        ' With AutoGen the dialog is skipped, so every value below is whatever par already holds.
        If AutoGen = False Then par.ShowDialog()
        Dim PN As String
        PN = par.PN
        Dim RL As String
        RL = par.RL
        Dim LN As String
        LN = par.LN
        Dim A2AC As Boolean
        A2AC = par.A2AC
        Dim CN As String
        CN = par.CN
        Dim DL As String
        DL = par.DL
        Dim WLO As Boolean = par.WLO
        Dim Results As String
        Dim Done As Boolean
        Dim LineNum As Integer = 1
        Dim PartComplete As Boolean = False
        Dim IsData As Boolean = False
        Dim NetsOk As Boolean = False
        ' If the dialog was cancelled, the method returns before the output file is created and
        ' before SaveEnd runs, so no error summary is produced.
        If par.OK = False Then Return
        Results = ""
        ' Opening the writer creates filn, or truncates it if it already exists.
        Dim obw As New StreamWriter(filn)
        'Write the first part of the header records
        WriteHeader(obw, Ver, PN, LineNum)
        'Write External Library
        If WLO = False Then
            WriteExternal(obw, RL, LineNum)
        End If
        'Write Parts
        If DBA.DSO = True Then
            ' DSO picks the sorted arrays here and again for contents and nets, so external cells,
            ' instances and nets all come from the same set.
            If WLO = False Then PartComplete = WriteParts(obw, LineNum, PartErrors, DBA.SortedParts)
        Else
            If WLO = False Then PartComplete = WriteParts(obw, LineNum, PartErrors, DBA.Parts)
        End If
        'Write the first part of the Libraries
        If WLO = True Then
            ' The WLO variant opens the library without EDIFLevel or technology forms, since it
            ' writes no part definitions.
            WriteLibHeaderWLO(obw, LN, ProjectName, DL, LineNum)
        Else
            WriteLibHeader(obw, LN, ProjectName, DL, LineNum)
        End If
        'Write the first part of the Cells
        WriteCellHeader(obw, CN, PN, LineNum)
        'Write Parts definitions
        If DBA.DSO Then
            If WLO = False Then IsData = WriteContents(obw, A2AC, RL, IsInstance, LineNum, PartErrors, DBA.SortedParts)
            NetsOk = WriteNets(obw, IsInstance, LineNum, NetErrors, DBA.SortedNets)
        Else
            If WLO = False Then IsData = WriteContents(obw, A2AC, RL, IsInstance, LineNum, PartErrors, DBA.Parts)
            NetsOk = WriteNets(obw, IsInstance, LineNum, NetErrors, DBA.Nets)
        End If
        'Write the end of the circuit
        If WLO = True Then
            ' In WLO mode neither part pass runs, so both part results are forced to success and
            ' only NetsOk can report a failure.
            PartComplete = True
            IsData = True
            ' Only the final ")" of the EDIF form is written here; no design form follows.
            WriteEndWLO(obw, CN, DL, PN, LineNum)
        Else
            WriteEnd(obw, CN, DL, PN, LineNum)
        End If
        obw.Close()
        obw.Dispose()
        ' Done needs both the external-cell pass and the instance pass to succeed; the net result
        ' travels separately as NetsOk.
        Done = PartComplete And IsData
        'Close out Error file
        Call DBA.SaveEnd(Done, PartHdr, PartErrors, True, "", "", NetsOk, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Opens the outermost EDIF form, named by the project name, and writes a complete status
    ''' block. The EDIF form itself stays open until WriteEnd or WriteEndWLO writes the final ")".
    ''' </summary>
    Private Sub WriteHeader(ByVal obw As StreamWriter, ByVal Ver As String, ByVal ProName As String, ByRef LineNo As Integer)
        Dim Line As String = ""
        '**** FIRST PART *******
        'Write Header  titles
        Line = "(EDIF " & ProName
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = " (EDIFVersion 2 0 0)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = " (EDIFLevel 0)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = " (keywordMap (keywordLevel 0))"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = " (status"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "  (written"
        Call WTF.WriteLine(obw, LineNo, Line)
        ' The closing parenthesis is inside the format string and comes out as a literal; hh gives
        ' the hour on a 12-hour clock.
        Line = "   (timeStamp " & Format$(Now(), "yyyy MM dd hh mm ss)")
        Call WTF.WriteLine(obw, LineNo, Line)
        ' dataOrigin records only the input file name, without its folder.
        Line = "   (dataOrigin """ & Path.GetFileName(DBA.InFilnPath) & """)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   (program ""X-ACT T - Wirelist Translator"""
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "    (version """ & Ver & """)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   )"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "  )"
        Call WTF.WriteLine(obw, LineNo, Line)
        ' The three closers end, in turn, the program, written and status forms.
        Line = " )"

        Call WTF.WriteLine(obw, LineNo, Line)
    End Sub
    ''' <summary>
    ''' Opens the external library named RefLibs and writes its technology form. The external form
    ''' is deliberately left open: WriteParts adds one cell per part inside it and then closes it.
    ''' </summary>
    Private Sub WriteExternal(ByVal obw As StreamWriter, ByVal RefLibs As String, ByRef LineNo As Integer)
        Dim Line As String = ""
        'Write External information
        If par.DefaultMode = "Default" Then
            ' In Default mode the identifier and the quoted display string are both the same
            ' RefLibs text.
            Line = " (external (rename " & RefLibs & " """ & RefLibs & """)"
        Else
            Line = " (external " & RefLibs
        End If
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "  (EDIFLevel 0)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "  (technology"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   (numberDefinition"
        Call WTF.WriteLine(obw, LineNo, Line)
        If par.DefaultMode = "Default" Then
            ' Default mode declares 1 unit as 1e-8 distance, the other mode a plain 1 to 1 scale.
            Line = "    (scale 1 (e 1 -8) (unit DISTANCE))"
        Else
            Line = "    (scale 1 1 (unit DISTANCE))"
        End If
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   )"
        Call WTF.WriteLine(obw, LineNo, Line)
        ' The figure groups sit inside technology, after numberDefinition has already been closed.
        If par.DefaultMode = "Default" Then WriteExternalPlus(obw, LineNo)

        ' This closes technology only, not the external form.
        Line = "  )"
        Call WTF.WriteLine(obw, LineNo, Line)
    End Sub
    ''' <summary>
    ''' Adds four figure groups with identical path width and text height, plus a GRIDRESOLUTION
    ''' user datum, all inside the open technology form.
    ''' </summary>
    Private Sub WriteExternalPlus(ByVal obw As StreamWriter, ByRef LineNo As Integer)
        Dim Line As String = ""
        Line = "   (figureGroup BODY"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "    (pathWidth 10)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "    (textHeight 254000)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   )"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   (figureGroup PORT"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "    (pathWidth 10)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "    (textHeight 254000)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   )"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   (figureGroup PINNAME"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "    (pathWidth 10)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "    (textHeight 254000)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   )"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   (figureGroup COMMENT"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "    (pathWidth 10)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "    (textHeight 254000)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   )"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   (userData GRIDRESOLUTION"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "    (integer 100 100)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   )"
        Call WTF.WriteLine(obw, LineNo, Line)
    End Sub
    ''' <summary>
    ''' Entry of pl. prt and pkg are the names actually written, falling back to defaults when the
    ''' cross-reference values Xprt and Xpkg are empty; the four pin arrays are parallel and are
    ''' read with the same index.
    ''' </summary>
    Public Structure PLST
        Dim prt, pkg, Xprt, Xpkg As String
        Dim pin(), name(), dir(), ddir() As String
    End Structure
    ''' <summary>
    ''' Collapses the parts into the distinct list pl, then writes one external cell per entry, each
    ''' with a generic netlist view and its ports. Checks found along the way collect in Erx, are
    ''' appended to PartErrors, and decide the result through WTF.ToBool.
    ''' </summary>
    Private Function WriteParts(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim Line As String = ""
        ' pl is rebuilt on each call; its single empty slot is the first insertion point.
        ReDim pl(0)
        ReDim pl(0).pin(0)
        ReDim pl(0).name(0)
        pl(0).pin(0) = ""
        pl(0).name(0) = ""
        Dim pin(0), name(0), dir(0), ddir(0) As String
        Dim PinNo, dirx, xdir, PinName, Erx As String
        PinNo = "" : PinName = "" : dirx = "" : xdir = "" : Erx = ""
        Dim x, y As Integer
        ' The loop stops at UBound - 1, so the top element of ARAP is never read.
        For x = 0 To UBound(ARAP) - 1
            ' With DSO the part and package come straight from the array; otherwise
            ' GetXrefFromEDWin is called to set DBA.XPart and DBA.XPkg.
            If DBA.DSO = True Then
                DBA.XPart = ARAP(x).Part
                DBA.XPkg = ARAP(x).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(x).XRefID, ARAP(x).Value, ARAP(x).CompType)
            End If
            ' Duplicates are judged on Xprt alone. Two components with the same part but different
            ' packages share the first entry's package, and all parts with an empty
            ' cross-reference collapse into a single cell.
            For y = 0 To UBound(pl) - 1
                ' Jumping to label 120 skips the new entry and moves on to the next component.
                If DBA.XPart = pl(y).Xprt Then GoTo 120
            Next y
            pl(UBound(pl)).Xprt = DBA.XPart
            pl(UBound(pl)).Xpkg = DBA.XPkg
            If DBA.XPart = "" Then
                pl(UBound(pl)).prt = DBA.GetDefault("EDIF200", "Part")
            Else
                pl(UBound(pl)).prt = DBA.XPart
            End If
            If DBA.XPkg = "" Then
                pl(UBound(pl)).pkg = DBA.GetDefault("EDIF200", "Pkg")
            Else
                pl(UBound(pl)).pkg = DBA.XPkg
            End If

            ' The pin list is fetched for the component that first introduced this part; later
            ' duplicates of the same part do not add pins.
            DBA.GetPinList(ARAP(x).Component, pin, name, dir, ddir)
            pl(UBound(pl)).pin = pin
            pl(UBound(pl)).name = name
            pl(UBound(pl)).dir = dir
            pl(UBound(pl)).ddir = ddir
            ' Growing pl by one keeps an empty working slot on top, which the write loop below
            ' excludes.
            ReDim Preserve pl(UBound(pl) + 1)
120:        Next x
        For y = 0 To UBound(pl) - 1
            If par.DefaultMode = "Default" Then
                Line = "  (cell"
                Call WTF.WriteLine(obw, LineNo, Line)
                ' The identifier is Xprt when set, otherwise the default prt. The display string
                ' is Xpkg when set, pkg when only Xprt is set, and prt when both are empty.
                ' Example: Xprt empty and Xpkg "P1" gives (rename <default part> "P1").
                If pl(y).Xprt = "" And pl(y).Xpkg = "" Then
                    Line = "   (rename " & pl(y).prt & " """ & pl(y).prt & """)"
                ElseIf pl(y).Xprt = "" And pl(y).Xpkg <> "" Then
                    Line = "   (rename " & pl(y).prt & " """ & pl(y).Xpkg & """)"
                ElseIf pl(y).Xprt <> "" And pl(y).Xpkg = "" Then
                    Line = "   (rename " & pl(y).Xprt & " """ & pl(y).pkg & """)"
                Else
                    Line = "   (rename " & pl(y).Xprt & " """ & pl(y).Xpkg & """)"
                End If
            Else
                If pl(y).Xprt = "" Then
                    Line = "  (cell " & pl(y).prt
                Else
                    Line = "  (cell " & pl(y).Xprt
                End If
            End If
            ' ChkOutVal receives Line ByRef together with the Erx accumulator. The part is checked
            ' in both modes, and the package only in Default mode, where it appears in the line.
            DBA.ChkOutVal("PRT", pl(y).Xprt, pl(y).prt, LineNo, True, "C", Line, Erx)
            If par.DefaultMode = "Default" Then DBA.ChkOutVal("PKG", pl(y).Xpkg, pl(y).pkg, LineNo, True, "C", Line, Erx)
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "   (cellType GENERIC)"
            Call WTF.WriteLine(obw, LineNo, Line)
            If par.DefaultMode = "Default" Then
                Line = "   (view"
                Call WTF.WriteLine(obw, LineNo, Line)
                Line = "    (rename NETLISTVIEW ""NetListView"")"
            Else
                Line = "   (view NetlistView"
            End If
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "    (viewType NETLIST)"
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "    (interface"
            Call WTF.WriteLine(obw, LineNo, Line)
            ' Unlike the pl loop, this one runs to UBound inclusive and skips blank pin slots
            ' instead.
            For i As Integer = 0 To UBound(pl(y).pin)
                If pl(y).pin(i) <> "" Then
                    Line = "     (port"
                    Call WTF.WriteLine(obw, LineNo, Line)
                    PinNo = VB.Trim(pl(y).pin(i))
                    PinName = VB.Trim(pl(y).name(i))
                    dirx = VB.Trim(pl(y).dir(i))
                    ' The fallback direction is read only when the primary one is blank, and is
                    ' used only in that same case, so a value left over from an earlier pin never
                    ' reaches the output.
                    If dirx = "" Then xdir = VB.Trim(pl(y).ddir(i))
                    ' The & prefix lets a pin number serve as an EDIF identifier even though it
                    ' starts with a digit, while the quoted string keeps the pin name. Example:
                    ' pin 12 named VCC gives (rename &12 "VCC").
                    Line = "      (rename &" & PinNo & " """ & PinName & """)"
                    DBA.ChkOutVal("PIN", PinNo, LineNo, True, "C", Line, Erx)
                    Call WTF.WriteLine(obw, LineNo, Line)
                    ' When both directions are blank, the port gets no direction form at all.
                    If dirx <> "" Then
                        Line = "      (direction " & dirx & ")"
                        Call WTF.WriteLine(obw, LineNo, Line)
                    ElseIf xdir <> "" Then
                        Line = "      (direction " & xdir & ")"
                        ' Only the fallback direction is checked, since it is the one substituted
                        ' for missing data.
                        DBA.ChkOutVal("DIR", dirx, xdir, LineNo, True, "C", Line, Erx)
                        Call WTF.WriteLine(obw, LineNo, Line)
                    End If
                    Line = "     )"
                    Call WTF.WriteLine(obw, LineNo, Line)
                End If
            Next i
            ' These close interface, view and cell for this part.
            Line = "    )"
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "   )"
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "  )"
            Call WTF.WriteLine(obw, LineNo, Line)
        Next y
        'Write external detail section ending
        Line = " )"
        Call WTF.WriteLine(obw, LineNo, Line)
        PartErrors = PartErrors & Erx
        Return WTF.ToBool(Erx)
    End Function
    ''' <summary>
    ''' Opens the design library and writes its EDIFLevel and technology forms. The library form
    ''' stays open for the circuit cell, and WriteNets closes it. In Default mode the identifier is
    ''' DesignLib and the display string is the project name.
    ''' </summary>
    Private Sub WriteLibHeader(ByVal obw As StreamWriter, ByVal LibName As String, ByVal ProName As String, ByVal DesignLib As String, ByRef LineNo As Integer)
        Dim Line As String = ""
        If par.DefaultMode = "Default" Then
            Line = " (library"
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "  (rename " & DesignLib & " """ & ProName & """)"
        Else
            Line = " (library " & DesignLib
        End If
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "  (EDIFLevel 0)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "  (technology"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   (numberDefinition"
        Call WTF.WriteLine(obw, LineNo, Line)
        ' Uses the same scale choice as the external library, so both libraries agree on units.
        If par.DefaultMode = "Default" Then
            Line = "    (scale 1 (e 1 -8) (unit DISTANCE))"
        Else
            Line = "    (scale 1 1 (unit DISTANCE))"
        End If
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   )"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "  )"
        Call WTF.WriteLine(obw, LineNo, Line)
    End Sub
    ''' <summary>
    ''' Opens the design library just as WriteLibHeader does, but without EDIFLevel or technology;
    ''' the form is closed by WriteNets.
    ''' </summary>
    Private Sub WriteLibHeaderWLO(ByVal obw As StreamWriter, ByVal LibName As String, ByVal ProName As String, ByVal DesignLib As String, ByRef LineNo As Integer)
        Dim Line As String = ""
        If par.DefaultMode = "Default" Then
            Line = " (library"
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "  (rename " & DesignLib & " """ & ProName & """)"
        Else
            Line = " (library " & DesignLib
        End If
        Call WTF.WriteLine(obw, LineNo, Line)
    End Sub
    ''' <summary>
    ''' Opens the circuit cell, its netlist view, an empty interface and the contents form. Cell,
    ''' view and contents stay open for the instances and nets. The cell is named by CircuitName in
    ''' Default mode and by ProName otherwise, which must match the cellRef written in WriteEnd.
    ''' </summary>
    Private Sub WriteCellHeader(ByVal obw As StreamWriter, ByVal CircuitName As String, ByVal ProName As String, ByRef LineNo As Integer)
        Dim Line As String = ""
        If par.DefaultMode = "Default" Then
            Line = "  (cell"
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "   (rename " & CircuitName & " """ & CircuitName & """)"
        Else
            Line = "  (cell " & ProName
        End If
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   (cellType GENERIC)"
        Call WTF.WriteLine(obw, LineNo, Line)
        If par.DefaultMode = "Default" Then
            Line = "   (view"
            Call WTF.WriteLine(obw, LineNo, Line)
            ' In Default mode the view identifier is &1 with display string "1".
            Line = "    (rename &1 ""1"")"
        Else
            Line = "   (view NETLISTVIEW"
        End If
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "    (viewType NETLIST)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "    (interface)"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "    (contents"
        Call WTF.WriteLine(obw, LineNo, Line)
    End Sub
    ''' <summary>
    ''' Writes one instance per element of ARAP below its top index. Each instance refers to its
    ''' part's cell and library and may carry value and name properties. Check results are appended
    ''' to PartErrors and decide the result.
    ''' </summary>
    Private Function WriteContents(obw As StreamWriter, ApplyToAll As Boolean, RefLibs As String, IsInstance As Boolean, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim Line As String = ""
        Dim Part As String = ""
        Dim [Lib] As String = ""
        Dim Erx As String = ""
        Dim i As Integer
        For i = 0 To UBound(ARAP) - 1
            Line = "     (instance"
            Call WTF.WriteLine(obw, LineNo, Line)
            ' The part and library are resolved the same way as in WriteParts, so the cellRef here
            ' names a cell that WriteParts declared.
            If DBA.DSO Then
                'Get Part and Library from the database
                DBA.XPart = ARAP(i).Part
                DBA.XLib = ARAP(i).Library
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If
            If DBA.XPart = "" Then
                Part = DBA.GetDefault("EDIF200", "Part")
            Else
                Part = DBA.XPart
            End If
            If DBA.XLib = "" Then
                [Lib] = DBA.GetDefault("EDIF200", "Lib")
            Else
                [Lib] = DBA.XLib
            End If
            ' IsInstance drops the & prefix so components are written as plain identifiers;
            ' otherwise & makes names that start with a digit legal. Example: component R1 gives
            ' (rename &R1 "R1") without IsInstance.
            If IsInstance Then
                Line = "      (rename " & ARAP(i).Component & " """ & ARAP(i).Component & """)"
            Else
                Line = "      (rename &" & ARAP(i).Component & " """ & ARAP(i).Component & """)"
            End If
            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", Line, Erx)
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "      (viewRef NETLISTVIEW"
            Call WTF.WriteLine(obw, LineNo, Line)
            If IsInstance Then
                Line = "       (cellRef " & Part
            Else
                Line = "       (cellRef &" & Part
            End If
            DBA.ChkOutVal("PRT", DBA.XPart, Part, LineNo, True, "C", Line, Erx)
            Call WTF.WriteLine(obw, LineNo, Line)
            ' With A2AC every instance points at the external library RefLibs, and the per-part
            ' library is neither used nor checked.
            If ApplyToAll Then
                Line = "        (libraryRef " & RefLibs & ")"
            Else
                Line = "        (libraryRef " & [Lib] & ")"
                DBA.ChkOutVal("LIB", DBA.XLib, [Lib], LineNo, True, "C", Line, Erx)
            End If
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "       )"
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "      )"
            Call WTF.WriteLine(obw, LineNo, Line)
            ' Properties are written only when their text is non-empty.
            If ARAP(i).Value <> "" Then
                Line = "      (property PartValue (string """ & ARAP(i).Value & """))"
                Call WTF.WriteLine(obw, LineNo, Line)
            End If
            If Part <> "" Then
                Line = "      (property PartName (string """ & Part & """))"
                Call WTF.WriteLine(obw, LineNo, Line)
            End If
            Line = "     )"
            Call WTF.WriteLine(obw, LineNo, Line)
        Next i
        PartErrors = PartErrors & Erx
        Return WTF.ToBool(Erx)
    End Function
    ''' <summary>
    ''' Walks the net rows in order and starts a new net form whenever the Net name changes, so rows
    ''' of the same net must be adjacent in ARAN. Each net's joined and net forms are closed when
    ''' the next net begins, or after the loop for the last one.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByVal IsInstance As Boolean, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim Line As String = ""
        Dim nt As String = ""
        Dim EndNet As String = ""
        Dim erx As String = ""
        Dim Pin As String
        ' preLine stays True until the first net, so nothing is closed before any net has been
        ' opened.
        Dim preLine As Boolean = True
        Dim IsEmpty As Boolean = False
        Dim i As Integer
        For i = 0 To UBound(ARAN) - 1
            ' The pin text written comes from GetPin, not directly from the row's Pin field.
            Pin = DBA.GetPin(i, ARAN)
            If ARAN(i).Net <> nt Then
                nt = ARAN(i).Net
                If preLine Then
                    preLine = False
                Else
                    ' An empty net skipped under DDEN never opened its forms, so there is nothing
                    ' to close for it.
                    If IsEmpty And DBA.DDEN Then
                    Else
                        Line = "      )"
                        Call WTF.WriteLine(obw, LineNo, Line)
                        Line = "     )"
                        Call WTF.WriteLine(obw, LineNo, Line)
                    End If
                End If
                IsEmpty = False
                ' Under DDEN an empty net is left out and IsEmpty suppresses its closers; without
                ' DDEN it is written as usual and logged with code EN.
                If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) Then
                    If DBA.DDEN Then
                        IsEmpty = True
                        GoTo 50
                    Else
                        Call DBA.AddToET("EN", LineNo, True, "N", "", ARAN(i).Net, erx, "I")
                    End If
                End If
                If par.DefaultMode = "Default" Then
                    Line = "     (net"
                    Call WTF.WriteLine(obw, LineNo, Line)
                    Line = "      (rename " & ARAN(i).Net & " """ & ARAN(i).Net & """)"
                Else
                    Line = "     (net " & ARAN(i).Net
                End If
                Call WTF.WriteLine(obw, LineNo, Line)
                Line = "      (joined"
                Call WTF.WriteLine(obw, LineNo, Line)
            End If
            ' A row with neither component nor pin adds no portRef, so such a net can end up with
            ' an empty joined form.
            If ARAN(i).Component = "" And ARAN(i).Pin = "" Then GoTo 50
            ' Example: pin 3 on component U1 without IsInstance gives (portRef &3, then
            ' (instanceRef &U1), then the closing ")".
            Line = "       (portRef &" & Pin
            Call DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", Line, erx)
            Call WTF.WriteLine(obw, LineNo, Line)
            If IsInstance Then
                Line = "        (instanceRef " & ARAN(i).Component & ")"
            Else
                Line = "        (instanceRef &" & ARAN(i).Component & ")"
            End If
            DBA.ChkOutVal("C", ARAN(i).Component, LineNo, True, "N", Line, erx)
            ' The instanceRef line is written only if it is still non-empty after ChkOutVal, which
            ' receives it ByRef.
            If Line <> "" Then Call WTF.WriteLine(obw, LineNo, Line)
            Line = "       )"
            Call WTF.WriteLine(obw, LineNo, Line)
50:         Next i
        ' These close, in order, the last net's joined and net (unless that net was skipped),
        ' then contents, view and cell from WriteCellHeader, and finally the library form opened
        ' by WriteLibHeader or WriteLibHeaderWLO.
        If Not IsEmpty Then
            Line = "      )"
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "     )"
            Call WTF.WriteLine(obw, LineNo, Line)
        End If
        Line = "    )"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   )"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "  )"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = " )"
        Call WTF.WriteLine(obw, LineNo, Line)
        ' Net check results go to NetErrors, separate from the part errors.
        NetErrors = NetErrors & erx
        Return WTF.ToBool(erx)
    End Function
    ''' <summary>
    ''' Writes the design form that names the top cell and its library, then the final ")" that
    ''' closes the EDIF form opened in WriteHeader. The cellRef uses CircuitName in Default mode and
    ''' ProName otherwise, matching WriteCellHeader.
    ''' </summary>
    Private Sub WriteEnd(ByVal obw As StreamWriter, ByVal CircuitName As String, ByVal DesignLib As String, ByVal ProName As String, ByRef LineNo As Integer)
        Dim Line As String = ""
        If par.DefaultMode = "Default" Then
            Line = " (design "
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "  (rename " & CircuitName & " """ & CircuitName & """)"
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "  (cellRef " & CircuitName
        Else
            Line = " (design " & ProName
            Call WTF.WriteLine(obw, LineNo, Line)
            Line = "  (cellRef " & ProName
        End If
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "   (libraryRef " & DesignLib & ")"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = "  )"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = " )"
        Call WTF.WriteLine(obw, LineNo, Line)
        Line = ")"
        Call WTF.WriteLine(obw, LineNo, Line)
    End Sub
    Private Sub WriteEndWLO(ByVal obw As StreamWriter, ByVal CircuitName As String, ByVal DesignLib As String, ByVal ProName As String, ByRef LineNo As Integer)
        Dim Line As String = ""
        Line = ")"
        Call WTF.WriteLine(obw, LineNo, Line)
    End Sub
#End Region
#Region "Load Functions"
    ''' <summary>
    ''' After GetFileType accepts the file, reads it line by line and hands off to ReadHeader,
    ''' ReadExternal, ReadComponents and ReadNets when their opening keywords appear. Each reader
    ''' consumes lines from the same ObR and returns tl as the last line it read, so the outer loop
    ''' resumes after that section.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String,
                            ByRef HeaderErrors As String, ByRef PartHdr As String,
                            ByRef PartErrors As String, ByRef NetHdr As String,
                            ByRef NetErrors As String, ByRef EndHdr As String,
                            ByRef EndErrors As String, ByRef WireListFile As String,
                            ByRef ProjectName As String)
        ' A missing file returns without calling LoadEnd, leaving every ByRef result as it was
        ' passed in.
        If File.Exists(filn) = False Then Return
        Dim tl As String = ""
        Dim PartFound As Boolean = False
        Dim ln As Integer = 0
        Dim lp As Integer = 0
        Dim cn As Integer = 0
        Dim dn As Integer = 0
        Dim PCount As Integer = 0
        'Project Header Variables
        Dim File_Trp As String = ""
        Dim File_Val As String = ""
        Dim CommLine As Integer = 0
        'Parts Variables
        Dim IsAEDIF As Boolean = False
        Dim PartsFound As Boolean = False
        Dim NetsFound As Boolean = False
        ' Cells is reset to a single working slot with one empty pin.
        ReDim Cells(0)
        ReDim Cells(0).Pins(0)

        ' GetFileType reads the file through its own separate reader, so ObR still starts at the
        ' top.
        Dim ObR As New StreamReader(filn)
        Dim FileType As String
        FileType = GetFileType(filn, CommLine)
        ' needs holds what GetFileType left. Any required punctuation still listed there rejects
        ' the file: an IFF entry is logged, followed by an IFFN entry naming the missing
        ' characters.
        If FileType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", CommLine, True, "F", tl, needs, HeaderErrors, "C")
        Else
            ' A stray punctuation mark found by the pre-scan also stops the read, with the
            ' offending line number in CommLine.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", CommLine, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                'Start reading the file
                CommLine = 0
                ' CommLine was left at the pre-scan's result, so it is reset to count lines from
                ' the start again.
                Do Until ObR.Peek = -1
                    tl = WTF.ReadLine(ObR, CommLine, True, True)
                    If tl = "" Then Continue Do
                    ' PCount keeps the running parenthesis count across all readers, since it is
                    ' passed ByRef, and LoadEnd receives it at the end.
                    PCount = WTF.UpdateCount(tl, PCount, "(", ")")
                    WTF.GetSplitVals(tl, File_Trp, File_Val, " ")
                    ' Only a line that begins with (EDIF and carries a name starts the header
                    ' reader.
                    If VB.UCase(File_Trp) = "(EDIF" And File_Val <> "" Then
                        IsAEDIF = ReadHeader(ObR, HeaderErrors, CommLine, PCount, tl)
                    End If
                    'Reading External
                    lp = InStr(VB.UCase(tl), "(EXTERNAL")
                    ' These checks are independent Ifs on the current tl. A reader may leave tl on
                    ' a line that one of the later checks then picks up in the same pass.
                    If lp > 0 Then
                        Call ReadExternal(ObR, tl, CommLine, PCount)
                    End If
                    'Reading Components
                    cn = InStr(VB.UCase(tl), "(CONTENTS")
                    If cn > 0 Then
                        PartsFound = ReadComponents(ObR, PartErrors, CommLine, PCount, tl)
                    End If
                    'Reading Netlist
                    dn = InStr(VB.UCase(tl), "(NET")
                    ' This is how the contents hand over to the nets: ReadComponents stops on the
                    ' first (net line, and ReadNets starts from that same line.
                    If dn > 0 Then
                        NetsFound = ReadNets(ObR, NetErrors, CommLine, PCount, tl)
                    End If
                Loop
            End If
        End If
        ObR.Close()
        ObR.Dispose()
        ' Pin names are checked across all loaded nets once the file has been closed.
        DBA.ChkNetPinNames()
        ' IsAEDIF here is ReadHeader's result, and "()" is passed along with the final parenthesis
        ' count.
        Call DBA.LoadEnd(IsAEDIF, Header, HeaderErrors, PartsFound, PartHdr, PartErrors, True, "", "", NetsFound, NetHdr, NetErrors, True, EndHdr, EndErrors, PCount, "()", 0, "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Reads external-library lines until one containing LIBRARY, which marks the start of the
    ''' design library, passing each (cell line to ReadExternalCell. Returns whether that marker was
    ''' reached before end of file.
    ''' </summary>
    Private Function ReadExternal(ByVal obr As StreamReader, ByRef tl As String, ByRef LineNo As Integer, ByRef PCount As Integer) As Boolean
        Dim LBFound As Boolean = False
        Do Until obr.Peek = -1
            tl = WTF.ReadLine(obr, LineNo, True, True)
            If tl = "" Then Continue Do
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            If InStr(VB.UCase(tl), "LIBRARY") > 0 Then
                LBFound = True
                GoTo ext
            End If
            WTF.SplitString(tl, " ")
            If VB.UCase(WTF.Aray(0)) = "(CELL" Then
                'ReadExternalCell function splits the string
                Call ReadExternalCell(obr, tl, LineNo, PCount)
            End If
        Loop
ext:        Return LBFound
    End Function
    ''' <summary>
    ''' Fills the top Cells slot starting from the (cell line already in tl, which is processed
    ''' without being counted in CCount. A new slot is appended whenever CCount equals 1, and the
    ''' loop ends when CCount comes back to 0.
    ''' </summary>
    Private Function ReadExternalCell(ByVal obr As StreamReader, ByRef tl As String, ByRef LineNo As Integer, ByRef PCount As Integer) As Boolean
        Dim EndCellsFound = False
        Dim CCount As Integer = 0
        Dim FirstLoop As Boolean = True
        Dim ar As Integer = 0
        Dim RenameComplete As Boolean = False
        Do Until obr.Peek = -1
            If FirstLoop Then
                FirstLoop = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, True)
                PCount = WTF.UpdateCount(tl, PCount, "(", ")")
                CCount = WTF.UpdateCount(tl, CCount, "(", ")")
                If tl = "" Then Continue Do
                If CCount = 0 Then
                    EndCellsFound = True
                    Exit Do
                End If
            End If
            ar = WTF.SplitString(tl, " ")
            If VB.UCase(WTF.Aray(0)) = "(CELL" Then
                RenameComplete = False
                ' A bare (cell line carries nothing more; otherwise RedimDown is applied so that a
                ' form following on the same line, such as a rename, can be matched next.
                If ar = 1 Then Continue Do
                WTF.RedimDown(WTF.Aray, 1)
            End If
            ' Only the first rename after a (cell sets Pkg, so rename forms inside ports cannot
            ' overwrite it. Aray(1) is the identifier, not the quoted display string.
            If VB.UCase(WTF.Aray(0)) = "(RENAME" And RenameComplete = False Then
                Cells(UBound(Cells)).Pkg = WTF.Aray(1)
                RenameComplete = True
            End If
            If VB.UCase(WTF.Aray(0)) = "(INTERFACE" Then
                If ar = 1 Then
                    ' Ports are read only when (interface stands alone on its line.
                    Call ReadExternalPorts(obr, tl, LineNo, PCount)
                End If
            End If
            If CCount = 1 Then
                ReDim Preserve Cells(UBound(Cells) + 1)
                ReDim Preserve Cells(UBound(Cells)).Pins(0)
            End If
        Loop
        Return EndCellsFound
    End Function
    ''' <summary>
    ''' Reads the port forms of the current interface into the pins of the top Cells entry. The
    ''' (interface line was not counted, so its closing parenthesis drives CCount below zero and
    ''' ends the read.
    ''' </summary>
    Private Function ReadExternalPorts(ByVal obr As StreamReader, ByRef tl As String, ByRef LineNo As Integer, ByRef PCount As Integer) As Boolean
        Dim EndPortsFound As Boolean = False
        Dim CCount As Integer = 0
        Dim ar As Integer = 0
        Dim c As Integer = 0
        Dim FirstLoop As Boolean = True
        Do Until obr.Peek = -1
            tl = WTF.ReadLine(obr, LineNo, True, True)
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            CCount = WTF.UpdateCount(tl, CCount, "(", ")")
            ar = WTF.SplitString(tl, " ")
            c = UBound(Cells)
            If VB.UCase(WTF.Aray(0)) = "(PORT" Then
                ' The first port reuses the existing empty slot, and each later port appends one.
                If FirstLoop Then
                    FirstLoop = False
                Else
                    ReDim Preserve Cells(c).Pins(UBound(Cells(c).Pins) + 1)
                End If
                If ar = 1 Then
                    Continue Do
                End If
                WTF.RedimDown(WTF.Aray, 1)
            End If
            If VB.UCase(WTF.Aray(0)) = "(RENAME" Then
                ' Example: (rename &5 "A0") splits into (rename, &5 and "A0"). Pin is taken from
                ' &5 with the & removed, and PinName from the quoted token with parenthesis and
                ' quotes trimmed.
                Cells(c).Pins(UBound(Cells(c).Pins)).Pin = WTF.Aray(1)
                Cells(c).Pins(UBound(Cells(c).Pins)).Pin = WTF.TrimIt(Cells(c).Pins(UBound(Cells(c).Pins)).Pin, "&")
                Cells(c).Pins(UBound(Cells(c).Pins)).PinName = WTF.Aray(2)
                Cells(c).Pins(UBound(Cells(c).Pins)).PinName = WTF.TrimIt(Cells(c).Pins(UBound(Cells(c).Pins)).PinName, ")")
                Cells(c).Pins(UBound(Cells(c).Pins)).PinName = WTF.TrimIt(Cells(c).Pins(UBound(Cells(c).Pins)).PinName, """")
            End If
            If VB.UCase(WTF.Aray(0)) = "(DIRECTION" Then
                ' The direction token has its trailing parenthesis trimmed, so (direction INPUT)
                ' stores INPUT.
                Cells(c).Pins(UBound(Cells(c).Pins)).Dir = WTF.Aray(1)
                Cells(c).Pins(UBound(Cells(c).Pins)).Dir = WTF.TrimIt(Cells(c).Pins(UBound(Cells(c).Pins)).Dir, ")")
            End If
            If CCount < 0 Then
                ' An empty slot is appended after the last port, matching the SaveNet loop that
                ' stops at UBound - 1.
                ReDim Preserve Cells(c).Pins(UBound(Cells(c).Pins) + 1)

                If Not (Cells(c).Pins(UBound(Cells(c).Pins)).Dir = "" And
                    Cells(c).Pins(UBound(Cells(c).Pins)).Pin = "" And
                    Cells(c).Pins(UBound(Cells(c).Pins)).PinName = "") Then
                    ReDim Preserve Cells(c).Pins(UBound(Cells(c).Pins) + 1)

                End If
                EndPortsFound = True
                Exit Do
            End If
        Loop
        Return EndPortsFound
    End Function
    ''' <summary>
    ''' Pre-scans the whole file upper-cased with its own reader and returns "Standard" only if EDIF
    ''' followed by a space, EDIFVERSION 2 0 0, CELL and LIBRARY each appeared somewhere. Once EDIF,
    ''' the version and at least one of CELL or LIBRARY have been seen, each further line is checked
    ''' for stray punctuation and passed to NeedsPunctuation to update needs. On return, ln holds
    ''' the count of lines read, or the line of the first punctuation hit.
    ''' </summary>
    Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim ftp As String = ""
        Dim tl As String = ""
        Dim EC As Boolean = False
        Dim LC As Boolean = False
        Dim EL As Boolean = False
        Dim IsEDIF As Boolean = False
        Dim OT As Integer = 0
        Dim PunctErr As String = ""
        Dim ObR As New StreamReader(filn)
        ' needs starts over on each call, so an earlier file's result cannot carry over.
        needs = "()"""
        Do Until ObR.Peek = -1
            tl = VB.UCase(WTF.ReadLine(ObR, ln, False, True))
            If tl = "" Then Continue Do
            If tl.Contains("EDIF ") Then IsEDIF = True
            If tl.Contains("EDIFVERSION 2 0 0") Then EC = True
            If tl.Contains("LIBRARY") Then EL = True
            If tl.Contains("CELL") Then LC = True
            If IsEDIF And EC And (LC Or EL) Then
                ' And does not short-circuit, so HasPuncuation still runs on later lines. The
                ' first hit's line and PunctuationErr text are saved here and restored at the end,
                ' so the reported error is the first one found.
                If OT = 0 And DBA.HasPuncuation(tl, "{['=,:;#*|!^") Then
                    OT = ln
                    PunctErr = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(tl, needs)
            End If
        Loop
        If IsEDIF And EC And LC And EL Then
            ftp = "Standard"
        End If
        If OT <> 0 Then
            ln = OT
            DBA.PunctuationErr = PunctErr
        End If
        ObR.Close()
        ObR.Dispose()
        Return ftp
    End Function
    ''' <summary>
    ''' Starts on the (EDIF line already in tl and records which header forms appear. Once two lines
    ''' consisting only of ")" have been counted, the first line matching none of the keywords
    ''' reports each missing form as PM and ends the read. With the writer's layout, this happens on
    ''' the line that closes the written form.
    ''' </summary>
    Private Function ReadHeader(ByVal obr As StreamReader, ByRef HeaderErrors As String, ByRef LineNo As Integer, ByRef pcount As Integer, ByRef tl As String) As Boolean
        Dim FirstLoop As Boolean = True
        Dim EDIFVersion As Boolean = False
        Dim EDIFLevel As Boolean = False
        Dim KeyWordMap As Boolean = False
        Dim Status As Boolean = False
        Dim Written As Boolean = False
        Dim TimeStamp As Boolean = False
        Dim Program As Boolean = False
        Dim TotalCount As Integer = 0
        Dim SplitEd As Integer = 0
        Dim Err As String = ""
        'Reading Header
        Do Until obr.Peek = -1
            If FirstLoop Then
                FirstLoop = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, True)
                pcount = WTF.UpdateCount(tl, pcount, "(", ")")
            End If
            If tl = "" Then Continue Do
            If tl = ")" Then TotalCount = TotalCount + 1
            ' Lines starting with * are skipped without being checked.
            If WTF.LeftStr(tl, 1) = "*" Then Continue Do
            SplitEd = WTF.SplitString(tl, " ")
            ' The version and the bare (status and (written lines must match the whole line
            ' exactly, while the other forms are recognised by their first token.
            If VB.UCase(tl) = "(EDIFVERSION 2 0 0)" Then
                EDIFVersion = True
            ElseIf VB.UCase(WTF.Aray(0)) = "(EDIFLEVEL" Then
                EDIFLevel = True
            ElseIf VB.UCase(WTF.Aray(0)) = "(KEYWORDMAP" Then
                KeyWordMap = True
            ElseIf VB.UCase(tl) = "(STATUS" Then
                Status = True
            ElseIf VB.UCase(tl) = "(WRITTEN" Then
                Written = True
            ElseIf VB.UCase(WTF.Aray(0)) = "(TIMESTAMP" Then
                TimeStamp = True
            ElseIf VB.UCase(WTF.Aray(0)) = "(PROGRAM" Then
                Program = True
            ElseIf TotalCount = 2 Then
                If EDIFVersion = False Then DBA.AddToET("PM", LineNo, True, "H", tl, "EDIFVersion", Err, "E")
                If EDIFLevel = False Then DBA.AddToET("PM", LineNo, True, "H", tl, "EDIFLevel", Err, "E")
                If KeyWordMap = False Then DBA.AddToET("PM", LineNo, True, "H", tl, "keywordMap", Err, "E")
                If Status = False Then DBA.AddToET("PM", LineNo, True, "H", tl, "status", Err, "E")
                If Written = False Then DBA.AddToET("PM", LineNo, True, "H", tl, "written", Err, "E")
                If TimeStamp = False Then DBA.AddToET("PM", LineNo, True, "H", tl, "timeStamp", Err, "E")
                If Program = False Then DBA.AddToET("PM", LineNo, True, "H", tl, "program", Err, "E")
                GoTo EndLoadHeader
            End If
        Loop
EndLoadHeader:
        HeaderErrors = HeaderErrors & Err
        Return WTF.ToBool(Err)
    End Function
    ''' <summary>
    ''' Starts on the (net line in tl and passes each (net line it meets to ReadNet until end of
    ''' file. Returns WTF.ToBool of the collected net errors, which are also appended to NetErrors.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        Dim n As String = ""
        Dim EndNet As String = ""
        Dim NetToWrite As String = ""
        Dim count As Integer = 0
        Dim PinCount As Integer = 0
        Dim Comp, pin, ConductorName, pin1, NetLine, comp1, pin2 As String
        Dim pcn, pcf As String
        Dim NetPcn As Integer
        Dim CommForPin As String
        Dim NetLineNo As Integer
        Dim SaveIt As Boolean
        Dim lp As Integer = 0
        Dim StartLoop As Integer = 0
        pin = ""
        comp1 = ""
        ConductorName = ""
        pin1 = ""
        Dim NRcnt As Integer = 0
        Dim FirstNet As Boolean = True
        Dim EndNetB As Boolean = False
        Dim NetsFound As Boolean = False
        Dim ErrorFound As Boolean = False
        Dim PortRefFound As Boolean = False
        Dim JoinedFound As Boolean = False
        Dim NextNet As Boolean = False
        Dim Err As String = ""
        Dim Nexline As String = ""
        pcn = ""
        pcf = ""
        NetPcn = 0
        CommForPin = ""
        NetLineNo = 0
        SaveIt = False
        Dim NetFirstLoop As Boolean = True
        Dim NextNetss As String = ""
        Dim NextLineNumber As Integer = 0
        Dim NetFound As Boolean = True
        Dim infx As String = ""
        Dim FirstLoop As Boolean = True
        Dim SplitEd As Integer = 0
        Do Until obr.Peek = -1
            If FirstLoop Then
                FirstLoop = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, True)
                PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            End If
            If tl = "" Then Continue Do
            SplitEd = WTF.SplitString(tl, " ")
            If VB.UCase(WTF.Aray(0)) = "(NET" Then
                ' ReadNet consumes the whole joined form and leaves tl on the line that ended it;
                ' the net's own closing ")" is then skipped here.
                ReadNet(obr, LineNo, tl, PCount, Err)
            End If
            If tl = ")" Then Continue Do
        Loop
        If NetPcn = 1 Then
            DBA.AddToET("SNN", NextLineNumber, True, "N", Nexline, "", Err, "I")
        End If
        If NetFound = False Then
            DBA.AddEmptyNet(n, NextLineNumber, Nexline, Err)
        End If
        NetErrors = NetErrors & Err
        Return WTF.ToBool(Err)
    End Function
    ''' <summary>
    ''' Reads one net, starting from the (net line in tl. PinCount counts parentheses from the
    ''' following line onward; once (joined has been seen, a return to zero ends the net. With the
    ''' writer's layout, (joined brings PinCount to 1, each portRef raises it to 2 and its closing
    ''' line brings it back to 1, and the line closing joined brings it to 0.
    ''' </summary>
    Private Function ReadNet(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef tl As String, ByRef PCount As Integer, ByRef Errors As String) As Boolean
        Dim Done As Boolean
        Dim Comp, pin1, ConductorName, pin, comp1, Pin2 As String
        Dim NewNet As Boolean = True
        Dim JoinedFound As Boolean = False
        Dim EndNetFound As Boolean = False
        Dim NetLineNo As Integer = 0
        Dim NetLine As String = ""
        pin1 = ""
        pin = ""
        ConductorName = ""
        Comp = ""
        comp1 = ""
        Pin2 = ""
        Dim PinCount As Integer = 0
        Dim SplitEd As Integer = 0
        Dim pcn As String = ""
        Dim NetPcn As Integer = 0
        Dim A2 As String
        Dim CommForPin As String = ""
        Dim FirstLoop As Boolean = True
        Do Until obr.Peek = -1
            If FirstLoop Then
                FirstLoop = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, True)
                PCount = WTF.UpdateCount(tl, PCount, "(", ")")
                PinCount = WTF.UpdateCount(tl, PinCount, "(", ")")
                If tl = "" Then Continue Do
                If PinCount = 0 And JoinedFound Then
                    EndNetFound = True
                    ' A net without any portRef is reported through AddEmptyNet unless DDEN is
                    ' set; a net with exactly one portRef is logged as SNN.
                    If NetPcn = 0 Then
                        If Not DBA.DDEN Then DBA.AddEmptyNet(ConductorName, NetLineNo, NetLine, Errors)
                    End If
                    If NetPcn = 1 Then DBA.AddToET("SNN", NetLineNo, True, "N", NetLine, "", Errors, "I")
                    Exit Do
                End If
            End If
            SplitEd = WTF.SplitString(tl, " ")
            A2 = VB.UCase(WTF.Aray(0))
            If A2 = "(NET" Then
                ' (net NAME splits into two tokens, and (net (rename ID "Name") into four. In the
                ' rename cases, whether on the same line or on a separate (rename line, the stored
                ' name is the identifier token, not the quoted string.
                If SplitEd = 2 Then
                    NetLine = tl
                    NetLineNo = LineNo
                    ConductorName = WTF.Aray(1)
                ElseIf SplitEd = 4 Then
                    If VB.UCase(WTF.Aray(1)) = "(RENAME" Then
                        ConductorName = WTF.Aray(2)
                        ConductorName = WTF.TrimIt(ConductorName, """")
                        ConductorName = WTF.TrimIt(ConductorName, ")")
                        NetLine = tl
                        NetLineNo = LineNo
                    End If
                End If
            ElseIf A2 = "(RENAME" Then
                ConductorName = WTF.Aray(1)
                NetLine = tl
                NetLineNo = LineNo
            ElseIf A2 = "(JOINED" Then
                JoinedFound = True
            ElseIf A2 = "(PORTREF" Then
                NetPcn = NetPcn + 1
                pin1 = WTF.TrimIt(WTF.Aray(1), "&")
                If SplitEd = 4 Then
                    If VB.UCase(WTF.Aray(2)) = "(INSTANCEREF" Then
                        Comp = WTF.TrimIt(WTF.Aray(3), ")")
                        Comp = WTF.TrimIt(Comp, "&")
                        Call SaveNet(ConductorName, Comp, pin1, LineNo, NetLineNo, tl, NetLine, NewNet, Errors)
                    End If
                End If
            ElseIf A2 = "(INSTANCEREF" Then
                Comp = WTF.TrimIt(WTF.Aray(1), ")")
                Comp = WTF.TrimIt(Comp, "&")
                Call SaveNet(ConductorName, Comp, pin1, LineNo, NetLineNo, tl, NetLine, NewNet, Errors)
            End If
        Loop
        Return Done
    End Function
    ''' <summary>
    ''' Looks up a direction and pin name for the connection. It finds the component in DBA.Parts,
    ''' takes its Package, then matches a Cells entry by Pkg and a pin by number. PID becomes
    ''' Pin:Dir, e.g. 3:INPUT for pin 3 with direction INPUT, and stays empty when no direction is
    ''' known. A later match overwrites an earlier one, and AddNet is called whether or not anything
    ''' matched.
    ''' </summary>
    Private Function SaveNet(ByVal Net As String, ByVal C As String, ByVal Pin As String,
                             ByVal LineNo As Integer, ByVal NetLineNo As Integer, ByVal tl As String, ByVal NetLine As String, ByVal NewNet As Boolean, ByRef Errors As String) As Boolean

        Dim PID As String = ""
        Dim DIRect As String = ""
        Dim ConName As String = ""
        Dim cellname As String = ""
        If UBound(DBA.Parts) > 0 Then
            For i As Integer = 0 To UBound(DBA.Parts) - 1
                If DBA.Parts(i).Component = C Then
                    cellname = DBA.Parts(i).Package
                    ' A component without a package cannot be matched to an external cell.
                    If cellname = "" Then Continue For
                    For x As Integer = 0 To UBound(Cells) - 1
                        If Cells(x).Pkg = cellname Then
                            For y As Integer = 0 To UBound(Cells(x).Pins) - 1
                                If Cells(x).Pins(y).Pin = Pin Then
                                    DIRect = Cells(x).Pins(y).Dir
                                    If DIRect <> "" Then
                                        PID = Pin & ":" & DIRect
                                    End If
                                    ConName = Cells(x).Pins(y).PinName
                                End If
                            Next y
                        End If
                    Next x
                End If
            Next i
        End If
        Call DBA.AddNet(Net, C, Pin, PID, ConName, LineNo, NetLineNo, tl, NetLine, NewNet, Errors)
        Return True
    End Function
    ''' <summary>
    ''' Reads the contents form and passes each (instance line to ReadInstance. It stops at the
    ''' first (net line, leaving that line in tl for ReadNets; reaching end of file first logs EOFE
    ''' instead.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        Dim RefF As String = ""
        Dim typ As Integer = 0
        Dim NextLine As String = ""
        Dim Symbol, pname As String
        Symbol = ""
        pname = ""
        Dim A2 As String
        Dim A2Second As String = ""
        Dim A2Fourth As String
        Dim A2Sixth As String = ""
        Dim tll As String
        tll = ""
        Dim cx As Integer = 0
        Dim Comm As String = ""
        Do Until obr.Peek = -1
            tl = WTF.ReadLine(obr, LineNo, True, True)
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            If tl = "" Then Continue Do
            cx = WTF.SplitString(tl, " ")
            If VB.UCase(WTF.Aray(0)) = "(NET" Then GoTo EndComponents
            If VB.UCase(WTF.Aray(0)) = "(INSTANCE" Then Call ReadInstance(obr, tl, LineNo, PCount, Comm)
        Loop
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", Comm, "C")
EndComponents:
        PartErrors = PartErrors & Comm
        Return WTF.ToBool(Comm)
    End Function
    ''' <summary>
    ''' typ starts at 1 because the (instance line's own parenthesis is not counted. The component
    ''' is added once the count returns to 0 after both a cellRef and a libraryRef have been seen.
    ''' With the writer's layout, that happens on the line that closes the instance.
    ''' </summary>
    Private Function ReadInstance(ByVal obr As StreamReader, ByRef tl As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef Errors As String) As Boolean
        Dim IsInstanceFound As Boolean = False
        Dim typ As Integer = 1
        Dim FirstLoop As Boolean = True
        Dim cx As Integer = 0
        Dim PID, PN As String
        Dim Part, [Lib], Symbol As String
        Dim LibraryDone, PartDone As Boolean
        Symbol = ""
        Part = ""
        [Lib] = ""
        PID = ""
        PN = ""
        PartDone = False
        Dim DescFound As Boolean = False
        LibraryDone = False
        Do Until obr.Peek = -1
            If FirstLoop Then
                FirstLoop = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, True)
                PCount = WTF.UpdateCount(tl, PCount, "(", ")")
                typ = WTF.UpdateCount(tl, typ, "(", ")")
                If tl = "" Then Continue Do
                If typ = 0 And PartDone And LibraryDone Then
                    ' The component is passed on with its designator, part name, part, library and
                    ' value; without both references, reading continues past this closing line.
                    DBA.AddComponent(Symbol, False, PN, False, Part, False, [Lib], False, PID, LineNo, tl, True, Errors)
                    IsInstanceFound = True
                    Exit Do
                End If
            End If
            cx = WTF.SplitString(tl, " ")
            If VB.UCase(WTF.Aray(0)) = "(INSTANCE" Then
                If cx = 1 Then Continue Do
                WTF.RedimDown(WTF.Aray, 1)
            End If
            Select Case VB.UCase(WTF.Aray(0))
                Case "(RENAME"
                    ' Symbol is the rename identifier with & removed, i.e. the component
                    ' designator.
                    Symbol = WTF.TrimIt(WTF.Aray(1), "&")
                Case "(CELLREF"
                    Part = WTF.TrimIt(WTF.Aray(1), "&")
                    PartDone = True
                Case "(LIBRARYREF"
                    ' Only the trailing parenthesis is trimmed from the library name.
                    [Lib] = WTF.TrimIt(WTF.Aray(1), ")")
                    LibraryDone = True
                Case "(PROPERTY"
                    Select Case VB.UCase(WTF.Aray(1))
                        Case "PARTVALUE", "VALUE"
                            ' RedimIt gives Aray four slots, so Aray(2) and Aray(3) can be read
                            ' even on short lines. Example: (property PartValue (string "10k"))
                            ' takes the fourth token, trimmed of quotes and parenthesis, while a
                            ' form without (string takes the third.
                            WTF.RedimIt(WTF.Aray, 4)
                            If VB.UCase(WTF.Aray(2)) = "(STRING" Then
                                PID = WTF.Aray(3)
                            Else
                                PID = WTF.Aray(2)
                            End If
                            PID = WTF.TrimIt(PID, """")
                            PID = WTF.TrimIt(PID, ")")
                        Case "PARTNAME", "NAME"
                            WTF.RedimIt(WTF.Aray, 4)
                            If VB.UCase(WTF.Aray(2)) = "(STRING" Then
                                PN = WTF.Aray(3)
                            Else
                                PN = WTF.Aray(2)
                            End If
                            PN = WTF.TrimIt(PN, """")
                            PN = WTF.TrimIt(PN, ")")
                    End Select
            End Select
        Loop
        Return IsInstanceFound
    End Function
#End Region
#Region "Check Library Header"
    ''' <summary>
    ''' Logs one PM entry for each False flag, naming the missing library-level form, and returns
    ''' the accumulated text.
    ''' </summary>
    Private Function CheckLibHeader(ByVal n1 As Boolean, ByVal n2 As Boolean,
                                    ByVal n3 As Boolean, ByVal n4 As Boolean,
                                    ByVal n5 As Boolean, ByVal n6 As Boolean, ByVal LineNo As Integer) As String
        Dim Line As String = ""
        If n1 = False Then DBA.AddToET("PM", LineNo, True, "L", Line, "(cell", Line, "E")
        If n2 = False Then DBA.AddToET("PM", LineNo, True, "L", Line, "(cellType", Line, "E")
        If n3 = False Then DBA.AddToET("PM", LineNo, True, "L", Line, "(view", Line, "E")
        If n4 = False Then DBA.AddToET("PM", LineNo, True, "L", Line, "(viewType", Line, "E")
        If n5 = False Then DBA.AddToET("PM", LineNo, True, "L", Line, "(Interface", Line, "E")
        If n6 = False Then DBA.AddToET("PM", LineNo, True, "L", Line, "(contents", Line, "E")
        Return Line
    End Function
#End Region
End Class
