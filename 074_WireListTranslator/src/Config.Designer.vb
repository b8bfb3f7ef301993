Partial Class Config
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SST = New System.Windows.Forms.TabControl
        Me.InputFormat = New System.Windows.Forms.TabPage
        Me.InAltium = New System.Windows.Forms.CheckBox
        Me.InCirCADianDesigner = New System.Windows.Forms.CheckBox
        Me.InBoardMaker = New System.Windows.Forms.CheckBox
        Me.InBAE = New System.Windows.Forms.CheckBox
        Me.InBSch = New System.Windows.Forms.CheckBox
        Me.InCase = New System.Windows.Forms.CheckBox
        Me.InApplicon = New System.Windows.Forms.CheckBox
        Me.InAlgorex = New System.Windows.Forms.CheckBox
        Me.InCIRCAD = New System.Windows.Forms.CheckBox
        Me.InCadnetix = New System.Windows.Forms.CheckBox
        Me.InAccel = New System.Windows.Forms.CheckBox
        Me.InAutoTRAX = New System.Windows.Forms.CheckBox
        Me.InComputerVision = New System.Windows.Forms.CheckBox
        Me.InCalay = New System.Windows.Forms.CheckBox
        Me.InCADStar = New System.Windows.Forms.CheckBox
        Me.InCadlus = New System.Windows.Forms.CheckBox
        Me.InCADint = New System.Windows.Forms.CheckBox
        Me.InAllegro = New System.Windows.Forms.CheckBox
        Me.InCadvance = New System.Windows.Forms.CheckBox
        Me.InFreePCB = New System.Windows.Forms.CheckBox
        Me.InFuturenet = New System.Windows.Forms.CheckBox
        Me.InFritzing = New System.Windows.Forms.CheckBox
        Me.InEEDesigner = New System.Windows.Forms.CheckBox
        Me.IngEDA = New System.Windows.Forms.CheckBox
        Me.InIntergraph = New System.Windows.Forms.CheckBox
        Me.InGenericPCB = New System.Windows.Forms.CheckBox
        Me.InEDIF200 = New System.Windows.Forms.CheckBox
        Me.InECAD = New System.Windows.Forms.CheckBox
        Me.InEDWin = New System.Windows.Forms.CheckBox
        Me.InExpressPCB = New System.Windows.Forms.CheckBox
        Me.InProfiCAD = New System.Windows.Forms.CheckBox
        Me.InOsmond = New System.Windows.Forms.CheckBox
        Me.InJumboCAD = New System.Windows.Forms.CheckBox
        Me.InMM = New System.Windows.Forms.CheckBox
        Me.InLayo1PCB = New System.Windows.Forms.CheckBox
        Me.InMcCAD = New System.Windows.Forms.CheckBox
        Me.InKiCad = New System.Windows.Forms.CheckBox
        Me.InRealPCB = New System.Windows.Forms.CheckBox
        Me.InMultiWire = New System.Windows.Forms.CheckBox
        Me.InMentor = New System.Windows.Forms.CheckBox
        Me.InPCBInvestigator = New System.Windows.Forms.CheckBox
        Me.InProCAD = New System.Windows.Forms.CheckBox
        Me.InPCBElegance = New System.Windows.Forms.CheckBox
        Me.InPulsonix = New System.Windows.Forms.CheckBox
        Me.InRedac = New System.Windows.Forms.CheckBox
        Me.InScicards = New System.Windows.Forms.CheckBox
        Me.InOrCAD = New System.Windows.Forms.CheckBox
        Me.InPCB123 = New System.Windows.Forms.CheckBox
        Me.InPADSPCB = New System.Windows.Forms.CheckBox
        Me.InPad2Pad = New System.Windows.Forms.CheckBox
        Me.InPCBArtist = New System.Windows.Forms.CheckBox
        Me.InProtel = New System.Windows.Forms.CheckBox
        Me.InPCAD = New System.Windows.Forms.CheckBox
        Me.InUnknown = New System.Windows.Forms.CheckBox
        Me.InScripting = New System.Windows.Forms.CheckBox
        Me.InUltiboard = New System.Windows.Forms.CheckBox
        Me.InTarget = New System.Windows.Forms.CheckBox
        Me.InTinyCAD = New System.Windows.Forms.CheckBox
        Me.InTelesis = New System.Windows.Forms.CheckBox
        Me.InTango = New System.Windows.Forms.CheckBox
        Me.InUltimate = New System.Windows.Forms.CheckBox
        Me.InVectron = New System.Windows.Forms.CheckBox
        Me.InVeeCAD = New System.Windows.Forms.CheckBox
        Me.InXlDesigner = New System.Windows.Forms.CheckBox
        Me.InWinQcad = New System.Windows.Forms.CheckBox
        Me.InVutrax = New System.Windows.Forms.CheckBox
        Me.InVisula = New System.Windows.Forms.CheckBox
        Me.InWorkview = New System.Windows.Forms.CheckBox
        Me.InXpedition = New System.Windows.Forms.CheckBox
        Me.InZenitPCB = New System.Windows.Forms.CheckBox
        Me.OutputFormat = New System.Windows.Forms.TabPage
        Me.OutAltium = New System.Windows.Forms.CheckBox
        Me.OutBoardMaker = New System.Windows.Forms.CheckBox
        Me.OutBAE = New System.Windows.Forms.CheckBox
        Me.OutBSch = New System.Windows.Forms.CheckBox
        Me.OutAppliconLEAP = New System.Windows.Forms.CheckBox
        Me.OutAppliconBRAVO = New System.Windows.Forms.CheckBox
        Me.OutAlgorex = New System.Windows.Forms.CheckBox
        Me.OutCadnetixNODES = New System.Windows.Forms.CheckBox
        Me.OutAutoTRAXColon = New System.Windows.Forms.CheckBox
        Me.OutAllegroLong = New System.Windows.Forms.CheckBox
        Me.OutCADStarHEAQ = New System.Windows.Forms.CheckBox
        Me.OutAutoTRAXDEX = New System.Windows.Forms.CheckBox
        Me.OutAutoTRAXEDA = New System.Windows.Forms.CheckBox
        Me.OutCadnetix = New System.Windows.Forms.CheckBox
        Me.OutCADStarCSP = New System.Windows.Forms.CheckBox
        Me.OutAccel = New System.Windows.Forms.CheckBox
        Me.OutAutoTRAX = New System.Windows.Forms.CheckBox
        Me.OutCADStarHEA = New System.Windows.Forms.CheckBox
        Me.OutCadlus = New System.Windows.Forms.CheckBox
        Me.OutCADintPkg = New System.Windows.Forms.CheckBox
        Me.OutAllegroShort = New System.Windows.Forms.CheckBox
        Me.OutCADintPart = New System.Windows.Forms.CheckBox
        Me.OutCSV = New System.Windows.Forms.CheckBox
        Me.OutCalayName = New System.Windows.Forms.CheckBox
        Me.OutCadvance = New System.Windows.Forms.CheckBox
        Me.OutCirCADianDesigner = New System.Windows.Forms.CheckBox
        Me.OutCalayName_ = New System.Windows.Forms.CheckBox
        Me.OutCase = New System.Windows.Forms.CheckBox
        Me.OutCalay90 = New System.Windows.Forms.CheckBox
        Me.OutCalayNumber = New System.Windows.Forms.CheckBox
        Me.OutCIRCADLay = New System.Windows.Forms.CheckBox
        Me.OutCIRCADSch = New System.Windows.Forms.CheckBox
        Me.OutCR2000 = New System.Windows.Forms.CheckBox
        Me.OutComputerVision = New System.Windows.Forms.CheckBox
        Me.OutCR3000 = New System.Windows.Forms.CheckBox
        Me.OutDash = New System.Windows.Forms.CheckBox
        Me.OutCR5000CCF = New System.Windows.Forms.CheckBox
        Me.OutCR5000BD = New System.Windows.Forms.CheckBox
        Me.OutCR8000CCF = New System.Windows.Forms.CheckBox
        Me.OutCR5000ECF = New System.Windows.Forms.CheckBox
        Me.OutDouglas = New System.Windows.Forms.CheckBox
        Me.OutCR8000NDF = New System.Windows.Forms.CheckBox
        Me.OutCSiEDA5 = New System.Windows.Forms.CheckBox
        Me.OutDKMagic = New System.Windows.Forms.CheckBox
        Me.OutD2CAD = New System.Windows.Forms.CheckBox
        Me.OutDesignSpark = New System.Windows.Forms.CheckBox
        Me.OutFreePCB = New System.Windows.Forms.CheckBox
        Me.OutJumboCAD = New System.Windows.Forms.CheckBox
        Me.OutFuturenetPinNumber = New System.Windows.Forms.CheckBox
        Me.OutFuturenetPinName = New System.Windows.Forms.CheckBox
        Me.OutFuturenetNetNumber = New System.Windows.Forms.CheckBox
        Me.OutFuturenetNetName = New System.Windows.Forms.CheckBox
        Me.OutFritzingSch = New System.Windows.Forms.CheckBox
        Me.OutFritzingBoard = New System.Windows.Forms.CheckBox
        Me.OutEEDesigner = New System.Windows.Forms.CheckBox
        Me.OutEagleNet = New System.Windows.Forms.CheckBox
        Me.OutDraftsmanEE = New System.Windows.Forms.CheckBox
        Me.OutEagleWrl = New System.Windows.Forms.CheckBox
        Me.OutEasyPC = New System.Windows.Forms.CheckBox
        Me.OutEagleScript = New System.Windows.Forms.CheckBox
        Me.OutGenericPCB = New System.Windows.Forms.CheckBox
        Me.OutEDIF200 = New System.Windows.Forms.CheckBox
        Me.OutECAD = New System.Windows.Forms.CheckBox
        Me.OutExpressPCB = New System.Windows.Forms.CheckBox
        Me.OutEDWin = New System.Windows.Forms.CheckBox
        Me.OutLayo1PCB = New System.Windows.Forms.CheckBox
        Me.OutgEDA = New System.Windows.Forms.CheckBox
        Me.OutMcCADNumber = New System.Windows.Forms.CheckBox
        Me.OutIntergraph = New System.Windows.Forms.CheckBox
        Me.OutKiCad = New System.Windows.Forms.CheckBox
        Me.OutMcCADName = New System.Windows.Forms.CheckBox
        Me.OutOsmond = New System.Windows.Forms.CheckBox
        Me.OutPADSPCB = New System.Windows.Forms.CheckBox
        Me.OutPCADALT = New System.Windows.Forms.CheckBox
        Me.OutPCADASCII = New System.Windows.Forms.CheckBox
        Me.OutOrCADiscf = New System.Windows.Forms.CheckBox
        Me.OutMentorHyphen = New System.Windows.Forms.CheckBox
        Me.OutMentorPeriod = New System.Windows.Forms.CheckBox
        Me.OutMMColmoNEO = New System.Windows.Forms.CheckBox
        Me.OutMMColmo = New System.Windows.Forms.CheckBox
        Me.OutMM2 = New System.Windows.Forms.CheckBox
        Me.OutMultiWire = New System.Windows.Forms.CheckBox
        Me.OutOrCADCapture = New System.Windows.Forms.CheckBox
        Me.OutOrCADNetlist = New System.Windows.Forms.CheckBox
        Me.OutOrCADMAX = New System.Windows.Forms.CheckBox
        Me.OutOrCADPCBII = New System.Windows.Forms.CheckBox
        Me.OutOrCADWirelist = New System.Windows.Forms.CheckBox
        Me.OutPADSPCB2000 = New System.Windows.Forms.CheckBox
        Me.OutPADSPCBExtended = New System.Windows.Forms.CheckBox
        Me.OutPad2Pad = New System.Windows.Forms.CheckBox
        Me.OutPADSPCB45 = New System.Windows.Forms.CheckBox
        Me.OutPADSPCB23 = New System.Windows.Forms.CheckBox
        Me.OutPADSPCBBasic = New System.Windows.Forms.CheckBox
        Me.OutPCADWRL = New System.Windows.Forms.CheckBox
        Me.OutPCADNLT = New System.Windows.Forms.CheckBox
        Me.OutProfiCAD = New System.Windows.Forms.CheckBox
        Me.OutScripting = New System.Windows.Forms.CheckBox
        Me.OutRealPCB = New System.Windows.Forms.CheckBox
        Me.OutPCBInvestigatorIPC = New System.Windows.Forms.CheckBox
        Me.OutPCBInvestigatorCSV = New System.Windows.Forms.CheckBox
        Me.OutPCBElegance = New System.Windows.Forms.CheckBox
        Me.OutPCB123 = New System.Windows.Forms.CheckBox
        Me.OutPCBArtist = New System.Windows.Forms.CheckBox
        Me.OutProCADWirelist = New System.Windows.Forms.CheckBox
        Me.OutProCADGeneric = New System.Windows.Forms.CheckBox
        Me.OutProCADRatsnest = New System.Windows.Forms.CheckBox
        Me.OutRedacRecal = New System.Windows.Forms.CheckBox
        Me.OutPulsonix = New System.Windows.Forms.CheckBox
        Me.OutRedacHEA = New System.Windows.Forms.CheckBox
        Me.OutProtelLong = New System.Windows.Forms.CheckBox
        Me.OutProtelShort = New System.Windows.Forms.CheckBox
        Me.OutScicardsSpaced = New System.Windows.Forms.CheckBox
        Me.OutScicardsStandard = New System.Windows.Forms.CheckBox
        Me.OutTangoPeriod = New System.Windows.Forms.CheckBox
        Me.OutTangoHyphen = New System.Windows.Forms.CheckBox
        Me.OutTangoComma = New System.Windows.Forms.CheckBox
        Me.OutUnknown = New System.Windows.Forms.CheckBox
        Me.OutUltiboard14 = New System.Windows.Forms.CheckBox
        Me.OutUltiboard10 = New System.Windows.Forms.CheckBox
        Me.OutUltiboard5 = New System.Windows.Forms.CheckBox
        Me.OutVeeCADCompPins = New System.Windows.Forms.CheckBox
        Me.OutVeeCADNodes = New System.Windows.Forms.CheckBox
        Me.OutUltimate = New System.Windows.Forms.CheckBox
        Me.OutVectron = New System.Windows.Forms.CheckBox
        Me.OutXLDesigner = New System.Windows.Forms.CheckBox
        Me.OutWinQcad = New System.Windows.Forms.CheckBox
        Me.OutVutraxPinList = New System.Windows.Forms.CheckBox
        Me.OutVutraxRatsNest = New System.Windows.Forms.CheckBox
        Me.OutTarget = New System.Windows.Forms.CheckBox
        Me.OutTinyCADxml = New System.Windows.Forms.CheckBox
        Me.OutTinyCAD = New System.Windows.Forms.CheckBox
        Me.OutVisula = New System.Windows.Forms.CheckBox
        Me.OutWorkview = New System.Windows.Forms.CheckBox
        Me.OutXpedition = New System.Windows.Forms.CheckBox
        Me.OutZenitPCB = New System.Windows.Forms.CheckBox
        Me.OutTelesis = New System.Windows.Forms.CheckBox
        Me.Defaults = New System.Windows.Forms.TabPage
        Me.DefaultList = New System.Windows.Forms.DataGridView
        Me.Format = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Part = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Pakcage = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Library = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Value = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Type = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Direction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Device = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SelectAll = New System.Windows.Forms.Button
        Me.UnselectAll = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.CheckBox13 = New System.Windows.Forms.CheckBox
        Me.CheckBox14 = New System.Windows.Forms.CheckBox
        Me.CheckBox15 = New System.Windows.Forms.CheckBox
        Me.CheckBox16 = New System.Windows.Forms.CheckBox
        Me.CheckBox17 = New System.Windows.Forms.CheckBox
        Me.CheckBox18 = New System.Windows.Forms.CheckBox
        Me.CheckBox19 = New System.Windows.Forms.CheckBox
        Me.CheckBox20 = New System.Windows.Forms.CheckBox
        Me.CheckBox21 = New System.Windows.Forms.CheckBox
        Me.CheckBox22 = New System.Windows.Forms.CheckBox
        Me.CheckBox23 = New System.Windows.Forms.CheckBox
        Me.CheckBox24 = New System.Windows.Forms.CheckBox
        Me.CheckBox25 = New System.Windows.Forms.CheckBox
        Me.CheckBox26 = New System.Windows.Forms.CheckBox
        Me.CheckBox27 = New System.Windows.Forms.CheckBox
        Me.CheckBox28 = New System.Windows.Forms.CheckBox
        Me.CheckBox29 = New System.Windows.Forms.CheckBox
        Me.CheckBox30 = New System.Windows.Forms.CheckBox
        Me.CheckBox31 = New System.Windows.Forms.CheckBox
        Me.CheckBox32 = New System.Windows.Forms.CheckBox
        Me.CheckBox33 = New System.Windows.Forms.CheckBox
        Me.CheckBox34 = New System.Windows.Forms.CheckBox
        Me.CheckBox35 = New System.Windows.Forms.CheckBox
        Me.CheckBox36 = New System.Windows.Forms.CheckBox
        Me.CheckBox37 = New System.Windows.Forms.CheckBox
        Me.CheckBox38 = New System.Windows.Forms.CheckBox
        Me.CheckBox39 = New System.Windows.Forms.CheckBox
        Me.CheckBox40 = New System.Windows.Forms.CheckBox
        Me.CheckBox41 = New System.Windows.Forms.CheckBox
        Me.CheckBox42 = New System.Windows.Forms.CheckBox
        Me.CheckBox43 = New System.Windows.Forms.CheckBox
        Me.CheckBox44 = New System.Windows.Forms.CheckBox
        Me.CheckBox45 = New System.Windows.Forms.CheckBox
        Me.CheckBox46 = New System.Windows.Forms.CheckBox
        Me.CheckBox47 = New System.Windows.Forms.CheckBox
        Me.CheckBox48 = New System.Windows.Forms.CheckBox
        Me.CheckBox49 = New System.Windows.Forms.CheckBox
        Me.CheckBox50 = New System.Windows.Forms.CheckBox
        Me.CheckBox51 = New System.Windows.Forms.CheckBox
        Me.CheckBox52 = New System.Windows.Forms.CheckBox
        Me.CheckBox53 = New System.Windows.Forms.CheckBox
        Me.CheckBox54 = New System.Windows.Forms.CheckBox
        Me.CheckBox55 = New System.Windows.Forms.CheckBox
        Me.CheckBox56 = New System.Windows.Forms.CheckBox
        Me.CheckBox57 = New System.Windows.Forms.CheckBox
        Me.CheckBox58 = New System.Windows.Forms.CheckBox
        Me.CheckBox59 = New System.Windows.Forms.CheckBox
        Me.CheckBox60 = New System.Windows.Forms.CheckBox
        Me.CheckBox61 = New System.Windows.Forms.CheckBox
        Me.CheckBox62 = New System.Windows.Forms.CheckBox
        Me.CheckBox63 = New System.Windows.Forms.CheckBox
        Me.CheckBox64 = New System.Windows.Forms.CheckBox
        Me.CheckBox65 = New System.Windows.Forms.CheckBox
        Me.CheckBox66 = New System.Windows.Forms.CheckBox
        Me.CheckBox67 = New System.Windows.Forms.CheckBox
        Me.CheckBox68 = New System.Windows.Forms.CheckBox
        Me.CheckBox69 = New System.Windows.Forms.CheckBox
        Me.CheckBox70 = New System.Windows.Forms.CheckBox
        Me.CheckBox71 = New System.Windows.Forms.CheckBox
        Me.CheckBox72 = New System.Windows.Forms.CheckBox
        Me.CheckBox73 = New System.Windows.Forms.CheckBox
        Me.CheckBox74 = New System.Windows.Forms.CheckBox
        Me.CheckBox75 = New System.Windows.Forms.CheckBox
        Me.TB1 = New System.Windows.Forms.TextBox
        Me.TB2 = New System.Windows.Forms.TextBox
        Me.T = New System.Windows.Forms.TextBox
        Me.CheckBox76 = New System.Windows.Forms.CheckBox
        Me.CheckBox77 = New System.Windows.Forms.CheckBox
        Me.CheckBox78 = New System.Windows.Forms.CheckBox
        Me.CheckBox79 = New System.Windows.Forms.CheckBox
        Me.CheckBox80 = New System.Windows.Forms.CheckBox
        Me.CheckBox81 = New System.Windows.Forms.CheckBox
        Me.CheckBox82 = New System.Windows.Forms.CheckBox
        Me.CheckBox83 = New System.Windows.Forms.CheckBox
        Me.CheckBox84 = New System.Windows.Forms.CheckBox
        Me.CheckBox85 = New System.Windows.Forms.CheckBox
        Me.CheckBox86 = New System.Windows.Forms.CheckBox
        Me.CheckBox87 = New System.Windows.Forms.CheckBox
        Me.CheckBox88 = New System.Windows.Forms.CheckBox
        Me.CheckBox89 = New System.Windows.Forms.CheckBox
        Me.CheckBox90 = New System.Windows.Forms.CheckBox
        Me.CheckBox91 = New System.Windows.Forms.CheckBox
        Me.CheckBox92 = New System.Windows.Forms.CheckBox
        Me.CheckBox93 = New System.Windows.Forms.CheckBox
        Me.CheckBox94 = New System.Windows.Forms.CheckBox
        Me.CheckBox95 = New System.Windows.Forms.CheckBox
        Me.CheckBox96 = New System.Windows.Forms.CheckBox
        Me.CheckBox97 = New System.Windows.Forms.CheckBox
        Me.CheckBox98 = New System.Windows.Forms.CheckBox
        Me.CheckBox99 = New System.Windows.Forms.CheckBox
        Me.CheckBox100 = New System.Windows.Forms.CheckBox
        Me.CheckBox101 = New System.Windows.Forms.CheckBox
        Me.CheckBox102 = New System.Windows.Forms.CheckBox
        Me.CheckBox103 = New System.Windows.Forms.CheckBox
        Me.CheckBox104 = New System.Windows.Forms.CheckBox
        Me.CheckBox105 = New System.Windows.Forms.CheckBox
        Me.CheckBox106 = New System.Windows.Forms.CheckBox
        Me.CheckBox107 = New System.Windows.Forms.CheckBox
        Me.CheckBox108 = New System.Windows.Forms.CheckBox
        Me.CheckBox109 = New System.Windows.Forms.CheckBox
        Me.CheckBox110 = New System.Windows.Forms.CheckBox
        Me.CheckBox111 = New System.Windows.Forms.CheckBox
        Me.CheckBox112 = New System.Windows.Forms.CheckBox
        Me.CheckBox113 = New System.Windows.Forms.CheckBox
        Me.CheckBox114 = New System.Windows.Forms.CheckBox
        Me.CheckBox115 = New System.Windows.Forms.CheckBox
        Me.CheckBox116 = New System.Windows.Forms.CheckBox
        Me.CheckBox117 = New System.Windows.Forms.CheckBox
        Me.CheckBox118 = New System.Windows.Forms.CheckBox
        Me.CheckBox119 = New System.Windows.Forms.CheckBox
        Me.CheckBox120 = New System.Windows.Forms.CheckBox
        Me.CheckBox121 = New System.Windows.Forms.CheckBox
        Me.PictureBox70 = New System.Windows.Forms.PictureBox
        Me.PictureBox71 = New System.Windows.Forms.PictureBox
        Me.PictureBox72 = New System.Windows.Forms.PictureBox
        Me.PictureBox73 = New System.Windows.Forms.PictureBox
        Me.PictureBox74 = New System.Windows.Forms.PictureBox
        Me.PictureBox75 = New System.Windows.Forms.PictureBox
        Me.PictureBox76 = New System.Windows.Forms.PictureBox
        Me.PictureBox77 = New System.Windows.Forms.PictureBox
        Me.PictureBox78 = New System.Windows.Forms.PictureBox
        Me.PictureBox79 = New System.Windows.Forms.PictureBox
        Me.PictureBox80 = New System.Windows.Forms.PictureBox
        Me.PictureBox81 = New System.Windows.Forms.PictureBox
        Me.PictureBox82 = New System.Windows.Forms.PictureBox
        Me.PictureBox83 = New System.Windows.Forms.PictureBox
        Me.PictureBox84 = New System.Windows.Forms.PictureBox
        Me.PictureBox85 = New System.Windows.Forms.PictureBox
        Me.PictureBox86 = New System.Windows.Forms.PictureBox
        Me.PictureBox87 = New System.Windows.Forms.PictureBox
        Me.PictureBox88 = New System.Windows.Forms.PictureBox
        Me.PictureBox89 = New System.Windows.Forms.PictureBox
        Me.PictureBox90 = New System.Windows.Forms.PictureBox
        Me.PictureBox91 = New System.Windows.Forms.PictureBox
        Me.PictureBox92 = New System.Windows.Forms.PictureBox
        Me.PictureBox93 = New System.Windows.Forms.PictureBox
        Me.PictureBox94 = New System.Windows.Forms.PictureBox
        Me.PictureBox95 = New System.Windows.Forms.PictureBox
        Me.PictureBox96 = New System.Windows.Forms.PictureBox
        Me.PictureBox97 = New System.Windows.Forms.PictureBox
        Me.PictureBox98 = New System.Windows.Forms.PictureBox
        Me.PictureBox99 = New System.Windows.Forms.PictureBox
        Me.PictureBox100 = New System.Windows.Forms.PictureBox
        Me.PictureBox101 = New System.Windows.Forms.PictureBox
        Me.PictureBox102 = New System.Windows.Forms.PictureBox
        Me.PictureBox103 = New System.Windows.Forms.PictureBox
        Me.PictureBox104 = New System.Windows.Forms.PictureBox
        Me.PictureBox105 = New System.Windows.Forms.PictureBox
        Me.PictureBox106 = New System.Windows.Forms.PictureBox
        Me.PictureBox107 = New System.Windows.Forms.PictureBox
        Me.PictureBox108 = New System.Windows.Forms.PictureBox
        Me.PictureBox109 = New System.Windows.Forms.PictureBox
        Me.PictureBox110 = New System.Windows.Forms.PictureBox
        Me.PictureBox111 = New System.Windows.Forms.PictureBox
        Me.PictureBox112 = New System.Windows.Forms.PictureBox
        Me.PictureBox113 = New System.Windows.Forms.PictureBox
        Me.PictureBox114 = New System.Windows.Forms.PictureBox
        Me.PictureBox115 = New System.Windows.Forms.PictureBox
        Me.PictureBox116 = New System.Windows.Forms.PictureBox
        Me.PictureBox117 = New System.Windows.Forms.PictureBox
        Me.PictureBox118 = New System.Windows.Forms.PictureBox
        Me.PictureBox119 = New System.Windows.Forms.PictureBox
        Me.PictureBox120 = New System.Windows.Forms.PictureBox
        Me.PictureBox121 = New System.Windows.Forms.PictureBox
        Me.PictureBox122 = New System.Windows.Forms.PictureBox
        Me.PictureBox123 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.PictureBox12 = New System.Windows.Forms.PictureBox
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.PictureBox14 = New System.Windows.Forms.PictureBox
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.PictureBox16 = New System.Windows.Forms.PictureBox
        Me.PictureBox17 = New System.Windows.Forms.PictureBox
        Me.PictureBox18 = New System.Windows.Forms.PictureBox
        Me.PictureBox19 = New System.Windows.Forms.PictureBox
        Me.PictureBox20 = New System.Windows.Forms.PictureBox
        Me.PictureBox21 = New System.Windows.Forms.PictureBox
        Me.PictureBox22 = New System.Windows.Forms.PictureBox
        Me.PictureBox23 = New System.Windows.Forms.PictureBox
        Me.PictureBox24 = New System.Windows.Forms.PictureBox
        Me.PictureBox25 = New System.Windows.Forms.PictureBox
        Me.PictureBox26 = New System.Windows.Forms.PictureBox
        Me.PictureBox27 = New System.Windows.Forms.PictureBox
        Me.PictureBox28 = New System.Windows.Forms.PictureBox
        Me.PictureBox29 = New System.Windows.Forms.PictureBox
        Me.PictureBox30 = New System.Windows.Forms.PictureBox
        Me.PictureBox31 = New System.Windows.Forms.PictureBox
        Me.PictureBox32 = New System.Windows.Forms.PictureBox
        Me.PictureBox33 = New System.Windows.Forms.PictureBox
        Me.PictureBox34 = New System.Windows.Forms.PictureBox
        Me.PictureBox35 = New System.Windows.Forms.PictureBox
        Me.PictureBox36 = New System.Windows.Forms.PictureBox
        Me.PictureBox37 = New System.Windows.Forms.PictureBox
        Me.PictureBox38 = New System.Windows.Forms.PictureBox
        Me.PictureBox39 = New System.Windows.Forms.PictureBox
        Me.PictureBox40 = New System.Windows.Forms.PictureBox
        Me.PictureBox41 = New System.Windows.Forms.PictureBox
        Me.PictureBox42 = New System.Windows.Forms.PictureBox
        Me.PictureBox43 = New System.Windows.Forms.PictureBox
        Me.PictureBox44 = New System.Windows.Forms.PictureBox
        Me.PictureBox45 = New System.Windows.Forms.PictureBox
        Me.PictureBox46 = New System.Windows.Forms.PictureBox
        Me.PictureBox47 = New System.Windows.Forms.PictureBox
        Me.PictureBox48 = New System.Windows.Forms.PictureBox
        Me.PictureBox49 = New System.Windows.Forms.PictureBox
        Me.PictureBox50 = New System.Windows.Forms.PictureBox
        Me.PictureBox51 = New System.Windows.Forms.PictureBox
        Me.PictureBox52 = New System.Windows.Forms.PictureBox
        Me.PictureBox53 = New System.Windows.Forms.PictureBox
        Me.PictureBox54 = New System.Windows.Forms.PictureBox
        Me.PictureBox55 = New System.Windows.Forms.PictureBox
        Me.PictureBox56 = New System.Windows.Forms.PictureBox
        Me.PictureBox57 = New System.Windows.Forms.PictureBox
        Me.PictureBox58 = New System.Windows.Forms.PictureBox
        Me.PictureBox59 = New System.Windows.Forms.PictureBox
        Me.PictureBox60 = New System.Windows.Forms.PictureBox
        Me.PictureBox61 = New System.Windows.Forms.PictureBox
        Me.PictureBox62 = New System.Windows.Forms.PictureBox
        Me.PictureBox63 = New System.Windows.Forms.PictureBox
        Me.PictureBox64 = New System.Windows.Forms.PictureBox
        Me.PictureBox65 = New System.Windows.Forms.PictureBox
        Me.PictureBox66 = New System.Windows.Forms.PictureBox
        Me.PictureBox67 = New System.Windows.Forms.PictureBox
        Me.PictureBox68 = New System.Windows.Forms.PictureBox
        Me.InConfig = New System.Windows.Forms.Panel
        Me.InCSV = New System.Windows.Forms.CheckBox
        Me.InDash = New System.Windows.Forms.CheckBox
        Me.InD2CAD = New System.Windows.Forms.CheckBox
        Me.InCSiEDA5 = New System.Windows.Forms.CheckBox
        Me.InCR = New System.Windows.Forms.CheckBox
        Me.InDraftsmanEE = New System.Windows.Forms.CheckBox
        Me.InDouglas = New System.Windows.Forms.CheckBox
        Me.InDKMagic = New System.Windows.Forms.CheckBox
        Me.InDesignSpark = New System.Windows.Forms.CheckBox
        Me.InEasyPC = New System.Windows.Forms.CheckBox
        Me.InEagle = New System.Windows.Forms.CheckBox
        Me.OutConfig = New System.Windows.Forms.Panel
        Me.SST.SuspendLayout()
        Me.InputFormat.SuspendLayout()
        Me.OutputFormat.SuspendLayout()
        Me.Defaults.SuspendLayout()
        CType(Me.DefaultList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox73, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox77, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox78, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox79, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox80, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox82, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox83, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox84, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox85, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox86, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox87, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox88, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox91, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox92, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox93, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox94, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox95, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox96, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox97, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox98, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox99, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox101, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox102, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox103, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox104, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox105, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox106, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox107, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox108, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox109, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox110, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox111, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox112, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox113, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox114, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox115, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox116, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox117, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox118, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox119, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox120, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox121, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox122, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox123, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox66, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox68, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InConfig.SuspendLayout()
        Me.OutConfig.SuspendLayout()
        Me.SuspendLayout()
        '
        'SST
        '
        Me.SST.Controls.Add(Me.InputFormat)
        Me.SST.Controls.Add(Me.OutputFormat)
        Me.SST.Controls.Add(Me.Defaults)
        Me.SST.Location = New System.Drawing.Point(12, 12)
        Me.SST.Name = "SST"
        Me.SST.SelectedIndex = 0
        Me.SST.Size = New System.Drawing.Size(431, 272)
        Me.SST.TabIndex = 1
        '
        'InputFormat
        '
        Me.InputFormat.Controls.Add(Me.InConfig)
        Me.InputFormat.Location = New System.Drawing.Point(4, 22)
        Me.InputFormat.Name = "InputFormat"
        Me.InputFormat.Padding = New System.Windows.Forms.Padding(3)
        Me.InputFormat.Size = New System.Drawing.Size(423, 246)
        Me.InputFormat.TabIndex = 0
        Me.InputFormat.Text = "Input Formats"
        Me.InputFormat.UseVisualStyleBackColor = True
        '
        'InAltium
        '
        Me.InAltium.AutoSize = True
        Me.InAltium.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InAltium.Location = New System.Drawing.Point(11, 64)
        Me.InAltium.Margin = New System.Windows.Forms.Padding(0)
        Me.InAltium.Name = "InAltium"
        Me.InAltium.Size = New System.Drawing.Size(54, 17)
        Me.InAltium.TabIndex = 183
        Me.InAltium.Text = "Altium"
        Me.InAltium.UseVisualStyleBackColor = True
        '
        'InCirCADianDesigner
        '
        Me.InCirCADianDesigner.AutoSize = True
        Me.InCirCADianDesigner.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InCirCADianDesigner.Location = New System.Drawing.Point(89, 165)
        Me.InCirCADianDesigner.Margin = New System.Windows.Forms.Padding(0)
        Me.InCirCADianDesigner.Name = "InCirCADianDesigner"
        Me.InCirCADianDesigner.Size = New System.Drawing.Size(119, 17)
        Me.InCirCADianDesigner.TabIndex = 181
        Me.InCirCADianDesigner.Text = "CirCADian Designer"
        Me.InCirCADianDesigner.UseVisualStyleBackColor = True
        '
        'InBoardMaker
        '
        Me.InBoardMaker.AutoSize = True
        Me.InBoardMaker.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InBoardMaker.Location = New System.Drawing.Point(11, 163)
        Me.InBoardMaker.Margin = New System.Windows.Forms.Padding(0)
        Me.InBoardMaker.Name = "InBoardMaker"
        Me.InBoardMaker.Size = New System.Drawing.Size(84, 17)
        Me.InBoardMaker.TabIndex = 179
        Me.InBoardMaker.Text = "BoardMaker"
        Me.InBoardMaker.UseVisualStyleBackColor = True
        '
        'InBAE
        '
        Me.InBAE.AutoSize = True
        Me.InBAE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InBAE.Location = New System.Drawing.Point(11, 146)
        Me.InBAE.Margin = New System.Windows.Forms.Padding(0)
        Me.InBAE.Name = "InBAE"
        Me.InBAE.Size = New System.Drawing.Size(47, 17)
        Me.InBAE.TabIndex = 177
        Me.InBAE.Text = "BAE"
        Me.InBAE.UseVisualStyleBackColor = True
        '
        'InBSch
        '
        Me.InBSch.AutoSize = True
        Me.InBSch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InBSch.Location = New System.Drawing.Point(11, 181)
        Me.InBSch.Margin = New System.Windows.Forms.Padding(0)
        Me.InBSch.Name = "InBSch"
        Me.InBSch.Size = New System.Drawing.Size(52, 17)
        Me.InBSch.TabIndex = 175
        Me.InBSch.Text = "BSch"
        Me.InBSch.UseVisualStyleBackColor = True
        '
        'InCase
        '
        Me.InCase.AutoSize = True
        Me.InCase.Location = New System.Drawing.Point(89, 131)
        Me.InCase.Margin = New System.Windows.Forms.Padding(0)
        Me.InCase.Name = "InCase"
        Me.InCase.Size = New System.Drawing.Size(50, 17)
        Me.InCase.TabIndex = 173
        Me.InCase.Text = "Case"
        Me.InCase.UseVisualStyleBackColor = True
        '
        'InApplicon
        '
        Me.InApplicon.AutoSize = True
        Me.InApplicon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InApplicon.Location = New System.Drawing.Point(11, 111)
        Me.InApplicon.Margin = New System.Windows.Forms.Padding(0)
        Me.InApplicon.Name = "InApplicon"
        Me.InApplicon.Size = New System.Drawing.Size(78, 17)
        Me.InApplicon.TabIndex = 139
        Me.InApplicon.Text = "Applicon **"
        Me.InApplicon.UseVisualStyleBackColor = True
        '
        'InAlgorex
        '
        Me.InAlgorex.AutoSize = True
        Me.InAlgorex.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InAlgorex.Location = New System.Drawing.Point(11, 29)
        Me.InAlgorex.Margin = New System.Windows.Forms.Padding(0)
        Me.InAlgorex.Name = "InAlgorex"
        Me.InAlgorex.Size = New System.Drawing.Size(61, 17)
        Me.InAlgorex.TabIndex = 137
        Me.InAlgorex.Text = "Algorex"
        Me.InAlgorex.UseVisualStyleBackColor = True
        '
        'InCIRCAD
        '
        Me.InCIRCAD.AutoSize = True
        Me.InCIRCAD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InCIRCAD.Location = New System.Drawing.Point(88, 148)
        Me.InCIRCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InCIRCAD.Name = "InCIRCAD"
        Me.InCIRCAD.Size = New System.Drawing.Size(77, 17)
        Me.InCIRCAD.TabIndex = 133
        Me.InCIRCAD.Text = "CIRCAD **"
        Me.InCIRCAD.UseVisualStyleBackColor = True
        '
        'InCadnetix
        '
        Me.InCadnetix.AutoSize = True
        Me.InCadnetix.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InCadnetix.Location = New System.Drawing.Point(91, 44)
        Me.InCadnetix.Margin = New System.Windows.Forms.Padding(0)
        Me.InCadnetix.Name = "InCadnetix"
        Me.InCadnetix.Size = New System.Drawing.Size(78, 17)
        Me.InCadnetix.TabIndex = 117
        Me.InCadnetix.Text = "Cadnetix **"
        Me.InCadnetix.UseVisualStyleBackColor = True
        '
        'InAccel
        '
        Me.InAccel.AutoSize = True
        Me.InAccel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InAccel.Location = New System.Drawing.Point(12, 11)
        Me.InAccel.Margin = New System.Windows.Forms.Padding(0)
        Me.InAccel.Name = "InAccel"
        Me.InAccel.Size = New System.Drawing.Size(53, 17)
        Me.InAccel.TabIndex = 115
        Me.InAccel.Text = "Accel"
        Me.InAccel.UseVisualStyleBackColor = True
        '
        'InAutoTRAX
        '
        Me.InAutoTRAX.AutoSize = True
        Me.InAutoTRAX.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InAutoTRAX.Location = New System.Drawing.Point(11, 129)
        Me.InAutoTRAX.Margin = New System.Windows.Forms.Padding(0)
        Me.InAutoTRAX.Name = "InAutoTRAX"
        Me.InAutoTRAX.Size = New System.Drawing.Size(91, 17)
        Me.InAutoTRAX.TabIndex = 113
        Me.InAutoTRAX.Text = "Auto TRAX **"
        Me.InAutoTRAX.UseVisualStyleBackColor = True
        '
        'InComputerVision
        '
        Me.InComputerVision.AutoSize = True
        Me.InComputerVision.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InComputerVision.Location = New System.Drawing.Point(88, 182)
        Me.InComputerVision.Margin = New System.Windows.Forms.Padding(0)
        Me.InComputerVision.Name = "InComputerVision"
        Me.InComputerVision.Size = New System.Drawing.Size(106, 17)
        Me.InComputerVision.TabIndex = 79
        Me.InComputerVision.Text = "ComputerVision *"
        Me.InComputerVision.UseVisualStyleBackColor = True
        '
        'InCalay
        '
        Me.InCalay.AutoSize = True
        Me.InCalay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InCalay.Location = New System.Drawing.Point(89, 112)
        Me.InCalay.Margin = New System.Windows.Forms.Padding(0)
        Me.InCalay.Name = "InCalay"
        Me.InCalay.Size = New System.Drawing.Size(63, 17)
        Me.InCalay.TabIndex = 77
        Me.InCalay.Text = "Calay **"
        Me.InCalay.UseVisualStyleBackColor = True
        '
        'InCADStar
        '
        Me.InCADStar.AutoSize = True
        Me.InCADStar.Location = New System.Drawing.Point(89, 74)
        Me.InCADStar.Margin = New System.Windows.Forms.Padding(0)
        Me.InCADStar.Name = "InCADStar"
        Me.InCADStar.Size = New System.Drawing.Size(88, 17)
        Me.InCADStar.TabIndex = 75
        Me.InCADStar.Text = "CADSTAR **"
        Me.InCADStar.UseVisualStyleBackColor = True
        '
        'InCadlus
        '
        Me.InCadlus.AutoSize = True
        Me.InCadlus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InCadlus.Location = New System.Drawing.Point(91, 24)
        Me.InCadlus.Margin = New System.Windows.Forms.Padding(0)
        Me.InCadlus.Name = "InCadlus"
        Me.InCadlus.Size = New System.Drawing.Size(65, 17)
        Me.InCadlus.TabIndex = 45
        Me.InCadlus.Text = "Cadlus *"
        Me.InCadlus.UseVisualStyleBackColor = True
        '
        'InCADint
        '
        Me.InCADint.AutoSize = True
        Me.InCADint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InCADint.Location = New System.Drawing.Point(89, 4)
        Me.InCADint.Margin = New System.Windows.Forms.Padding(0)
        Me.InCADint.Name = "InCADint"
        Me.InCADint.Size = New System.Drawing.Size(70, 17)
        Me.InCADint.TabIndex = 15
        Me.InCADint.Text = "CADint **"
        Me.InCADint.UseVisualStyleBackColor = True
        '
        'InAllegro
        '
        Me.InAllegro.AutoSize = True
        Me.InAllegro.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InAllegro.Location = New System.Drawing.Point(11, 47)
        Me.InAllegro.Margin = New System.Windows.Forms.Padding(0)
        Me.InAllegro.Name = "InAllegro"
        Me.InAllegro.Size = New System.Drawing.Size(69, 17)
        Me.InAllegro.TabIndex = 17
        Me.InAllegro.Text = "Allegro **"
        Me.InAllegro.UseVisualStyleBackColor = True
        '
        'InCadvance
        '
        Me.InCadvance.AutoSize = True
        Me.InCadvance.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InCadvance.Location = New System.Drawing.Point(89, 91)
        Me.InCadvance.Margin = New System.Windows.Forms.Padding(0)
        Me.InCadvance.Name = "InCadvance"
        Me.InCadvance.Size = New System.Drawing.Size(75, 17)
        Me.InCadvance.TabIndex = 21
        Me.InCadvance.Text = "Cadvance"
        Me.InCadvance.UseVisualStyleBackColor = True
        '
        'InFreePCB
        '
        Me.InFreePCB.AutoSize = True
        Me.InFreePCB.Location = New System.Drawing.Point(331, 99)
        Me.InFreePCB.Margin = New System.Windows.Forms.Padding(0)
        Me.InFreePCB.Name = "InFreePCB"
        Me.InFreePCB.Size = New System.Drawing.Size(75, 17)
        Me.InFreePCB.TabIndex = 159
        Me.InFreePCB.Text = "FreePCB *"
        Me.InFreePCB.UseVisualStyleBackColor = True
        '
        'InFuturenet
        '
        Me.InFuturenet.AutoSize = True
        Me.InFuturenet.Location = New System.Drawing.Point(329, 136)
        Me.InFuturenet.Margin = New System.Windows.Forms.Padding(0)
        Me.InFuturenet.Name = "InFuturenet"
        Me.InFuturenet.Size = New System.Drawing.Size(82, 17)
        Me.InFuturenet.TabIndex = 155
        Me.InFuturenet.Text = "Futurenet **"
        Me.InFuturenet.UseVisualStyleBackColor = True
        '
        'InFritzing
        '
        Me.InFritzing.AutoSize = True
        Me.InFritzing.Location = New System.Drawing.Point(331, 116)
        Me.InFritzing.Margin = New System.Windows.Forms.Padding(0)
        Me.InFritzing.Name = "InFritzing"
        Me.InFritzing.Size = New System.Drawing.Size(70, 17)
        Me.InFritzing.TabIndex = 153
        Me.InFritzing.Text = "Fritzing **"
        Me.InFritzing.UseVisualStyleBackColor = True
        '
        'InEEDesigner
        '
        Me.InEEDesigner.AutoSize = True
        Me.InEEDesigner.Location = New System.Drawing.Point(331, 38)
        Me.InEEDesigner.Margin = New System.Windows.Forms.Padding(0)
        Me.InEEDesigner.Name = "InEEDesigner"
        Me.InEEDesigner.Size = New System.Drawing.Size(82, 17)
        Me.InEEDesigner.TabIndex = 149
        Me.InEEDesigner.Text = "EEDesigner"
        Me.InEEDesigner.UseVisualStyleBackColor = True
        '
        'IngEDA
        '
        Me.IngEDA.AutoSize = True
        Me.IngEDA.Location = New System.Drawing.Point(329, 154)
        Me.IngEDA.Margin = New System.Windows.Forms.Padding(0)
        Me.IngEDA.Name = "IngEDA"
        Me.IngEDA.Size = New System.Drawing.Size(61, 17)
        Me.IngEDA.TabIndex = 133
        Me.IngEDA.Text = "gEDA *"
        Me.IngEDA.UseVisualStyleBackColor = True
        '
        'InIntergraph
        '
        Me.InIntergraph.AutoSize = True
        Me.InIntergraph.Location = New System.Drawing.Point(331, 189)
        Me.InIntergraph.Margin = New System.Windows.Forms.Padding(0)
        Me.InIntergraph.Name = "InIntergraph"
        Me.InIntergraph.Size = New System.Drawing.Size(74, 17)
        Me.InIntergraph.TabIndex = 129
        Me.InIntergraph.Text = "Intergraph"
        Me.InIntergraph.UseVisualStyleBackColor = True
        '
        'InGenericPCB
        '
        Me.InGenericPCB.AutoSize = True
        Me.InGenericPCB.Location = New System.Drawing.Point(331, 172)
        Me.InGenericPCB.Margin = New System.Windows.Forms.Padding(0)
        Me.InGenericPCB.Name = "InGenericPCB"
        Me.InGenericPCB.Size = New System.Drawing.Size(84, 17)
        Me.InGenericPCB.TabIndex = 123
        Me.InGenericPCB.Text = "GenericPCB"
        Me.InGenericPCB.UseVisualStyleBackColor = True
        '
        'InEDIF200
        '
        Me.InEDIF200.AutoSize = True
        Me.InEDIF200.Location = New System.Drawing.Point(331, 21)
        Me.InEDIF200.Margin = New System.Windows.Forms.Padding(0)
        Me.InEDIF200.Name = "InEDIF200"
        Me.InEDIF200.Size = New System.Drawing.Size(68, 17)
        Me.InEDIF200.TabIndex = 121
        Me.InEDIF200.Text = "EDIF200"
        Me.InEDIF200.UseVisualStyleBackColor = True
        '
        'InECAD
        '
        Me.InECAD.AutoSize = True
        Me.InECAD.Location = New System.Drawing.Point(331, 4)
        Me.InECAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InECAD.Name = "InECAD"
        Me.InECAD.Size = New System.Drawing.Size(62, 17)
        Me.InECAD.TabIndex = 119
        Me.InECAD.Text = "ECAD *"
        Me.InECAD.UseVisualStyleBackColor = True
        '
        'InEDWin
        '
        Me.InEDWin.AutoSize = True
        Me.InEDWin.Location = New System.Drawing.Point(331, 55)
        Me.InEDWin.Margin = New System.Windows.Forms.Padding(0)
        Me.InEDWin.Name = "InEDWin"
        Me.InEDWin.Size = New System.Drawing.Size(60, 17)
        Me.InEDWin.TabIndex = 113
        Me.InEDWin.Text = "EDWin"
        Me.InEDWin.UseVisualStyleBackColor = True
        '
        'InExpressPCB
        '
        Me.InExpressPCB.AutoSize = True
        Me.InExpressPCB.Location = New System.Drawing.Point(331, 73)
        Me.InExpressPCB.Margin = New System.Windows.Forms.Padding(0)
        Me.InExpressPCB.Name = "InExpressPCB"
        Me.InExpressPCB.Size = New System.Drawing.Size(84, 17)
        Me.InExpressPCB.TabIndex = 117
        Me.InExpressPCB.Text = "ExpressPCB"
        Me.InExpressPCB.UseVisualStyleBackColor = True
        '
        'InProfiCAD
        '
        Me.InProfiCAD.AutoSize = True
        Me.InProfiCAD.Location = New System.Drawing.Point(537, 101)
        Me.InProfiCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InProfiCAD.Name = "InProfiCAD"
        Me.InProfiCAD.Size = New System.Drawing.Size(76, 17)
        Me.InProfiCAD.TabIndex = 216
        Me.InProfiCAD.Text = "ProfiCAD *"
        Me.InProfiCAD.UseVisualStyleBackColor = True
        '
        'InOsmond
        '
        Me.InOsmond.AutoSize = True
        Me.InOsmond.Location = New System.Drawing.Point(415, 155)
        Me.InOsmond.Margin = New System.Windows.Forms.Padding(0)
        Me.InOsmond.Name = "InOsmond"
        Me.InOsmond.Size = New System.Drawing.Size(89, 17)
        Me.InOsmond.TabIndex = 214
        Me.InOsmond.Text = "Osmond PCB"
        Me.InOsmond.UseVisualStyleBackColor = True
        '
        'InJumboCAD
        '
        Me.InJumboCAD.AutoSize = True
        Me.InJumboCAD.Location = New System.Drawing.Point(415, 4)
        Me.InJumboCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InJumboCAD.Name = "InJumboCAD"
        Me.InJumboCAD.Size = New System.Drawing.Size(79, 17)
        Me.InJumboCAD.TabIndex = 212
        Me.InJumboCAD.Text = "JumboCAD"
        Me.InJumboCAD.UseVisualStyleBackColor = True
        '
        'InMM
        '
        Me.InMM.AutoSize = True
        Me.InMM.Location = New System.Drawing.Point(415, 73)
        Me.InMM.Margin = New System.Windows.Forms.Padding(0)
        Me.InMM.Name = "InMM"
        Me.InMM.Size = New System.Drawing.Size(174, 17)
        Me.InMM.TabIndex = 210
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
    End Sub


End Class
