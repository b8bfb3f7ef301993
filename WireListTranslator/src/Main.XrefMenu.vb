' Drives the cross-reference context menu of the XL grid and writes the cross-reference list file.
' When the menu opens, the three auto-generate items take their text from the grid's column
' headers. Each is enabled only when the grid has rows and row 0's cell in its column has a white
' background. AutoGenItem rebuilds one of columns 1 to 3 from each row's column 0 text and the
' @-separated pieces of its column 5 text. GenXrfFileList copies the grid into DBA.Xrefs and has
' DBA sort it. It then writes a header and the entries in a format picked from DBA.DCTI and
' DBA.DEPI, adds the alternate pin list when an NL row is flagged, and opens the file.
Imports System.IO
Imports WireListTranslator.Vars
Imports WireListTranslator.Output

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    '> 18-Apr-09

    '******************************************************************************

#Region " *.vb Used by:"
    '       Layout Software Left XL and NL grids
#End Region '*.vb Afected Files

#Region " Class data "
    ''' <summary>
    ''' Every item is disabled first, so an empty grid leaves all five disabled. Only row 0's colour
    ''' decides each auto-generate item; the other rows are never checked.
    ''' </summary>
    Private Sub XrefMenu_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles XrefMenu.Opening
        '> 19-Dec-10
        'Control auto generate item cross-references menu items based on cell selection (i.e. white cell or not); disable menu item if cell is not white
        'Modify menu item text based on the grid column headers
        'If no rows then disable all menu items

        Me.DoXrefMenuPart.Text = "Auto generate " & Me.XL.Columns(1).HeaderText
        Me.DoXrefMenuPkg.Text = "Auto generate " & Me.XL.Columns(2).HeaderText
        Me.DoXrefMenuLib.Text = "Auto generate " & Me.XL.Columns(3).HeaderText
        Me.DoXrefMenuPart.Enabled = False
        Me.DoXrefMenuPkg.Enabled = False
        Me.DoXrefMenuLib.Enabled = False
        Me.DoXrefMenuLoadList.Enabled = False
        Me.DoXrefCreateList.Enabled = False
        If Me.XL.RowCount > 0 Then
            If Me.XL.Rows(0).Cells(1).Style.BackColor = Color.White Then Me.DoXrefMenuPart.Enabled = True
            If Me.XL.Rows(0).Cells(2).Style.BackColor = Color.White Then Me.DoXrefMenuPkg.Enabled = True
            If Me.XL.Rows(0).Cells(3).Style.BackColor = Color.White Then Me.DoXrefMenuLib.Enabled = True
            Me.DoXrefMenuLoadList.Enabled = True
            Me.DoXrefCreateList.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Passing "Part" makes AutoGenItem rebuild column 1.
    ''' </summary>
    Private Sub DoXrefMenuPart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DoXrefMenuPart.Click
        '> 29-Jul-10
        AutoGenItem("Part")
    End Sub

    ''' <summary>
    ''' Cat picks the column: Part gives 1, Pkg gives 2 and Lib gives 3. The new cell text is Cat
    ''' followed by a name built from the row's column 0 text and the pieces of its column 5 text.
    ''' </summary>
    Private Sub AutoGenItem(ByVal Cat As String)
        '*******************************************************************************
        ' Populate selected Cross-Reference Part Name, Package Name, or Library Name 
        '   based on Location string
        '
        '      Cat:    Part, Pkg, Lib
        '
        '*******************************************************************************
        Dim j As Integer = 0  '-- row index
        Dim i As Integer      '-- column index
        Dim CellText As String
        Dim AutoName As String = ""
        Dim NumStrings As Integer
        Dim S As String = ""
        Dim s2() As String

        j = 0
        i = 0

        '> 7-Apr-09: Modify
        CellText = ""
        S = ""
        NumStrings = 0
        ReDim s2(0)

        '-- Select the column for the category
        Select Case Cat
            Case "Part"
                i = 1
            Case "Pkg"
                i = 2
            Case "Lib"
                i = 3
        End Select

        '-- Clear out existing Cross Reference Name data, with no cell current so that the first
        '   row written below is entered and edited as well
        Me.XL.CurrentCell = Nothing
        ' Every row is blanked before the fill loop runs, so the empty-cell test further down
        ' holds for each row and every row is rewritten.
        For j = 0 To Me.XL.Rows.Count - 1
            Me.XL.Rows(j).Cells(i).Value = ""
        Next

        For j = 0 To Me.XL.Rows.Count - 1
            S = CType(Me.XL.Rows(j).Cells(5).Value, String)

            '-- Parse location string for: Part_Package_Library name data
            NumStrings = WTF.SplitString(S, "@", False, True, s2)

            '> 7-Apr-09: Modify <All Layout> XREF file for ElectraWire
            Select Case NumStrings
                ' Example: column 0 holds "RES" and the split gives three pieces A, B and C. The
                ' name is "RES_A_C", so a Part run writes "PartRES_A_C"; the middle piece is never
                ' used. A single piece is used alone, without the column 0 prefix.
                Case 1
                    AutoName = s2(0)
                Case 2
                    AutoName = CStr(Me.XL.Rows(j).Cells(0).Value) & "_" & s2(0)
                Case 3
                    AutoName = CStr(Me.XL.Rows(j).Cells(0).Value) & "_" & s2(0) & "_" & s2(2)
                ' Zero pieces, or four or more, give "<column 0 text>_Unknown".
                Case Else
                    AutoName = CStr(Me.XL.Rows(j).Cells(0).Value) & "_" & "Unknown"
            End Select

            ' The loop above set this cell to "", so Value is not Nothing when ToString runs.
            CellText = Me.XL.Rows(j).Cells(i).Value.ToString

            '-- If current row cell is empty
            If CellText = "" Then
                ' The target cell is made current before the write, and RefreshEdit follows it, so
                ' the grid shows the new value as the entered edit.
                Me.XL.CurrentCell = Me.XL.Rows(j).Cells(i)
                Me.XL.Rows(j).Cells(i).Value = Cat & AutoName : Me.XL.RefreshEdit()
            End If
        Next
        ' Rows(0) requires at least one row. The opening handler only enables these items when
        ' RowCount is above zero.
        Me.XL.CurrentCell = Me.XL.Rows(0).Cells(0)

    End Sub

    ''' <summary>
    ''' This handler and the three below pass their category name to AutoGenXRef.
    ''' </summary>
    Private Sub DoMenuGenXRefPart_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles DoMenuGenXRefPart.Click
        '> 31-Mar-11
        AutoGenXRef("Part")
    End Sub

    Private Sub DoMenuGenXRefPkg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DoMenuGenXRefPkg.Click
        '> 20-May-14
        AutoGenXRef("Pkg")
    End Sub

    Private Sub DoMenuGenXRefLib_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DoMenuGenXRefLib.Click
        '> 23-Jul-13
        '> 20-May-14
        AutoGenXRef("Lib")
    End Sub

    Private Sub DoMenuGenXRefVal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DoMenuGenXRefVal.Click
        '> 8-Jan-14
        AutoGenXRef("Val")
    End Sub

#End Region

    ''' <summary>
    ''' Builds the file next to the input wire list from the current XL rows. The XrefType picked
    ''' here decides the header, the sort keys and how many entries are written.
    ''' </summary>
    Private Sub GenXrfFileList()
        '*****************************************************************************
        '> 18-Dec-09
        'Generates the XRef list file from memory-resident sorted XRef arrays
        'Generates: Xref file
        '        Xrefs list type option: XrefType = XTV (default), XT, X
        '*****************************************************************************
        Dim XrefFile As String
        Dim XrefType As String = "XTV"
        Dim FileName As String = Path.GetFileNameWithoutExtension(DBF.InputWireListPath)
        Dim FilePath As String = Path.GetDirectoryName(DBF.InputWireListPath)
        Dim LastLib, LastPkg, LastPart, LastType, LastVal, LastXref As String
        Dim sw As StreamWriter
        Dim proc As Process
        Dim psi As ProcessStartInfo
        Dim Matched As Boolean
        Dim t As String = ""
        Dim Row, Idx1, Idx2, Idx3, NLRow As Integer

        '-- Determine the Xref list type
        If Not DBA.DCTI And DBA.DEPI Then
            XrefType = "XT"
        ElseIf DBA.DCTI And DBA.DEPI Then
            XrefType = "X"
        Else
            XrefType = "XTV"
        End If

        ' Example: input board.txt gives board_XT_XRef.txt in the same folder.
        XrefFile = Path.Combine(FilePath, FileName & "_" & XrefType & "_XRef.txt")
        ' StreamWriter replaces any earlier file of the same name.
        sw = New StreamWriter(XrefFile)

        '-- Header
        t = "**WireList XRef file: " & Path.GetFileName(XrefFile)
        sw.WriteLine(t)
        ' These patterns do not pad: 7 minutes past 3 prints as "3:7:5 PM".
        t = "**Created: " & Format(Now, "d/MMM/yyyy") & " - " & Format(Now, "h:m:s tt")
        sw.WriteLine(t)

        If Not DBA.DCTI And DBA.DEPI Then
            t = "**Output Format: " & GenMode
            sw.WriteLine(t)
            t = "**Filtered by Xref Type"
            sw.WriteLine(t)
            sw.WriteLine()
            t = "**XRef|Type=" & Me.XL.Columns(1).HeaderText & "|" & Me.XL.Columns(2).HeaderText & "|" & Me.XL.Columns(3).HeaderText
            sw.WriteLine(t)
        ElseIf DBA.DCTI And DBA.DEPI Then
            t = "**Output Format: " & GenMode
            sw.WriteLine(t)
            t = "**Filtered by Xref"
            sw.WriteLine(t)
            sw.WriteLine()
            t = "**XRef=" & Me.XL.Columns(1).HeaderText & "|" & Me.XL.Columns(2).HeaderText & "|" & Me.XL.Columns(3).HeaderText
            sw.WriteLine(t)
        Else
            t = "**Output Format: " & GenMode
            sw.WriteLine(t)
            t = "**Filtered by Xref Type Value"
            sw.WriteLine(t)
            sw.WriteLine()
            t = "**XRef|Type|Value=" & Me.XL.Columns(1).HeaderText & "|" & Me.XL.Columns(2).HeaderText & "|" & Me.XL.Columns(3).HeaderText
            sw.WriteLine(t)
        End If

        LastType = ""
        LastPart = ""
        LastPkg = ""
        LastLib = ""
        LastVal = ""
        LastXref = ""
        Matched = False

        '-- Load the Xref array from the grid
        ReDim DBA.Xrefs(0)
        ' Each row fills the last slot and then grows the array by one. Three rows leave four
        ' elements, and the last is empty.
        For Row = 0 To Me.XL.RowCount - 1
            With DBA.Xrefs(UBound(DBA.Xrefs))
                .Type = CStr(Me.XL.Rows(Row).Cells(0).Value)
                .Part = CStr(Me.XL.Rows(Row).Cells(1).Value)
                .Package = CStr(Me.XL.Rows(Row).Cells(2).Value)
                .Library = CStr(Me.XL.Rows(Row).Cells(3).Value)
                .Value = CStr(Me.XL.Rows(Row).Cells(4).Value)
                .xref = CStr(Me.XL.Rows(Row).Cells(5).Value)
            End With
            ReDim Preserve DBA.Xrefs(UBound(DBA.Xrefs) + 1)
        Next

        '-- Sort and write the Xref list
        If XrefType = "XTV" Then
            DBA.SortXRefs("XRef,Type,Value")
            ' The loops stop one short of UBound. In the XT and X loops this also keeps the Idx+1
            ' look-ahead inside the array.
            For Idx1 = 0 To UBound(DBA.SortedXRefs) - 1
                With DBA.SortedXRefs(Idx1)
                    t = .xref & "|" & .Type & "|" & .Value & "=" & .Part & "|" & .Package & "|" & .Library
                    sw.WriteLine(t)
                End With
            Next
        ElseIf XrefType = "XT" Then
            ' Every comparison here uses UCase, so case differences do not separate entries.
            DBA.SortXRefs("Xref,Type")
            For Idx2 = 0 To UBound(DBA.SortedXRefs) - 1
                With DBA.SortedXRefs(Idx2)
                    ' Matched comes from the previous pass's look-ahead. When it is False, this
                    ' entry becomes the reference. When it is True, the reference is kept and the
                    ' flag is reset.
                    If Not Matched Then
                        LastType = UCase(.Type)
                        LastPart = UCase(.Part)
                        LastPkg = UCase(.Package)
                        LastLib = UCase(.Library)
                        LastVal = UCase(.Value)
                        LastXref = UCase(.xref)
                    Else
                        Matched = False
                    End If
                End With
                With DBA.SortedXRefs(Idx2)
                    ' In a run with the same xref and type, only the first entry and exact copies
                    ' of it are written. Example: (X1,R,P1), (X1,R,P2), (X2,C,P3) write the first
                    ' and third; the second is dropped because its Part differs.
                    If UCase(.Type) = LastType And UCase(.Part) = LastPart And UCase(.Package) = LastPkg And UCase(.Library) = LastLib And LastVal = UCase(.Value) And LastXref = UCase(.xref) Then
                        t = .xref & "|" & .Type & "=" & .Part & "|" & .Package & "|" & .Library
                        sw.WriteLine(t)
                    End If
                End With
                With DBA.SortedXRefs(Idx2 + 1)
                    If UCase(.xref) = LastXref And UCase(.Type) = LastType Then Matched = True
                End With
            Next
        ElseIf XrefType = "X" Then
            ' This loop works like the XT loop, but a run is defined by xref alone.
            DBA.SortXRefs("Xref")
            For Idx3 = 0 To UBound(DBA.SortedXRefs) - 1
                With DBA.SortedXRefs(Idx3)
                    If Not Matched Then
                        LastXref = UCase(.xref)
                        LastType = UCase(.Type)
                        LastPart = UCase(.Part)
                        LastPkg = UCase(.Package)
                        LastLib = UCase(.Library)
                        LastVal = UCase(.Value)
                    Else
                        Matched = False
                    End If
                End With
                With DBA.SortedXRefs(Idx3)
                    ' Every field of the reference is compared, including Type and Value, even
                    ' though only xref defines the run.
                    If UCase(.xref) = LastXref And UCase(.Type) = LastType And UCase(.Part) = LastPart And UCase(.Package) = LastPkg And UCase(.Library) = LastLib And UCase(.Value) = LastVal Then
                        t = .xref & "=" & .Part & "|" & .Package & "|" & .Library
                        sw.WriteLine(t)
                    End If
                End With
                With DBA.SortedXRefs(Idx3 + 1)
                    If UCase(.xref) = LastXref Then Matched = True
                End With
            Next
        End If

        '-- Add the alternate pin list if any pin is flagged
        For NLRow = 0 To Me.NL.RowCount - 1
            ' A Tomato background in NL column 2 marks a flagged pin. Exit For makes GenAltPinList
            ' write once, into the same writer, before it closes.
            If Me.NL.Rows(NLRow).Cells(2).Style.BackColor = Color.Tomato Then
                GenAltPinList(XrefType, sw)
                Exit For
            End If
        Next

        ' The writer is closed before the file is opened, so the viewer sees its full contents.
        sw.Close()
        sw.Dispose()

        '-- Open the generated file (under Mono through xdg-open, which it does not call by
        '   itself). Where nothing can open it, the list stays written and the program goes on.
        On Error Resume Next
        proc = New Process
        ' Mono.Runtime exists only under Mono. Elsewhere, the file path with UseShellExecute opens
        ' in the application linked to .txt files. The quotes keep paths with spaces whole for
        ' xdg-open.
        psi = If(Type.GetType("Mono.Runtime") Is Nothing, New ProcessStartInfo(XrefFile), New ProcessStartInfo("xdg-open", Chr(34) & XrefFile & Chr(34)))
        psi.UseShellExecute = True
        psi.WindowStyle = ProcessWindowStyle.Normal
        proc.StartInfo = psi
        proc.Start()

    End Sub
End Class
