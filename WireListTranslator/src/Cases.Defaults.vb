' Keeps the default field values for each output format, used when translating wire lists, and
' decides whether the selected output format carries pin names. LoadDefaults reads
' Config\Defaults.dat into DBA.DefValues, first creating the file from GetDefaultList if it is
' absent. It then calls UpdateDefaultValues, which inserts any built-in format the file lacks and
' saves the result through _Main.SaveDefaults. DBA.DefValues keeps one empty slot at its end, so
' its upper bound equals the number of loaded entries and the loops here stop one short of it.
Imports System.IO

Partial Module Cases

#Region "Config"

    ''' <summary>
    ''' The listed GenMode and SubOutFileFormat pairs have empty branches that fall through to the
    ''' True assignment, while any other pair takes the Else branch, which sets False and returns
    ''' early. For example, Eagle with "Net" yields True, but Eagle with "" yields False.
    ''' </summary>
    Public Sub UpdateChangePinName()
        If GenMode = "CSV" And DBA.SubOutFileFormat = "" Then
        ElseIf GenMode = "Eagle" And DBA.SubOutFileFormat = "Net" Then
        ElseIf GenMode = "EDIF200" And DBA.SubOutFileFormat = "" Then
        ElseIf GenMode = "Fritzing" And (DBA.SubOutFileFormat = "Board" Or DBA.SubOutFileFormat = "Schematic") Then
        ElseIf GenMode = "Unknown" And DBA.SubOutFileFormat = "" Then
        ElseIf GenMode = "OrCAD" And DBA.SubOutFileFormat = "iscf" Then
        ElseIf GenMode = "Scripting" And DBA.SubOutFileFormat = "" Then
        ElseIf GenMode = "Ultiboard" And (DBA.SubOutFileFormat = "6-10" Or DBA.SubOutFileFormat = "11-14") Then
        Else : DBA.HasPinNamesOut = False : Exit Sub
        End If
        DBA.HasPinNamesOut = True

    End Sub

    Public Sub LoadDefaults()
        Dim FileName As String = BasePath & "Config\Defaults.dat"
        Dim Str As String = ""
        Dim SR As StreamReader
        Dim ItemCount As Integer = 0

        'If Defaults.dat file is missing, (re)create it.
        If Not File.Exists(FileName) Then
            Dim SW As StreamWriter = New StreamWriter(FileName)
            ' The header starts with "*", so the read loop below skips it, and only the default
            ' list written next seeds DefValues.
            Str = "*Format|Part|Package|Library|Value|Type|Direction,Device"
            SW.WriteLine(Str)
            Str = GetDefaultList()
            SW.WriteLine(Str)
            SW.Close()
            SW.Dispose()
        End If

        ' Starts with one empty slot. Each parsed line fills the last slot and then appends a new
        ' one, so one trailing empty element always remains.
        ReDim DBA.DefValues(0)

        SR = New StreamReader(FileName)
        Do Until SR.Peek = -1
            Str = SR.ReadLine()
            If WTF.LeftStr(Str, 1) = "*" Then Continue Do
            ItemCount = WTF.SplitString(Str, "|", False, False, WTF.Aray)
            ' Lines with fewer than eight fields are resized through RedimIt, so that indexes 0 to
            ' 7 below can be read.
            If ItemCount < 8 Then WTF.RedimIt(WTF.Aray, 8)
            With DBA
                Dim ub As Integer = UBound(.DefValues)
                .DefValues(ub).Format = WTF.Aray(0)
                .DefValues(ub).Part = WTF.Aray(1)
                .DefValues(ub).Package = WTF.Aray(2)
                .DefValues(ub).Library = WTF.Aray(3)
                .DefValues(ub).Value = WTF.Aray(4)
                .DefValues(ub).Type = WTF.Aray(5)
                .DefValues(ub).Direction = WTF.Aray(6)
                .DefValues(ub).Device = WTF.Aray(7)

                ReDim Preserve DBA.DefValues(UBound(DBA.DefValues) + 1)
            End With
        Loop
        SR.Close()
        SR.Dispose()

        ' Runs after every load, so a Defaults.dat that lacks some built-in formats gets those
        ' entries merged in.
        UpdateDefaultValues()
    End Sub

    ''' <summary>
    ''' Compares the built-in list against the loaded entries by format name and inserts each
    ''' missing one at the index it has in GetDefaultList.
    ''' </summary>
    Public Sub UpdateDefaultValues()
        Dim str1 As String = ""
        Dim DefString As String = GetDefaultList()
        Dim DefAry(0) As String
        WTF.SplitString(DefString, vbCrLf, False, True, DefAry)

        ' Equal upper bounds on both arrays are taken to mean nothing is missing, and the merge
        ' and save are skipped. This compares counts only, not names.
        If UBound(DefAry) = UBound(DBA.DefValues) Then Exit Sub

        For i As Integer = 0 To UBound(DefAry) - 1
            For x As Integer = 0 To UBound(DBA.DefValues) - 1
                str1 = UCase(DBA.DefValues(x).Format & "|")
                ' The test is a case-insensitive prefix match on the stored format name plus "|",
                ' so "PCB|" does not match a "PCB123|..." line. A matched built-in line is blanked
                ' and the GoTo ends the inner search, so only missing formats remain non-empty.
                If WTF.LeftStr(UCase(DefAry(i)), Len(str1)) = str1 Then
                    DefAry(i) = ""
                    GoTo SkipThis
                End If
            Next
SkipThis:
        Next

        For i As Integer = 0 To UBound(DefAry) - 1
            If DefAry(i) <> "" Then
                ReDim Preserve DBA.DefValues(UBound(DBA.DefValues) + 1)
                ' Makes room at index i by moving every entry from i upward, including the
                ' trailing empty slot, up by one. For example, if Algorex (built-in index 1) is
                ' missing, the entry at 1 moves to 2 and so on, and Algorex goes into slot 1.
                For x As Integer = UBound(DBA.DefValues) - 1 To i Step -1
                    DBA.DefValues(x + 1) = DBA.DefValues(x)
                Next
                ' This overload is given no target array, and the fields are then read from
                ' WTF.Aray, as in LoadDefaults.
                WTF.SplitString(DefAry(i), "|")
                WTF.RedimIt(WTF.Aray, 8)
                With DBA
                    .DefValues(i).Format = WTF.Aray(0)
                    .DefValues(i).Part = WTF.Aray(1)
                    .DefValues(i).Package = WTF.Aray(2)
                    .DefValues(i).Library = WTF.Aray(3)
                    .DefValues(i).Value = WTF.Aray(4)
                    .DefValues(i).Type = WTF.Aray(5)
                    .DefValues(i).Direction = WTF.Aray(6)
                    .DefValues(i).Device = WTF.Aray(7)
                End With
            End If
        Next

        ' Reached whenever the count check above differs, even if every built-in line was already
        ' present and nothing was inserted.
        DefaultsChanged = True
        _Main.SaveDefaults()
    End Sub

    ''' <summary>
    ''' Returns one line per format with eight "|"-separated fields in the order Format, Part,
    ''' Package, Library, Value, Type, Direction, Device. The lines are joined by vbCrLf. The order
    ''' of the lines sets the index at which UpdateDefaultValues inserts a missing format.
    ''' </summary>
    Public Function GetDefaultList() As String
        Dim DefString As String = ""

        DefString = "Accel|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Algorex|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Allegro|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Altium|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Applicon|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "AutoTRAX|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "BAE|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "BoardMaker|NONE|NONE|NONE|NONE|||" & vbCrLf
        DefString &= "BSch|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "CADint|NONE|NONE|NONE|NONE|||" & vbCrLf
        DefString &= "Cadlus|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Cadnetix|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "CADSTAR|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Cadvance|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Calay|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Case|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "CIRCAD|NONE|NONE||NONE|||" & vbCrLf
        DefString &= "CirCADianDesigner|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "ComputerVision|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "CR|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "CSiEDA5|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "CSV|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "D2CAD|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Dash|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "DesignSpark|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "DKMagic|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Douglas|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "DraftsmanEE|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Eagle|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "EasyPC|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "ECAD|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "EDIF200|NONE|NONE|NONE|||INOUT|" & vbCrLf
        DefString &= "EEDesigner|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "EDWin|NONE|NONE|NONE|NONE|||" & vbCrLf
        DefString &= "ExpressPCB|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "FreePCB|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Fritzing|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Futurenet|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "gEDA|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "GenericPCB|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Intergraph|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "JumboCAD|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "KiCad|$noname|$noname|$noname||||" & vbCrLf
        DefString &= "Layo1PCB|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "McCAD|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Mentor|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "MM|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Multiwire|NONE|NONE|NONE||||" & vbCrLf
        ' Traced through the field order, this gives Part, Package, Library and Value "$noname",
        ' Type "IO", Direction "Passive" and an empty Device.
        DefString &= "OrCAD|$noname|$noname|$noname|$noname|IO|Passive|" & vbCrLf
        DefString &= "Osmond|VOID|VOID|VOID||||" & vbCrLf
        DefString &= "Pad2Pad|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "PADS|@NO_VALUE|@NO_VALUE|@NO_VALUE|@NO_VALUE|||" & vbCrLf
        DefString &= "PCAD|NONE|NONE|NONE||INOUT|INOUT|" & vbCrLf
        DefString &= "PCB123||NONE|NONE||||" & vbCrLf
        DefString &= "PCBArtist|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "PCBElegance|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "PCBInvestigator||NONE|NONE||||" & vbCrLf
        DefString &= "ProCAD|NONE|NONE|NONE|||INOUT|" & vbCrLf
        DefString &= "ProfiCAD|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Protel|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Pulsonix|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "RealPCB|NONE|NONE|NONE|NONE|Signal||" & vbCrLf
        DefString &= "Redac|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Scicards|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Scripting|NONE|NONE|NONE|NONE|NONE|NONE|NONE" & vbCrLf
        DefString &= "Tango|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Target|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Telesis|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "TinyCAD|NONE|NONE|NONE||Passive||" & vbCrLf
        DefString &= "Ultiboard|NONE|NONE|NONE|NONE||PASS|NONE" & vbCrLf
        ' The Value field here is a single space, which is not the same as the empty Value of most
        ' other lines.
        DefString &= "Ultimate|NONE|NONE|NONE| |||" & vbCrLf
        DefString &= "Unknown|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Vectron|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "VeeCAD|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Visula|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Vutrax|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "WinQcad|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "Workview|NONE|NONE|NONE||||" & vbCrLf
        DefString &= "XLDesigner|NONE|NONE|NONE| |||" & vbCrLf
        DefString &= "Xpedition|NONE|NONE|NONE||||" & vbCrLf
        ' The last line has no trailing vbCrLf, so the text ends right after its Device field.
        DefString &= "ZenitPCB|NONE|NONE|NONE||||"

        Return DefString
    End Function

#End Region

End Module
