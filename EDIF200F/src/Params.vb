''' <summary>
''' A dialog that gathers the parameters for an EDIF wire-list translation and remembers the user's
''' choices in the per-user application settings store through GetSetting and SaveSetting. The
''' caller sets FN before showing the form, because all three fill modes (Default, NetList, Custom)
''' copy it into the text boxes. Apply copies the boxes into the public fields, sets OK and saves
''' the mode and flags. Any other way of closing leaves OK False. The caller then reads OK and the
''' fields after the form closes.
''' </summary>
Public Class Params
    Public FN As String = "'"       'file name
    Public PN As String = ""        'project name
    Public RL As String = ""        'reference library
    Public LN As String = ""        'library name
    Public A2AC As Boolean = True   'apply to all cells
    Public CN As String = ""        'circuit name
    Public DL As String = ""        'design library
    Public WLO As Boolean = True    'wire list only
    Public OK As Boolean = False    'ok was pressed on Ok Cancel box

    ''' <summary>
    ''' Set True just before a button calls Me.Close so FormClosing keeps the OK value the button
    ''' chose. FormClosing resets it, so the next close of the same instance counts as a cancel
    ''' unless a button sets it again.
    ''' </summary>
    Public BtonClose As Boolean = False     'Button was used to close form

    ''' <summary>
    ''' Only the exact strings "Default", "NetList" and "Custom" are recognised. Any other value
    ''' leaves the boxes unfilled, no mode button highlighted and every text box disabled.
    ''' </summary>
    Public DefaultMode As String = ""       'Default, NetList, Custom

    ''' <summary>
    ''' Makes Load read the stored settings only once per form instance, so showing the same
    ''' instance again keeps the values the user last saw.
    ''' </summary>
    Private first As Boolean = True

    Private Sub Params_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing with the title-bar button or Alt+F4 reaches here with BtonClose False, so OK is
        ' forced False and the close counts as a cancel.
        If BtonClose Then
            BtonClose = False
        Else
            OK = False
        End If
        Exit Sub
    End Sub

    Private Sub Params_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If first Then
            first = False
            DefaultMode = GetSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "DefaultMode", "Default")
            ' CType turns the stored text "True" or "False" into a Boolean. Stored text that
            ' cannot convert raises an InvalidCastException here.
            A2AC = CType(GetSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "ApplyToAll", "True"), Boolean)
            WLO = CType(GetSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "WireListOnly", "True"), Boolean)
            Select Case DefaultMode
                Case "Default"
                    SetDefaults()
                Case "NetList"
                    SetNetlistDefaults()
                Case "Custom"
                    GetCustomSettings()
            End Select

        End If
        ' Runs on every Load, not just the first, so the highlighted button and the enabled boxes
        ' match DefaultMode each time the form opens.
        UpdateModeBtons()
    End Sub

    Private Sub DefaultsBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefaultsBton.Click

        SetDefaults()
        DefaultMode = "Default"
        UpdateModeBtons()

    End Sub

    Private Sub SetDefaults()
        ' Unlike the NetList fill, this ignores the stored flags and always sets ApplyToAllCells
        ' on and WireListOnly off.
        ProjectName.Text = FN
        RefLibs.Text = "EDWLOCLIB"
        LibName.Text = FN
        ApplyToAllCells.Checked = True
        WireListOnly.Checked = False
        CircuitName.Text = "MAINHIER"
        DesignLib.Text = FN

    End Sub


    Private Sub ApplyBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyBton.Click
        ' The fields are refreshed only here, so after a cancel they still hold the values from
        ' the last Apply.
        PN = ProjectName.Text
        RL = RefLibs.Text
        LN = LibName.Text
        A2AC = ApplyToAllCells.Checked
        CN = CircuitName.Text
        DL = DesignLib.Text
        WLO = WireListOnly.Checked
        OK = True
        BtonClose = True

        ' Mode and flags are saved on every Apply. The library and circuit names are saved only in
        ' Custom mode, so applying a Default or NetList fill never overwrites the stored custom
        ' names. PN is never saved, and the Custom fill takes the project name from FN.
        SaveSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "DefaultMode", DefaultMode)
        SaveSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "ApplyToAll", A2AC.ToString)
        SaveSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "WireListOnly", WLO.ToString)
        If DefaultMode = "Custom" Then SaveCustomDefaults()

        UpdateModeBtons()
        Me.Close()

    End Sub

    Private Sub CancelBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBton.Click
        OK = False
        BtonClose = True
        UpdateModeBtons()
        Me.Close()

    End Sub

    Private Sub NetListDefaultsBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NetListDefaultsBton.Click
        SetNetlistDefaults()
        DefaultMode = "NetList"
        UpdateModeBtons()

    End Sub
    Private Sub SetNetlistDefaults()
        ProjectName.Text = FN
        ' For example, FN "ALU" gives RefLibs "ALU_LIB", LibName and CircuitName "ALU", and
        ' DesignLib "MAIN_LIB".
        RefLibs.Text = FN & "_LIB"
        LibName.Text = FN
        ApplyToAllCells.Checked = A2AC
        CircuitName.Text = FN
        DesignLib.Text = "MAIN_LIB"
        WireListOnly.Checked = WLO
    End Sub

    Private Sub CustomDefaultsBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomDefaultsBton.Click

        GetCustomSettings()

        DefaultMode = "Custom"
        UpdateModeBtons()
    End Sub

    Private Sub SaveCustomDefaults()
        SaveSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "RefLibs", RL)
        SaveSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "LibName", LN)
        SaveSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "CircuitName", CN)
        SaveSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "DesignLib", DL)

    End Sub

    Private Sub GetCustomSettings()

        ProjectName.Text = FN
        ' Names that were never saved come back as empty strings, and both flags fall back to
        ' True.
        RefLibs.Text = GetSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "RefLibs", "")
        LibName.Text = GetSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "LibName", "")
        ApplyToAllCells.Checked = CType(GetSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "ApplyToAll", "True"), Boolean)
        CircuitName.Text = GetSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "CircuitName", "")
        DesignLib.Text = GetSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "DesignLib", "")
        WireListOnly.Checked = CType(GetSetting("Dalvolia\AsPacker\WireListTranslator", "EDIF", "WireListOnly", "True"), Boolean)

    End Sub

    Private Sub UpdateModeBtons()
        ' Every mode button is first reset to the Apply button's colour, then only the active one
        ' is painted yellow. The text boxes are editable only in Custom mode.
        DefaultsBton.BackColor = ApplyBton.BackColor
        NetListDefaultsBton.BackColor = ApplyBton.BackColor
        CustomDefaultsBton.BackColor = ApplyBton.BackColor

        ProjectName.Enabled = False
        RefLibs.Enabled = False
        LibName.Enabled = False
        CircuitName.Enabled = False
        DesignLib.Enabled = False

        Select Case DefaultMode
            Case "Default"
                DefaultsBton.BackColor = Color.Yellow
            Case "NetList"
                NetListDefaultsBton.BackColor = Color.Yellow
            Case "Custom"
                CustomDefaultsBton.BackColor = Color.Yellow
                ProjectName.Enabled = True
                RefLibs.Enabled = True
                LibName.Enabled = True
                CircuitName.Enabled = True
                DesignLib.Enabled = True
        End Select
    End Sub

    Private Sub ApplyToAllCells_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyToAllCells.CheckedChanged

    End Sub
End Class
