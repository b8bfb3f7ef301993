' Lets the user choose an input netlist file, resets per-load state, and hands the file to the
' parsing routines. It also fills the cross-reference grid XL, clears accumulated error text, and
' turns that text into a report that is shown in the _LM window and saved to an ERRORS file. The
' Function overload sets up and shows the FOpen dialog, records the chosen path in the project
' fields, then calls the Sub overload, which clears the error strings and DBA arrays before
' loading. DisplayErrors reads the same header and error strings and DBA arrays, which are filled
' by the load and translation routines that run between a load and the report. The DBA arrays keep
' their entry count equal to their upper bound, leaving the last slot empty, so ReDim x(0) means
' empty, UBound > 0 means non-empty, and loops run to UBound - 1.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Text
Imports System.ComponentModel
Imports System.Xml
Imports Microsoft.VisualBasic.FileIO
Imports System.Math

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when the user cancels the dialog and True once the file has been loaded.
    ''' When Detected is True the dialog is skipped and filn is used as given. Ext, compared in
    ''' upper case, chooses the dialog set-up, while Mode goes to SetUpTabs and picks the filter for
    ''' the NET case.
    ''' </summary>
    Public Function OpenWireList(ByVal Mode As String, ByVal Ext As String, ByVal Detected As Boolean, ByVal filn As String) As Boolean
        Dim DE As String

        ' Closes any message window left open from a previous run so its old text is not shown
        ' beside the new load.
        If _LM.Visible Then _LM.Close()

        '***********************  Initialize Arrays - Part 1 *************************************************
        DBA.BoardDatum.x = ""
        DBA.BoardDatum.y = ""
        DBA.BoardDatum.ID = ""
        ' ReDim to (0) leaves one empty slot, which under this file's count convention means the
        ' array holds no entries.
        ReDim DBA.BoardVertex(0)
        ReDim DBA.CompPosition(0)
        DBA.InputUnits = ""
        DBA.OutputUnits = ""

        '**************************************************************************************************************

        SetUpTabs(Mode)

        ' Cleared so a part-list path from an earlier load does not carry over; the Sub overload
        ' clears it again before parsing.
        DBA.InPartPath = ""

        With Me.FOpen
            If Detected = True Then

                .FileName = filn

            Else
                .FilterIndex = 0
                ' The first time, the dialog opens in BasePath's Projects folder. After a file is
                ' opened, LastPath is set further down so the next dialog starts in the same
                ' folder.
                If LastPath = "" Then
                    .InitialDirectory = BasePath & "Projects\"
                Else
                    .InitialDirectory = LastPath
                End If


                ' Each case sets a default extension, a wildcard file name and a filter of
                ' description|pattern pairs. A pattern such as *.*sxe matches names whose
                ' extension ends in sxe. If Ext matches no case, the dialog keeps the settings
                ' from its previous use.
                Select Case VB.UCase(Ext)

                    Case "SXE"
                        .DefaultExt = "sxe"
                        .FileName = "*.*sxe"
                        .Filter = "Netlist|*.*sxe|Netlist|*.*net|All files|*.*"
                        .Title = "Open " & InMode & " Net List"

                    Case "EWNET"
                        .DefaultExt = "ewnet"
                        .FileName = "*.*ewnet"
                        .Filter = "Netlist 6-14|*.*ewnet|Netlist 5|*.*net|All files|*.*"
                        .Title = "Open " & InMode & " Net List"

                    Case "CSV"
                        ' When _CSVInOut already holds a file name, the dialog is bypassed through
                        ' the GoTo and that file is loaded without prompting, even though Detected
                        ' is False.
                        If _CSVInOut.ADNfiln <> "" Then
                            .FileName = _CSVInOut.ADNfiln
                            GoTo SkipOpenFile
                        End If
                        .DefaultExt = "csv"
                        .FileName = "*.*csv"
                        ' The CSV input mode offers only .csv, while other modes reaching this
                        ' case also offer .ipc.
                        If InMode = "CSV" Then
                            .Filter = "Netlist|*.*csv|All files|*.*"
                        Else
                            .Filter = "Netlist|*.*csv|Netlist|*.*ipc|All files|*.*"
                        End If
                        .Title = "Open " & InMode & " Net List"

                    Case "FZZ"
                        .DefaultExt = "fzz"
                        .FileName = "*.*fzz"
                        .Filter = "Netlist|*.*fzz|Netlist|*.*xml|All files|*.*"
                        .Title = "Open " & InMode & " Net List"

                    Case "FNT"
                        .DefaultExt = "FNT"
                        .FileName = "*.*FNT"
                        .Filter = "FNet List|*.*FNT|Pin List|*.*PIN|Net List|*.*net|All files|*.*"
                        .Title = "Open " & InMode & " Net List"

                    Case "CON"
                        ' The same CON extension means different files by mode. BAE defaults to
                        ' .con connections, and every other mode defaults to .wir with .con as a
                        ' second choice.
                        If InMode = "BAE" Then
                            .DefaultExt = "con"
                            .FileName = "*.*con"
                            .Filter = "Connections|*.*con|Net List|*.*net|All files|*.*"
                        Else
                            .DefaultExt = "wir"
                            .FileName = "*.*wir"
                            .Filter = "Rats Nest|*.*wir|Pin List|*.*con|All files|*.*"
                        End If
                        .Title = "Open " & InMode & " Net List"


                    Case "WIR"
                        .DefaultExt = "wir"
                        .FileName = "*.*wir"
                        .Filter = "Net List|*.*wir|All files|*.*"
                        .Title = "Open " & InMode & " Net List"

                    Case "WRL"
                        .DefaultExt = "wrl"
                        .FileName = "*.*wrl"
                        ' Eagle adds .scr scripts and PADS adds .asc files to the usual .wrl and
                        ' .net choices.
                        If InMode = "Eagle" Then
                            .Filter = "Wire List|*.*wrl|Script|*.*scr|Net List|*.*net|All files|*.*"
                        ElseIf InMode = "PADS" Then
                            .Filter = "Wire List|*.*wrl|Net List|*.*net|ASCII List|*.*asc|All files|*.*"
                        Else
                            .Filter = "Wire List|*.*wrl|Net List|*.*net|All files|*.*"
                        End If
                        .Title = "Open " & InMode & " Wire List"

                    Case "FRS"
                        .DefaultExt = "net"
                        .FileName = "*.*net"
                        .Filter = "Net List|*.*net|Net List|*.*frs|xml List|*.*xml|All files|*.*"
                        .Title = "Open " & InMode & " Net List"

                    Case "NET"
                        .DefaultExt = "net"
                        .FileName = "*.*net"
                        ' Here the filter depends on Mode, the value passed to SetUpTabs, not on
                        ' InMode; any mode not listed gets the generic net/wrl/asc filter.
                        DE = Mode
                        Select Case DE

                            Case "ProCAD"
                                .Filter = "Net List|*.*net|Ratsnest|*.*con|Wire List|*.*wir|All files|*.*"

                            Case "TinyCAD", "AutoTRAX"
                                .Filter = "Net List|*.*net|xml List|*.*xml|All files|*.*"

                            Case "CR", "Mentor", "PCAD", "Tango"
                                .Filter = "Net List|*.*net|All files|*.*"

                            Case "McCAD"
                                .Filter = "Net List|*.*net|Net List|*.*prt|All files|*.*"

                            Case "OrCAD"
                                .Filter = "Net List|*.*net|Net List|*.*asc|Net List|*.*iscf|All files|*.*"

                            Case "Layo1PCB"
                                .Filter = "Net List|*.*net|All files|*.*"

                            Case Else
                                .Filter = "Net List|*.*net|Wire List|*.*wrl|ASCII List|*.*asc|All files|*.*"

                        End Select
                        .Title = "Open " & InMode & " Net List"

                    Case "PPN"
                        .DefaultExt = "ppn"
                        .FileName = "*.*ppn"
                        .Filter = "Net List|*.*ppn|Net List|*.*net|Wire List|*.*wrl|All files|*.*"
                        .Title = "Open " & InMode & " Net List"

                    Case "EDF"
                        .DefaultExt = "edf"
                        .FileName = "*.*edf"
                        .Filter = "Net List|*.edf|Net List|*.edif|Net List|*.*net|All files|*.*"
                        .Title = "Open " & InMode & " Net List"

                    Case "DEE"
                        .DefaultExt = "dee"
                        .FileName = "*.*dee"
                        .Filter = "Net List|*.dee|Net List|*.*net|All files|*.*"
                        .Title = "Open " & InMode & " Net List"


                    Case "CAD"
                        .DefaultExt = "cad"
                        .FileName = "*.*cad"
                        .Filter = "Net List|*.cad|Net List|*.*net|All files|*.*"
                        .Title = "Open " & InMode & " Net List"

                    Case "XML"
                        .DefaultExt = "xml"
                        .FileName = "*.*xml"
                        .Filter = "Net List|*.xml|Net List|*.*net|All files|*.*"
                        .Title = "Open " & InMode & " Net List"

                End Select

                ' Cancel returns before ProjectName, ProjectPath and LastPath are touched, so they
                ' keep their old values. The board arrays and tabs above have already been reset
                ' by then.
                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Return False
            End If
        End With

' Reached from the dialog, the Detected path or the CSV shortcut; all three leave the file to load
' in FOpen.FileName.
SkipOpenFile:
        ' For example, C:\Work\board.net gives ProjectName "board" and ProjectPath "C:\Work".
        ProjectName = Path.GetFileNameWithoutExtension(FOpen.FileName)
        ProjectPath = Path.GetDirectoryName(FOpen.FileName)
        InputWireListPath = FOpen.FileName

        LastPath = Path.GetDirectoryName(FOpen.FileName)

        ' Calls the Sub overload with LoadLineNumbers True and Script False, so the chosen file is
        ' parsed at this point.
        OpenWireList(FOpen.FileName, True, False)

        Return True

    End Function

    ''' <summary>
    ''' Resets every per-load error string, counter and result array, then loads the cross-reference
    ''' for InMode. Unless Script is True, it then picks the translation with CaseOpenWireList,
    ''' reads the file with LoadInNetTxt and applies UpdateChangePinName. With Script True only the
    ''' reset and cross-reference load happen, and the file is not read.
    ''' </summary>
    Public Sub OpenWireList(ByVal filn As String, ByVal LoadLineNumbers As Boolean, ByVal Script As Boolean)

        Me.Cursor = Windows.Forms.Cursors.WaitCursor

        TotalEmptyNets = 0
        TotalSingleNodeNets = 0

        ' These arrays and the header and error strings below are what DisplayErrors reports on,
        ' so clearing them here keeps a report limited to the current file.
        ReDim DBA.NotFound(0)
        ReDim DBA.PartsNotUsed(0)

        Header = ""
        HeaderErrors = ""

        NetHdr = ""
        NetErrors = ""

        PartHdr = ""
        PartErrors = ""

        ValueHdr = ""
        ValueErrors = ""

        EndHdr = ""
        EndErrors = ""

        WireListFile = ""
        PartListFile = ""

        PostCheckErrors = ""
        PostCheckHdr = ""

        DBA.SubInFileFormat = ""

        LoadXref(InMode, True)



        '***********************  Initialize Arrays - Part 2 *************************************************
        ReDim DBA.ShortErrors(0)
        ReDim DBA.Nets(0)
        ReDim DBA.Parts(0)
        '**************************************************************************************************************

        If Script = False Then
            'set translation output format
            CaseOpenWireList(filn)

            'Load InWireList string
            DBA.InFilnIsNet = True
            ' DisplayErrors uses this path for its header when unused parts exist but no
            ' WireListFile name was recorded.
            DBA.InFilnPath = filn
            DBA.InPartPath = ""

            'Load Net text file
            LoadInNetTxt(filn, LoadLineNumbers)

            'Update  ChangePinName information
            UpdateChangePinName()

        End If
    End Sub



    ''' <summary>
    ''' Rebuilds grid XL with one row per DBA.OutXrefParts entry, filling columns 0, 4 and 5 with
    ''' component type, value and cross-reference ID. CaseLoadOutXrefParts is given the background
    ''' colours and read-only flags for columns 1 to 3. Columns 0, 4 and 5 always get a cyan
    ''' background.
    ''' </summary>
    Public Sub LoadOutXrefParts()
        Dim Col0 As System.Drawing.Color = System.Drawing.Color.Black
        Dim Col1 As System.Drawing.Color = System.Drawing.Color.Black
        Dim Col2 As System.Drawing.Color = System.Drawing.Color.Black
        Dim Col3 As System.Drawing.Color = System.Drawing.Color.White
        Dim Col4 As System.Drawing.Color = System.Drawing.Color.White
        Dim Col5 As System.Drawing.Color = System.Drawing.Color.White
        Dim Ronly1 As Boolean = False
        Dim Ronly2 As Boolean = False
        Dim Ronly3 As Boolean = False

        CaseLoadOutXrefParts(Col3, Col4, Col5, Ronly1, Ronly2, Ronly3)
        ' Col0 to Col2 are the text colours paired with backgrounds Col3 to Col5. A column whose
        ' background is no longer white gets cyan text, and a white one keeps black text.
        If Col3 <> Color.White Then Col0 = Color.Cyan
        If Col4 <> Color.White Then Col1 = Color.Cyan
        If Col5 <> Color.White Then Col2 = Color.Cyan

        XL.Columns(1).ReadOnly = Ronly1
        XL.Columns(2).ReadOnly = Ronly2
        XL.Columns(3).ReadOnly = Ronly3

        XL.Columns(0).HeaderText = GenMode & " Type"

        T.Select()

        ' Rows are cleared before the CellTemplate styles change because a template style applies
        ' to rows created later. Setting RowCount to 1 only after styling makes every new row pick
        ' up the colours.
        XL.RowCount = 0
        XL.Columns(0).CellTemplate.Style.BackColor = System.Drawing.Color.Cyan
        XL.Columns(1).CellTemplate.Style.BackColor = Col3
        XL.Columns(1).CellTemplate.Style.ForeColor = Col0
        XL.Columns(2).CellTemplate.Style.BackColor = Col4
        XL.Columns(2).CellTemplate.Style.ForeColor = Col1
        XL.Columns(3).CellTemplate.Style.BackColor = Col5
        XL.Columns(3).CellTemplate.Style.ForeColor = Col2
        XL.Columns(4).CellTemplate.Style.BackColor = System.Drawing.Color.Cyan
        XL.Columns(5).CellTemplate.Style.BackColor = System.Drawing.Color.Cyan

        XL.Columns(0).CellTemplate.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        XL.Columns(1).CellTemplate.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        XL.Columns(2).CellTemplate.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        XL.Columns(3).CellTemplate.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        XL.Columns(4).CellTemplate.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        XL.Columns(5).CellTemplate.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft

        XL.Columns(0).CellTemplate.Style.SelectionBackColor = System.Drawing.Color.Cyan
        XL.Columns(1).CellTemplate.Style.SelectionBackColor = Col3
        XL.Columns(2).CellTemplate.Style.SelectionBackColor = Col4
        XL.Columns(3).CellTemplate.Style.SelectionBackColor = Col5
        XL.Columns(4).CellTemplate.Style.SelectionBackColor = System.Drawing.Color.Cyan
        XL.Columns(5).CellTemplate.Style.SelectionBackColor = System.Drawing.Color.Cyan

        XL.Columns(0).CellTemplate.Style.SelectionForeColor = System.Drawing.Color.Black
        XL.Columns(1).CellTemplate.Style.SelectionForeColor = System.Drawing.Color.Black
        XL.Columns(2).CellTemplate.Style.SelectionForeColor = System.Drawing.Color.Black
        XL.Columns(3).CellTemplate.Style.SelectionForeColor = System.Drawing.Color.Black
        XL.Columns(4).CellTemplate.Style.SelectionForeColor = System.Drawing.Color.Black
        XL.Columns(5).CellTemplate.Style.SelectionForeColor = System.Drawing.Color.Black

        ' The grid stays one row ahead of the loop: each pass fills row i and then adds a row, and
        ' the final decrement removes the spare one. With UBound 3 (entries 0 to 2), rows 0 to 2
        ' are filled, RowCount reaches 4 and ends at 3. With UBound 0 the loop does not run and
        ' RowCount ends at 0.
        XL.RowCount = 1
        Dim i As Integer

        ' Columns 1 to 3 are not filled by this loop.
        For i = 0 To UBound(DBA.OutXrefParts) - 1
            XL.Rows(i).Cells(0).Value = DBA.OutXrefParts(i).CompType
            XL.Rows(i).Cells(4).Value = DBA.OutXrefParts(i).Value

            XL.Rows(i).Cells(5).Value = DBA.OutXrefParts(i).XRefID
            XL.RowCount = XL.RowCount + 1
        Next i
        XL.RowCount = XL.RowCount - 1
    End Sub


    ''' <summary>
    ''' Clears the same header and error strings, file names, counters and arrays that the load
    ''' resets, and also sets AreErrors to False. PostCheckErrors, PostCheckHdr and
    ''' TotalPartsRemoved are left unchanged here.
    ''' </summary>
    Public Sub ClearErrors()

        WireListFile = ""
        PartListFile = ""

        Header = ""

        PartHdr = ""

        ValueHdr = ""

        NetHdr = ""

        EndHdr = ""

        HeaderErrors = ""
        PartErrors = ""

        ValueErrors = ""

        NetErrors = ""

        EndErrors = ""

        AreErrors = False

        TotalSingleNodeNets = 0
        TotalEmptyNets = 0

        '***********************  Initialize Arrays  *************************************************
        ReDim DBA.ShortErrors(0)

        ReDim DBA.NotFound(0)
        ReDim DBA.PartsNotUsed(0)

    End Sub


    ''' <summary>
    ''' Builds one report from the header and error strings, totals and DBA lists. OpenErrors
    ''' chooses input wording (InMode, SubInFileFormat) or output wording (GenMode,
    ''' SubOutFileFormat). A report exists only when some header, error string or EndErrors is
    ''' non-empty or PartsNotUsed has entries; it is then shown in _LM, saved to an ERRORS file, and
    ''' AreErrors is set to True.
    ''' </summary>
    Public Sub DisplayErrors()
        ' ******************************************************************************************
        '               Display Translation Errors
        ' ******************************************************************************************

        Dim ErrHdr As String = ""
        Dim Ext As String
        Dim ErrTxt As String
        Dim FailsTxt As String
        Dim FailsErrTxt As String
        Dim ErrTitle As String = ""
        Dim Errfiln As String = ""

        DisplayShorts = False

        ' Ext is attached only to the first file named, because it is cleared after the
        ' WireListFile line. For example, InMode "OrCAD" with WireListFile "a.net" and
        ' PartListFile "a.prt" gives "Errors / Warnings in a.net (OrCAD)" and then a plain "Errors
        ' / Warnings in a.prt".
        If OpenErrors Then
            If DBA.SubInFileFormat = "" Then
                Ext = " (" & InMode & ")"
            Else
                Ext = " (" & InMode & "." & DBA.SubInFileFormat & ")"
            End If

            If Not WireListFile = "" Then
                ErrHdr = "Errors / Warnings in " & WireListFile & Ext & vbCrLf
                Ext = ""
            End If
            If Not PartListFile = "" Then
                ErrHdr = ErrHdr & "Errors / Warnings in " & PartListFile & Ext & vbCrLf
                ErrHdr = ErrHdr & vbCrLf
            End If
            ' When no wire list name was recorded but unused parts exist, the header names the
            ' input file taken from InFilnPath.
            If WireListFile = "" And UBound(DBA.PartsNotUsed) > 0 Then
                ErrHdr = ErrHdr & "Errors / Warnings in " & Path.GetFileName(DBA.InFilnPath) & vbCrLf
            End If
            If WireListFile <> "" Or PartListFile <> "" Or UBound(DBA.PartsNotUsed) > 0 Then
                ErrHdr = ErrHdr & vbCrLf
            End If
        Else
            If DBA.SubOutFileFormat = "" Then
                Ext = " (" & GenMode & ")"
            Else
                Ext = " (" & GenMode & "." & DBA.SubOutFileFormat & ")"
            End If

            If Not WireListFile = "" Then
                ErrHdr = "Errors / Warnings in " & WireListFile & Ext & vbCrLf
                Ext = ""
            End If
            If Not PartListFile = "" Then
                ErrHdr = ErrHdr & "Errors / Warnings in " & PartListFile & Ext & vbCrLf
            End If
            If WireListFile = "" And UBound(DBA.PartsNotUsed) > 0 Then
                ErrHdr = ErrHdr & "Errors / Warnings in " & Path.GetFileName(DBA.InFilnPath) & vbCrLf
            End If
            If WireListFile <> "" Or PartListFile <> "" Or UBound(DBA.PartsNotUsed) > 0 Then
                ErrHdr = ErrHdr & vbCrLf
            End If
        End If



        '*************** Check for any Errors ****************************************************
        FailsErrTxt = Header & PartHdr & ValueHdr & NetHdr & EndHdr

        ' FailsErrTxt holds the section headers and FailsTxt the section bodies. EndErrors is kept
        ' out of FailsTxt but tested separately in the condition below.
        FailsTxt = HeaderErrors & PartErrors & ValueErrors & NetErrors

        If (FailsErrTxt <> "" Or UBound(DBA.PartsNotUsed) > 0 Or FailsTxt <> "") Or EndErrors <> "" Then
            'Combine errors with the FailsErrText
            ErrTxt = ErrHdr & FailsErrTxt & vbCrLf

            ' With DDDE True the report lists each non-empty section body and the non-zero totals.
            ' Otherwise the bodies are left out and the ShortErrors lines are listed instead. DDDE
            ' also sets the _LM mode further down.
            If DBA.DDDE Then
                If HeaderErrors <> "" Then
                    ErrTxt = ErrTxt & HeaderErrors & vbCrLf
                End If

                If PartErrors <> "" Then
                    ErrTxt = ErrTxt & PartErrors & vbCrLf
                End If

                If ValueErrors <> "" Then
                    ErrTxt = ErrTxt & ValueErrors & vbCrLf
                End If

                If NetErrors <> "" Then
                    ErrTxt = ErrTxt & NetErrors & vbCrLf
                End If

                If EndErrors <> "" Then
                    ErrTxt = ErrTxt & EndErrors & vbCrLf
                End If

                If TotalEmptyNets > 0 Then
                    ' Format with an empty format string prints the count as a plain number, for
                    ' example "Total Empty Nets = 3".
                    ErrTxt = ErrTxt & "Total Empty Nets = " & Format(TotalEmptyNets, "") & vbCrLf
                End If

                If TotalSingleNodeNets > 0 Then
                    ErrTxt = ErrTxt & "Total Single Node Nets = " & Format(TotalSingleNodeNets, "") & vbCrLf
                End If

                If TotalPartsRemoved > 0 Then
                    ErrTxt = ErrTxt & "Total Unused Parts = " & Format(TotalPartsRemoved, "") & vbCrLf
                End If
                ' A blank separator line is added only when at least one total line was printed
                ' above.
                If TotalEmptyNets + TotalSingleNodeNets + TotalPartsRemoved > 0 Then
                    ErrTxt = ErrTxt & vbCrLf
                End If

            Else

                'Add Shorts errors to ErrTxt
                For i As Integer = 0 To UBound(DBA.ShortErrors) - 1
                    ' ShortErrors follows the count convention, so its last slot is never listed.
                    ErrTxt = ErrTxt & DBA.ShortErrors(i).er & vbCrLf
                Next i
                ErrTxt = ErrTxt & vbCrLf
            End If

            If OpenErrors Then
                If UBound(DBA.PartsNotUsed) > 0 Then
                    ' DRUP changes only the heading wording; the same PartsNotUsed names are
                    ' listed either way.
                    If DBA.DRUP = True Then
                        ErrTxt = ErrTxt & "The following Unused Components were removed" & vbCrLf

                        For n As Integer = 0 To UBound(DBA.PartsNotUsed) - 1
                            ErrTxt = ErrTxt & DBA.PartsNotUsed(n) & vbCrLf
                        Next n
                    Else
                        ErrTxt = ErrTxt & "The following Components are not used" & vbCrLf

                        For n As Integer = 0 To UBound(DBA.PartsNotUsed) - 1
                            ErrTxt = ErrTxt & DBA.PartsNotUsed(n) & vbCrLf
                        Next n
                    End If
                    ErrTxt = ErrTxt & vbCrLf
                End If


                ' Post-check results and parts added to the part list appear only in the
                ' input-side report.
                If PostCheckErrors <> "" Then
                    ErrTxt = ErrTxt & PostCheckHdr
                    ErrTxt = ErrTxt & PostCheckErrors
                End If

                If UBound(DBA.NotFound) > 0 Then
                    ErrTxt = ErrTxt & "The following Components were add to the Part List" & vbCrLf

                    For n As Integer = 0 To UBound(DBA.NotFound) - 1
                        ErrTxt = ErrTxt & DBA.NotFound(n) & vbCrLf
                    Next n
                End If

                ErrTitle = InMode & " Input File Errors / Warniings / Information"
                ' The input report file takes its path from InputWireListPath with the ERRORS
                ' extension, and the window title uses InMode.
                Errfiln = WTF.GetFilePathWithNewExt(InputWireListPath, "ERRORS")
            Else
                If UBound(DBA.PartsNotUsed) > 0 Then
                    If DBA.DRUP = True Then
                        ErrTxt = ErrTxt & "The following Unused Components were not included" & vbCrLf

                        For n As Integer = 0 To UBound(DBA.PartsNotUsed) - 1
                            ErrTxt = ErrTxt & DBA.PartsNotUsed(n) & vbCrLf
                        Next n
                    Else
                        ErrTxt = ErrTxt & "The following Unused Components were included" & vbCrLf

                        For n As Integer = 0 To UBound(DBA.PartsNotUsed) - 1
                            ErrTxt = ErrTxt & DBA.PartsNotUsed(n) & vbCrLf
                        Next n
                    End If
                End If

                ErrTitle = GenMode & " Output File Errors and Warniings"
                Errfiln = WTF.GetFilePathWithNewExt("", "")
                Errfiln = WTF.GetFilePathWithNewExt(OutputWireListPath, "ERRORS")
            End If


            ' The writer opens the report file before the window is shown. A StreamWriter created
            ' from a path replaces any existing file, so each report overwrites the last one.
            Dim TextFileOutput As New System.IO.StreamWriter(Errfiln)


            Dim s As String
            s = Path.GetFileName(Errfiln)

            ' The report file's own name and a blank line head both the window text and the saved
            ' file.
            ErrTxt = s & vbCrLf & vbCrLf & ErrTxt & vbCrLf


            ' DDDE False sets IsEC and the ICM mode, and True clears IsEC and selects ILM. The
            ' mode is set before SetMsgTxt and ShowLM run.
            If DBA.DDDE = False Then
                IsEC = True
                _LM.Mode = "ICM"
            Else
                IsEC = False
                _LM.Mode = "ILM"
            End If

            Dim msg As String = _LM.SetMsgTxt(ErrTitle, ErrTxt)

            ShowLM()

            'Save errors to file
            TextFileOutput.Write(ErrTxt)
            TextFileOutput.Close()
            TextFileOutput.Dispose()

            ' AreErrors tells the rest of the form whether a report was produced for the current
            ' run.
            AreErrors = True
        Else

            ' When there is nothing to report, the window mode is cleared and no ERRORS file is
            ' written.
            _LM.Mode = ""
            AreErrors = False

        End If

    End Sub

    ''' <summary>
    ''' Shows _LM with focus on its OK control, then restores the saved position and size. A saved
    ''' left value of exactly 0 counts as no saved placement, so the window keeps its default
    ''' placement in that case.
    ''' </summary>
    Public Sub ShowLM()

        _LM.Show()
        _LM.FocusOK()

        If LMLeft <> 0 Then
            _LM.Left = LMLeft
            _LM.Top = LMTop
            _LM.Width = LMWidth
            _LM.Height = LMHeight
        End If

    End Sub


End Class
