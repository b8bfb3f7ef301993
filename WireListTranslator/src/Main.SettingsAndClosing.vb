Imports System.IO

Partial Public Class Main
    Inherits Form

    ''' <summary>
    ''' Says the start-up arrays are made, so a second load of the form would keep them. Nothing
    ''' sets it, so each load makes them.
    ''' </summary>
    Public StartArraysMade As Boolean = False

    ''' <summary>
    ''' Reads the alternate pin list that GenAltPinList writes into the Xref list, through the Xref
    ''' list loader.
    ''' </summary>
    Friend WithEvents DoLoadAltPinFile As New ToolStripMenuItem("Load AltPins file ...")

    Public Sub New()
        InitializeComponent()
        XrefMenu.Items.Add(DoLoadAltPinFile)
        DoTools.DropDownItems.Insert(DoTools.DropDownItems.IndexOf(DoIllegalCharacters) + 1, DoClearAllIC)
    End Sub

    ''' <summary>
    ''' Switches off the three illegal-character replacements and empties their character lists.
    ''' </summary>
    Private Sub DoClearAllIC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DoClearAllIC.Click
        DBA.DRNN = False : DBA.DRNNIC = ""
        DBA.DRCN = False : DBA.DRCNIC = ""
        DBA.DRVN = False : DBA.DRVNIC = ""
        UpdateOptions()
    End Sub

    Public Function GetVersion() As String
        Return My.Application.Info.Version.ToString
    End Function

    ''' <summary>
    ''' Writes the KEY=VALUE settings file that LoadIni reads, with the menu options that
    ''' SaveMenuOptions writes.
    ''' </summary>
    Public Sub SaveIni()
        Dim obw As New StreamWriter(BasePath & "Config\WireListTranslator.ini")
        obw.WriteLine("'Wire List Translator settings")
        obw.WriteLine("LASTPATH=" & LastPath)
        obw.WriteLine("METOP=" & Me.Top)
        obw.WriteLine("MELEFT=" & Me.Left)
        obw.WriteLine("MEHEIGHT=" & Me.Height)
        obw.WriteLine("MEWIDTH=" & Me.Width)
        obw.WriteLine("AUTODETECTTOP=" & AutoDetectTop)
        obw.WriteLine("AUTODETECTLEFT=" & AutoDetectLeft)
        obw.WriteLine("SORTTOOLTOP=" & SortToolTop)
        obw.WriteLine("SORTTOOLLEFT=" & SortToolLeft)
        obw.WriteLine("CSVTOOLTOP=" & CSVToolTop)
        obw.WriteLine("CSVTOOLLEFT=" & CSVToolLeft)
        obw.WriteLine("CONFIGTOP=" & ConfigTop)
        obw.WriteLine("CONFIGLEFT=" & ConfigLeft)
        obw.WriteLine("COMPARETOP=" & CompareTop)
        obw.WriteLine("COMPARELEFT=" & CompareLeft)
        obw.WriteLine("COMPAREHEIGHT=" & CompareHeight)
        obw.WriteLine("COMPAREWIDTH=" & CompareWidth)
        obw.WriteLine("COMPLOCTOP=" & CompLocTop)
        obw.WriteLine("COMPLOCLEFT=" & CompLocLeft)
        obw.WriteLine("ETOP=" & EMTop)
        obw.WriteLine("ELEFT=" & EMLeft)
        obw.WriteLine("ENAME=" & EMName)
        obw.WriteLine("EADDRESS=" & EMAddress)
        obw.WriteLine("ICLEFT=" & ICLeft)
        obw.WriteLine("ICTOP=" & ICTop)
        obw.WriteLine("LMLEFT=" & LMLeft)
        obw.WriteLine("LMTOP=" & LMTop)
        obw.WriteLine("LMWIDTH=" & LMWidth)
        obw.WriteLine("LMHEIGHT=" & LMHeight)
        obw.WriteLine("SCRLEFT=" & SCRLeft)
        obw.WriteLine("SCRTOP=" & SCRTop)
        obw.WriteLine("SCRWIDTH=" & SCRWidth)
        obw.WriteLine("SCRHEIGHT=" & SCRHeight)
        With DBA
            obw.WriteLine("DAR=" & .DAR)
            obw.WriteLine("DAS=" & .DAS)
            obw.WriteLine("DTT=" & .DTT)
            obw.WriteLine("DLL=" & .DLL)
            obw.WriteLine("DEPI=" & .DEPI)
            obw.WriteLine("DCTI=" & .DCTI)
            obw.WriteLine("DEPO=" & .DEPO)
            obw.WriteLine("DCTO=" & .DCTO)
            obw.WriteLine("DDEN=" & .DDEN)
            obw.WriteLine("DRUP=" & .DRUP)
            obw.WriteLine("DDDE=" & .DDDE)
            obw.WriteLine("DCFP=" & .DCFP)
            obw.WriteLine("DSNN=" & .DSNN)
            obw.WriteLine("DVTB=" & .DVTB)
            obw.WriteLine("DVTBO=" & .DVTBO)
            obw.WriteLine("DVTBT=" & .DVTBT)
            obw.WriteLine("DSO=" & .DSO)
            obw.WriteLine("DRNN=" & .DRNN)
            obw.WriteLine("DRNNIC=" & .DRNNIC)
            obw.WriteLine("DRCN=" & .DRCN)
            obw.WriteLine("DRCNIC=" & .DRCNIC)
            obw.WriteLine("DRVN=" & .DRVN)
            obw.WriteLine("DRVNIC=" & .DRVNIC)
            obw.WriteLine("DRWITHNN=" & .DRWITHNN)
            obw.WriteLine("DRWITHCN=" & .DRWITHCN)
            obw.WriteLine("DRWITHVN=" & .DRWITHVN)
        End With
        For i As Integer = 0 To 3
            obw.WriteLine("PROJECT" & (i + 1) & "=" & Projects(i).Path)
        Next
        SaveMenuOptions(obw)
        For i As Integer = 0 To 6
            obw.WriteLine("PARTC" & i & "=" & PartCol(i))
        Next
        For i As Integer = 0 To 3
            obw.WriteLine("NETC" & i & "=" & NetCol(i))
        Next
        For i As Integer = 0 To 5
            obw.WriteLine("XLC" & i & "=" & XLCol(i))
        Next
        obw.WriteLine("GENMODE=" & GenMode)
        obw.WriteLine("SUBGENMODE=" & DBA.SubOutFileFormat)
        obw.WriteLine("SORT1=" & Sort1)
        obw.WriteLine("SORT2=" & Sort2)
        obw.WriteLine("SORT3=" & Sort3)
        obw.WriteLine("SORT4=" & Sort4)
        obw.WriteLine("SORT5=" & Sort5)
        obw.WriteLine("NETSORT1=" & NetSort1)
        obw.WriteLine("NETSORT2=" & NetSort2)
        obw.WriteLine("SORTTOP=" & SortTop)
        obw.WriteLine("SORTLEFT=" & SortLeft)
        obw.Close()
        obw.Dispose()
    End Sub

    ''' <summary>
    ''' One MenuOptions=key=value line: sets the Cases switch of that name (OpOpen..., OpOutput...).
    ''' </summary>
    Private Sub LoadMenuOptions(ByVal IniSR As StreamReader, ByVal Key As String, ByVal Value As String)
        ' SaveMenuOptions writes OpOpenPADSPCB under the key OpOpenPADS.
        If Key = "OpOpenPADS" Then Key = "OpOpenPADSPCB"
        Dim fld As Reflection.FieldInfo = GetType(Cases).GetField(Key, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.IgnoreCase)
        If fld Is Nothing Or Value = "" Then Exit Sub
        fld.SetValue(Nothing, CBool(Value))
    End Sub

    ''' <summary>
    ''' A key typed into the Alt Pad column: letters, digits, the pin type colon and editing keys.
    ''' </summary>
    Private Function CkKeyCode(ByVal c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) Or Char.IsControl(c) Or c = ":"c
    End Function

    ''' <summary>
    ''' Writes DBA.DefValues back to Defaults.dat in the layout LoadDefaults reads.
    ''' </summary>
    Public Sub SaveDefaults()
        Dim SW As New StreamWriter(BasePath & "Config\Defaults.dat")
        SW.WriteLine("*Format|Part|Package|Library|Value|Type|Direction,Device")
        For i As Integer = 0 To UBound(DBA.DefValues) - 1
            With DBA.DefValues(i)
                SW.WriteLine(.Format & "|" & .Part & "|" & .Package & "|" & .Library & "|" & .Value & "|" & .Type & "|" & .Direction & "|" & .Device)
            End With
        Next
        SW.Close()
        SW.Dispose()
        DefaultsChanged = False
    End Sub

    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Unsaved xref edits are offered for saving; Cancel keeps the program open.
        If Not CheckForSave(True) Then e.Cancel = True : Exit Sub
        SaveIni()
        If DefaultsChanged Then SaveDefaults()
        If IsExe Then Splash.Close()
    End Sub
End Class
