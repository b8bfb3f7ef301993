' Sets up and drives the main form. On load it creates the working folders, reads settings, clears
' every grid and text view, lays out the tab control, and then restores either the last project or
' the saved output format. Form key handlers send Ctrl+F, F1 to F3 and F5 to find, tutorial,
' search and generation, and send Ctrl+1 or Ctrl+2 to the two compare slots, using a CTRL flag
' raised on key down and lowered on key up. RS and RSNL size the grids from stored column
' percentages. ClearAll, SetUpTabs and LoadPL rebuild the PL, XL and NL grids, and AddTab5 and
' ClearTab5 add or remove the sixth tab.
Imports WireListTranslator.General
Imports WireListTranslator.Vars
Imports WireListTranslator.CSVInOut
Imports WireListTranslator.Main
Imports WireListTranslator.DBArrays
Imports WireListTranslator.DBF
Imports WireListTranslator.ErrorLog
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Private Sub Main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Nothing happens until nets are loaded. The data arrays keep one spare slot at the end,
        ' so UBound(DBA.Nets) of 0 means there are no nets.
        If UBound(DBA.Nets) = 0 Then Exit Sub

        'handle ctrl-F
        If (e.KeyCode And Keys.KeyCode) = Keys.F AndAlso e.Modifiers = Keys.Control Then
            ' SuppressKeyPress stops the F from also reaching the focused control as a typed
            ' character.
            e.SuppressKeyPress = True
            _Find.ShowDialog()
            Exit Sub
        End If

        Dim DV As DataGridView
        Select Case e.KeyCode
            ' Pressing Ctrl alone commits any edit in progress on the visible grid. It also sets
            ' CTRL, which Main_KeyUp reads for Ctrl+1 and Ctrl+2.
            Case Keys.ControlKey
                CTRL = True
                ' Tab 0 holds no grid, so the index is shifted down by one. Tab 1 maps to PL, tab
                ' 2 to NL and tab 3 to XL (the Part List, Wire List and Out Xref pages), and any
                ' other tab falls through.
                Select Case SST.SelectedIndex - 1
                    Case 0
                        PL.EndEdit()
                    Case 1
                        NL.EndEdit()
                    Case 2
                        XL.EndEdit()
                End Select
                Exit Sub
            Case Else
                ' Keys typed while T has focus are left to T.
                If T.Focused Then Exit Sub
                Select Case SST.SelectedIndex - 1
                    Case 0
                        DV = PL
                    Case 1
                        DV = NL
                    Case 2
                        DV = XL
                    ' Any other tab leaves DV unset, so the handler exits before DV is read.
                    Case Else
                        Exit Sub
                End Select
        End Select
        ' Column and row of the current cell of the grid on screen.
        Dim C As Integer = DV.CurrentCellAddress.X
        Dim R As Integer = DV.CurrentCellAddress.Y
        Select Case e.KeyCode
            Case Keys.F1
                DoDoTutorial()
            Case Keys.F2
                ' F2 always works on NL. From another tab it switches to tab 2 and starts at the
                ' first cell; on the NL tab it starts from the current cell.
                If NOT DV Is NL Then
                    SST.SelectedIndex = 2
                    C = 0 : R = 0
                    NL.CurrentCell = NL.Rows(0).Cells(0)
                End If
                GoToNext(NL, Color.Tomato, False, C, R)
            Case Keys.F3
                ' GoToNext is given the row below the current one, so it starts past the current
                ' cell.
                GoToNext(DV, Color.White, True, C, R + 1)
            Case Keys.F5
                ' F5 does nothing while the generate command is disabled. GenMode then picks CSV
                ' export, the scripting window (shown, or brought forward if already open), or
                ' wire list generation.
                If DoGenerateWireList.Enabled = True Then
                    If GenMode = "CSV" Then
                        DoDoExportCSVFile()
                    ElseIf GenMode = "Scripting" Then
                        If _SCR.Visible = False Then
                            _SCR.Show()
                        Else
                            _SCR.BringToFront()
                        End If
                    Else
                        ' DBA.DAR is held False only for this generation and put back afterwards.
                        ' If GenerateWireListChk returns False, the flag is never touched.
                        Dim DARSAV As Boolean = DBA.DAR
                        If GenerateWireListChk() = False Then Exit Select
                        DBA.DAR = False
                        DoDoGenerateWireList(True)
                        DBA.DAR = DARSAV
                    End If
                End If
        End Select
    End Sub

    Private Sub Main_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' When GV is "NL" and GVCol is 3 (the Alt Pad column, which ClearAll makes editable), any
        ' character CkKeyCode rejects is swallowed by setting Handled. Other grids and columns
        ' accept every key.
        Select Case GV
            Case "NL"
                Select Case GVCol
                    Case 3
                        If CkKeyCode(e.KeyChar) = True Then Exit Sub
                        e.Handled = True
                End Select
        End Select
    End Sub

    Private Sub Main_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Lowering CTRL on release keeps a later plain 1 or 2 from counting as a compare shortcut.
        If e.KeyCode = Keys.ControlKey Then CTRL = False
        ' Ctrl+1 assigns the loaded list to compare slot 1, but only when nets are loaded and
        ' compare mode is on. And does not short-circuit, so all four tests are evaluated each
        ' time.
        If e.KeyCode = Keys.D1 And UBound(DBA.Nets) > 0 And CTRL = True And CompareActive = True Then
            DoDoNetlist1()
            Dim mes As String = "File assigned to Compare 1"
            Dim cap As String = "Compare Assignment"
            Dim sty As MsgBoxStyle = MsgBoxStyle.Information
            MsgBox(mes, sty, cap)
        End If
        ' Ctrl+2 does the same for compare slot 2.
        If e.KeyCode = Keys.D2 And UBound(DBA.Nets) > 0 And CTRL = True And CompareActive = True Then
            DoDoNetlist2()
            Dim mes As String = "File assigned to Compare 2"
            Dim cap As String = "Compare Assignment"
            Dim sty As MsgBoxStyle = MsgBoxStyle.Information
            MsgBox(mes, sty, cap)
        End If
    End Sub

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' XACT switches the window title, takes the icon from Splash and sets BasePath before
        ' CheckDirectories uses it. Otherwise BasePath keeps whatever it already holds.
        If XACT = True Then
            Me.Text = "X-ACT T - Wire List Translator"
            Me.Icon = Splash.Icon
            BasePath = "C:\Fenraren\X-ACT\WireListTranslator\"
        Else
            Me.Text = "Brightfield Tools -Dranevia - Wire List Translator"
        End If

        CheckDirectories()
        ' The single-slot arrays are created only when StartArraysMade is False.
        If StartArraysMade = False Then
            _LM.SetCMD(CMDtxt)
            ReDim DBA.CTyp(0)
            ReDim DBA.CTyp1(0)
            ReDim DBA.CTyp2(0)
            ReDim _CSVInOut.PLXIn(0)
            ReDim _CSVInOut.NLXIn(0)
            ReDim _CSVInOut.PLXOut(0)
            ReDim _CSVInOut.NLXOut(0)
            ReDim DBA.BoardVertex(0)
            ReDim DBA.CompPosition(0)
        End If
        Dim SVDoAutoRename As Boolean = False
        ' GotoLineNumber, T and CMDtxt are moved to Left -1000, which places them outside the
        ' visible form area.
        _LM.SetGotoLineNumber(GotoLineNumber) : GotoLineNumber.Left = -1000
        Dim SR1 As String = ""
        Dim SR2 As String = ""
        BuildMenu()
        SetDBA()
        Lic.SetNoLic(NoLic)
        ' DoManageLicense is hidden when NoLic is set, but a non-empty EnableMode shows it anyway.
        DoManageLicense.Visible = Not NoLic
        If Not EnableMode = "" Then DoManageLicense.Visible = True
        Lic.GetEnableData()
        T.Left = -1000
        CMDtxt.Left = -1000
        ' Both compare slots and all grids are emptied before the settings are read, so loading
        ' starts from a blank state.
        ClearCompareDB(1)
        ClearCompareDB(2)
        ClearAll()
        ' The part list tab starts out removed; AddTab5 brings it back with OutPart on it.
        ClearTab5()
        ' GenMode gets a default value before LoadIni and LoadDefaults run.
        GenMode = "EDWin"
        LoadIni()
        LoadDefaults()
        ' DBA.DAR is saved and held False during the project or format restore below, then put
        ' back at the end of the load.
        SVDoAutoRename = DBA.DAR
        DBA.DAR = False
        ' SR1 and SR2 capture the mode and sub-format as loaded from settings, before
        ' OutFileChanged runs.
        SR1 = GenMode
        SR2 = DBA.SubOutFileFormat
        OpenTTips()
        LoadTTips()
        ' The settings are in, so the window may now be laid out.
        ResizeIt = True
        RS()
        UpdateEnables()
        ' A saved project is reopened only when its path is set and DBA.DLL is True. Otherwise
        ' OutFileChanged is called with an empty value, SubOutFileFormat is restored from SR2, and
        ' the second call with SR1 sees the loaded format whatever the first call changed.
        If Not Projects(0).Path = "" And DBA.DLL = True Then
            LoadProject(Projects(0).Path)
        Else
            OutFileChanged("")
            DBA.SubOutFileFormat = SR2
            OutFileChanged(SR1)
        End If
        DBA.DAR = SVDoAutoRename
        ' Tab 0 has no grid, so Main_KeyDown ignores navigation keys until the user changes tab.
        SST.SelectedIndex = 0
        T.Select()
        Splash.Hide()
        ' The saved position is applied only when both coordinates are non-zero. A zero in either
        ' one leaves the default placement.
        If MainTop = 0 Or MainLeft = 0 Then Exit Sub
        Me.Left = MainLeft
        Me.Top = MainTop
    End Sub

    Private Sub CheckDirectories()
        ' Existence is tested with a trailing backslash, while creation omits it; both name the
        ' same folder. BasePath must end in a backslash for the joined names to be subfolders.
        If Not System.IO.Directory.Exists(BasePath) Then System.IO.Directory.CreateDirectory(BasePath)
        If Not System.IO.Directory.Exists(BasePath & "Config\") Then System.IO.Directory.CreateDirectory(BasePath & "Config")
        If Not System.IO.Directory.Exists(BasePath & "Documents\") Then System.IO.Directory.CreateDirectory(BasePath & "Documents")
        If Not System.IO.Directory.Exists(BasePath & "Projects\") Then System.IO.Directory.CreateDirectory(BasePath & "Projects")
        If Not System.IO.Directory.Exists(BasePath & "Xref\") Then System.IO.Directory.CreateDirectory(BasePath & "Xref")
    End Sub

    Private Sub Main_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Every resize runs RS, which does nothing until Main_Load sets ResizeIt.
        RS()
    End Sub

    Private Sub RS()
        If ResizeIt = False Then Exit Sub
        ' RSing is True only while this layout runs.
        RSing = True
        Dim ColPct As Single = 0.0
        Dim ColWid As Integer = 0
        Dim X As Integer = 0
        SST.Left = 10
        ' The tab control sits below the menu, and also below TB when TB is visible. Its height
        ' subtracts the menu, the toolbar when shown, the status bar and a fixed 47 pixels.
        If TB.Visible = True Then
            SST.Top = MMenu.Height + TB.Height
        Else
            SST.Top = MMenu.Height
        End If
        SST.Width = Me.Width - 33
        If TB.Visible = True Then
            SST.Height = Me.Height - MMenu.Height - 47 - TB.Height - Stats.Height
        Else
            SST.Height = Me.Height - MMenu.Height - 47 - Stats.Height
        End If
        ' Each grid is inset 5 pixels and kept 20 pixels narrower and 35 pixels shorter than the
        ' tab control.
        PL.Left = 5 : PL.Top = 5 : PL.Width = SST.Width - 20 : PL.Height = SST.Height - 35
        ' PartCol holds column percentages of the usable width, which is the grid width less 22. A
        ' zero entry gets an equal share, and each minimum is half the equal share. Example: a
        ' width of 722 with 7 columns leaves 700, an equal share of 100 and a minimum of 50;
        ' PartCol(X) = 20 gives 140.
        ColPct = CSng(1 / PL.ColumnCount)
        ColWid = CInt(CSng((PL.Width - 22) * ColPct)) \ 2
        For X = 0 To PL.ColumnCount - 1
            PL.Columns(X).MinimumWidth = ColWid
            If NOT PartCol(X) = 0 Then
                PL.Columns(X).Width = ((PL.Width - 22) * (PartCol(X) / 100))
            Else
                PL.Columns(X).Width = CSng((PL.Width - 22) * ColPct)
            End If
        Next
        ' When the first entry of PartCol is zero, CalcPLcol is called with the grid and PartCol
        ' after the widths above are set.
        If PartCol(0) = 0 Then CalcPLcol(PL, PartCol)
        ' XL follows the same rule, using XLCol.
        XL.Left = 5 : XL.Top = 5 : XL.Width = SST.Width - 20 : XL.Height = SST.Height - 35
        ColPct = CSng(1 / XL.ColumnCount)
        ColWid = CInt(CSng((XL.Width - 22) * ColPct)) \ 2
        For X = 0 To XL.ColumnCount - 1
            XL.Columns(X).MinimumWidth = ColWid
            If NOT XLCol(X) = 0 Then
                XL.Columns(X).Width = ((XL.Width - 22) * (XLCol(X) / 100))
            Else
                XL.Columns(X).Width = CSng((XL.Width - 22) * ColPct)
            End If
        Next
        If XLCol(0) = 0 Then CalcPLcol(XL, XLCol)
        ' NL is sized by RSNL, which is also callable on its own.
        RSNL()
        InNet.Left = 5 : InNet.Top = 5 : InNet.Width = SST.Width - 20 : InNet.Height = SST.Height - 35
        OutNet.Left = 5 : OutNet.Top = 5 : OutNet.Width = SST.Width - 20 : OutNet.Height = SST.Height - 35
        ' OutPart is sized only while the sixth tab exists; AddTab5 adds it.
        If SST.TabCount = 6 Then
            OutPart.Left = 5 : OutPart.Top = 5
            OutPart.Width = SST.Width - 20 : OutPart.Height = SST.Height - 35
        End If
        RSing = False
    End Sub

    ''' <summary>
    ''' Sizes NL with the same inset and percentage rule as RS, using NetCol. Unlike RS, it does not
    ''' check ResizeIt.
    ''' </summary>
    Private Sub RSNL()
        Dim ColPct As Single = 0.0
        Dim ColWid As Integer = 0
        Dim X As Integer = 0
        NL.Left = 5 : NL.Top = 5
        NL.Width = SST.Width - 20
        NL.Height = SST.Height - 35
        ColPct = CSng(1 / NL.ColumnCount)
        ColWid = CInt(CSng((NL.Width - 22) * ColPct)) \ 2
        For X = 0 To NL.ColumnCount - 1
            NL.Columns(X).MinimumWidth = ColWid
            If NOT NetCol(X) = 0 Then
                NL.Columns(X).Width = ((NL.Width - 22) * (NetCol(X) / 100))
            Else
                NL.Columns(X).Width = CSng((NL.Width - 22) * ColPct)
            End If
        Next
        If NetCol(0) = 0 Then CalcPLcol(NL, NetCol)
    End Sub

    ''' <summary>
    ''' Returns the form to its no-file state. It clears errors, totals, change flags and text
    ''' views, resets the tab titles, and rebuilds the three grids with fixed columns and no rows.
    ''' </summary>
    Public Sub ClearAll()
        ClearErrors()
        ReDim TotalNets(0) : TotalNodes = 0
        ReDim TotalParts(0)
        ProjectLoaded = False
        InMode = ""
        InNet.Clear()
        OutNet.Clear()
        OutPart.Clear()
        Dim X As Integer = 0
        InXrefChanged = False
        OutXrefChanged = False
        AltPinsChanged = False
        ClearDB()
        SST.TabPages(0).Text = "Input Wire List"
        SST.TabPages(1).Text = "Part List"
        SST.TabPages(2).Text = "Wire List"
        SST.TabPages(3).Text = "Out Xref"
        SST.TabPages(4).Text = "Output Wire List"
        PL.Rows.Clear()
        XL.Rows.Clear()
        NL.Rows.Clear()
        ' One row is created so the Item(column, 0) styles can be addressed. RowCount is set back
        ' to 0 once each grid's columns are done.
        PL.RowCount = 1
        PL.ColumnCount = 7
        For X = 0 To PL.Columns.Count - 1 : PL.Columns(X).SortMode = DataGridViewColumnSortMode.NotSortable : Next
        PL.Columns(0).HeaderText = "Component"
        PL.Columns(1).HeaderText = "Type"
        PL.Columns(2).HeaderText = "Part"
        PL.Columns(3).HeaderText = "Pkg / Symbol"
        PL.Columns(4).HeaderText = "Library"
        PL.Columns(5).HeaderText = "Value"
        PL.Columns(6).HeaderText = "XRef ID"
        ' Across the grids, white marks editable columns and cyan marks read-only ones. On PL only
        ' XRef ID can be edited.
        PL.Columns(0).ReadOnly = True : PL.Columns(1).ReadOnly = True : PL.Columns(2).ReadOnly = True
        PL.Columns(3).ReadOnly = True : PL.Columns(4).ReadOnly = True : PL.Columns(5).ReadOnly = True
        PL.Columns(6).ReadOnly = False
        PL.Item(0, 0).Style.BackColor = Color.Cyan
        PL.Item(1, 0).Style.BackColor = Color.Cyan
        PL.Item(2, 0).Style.BackColor = Color.Cyan
        PL.Item(3, 0).Style.BackColor = Color.Cyan
        PL.Item(4, 0).Style.BackColor = Color.Cyan
        PL.Item(5, 0).Style.BackColor = Color.Cyan
        PL.Item(6, 0).Style.BackColor = Color.White
        PL.Item(0, 0).Style.SelectionBackColor = Color.Cyan
        PL.Item(1, 0).Style.SelectionBackColor = Color.Cyan
        PL.Item(2, 0).Style.SelectionBackColor = Color.Cyan
        PL.Item(3, 0).Style.SelectionBackColor = Color.Cyan
        PL.Item(4, 0).Style.SelectionBackColor = Color.Cyan
        PL.Item(5, 0).Style.SelectionBackColor = Color.Cyan
        PL.Item(6, 0).Style.SelectionBackColor = Color.White
        ' Moves focus to T, away from the grid being rebuilt.
        T.Select()

        PL.RowCount = 0
        XL.RowCount = 1
        XL.ColumnCount = 6
        For X = 0 To XL.Columns.Count - 1 : XL.Columns(X).SortMode = DataGridViewColumnSortMode.NotSortable : Next
        XL.Columns(0).HeaderText = "Type"
        XL.Columns(1).HeaderText = "Part"
        XL.Columns(2).HeaderText = "Pkg / Symbol"
        XL.Columns(3).HeaderText = "Library"
        XL.Columns(4).HeaderText = "Value"
        XL.Columns(5).HeaderText = "XRef ID"
        ' On XL, the Part, Pkg / Symbol and Library columns are editable.
        XL.Columns(0).ReadOnly = True : XL.Columns(1).ReadOnly = False : XL.Columns(2).ReadOnly = False
        XL.Columns(3).ReadOnly = False : XL.Columns(4).ReadOnly = True : XL.Columns(5).ReadOnly = True
        XL.Item(0, 0).Style.BackColor = Color.Cyan
        XL.Item(1, 0).Style.BackColor = Color.White
        XL.Item(2, 0).Style.BackColor = Color.White
        XL.Item(3, 0).Style.BackColor = Color.White
        XL.Item(4, 0).Style.BackColor = Color.Cyan
        XL.Item(5, 0).Style.BackColor = Color.Cyan
        XL.Item(0, 0).Style.SelectionBackColor = Color.Cyan
        XL.Item(1, 0).Style.SelectionBackColor = Color.White
        XL.Item(2, 0).Style.SelectionBackColor = Color.White
        XL.Item(3, 0).Style.SelectionBackColor = Color.White
        XL.Item(4, 0).Style.SelectionBackColor = Color.Cyan
        XL.Item(5, 0).Style.SelectionBackColor = Color.Cyan
        T.Select()

        XL.RowCount = 0
        NL.RowCount = 1
        NL.ColumnCount = 4
        For X = 0 To NL.Columns.Count - 1 : NL.Columns(X).SortMode = DataGridViewColumnSortMode.NotSortable : Next
        NL.Columns(0).HeaderText = "Net"
        NL.Columns(1).HeaderText = "Component"
        NL.Columns(2).HeaderText = "Pad"
        NL.Columns(3).HeaderText = "Alt Pad"
        If NL.ColumnCount = 6 Then
            NL.Columns(4).HeaderText = "Pad Name"
            NL.Columns(5).HeaderText = "Alt Pad Name"
        End If
        ' On NL only Alt Pad is editable, which is the column Main_KeyPress filters.
        NL.Columns(0).ReadOnly = True : NL.Columns(1).ReadOnly = True : NL.Columns(2).ReadOnly = True
        NL.Columns(3).ReadOnly = False
        If NL.ColumnCount = 6 Then NL.Columns(4).ReadOnly = True : NL.Columns(5).ReadOnly = False
        NL.Item(0, 0).Style.BackColor = Color.Cyan
        NL.Item(1, 0).Style.BackColor = Color.Cyan
        NL.Item(2, 0).Style.BackColor = Color.Cyan
        NL.Item(3, 0).Style.BackColor = Color.White
        If NL.ColumnCount = 6 Then NL.Item(4, 0).Style.BackColor = Color.Cyan : NL.Item(5, 0).Style.BackColor = Color.White
        NL.Item(0, 0).Style.SelectionBackColor = Color.Cyan
        NL.Item(1, 0).Style.SelectionBackColor = Color.Cyan
        NL.Item(2, 0).Style.SelectionBackColor = Color.Cyan
        NL.Item(3, 0).Style.SelectionBackColor = Color.White
        If NL.ColumnCount = 6 Then NL.Item(4, 0).Style.SelectionBackColor = Color.Cyan : NL.Item(5, 0).Style.SelectionBackColor = Color.White
        T.Select()

        NL.RowCount = 0
        ' Leaves no tab selected until a list is loaded. The page shown is hidden first, as Mono's
        ' TabControl leaves it on top when nothing is selected.
        If SST.SelectedIndex > -1 Then SST.SelectedTab.Hide()
        SST.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Adds the sixth tab and moves OutPart onto it, but only when exactly five tabs exist, so
    ''' repeated calls add nothing.
    ''' </summary>
    Public Sub AddTab5()
        If SST.TabCount = 5 Then
            SST.TabPages.Add(New TabPage("Out Part List"))
            SST.TabPages(5).Controls.Add(OutPart)
            OutPart.BackColor = OutNet.BackColor
            OutPart.Multiline = True : OutPart.ReadOnly = True
            OutPart.Font = New Font("Courier New", 9)
            OutPart.WordWrap = False : OutPart.ScrollBars = RichTextBoxScrollBars.Both
            ' Removing the handler before adding it keeps a single SelectionChanged subscription
            ' when the tab is removed by ClearTab5 and added again.
            RemoveHandler OutPart.SelectionChanged, AddressOf OutPart_SelectionChanged
            AddHandler OutPart.SelectionChanged, AddressOf OutPart_SelectionChanged
            ' RS now sees six tabs and sizes OutPart.
            RS()
            OutPart.ContextMenuStrip = OutMenu
        End If
    End Sub

    ''' <summary>
    ''' Removes the sixth tab and takes OutPart off the tab control, leaving five tabs; it does
    ''' nothing when there are not six.
    ''' </summary>
    Public Sub ClearTab5()
        If SST.TabCount = 6 Then
            SST.Controls.Remove(OutPart)
            SST.TabPages.Remove(SST.TabPages(5))
        End If
    End Sub

    ''' <summary>
    ''' Fills PL from DBA.Parts, one row per used entry.
    ''' </summary>
    Public Sub LoadPL()
        T.Select()
        PL.RowCount = 0
        ' Template styles are set while the grid is empty, so every row added below takes them.
        PL.Columns(0).CellTemplate.Style.BackColor = Color.Cyan
        PL.Columns(1).CellTemplate.Style.BackColor = Color.Cyan
        PL.Columns(2).CellTemplate.Style.BackColor = Color.Cyan
        PL.Columns(3).CellTemplate.Style.BackColor = Color.Cyan
        PL.Columns(4).CellTemplate.Style.BackColor = Color.Cyan
        PL.Columns(5).CellTemplate.Style.BackColor = Color.Cyan
        PL.Columns(6).CellTemplate.Style.BackColor = Color.White
        PL.Columns(0).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        PL.Columns(1).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        PL.Columns(2).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        PL.Columns(3).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        PL.Columns(4).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        PL.Columns(5).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        PL.Columns(6).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        PL.Columns(0).CellTemplate.Style.SelectionBackColor = Color.Cyan
        PL.Columns(1).CellTemplate.Style.SelectionBackColor = Color.Cyan
        PL.Columns(2).CellTemplate.Style.SelectionBackColor = Color.Cyan
        PL.Columns(3).CellTemplate.Style.SelectionBackColor = Color.Cyan
        PL.Columns(4).CellTemplate.Style.SelectionBackColor = Color.Cyan
        PL.Columns(5).CellTemplate.Style.SelectionBackColor = Color.Cyan
        PL.Columns(6).CellTemplate.Style.SelectionBackColor = Color.White
        PL.Columns(0).CellTemplate.Style.SelectionForeColor = Color.Black
        PL.Columns(1).CellTemplate.Style.SelectionForeColor = Color.Black
        PL.Columns(2).CellTemplate.Style.SelectionForeColor = Color.Black
        PL.Columns(3).CellTemplate.Style.SelectionForeColor = Color.Black
        PL.Columns(4).CellTemplate.Style.SelectionForeColor = Color.Black
        PL.Columns(5).CellTemplate.Style.SelectionForeColor = Color.Black
        PL.Columns(6).CellTemplate.Style.SelectionForeColor = Color.Black
        PL.RowCount = 1

        ' The last array slot is spare, so entries run to UBound - 1. A row is added after each
        ' entry and the extra row is dropped at the end. Example: UBound 3 gives entries 0 to 2;
        ' rows grow from 1 to 4 and end at 3. UBound 0 ends with no rows.
        Dim X As Integer
        For X = 0 To UBound(DBA.Parts) - 1
            PL.Rows(X).Cells(0).Value = DBA.Parts(X).Component
            PL.Rows(X).Cells(1).Value = DBA.Parts(X).CompType
            PL.Rows(X).Cells(2).Value = DBA.Parts(X).Part
            PL.Rows(X).Cells(3).Value = DBA.Parts(X).Package
            PL.Rows(X).Cells(4).Value = DBA.Parts(X).Library
            PL.Rows(X).Cells(5).Value = DBA.Parts(X).Value
            PL.Rows(X).Cells(6).Value = DBA.Parts(X).XRefID
            PL.RowCount = PL.RowCount + 1
        Next X
        PL.RowCount = PL.RowCount - 1
    End Sub

    ''' <summary>
    ''' Colors the XRef ID cell of every PL row LightCyan when NetOnly is True and white otherwise,
    ''' for both the normal and the selected state.
    ''' </summary>
    Public Sub UpdatePLColor()
        If PL.Rows.Count = 0 Then Exit Sub
        Dim R As Integer = 0
        R = PL.CurrentCellAddress.Y
        If R = -1 Then R = 1
        Dim C As Color
        T.Select()
        If NetOnly = True Then C = Color.LightCyan Else C = Color.White
        For R = 0 To PL.Rows.Count - 1
            PL.Item(6, R).Style.BackColor = C
            PL.Item(6, R).Style.SelectionBackColor = C
        Next
    End Sub

    ''' <summary>
    ''' Prepares the form for a new input of the given mode. ClearAll must run first because it
    ''' blanks InMode, which is then set from Mode.
    ''' </summary>
    Public Sub SetUpTabs(ByVal Mode As String)
        Dim X As Integer = 0
        ClearAll()
        InMode = Mode
        SST.TabPages(0).Text = "Input File"
        SST.TabPages(1).Text = "Part List"
        SST.TabPages(2).Text = "Wire List"
        SST.TabPages(3).Text = "Out Xref"
        ' The output tab title and XL's first column header include the current GenMode.
        SST.TabPages(4).Text = GenMode & " Wire List"
        ' Single-slot arrays mean no parts and no nets, so Main_KeyDown and the compare shortcuts
        ' stay inactive until a list is loaded.
        ReDim DBA.Parts(0)
        ReDim DBA.Nets(0)
        RS()

        ' Unlike ClearAll, this leaves XL and NL with one styled row each.
        XL.RowCount = 1
        XL.ColumnCount = 6
        For X = 0 To XL.Columns.Count - 1 : XL.Columns(X).SortMode = DataGridViewColumnSortMode.NotSortable : Next
        XL.Columns(0).HeaderText = GenMode & " Type"
        XL.Columns(1).HeaderText = "Part"
        XL.Columns(2).HeaderText = "Pkg / Symbol"
        XL.Columns(3).HeaderText = "Library"
        XL.Columns(4).HeaderText = "Value"
        XL.Columns(5).HeaderText = "XRef ID"
        XL.Columns(0).ReadOnly = True : XL.Columns(1).ReadOnly = False : XL.Columns(2).ReadOnly = False
        XL.Columns(3).ReadOnly = False : XL.Columns(4).ReadOnly = True : XL.Columns(5).ReadOnly = True
        XL.Item(0, 0).Style.BackColor = Color.Cyan : XL.Item(1, 0).Style.BackColor = Color.White
        XL.Item(2, 0).Style.BackColor = Color.White : XL.Item(3, 0).Style.BackColor = Color.White
        XL.Item(4, 0).Style.BackColor = Color.Cyan : XL.Item(5, 0).Style.BackColor = Color.Cyan

        NL.RowCount = 1
        NL.ColumnCount = 4
        For X = 0 To NL.Columns.Count - 1 : NL.Columns(X).SortMode = DataGridViewColumnSortMode.NotSortable : Next
        NL.Columns(0).HeaderText = "Net"
        NL.Columns(1).HeaderText = "Component"
        NL.Columns(2).HeaderText = "Pad"
        NL.Columns(3).HeaderText = "Alt Pad"
        If NL.ColumnCount = 6 Then NL.Columns(4).HeaderText = "Pad Name" : NL.Columns(5).HeaderText = "Alt Pad Name"
        NL.Columns(0).ReadOnly = True : NL.Columns(1).ReadOnly = True : NL.Columns(2).ReadOnly = True
        NL.Columns(3).ReadOnly = False
        If NL.ColumnCount = 6 Then NL.Columns(4).ReadOnly = True : NL.Columns(5).ReadOnly = False
        NL.Item(0, 0).Style.BackColor = Color.Cyan : NL.Item(1, 0).Style.BackColor = Color.Cyan
        NL.Item(2, 0).Style.BackColor = Color.Cyan : NL.Item(3, 0).Style.BackColor = Color.White
        If NL.ColumnCount = 6 Then NL.Item(4, 0).Style.BackColor = Color.Cyan : NL.Item(5, 0).Style.BackColor = Color.White
    End Sub

End Class
