' Reads an alternate pin name file and writes each name into column 3 of the NL grid, beside the
' row whose pin matches. The click handler clears that column and reads the file line by line.
' Lines starting with ** set the output format and the filter mode, and each key=value data line
' goes to UpdateAPN. UpdateAPN picks the row, using GetAPCompType to look the part up in
' DBA.Parts. The filter mode set by a **FILTERED line holds for the data lines after it, so that
' header must come first.
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.FileIO

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Public Structure UsedPin
        Public Part As String
        Public Pkg As String
        Public Libr As String
        Public Typ As String
        Public Pin As String
    End Structure

    Private Sub DoLoadAltPinFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Inp As String = ""
        Dim Item(0) As String
        Dim ATyp As String = ""
        Dim Pkg As String = ""
        Dim Libr As String = ""
        Dim Pin As String = ""
        Dim AltKCC As String = ""
        Dim AltKCV As String = ""
        Dim APN As String = ""
        Dim PN As String = ""
        Dim PNa As String = ""
        Dim PinCnt As Integer = 0
        Dim Param As String = ""
        Dim Val As String = ""
        Dim FMat As String = ""
        Dim DoUpdate As Boolean = False

        ' Old names are wiped first, so rows the file does not name end up blank instead of
        ' keeping values from an earlier load.
        For i As Integer = 0 To NL.RowCount - 1
            NL.Rows(i).Cells(3).Value = ""
        Next

        With FOpen
            .AddExtension = True
            .CheckFileExists = True
            .DefaultExt = "txt"
            .FileName = "*_AltPins.txt"
            .Filter = "AltPins Files|*_AltPins.txt|AltPins Files|*.txt|All Files|*.*"
            ' With no remembered folder, the dialog starts in the Projects folder under BasePath.
            If LastPath = "" Then
                .InitialDirectory = BasePath + "Projects\"
            Else
                .InitialDirectory = LastPath
            End If
            If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Dim SR As IO.StreamReader = New IO.StreamReader(.FileName)
            While SR.Peek <> -1
                Inp = SR.ReadLine
                If Inp = "" Then
                    Continue While
                End If
                If UCase(Inp).Contains("**OUTPUT FORMAT:") Then
                    WTF.GetSplitVals(Inp, Param, Val, ":", True)
                    ' The format is compared with GenMode ignoring case, so a file in the current
                    ' format triggers no switch.
                    If UCase(GenMode) <> UCase(Val) Then
                        OutFileChanged(Val) ' Set output file type and the GenMode variable.
                    End If
                End If
                If UCase(Inp).Contains("**FILTERED") Then
                    ' PART TYPE VALUE must be tested before PART TYPE, because any line with the
                    ' longer phrase also contains the shorter one. PTV clears both DEPI and DCTI,
                    ' PT clears DEPI and sets DCTI, and P sets both.
                    If UCase(Inp).Contains("PART TYPE VALUE") Then
                        AltKCC = "PTV"
                        If DBA.DEPI Or DBA.DCTI Then
                            DBA.DEPI = False
                            DBA.DCTI = False
                            DoUpdate = True
                        End If
                    ElseIf UCase(Inp).Contains("PART TYPE") Then
                        AltKCC = "PT"
                        If DBA.DEPI Or Not DBA.DCTI Then
                            DBA.DEPI = False
                            DBA.DCTI = True
                            DoUpdate = True
                        End If
                    Else
                        AltKCC = "P"
                        If Not DBA.DEPI Or Not DBA.DCTI Then
                            DBA.DEPI = True
                            DBA.DCTI = True
                            DoUpdate = True
                        End If
                    End If
                    ' The headers, cross-references and options are refreshed only after a flag
                    ' has actually changed.
                    If DoUpdate Then
                        UpdateValHeaderColor()
                        SeedInXref()
                        SeedOutXref(False, True)
                        UpdateOptions()
                    End If
                End If
                ' Any other ** line carries no pin data, and the two headers above need nothing
                ' more.
                If WTF.LeftStr(Inp, 2) = "**" Then Continue While
                ' Lines without an = are ignored. In P mode, X=U1|R1|A|5 looks up part U1, with R1
                ' as the name for column 1, A as the new name and 5 as the pin.
                If WTF.GetSplitVals(Inp, Param, Val, "=") Then
                    AltKCV = UCase(Val)
                    WTF.SplitString(Val, "|", False, True, Item)
                    ' Padding to eight slots lets short lines be read by index without going out
                    ' of range. Missing fields come through as Nothing, and any fields past the
                    ' eighth are dropped.
                    ReDim Preserve Item(0 To 7)
                    PN = ""
                    PNa = ""
                    APN = ""
                    ' Before any **FILTERED line, AltKCC is empty and no case matches. UpdateAPN
                    ' then gets an empty format and changes no row.
                    Select Case AltKCC
                        Case Is = "PTV"
                            PN = Item(0)
                            PNa = Item(1)
                            APN = Item(2)
                            ATyp = Item(3)
                            Pkg = Item(4)
                            Libr = Item(5)
                            Pin = Item(6)

                        Case Is = "PT"
                            PN = Item(0)
                            PNa = Item(1)
                            APN = Item(2)
                            ATyp = Item(3)
                            ' With package and library empty, GetAPCompType only matches parts
                            ' whose Package and Library are empty too.
                            Pkg = ""
                            Libr = ""
                            Pin = Item(4)

                        Case Is = "P"
                            PN = Item(0)
                            PNa = Item(1)
                            APN = Item(2)
                            ATyp = ""
                            Pkg = ""
                            Libr = ""
                            Pin = Item(3)

                    End Select

                    UpdateAPN(PNa, ATyp, PN, Pkg, Libr, Pin, APN, AltKCC)

                End If
            End While
            SR.Close()
            SR.Dispose()
        End With
    End Sub

    ''' <summary>
    ''' At most one row changes per call. The first matching row gets apn in column 3 and is
    ''' selected, so a later row with the same pin keeps its value. PTV matches columns 1 and 2. PT
    ''' needs the part's type to equal typ, and P only needs a non-empty type.
    ''' </summary>
    Private Sub UpdateAPN(comp As String, typ As String, prt As String, pkg As String, libr As String, pn As String, apn As String, fmat As String)
        Dim KCV As String = ""

        For i As Integer = 0 To NL.RowCount - 1
            With NL.Rows(i)
                Select Case fmat
                    Case Is = "PTV"
                        If CStr(.Cells(1).Value) = comp And CStr(.Cells(2).Value) = pn Then
                            NL.Rows(i).Cells(3).Selected = True
                            NL.Rows(i).Cells(3).Value = apn
                            Exit Sub
                        End If
                    Case Is = "PT"
                        ' The part lookup does not depend on the row, so in PT and P only column 2
                        ' tells rows apart.
                        If typ = GetAPCompType(prt, pkg, libr) And CStr(.Cells(2).Value) = pn Then
                            NL.Rows(i).Cells(3).Selected = True
                            NL.Rows(i).Cells(3).Value = apn

                            Exit Sub
                        End If
                    Case Is = "P"
                        If GetAPCompType(prt, pkg, libr) <> "" And CStr(.Cells(2).Value) = pn Then
                            NL.Rows(i).Cells(3).Selected = True
                            NL.Rows(i).Cells(3).Value = apn

                            Exit Sub
                        End If
                End Select
            End With
        Next

    End Sub
    ''' <summary>
    ''' Returns the CompType of the first part whose Part, Package and Library all equal the
    ''' arguments, or an empty string when none does. A found part with an empty CompType therefore
    ''' looks the same as a missing one.
    ''' </summary>
    Private Function GetAPCompType(ByVal prt As String, ByVal pkg As String, ByVal libr As String) As String
        For i As Integer = 0 To UBound(DBA.Parts) - 1
            With DBA
                If prt = .Parts(i).Part And
                    pkg = .Parts(i).Package And
                    libr = .Parts(i).Library Then
                    Return .Parts(i).CompType
                End If
            End With
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Three menu entries share this action, and each builds the cross-reference file list.
    ''' </summary>
    Private Sub DoXrefMenu3CreateList_Click(sender As Object, e As EventArgs) Handles DoXrefMenu3CreateList.Click
        GenXrfFileList()
    End Sub

    Private Sub DoXrefMenuCreateList_Click(sender As Object, e As EventArgs) Handles DoXrefMenuCreateList.Click
        GenXrfFileList()
    End Sub

    Private Sub DoXrefCreateList_Click(sender As Object, e As EventArgs) Handles DoXrefCreateList.Click
        GenXrfFileList()
    End Sub

    Private Sub NL_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles NL.CellContentClick

    End Sub

    Private Sub DoOpen_Click(sender As Object, e As EventArgs) Handles DoOpen.Click

    End Sub

    Private Sub XL_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles XL.CellContentClick

    End Sub

    Private Sub DoHelp_Click(sender As Object, e As EventArgs) Handles DoHelp.Click

    End Sub

    ''' <summary>
    ''' Passes the item kind to AutoGenItem. The Lib handler below does the same with Lib.
    ''' </summary>
    Private Sub DoXrefMenuPkg_Click(sender As Object, e As EventArgs) Handles DoXrefMenuPkg.Click

        AutoGenItem("Pkg")
    End Sub

    Private Sub DoXrefMenuLib_Click(sender As Object, e As EventArgs) Handles DoXrefMenuLib.Click

        AutoGenItem("Lib")
    End Sub
End Class
