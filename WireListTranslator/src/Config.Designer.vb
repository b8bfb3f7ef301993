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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        '
        'InMM
        '
        Me.InMM.Text = "MM-2/Colmo/ColmoNEO ... * **"
        Me.InMM.UseVisualStyleBackColor = True
        '
        'InLayo1PCB
        '
        Me.InLayo1PCB.AutoSize = True
        Me.InLayo1PCB.Location = New System.Drawing.Point(415, 39)
        Me.InLayo1PCB.Margin = New System.Windows.Forms.Padding(0)
        Me.InLayo1PCB.Name = "InLayo1PCB"
        Me.InLayo1PCB.Size = New System.Drawing.Size(79, 17)
        Me.InLayo1PCB.TabIndex = 208
        Me.InLayo1PCB.Text = "Layo1 PCB"
        Me.InLayo1PCB.UseVisualStyleBackColor = True
        '
        'InMcCAD
        '
        Me.InMcCAD.AutoSize = True
        Me.InMcCAD.Location = New System.Drawing.Point(415, 55)
        Me.InMcCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InMcCAD.Name = "InMcCAD"
        Me.InMcCAD.Size = New System.Drawing.Size(74, 17)
        Me.InMcCAD.TabIndex = 206
        Me.InMcCAD.Text = "McCAD **"
        Me.InMcCAD.UseVisualStyleBackColor = True
        '
        'InKiCad
        '
        Me.InKiCad.AutoSize = True
        Me.InKiCad.Location = New System.Drawing.Point(415, 22)
        Me.InKiCad.Margin = New System.Windows.Forms.Padding(0)
        Me.InKiCad.Name = "InKiCad"
        Me.InKiCad.Size = New System.Drawing.Size(116, 17)
        Me.InKiCad.TabIndex = 204
        Me.InKiCad.Text = "KiCad (EESchema)"
        Me.InKiCad.UseVisualStyleBackColor = True
        '
        'InRealPCB
        '
        Me.InRealPCB.AutoSize = True
        Me.InRealPCB.Location = New System.Drawing.Point(538, 151)
        Me.InRealPCB.Margin = New System.Windows.Forms.Padding(0)
        Me.InRealPCB.Name = "InRealPCB"
        Me.InRealPCB.Size = New System.Drawing.Size(67, 17)
        Me.InRealPCB.TabIndex = 202
        Me.InRealPCB.Text = "real-PCB"
        Me.InRealPCB.UseVisualStyleBackColor = True
        '
        'InMultiWire
        '
        Me.InMultiWire.AutoSize = True
        Me.InMultiWire.Location = New System.Drawing.Point(416, 120)
        Me.InMultiWire.Margin = New System.Windows.Forms.Padding(0)
        Me.InMultiWire.Name = "InMultiWire"
        Me.InMultiWire.Size = New System.Drawing.Size(77, 17)
        Me.InMultiWire.TabIndex = 200
        Me.InMultiWire.Text = "MultiWire *"
        Me.InMultiWire.UseVisualStyleBackColor = True
        '
        'InMentor
        '
        Me.InMentor.AutoSize = True
        Me.InMentor.Location = New System.Drawing.Point(416, 103)
        Me.InMentor.Margin = New System.Windows.Forms.Padding(0)
        Me.InMentor.Name = "InMentor"
        Me.InMentor.Size = New System.Drawing.Size(77, 17)
        Me.InMentor.TabIndex = 198
        Me.InMentor.Text = "Mentor * **"
        Me.InMentor.UseVisualStyleBackColor = True
        '
        'InPCBInvestigator
        '
        Me.InPCBInvestigator.AutoSize = True
        Me.InPCBInvestigator.Location = New System.Drawing.Point(537, 69)
        Me.InPCBInvestigator.Margin = New System.Windows.Forms.Padding(0)
        Me.InPCBInvestigator.Name = "InPCBInvestigator"
        Me.InPCBInvestigator.Size = New System.Drawing.Size(116, 17)
        Me.InPCBInvestigator.TabIndex = 196
        Me.InPCBInvestigator.Text = "PCB-Investigator **"
        Me.InPCBInvestigator.UseVisualStyleBackColor = True
        '
        'InProCAD
        '
        Me.InProCAD.AutoSize = True
        Me.InProCAD.Location = New System.Drawing.Point(537, 84)
        Me.InProCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InProCAD.Name = "InProCAD"
        Me.InProCAD.Size = New System.Drawing.Size(75, 17)
        Me.InProCAD.TabIndex = 192
        Me.InProCAD.Text = "ProCAD **"
        Me.InProCAD.UseVisualStyleBackColor = True
        '
        'InPCBElegance
        '
        Me.InPCBElegance.AutoSize = True
        Me.InPCBElegance.Location = New System.Drawing.Point(537, 57)
        Me.InPCBElegance.Margin = New System.Windows.Forms.Padding(0)
        Me.InPCBElegance.Name = "InPCBElegance"
        Me.InPCBElegance.Size = New System.Drawing.Size(95, 17)
        Me.InPCBElegance.TabIndex = 131
        Me.InPCBElegance.Text = "PCB Elegance"
        Me.InPCBElegance.UseVisualStyleBackColor = True
        '
        'InPulsonix
        '
        Me.InPulsonix.AutoSize = True
        Me.InPulsonix.Location = New System.Drawing.Point(538, 135)
        Me.InPulsonix.Margin = New System.Windows.Forms.Padding(0)
        Me.InPulsonix.Name = "InPulsonix"
        Me.InPulsonix.Size = New System.Drawing.Size(72, 17)
        Me.InPulsonix.TabIndex = 129
        Me.InPulsonix.Text = "Pulsonix *"
        Me.InPulsonix.UseVisualStyleBackColor = True
        '
        'InRedac
        '
        Me.InRedac.AutoSize = True
        Me.InRedac.Location = New System.Drawing.Point(537, 171)
        Me.InRedac.Margin = New System.Windows.Forms.Padding(0)
        Me.InRedac.Name = "InRedac"
        Me.InRedac.Size = New System.Drawing.Size(69, 17)
        Me.InRedac.TabIndex = 121
        Me.InRedac.Text = "Redac **"
        Me.InRedac.UseVisualStyleBackColor = True
        '
        'InScicards
        '
        Me.InScicards.AutoSize = True
        Me.InScicards.Location = New System.Drawing.Point(537, 188)
        Me.InScicards.Margin = New System.Windows.Forms.Padding(0)
        Me.InScicards.Name = "InScicards"
        Me.InScicards.Size = New System.Drawing.Size(67, 17)
        Me.InScicards.TabIndex = 117
        Me.InScicards.Text = "Scicards"
        Me.InScicards.UseVisualStyleBackColor = True
        '
        'InOrCAD
        '
        Me.InOrCAD.AutoSize = True
        Me.InOrCAD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InOrCAD.Location = New System.Drawing.Point(416, 138)
        Me.InOrCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InOrCAD.Name = "InOrCAD"
        Me.InOrCAD.Size = New System.Drawing.Size(70, 17)
        Me.InOrCAD.TabIndex = 85
        Me.InOrCAD.Text = "OrCAD **"
        Me.InOrCAD.UseVisualStyleBackColor = True
        '
        'InPCB123
        '
        Me.InPCB123.AutoSize = True
        Me.InPCB123.Location = New System.Drawing.Point(537, 23)
        Me.InPCB123.Margin = New System.Windows.Forms.Padding(0)
        Me.InPCB123.Name = "InPCB123"
        Me.InPCB123.Size = New System.Drawing.Size(65, 17)
        Me.InPCB123.TabIndex = 43
        Me.InPCB123.Text = "PCB123"
        Me.InPCB123.UseVisualStyleBackColor = True
        '
        'InPADSPCB
        '
        Me.InPADSPCB.AutoSize = True
        Me.InPADSPCB.Location = New System.Drawing.Point(415, 189)
        Me.InPADSPCB.Margin = New System.Windows.Forms.Padding(0)
        Me.InPADSPCB.Name = "InPADSPCB"
        Me.InPADSPCB.Size = New System.Drawing.Size(66, 17)
        Me.InPADSPCB.TabIndex = 7
        Me.InPADSPCB.Text = "PADS **"
        Me.InPADSPCB.UseVisualStyleBackColor = True
        '
        'InPad2Pad
        '
        Me.InPad2Pad.AutoSize = True
        Me.InPad2Pad.Location = New System.Drawing.Point(415, 172)
        Me.InPad2Pad.Margin = New System.Windows.Forms.Padding(0)
        Me.InPad2Pad.Name = "InPad2Pad"
        Me.InPad2Pad.Size = New System.Drawing.Size(77, 17)
        Me.InPad2Pad.TabIndex = 41
        Me.InPad2Pad.Text = "Pad2Pad *"
        Me.InPad2Pad.UseVisualStyleBackColor = True
        '
        'InPCBArtist
        '
        Me.InPCBArtist.AutoSize = True
        Me.InPCBArtist.Location = New System.Drawing.Point(537, 40)
        Me.InPCBArtist.Margin = New System.Windows.Forms.Padding(0)
        Me.InPCBArtist.Name = "InPCBArtist"
        Me.InPCBArtist.Size = New System.Drawing.Size(73, 17)
        Me.InPCBArtist.TabIndex = 37
        Me.InPCBArtist.Text = "PCB Artist"
        Me.InPCBArtist.UseVisualStyleBackColor = True
        '
        'InProtel
        '
        Me.InProtel.AutoSize = True
        Me.InProtel.Location = New System.Drawing.Point(538, 118)
        Me.InProtel.Margin = New System.Windows.Forms.Padding(0)
        Me.InProtel.Name = "InProtel"
        Me.InProtel.Size = New System.Drawing.Size(64, 17)
        Me.InProtel.TabIndex = 29
        Me.InProtel.Text = "Protel **"
        Me.InProtel.UseVisualStyleBackColor = True
        '
        'InPCAD
        '
        Me.InPCAD.AutoSize = True
        Me.InPCAD.Location = New System.Drawing.Point(535, 3)
        Me.InPCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InPCAD.Name = "InPCAD"
        Me.InPCAD.Size = New System.Drawing.Size(69, 17)
        Me.InPCAD.TabIndex = 31
        Me.InPCAD.Text = "P-CAD **"
        Me.InPCAD.UseVisualStyleBackColor = True
        '
        'InUnknown
        '
        Me.InUnknown.AutoSize = True
        Me.InUnknown.Location = New System.Drawing.Point(627, 131)
        Me.InUnknown.Margin = New System.Windows.Forms.Padding(0)
        Me.InUnknown.Name = "InUnknown"
        Me.InUnknown.Size = New System.Drawing.Size(79, 17)
        Me.InUnknown.TabIndex = 220
        Me.InUnknown.Text = "Unknown *"
        Me.InUnknown.UseVisualStyleBackColor = True
        '
        'InScripting
        '
        Me.InScripting.AutoSize = True
        Me.InScripting.Location = New System.Drawing.Point(627, 6)
        Me.InScripting.Margin = New System.Windows.Forms.Padding(0)
        Me.InScripting.Name = "InScripting"
        Me.InScripting.Size = New System.Drawing.Size(67, 17)
        Me.InScripting.TabIndex = 216
        Me.InScripting.Text = "Scripting"
        Me.InScripting.UseVisualStyleBackColor = True
        '
        'InUltiboard
        '
        Me.InUltiboard.AutoSize = True
        Me.InUltiboard.Location = New System.Drawing.Point(627, 97)
        Me.InUltiboard.Margin = New System.Windows.Forms.Padding(0)
        Me.InUltiboard.Name = "InUltiboard"
        Me.InUltiboard.Size = New System.Drawing.Size(79, 17)
        Me.InUltiboard.TabIndex = 214
        Me.InUltiboard.Text = "Ultiboard **"
        Me.InUltiboard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.InUltiboard.UseVisualStyleBackColor = True
        '
        'InTarget
        '
        Me.InTarget.AutoSize = True
        Me.InTarget.Location = New System.Drawing.Point(627, 40)
        Me.InTarget.Margin = New System.Windows.Forms.Padding(0)
        Me.InTarget.Name = "InTarget"
        Me.InTarget.Size = New System.Drawing.Size(84, 17)
        Me.InTarget.TabIndex = 212
        Me.InTarget.Text = "Target 3001"
        Me.InTarget.UseVisualStyleBackColor = True
        '
        'InTinyCAD
        '
        Me.InTinyCAD.AutoSize = True
        Me.InTinyCAD.Location = New System.Drawing.Point(627, 80)
        Me.InTinyCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InTinyCAD.Name = "InTinyCAD"
        Me.InTinyCAD.Size = New System.Drawing.Size(79, 17)
        Me.InTinyCAD.TabIndex = 210
        Me.InTinyCAD.Text = "TinyCAD **"
        Me.InTinyCAD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.InTinyCAD.UseVisualStyleBackColor = True
        '
        'InTelesis
        '
        Me.InTelesis.AutoSize = True
        Me.InTelesis.Location = New System.Drawing.Point(627, 57)
        Me.InTelesis.Margin = New System.Windows.Forms.Padding(0)
        Me.InTelesis.Name = "InTelesis"
        Me.InTelesis.Size = New System.Drawing.Size(59, 17)
        Me.InTelesis.TabIndex = 208
        Me.InTelesis.Text = "Telesis"
        Me.InTelesis.UseVisualStyleBackColor = True
        '
        'InTango
        '
        Me.InTango.AutoSize = True
        Me.InTango.Location = New System.Drawing.Point(627, 23)
        Me.InTango.Margin = New System.Windows.Forms.Padding(0)
        Me.InTango.Name = "InTango"
        Me.InTango.Size = New System.Drawing.Size(68, 17)
        Me.InTango.TabIndex = 206
        Me.InTango.Text = "Tango **"
        Me.InTango.UseVisualStyleBackColor = True
        '
        'InUltimate
        '
        Me.InUltimate.AutoSize = True
        Me.InUltimate.Location = New System.Drawing.Point(627, 114)
        Me.InUltimate.Margin = New System.Windows.Forms.Padding(0)
        Me.InUltimate.Name = "InUltimate"
        Me.InUltimate.Size = New System.Drawing.Size(88, 17)
        Me.InUltimate.TabIndex = 198
        Me.InUltimate.Text = "Ultimate PCB"
        Me.InUltimate.UseVisualStyleBackColor = True
        '
        'InVectron
        '
        Me.InVectron.AutoSize = True
        Me.InVectron.Location = New System.Drawing.Point(632, 149)
        Me.InVectron.Margin = New System.Windows.Forms.Padding(0)
        Me.InVectron.Name = "InVectron"
        Me.InVectron.Size = New System.Drawing.Size(63, 17)
        Me.InVectron.TabIndex = 196
        Me.InVectron.Text = "Vectron"
        Me.InVectron.UseVisualStyleBackColor = True
        '
        'InVeeCAD
        '
        Me.InVeeCAD.AutoSize = True
        Me.InVeeCAD.Location = New System.Drawing.Point(703, 6)
        Me.InVeeCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InVeeCAD.Name = "InVeeCAD"
        Me.InVeeCAD.Size = New System.Drawing.Size(78, 17)
        Me.InVeeCAD.TabIndex = 149
        Me.InVeeCAD.Text = "VeeCAD **"
        Me.InVeeCAD.UseVisualStyleBackColor = True
        '
        'InXlDesigner
        '
        Me.InXlDesigner.AutoSize = True
        Me.InXlDesigner.Location = New System.Drawing.Point(703, 89)
        Me.InXlDesigner.Margin = New System.Windows.Forms.Padding(0)
        Me.InXlDesigner.Name = "InXlDesigner"
        Me.InXlDesigner.Size = New System.Drawing.Size(84, 17)
        Me.InXlDesigner.TabIndex = 147
        Me.InXlDesigner.Text = "XL Designer"
        Me.InXlDesigner.UseVisualStyleBackColor = True
        '
        'InWinQcad
        '
        Me.InWinQcad.AutoSize = True
        Me.InWinQcad.Location = New System.Drawing.Point(703, 55)
        Me.InWinQcad.Margin = New System.Windows.Forms.Padding(0)
        Me.InWinQcad.Name = "InWinQcad"
        Me.InWinQcad.Size = New System.Drawing.Size(71, 17)
        Me.InWinQcad.TabIndex = 145
        Me.InWinQcad.Text = "WinQcad"
        Me.InWinQcad.UseVisualStyleBackColor = True
        '
        'InVutrax
        '
        Me.InVutrax.AutoSize = True
        Me.InVutrax.Location = New System.Drawing.Point(703, 40)
        Me.InVutrax.Margin = New System.Windows.Forms.Padding(0)
        Me.InVutrax.Name = "InVutrax"
        Me.InVutrax.Size = New System.Drawing.Size(56, 17)
        Me.InVutrax.TabIndex = 143
        Me.InVutrax.Text = "Vutrax"
        Me.InVutrax.UseVisualStyleBackColor = True
        '
        'InVisula
        '
        Me.InVisula.AutoSize = True
        Me.InVisula.Location = New System.Drawing.Point(703, 23)
        Me.InVisula.Margin = New System.Windows.Forms.Padding(0)
        Me.InVisula.Name = "InVisula"
        Me.InVisula.Size = New System.Drawing.Size(54, 17)
        Me.InVisula.TabIndex = 141
        Me.InVisula.Text = "Visula"
        Me.InVisula.UseVisualStyleBackColor = True
        '
        'InWorkview
        '
        Me.InWorkview.AutoSize = True
        Me.InWorkview.Location = New System.Drawing.Point(703, 72)
        Me.InWorkview.Margin = New System.Windows.Forms.Padding(0)
        Me.InWorkview.Name = "InWorkview"
        Me.InWorkview.Size = New System.Drawing.Size(81, 17)
        Me.InWorkview.TabIndex = 139
        Me.InWorkview.Text = "Workview *"
        Me.InWorkview.UseVisualStyleBackColor = True
        '
        'InXpedition
        '
        Me.InXpedition.AutoSize = True
        Me.InXpedition.Location = New System.Drawing.Point(703, 118)
        Me.InXpedition.Margin = New System.Windows.Forms.Padding(0)
        Me.InXpedition.Name = "InXpedition"
        Me.InXpedition.Size = New System.Drawing.Size(94, 17)
        Me.InXpedition.TabIndex = 137
        Me.InXpedition.Text = "Xpedition PCB"
        Me.InXpedition.UseVisualStyleBackColor = True
        '
        'InZenitPCB
        '
        Me.InZenitPCB.AutoSize = True
        Me.InZenitPCB.Location = New System.Drawing.Point(703, 135)
        Me.InZenitPCB.Margin = New System.Windows.Forms.Padding(0)
        Me.InZenitPCB.Name = "InZenitPCB"
        Me.InZenitPCB.Size = New System.Drawing.Size(71, 17)
        Me.InZenitPCB.TabIndex = 135
        Me.InZenitPCB.Text = "ZenitPCB"
        Me.InZenitPCB.UseVisualStyleBackColor = True
        '
        'OutputFormat
        '
        Me.OutputFormat.Controls.Add(Me.OutConfig)
        Me.OutputFormat.Location = New System.Drawing.Point(4, 22)
        Me.OutputFormat.Name = "OutputFormat"
        Me.OutputFormat.Padding = New System.Windows.Forms.Padding(3)
        Me.OutputFormat.Size = New System.Drawing.Size(423, 246)
        Me.OutputFormat.TabIndex = 1
        Me.OutputFormat.Text = "Output Formats"
        Me.OutputFormat.UseVisualStyleBackColor = True
        '
        'OutAltium
        '
        Me.OutAltium.AutoSize = True
        Me.OutAltium.Location = New System.Drawing.Point(11, 73)
        Me.OutAltium.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAltium.Name = "OutAltium"
        Me.OutAltium.Size = New System.Drawing.Size(54, 17)
        Me.OutAltium.TabIndex = 183
        Me.OutAltium.Text = "Altium"
        Me.OutAltium.UseVisualStyleBackColor = True
        '
        'OutBoardMaker
        '
        Me.OutBoardMaker.AutoSize = True
        Me.OutBoardMaker.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutBoardMaker.Location = New System.Drawing.Point(88, 26)
        Me.OutBoardMaker.Margin = New System.Windows.Forms.Padding(0)
        Me.OutBoardMaker.Name = "OutBoardMaker"
        Me.OutBoardMaker.Size = New System.Drawing.Size(84, 17)
        Me.OutBoardMaker.TabIndex = 181
        Me.OutBoardMaker.Text = "BoardMaker"
        Me.OutBoardMaker.UseVisualStyleBackColor = True
        '
        'OutBAE
        '
        Me.OutBAE.AutoSize = True
        Me.OutBAE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutBAE.Location = New System.Drawing.Point(88, 9)
        Me.OutBAE.Margin = New System.Windows.Forms.Padding(0)
        Me.OutBAE.Name = "OutBAE"
        Me.OutBAE.Size = New System.Drawing.Size(47, 17)
        Me.OutBAE.TabIndex = 179
        Me.OutBAE.Text = "BAE"
        Me.OutBAE.UseVisualStyleBackColor = True
        '
        'OutBSch
        '
        Me.OutBSch.AutoSize = True
        Me.OutBSch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutBSch.Location = New System.Drawing.Point(88, 43)
        Me.OutBSch.Margin = New System.Windows.Forms.Padding(0)
        Me.OutBSch.Name = "OutBSch"
        Me.OutBSch.Size = New System.Drawing.Size(52, 17)
        Me.OutBSch.TabIndex = 177
        Me.OutBSch.Text = "BSch"
        Me.OutBSch.UseVisualStyleBackColor = True
        '
        'OutAppliconLEAP
        '
        Me.OutAppliconLEAP.AutoSize = True
        Me.OutAppliconLEAP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAppliconLEAP.Location = New System.Drawing.Point(11, 121)
        Me.OutAppliconLEAP.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAppliconLEAP.Name = "OutAppliconLEAP"
        Me.OutAppliconLEAP.Size = New System.Drawing.Size(103, 17)
        Me.OutAppliconLEAP.TabIndex = 147
        Me.OutAppliconLEAP.Text = "Applicon (LEAP)"
        Me.OutAppliconLEAP.UseVisualStyleBackColor = True
        '
        'OutAppliconBRAVO
        '
        Me.OutAppliconBRAVO.AutoSize = True
        Me.OutAppliconBRAVO.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAppliconBRAVO.Location = New System.Drawing.Point(11, 104)
        Me.OutAppliconBRAVO.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAppliconBRAVO.Name = "OutAppliconBRAVO"
        Me.OutAppliconBRAVO.Size = New System.Drawing.Size(113, 17)
        Me.OutAppliconBRAVO.TabIndex = 145
        Me.OutAppliconBRAVO.Text = "Applicon (BRAVO)"
        Me.OutAppliconBRAVO.UseVisualStyleBackColor = True
        '
        'OutAlgorex
        '
        Me.OutAlgorex.AutoSize = True
        Me.OutAlgorex.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAlgorex.Location = New System.Drawing.Point(11, 22)
        Me.OutAlgorex.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAlgorex.Name = "OutAlgorex"
        Me.OutAlgorex.Size = New System.Drawing.Size(61, 17)
        Me.OutAlgorex.TabIndex = 143
        Me.OutAlgorex.Text = "Algorex"
        Me.OutAlgorex.UseVisualStyleBackColor = True
        '
        'OutCadnetixNODES
        '
        Me.OutCadnetixNODES.AutoSize = True
        Me.OutCadnetixNODES.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutCadnetixNODES.Location = New System.Drawing.Point(88, 130)
        Me.OutCadnetixNODES.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCadnetixNODES.Name = "OutCadnetixNODES"
        Me.OutCadnetixNODES.Size = New System.Drawing.Size(107, 17)
        Me.OutCadnetixNODES.TabIndex = 141
        Me.OutCadnetixNODES.Text = "Cadnetix (Nodes)"
        Me.OutCadnetixNODES.UseVisualStyleBackColor = True
        '
        'OutAutoTRAXColon
        '
        Me.OutAutoTRAXColon.AutoSize = True
        Me.OutAutoTRAXColon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAutoTRAXColon.Location = New System.Drawing.Point(14, 154)
        Me.OutAutoTRAXColon.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAutoTRAXColon.Name = "OutAutoTRAXColon"
        Me.OutAutoTRAXColon.Size = New System.Drawing.Size(161, 17)
        Me.OutAutoTRAXColon.TabIndex = 139
        Me.OutAutoTRAXColon.Text = "Auto TRAX * (NetOnlyColon)"
        Me.OutAutoTRAXColon.UseVisualStyleBackColor = True
        '
        'OutAllegroLong
        '
        Me.OutAllegroLong.AutoSize = True
        Me.OutAllegroLong.Location = New System.Drawing.Point(11, 56)
        Me.OutAllegroLong.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAllegroLong.Name = "OutAllegroLong"
        Me.OutAllegroLong.Size = New System.Drawing.Size(91, 17)
        Me.OutAllegroLong.TabIndex = 129
        Me.OutAllegroLong.Text = "Allegro (Long)"
        Me.OutAllegroLong.UseVisualStyleBackColor = True
        '
        'OutCADStarHEAQ
        '
        Me.OutCADStarHEAQ.AutoSize = True
        Me.OutCADStarHEAQ.Location = New System.Drawing.Point(88, 183)
        Me.OutCADStarHEAQ.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCADStarHEAQ.Name = "OutCADStarHEAQ"
        Me.OutCADStarHEAQ.Size = New System.Drawing.Size(130, 17)
        Me.OutCADStarHEAQ.TabIndex = 127
        Me.OutCADStarHEAQ.Text = "CADSTAR (.HEA "" "") "
        Me.OutCADStarHEAQ.UseVisualStyleBackColor = True
        '
        'OutAutoTRAXDEX
        '
        Me.OutAutoTRAXDEX.AutoSize = True
        Me.OutAutoTRAXDEX.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAutoTRAXDEX.Location = New System.Drawing.Point(13, 171)
        Me.OutAutoTRAXDEX.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAutoTRAXDEX.Name = "OutAutoTRAXDEX"
        Me.OutAutoTRAXDEX.Size = New System.Drawing.Size(111, 17)
        Me.OutAutoTRAXDEX.TabIndex = 125
        Me.OutAutoTRAXDEX.Text = "Auto TRAX (DEX)"
        Me.OutAutoTRAXDEX.UseVisualStyleBackColor = True
        '
        'OutAutoTRAXEDA
        '
        Me.OutAutoTRAXEDA.AutoSize = True
        Me.OutAutoTRAXEDA.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAutoTRAXEDA.Location = New System.Drawing.Point(13, 190)
        Me.OutAutoTRAXEDA.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAutoTRAXEDA.Name = "OutAutoTRAXEDA"
        Me.OutAutoTRAXEDA.Size = New System.Drawing.Size(111, 17)
        Me.OutAutoTRAXEDA.TabIndex = 123
        Me.OutAutoTRAXEDA.Text = "Auto TRAX (EDA)"
        Me.OutAutoTRAXEDA.UseVisualStyleBackColor = True
        '
        'OutCadnetix
        '
        Me.OutCadnetix.AutoSize = True
        Me.OutCadnetix.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutCadnetix.Location = New System.Drawing.Point(88, 113)
        Me.OutCadnetix.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCadnetix.Name = "OutCadnetix"
        Me.OutCadnetix.Size = New System.Drawing.Size(98, 17)
        Me.OutCadnetix.TabIndex = 121
        Me.OutCadnetix.Text = "Cadnetix (Nets)"
        Me.OutCadnetix.UseVisualStyleBackColor = True
        '
        'OutCADStarCSP
        '
        Me.OutCADStarCSP.AutoSize = True
        Me.OutCADStarCSP.Location = New System.Drawing.Point(88, 148)
        Me.OutCADStarCSP.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCADStarCSP.Name = "OutCADStarCSP"
        Me.OutCADStarCSP.Size = New System.Drawing.Size(113, 17)
        Me.OutCADStarCSP.TabIndex = 119
        Me.OutCADStarCSP.Text = "CADSTAR (.CSP) "
        Me.OutCADStarCSP.UseVisualStyleBackColor = True
        '
        'OutAccel
        '
        Me.OutAccel.AutoSize = True
        Me.OutAccel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAccel.Location = New System.Drawing.Point(11, 9)
        Me.OutAccel.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAccel.Name = "OutAccel"
        Me.OutAccel.Size = New System.Drawing.Size(53, 17)
        Me.OutAccel.TabIndex = 117
        Me.OutAccel.Text = "Accel"
        Me.OutAccel.UseVisualStyleBackColor = True
        '
        'OutAutoTRAX
        '
        Me.OutAutoTRAX.AutoSize = True
        Me.OutAutoTRAX.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutAutoTRAX.Location = New System.Drawing.Point(11, 135)
        Me.OutAutoTRAX.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAutoTRAX.Name = "OutAutoTRAX"
        Me.OutAutoTRAX.Size = New System.Drawing.Size(134, 17)
        Me.OutAutoTRAX.TabIndex = 115
        Me.OutAutoTRAX.Text = "Auto TRAX * (NetOnly)"
        Me.OutAutoTRAX.UseVisualStyleBackColor = True
        '
        'OutCADStarHEA
        '
        Me.OutCADStarHEA.AutoSize = True
        Me.OutCADStarHEA.Location = New System.Drawing.Point(88, 165)
        Me.OutCADStarHEA.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCADStarHEA.Name = "OutCADStarHEA"
        Me.OutCADStarHEA.Size = New System.Drawing.Size(114, 17)
        Me.OutCADStarHEA.TabIndex = 73
        Me.OutCADStarHEA.Text = "CADSTAR (.HEA) "
        Me.OutCADStarHEA.UseVisualStyleBackColor = True
        '
        'OutCadlus
        '
        Me.OutCadlus.AutoSize = True
        Me.OutCadlus.Location = New System.Drawing.Point(88, 93)
        Me.OutCadlus.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCadlus.Name = "OutCadlus"
        Me.OutCadlus.Size = New System.Drawing.Size(65, 17)
        Me.OutCadlus.TabIndex = 71
        Me.OutCadlus.Text = "Cadlus *"
        Me.OutCadlus.UseVisualStyleBackColor = True
        '
        'OutCADintPkg
        '
        Me.OutCADintPkg.AutoSize = True
        Me.OutCADintPkg.Location = New System.Drawing.Point(88, 77)
        Me.OutCADintPkg.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCADintPkg.Name = "OutCADintPkg"
        Me.OutCADintPkg.Size = New System.Drawing.Size(111, 17)
        Me.OutCADintPkg.TabIndex = 69
        Me.OutCADintPkg.Text = "CADint (Package)"
        Me.OutCADintPkg.UseVisualStyleBackColor = True
        '
        'OutAllegroShort
        '
        Me.OutAllegroShort.AutoSize = True
        Me.OutAllegroShort.Location = New System.Drawing.Point(11, 39)
        Me.OutAllegroShort.Margin = New System.Windows.Forms.Padding(0)
        Me.OutAllegroShort.Name = "OutAllegroShort"
        Me.OutAllegroShort.Size = New System.Drawing.Size(92, 17)
        Me.OutAllegroShort.TabIndex = 57
        Me.OutAllegroShort.Text = "Allegro (Short)"
        Me.OutAllegroShort.UseVisualStyleBackColor = True
        '
        'OutCADintPart
        '
        Me.OutCADintPart.AutoSize = True
        Me.OutCADintPart.Location = New System.Drawing.Point(88, 60)
        Me.OutCADintPart.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCADintPart.Name = "OutCADintPart"
        Me.OutCADintPart.Size = New System.Drawing.Size(87, 17)
        Me.OutCADintPart.TabIndex = 55
        Me.OutCADintPart.Text = "CADint (Part)"
        Me.OutCADintPart.UseVisualStyleBackColor = True
        '
        'OutCSV
        '
        Me.OutCSV.AutoSize = True
        Me.OutCSV.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutCSV.Location = New System.Drawing.Point(234, 110)
        Me.OutCSV.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCSV.Name = "OutCSV"
        Me.OutCSV.Size = New System.Drawing.Size(47, 17)
        Me.OutCSV.TabIndex = 189
        Me.OutCSV.Text = "CSV"
        Me.OutCSV.UseVisualStyleBackColor = True
        '
        'OutCalayName
        '
        Me.OutCalayName.AutoSize = True
        Me.OutCalayName.Location = New System.Drawing.Point(156, 27)
        Me.OutCalayName.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCalayName.Name = "OutCalayName"
        Me.OutCalayName.Size = New System.Drawing.Size(106, 17)
        Me.OutCalayName.TabIndex = 187
        Me.OutCalayName.Text = "Calay (NetName)"
        Me.OutCalayName.UseVisualStyleBackColor = True
        '
        'OutCadvance
        '
        Me.OutCadvance.AutoSize = True
        Me.OutCadvance.Location = New System.Drawing.Point(156, 9)
        Me.OutCadvance.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCadvance.Name = "OutCadvance"
        Me.OutCadvance.Size = New System.Drawing.Size(75, 17)
        Me.OutCadvance.TabIndex = 185
        Me.OutCadvance.Text = "Cadvance"
        Me.OutCadvance.UseVisualStyleBackColor = True
        '
        'OutCirCADianDesigner
        '
        Me.OutCirCADianDesigner.AutoSize = True
        Me.OutCirCADianDesigner.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutCirCADianDesigner.Location = New System.Drawing.Point(156, 144)
        Me.OutCirCADianDesigner.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCirCADianDesigner.Name = "OutCirCADianDesigner"
        Me.OutCirCADianDesigner.Size = New System.Drawing.Size(119, 17)
        Me.OutCirCADianDesigner.TabIndex = 183
        Me.OutCirCADianDesigner.Text = "CirCADian Designer"
        Me.OutCirCADianDesigner.UseVisualStyleBackColor = True
        '
        'OutCalayName_
        '
        Me.OutCalayName_.AutoSize = True
        Me.OutCalayName_.Location = New System.Drawing.Point(156, 44)
        Me.OutCalayName_.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCalayName_.Name = "OutCalayName_"
        Me.OutCalayName_.Size = New System.Drawing.Size(113, 17)
        Me.OutCalayName_.TabIndex = 173
        Me.OutCalayName_.Text = "Calay (NetName#)"
        Me.OutCalayName_.UseVisualStyleBackColor = True
        '
        'OutCase
        '
        Me.OutCase.AutoSize = True
        Me.OutCase.Location = New System.Drawing.Point(156, 98)
        Me.OutCase.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCase.Name = "OutCase"
        Me.OutCase.Size = New System.Drawing.Size(50, 17)
        Me.OutCase.TabIndex = 171
        Me.OutCase.Text = "Case"
        Me.OutCase.UseVisualStyleBackColor = True
        '
        'OutCalay90
        '
        Me.OutCalay90.AutoSize = True
        Me.OutCalay90.Location = New System.Drawing.Point(156, 81)
        Me.OutCalay90.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCalay90.Name = "OutCalay90"
        Me.OutCalay90.Size = New System.Drawing.Size(73, 17)
        Me.OutCalay90.TabIndex = 169
        Me.OutCalay90.Text = "Calay (90)"
        Me.OutCalay90.UseVisualStyleBackColor = True
        '
        'OutCalayNumber
        '
        Me.OutCalayNumber.AutoSize = True
        Me.OutCalayNumber.Location = New System.Drawing.Point(156, 61)
        Me.OutCalayNumber.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCalayNumber.Name = "OutCalayNumber"
        Me.OutCalayNumber.Size = New System.Drawing.Size(115, 17)
        Me.OutCalayNumber.TabIndex = 167
        Me.OutCalayNumber.Text = "Calay (NetNumber)"
        Me.OutCalayNumber.UseVisualStyleBackColor = True
        '
        'OutCIRCADLay
        '
        Me.OutCIRCADLay.AutoSize = True
        Me.OutCIRCADLay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutCIRCADLay.Location = New System.Drawing.Point(155, 109)
        Me.OutCIRCADLay.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCIRCADLay.Name = "OutCIRCADLay"
        Me.OutCIRCADLay.Size = New System.Drawing.Size(107, 17)
        Me.OutCIRCADLay.TabIndex = 165
        Me.OutCIRCADLay.Text = "CIRCAD (Layout)"
        Me.OutCIRCADLay.UseVisualStyleBackColor = True
        '
        'OutCIRCADSch
        '
        Me.OutCIRCADSch.AutoSize = True
        Me.OutCIRCADSch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutCIRCADSch.Location = New System.Drawing.Point(156, 127)
        Me.OutCIRCADSch.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCIRCADSch.Name = "OutCIRCADSch"
        Me.OutCIRCADSch.Size = New System.Drawing.Size(125, 17)
        Me.OutCIRCADSch.TabIndex = 159
        Me.OutCIRCADSch.Text = "CIRCAD (Schematic)"
        Me.OutCIRCADSch.UseVisualStyleBackColor = True
        '
        'OutCR2000
        '
        Me.OutCR2000.AutoSize = True
        Me.OutCR2000.Location = New System.Drawing.Point(156, 179)
        Me.OutCR2000.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCR2000.Name = "OutCR2000"
        Me.OutCR2000.Size = New System.Drawing.Size(75, 17)
        Me.OutCR2000.TabIndex = 155
        Me.OutCR2000.Text = "CR-2000 *"
        Me.OutCR2000.UseVisualStyleBackColor = True
        '
        'OutComputerVision
        '
        Me.OutComputerVision.AutoSize = True
        Me.OutComputerVision.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutComputerVision.Location = New System.Drawing.Point(156, 160)
        Me.OutComputerVision.Margin = New System.Windows.Forms.Padding(0)
        Me.OutComputerVision.Name = "OutComputerVision"
        Me.OutComputerVision.Size = New System.Drawing.Size(106, 17)
        Me.OutComputerVision.TabIndex = 153
        Me.OutComputerVision.Text = "ComputerVision *"
        Me.OutComputerVision.UseVisualStyleBackColor = True
        '
        'OutCR3000
        '
        Me.OutCR3000.AutoSize = True
        Me.OutCR3000.Location = New System.Drawing.Point(156, 197)
        Me.OutCR3000.Margin = New System.Windows.Forms.Padding(0)
        Me.OutCR3000.Name = "OutCR3000"
        Me.OutCR3000.Size = New System.Drawing.Size(97, 17)
        Me.OutCR3000.TabIndex = 151
        Me.OutCR3000.Text = "CR-3000 (CCF)"
        Me.OutCR3000.UseVisualStyleBackColor = True
        '
        'OutDash
        '
        Me.OutDash.AutoSize = True
        Me.OutDash.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutDash.Location = New System.Drawing.Point(234, 145)
        Me.OutDash.Name = "OutDash"
        Me.OutDash.Size = New System.Drawing.Size(51, 17)
        Me.OutDash.TabIndex = 149
        Me.OutDash.Text = "Dash"
        Me.OutDash.UseVisualStyleBackColor = True
        '
        'OutCR5000CCF
        '
        Me.OutCR5000CCF.AutoSize = True
        Me.OutCR5000CCF.Location = New System.Drawing.Point(234, 26)
        Me.OutCR5000CCF.Name = "OutCR5000CCF"
        Me.OutCR5000CCF.Size = New System.Drawing.Size(122, 17)
        Me.OutCR5000CCF.TabIndex = 143
        Me.OutCR5000CCF.Text = "CR-5000PWS (CCF)"
        Me.OutCR5000CCF.UseVisualStyleBackColor = True
        '
        'OutCR5000BD
        '
        Me.OutCR5000BD.AutoSize = True
        Me.OutCR5000BD.Location = New System.Drawing.Point(234, 9)
        Me.OutCR5000BD.Name = "OutCR5000BD"
        Me.OutCR5000BD.Size = New System.Drawing.Size(92, 17)
        Me.OutCR5000BD.TabIndex = 141
        Me.OutCR5000BD.Text = "CR-5000 (BD)"
        Me.OutCR5000BD.UseVisualStyleBackColor = True
        '
        'OutCR8000CCF
        '
        Me.OutCR8000CCF.AutoSize = True
        Me.OutCR8000CCF.Location = New System.Drawing.Point(234, 60)
        Me.OutCR8000CCF.Name = "OutCR8000CCF"
        Me.OutCR8000CCF.Size = New System.Drawing.Size(97, 17)
        Me.OutCR8000CCF.TabIndex = 139
        Me.OutCR8000CCF.Text = "CR-8000 (CCF)"
        Me.OutCR8000CCF.UseVisualStyleBackColor = True
        '
        'OutCR5000ECF
        '
        Me.OutCR5000ECF.AutoSize = True
        Me.OutCR5000ECF.Location = New System.Drawing.Point(234, 43)
        Me.OutCR5000ECF.Name = "OutCR5000ECF"
        Me.OutCR5000ECF.Size = New System.Drawing.Size(122, 17)
        Me.OutCR5000ECF.TabIndex = 137
        Me.OutCR5000ECF.Text = "CR-5000PWS (ECF)"
        Me.OutCR5000ECF.UseVisualStyleBackColor = True
        '
        'OutDouglas
        '
        Me.OutDouglas.AutoSize = True
        Me.OutDouglas.Location = New System.Drawing.Point(234, 200)
        Me.OutDouglas.Name = "OutDouglas"
        Me.OutDouglas.Size = New System.Drawing.Size(125, 17)
        Me.OutDouglas.TabIndex = 127
        Me.OutDouglas.Text = "Douglas Professional"
        Me.OutDouglas.UseVisualStyleBackColor = True
        '
        'OutCR8000NDF
        '
        Me.OutCR8000NDF.AutoSize = True
        Me.OutCR8000NDF.Location = New System.Drawing.Point(234, 77)
        Me.OutCR8000NDF.Name = "OutCR8000NDF"
        Me.OutCR8000NDF.Size = New System.Drawing.Size(99, 17)
        Me.OutCR8000NDF.TabIndex = 125
        Me.OutCR8000NDF.Text = "CR-8000 (NDF)"
        Me.OutCR8000NDF.UseVisualStyleBackColor = True
        '
        'OutCSiEDA5
        '
        Me.OutCSiEDA5.AutoSize = True
        Me.OutCSiEDA5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutCSiEDA5.Location = New System.Drawing.Point(234, 93)
        Me.OutCSiEDA5.Name = "OutCSiEDA5"
        Me.OutCSiEDA5.Size = New System.Drawing.Size(70, 17)
        Me.OutCSiEDA5.TabIndex = 123
        Me.OutCSiEDA5.Text = "CSiEDA5"
        Me.OutCSiEDA5.UseVisualStyleBackColor = True
        '
        'OutDKMagic
        '
        Me.OutDKMagic.AutoSize = True
        Me.OutDKMagic.Location = New System.Drawing.Point(234, 183)
        Me.OutDKMagic.Name = "OutDKMagic"
        Me.OutDKMagic.Size = New System.Drawing.Size(80, 17)
        Me.OutDKMagic.TabIndex = 105
        Me.OutDKMagic.Text = "DK-Magic *"
        Me.OutDKMagic.UseVisualStyleBackColor = True
        '
        'OutD2CAD
        '
        Me.OutD2CAD.AutoSize = True
        Me.OutD2CAD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutD2CAD.Location = New System.Drawing.Point(234, 127)
        Me.OutD2CAD.Name = "OutD2CAD"
        Me.OutD2CAD.Size = New System.Drawing.Size(65, 17)
        Me.OutD2CAD.TabIndex = 103
        Me.OutD2CAD.Text = "D2 CAD"
        Me.OutD2CAD.UseVisualStyleBackColor = True
        '
        'OutDesignSpark
        '
        Me.OutDesignSpark.AutoSize = True
        Me.OutDesignSpark.Location = New System.Drawing.Point(234, 164)
        Me.OutDesignSpark.Name = "OutDesignSpark"
        Me.OutDesignSpark.Size = New System.Drawing.Size(90, 17)
        Me.OutDesignSpark.TabIndex = 101
        Me.OutDesignSpark.Text = "Design Spark"
        Me.OutDesignSpark.UseVisualStyleBackColor = True
        '
        'OutFreePCB
        '
        Me.OutFreePCB.AutoSize = True
        Me.OutFreePCB.Location = New System.Drawing.Point(288, 166)
        Me.OutFreePCB.Margin = New System.Windows.Forms.Padding(0)
        Me.OutFreePCB.Name = "OutFreePCB"
        Me.OutFreePCB.Size = New System.Drawing.Size(75, 17)
        Me.OutFreePCB.TabIndex = 197
        Me.OutFreePCB.Text = "FreePCB *"
        Me.OutFreePCB.UseVisualStyleBackColor = True
        '
        'OutJumboCAD
        '
        Me.OutJumboCAD.AutoSize = True
        Me.OutJumboCAD.Location = New System.Drawing.Point(346, 134)
        Me.OutJumboCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.OutJumboCAD.Name = "OutJumboCAD"
        Me.OutJumboCAD.Size = New System.Drawing.Size(79, 17)
        Me.OutJumboCAD.TabIndex = 195
        Me.OutJumboCAD.Text = "JumboCAD"
        Me.OutJumboCAD.UseVisualStyleBackColor = True
        '
        'OutFuturenetPinNumber
        '
        Me.OutFuturenetPinNumber.AutoSize = True
        Me.OutFuturenetPinNumber.Location = New System.Drawing.Point(346, 75)
        Me.OutFuturenetPinNumber.Name = "OutFuturenetPinNumber"
        Me.OutFuturenetPinNumber.Size = New System.Drawing.Size(159, 17)
        Me.OutFuturenetPinNumber.TabIndex = 193
        Me.OutFuturenetPinNumber.Text = "Futurenet (PinlistPinNumber)"
        Me.OutFuturenetPinNumber.UseVisualStyleBackColor = True
        '
        'OutFuturenetPinName
        '
        Me.OutFuturenetPinName.AutoSize = True
        Me.OutFuturenetPinName.Location = New System.Drawing.Point(346, 61)
        Me.OutFuturenetPinName.Name = "OutFuturenetPinName"
        Me.OutFuturenetPinName.Size = New System.Drawing.Size(150, 17)
        Me.OutFuturenetPinName.TabIndex = 191
        Me.OutFuturenetPinName.Text = "Futurenet (PinlistPinName)"
        Me.OutFuturenetPinName.UseVisualStyleBackColor = True
        '
        'OutFuturenetNetNumber
        '
        Me.OutFuturenetNetNumber.AutoSize = True
        Me.OutFuturenetNetNumber.Location = New System.Drawing.Point(346, 43)
        Me.OutFuturenetNetNumber.Name = "OutFuturenetNetNumber"
        Me.OutFuturenetNetNumber.Size = New System.Drawing.Size(161, 17)
        Me.OutFuturenetNetNumber.TabIndex = 189
        Me.OutFuturenetNetNumber.Text = "Futurenet (NetlistPinNumber)"
        Me.OutFuturenetNetNumber.UseVisualStyleBackColor = True
        '
        'OutFuturenetNetName
        '
        Me.OutFuturenetNetName.AutoSize = True
        Me.OutFuturenetNetName.Location = New System.Drawing.Point(346, 29)
        Me.OutFuturenetNetName.Name = "OutFuturenetNetName"
        Me.OutFuturenetNetName.Size = New System.Drawing.Size(152, 17)
        Me.OutFuturenetNetName.TabIndex = 187
        Me.OutFuturenetNetName.Text = "Futurenet (NetlistPinName)"
        Me.OutFuturenetNetName.UseVisualStyleBackColor = True
        '
        'OutFritzingSch
        '
        Me.OutFritzingSch.AutoSize = True
        Me.OutFritzingSch.Location = New System.Drawing.Point(346, 9)
        Me.OutFritzingSch.Margin = New System.Windows.Forms.Padding(0)
        Me.OutFritzingSch.Name = "OutFritzingSch"
        Me.OutFritzingSch.Size = New System.Drawing.Size(118, 17)
        Me.OutFritzingSch.TabIndex = 185
        Me.OutFritzingSch.Text = "Fritzing (Schematic)"
        Me.OutFritzingSch.UseVisualStyleBackColor = True
        '
        'OutFritzingBoard
        '
        Me.OutFritzingBoard.AutoSize = True
        Me.OutFritzingBoard.Location = New System.Drawing.Point(288, 183)
        Me.OutFritzingBoard.Margin = New System.Windows.Forms.Padding(0)
        Me.OutFritzingBoard.Name = "OutFritzingBoard"
        Me.OutFritzingBoard.Size = New System.Drawing.Size(96, 17)
        Me.OutFritzingBoard.TabIndex = 183
        Me.OutFritzingBoard.Text = "Fritzing (Board)"
        Me.OutFritzingBoard.UseVisualStyleBackColor = True
        '
        'OutEEDesigner
        '
        Me.OutEEDesigner.AutoSize = True
        Me.OutEEDesigner.Location = New System.Drawing.Point(288, 139)
        Me.OutEEDesigner.Margin = New System.Windows.Forms.Padding(0)
        Me.OutEEDesigner.Name = "OutEEDesigner"
        Me.OutEEDesigner.Size = New System.Drawing.Size(82, 17)
        Me.OutEEDesigner.TabIndex = 175
        Me.OutEEDesigner.Text = "EEDesigner"
        Me.OutEEDesigner.UseVisualStyleBackColor = True
        '
        'OutEagleNet
        '
        Me.OutEagleNet.AutoSize = True
        Me.OutEagleNet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutEagleNet.Location = New System.Drawing.Point(291, 46)
        Me.OutEagleNet.Name = "OutEagleNet"
        Me.OutEagleNet.Size = New System.Drawing.Size(79, 17)
        Me.OutEagleNet.TabIndex = 171
        Me.OutEagleNet.Text = "Eagle (Net)"
        Me.OutEagleNet.UseVisualStyleBackColor = True
        '
        'OutDraftsmanEE
        '
        Me.OutDraftsmanEE.AutoSize = True
        Me.OutDraftsmanEE.Location = New System.Drawing.Point(291, 9)
        Me.OutDraftsmanEE.Name = "OutDraftsmanEE"
        Me.OutDraftsmanEE.Size = New System.Drawing.Size(95, 17)
        Me.OutDraftsmanEE.TabIndex = 169
        Me.OutDraftsmanEE.Text = "DraftsmanEE *"
        Me.OutDraftsmanEE.UseVisualStyleBackColor = True
        '
        'OutEagleWrl
        '
        Me.OutEagleWrl.AutoSize = True
        Me.OutEagleWrl.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutEagleWrl.Location = New System.Drawing.Point(291, 28)
        Me.OutEagleWrl.Name = "OutEagleWrl"
        Me.OutEagleWrl.Size = New System.Drawing.Size(78, 17)
        Me.OutEagleWrl.TabIndex = 167
        Me.OutEagleWrl.Text = "Eagle (Wrl)"
        Me.OutEagleWrl.UseVisualStyleBackColor = True
        '
        'OutEasyPC
        '
        Me.OutEasyPC.AutoSize = True
        Me.OutEasyPC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutEasyPC.Location = New System.Drawing.Point(288, 71)
        Me.OutEasyPC.Margin = New System.Windows.Forms.Padding(0)
        Me.OutEasyPC.Name = "OutEasyPC"
        Me.OutEasyPC.Size = New System.Drawing.Size(63, 17)
        Me.OutEasyPC.TabIndex = 165
        Me.OutEasyPC.Text = "EasyPC"
        Me.OutEasyPC.UseVisualStyleBackColor = True
        '
        'OutEagleScript
        '
        Me.OutEagleScript.AutoSize = True
        Me.OutEagleScript.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutEagleScript.Location = New System.Drawing.Point(291, 59)
        Me.OutEagleScript.Name = "OutEagleScript"
        Me.OutEagleScript.Size = New System.Drawing.Size(89, 17)
        Me.OutEagleScript.TabIndex = 163
        Me.OutEagleScript.Text = "Eagle (Script)"
        Me.OutEagleScript.UseVisualStyleBackColor = True
        '
        'OutGenericPCB
        '
        Me.OutGenericPCB.AutoSize = True
        Me.OutGenericPCB.Location = New System.Drawing.Point(346, 87)
        Me.OutGenericPCB.Name = "OutGenericPCB"
        Me.OutGenericPCB.Size = New System.Drawing.Size(84, 17)
        Me.OutGenericPCB.TabIndex = 161
        Me.OutGenericPCB.Text = "GenericPCB"
        Me.OutGenericPCB.UseVisualStyleBackColor = True
        '
        'OutEDIF200
        '
        Me.OutEDIF200.AutoSize = True
        Me.OutEDIF200.Location = New System.Drawing.Point(288, 107)
        Me.OutEDIF200.Name = "OutEDIF200"
        Me.OutEDIF200.Size = New System.Drawing.Size(68, 17)
        Me.OutEDIF200.TabIndex = 159
        Me.OutEDIF200.Text = "EDIF200"
        Me.OutEDIF200.UseVisualStyleBackColor = True
        '
        'OutECAD
        '
        Me.OutECAD.AutoSize = True
        Me.OutECAD.Location = New System.Drawing.Point(288, 88)
        Me.OutECAD.Name = "OutECAD"
        Me.OutECAD.Size = New System.Drawing.Size(62, 17)
        Me.OutECAD.TabIndex = 157
        Me.OutECAD.Text = "ECAD *"
        Me.OutECAD.UseVisualStyleBackColor = True
        '
        'OutExpressPCB
        '
        Me.OutExpressPCB.AutoSize = True
        Me.OutExpressPCB.Location = New System.Drawing.Point(288, 154)
        Me.OutExpressPCB.Name = "OutExpressPCB"
        Me.OutExpressPCB.Size = New System.Drawing.Size(84, 17)
        Me.OutExpressPCB.TabIndex = 155
        Me.OutExpressPCB.Text = "ExpressPCB"
        Me.OutExpressPCB.UseVisualStyleBackColor = True
        '
        'OutEDWin
        '
        Me.OutEDWin.AutoSize = True
        Me.OutEDWin.Location = New System.Drawing.Point(288, 123)
        Me.OutEDWin.Name = "OutEDWin"
        Me.OutEDWin.Size = New System.Drawing.Size(60, 17)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'OutEDWin
        '
        Me.OutEDWin.TabIndex = 153
        Me.OutEDWin.Text = "EDWin"
        Me.OutEDWin.UseVisualStyleBackColor = True
        '
        'OutLayo1PCB
        '
        Me.OutLayo1PCB.AutoSize = True
        Me.OutLayo1PCB.Location = New System.Drawing.Point(346, 166)
        Me.OutLayo1PCB.Margin = New System.Windows.Forms.Padding(0)
        Me.OutLayo1PCB.Name = "OutLayo1PCB"
        Me.OutLayo1PCB.Size = New System.Drawing.Size(79, 17)
        Me.OutLayo1PCB.TabIndex = 151
        Me.OutLayo1PCB.Text = "Layo1 PCB"
        Me.OutLayo1PCB.UseVisualStyleBackColor = True
        '
        'OutgEDA
        '
        Me.OutgEDA.AutoSize = True
        Me.OutgEDA.Location = New System.Drawing.Point(346, 100)
        Me.OutgEDA.Margin = New System.Windows.Forms.Padding(0)
        Me.OutgEDA.Name = "OutgEDA"
        Me.OutgEDA.Size = New System.Drawing.Size(61, 17)
        Me.OutgEDA.TabIndex = 147
        Me.OutgEDA.Text = "gEDA *"
        Me.OutgEDA.UseVisualStyleBackColor = True
        '
        'OutMcCADNumber
        '
        Me.OutMcCADNumber.AutoSize = True
        Me.OutMcCADNumber.Location = New System.Drawing.Point(346, 195)
        Me.OutMcCADNumber.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMcCADNumber.Name = "OutMcCADNumber"
        Me.OutMcCADNumber.Size = New System.Drawing.Size(126, 17)
        Me.OutMcCADNumber.TabIndex = 139
        Me.OutMcCADNumber.Text = "McCAD (NetNumber)"
        Me.OutMcCADNumber.UseVisualStyleBackColor = True
        '
        'OutIntergraph
        '
        Me.OutIntergraph.AutoSize = True
        Me.OutIntergraph.Location = New System.Drawing.Point(346, 117)
        Me.OutIntergraph.Margin = New System.Windows.Forms.Padding(0)
        Me.OutIntergraph.Name = "OutIntergraph"
        Me.OutIntergraph.Size = New System.Drawing.Size(74, 17)
        Me.OutIntergraph.TabIndex = 137
        Me.OutIntergraph.Text = "Intergraph"
        Me.OutIntergraph.UseVisualStyleBackColor = True
        '
        'OutKiCad
        '
        Me.OutKiCad.AutoSize = True
        Me.OutKiCad.Location = New System.Drawing.Point(346, 149)
        Me.OutKiCad.Margin = New System.Windows.Forms.Padding(0)
        Me.OutKiCad.Name = "OutKiCad"
        Me.OutKiCad.Size = New System.Drawing.Size(116, 17)
        Me.OutKiCad.TabIndex = 135
        Me.OutKiCad.Text = "KiCad (EESchema)"
        Me.OutKiCad.UseVisualStyleBackColor = True
        '
        'OutMcCADName
        '
        Me.OutMcCADName.AutoSize = True
        Me.OutMcCADName.Location = New System.Drawing.Point(346, 182)
        Me.OutMcCADName.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMcCADName.Name = "OutMcCADName"
        Me.OutMcCADName.Size = New System.Drawing.Size(117, 17)
        Me.OutMcCADName.TabIndex = 129
        Me.OutMcCADName.Text = "McCAD (NetName)"
        Me.OutMcCADName.UseVisualStyleBackColor = True
        '
        'OutOsmond
        '
        Me.OutOsmond.AutoSize = True
        Me.OutOsmond.Location = New System.Drawing.Point(489, 43)
        Me.OutOsmond.Margin = New System.Windows.Forms.Padding(0)
        Me.OutOsmond.Name = "OutOsmond"
        Me.OutOsmond.Size = New System.Drawing.Size(89, 17)
        Me.OutOsmond.TabIndex = 234
        Me.OutOsmond.Text = "Osmond PCB"
        Me.OutOsmond.UseVisualStyleBackColor = True
        '
        'OutPADSPCB
        '
        Me.OutPADSPCB.AutoSize = True
        Me.OutPADSPCB.Location = New System.Drawing.Point(489, 76)
        Me.OutPADSPCB.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPADSPCB.Name = "OutPADSPCB"
        Me.OutPADSPCB.Size = New System.Drawing.Size(79, 17)
        Me.OutPADSPCB.TabIndex = 232
        Me.OutPADSPCB.Text = "PADS-PCB"
        Me.OutPADSPCB.UseVisualStyleBackColor = True
        '
        'OutPCADALT
        '
        Me.OutPCADALT.AutoSize = True
        Me.OutPCADALT.Location = New System.Drawing.Point(489, 196)
        Me.OutPCADALT.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCADALT.Name = "OutPCADALT"
        Me.OutPCADALT.Size = New System.Drawing.Size(87, 17)
        Me.OutPCADALT.TabIndex = 226
        Me.OutPCADALT.Text = "P-CAD (ALT)"
        Me.OutPCADALT.UseVisualStyleBackColor = True
        '
        'OutPCADASCII
        '
        Me.OutPCADASCII.AutoSize = True
        Me.OutPCADASCII.Location = New System.Drawing.Point(489, 181)
        Me.OutPCADASCII.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCADASCII.Name = "OutPCADASCII"
        Me.OutPCADASCII.Size = New System.Drawing.Size(94, 17)
        Me.OutPCADASCII.TabIndex = 224
        Me.OutPCADASCII.Text = "P-CAD (ASCII)"
        Me.OutPCADASCII.UseVisualStyleBackColor = True
        '
        'OutOrCADiscf
        '
        Me.OutOrCADiscf.AutoSize = True
        Me.OutOrCADiscf.Location = New System.Drawing.Point(423, 160)
        Me.OutOrCADiscf.Margin = New System.Windows.Forms.Padding(0)
        Me.OutOrCADiscf.Name = "OutOrCADiscf"
        Me.OutOrCADiscf.Size = New System.Drawing.Size(84, 17)
        Me.OutOrCADiscf.TabIndex = 196
        Me.OutOrCADiscf.Text = "OrCAD (iscf)"
        Me.OutOrCADiscf.UseVisualStyleBackColor = True
        '
        'OutMentorHyphen
        '
        Me.OutMentorHyphen.AutoSize = True
        Me.OutMentorHyphen.Location = New System.Drawing.Point(418, 9)
        Me.OutMentorHyphen.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMentorHyphen.Name = "OutMentorHyphen"
        Me.OutMentorHyphen.Size = New System.Drawing.Size(112, 17)
        Me.OutMentorHyphen.TabIndex = 194
        Me.OutMentorHyphen.Text = "Mentor * (Hyphen)"
        Me.OutMentorHyphen.UseVisualStyleBackColor = True
        '
        'OutMentorPeriod
        '
        Me.OutMentorPeriod.AutoSize = True
        Me.OutMentorPeriod.Location = New System.Drawing.Point(419, 22)
        Me.OutMentorPeriod.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMentorPeriod.Name = "OutMentorPeriod"
        Me.OutMentorPeriod.Size = New System.Drawing.Size(105, 17)
        Me.OutMentorPeriod.TabIndex = 192
        Me.OutMentorPeriod.Text = "Mentor * (Period)"
        Me.OutMentorPeriod.UseVisualStyleBackColor = True
        '
        'OutMMColmoNEO
        '
        Me.OutMMColmoNEO.AutoSize = True
        Me.OutMMColmoNEO.Location = New System.Drawing.Point(420, 108)
        Me.OutMMColmoNEO.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMMColmoNEO.Name = "OutMMColmoNEO"
        Me.OutMMColmoNEO.Size = New System.Drawing.Size(104, 17)
        Me.OutMMColmoNEO.TabIndex = 190
        Me.OutMMColmoNEO.Text = "MM-ColnoNEO *"
        Me.OutMMColmoNEO.UseVisualStyleBackColor = True
        '
        'OutMMColmo
        '
        Me.OutMMColmo.AutoSize = True
        Me.OutMMColmo.Location = New System.Drawing.Point(420, 91)
        Me.OutMMColmo.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMMColmo.Name = "OutMMColmo"
        Me.OutMMColmo.Size = New System.Drawing.Size(83, 17)
        Me.OutMMColmo.TabIndex = 188
        Me.OutMMColmo.Text = "MM-Colmo *"
        Me.OutMMColmo.UseVisualStyleBackColor = True
        '
        'OutMM2
        '
        Me.OutMM2.AutoSize = True
        Me.OutMM2.Location = New System.Drawing.Point(418, 74)
        Me.OutMM2.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMM2.Name = "OutMM2"
        Me.OutMM2.Size = New System.Drawing.Size(60, 17)
        Me.OutMM2.TabIndex = 186
        Me.OutMM2.Text = "MM-2 *"
        Me.OutMM2.UseVisualStyleBackColor = True
        '
        'OutMultiWire
        '
        Me.OutMultiWire.AutoSize = True
        Me.OutMultiWire.Location = New System.Drawing.Point(421, 125)
        Me.OutMultiWire.Margin = New System.Windows.Forms.Padding(0)
        Me.OutMultiWire.Name = "OutMultiWire"
        Me.OutMultiWire.Size = New System.Drawing.Size(77, 17)
        Me.OutMultiWire.TabIndex = 184
        Me.OutMultiWire.Text = "MultiWire *"
        Me.OutMultiWire.UseVisualStyleBackColor = True
        '
        'OutOrCADCapture
        '
        Me.OutOrCADCapture.AutoSize = True
        Me.OutOrCADCapture.Location = New System.Drawing.Point(422, 142)
        Me.OutOrCADCapture.Margin = New System.Windows.Forms.Padding(0)
        Me.OutOrCADCapture.Name = "OutOrCADCapture"
        Me.OutOrCADCapture.Size = New System.Drawing.Size(105, 17)
        Me.OutOrCADCapture.TabIndex = 182
        Me.OutOrCADCapture.Text = "OrCAD (Capture)"
        Me.OutOrCADCapture.UseVisualStyleBackColor = True
        '
        'OutOrCADNetlist
        '
        Me.OutOrCADNetlist.AutoSize = True
        Me.OutOrCADNetlist.Location = New System.Drawing.Point(422, 193)
        Me.OutOrCADNetlist.Margin = New System.Windows.Forms.Padding(0)
        Me.OutOrCADNetlist.Name = "OutOrCADNetlist"
        Me.OutOrCADNetlist.Size = New System.Drawing.Size(97, 17)
        Me.OutOrCADNetlist.TabIndex = 180
        Me.OutOrCADNetlist.Text = "OrCAD (Netlist)"
        Me.OutOrCADNetlist.UseVisualStyleBackColor = True
        '
        'OutOrCADMAX
        '
        Me.OutOrCADMAX.AutoSize = True
        Me.OutOrCADMAX.Location = New System.Drawing.Point(422, 176)
        Me.OutOrCADMAX.Margin = New System.Windows.Forms.Padding(0)
        Me.OutOrCADMAX.Name = "OutOrCADMAX"
        Me.OutOrCADMAX.Size = New System.Drawing.Size(91, 17)
        Me.OutOrCADMAX.TabIndex = 178
        Me.OutOrCADMAX.Text = "OrCAD (MAX)"
        Me.OutOrCADMAX.UseVisualStyleBackColor = True
        '
        'OutOrCADPCBII
        '
        Me.OutOrCADPCBII.AutoSize = True
        Me.OutOrCADPCBII.Location = New System.Drawing.Point(489, 9)
        Me.OutOrCADPCBII.Margin = New System.Windows.Forms.Padding(0)
        Me.OutOrCADPCBII.Name = "OutOrCADPCBII"
        Me.OutOrCADPCBII.Size = New System.Drawing.Size(95, 17)
        Me.OutOrCADPCBII.TabIndex = 176
        Me.OutOrCADPCBII.Text = "OrCAD (PCBII)"
        Me.OutOrCADPCBII.UseVisualStyleBackColor = True
        '
        'OutOrCADWirelist
        '
        Me.OutOrCADWirelist.AutoSize = True
        Me.OutOrCADWirelist.Location = New System.Drawing.Point(489, 26)
        Me.OutOrCADWirelist.Margin = New System.Windows.Forms.Padding(0)
        Me.OutOrCADWirelist.Name = "OutOrCADWirelist"
        Me.OutOrCADWirelist.Size = New System.Drawing.Size(102, 17)
        Me.OutOrCADWirelist.TabIndex = 174
        Me.OutOrCADWirelist.Text = "OrCAD (Wirelist)"
        Me.OutOrCADWirelist.UseVisualStyleBackColor = True
        '
        'OutPADSPCB2000
        '
        Me.OutPADSPCB2000.AutoSize = True
        Me.OutPADSPCB2000.Location = New System.Drawing.Point(489, 162)
        Me.OutPADSPCB2000.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPADSPCB2000.Name = "OutPADSPCB2000"
        Me.OutPADSPCB2000.Size = New System.Drawing.Size(112, 17)
        Me.OutPADSPCB2000.TabIndex = 170
        Me.OutPADSPCB2000.Text = "PADS-PCB (2000)"
        Me.OutPADSPCB2000.UseVisualStyleBackColor = True
        '
        'OutPADSPCBExtended
        '
        Me.OutPADSPCBExtended.AutoSize = True
        Me.OutPADSPCBExtended.Location = New System.Drawing.Point(489, 110)
        Me.OutPADSPCBExtended.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPADSPCBExtended.Name = "OutPADSPCBExtended"
        Me.OutPADSPCBExtended.Size = New System.Drawing.Size(133, 17)
        Me.OutPADSPCBExtended.TabIndex = 168
        Me.OutPADSPCBExtended.Text = "PADS-PCB (Extended)"
        Me.OutPADSPCBExtended.UseVisualStyleBackColor = True
        '
        'OutPad2Pad
        '
        Me.OutPad2Pad.AutoSize = True
        Me.OutPad2Pad.Location = New System.Drawing.Point(489, 59)
        Me.OutPad2Pad.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPad2Pad.Name = "OutPad2Pad"
        Me.OutPad2Pad.Size = New System.Drawing.Size(77, 17)
        Me.OutPad2Pad.TabIndex = 166
        Me.OutPad2Pad.Text = "Pad2Pad *"
        Me.OutPad2Pad.UseVisualStyleBackColor = True
        '
        'OutPADSPCB45
        '
        Me.OutPADSPCB45.AutoSize = True
        Me.OutPADSPCB45.Location = New System.Drawing.Point(489, 145)
        Me.OutPADSPCB45.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPADSPCB45.Name = "OutPADSPCB45"
        Me.OutPADSPCB45.Size = New System.Drawing.Size(143, 17)
        Me.OutPADSPCB45.TabIndex = 164
        Me.OutPADSPCB45.Text = "PADS-Power-PCB (V4-5)"
        Me.OutPADSPCB45.UseVisualStyleBackColor = True
        '
        'OutPADSPCB23
        '
        Me.OutPADSPCB23.AutoSize = True
        Me.OutPADSPCB23.Location = New System.Drawing.Point(489, 128)
        Me.OutPADSPCB23.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPADSPCB23.Name = "OutPADSPCB23"
        Me.OutPADSPCB23.Size = New System.Drawing.Size(146, 17)
        Me.OutPADSPCB23.TabIndex = 162
        Me.OutPADSPCB23.Text = "PADS-Power-PCB (V2-3) "
        Me.OutPADSPCB23.UseVisualStyleBackColor = True
        '
        'OutPADSPCBBasic
        '
        Me.OutPADSPCBBasic.AutoSize = True
        Me.OutPADSPCBBasic.Location = New System.Drawing.Point(489, 93)
        Me.OutPADSPCBBasic.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPADSPCBBasic.Name = "OutPADSPCBBasic"
        Me.OutPADSPCBBasic.Size = New System.Drawing.Size(114, 17)
        Me.OutPADSPCBBasic.TabIndex = 160
        Me.OutPADSPCBBasic.Text = "PADS-PCB (Basic)"
        Me.OutPADSPCBBasic.UseVisualStyleBackColor = True
        '
        'OutPCADWRL
        '
        Me.OutPCADWRL.AutoSize = True
        Me.OutPCADWRL.Location = New System.Drawing.Point(547, 28)
        Me.OutPCADWRL.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCADWRL.Name = "OutPCADWRL"
        Me.OutPCADWRL.Size = New System.Drawing.Size(92, 17)
        Me.OutPCADWRL.TabIndex = 238
        Me.OutPCADWRL.Text = "P-CAD (WRL)"
        Me.OutPCADWRL.UseVisualStyleBackColor = True
        '
        'OutPCADNLT
        '
        Me.OutPCADNLT.AutoSize = True
        Me.OutPCADNLT.Location = New System.Drawing.Point(547, 9)
        Me.OutPCADNLT.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCADNLT.Name = "OutPCADNLT"
        Me.OutPCADNLT.Size = New System.Drawing.Size(88, 17)
        Me.OutPCADNLT.TabIndex = 236
        Me.OutPCADNLT.Text = "P-CAD (NLT)"
        Me.OutPCADNLT.UseVisualStyleBackColor = True
        '
        'OutProfiCAD
        '
        Me.OutProfiCAD.AutoSize = True
        Me.OutProfiCAD.Location = New System.Drawing.Point(547, 180)
        Me.OutProfiCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.OutProfiCAD.Name = "OutProfiCAD"
        Me.OutProfiCAD.Size = New System.Drawing.Size(76, 17)
        Me.OutProfiCAD.TabIndex = 234
        Me.OutProfiCAD.Text = "ProfiCAD *"
        Me.OutProfiCAD.UseVisualStyleBackColor = True
        '
        'OutScripting
        '
        Me.OutScripting.AutoSize = True
        Me.OutScripting.Location = New System.Drawing.Point(595, 136)
        Me.OutScripting.Margin = New System.Windows.Forms.Padding(0)
        Me.OutScripting.Name = "OutScripting"
        Me.OutScripting.Size = New System.Drawing.Size(67, 17)
        Me.OutScripting.TabIndex = 232
        Me.OutScripting.Text = "Scripting"
        Me.OutScripting.UseVisualStyleBackColor = True
        '
        'OutRealPCB
        '
        Me.OutRealPCB.AutoSize = True
        Me.OutRealPCB.Location = New System.Drawing.Point(596, 57)
        Me.OutRealPCB.Margin = New System.Windows.Forms.Padding(0)
        Me.OutRealPCB.Name = "OutRealPCB"
        Me.OutRealPCB.Size = New System.Drawing.Size(67, 17)
        Me.OutRealPCB.TabIndex = 230
        Me.OutRealPCB.Text = "real-PCB"
        Me.OutRealPCB.UseVisualStyleBackColor = True
        '
        'OutPCBInvestigatorIPC
        '
        Me.OutPCBInvestigatorIPC.AutoSize = True
        Me.OutPCBInvestigatorIPC.Location = New System.Drawing.Point(547, 113)
        Me.OutPCBInvestigatorIPC.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCBInvestigatorIPC.Name = "OutPCBInvestigatorIPC"
        Me.OutPCBInvestigatorIPC.Size = New System.Drawing.Size(131, 17)
        Me.OutPCBInvestigatorIPC.TabIndex = 228
        Me.OutPCBInvestigatorIPC.Text = "PCB-Investigator (IPC)"
        Me.OutPCBInvestigatorIPC.UseVisualStyleBackColor = True
        '
        'OutPCBInvestigatorCSV
        '
        Me.OutPCBInvestigatorCSV.AutoSize = True
        Me.OutPCBInvestigatorCSV.Location = New System.Drawing.Point(547, 96)
        Me.OutPCBInvestigatorCSV.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCBInvestigatorCSV.Name = "OutPCBInvestigatorCSV"
        Me.OutPCBInvestigatorCSV.Size = New System.Drawing.Size(135, 17)
        Me.OutPCBInvestigatorCSV.TabIndex = 226
        Me.OutPCBInvestigatorCSV.Text = "PCB-Investigator (CSV)"
        Me.OutPCBInvestigatorCSV.UseVisualStyleBackColor = True
        '
        'OutPCBElegance
        '
        Me.OutPCBElegance.AutoSize = True
        Me.OutPCBElegance.Location = New System.Drawing.Point(547, 79)
        Me.OutPCBElegance.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCBElegance.Name = "OutPCBElegance"
        Me.OutPCBElegance.Size = New System.Drawing.Size(95, 17)
        Me.OutPCBElegance.TabIndex = 224
        Me.OutPCBElegance.Text = "PCB Elegance"
        Me.OutPCBElegance.UseVisualStyleBackColor = True
        '
        'OutPCB123
        '
        Me.OutPCB123.AutoSize = True
        Me.OutPCB123.Location = New System.Drawing.Point(547, 45)
        Me.OutPCB123.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCB123.Name = "OutPCB123"
        Me.OutPCB123.Size = New System.Drawing.Size(65, 17)
        Me.OutPCB123.TabIndex = 214
        Me.OutPCB123.Text = "PCB123"
        Me.OutPCB123.UseVisualStyleBackColor = True
        '
        'OutPCBArtist
        '
        Me.OutPCBArtist.AutoSize = True
        Me.OutPCBArtist.Location = New System.Drawing.Point(547, 62)
        Me.OutPCBArtist.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPCBArtist.Name = "OutPCBArtist"
        Me.OutPCBArtist.Size = New System.Drawing.Size(73, 17)
        Me.OutPCBArtist.TabIndex = 212
        Me.OutPCBArtist.Text = "PCB Artist"
        Me.OutPCBArtist.UseVisualStyleBackColor = True
        '
        'OutProCADWirelist
        '
        Me.OutProCADWirelist.AutoSize = True
        Me.OutProCADWirelist.Location = New System.Drawing.Point(547, 163)
        Me.OutProCADWirelist.Margin = New System.Windows.Forms.Padding(0)
        Me.OutProCADWirelist.Name = "OutProCADWirelist"
        Me.OutProCADWirelist.Size = New System.Drawing.Size(107, 17)
        Me.OutProCADWirelist.TabIndex = 210
        Me.OutProCADWirelist.Text = "ProCAD (Wirelist)"
        Me.OutProCADWirelist.UseVisualStyleBackColor = True
        '
        'OutProCADGeneric
        '
        Me.OutProCADGeneric.AutoSize = True
        Me.OutProCADGeneric.Location = New System.Drawing.Point(547, 130)
        Me.OutProCADGeneric.Margin = New System.Windows.Forms.Padding(0)
        Me.OutProCADGeneric.Name = "OutProCADGeneric"
        Me.OutProCADGeneric.Size = New System.Drawing.Size(110, 17)
        Me.OutProCADGeneric.TabIndex = 208
        Me.OutProCADGeneric.Text = "ProCAD (Generic)"
        Me.OutProCADGeneric.UseVisualStyleBackColor = True
        '
        'OutProCADRatsnest
        '
        Me.OutProCADRatsnest.AutoSize = True
        Me.OutProCADRatsnest.Location = New System.Drawing.Point(547, 145)
        Me.OutProCADRatsnest.Margin = New System.Windows.Forms.Padding(0)
        Me.OutProCADRatsnest.Name = "OutProCADRatsnest"
        Me.OutProCADRatsnest.Size = New System.Drawing.Size(115, 17)
        Me.OutProCADRatsnest.TabIndex = 206
        Me.OutProCADRatsnest.Text = "ProCAD (Ratsnest)"
        Me.OutProCADRatsnest.UseVisualStyleBackColor = True
        '
        'OutRedacRecal
        '
        Me.OutRedacRecal.AutoSize = True
        Me.OutRedacRecal.Location = New System.Drawing.Point(596, 91)
        Me.OutRedacRecal.Margin = New System.Windows.Forms.Padding(0)
        Me.OutRedacRecal.Name = "OutRedacRecal"
        Me.OutRedacRecal.Size = New System.Drawing.Size(95, 17)
        Me.OutRedacRecal.TabIndex = 204
        Me.OutRedacRecal.Text = "Redac (Recal)"
        Me.OutRedacRecal.UseVisualStyleBackColor = True
        '
        'OutPulsonix
        '
        Me.OutPulsonix.AutoSize = True
        Me.OutPulsonix.Location = New System.Drawing.Point(596, 43)
        Me.OutPulsonix.Margin = New System.Windows.Forms.Padding(0)
        Me.OutPulsonix.Name = "OutPulsonix"
        Me.OutPulsonix.Size = New System.Drawing.Size(72, 17)
        Me.OutPulsonix.TabIndex = 201
        Me.OutPulsonix.Text = "Pulsonix *"
        Me.OutPulsonix.UseVisualStyleBackColor = True
        '
        'OutRedacHEA
        '
        Me.OutRedacHEA.AutoSize = True
        Me.OutRedacHEA.Location = New System.Drawing.Point(596, 74)
        Me.OutRedacHEA.Margin = New System.Windows.Forms.Padding(0)
        Me.OutRedacHEA.Name = "OutRedacHEA"
        Me.OutRedacHEA.Size = New System.Drawing.Size(89, 17)
        Me.OutRedacHEA.TabIndex = 200
        Me.OutRedacHEA.Text = "Redac (HEA)"
        Me.OutRedacHEA.UseVisualStyleBackColor = True
        '
        'OutProtelLong
        '
        Me.OutProtelLong.AutoSize = True
        Me.OutProtelLong.Location = New System.Drawing.Point(596, 9)
        Me.OutProtelLong.Margin = New System.Windows.Forms.Padding(0)
        Me.OutProtelLong.Name = "OutProtelLong"
        Me.OutProtelLong.Size = New System.Drawing.Size(86, 17)
        Me.OutProtelLong.TabIndex = 198
        Me.OutProtelLong.Text = "Protel (Long)"
        Me.OutProtelLong.UseVisualStyleBackColor = True
        '
        'OutProtelShort
        '
        Me.OutProtelShort.AutoSize = True
        Me.OutProtelShort.Location = New System.Drawing.Point(596, 26)
        Me.OutProtelShort.Margin = New System.Windows.Forms.Padding(0)
        Me.OutProtelShort.Name = "OutProtelShort"
        Me.OutProtelShort.Size = New System.Drawing.Size(87, 17)
        Me.OutProtelShort.TabIndex = 196
        Me.OutProtelShort.Text = "Protel (Short)"
        Me.OutProtelShort.UseVisualStyleBackColor = True
        '
        'OutScicardsSpaced
        '
        Me.OutScicardsSpaced.AutoSize = True
        Me.OutScicardsSpaced.Location = New System.Drawing.Point(596, 104)
        Me.OutScicardsSpaced.Margin = New System.Windows.Forms.Padding(0)
        Me.OutScicardsSpaced.Name = "OutScicardsSpaced"
        Me.OutScicardsSpaced.Size = New System.Drawing.Size(123, 17)
        Me.OutScicardsSpaced.TabIndex = 194
        Me.OutScicardsSpaced.Text = "Scicards (Formatted)"
        Me.OutScicardsSpaced.UseVisualStyleBackColor = True
        '
        'OutScicardsStandard
        '
        Me.OutScicardsStandard.AutoSize = True
        Me.OutScicardsStandard.Location = New System.Drawing.Point(596, 119)
        Me.OutScicardsStandard.Margin = New System.Windows.Forms.Padding(0)
        Me.OutScicardsStandard.Name = "OutScicardsStandard"
        Me.OutScicardsStandard.Size = New System.Drawing.Size(119, 17)
        Me.OutScicardsStandard.TabIndex = 192
        Me.OutScicardsStandard.Text = "Scicards (Standard)"
        Me.OutScicardsStandard.UseVisualStyleBackColor = True
        '
        'OutTangoPeriod
        '
        Me.OutTangoPeriod.AutoSize = True
        Me.OutTangoPeriod.Location = New System.Drawing.Point(596, 160)
        Me.OutTangoPeriod.Margin = New System.Windows.Forms.Padding(0)
        Me.OutTangoPeriod.Name = "OutTangoPeriod"
        Me.OutTangoPeriod.Size = New System.Drawing.Size(96, 17)
        Me.OutTangoPeriod.TabIndex = 190
        Me.OutTangoPeriod.Text = "Tango (Period)"
        Me.OutTangoPeriod.UseVisualStyleBackColor = True
        '
        'OutTangoHyphen
        '
        Me.OutTangoHyphen.AutoSize = True
        Me.OutTangoHyphen.Location = New System.Drawing.Point(596, 194)
        Me.OutTangoHyphen.Margin = New System.Windows.Forms.Padding(0)
        Me.OutTangoHyphen.Name = "OutTangoHyphen"
        Me.OutTangoHyphen.Size = New System.Drawing.Size(103, 17)
        Me.OutTangoHyphen.TabIndex = 162
        Me.OutTangoHyphen.Text = "Tango (Hyphen)"
        Me.OutTangoHyphen.UseVisualStyleBackColor = True
        '
        'OutTangoComma
        '
        Me.OutTangoComma.AutoSize = True
        Me.OutTangoComma.Location = New System.Drawing.Point(596, 177)
        Me.OutTangoComma.Margin = New System.Windows.Forms.Padding(0)
        Me.OutTangoComma.Name = "OutTangoComma"
        Me.OutTangoComma.Size = New System.Drawing.Size(101, 17)
        Me.OutTangoComma.TabIndex = 160
        Me.OutTangoComma.Text = "Tango (Comma)"
        Me.OutTangoComma.UseVisualStyleBackColor = True
        '
        'OutUnknown
        '
        Me.OutUnknown.AutoSize = True
        Me.OutUnknown.Location = New System.Drawing.Point(662, 143)
        Me.OutUnknown.Margin = New System.Windows.Forms.Padding(0)
        Me.OutUnknown.Name = "OutUnknown"
        Me.OutUnknown.Size = New System.Drawing.Size(79, 17)
        Me.OutUnknown.TabIndex = 238
        Me.OutUnknown.Text = "Unknown *"
        Me.OutUnknown.UseVisualStyleBackColor = True
        '
        'OutUltiboard14
        '
        Me.OutUltiboard14.AutoSize = True
        Me.OutUltiboard14.Location = New System.Drawing.Point(662, 109)
        Me.OutUltiboard14.Margin = New System.Windows.Forms.Padding(0)
        Me.OutUltiboard14.Name = "OutUltiboard14"
        Me.OutUltiboard14.Size = New System.Drawing.Size(104, 17)
        Me.OutUltiboard14.TabIndex = 226
        Me.OutUltiboard14.Text = "Ultiboard (11-14)"
        Me.OutUltiboard14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OutUltiboard14.UseVisualStyleBackColor = True
        '
        'OutUltiboard10
        '
        Me.OutUltiboard10.AutoSize = True
        Me.OutUltiboard10.Location = New System.Drawing.Point(662, 92)
        Me.OutUltiboard10.Margin = New System.Windows.Forms.Padding(0)
        Me.OutUltiboard10.Name = "OutUltiboard10"
        Me.OutUltiboard10.Size = New System.Drawing.Size(98, 17)
        Me.OutUltiboard10.TabIndex = 224
        Me.OutUltiboard10.Text = "Ultiboard (6-10)"
        Me.OutUltiboard10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OutUltiboard10.UseVisualStyleBackColor = True
        '
        'OutUltiboard5
        '
        Me.OutUltiboard5.AutoSize = True
        Me.OutUltiboard5.Location = New System.Drawing.Point(662, 75)
        Me.OutUltiboard5.Margin = New System.Windows.Forms.Padding(0)
        Me.OutUltiboard5.Name = "OutUltiboard5"
        Me.OutUltiboard5.Size = New System.Drawing.Size(83, 17)
        Me.OutUltiboard5.TabIndex = 222
        Me.OutUltiboard5.Text = "Ultiboard (5)"
        Me.OutUltiboard5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OutUltiboard5.UseVisualStyleBackColor = True
        '
        'OutVeeCADCompPins
        '
        Me.OutVeeCADCompPins.AutoSize = True
        Me.OutVeeCADCompPins.Location = New System.Drawing.Point(718, 41)
        Me.OutVeeCADCompPins.Margin = New System.Windows.Forms.Padding(0)
        Me.OutVeeCADCompPins.Name = "OutVeeCADCompPins"
        Me.OutVeeCADCompPins.Size = New System.Drawing.Size(130, 17)
        Me.OutVeeCADCompPins.TabIndex = 220
        Me.OutVeeCADCompPins.Text = "VeeCAD * (CompPins)"
        Me.OutVeeCADCompPins.UseVisualStyleBackColor = True
        '
        'OutVeeCADNodes
        '
        Me.OutVeeCADNodes.AutoSize = True
        Me.OutVeeCADNodes.Location = New System.Drawing.Point(718, 24)
        Me.OutVeeCADNodes.Margin = New System.Windows.Forms.Padding(0)
        Me.OutVeeCADNodes.Name = "OutVeeCADNodes"
        Me.OutVeeCADNodes.Size = New System.Drawing.Size(114, 17)
        Me.OutVeeCADNodes.TabIndex = 218
        Me.OutVeeCADNodes.Text = "VeeCAD * (Nodes)"
        Me.OutVeeCADNodes.UseVisualStyleBackColor = True
        '
        'OutUltimate
        '
        Me.OutUltimate.AutoSize = True
        Me.OutUltimate.Location = New System.Drawing.Point(662, 126)
        Me.OutUltimate.Margin = New System.Windows.Forms.Padding(0)
        Me.OutUltimate.Name = "OutUltimate"
        Me.OutUltimate.Size = New System.Drawing.Size(88, 17)
        Me.OutUltimate.TabIndex = 216
        Me.OutUltimate.Text = "Ultimate PCB"
        Me.OutUltimate.UseVisualStyleBackColor = True
        '
        'OutVectron
        '
        Me.OutVectron.AutoSize = True
        Me.OutVectron.Location = New System.Drawing.Point(718, 8)
        Me.OutVectron.Margin = New System.Windows.Forms.Padding(0)
        Me.OutVectron.Name = "OutVectron"
        Me.OutVectron.Size = New System.Drawing.Size(63, 17)
        Me.OutVectron.TabIndex = 214
        Me.OutVectron.Text = "Vectron"
        Me.OutVectron.UseVisualStyleBackColor = True
        '
        'OutXLDesigner
        '
        Me.OutXLDesigner.AutoSize = True
        Me.OutXLDesigner.Location = New System.Drawing.Point(719, 152)
        Me.OutXLDesigner.Margin = New System.Windows.Forms.Padding(0)
        Me.OutXLDesigner.Name = "OutXLDesigner"
        Me.OutXLDesigner.Size = New System.Drawing.Size(84, 17)
        Me.OutXLDesigner.TabIndex = 212
        Me.OutXLDesigner.Text = "XL Designer"
        Me.OutXLDesigner.UseVisualStyleBackColor = True
        '
        'OutWinQcad
        '
        Me.OutWinQcad.AutoSize = True
        Me.OutWinQcad.Location = New System.Drawing.Point(719, 102)
        Me.OutWinQcad.Margin = New System.Windows.Forms.Padding(0)
        Me.OutWinQcad.Name = "OutWinQcad"
        Me.OutWinQcad.Size = New System.Drawing.Size(71, 17)
        Me.OutWinQcad.TabIndex = 210
        Me.OutWinQcad.Text = "WinQcad"
        Me.OutWinQcad.UseVisualStyleBackColor = True
        '
        'OutVutraxPinList
        '
        Me.OutVutraxPinList.AutoSize = True
        Me.OutVutraxPinList.Location = New System.Drawing.Point(718, 75)
        Me.OutVutraxPinList.Margin = New System.Windows.Forms.Padding(0)
        Me.OutVutraxPinList.Name = "OutVutraxPinList"
        Me.OutVutraxPinList.Size = New System.Drawing.Size(92, 17)
        Me.OutVutraxPinList.TabIndex = 208
        Me.OutVutraxPinList.Text = "Vutrax (Pinlist)"
        Me.OutVutraxPinList.UseVisualStyleBackColor = True
        '
        'OutVutraxRatsNest
        '
        Me.OutVutraxRatsNest.AutoSize = True
        Me.OutVutraxRatsNest.Location = New System.Drawing.Point(718, 88)
        Me.OutVutraxRatsNest.Margin = New System.Windows.Forms.Padding(0)
        Me.OutVutraxRatsNest.Name = "OutVutraxRatsNest"
        Me.OutVutraxRatsNest.Size = New System.Drawing.Size(107, 17)
        Me.OutVutraxRatsNest.TabIndex = 206
        Me.OutVutraxRatsNest.Text = "Vutrax (Ratsnest)"
        Me.OutVutraxRatsNest.UseVisualStyleBackColor = True
        '
        'OutTarget
        '
        Me.OutTarget.AutoSize = True
        Me.OutTarget.Location = New System.Drawing.Point(662, 8)
        Me.OutTarget.Margin = New System.Windows.Forms.Padding(0)
        Me.OutTarget.Name = "OutTarget"
        Me.OutTarget.Size = New System.Drawing.Size(84, 17)
        Me.OutTarget.TabIndex = 204
        Me.OutTarget.Text = "Target 3001"
        Me.OutTarget.UseVisualStyleBackColor = True
        '
        'OutTinyCADxml
        '
        Me.OutTinyCADxml.AutoSize = True
        Me.OutTinyCADxml.Location = New System.Drawing.Point(662, 57)
        Me.OutTinyCADxml.Margin = New System.Windows.Forms.Padding(0)
        Me.OutTinyCADxml.Name = "OutTinyCADxml"
        Me.OutTinyCADxml.Size = New System.Drawing.Size(92, 17)
        Me.OutTinyCADxml.TabIndex = 202
        Me.OutTinyCADxml.Text = "TinyCAD (xml)"
        Me.OutTinyCADxml.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OutTinyCADxml.UseVisualStyleBackColor = True
        '
        'OutTinyCAD
        '
        Me.OutTinyCAD.AutoSize = True
        Me.OutTinyCAD.Location = New System.Drawing.Point(662, 40)
        Me.OutTinyCAD.Margin = New System.Windows.Forms.Padding(0)
        Me.OutTinyCAD.Name = "OutTinyCAD"
        Me.OutTinyCAD.Size = New System.Drawing.Size(68, 17)
        Me.OutTinyCAD.TabIndex = 200
        Me.OutTinyCAD.Text = "TinyCAD"
        Me.OutTinyCAD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OutTinyCAD.UseVisualStyleBackColor = True
        '
        'OutVisula
        '
        Me.OutVisula.AutoSize = True
        Me.OutVisula.Location = New System.Drawing.Point(718, 59)
        Me.OutVisula.Margin = New System.Windows.Forms.Padding(0)
        Me.OutVisula.Name = "OutVisula"
        Me.OutVisula.Size = New System.Drawing.Size(54, 17)
        Me.OutVisula.TabIndex = 198
        Me.OutVisula.Text = "Visula"
        Me.OutVisula.UseVisualStyleBackColor = True
        '
        'OutWorkview
        '
        Me.OutWorkview.AutoSize = True
        Me.OutWorkview.Location = New System.Drawing.Point(719, 119)
        Me.OutWorkview.Margin = New System.Windows.Forms.Padding(0)
        Me.OutWorkview.Name = "OutWorkview"
        Me.OutWorkview.Size = New System.Drawing.Size(81, 17)
        Me.OutWorkview.TabIndex = 196
        Me.OutWorkview.Text = "Workview *"
        Me.OutWorkview.UseVisualStyleBackColor = True
        '
        'OutXpedition
        '
        Me.OutXpedition.AutoSize = True
        Me.OutXpedition.Location = New System.Drawing.Point(719, 136)
        Me.OutXpedition.Margin = New System.Windows.Forms.Padding(0)
        Me.OutXpedition.Name = "OutXpedition"
        Me.OutXpedition.Size = New System.Drawing.Size(94, 17)
        Me.OutXpedition.TabIndex = 194
        Me.OutXpedition.Text = "Xpedition PCB"
        Me.OutXpedition.UseVisualStyleBackColor = True
        '
        'OutZenitPCB
        '
        Me.OutZenitPCB.AutoSize = True
        Me.OutZenitPCB.Location = New System.Drawing.Point(719, 169)
        Me.OutZenitPCB.Margin = New System.Windows.Forms.Padding(0)
        Me.OutZenitPCB.Name = "OutZenitPCB"
        Me.OutZenitPCB.Size = New System.Drawing.Size(71, 17)
        Me.OutZenitPCB.TabIndex = 192
        Me.OutZenitPCB.Text = "ZenitPCB"
        Me.OutZenitPCB.UseVisualStyleBackColor = True
        '
        'OutTelesis
        '
        Me.OutTelesis.AutoSize = True
        Me.OutTelesis.Location = New System.Drawing.Point(662, 25)
        Me.OutTelesis.Margin = New System.Windows.Forms.Padding(0)
        Me.OutTelesis.Name = "OutTelesis"
        Me.OutTelesis.Size = New System.Drawing.Size(59, 17)
        Me.OutTelesis.TabIndex = 190
        Me.OutTelesis.Text = "Telesis"
        Me.OutTelesis.UseVisualStyleBackColor = True
        '
        'Defaults
        '
        Me.Defaults.Controls.Add(Me.DefaultList)
        Me.Defaults.Location = New System.Drawing.Point(4, 22)
        Me.Defaults.Name = "Defaults"
        Me.Defaults.Padding = New System.Windows.Forms.Padding(3)
        Me.Defaults.Size = New System.Drawing.Size(423, 246)
        Me.Defaults.TabIndex = 2
        Me.Defaults.Text = "No Value Defaults"
        Me.Defaults.UseVisualStyleBackColor = True
        '
        'DefaultList
        '
        Me.DefaultList.AllowUserToAddRows = False
        Me.DefaultList.AllowUserToDeleteRows = False
        Me.DefaultList.AllowUserToResizeRows = False
        Me.DefaultList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DefaultList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Format, Me.Part, Me.Pakcage, Me.Library, Me.Value, Me.Type, Me.Direction, Me.Device})
        Me.DefaultList.Location = New System.Drawing.Point(3, 0)
        Me.DefaultList.MultiSelect = False
        Me.DefaultList.Name = "DefaultList"
        Me.DefaultList.RowHeadersVisible = False
        Me.DefaultList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DefaultList.Size = New System.Drawing.Size(411, 234)
        Me.DefaultList.TabIndex = 0
        '
        'Format
        '
        Format.Frozen = True
        Format.HeaderText = "Format"
        Format.Name = "Format"
        Format.ReadOnly = True
        '
        'Part
        '
        Part.HeaderText = "Part"
        Part.Name = "Part"
        '
        'Pakcage
        '
        Pakcage.HeaderText = "Package"
        Pakcage.Name = "Pakcage"
        '
        'Library
        '
        Library.HeaderText = "Library"
        Library.Name = "Library"
        '
        'Value
        '
        Value.HeaderText = "Value"
        Value.Name = "Value"
        '
        'Type
        '
        [Type].HeaderText = "Type"
        [Type].Name = "Type"
        '
        'Direction
        '
        [Direction].HeaderText = "Direction"
        [Direction].Name = "Direction"
        '
        'Device
        '
        [Device].HeaderText = "Device"
        [Device].Name = "Device"
        '
        'SelectAll
        '
        Me.SelectAll.Location = New System.Drawing.Point(284, 315)
        Me.SelectAll.Margin = New System.Windows.Forms.Padding(1)
        Me.SelectAll.Name = "SelectAll"
        Me.SelectAll.Size = New System.Drawing.Size(75, 23)
        Me.SelectAll.TabIndex = 3
        Me.SelectAll.Text = "Check All"
        Me.SelectAll.UseVisualStyleBackColor = True
        '
        'UnselectAll
        '
        Me.UnselectAll.Location = New System.Drawing.Point(368, 315)
        Me.UnselectAll.Margin = New System.Windows.Forms.Padding(1)
        Me.UnselectAll.Name = "UnselectAll"
        Me.UnselectAll.Size = New System.Drawing.Size(75, 23)
        Me.UnselectAll.TabIndex = 4
        Me.UnselectAll.Text = "Uncheck All"
        Me.UnselectAll.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(283, 287)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(367, 287)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Cancel"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(231, 180)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox1.TabIndex = 111
        Me.CheckBox1.Text = "Intergraph *"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(231, 92)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox2.TabIndex = 109
        Me.CheckBox2.Text = "ECAD *"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(231, 48)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(80, 17)
        Me.CheckBox3.TabIndex = 107
        Me.CheckBox3.Text = "DK-Magic *"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox4.Location = New System.Drawing.Point(231, 6)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox4.TabIndex = 87
        Me.CheckBox4.Text = "D2 CAD"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox5.Location = New System.Drawing.Point(28, 180)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox5.TabIndex = 85
        Me.CheckBox5.Text = "CSiEDA5"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(28, 158)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(124, 17)
        Me.CheckBox6.TabIndex = 81
        Me.CheckBox6.Text = "CR- 2/3/5/8 (000) **"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox7.Location = New System.Drawing.Point(28, 136)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox7.TabIndex = 79
        Me.CheckBox7.Text = "ComputerVision *"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox8.Location = New System.Drawing.Point(28, 114)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(59, 17)
        Me.CheckBox8.TabIndex = 77
        Me.CheckBox8.Text = "Calay *"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(231, 113)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox9.TabIndex = 3
        Me.CheckBox9.Text = "EDWin"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(28, 71)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox10.TabIndex = 75
        Me.CheckBox10.Text = "CADSTAR"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox11.Location = New System.Drawing.Point(231, 70)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(64, 17)
        Me.CheckBox11.TabIndex = 5
        Me.CheckBox11.Text = "Eagle **"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox12.Location = New System.Drawing.Point(28, 49)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox12.TabIndex = 45
        Me.CheckBox12.Text = "Cadlus *"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(231, 134)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox13.TabIndex = 33
        Me.CheckBox13.Text = "ExpressPCB"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox14.Location = New System.Drawing.Point(28, 28)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox14.TabIndex = 15
        Me.CheckBox14.Text = "CADint **"
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox15.Location = New System.Drawing.Point(28, 6)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(58, 17)
        Me.CheckBox15.TabIndex = 17
        Me.CheckBox15.Text = "Allegro"
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox16.Location = New System.Drawing.Point(28, 92)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox16.TabIndex = 21
        Me.CheckBox16.Text = "Cadvance"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Location = New System.Drawing.Point(231, 155)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(54, 17)
        Me.CheckBox17.TabIndex = 27
        Me.CheckBox17.Text = "KiCad"
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox18.Location = New System.Drawing.Point(231, 27)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(90, 17)
        Me.CheckBox18.TabIndex = 23
        Me.CheckBox18.Text = "Design Spark"
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Location = New System.Drawing.Point(231, 180)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox19.TabIndex = 111
        Me.CheckBox19.Text = "Intergraph *"
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.Location = New System.Drawing.Point(231, 92)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox20.TabIndex = 109
        Me.CheckBox20.Text = "ECAD *"
        Me.CheckBox20.UseVisualStyleBackColor = True
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.Location = New System.Drawing.Point(231, 48)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(80, 17)
        Me.CheckBox21.TabIndex = 107
        Me.CheckBox21.Text = "DK-Magic *"
        Me.CheckBox21.UseVisualStyleBackColor = True
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox22.Location = New System.Drawing.Point(231, 6)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox22.TabIndex = 87
        Me.CheckBox22.Text = "D2 CAD"
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox23.Location = New System.Drawing.Point(28, 180)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox23.TabIndex = 85
        Me.CheckBox23.Text = "CSiEDA5"
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Location = New System.Drawing.Point(28, 158)
        Me.CheckBox24.Name = "CheckBox24"

    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.CheckBox24.Size = New System.Drawing.Size(124, 17)
        Me.CheckBox24.TabIndex = 81
        Me.CheckBox24.Text = "CR- 2/3/5/8 (000) **"
        Me.CheckBox24.UseVisualStyleBackColor = True
        '
        'CheckBox25
        '
        Me.CheckBox25.AutoSize = True
        Me.CheckBox25.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox25.Location = New System.Drawing.Point(28, 136)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox25.TabIndex = 79
        Me.CheckBox25.Text = "ComputerVision *"
        Me.CheckBox25.UseVisualStyleBackColor = True
        '
        'CheckBox26
        '
        Me.CheckBox26.AutoSize = True
        Me.CheckBox26.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox26.Location = New System.Drawing.Point(28, 114)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(59, 17)
        Me.CheckBox26.TabIndex = 77
        Me.CheckBox26.Text = "Calay *"
        Me.CheckBox26.UseVisualStyleBackColor = True
        '
        'CheckBox27
        '
        Me.CheckBox27.AutoSize = True
        Me.CheckBox27.Location = New System.Drawing.Point(231, 113)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox27.TabIndex = 3
        Me.CheckBox27.Text = "EDWin"
        Me.CheckBox27.UseVisualStyleBackColor = True
        '
        'CheckBox28
        '
        Me.CheckBox28.AutoSize = True
        Me.CheckBox28.Location = New System.Drawing.Point(28, 71)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox28.TabIndex = 75
        Me.CheckBox28.Text = "CADSTAR"
        Me.CheckBox28.UseVisualStyleBackColor = True
        '
        'CheckBox29
        '
        Me.CheckBox29.AutoSize = True
        Me.CheckBox29.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox29.Location = New System.Drawing.Point(231, 70)
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox29.Size = New System.Drawing.Size(64, 17)
        Me.CheckBox29.TabIndex = 5
        Me.CheckBox29.Text = "Eagle **"
        Me.CheckBox29.UseVisualStyleBackColor = True
        '
        'CheckBox30
        '
        Me.CheckBox30.AutoSize = True
        Me.CheckBox30.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox30.Location = New System.Drawing.Point(28, 49)
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox30.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox30.TabIndex = 45
        Me.CheckBox30.Text = "Cadlus *"
        Me.CheckBox30.UseVisualStyleBackColor = True
        '
        'CheckBox31
        '
        Me.CheckBox31.AutoSize = True
        Me.CheckBox31.Location = New System.Drawing.Point(231, 134)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox31.TabIndex = 33
        Me.CheckBox31.Text = "ExpressPCB"
        Me.CheckBox31.UseVisualStyleBackColor = True
        '
        'CheckBox32
        '
        Me.CheckBox32.AutoSize = True
        Me.CheckBox32.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox32.Location = New System.Drawing.Point(28, 28)
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox32.TabIndex = 15
        Me.CheckBox32.Text = "CADint **"
        Me.CheckBox32.UseVisualStyleBackColor = True
        '
        'CheckBox33
        '
        Me.CheckBox33.AutoSize = True
        Me.CheckBox33.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox33.Location = New System.Drawing.Point(28, 6)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Size = New System.Drawing.Size(58, 17)
        Me.CheckBox33.TabIndex = 17
        Me.CheckBox33.Text = "Allegro"
        Me.CheckBox33.UseVisualStyleBackColor = True
        '
        'CheckBox34
        '
        Me.CheckBox34.AutoSize = True
        Me.CheckBox34.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox34.Location = New System.Drawing.Point(28, 92)
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox34.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox34.TabIndex = 21
        Me.CheckBox34.Text = "Cadvance"
        Me.CheckBox34.UseVisualStyleBackColor = True
        '
        'CheckBox35
        '
        Me.CheckBox35.AutoSize = True
        Me.CheckBox35.Location = New System.Drawing.Point(231, 155)
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox35.Size = New System.Drawing.Size(54, 17)
        Me.CheckBox35.TabIndex = 27
        Me.CheckBox35.Text = "KiCad"
        Me.CheckBox35.UseVisualStyleBackColor = True
        '
        'CheckBox36
        '
        Me.CheckBox36.AutoSize = True
        Me.CheckBox36.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox36.Location = New System.Drawing.Point(231, 27)
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox36.Size = New System.Drawing.Size(90, 17)
        Me.CheckBox36.TabIndex = 23
        Me.CheckBox36.Text = "Design Spark"
        Me.CheckBox36.UseVisualStyleBackColor = True
        '
        'CheckBox37
        '
        Me.CheckBox37.AutoSize = True
        Me.CheckBox37.Location = New System.Drawing.Point(231, 180)
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox37.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox37.TabIndex = 111
        Me.CheckBox37.Text = "Intergraph *"
        Me.CheckBox37.UseVisualStyleBackColor = True
        '
        'CheckBox38
        '
        Me.CheckBox38.AutoSize = True
        Me.CheckBox38.Location = New System.Drawing.Point(231, 92)
        Me.CheckBox38.Name = "CheckBox38"
        Me.CheckBox38.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox38.TabIndex = 109
        Me.CheckBox38.Text = "ECAD *"
        Me.CheckBox38.UseVisualStyleBackColor = True
        '
        'CheckBox39
        '
        Me.CheckBox39.AutoSize = True
        Me.CheckBox39.Location = New System.Drawing.Point(231, 48)
        Me.CheckBox39.Name = "CheckBox39"
        Me.CheckBox39.Size = New System.Drawing.Size(80, 17)
        Me.CheckBox39.TabIndex = 107
        Me.CheckBox39.Text = "DK-Magic *"
        Me.CheckBox39.UseVisualStyleBackColor = True
        '
        'CheckBox40
        '
        Me.CheckBox40.AutoSize = True
        Me.CheckBox40.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox40.Location = New System.Drawing.Point(231, 6)
        Me.CheckBox40.Name = "CheckBox40"
        Me.CheckBox40.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox40.TabIndex = 87
        Me.CheckBox40.Text = "D2 CAD"
        Me.CheckBox40.UseVisualStyleBackColor = True
        '
        'CheckBox41
        '
        Me.CheckBox41.AutoSize = True
        Me.CheckBox41.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox41.Location = New System.Drawing.Point(28, 180)
        Me.CheckBox41.Name = "CheckBox41"
        Me.CheckBox41.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox41.TabIndex = 85
        Me.CheckBox41.Text = "CSiEDA5"
        Me.CheckBox41.UseVisualStyleBackColor = True
        '
        'CheckBox42
        '
        Me.CheckBox42.AutoSize = True
        Me.CheckBox42.Location = New System.Drawing.Point(28, 158)
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox42.Size = New System.Drawing.Size(124, 17)
        Me.CheckBox42.TabIndex = 81
        Me.CheckBox42.Text = "CR- 2/3/5/8 (000) **"
        Me.CheckBox42.UseVisualStyleBackColor = True
        '
        'CheckBox43
        '
        Me.CheckBox43.AutoSize = True
        Me.CheckBox43.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox43.Location = New System.Drawing.Point(28, 136)
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox43.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox43.TabIndex = 79
        Me.CheckBox43.Text = "ComputerVision *"
        Me.CheckBox43.UseVisualStyleBackColor = True
        '
        'CheckBox44
        '
        Me.CheckBox44.AutoSize = True
        Me.CheckBox44.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox44.Location = New System.Drawing.Point(28, 114)
        Me.CheckBox44.Name = "CheckBox44"
        Me.CheckBox44.Size = New System.Drawing.Size(59, 17)
        Me.CheckBox44.TabIndex = 77
        Me.CheckBox44.Text = "Calay *"
        Me.CheckBox44.UseVisualStyleBackColor = True
        '
        'CheckBox45
        '
        Me.CheckBox45.AutoSize = True
        Me.CheckBox45.Location = New System.Drawing.Point(231, 113)
        Me.CheckBox45.Name = "CheckBox45"
        Me.CheckBox45.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox45.TabIndex = 3
        Me.CheckBox45.Text = "EDWin"
        Me.CheckBox45.UseVisualStyleBackColor = True
        '
        'CheckBox46
        '
        Me.CheckBox46.AutoSize = True
        Me.CheckBox46.Location = New System.Drawing.Point(28, 71)
        Me.CheckBox46.Name = "CheckBox46"
        Me.CheckBox46.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox46.TabIndex = 75
        Me.CheckBox46.Text = "CADSTAR"
        Me.CheckBox46.UseVisualStyleBackColor = True
        '
        'CheckBox47
        '
        Me.CheckBox47.AutoSize = True
        Me.CheckBox47.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox47.Location = New System.Drawing.Point(231, 70)
        Me.CheckBox47.Name = "CheckBox47"
        Me.CheckBox47.Size = New System.Drawing.Size(64, 17)
        Me.CheckBox47.TabIndex = 5
        Me.CheckBox47.Text = "Eagle **"
        Me.CheckBox47.UseVisualStyleBackColor = True
        '
        'CheckBox48
        '
        Me.CheckBox48.AutoSize = True
        Me.CheckBox48.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox48.Location = New System.Drawing.Point(28, 49)
        Me.CheckBox48.Name = "CheckBox48"
        Me.CheckBox48.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox48.TabIndex = 45
        Me.CheckBox48.Text = "Cadlus *"
        Me.CheckBox48.UseVisualStyleBackColor = True
        '
        'CheckBox49
        '
        Me.CheckBox49.AutoSize = True
        Me.CheckBox49.Location = New System.Drawing.Point(231, 134)
        Me.CheckBox49.Name = "CheckBox49"
        Me.CheckBox49.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox49.TabIndex = 33
        Me.CheckBox49.Text = "ExpressPCB"
        Me.CheckBox49.UseVisualStyleBackColor = True
        '
        'CheckBox50
        '
        Me.CheckBox50.AutoSize = True
        Me.CheckBox50.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox50.Location = New System.Drawing.Point(28, 28)
        Me.CheckBox50.Name = "CheckBox50"
        Me.CheckBox50.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox50.TabIndex = 15
        Me.CheckBox50.Text = "CADint **"
        Me.CheckBox50.UseVisualStyleBackColor = True
        '
        'CheckBox51
        '
        Me.CheckBox51.AutoSize = True
        Me.CheckBox51.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox51.Location = New System.Drawing.Point(28, 6)
        Me.CheckBox51.Name = "CheckBox51"
        Me.CheckBox51.Size = New System.Drawing.Size(58, 17)
        Me.CheckBox51.TabIndex = 17
        Me.CheckBox51.Text = "Allegro"
        Me.CheckBox51.UseVisualStyleBackColor = True
        '
        'CheckBox52
        '
        Me.CheckBox52.AutoSize = True
        Me.CheckBox52.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox52.Location = New System.Drawing.Point(28, 92)
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox52.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox52.TabIndex = 21
        Me.CheckBox52.Text = "Cadvance"
        Me.CheckBox52.UseVisualStyleBackColor = True
        '
        'CheckBox53
        '
        Me.CheckBox53.AutoSize = True
        Me.CheckBox53.Location = New System.Drawing.Point(231, 155)
        Me.CheckBox53.Name = "CheckBox53"
        Me.CheckBox53.Size = New System.Drawing.Size(54, 17)
        Me.CheckBox53.TabIndex = 27
        Me.CheckBox53.Text = "KiCad"
        Me.CheckBox53.UseVisualStyleBackColor = True
        '
        'CheckBox54
        '
        Me.CheckBox54.AutoSize = True
        Me.CheckBox54.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox54.Location = New System.Drawing.Point(231, 27)
        Me.CheckBox54.Name = "CheckBox54"
        Me.CheckBox54.Size = New System.Drawing.Size(90, 17)
        Me.CheckBox54.TabIndex = 23
        Me.CheckBox54.Text = "Design Spark"
        Me.CheckBox54.UseVisualStyleBackColor = True
        '
        'CheckBox55
        '
        Me.CheckBox55.AutoSize = True
        Me.CheckBox55.Location = New System.Drawing.Point(225, 26)
        Me.CheckBox55.Name = "CheckBox55"
        Me.CheckBox55.Size = New System.Drawing.Size(167, 17)
        Me.CheckBox55.TabIndex = 189
        Me.CheckBox55.Text = "Futurenet Netlist (Pin Number)"
        Me.CheckBox55.UseVisualStyleBackColor = True
        '
        'CheckBox56
        '
        Me.CheckBox56.AutoSize = True
        Me.CheckBox56.Location = New System.Drawing.Point(225, 3)
        Me.CheckBox56.Name = "CheckBox56"
        Me.CheckBox56.Size = New System.Drawing.Size(158, 17)
        Me.CheckBox56.TabIndex = 187
        Me.CheckBox56.Text = "Futurenet Netlist (Pin Name)"
        Me.CheckBox56.UseVisualStyleBackColor = True
        '
        'CheckBox57
        '
        Me.CheckBox57.AutoSize = True
        Me.CheckBox57.Location = New System.Drawing.Point(22, 187)
        Me.CheckBox57.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox57.Name = "CheckBox57"
        Me.CheckBox57.Size = New System.Drawing.Size(105, 17)
        Me.CheckBox57.TabIndex = 185
        Me.CheckBox57.Text = "Fritzing (Sch xml)"
        Me.CheckBox57.UseVisualStyleBackColor = True
        '
        'CheckBox58
        '
        Me.CheckBox58.AutoSize = True
        Me.CheckBox58.Location = New System.Drawing.Point(22, 172)
        Me.CheckBox58.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox58.Name = "CheckBox58"
        Me.CheckBox58.Size = New System.Drawing.Size(114, 17)
        Me.CheckBox58.TabIndex = 183
        Me.CheckBox58.Text = "Fritzing (Board xml)"
        Me.CheckBox58.UseVisualStyleBackColor = True
        '
        'CheckBox59
        '
        Me.CheckBox59.AutoSize = True
        Me.CheckBox59.Location = New System.Drawing.Point(23, 141)
        Me.CheckBox59.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox59.Name = "CheckBox59"
        Me.CheckBox59.Size = New System.Drawing.Size(82, 17)
        Me.CheckBox59.TabIndex = 175
        Me.CheckBox59.Text = "EEDesigner"
        Me.CheckBox59.UseVisualStyleBackColor = True
        '
        'CheckBox60
        '
        Me.CheckBox60.AutoSize = True
        Me.CheckBox60.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox60.Location = New System.Drawing.Point(26, 48)
        Me.CheckBox60.Name = "CheckBox60"
        Me.CheckBox60.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox60.TabIndex = 171
        Me.CheckBox60.Text = "Eagle (Net)"
        Me.CheckBox60.UseVisualStyleBackColor = True
        '
        'CheckBox61
        '
        Me.CheckBox61.AutoSize = True
        Me.CheckBox61.Location = New System.Drawing.Point(26, 11)
        Me.CheckBox61.Name = "CheckBox61"
        Me.CheckBox61.Size = New System.Drawing.Size(95, 17)
        Me.CheckBox61.TabIndex = 169
        Me.CheckBox61.Text = "DraftsmanEE *"
        Me.CheckBox61.UseVisualStyleBackColor = True
        '
        'CheckBox62
        '
        Me.CheckBox62.AutoSize = True
        Me.CheckBox62.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox62.Location = New System.Drawing.Point(26, 30)
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox62.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox62.TabIndex = 167
        Me.CheckBox62.Text = "Eagle (Wrl)"
        Me.CheckBox62.UseVisualStyleBackColor = True
        '
        'CheckBox63
        '
        Me.CheckBox63.AutoSize = True
        Me.CheckBox63.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox63.Location = New System.Drawing.Point(23, 73)
        Me.CheckBox63.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox63.Name = "CheckBox63"
        Me.CheckBox63.Size = New System.Drawing.Size(63, 17)
        Me.CheckBox63.TabIndex = 165
        Me.CheckBox63.Text = "EasyPC"
        Me.CheckBox63.UseVisualStyleBackColor = True
        '
        'CheckBox64
        '
        Me.CheckBox64.AutoSize = True
        Me.CheckBox64.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox64.Location = New System.Drawing.Point(26, 61)
        Me.CheckBox64.Name = "CheckBox64"
        Me.CheckBox64.Size = New System.Drawing.Size(89, 17)
        Me.CheckBox64.TabIndex = 163
        Me.CheckBox64.Text = "Eagle (Script)"
        Me.CheckBox64.UseVisualStyleBackColor = True
        '
        'CheckBox65
        '
        Me.CheckBox65.AutoSize = True
        Me.CheckBox65.Location = New System.Drawing.Point(225, 92)
        Me.CheckBox65.Name = "CheckBox65"
        Me.CheckBox65.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox65.TabIndex = 161
        Me.CheckBox65.Text = "GenericPCB"
        Me.CheckBox65.UseVisualStyleBackColor = True
        '
        'CheckBox66
        '
        Me.CheckBox66.AutoSize = True
        Me.CheckBox66.Location = New System.Drawing.Point(23, 109)
        Me.CheckBox66.Name = "CheckBox66"
        Me.CheckBox66.Size = New System.Drawing.Size(68, 17)
        Me.CheckBox66.TabIndex = 159
        Me.CheckBox66.Text = "EDIF200"
        Me.CheckBox66.UseVisualStyleBackColor = True
        '
        'CheckBox67
        '
        Me.CheckBox67.AutoSize = True
        Me.CheckBox67.Location = New System.Drawing.Point(23, 90)
        Me.CheckBox67.Name = "CheckBox67"
        Me.CheckBox67.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox67.TabIndex = 157
        Me.CheckBox67.Text = "ECAD *"
        Me.CheckBox67.UseVisualStyleBackColor = True
        '
        'CheckBox68
        '
        Me.CheckBox68.AutoSize = True
        Me.CheckBox68.Location = New System.Drawing.Point(23, 156)
        Me.CheckBox68.Name = "CheckBox68"
        Me.CheckBox68.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox68.TabIndex = 155
        Me.CheckBox68.Text = "ExpressPCB"
        Me.CheckBox68.UseVisualStyleBackColor = True
        '
        'CheckBox69
        '
        Me.CheckBox69.AutoSize = True
        Me.CheckBox69.Location = New System.Drawing.Point(23, 125)
        Me.CheckBox69.Name = "CheckBox69"
        Me.CheckBox69.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox69.TabIndex = 153
        Me.CheckBox69.Text = "EDWin"
        Me.CheckBox69.UseVisualStyleBackColor = True
        '
        'CheckBox70
        '
        Me.CheckBox70.AutoSize = True
        Me.CheckBox70.Location = New System.Drawing.Point(225, 139)
        Me.CheckBox70.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox70.Name = "CheckBox70"
        Me.CheckBox70.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox70.TabIndex = 151
        Me.CheckBox70.Text = "Layo1 PCB"
        Me.CheckBox70.UseVisualStyleBackColor = True
        '
        'CheckBox71
        '
        Me.CheckBox71.AutoSize = True
        Me.CheckBox71.Location = New System.Drawing.Point(225, 105)
        Me.CheckBox71.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox71.Name = "CheckBox71"
        Me.CheckBox71.Size = New System.Drawing.Size(61, 17)
        Me.CheckBox71.TabIndex = 147
        Me.CheckBox71.Text = "gEDA *"
        Me.CheckBox71.UseVisualStyleBackColor = True
        '
        'CheckBox72
        '
        Me.CheckBox72.AutoSize = True
        Me.CheckBox72.Location = New System.Drawing.Point(225, 186)
        Me.CheckBox72.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox72.Name = "CheckBox72"
        Me.CheckBox72.Size = New System.Drawing.Size(129, 17)
        Me.CheckBox72.TabIndex = 139
        Me.CheckBox72.Text = "McCAD (Net Number)"
        Me.CheckBox72.UseVisualStyleBackColor = True
        '
        'CheckBox73
        '
        Me.CheckBox73.AutoSize = True
        Me.CheckBox73.Location = New System.Drawing.Point(225, 122)
        Me.CheckBox73.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox73.Name = "CheckBox73"
        Me.CheckBox73.Size = New System.Drawing.Size(74, 17)
        Me.CheckBox73.TabIndex = 137
        Me.CheckBox73.Text = "Intergraph"
        Me.CheckBox73.UseVisualStyleBackColor = True
        '
        'CheckBox74
        '
        Me.CheckBox74.AutoSize = True
        Me.CheckBox74.Location = New System.Drawing.Point(225, 156)
        Me.CheckBox74.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox74.Name = "CheckBox74"
        Me.CheckBox74.Size = New System.Drawing.Size(116, 17)
        Me.CheckBox74.TabIndex = 135
        Me.CheckBox74.Text = "KiCad (EESchema)"
        Me.CheckBox74.UseVisualStyleBackColor = True
        '
        'CheckBox75
        '
        Me.CheckBox75.AutoSize = True
        Me.CheckBox75.Location = New System.Drawing.Point(225, 173)
        Me.CheckBox75.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox75.Name = "CheckBox75"
        Me.CheckBox75.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox75.TabIndex = 129
        Me.CheckBox75.Text = "McCAD (NetName)"
        Me.CheckBox75.UseVisualStyleBackColor = True
        '
        'TB1
        '
        Me.TB1.BackColor = System.Drawing.SystemColors.Control
        Me.TB1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB1.Location = New System.Drawing.Point(14, 292)
        Me.TB1.Multiline = True
        Me.TB1.Name = "TB1"
        Me.TB1.ReadOnly = True
        Me.TB1.Size = New System.Drawing.Size(266, 46)
        Me.TB1.TabIndex = 9
        Me.TB1.TabStop = False
        Me.TB1.Text = "Formats with an * are Wirelist only" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Formats with ** Have Multi" & _
            "ple Worelist Formats" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Other formats have a Part List or Embeded Parts/P" & _
            "kgs"
        '
        'TB2
        '
        Me.TB2.BackColor = System.Drawing.SystemColors.Control
        Me.TB2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB2.Location = New System.Drawing.Point(12, 369)
        Me.TB2.Multiline = True
        Me.TB2.Name = "TB2"
        Me.TB2.ReadOnly = True
        Me.TB2.Size = New System.Drawing.Size(266, 46)
        Me.TB2.TabIndex = 10
        Me.TB2.TabStop = False
        Me.TB2.Text = "Default values to be used when a value is not available from the input netlist or" & _
            " a value is missing in the Xref tab."
        '
        'T
        '
        Me.T.Location = New System.Drawing.Point(-3, 318)
        Me.T.Name = "T"
        Me.T.Size = New System.Drawing.Size(100, 20)
        Me.T.TabIndex = 11
        '
        'CheckBox76
        '
        Me.CheckBox76.AutoSize = True
        Me.CheckBox76.Location = New System.Drawing.Point(231, 81)
        Me.CheckBox76.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox76.Name = "CheckBox76"
        Me.CheckBox76.Size = New System.Drawing.Size(76, 17)
        Me.CheckBox76.TabIndex = 216
        Me.CheckBox76.Text = "ProfiCAD *"
        Me.CheckBox76.UseVisualStyleBackColor = True
        '
        'CheckBox77
        '
        Me.CheckBox77.AutoSize = True
        Me.CheckBox77.Location = New System.Drawing.Point(29, 141)
        Me.CheckBox77.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox77.Name = "CheckBox77"
        Me.CheckBox77.Size = New System.Drawing.Size(89, 17)
        Me.CheckBox77.TabIndex = 214
        Me.CheckBox77.Text = "Osmond PCB"
        Me.CheckBox77.UseVisualStyleBackColor = True
        '
        'CheckBox78
        '
        Me.CheckBox78.AutoSize = True
        Me.CheckBox78.Location = New System.Drawing.Point(30, 3)
        Me.CheckBox78.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox78.Name = "CheckBox78"
        Me.CheckBox78.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox78.TabIndex = 212
        Me.CheckBox78.Text = "JumboCAD"
        Me.CheckBox78.UseVisualStyleBackColor = True
        '
        'CheckBox79
        '
        Me.CheckBox79.AutoSize = True
        Me.CheckBox79.Location = New System.Drawing.Point(-57, 192)
        Me.CheckBox79.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox79.Name = "CheckBox79"
        Me.CheckBox79.Size = New System.Drawing.Size(174, 17)
        Me.CheckBox79.TabIndex = 210
        Me.CheckBox79.Text = "MM-2/Colmo/ColmoNEO ... * **"
        Me.CheckBox79.UseVisualStyleBackColor = True
        '
        'CheckBox80
        '
        Me.CheckBox80.AutoSize = True
        Me.CheckBox80.Location = New System.Drawing.Point(30, 38)
        Me.CheckBox80.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox80.Name = "CheckBox80"
        Me.CheckBox80.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox80.TabIndex = 208
        Me.CheckBox80.Text = "Layo1 PCB"
        Me.CheckBox80.UseVisualStyleBackColor = True
        '
        'CheckBox81
        '
        Me.CheckBox81.AutoSize = True
        Me.CheckBox81.Location = New System.Drawing.Point(30, 54)
        Me.CheckBox81.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox81.Name = "CheckBox81"
        Me.CheckBox81.Size = New System.Drawing.Size(74, 17)
        Me.CheckBox81.TabIndex = 206
        Me.CheckBox81.Text = "McCAD **"
        Me.CheckBox81.UseVisualStyleBackColor = True
        '
        'CheckBox82
        '
        Me.CheckBox82.AutoSize = True
        Me.CheckBox82.Location = New System.Drawing.Point(30, 21)
        Me.CheckBox82.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox82.Name = "CheckBox82"
        Me.CheckBox82.Size = New System.Drawing.Size(116, 17)
        Me.CheckBox82.TabIndex = 204
        Me.CheckBox82.Text = "KiCad (EESchema)"
        Me.CheckBox82.UseVisualStyleBackColor = True
        '
        'CheckBox83
        '
        Me.CheckBox83.AutoSize = True
        Me.CheckBox83.Location = New System.Drawing.Point(232, 148)
        Me.CheckBox83.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox83.Name = "CheckBox83"
        Me.CheckBox83.Size = New System.Drawing.Size(67, 17)
        Me.CheckBox83.TabIndex = 202
        Me.CheckBox83.Text = "real-PCB"
        Me.CheckBox83.UseVisualStyleBackColor = True
        '
        'CheckBox84
        '
        Me.CheckBox84.AutoSize = True
        Me.CheckBox84.Location = New System.Drawing.Point(30, 106)
        Me.CheckBox84.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox84.Name = "CheckBox84"
        Me.CheckBox84.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox84.TabIndex = 200
        Me.CheckBox84.Text = "MultiWire *"
        Me.CheckBox84.UseVisualStyleBackColor = True
        '
        'CheckBox85
        '
        Me.CheckBox85.AutoSize = True
        Me.CheckBox85.Location = New System.Drawing.Point(30, 89)
        Me.CheckBox85.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox85.Name = "CheckBox85"
        Me.CheckBox85.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox85.TabIndex = 198
        Me.CheckBox85.Text = "Mentor * **"
        Me.CheckBox85.UseVisualStyleBackColor = True
        '
        'CheckBox86
        '
        Me.CheckBox86.AutoSize = True
        Me.CheckBox86.Location = New System.Drawing.Point(231, 49)
        Me.CheckBox86.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox86.Name = "CheckBox86"
        Me.CheckBox86.Size = New System.Drawing.Size(116, 17)
        Me.CheckBox86.TabIndex = 196
        Me.CheckBox86.Text = "PCB-Investigator **"
        Me.CheckBox86.UseVisualStyleBackColor = True
        '
        'CheckBox87
        '
        Me.CheckBox87.AutoSize = True
        Me.CheckBox87.Location = New System.Drawing.Point(231, 98)
        Me.CheckBox87.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox87.Name = "CheckBox87"
        Me.CheckBox87.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox87.TabIndex = 192
        Me.CheckBox87.Text = "ProCAD **"
        Me.CheckBox87.UseVisualStyleBackColor = True
        '
        'CheckBox88
        '
        Me.CheckBox88.AutoSize = True
        Me.CheckBox88.Location = New System.Drawing.Point(231, 37)
        Me.CheckBox88.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox88.Name = "CheckBox88"
        Me.CheckBox88.Size = New System.Drawing.Size(95, 17)
        Me.CheckBox88.TabIndex = 131
        Me.CheckBox88.Text = "PCB Elegance"
        Me.CheckBox88.UseVisualStyleBackColor = True
        '
        'CheckBox89
        '
        Me.CheckBox89.AutoSize = True
        Me.CheckBox89.Location = New System.Drawing.Point(232, 132)
        Me.CheckBox89.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox89.Name = "CheckBox89"
        Me.CheckBox89.Size = New System.Drawing.Size(72, 17)
        Me.CheckBox89.TabIndex = 129
        Me.CheckBox89.Text = "Pulsonix *"
        Me.CheckBox89.UseVisualStyleBackColor = True
        '
        'CheckBox90
        '
        Me.CheckBox90.AutoSize = True
        Me.CheckBox90.Location = New System.Drawing.Point(231, 168)
        Me.CheckBox90.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox90.Name = "CheckBox90"
        Me.CheckBox90.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox90.TabIndex = 121
        Me.CheckBox90.Text = "Redac **"
        Me.CheckBox90.UseVisualStyleBackColor = True
        '
        'CheckBox91
        '
        Me.CheckBox91.AutoSize = True
        Me.CheckBox91.Location = New System.Drawing.Point(231, 185)
        Me.CheckBox91.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox91.Name = "CheckBox91"
        Me.CheckBox91.Size = New System.Drawing.Size(67, 17)
        Me.CheckBox91.TabIndex = 117
        Me.CheckBox91.Text = "Scicards"
        Me.CheckBox91.UseVisualStyleBackColor = True
        '
        'CheckBox92
        '
        Me.CheckBox92.AutoSize = True
        Me.CheckBox92.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox92.Location = New System.Drawing.Point(30, 124)
        Me.CheckBox92.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox92.Name = "CheckBox92"
        Me.CheckBox92.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox92.TabIndex = 85
        Me.CheckBox92.Text = "OrCAD **"
        Me.CheckBox92.UseVisualStyleBackColor = True
        '
        'CheckBox93
        '
        Me.CheckBox93.AutoSize = True
        Me.CheckBox93.Location = New System.Drawing.Point(231, 3)
        Me.CheckBox93.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox93.Name = "CheckBox93"
        Me.CheckBox93.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox93.TabIndex = 43
        Me.CheckBox93.Text = "PCB123"
        Me.CheckBox93.UseVisualStyleBackColor = True
        '
        'CheckBox94
        '
        Me.CheckBox94.AutoSize = True
        Me.CheckBox94.Location = New System.Drawing.Point(29, 175)
        Me.CheckBox94.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox94.Name = "CheckBox94"
        Me.CheckBox94.Size = New System.Drawing.Size(66, 17)
        Me.CheckBox94.TabIndex = 7
        Me.CheckBox94.Text = "PADS **"
        Me.CheckBox94.UseVisualStyleBackColor = True
        '
        'CheckBox95
        '
        Me.CheckBox95.AutoSize = True
        Me.CheckBox95.Location = New System.Drawing.Point(29, 158)
        Me.CheckBox95.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox95.Name = "CheckBox95"
        Me.CheckBox95.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox95.TabIndex = 41
        Me.CheckBox95.Text = "Pad2Pad *"
        Me.CheckBox95.UseVisualStyleBackColor = True
        '
        'CheckBox96
        '
        Me.CheckBox96.AutoSize = True
        Me.CheckBox96.Location = New System.Drawing.Point(231, 20)
        Me.CheckBox96.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox96.Name = "CheckBox96"
        Me.CheckBox96.Size = New System.Drawing.Size(73, 17)
        Me.CheckBox96.TabIndex = 37
        Me.CheckBox96.Text = "PCB Artist"
        Me.CheckBox96.UseVisualStyleBackColor = True
        '
        'CheckBox97
        '
        Me.CheckBox97.AutoSize = True
        Me.CheckBox97.Location = New System.Drawing.Point(232, 115)
        Me.CheckBox97.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox97.Name = "CheckBox97"
        Me.CheckBox97.Size = New System.Drawing.Size(64, 17)
        Me.CheckBox97.TabIndex = 29
        Me.CheckBox97.Text = "Protel **"
        Me.CheckBox97.UseVisualStyleBackColor = True
        '
        'CheckBox98
        '
        Me.CheckBox98.AutoSize = True
        Me.CheckBox98.Location = New System.Drawing.Point(28, 192)
        Me.CheckBox98.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox98.Name = "CheckBox98"
        Me.CheckBox98.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox98.TabIndex = 31
        Me.CheckBox98.Text = "P-CAD **"
        Me.CheckBox98.UseVisualStyleBackColor = True
        '
        'CheckBox99
        '
        Me.CheckBox99.AutoSize = True
        Me.CheckBox99.Location = New System.Drawing.Point(231, 81)
        Me.CheckBox99.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox99.Name = "CheckBox99"
        Me.CheckBox99.Size = New System.Drawing.Size(76, 17)
        Me.CheckBox99.TabIndex = 216
        Me.CheckBox99.Text = "ProfiCAD *"
        Me.CheckBox99.UseVisualStyleBackColor = True
        '
        'CheckBox100
        '
        Me.CheckBox100.AutoSize = True
        Me.CheckBox100.Location = New System.Drawing.Point(29, 141)
        Me.CheckBox100.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox100.Name = "CheckBox100"
        Me.CheckBox100.Size = New System.Drawing.Size(89, 17)
        Me.CheckBox100.TabIndex = 214
        Me.CheckBox100.Text = "Osmond PCB"
        Me.CheckBox100.UseVisualStyleBackColor = True
        '
        'CheckBox101
        '
        Me.CheckBox101.AutoSize = True
        Me.CheckBox101.Location = New System.Drawing.Point(30, 3)
        Me.CheckBox101.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox101.Name = "CheckBox101"
        Me.CheckBox101.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox101.TabIndex = 212
        Me.CheckBox101.Text = "JumboCAD"
        Me.CheckBox101.UseVisualStyleBackColor = True
        '
        'CheckBox102
        '
        Me.CheckBox102.AutoSize = True
        Me.CheckBox102.Location = New System.Drawing.Point(-57, 192)
        Me.CheckBox102.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox102.Name = "CheckBox102"
        Me.CheckBox102.Size = New System.Drawing.Size(174, 17)
        Me.CheckBox102.TabIndex = 210
        Me.CheckBox102.Text = "MM-2/Colmo/ColmoNEO ... * **"
        Me.CheckBox102.UseVisualStyleBackColor = True
        '
        'CheckBox103
        '
        Me.CheckBox103.AutoSize = True
        Me.CheckBox103.Location = New System.Drawing.Point(30, 38)
        Me.CheckBox103.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox103.Name = "CheckBox103"
        Me.CheckBox103.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox103.TabIndex = 208
        Me.CheckBox103.Text = "Layo1 PCB"
        Me.CheckBox103.UseVisualStyleBackColor = True
        '
        'CheckBox104
        '
        Me.CheckBox104.AutoSize = True
        Me.CheckBox104.Location = New System.Drawing.Point(30, 54)
        Me.CheckBox104.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox104.Name = "CheckBox104"
        Me.CheckBox104.Size = New System.Drawing.Size(74, 17)
        Me.CheckBox104.TabIndex = 206
        Me.CheckBox104.Text = "McCAD **"
        Me.CheckBox104.UseVisualStyleBackColor = True
        '
        'CheckBox105
        '
        Me.CheckBox105.AutoSize = True
        Me.CheckBox105.Location = New System.Drawing.Point(30, 21)
        Me.CheckBox105.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox105.Name = "CheckBox105"
        Me.CheckBox105.Size = New System.Drawing.Size(116, 17)
        Me.CheckBox105.TabIndex = 204
        Me.CheckBox105.Text = "KiCad (EESchema)"
        Me.CheckBox105.UseVisualStyleBackColor = True
        '
        'CheckBox106
        '
        Me.CheckBox106.AutoSize = True
        Me.CheckBox106.Location = New System.Drawing.Point(232, 148)
        Me.CheckBox106.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox106.Name = "CheckBox106"
        Me.CheckBox106.Size = New System.Drawing.Size(67, 17)
        Me.CheckBox106.TabIndex = 202
        Me.CheckBox106.Text = "real-PCB"
        Me.CheckBox106.UseVisualStyleBackColor = True
        '
        'CheckBox107
        '
        Me.CheckBox107.AutoSize = True
        Me.CheckBox107.Location = New System.Drawing.Point(30, 106)
        Me.CheckBox107.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox107.Name = "CheckBox107"
        Me.CheckBox107.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox107.TabIndex = 200
        Me.CheckBox107.Text = "MultiWire *"
        Me.CheckBox107.UseVisualStyleBackColor = True
        '
        'CheckBox108
        '
        Me.CheckBox108.AutoSize = True
        Me.CheckBox108.Location = New System.Drawing.Point(30, 89)
        Me.CheckBox108.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox108.Name = "CheckBox108"
        Me.CheckBox108.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox108.TabIndex = 198
        Me.CheckBox108.Text = "Mentor * **"
        Me.CheckBox108.UseVisualStyleBackColor = True
        '
        'CheckBox109
        '
        Me.CheckBox109.AutoSize = True
        Me.CheckBox109.Location = New System.Drawing.Point(231, 49)
        Me.CheckBox109.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox109.Name = "CheckBox109"
        Me.CheckBox109.Size = New System.Drawing.Size(116, 17)
        Me.CheckBox109.TabIndex = 196
        Me.CheckBox109.Text = "PCB-Investigator **"
        Me.CheckBox109.UseVisualStyleBackColor = True
        '
        'CheckBox110
        '
        Me.CheckBox110.AutoSize = True
        Me.CheckBox110.Location = New System.Drawing.Point(231, 98)
        Me.CheckBox110.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox110.Name = "CheckBox110"
        Me.CheckBox110.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox110.TabIndex = 192
        Me.CheckBox110.Text = "ProCAD **"
        Me.CheckBox110.UseVisualStyleBackColor = True
        '
        'CheckBox111
        '
        Me.CheckBox111.AutoSize = True
        Me.CheckBox111.Location = New System.Drawing.Point(231, 37)
        Me.CheckBox111.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox111.Name = "CheckBox111"
        Me.CheckBox111.Size = New System.Drawing.Size(95, 17)
        Me.CheckBox111.TabIndex = 131
        Me.CheckBox111.Text = "PCB Elegance"
        Me.CheckBox111.UseVisualStyleBackColor = True
        '
        'CheckBox112
        '
        Me.CheckBox112.AutoSize = True
        Me.CheckBox112.Location = New System.Drawing.Point(232, 132)
        Me.CheckBox112.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox112.Name = "CheckBox112"
        Me.CheckBox112.Size = New System.Drawing.Size(72, 17)
        Me.CheckBox112.TabIndex = 129
        Me.CheckBox112.Text = "Pulsonix *"
        Me.CheckBox112.UseVisualStyleBackColor = True
        '
        'CheckBox113
        '
        Me.CheckBox113.AutoSize = True
        Me.CheckBox113.Location = New System.Drawing.Point(231, 168)
        Me.CheckBox113.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox113.Name = "CheckBox113"
        Me.CheckBox113.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox113.TabIndex = 121
        Me.CheckBox113.Text = "Redac **"
        Me.CheckBox113.UseVisualStyleBackColor = True
        '
        'CheckBox114
        '
        Me.CheckBox114.AutoSize = True
        Me.CheckBox114.Location = New System.Drawing.Point(231, 185)
        Me.CheckBox114.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox114.Name = "CheckBox114"
        Me.CheckBox114.Size = New System.Drawing.Size(67, 17)
        Me.CheckBox114.TabIndex = 117
        Me.CheckBox114.Text = "Scicards"
        Me.CheckBox114.UseVisualStyleBackColor = True
        '
        'CheckBox115
        '
        Me.CheckBox115.AutoSize = True
        Me.CheckBox115.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBox115.Location = New System.Drawing.Point(30, 124)
        Me.CheckBox115.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox115.Name = "CheckBox115"
        Me.CheckBox115.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox115.TabIndex = 85
        Me.CheckBox115.Text = "OrCAD **"
        Me.CheckBox115.UseVisualStyleBackColor = True
        '
        'CheckBox116
        '
        Me.CheckBox116.AutoSize = True
        Me.CheckBox116.Location = New System.Drawing.Point(231, 3)
        Me.CheckBox116.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox116.Name = "CheckBox116"
        Me.CheckBox116.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox116.TabIndex = 43
        Me.CheckBox116.Text = "PCB123"
        Me.CheckBox116.UseVisualStyleBackColor = True
        '
        'CheckBox117
        '
        Me.CheckBox117.AutoSize = True
        Me.CheckBox117.Location = New System.Drawing.Point(29, 175)
        Me.CheckBox117.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox117.Name = "CheckBox117"
        Me.CheckBox117.Size = New System.Drawing.Size(66, 17)
        Me.CheckBox117.TabIndex = 7
        Me.CheckBox117.Text = "PADS **"
        Me.CheckBox117.UseVisualStyleBackColor = True
        '
        'CheckBox118
        '
        Me.CheckBox118.AutoSize = True
        Me.CheckBox118.Location = New System.Drawing.Point(29, 158)
        Me.CheckBox118.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox118.Name = "CheckBox118"
        Me.CheckBox118.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox118.TabIndex = 41
        Me.CheckBox118.Text = "Pad2Pad *"
        Me.CheckBox118.UseVisualStyleBackColor = True
        '
        'CheckBox119
        '
        Me.CheckBox119.AutoSize = True
        Me.CheckBox119.Location = New System.Drawing.Point(231, 20)
        Me.CheckBox119.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox119.Name = "CheckBox119"
        Me.CheckBox119.Size = New System.Drawing.Size(73, 17)
        Me.CheckBox119.TabIndex = 37
        Me.CheckBox119.Text = "PCB Artist"
        Me.CheckBox119.UseVisualStyleBackColor = True
        '
        'CheckBox120
        '
        Me.CheckBox120.AutoSize = True
        Me.CheckBox120.Location = New System.Drawing.Point(232, 115)
        Me.CheckBox120.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox120.Name = "CheckBox120"
        Me.CheckBox120.Size = New System.Drawing.Size(64, 17)
        Me.CheckBox120.TabIndex = 29
        Me.CheckBox120.Text = "Protel **"
        Me.CheckBox120.UseVisualStyleBackColor = True
        '
        'CheckBox121
        '
        Me.CheckBox121.AutoSize = True
        Me.CheckBox121.Location = New System.Drawing.Point(28, 192)
        Me.CheckBox121.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox121.Name = "CheckBox121"
        Me.CheckBox121.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox121.TabIndex = 31
        Me.CheckBox121.Text = "P-CAD **"
        Me.CheckBox121.UseVisualStyleBackColor = True
        '
        'PictureBox70
        '
        Me.PictureBox70.Image = My.Resources.Resources.Intergraph
        Me.PictureBox70.Location = New System.Drawing.Point(209, 180)
        Me.PictureBox70.Name = "PictureBox70"
        Me.PictureBox70.Size = New System.Drawing.Size(16, 14)
        Me.PictureBox70.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox70.TabIndex = 110
        Me.PictureBox70.TabStop = False
        '
        'PictureBox71
        '
        Me.PictureBox71.Image = My.Resources.Resources.Generic
        Me.PictureBox71.Location = New System.Drawing.Point(209, 92)
        Me.PictureBox71.Name = "PictureBox71"
        Me.PictureBox71.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox71.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox71.TabIndex = 108
        Me.PictureBox71.TabStop = False
        '
        'PictureBox72
        '
        Me.PictureBox72.Image = My.Resources.Resources.Generic
        Me.PictureBox72.Location = New System.Drawing.Point(209, 48)
        Me.PictureBox72.Name = "PictureBox72"
        Me.PictureBox72.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox72.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox72.TabIndex = 106
        Me.PictureBox72.TabStop = False
        '
        'PictureBox73
        '
        Me.PictureBox73.Image = My.Resources.Resources.Generic
        Me.PictureBox73.Location = New System.Drawing.Point(209, 6)
        Me.PictureBox73.Name = "PictureBox73"
        Me.PictureBox73.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox73.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox73.TabIndex = 86
        Me.PictureBox73.TabStop = False
        '
        'PictureBox74
        '
        Me.PictureBox74.Image = My.Resources.Resources.Generic
        Me.PictureBox74.Location = New System.Drawing.Point(6, 180)
        Me.PictureBox74.Name = "PictureBox74"
        Me.PictureBox74.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox74.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox74.TabIndex = 84
        Me.PictureBox74.TabStop = False
        '
        'PictureBox75
        '
        Me.PictureBox75.Image = My.Resources.Resources.CadStar
        Me.PictureBox75.Location = New System.Drawing.Point(6, 158)
        Me.PictureBox75.Name = "PictureBox75"
        Me.PictureBox75.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox75.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox75.TabIndex = 80
        Me.PictureBox75.TabStop = False
        '
        'PictureBox76
        '
        Me.PictureBox76.Image = My.Resources.Resources.Generic
        Me.PictureBox76.Location = New System.Drawing.Point(6, 136)
        Me.PictureBox76.Name = "PictureBox76"
        Me.PictureBox76.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox76.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox76.TabIndex = 78
        Me.PictureBox76.TabStop = False
        '
        'PictureBox77
        '
        Me.PictureBox77.Image = My.Resources.Resources.Alegro
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'PictureBox77
        '
        Me.PictureBox77.Location = New System.Drawing.Point(6, 6)
        Me.PictureBox77.Name = "PictureBox77"
        Me.PictureBox77.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox77.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox77.TabIndex = 16
        Me.PictureBox77.TabStop = False
        '
        'PictureBox78
        '
        Me.PictureBox78.Image = My.Resources.Resources.EDWinLogo
        Me.PictureBox78.Location = New System.Drawing.Point(209, 113)
        Me.PictureBox78.Name = "PictureBox78"
        Me.PictureBox78.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox78.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox78.TabIndex = 2
        Me.PictureBox78.TabStop = False
        '
        'PictureBox79
        '
        Me.PictureBox79.Image = My.Resources.Resources.Generic
        Me.PictureBox79.Location = New System.Drawing.Point(6, 114)
        Me.PictureBox79.Name = "PictureBox79"
        Me.PictureBox79.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox79.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox79.TabIndex = 76
        Me.PictureBox79.TabStop = False
        '
        'PictureBox80
        '
        Me.PictureBox80.Image = My.Resources.Resources.EagleLogo
        Me.PictureBox80.Location = New System.Drawing.Point(209, 70)
        Me.PictureBox80.Name = "PictureBox80"
        Me.PictureBox80.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox80.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox80.TabIndex = 4
        Me.PictureBox80.TabStop = False
        '
        'PictureBox81
        '
        Me.PictureBox81.Image = My.Resources.Resources.CadStar
        Me.PictureBox81.Location = New System.Drawing.Point(6, 71)
        Me.PictureBox81.Name = "PictureBox81"
        Me.PictureBox81.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox81.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox81.TabIndex = 74
        Me.PictureBox81.TabStop = False
        '
        'PictureBox82
        '
        Me.PictureBox82.Image = My.Resources.Resources.CADintLogo
        Me.PictureBox82.Location = New System.Drawing.Point(6, 28)
        Me.PictureBox82.Name = "PictureBox82"
        Me.PictureBox82.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox82.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox82.TabIndex = 14
        Me.PictureBox82.TabStop = False
        '
        'PictureBox83
        '
        Me.PictureBox83.Image = My.Resources.Resources.Generic
        Me.PictureBox83.Location = New System.Drawing.Point(6, 49)
        Me.PictureBox83.Name = "PictureBox83"
        Me.PictureBox83.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox83.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox83.TabIndex = 44
        Me.PictureBox83.TabStop = False
        '
        'PictureBox84
        '
        Me.PictureBox84.Image = My.Resources.Resources.ExpressPCB
        Me.PictureBox84.Location = New System.Drawing.Point(209, 134)
        Me.PictureBox84.Name = "PictureBox84"
        Me.PictureBox84.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox84.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox84.TabIndex = 32
        Me.PictureBox84.TabStop = False
        '
        'PictureBox85
        '
        Me.PictureBox85.Image = My.Resources.Resources.Generic
        Me.PictureBox85.Location = New System.Drawing.Point(6, 92)
        Me.PictureBox85.Name = "PictureBox85"
        Me.PictureBox85.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox85.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox85.TabIndex = 20
        Me.PictureBox85.TabStop = False
        '
        'PictureBox86
        '
        Me.PictureBox86.Image = My.Resources.Resources.DesignSpark
        Me.PictureBox86.Location = New System.Drawing.Point(209, 27)
        Me.PictureBox86.Name = "PictureBox86"
        Me.PictureBox86.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox86.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox86.TabIndex = 22
        Me.PictureBox86.TabStop = False
        '
        'PictureBox87
        '
        Me.PictureBox87.Image = My.Resources.Resources.KiCad
        Me.PictureBox87.Location = New System.Drawing.Point(209, 155)
        Me.PictureBox87.Name = "PictureBox87"
        Me.PictureBox87.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox87.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox87.TabIndex = 26
        Me.PictureBox87.TabStop = False
        '
        'PictureBox88
        '
        Me.PictureBox88.Image = My.Resources.Resources.Intergraph
        Me.PictureBox88.Location = New System.Drawing.Point(209, 180)
        Me.PictureBox88.Name = "PictureBox88"
        Me.PictureBox88.Size = New System.Drawing.Size(16, 14)
        Me.PictureBox88.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox88.TabIndex = 110
        Me.PictureBox88.TabStop = False
        '
        'PictureBox89
        '
        Me.PictureBox89.Image = My.Resources.Resources.Generic
        Me.PictureBox89.Location = New System.Drawing.Point(209, 92)
        Me.PictureBox89.Name = "PictureBox89"
        Me.PictureBox89.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox89.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox89.TabIndex = 108
        Me.PictureBox89.TabStop = False
        '
        'PictureBox90
        '
        Me.PictureBox90.Image = My.Resources.Resources.Generic
        Me.PictureBox90.Location = New System.Drawing.Point(209, 48)
        Me.PictureBox90.Name = "PictureBox90"
        Me.PictureBox90.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox90.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox90.TabIndex = 106
        Me.PictureBox90.TabStop = False
        '
        'PictureBox91
        '
        Me.PictureBox91.Image = My.Resources.Resources.Generic
        Me.PictureBox91.Location = New System.Drawing.Point(209, 6)
        Me.PictureBox91.Name = "PictureBox91"
        Me.PictureBox91.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox91.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox91.TabIndex = 86
        Me.PictureBox91.TabStop = False
        '
        'PictureBox92
        '
        Me.PictureBox92.Image = My.Resources.Resources.Generic
        Me.PictureBox92.Location = New System.Drawing.Point(6, 180)
        Me.PictureBox92.Name = "PictureBox92"
        Me.PictureBox92.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox92.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox92.TabIndex = 84
        Me.PictureBox92.TabStop = False
        '
        'PictureBox93
        '
        Me.PictureBox93.Image = My.Resources.Resources.CadStar
        Me.PictureBox93.Location = New System.Drawing.Point(6, 158)
        Me.PictureBox93.Name = "PictureBox93"
        Me.PictureBox93.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox93.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox93.TabIndex = 80
        Me.PictureBox93.TabStop = False
        '
        'PictureBox94
        '
        Me.PictureBox94.Image = My.Resources.Resources.Generic
        Me.PictureBox94.Location = New System.Drawing.Point(6, 136)
        Me.PictureBox94.Name = "PictureBox94"
        Me.PictureBox94.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox94.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox94.TabIndex = 78
        Me.PictureBox94.TabStop = False
        '
        'PictureBox95
        '
        Me.PictureBox95.Image = My.Resources.Resources.Alegro
        Me.PictureBox95.Location = New System.Drawing.Point(6, 6)
        Me.PictureBox95.Name = "PictureBox95"
        Me.PictureBox95.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox95.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox95.TabIndex = 16
        Me.PictureBox95.TabStop = False
        '
        'PictureBox96
        '
        Me.PictureBox96.Image = My.Resources.Resources.EDWinLogo
        Me.PictureBox96.Location = New System.Drawing.Point(209, 113)
        Me.PictureBox96.Name = "PictureBox96"
        Me.PictureBox96.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox96.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox96.TabIndex = 2
        Me.PictureBox96.TabStop = False
        '
        'PictureBox97
        '
        Me.PictureBox97.Image = My.Resources.Resources.Generic
        Me.PictureBox97.Location = New System.Drawing.Point(6, 114)
        Me.PictureBox97.Name = "PictureBox97"
        Me.PictureBox97.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox97.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox97.TabIndex = 76
        Me.PictureBox97.TabStop = False
        '
        'PictureBox98
        '
        Me.PictureBox98.Image = My.Resources.Resources.EagleLogo
        Me.PictureBox98.Location = New System.Drawing.Point(209, 70)
        Me.PictureBox98.Name = "PictureBox98"
        Me.PictureBox98.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox98.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox98.TabIndex = 4
        Me.PictureBox98.TabStop = False
        '
        'PictureBox99
        '
        Me.PictureBox99.Image = My.Resources.Resources.CadStar
        Me.PictureBox99.Location = New System.Drawing.Point(6, 71)
        Me.PictureBox99.Name = "PictureBox99"
        Me.PictureBox99.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox99.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox99.TabIndex = 74
        Me.PictureBox99.TabStop = False
        '
        'PictureBox100
        '
        Me.PictureBox100.Image = My.Resources.Resources.CADintLogo
        Me.PictureBox100.Location = New System.Drawing.Point(6, 28)
        Me.PictureBox100.Name = "PictureBox100"
        Me.PictureBox100.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox100.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox100.TabIndex = 14
        Me.PictureBox100.TabStop = False
        '
        'PictureBox101
        '
        Me.PictureBox101.Image = My.Resources.Resources.Generic
        Me.PictureBox101.Location = New System.Drawing.Point(6, 49)
        Me.PictureBox101.Name = "PictureBox101"
        Me.PictureBox101.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox101.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox101.TabIndex = 44
        Me.PictureBox101.TabStop = False
        '
        'PictureBox102
        '
        Me.PictureBox102.Image = My.Resources.Resources.ExpressPCB
        Me.PictureBox102.Location = New System.Drawing.Point(209, 134)
        Me.PictureBox102.Name = "PictureBox102"
        Me.PictureBox102.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox102.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox102.TabIndex = 32
        Me.PictureBox102.TabStop = False
        '
        'PictureBox103
        '
        Me.PictureBox103.Image = My.Resources.Resources.Generic
        Me.PictureBox103.Location = New System.Drawing.Point(6, 92)
        Me.PictureBox103.Name = "PictureBox103"
        Me.PictureBox103.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox103.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox103.TabIndex = 20
        Me.PictureBox103.TabStop = False
        '
        'PictureBox104
        '
        Me.PictureBox104.Image = My.Resources.Resources.DesignSpark
        Me.PictureBox104.Location = New System.Drawing.Point(209, 27)
        Me.PictureBox104.Name = "PictureBox104"
        Me.PictureBox104.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox104.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox104.TabIndex = 22
        Me.PictureBox104.TabStop = False
        '
        'PictureBox105
        '
        Me.PictureBox105.Image = My.Resources.Resources.KiCad
        Me.PictureBox105.Location = New System.Drawing.Point(209, 155)
        Me.PictureBox105.Name = "PictureBox105"
        Me.PictureBox105.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox105.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox105.TabIndex = 26
        Me.PictureBox105.TabStop = False
        '
        'PictureBox106
        '
        Me.PictureBox106.Image = My.Resources.Resources.Intergraph
        Me.PictureBox106.Location = New System.Drawing.Point(209, 180)
        Me.PictureBox106.Name = "PictureBox106"
        Me.PictureBox106.Size = New System.Drawing.Size(16, 14)
        Me.PictureBox106.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox106.TabIndex = 110
        Me.PictureBox106.TabStop = False
        '
        'PictureBox107
        '
        Me.PictureBox107.Image = My.Resources.Resources.Generic
        Me.PictureBox107.Location = New System.Drawing.Point(209, 92)
        Me.PictureBox107.Name = "PictureBox107"
        Me.PictureBox107.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox107.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox107.TabIndex = 108
        Me.PictureBox107.TabStop = False
        '
        'PictureBox108
        '
        Me.PictureBox108.Image = My.Resources.Resources.Generic
        Me.PictureBox108.Location = New System.Drawing.Point(209, 48)
        Me.PictureBox108.Name = "PictureBox108"
        Me.PictureBox108.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox108.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox108.TabIndex = 106
        Me.PictureBox108.TabStop = False
        '
        'PictureBox109
        '
        Me.PictureBox109.Image = My.Resources.Resources.Generic
        Me.PictureBox109.Location = New System.Drawing.Point(209, 6)
        Me.PictureBox109.Name = "PictureBox109"
        Me.PictureBox109.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox109.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox109.TabIndex = 86
        Me.PictureBox109.TabStop = False
        '
        'PictureBox110
        '
        Me.PictureBox110.Image = My.Resources.Resources.Generic
        Me.PictureBox110.Location = New System.Drawing.Point(6, 180)
        Me.PictureBox110.Name = "PictureBox110"
        Me.PictureBox110.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox110.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox110.TabIndex = 84
        Me.PictureBox110.TabStop = False
        '
        'PictureBox111
        '
        Me.PictureBox111.Image = My.Resources.Resources.CadStar
        Me.PictureBox111.Location = New System.Drawing.Point(6, 158)
        Me.PictureBox111.Name = "PictureBox111"
        Me.PictureBox111.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox111.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox111.TabIndex = 80
        Me.PictureBox111.TabStop = False
        '
        'PictureBox112
        '
        Me.PictureBox112.Image = My.Resources.Resources.Generic
        Me.PictureBox112.Location = New System.Drawing.Point(6, 136)
        Me.PictureBox112.Name = "PictureBox112"
        Me.PictureBox112.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox112.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox112.TabIndex = 78
        Me.PictureBox112.TabStop = False
        '
        'PictureBox113
        '
        Me.PictureBox113.Image = My.Resources.Resources.Alegro
        Me.PictureBox113.Location = New System.Drawing.Point(6, 6)
        Me.PictureBox113.Name = "PictureBox113"
        Me.PictureBox113.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox113.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox113.TabIndex = 16
        Me.PictureBox113.TabStop = False
        '
        'PictureBox114
        '
        Me.PictureBox114.Image = My.Resources.Resources.EDWinLogo
        Me.PictureBox114.Location = New System.Drawing.Point(209, 113)
        Me.PictureBox114.Name = "PictureBox114"
        Me.PictureBox114.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox114.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox114.TabIndex = 2
        Me.PictureBox114.TabStop = False
        '
        'PictureBox115
        '
        Me.PictureBox115.Image = My.Resources.Resources.Generic
        Me.PictureBox115.Location = New System.Drawing.Point(6, 114)
        Me.PictureBox115.Name = "PictureBox115"
        Me.PictureBox115.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox115.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox115.TabIndex = 76
        Me.PictureBox115.TabStop = False
        '
        'PictureBox116
        '
        Me.PictureBox116.Image = My.Resources.Resources.EagleLogo
        Me.PictureBox116.Location = New System.Drawing.Point(209, 70)
        Me.PictureBox116.Name = "PictureBox116"
        Me.PictureBox116.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox116.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox116.TabIndex = 4
        Me.PictureBox116.TabStop = False
        '
        'PictureBox117
        '
        Me.PictureBox117.Image = My.Resources.Resources.CadStar
        Me.PictureBox117.Location = New System.Drawing.Point(6, 71)
        Me.PictureBox117.Name = "PictureBox117"
        Me.PictureBox117.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox117.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox117.TabIndex = 74
        Me.PictureBox117.TabStop = False
        '
        'PictureBox118
        '
        Me.PictureBox118.Image = My.Resources.Resources.CADintLogo
        Me.PictureBox118.Location = New System.Drawing.Point(6, 28)
        Me.PictureBox118.Name = "PictureBox118"
        Me.PictureBox118.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox118.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox118.TabIndex = 14
        Me.PictureBox118.TabStop = False
        '
        'PictureBox119
        '
        Me.PictureBox119.Image = My.Resources.Resources.Generic
        Me.PictureBox119.Location = New System.Drawing.Point(6, 49)
        Me.PictureBox119.Name = "PictureBox119"
        Me.PictureBox119.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox119.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox119.TabIndex = 44
        Me.PictureBox119.TabStop = False
        '
        'PictureBox120
        '
        Me.PictureBox120.Image = My.Resources.Resources.ExpressPCB
        Me.PictureBox120.Location = New System.Drawing.Point(209, 134)
        Me.PictureBox120.Name = "PictureBox120"
        Me.PictureBox120.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox120.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox120.TabIndex = 32
        Me.PictureBox120.TabStop = False
        '
        'PictureBox121
        '
        Me.PictureBox121.Image = My.Resources.Resources.Generic
        Me.PictureBox121.Location = New System.Drawing.Point(6, 92)
        Me.PictureBox121.Name = "PictureBox121"
        Me.PictureBox121.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox121.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox121.TabIndex = 20
        Me.PictureBox121.TabStop = False
        '
        'PictureBox122
        '
        Me.PictureBox122.Image = My.Resources.Resources.DesignSpark
        Me.PictureBox122.Location = New System.Drawing.Point(209, 27)
        Me.PictureBox122.Name = "PictureBox122"
        Me.PictureBox122.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox122.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox122.TabIndex = 22
        Me.PictureBox122.TabStop = False
        '
        'PictureBox123
        '
        Me.PictureBox123.Image = My.Resources.Resources.KiCad
        Me.PictureBox123.Location = New System.Drawing.Point(209, 155)
        Me.PictureBox123.Name = "PictureBox123"
        Me.PictureBox123.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox123.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox123.TabIndex = 26
        Me.PictureBox123.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.FutureNet
        Me.PictureBox2.Location = New System.Drawing.Point(203, 26)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 188
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.FutureNet
        Me.PictureBox3.Location = New System.Drawing.Point(203, 3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 186
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.Fritzing
        Me.PictureBox4.Location = New System.Drawing.Point(0, 187)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 184
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.Fritzing
        Me.PictureBox5.Location = New System.Drawing.Point(0, 172)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 182
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.EEDesigner
        Me.PictureBox6.Location = New System.Drawing.Point(1, 141)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 174
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = My.Resources.Resources.EagleLogo
        Me.PictureBox7.Location = New System.Drawing.Point(4, 48)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 170
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = My.Resources.Resources.DraftsManEE
        Me.PictureBox8.Location = New System.Drawing.Point(4, 11)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 168
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = My.Resources.Resources.EagleLogo
        Me.PictureBox9.Location = New System.Drawing.Point(4, 30)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 166
        Me.PictureBox9.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = My.Resources.Resources.EasyPC
        Me.PictureBox10.Location = New System.Drawing.Point(1, 73)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 164
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = My.Resources.Resources.EagleLogo
        Me.PictureBox11.Location = New System.Drawing.Point(4, 61)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox11.TabIndex = 162
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = My.Resources.Resources.GenericPCB
        Me.PictureBox12.Location = New System.Drawing.Point(203, 92)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox12.TabIndex = 160
        Me.PictureBox12.TabStop = False
        '
        'PictureBox13
        '
        Me.PictureBox13.Image = My.Resources.Resources.Berkeley
        Me.PictureBox13.Location = New System.Drawing.Point(1, 109)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox13.TabIndex = 158
        Me.PictureBox13.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = My.Resources.Resources.ECAD
        Me.PictureBox14.Location = New System.Drawing.Point(1, 90)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox14.TabIndex = 156
        Me.PictureBox14.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.Image = My.Resources.Resources.ExpressPCB
        Me.PictureBox15.Location = New System.Drawing.Point(1, 156)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox15.TabIndex = 154
        Me.PictureBox15.TabStop = False
        '
        'PictureBox16
        '
        Me.PictureBox16.Image = My.Resources.Resources.EDWinLogo
        Me.PictureBox16.Location = New System.Drawing.Point(1, 125)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox16.TabIndex = 152
        Me.PictureBox16.TabStop = False
        '
        'PictureBox17
        '
        Me.PictureBox17.Image = My.Resources.Resources.Layo1PCB
        Me.PictureBox17.Location = New System.Drawing.Point(203, 139)
        Me.PictureBox17.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox17.TabIndex = 150
        Me.PictureBox17.TabStop = False
        '
        'PictureBox18
        '
        Me.PictureBox18.Image = My.Resources.Resources.gEDA
        Me.PictureBox18.Location = New System.Drawing.Point(203, 105)
        Me.PictureBox18.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox18.TabIndex = 146
        Me.PictureBox18.TabStop = False
        '
        'PictureBox19
        '
        Me.PictureBox19.Image = My.Resources.Resources.McCAD
        Me.PictureBox19.Location = New System.Drawing.Point(203, 186)
        Me.PictureBox19.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox19.TabIndex = 138
        Me.PictureBox19.TabStop = False
        '
        'PictureBox20
        '
        Me.PictureBox20.Image = My.Resources.Resources.Intergraph
        Me.PictureBox20.Location = New System.Drawing.Point(203, 122)
        Me.PictureBox20.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(16, 14)
        Me.PictureBox20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox20.TabIndex = 136
        Me.PictureBox20.TabStop = False
        '
        'PictureBox21
        '
        Me.PictureBox21.Image = My.Resources.Resources.KiCad
        Me.PictureBox21.Location = New System.Drawing.Point(203, 156)
        Me.PictureBox21.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox21.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox21.TabIndex = 134
        Me.PictureBox21.TabStop = False
        '
        'PictureBox22
        '
        Me.PictureBox22.Image = My.Resources.Resources.McCAD
        Me.PictureBox22.Location = New System.Drawing.Point(203, 173)
        Me.PictureBox22.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox22.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox22.TabIndex = 128
        Me.PictureBox22.TabStop = False
        '
        'PictureBox23
        '
        Me.PictureBox23.Image = My.Resources.Resources.ProCAD
        Me.PictureBox23.Location = New System.Drawing.Point(209, 81)
        Me.PictureBox23.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox23.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox23.TabIndex = 215
        Me.PictureBox23.TabStop = False
        '
        'PictureBox24
        '
        Me.PictureBox24.Image = My.Resources.Resources.Osmond
        Me.PictureBox24.Location = New System.Drawing.Point(7, 141)
        Me.PictureBox24.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox24.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox24.TabIndex = 213
        Me.PictureBox24.TabStop = False
        '
        'PictureBox25
        '
        Me.PictureBox25.Image = My.Resources.Resources.JumboCAD
        Me.PictureBox25.Location = New System.Drawing.Point(8, 3)
        Me.PictureBox25.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox25.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox25.TabIndex = 211
        Me.PictureBox25.TabStop = False
        '
        'PictureBox26
        '
        Me.PictureBox26.Image = My.Resources.Resources.MM
        Me.PictureBox26.Location = New System.Drawing.Point(8, 71)
        Me.PictureBox26.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox26.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox26.TabIndex = 209
        Me.PictureBox26.TabStop = False
        '
        'PictureBox27
        '
        Me.PictureBox27.Image = My.Resources.Resources.Layo1PCB
        Me.PictureBox27.Location = New System.Drawing.Point(8, 38)
        Me.PictureBox27.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox27.Name = "PictureBox27"
        Me.PictureBox27.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox27.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox27.TabIndex = 207
        Me.PictureBox27.TabStop = False
        '
        'PictureBox28
        '
        Me.PictureBox28.Image = My.Resources.Resources.McCAD
        Me.PictureBox28.Location = New System.Drawing.Point(8, 54)
        Me.PictureBox28.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox28.Name = "PictureBox28"
        Me.PictureBox28.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox28.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox28.TabIndex = 205
        Me.PictureBox28.TabStop = False
        '
        'PictureBox29
        '
        Me.PictureBox29.Image = My.Resources.Resources.KiCad
        Me.PictureBox29.Location = New System.Drawing.Point(8, 21)
        Me.PictureBox29.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox29.Name = "PictureBox29"
        Me.PictureBox29.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox29.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox29.TabIndex = 203
        Me.PictureBox29.TabStop = False
        '
        'PictureBox30
        '
        Me.PictureBox30.Image = My.Resources.Resources.RealPCB
        Me.PictureBox30.Location = New System.Drawing.Point(210, 148)
        Me.PictureBox30.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox30.Name = "PictureBox30"
        Me.PictureBox30.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox30.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox30.TabIndex = 201
        Me.PictureBox30.TabStop = False
        '
        'PictureBox31
        '
        Me.PictureBox31.Image = My.Resources.Resources.MultiWire
        Me.PictureBox31.Location = New System.Drawing.Point(8, 106)
        Me.PictureBox31.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox31.Name = "PictureBox31"
        Me.PictureBox31.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox31.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox31.TabIndex = 199
        Me.PictureBox31.TabStop = False
        '
        'PictureBox32
        '
        Me.PictureBox32.Image = My.Resources.Resources.Mentor
        Me.PictureBox32.Location = New System.Drawing.Point(8, 89)
        Me.PictureBox32.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox32.Name = "PictureBox32"
        Me.PictureBox32.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox32.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox32.TabIndex = 197
        Me.PictureBox32.TabStop = False
        '
        'PictureBox33
        '
        Me.PictureBox33.Image = My.Resources.Resources.PCBInvestigator
        Me.PictureBox33.Location = New System.Drawing.Point(209, 49)
        Me.PictureBox33.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox33.Name = "PictureBox33"
        Me.PictureBox33.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox33.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox33.TabIndex = 195
        Me.PictureBox33.TabStop = False
        '
        'PictureBox34
        '
        Me.PictureBox34.Image = My.Resources.Resources.ProCAD
        Me.PictureBox34.Location = New System.Drawing.Point(209, 98)
        Me.PictureBox34.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox34.Name = "PictureBox34"
        Me.PictureBox34.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox34.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox34.TabIndex = 191
        Me.PictureBox34.TabStop = False
        '
        'PictureBox35
        '
        Me.PictureBox35.Image = My.Resources.Resources.PCBElegance
        Me.PictureBox35.Location = New System.Drawing.Point(209, 37)
        Me.PictureBox35.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox35.Name = "PictureBox35"
        Me.PictureBox35.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox35.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox35.TabIndex = 130
        Me.PictureBox35.TabStop = False
        '
        'PictureBox36
        '
        Me.PictureBox36.Image = My.Resources.Resources.Pulsonix
        Me.PictureBox36.Location = New System.Drawing.Point(210, 132)
        Me.PictureBox36.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox36.Name = "PictureBox36"
        Me.PictureBox36.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox36.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox36.TabIndex = 128
        Me.PictureBox36.TabStop = False
        '
        'PictureBox37
        '
        Me.PictureBox37.Image = My.Resources.Resources.CadStar
        Me.PictureBox37.Location = New System.Drawing.Point(209, 168)
        Me.PictureBox37.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox37.Name = "PictureBox37"
        Me.PictureBox37.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox37.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox37.TabIndex = 120
        Me.PictureBox37.TabStop = False
        '
        'PictureBox38
        '
        Me.PictureBox38.Image = My.Resources.Resources.Scicards
        Me.PictureBox38.Location = New System.Drawing.Point(209, 185)
        Me.PictureBox38.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox38.Name = "PictureBox38"
        Me.PictureBox38.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox38.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox38.TabIndex = 116
        Me.PictureBox38.TabStop = False
        '
        'PictureBox39
        '
        Me.PictureBox39.Image = My.Resources.Resources.OrCAD
        Me.PictureBox39.Location = New System.Drawing.Point(8, 124)
        Me.PictureBox39.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox39.Name = "PictureBox39"
        Me.PictureBox39.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox39.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox39.TabIndex = 84
        Me.PictureBox39.TabStop = False
        '
        'PictureBox40
        '
        Me.PictureBox40.Image = My.Resources.Resources.PadsLogo
        Me.PictureBox40.Location = New System.Drawing.Point(7, 175)
        Me.PictureBox40.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox40.Name = "PictureBox40"
        Me.PictureBox40.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox40.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox40.TabIndex = 6
        Me.PictureBox40.TabStop = False
        '
        'PictureBox41
        '
        Me.PictureBox41.Image = My.Resources.Resources.PCB123
        Me.PictureBox41.Location = New System.Drawing.Point(209, 3)
        Me.PictureBox41.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox41.Name = "PictureBox41"
        Me.PictureBox41.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox41.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox41.TabIndex = 42
        Me.PictureBox41.TabStop = False
        '
        'PictureBox42
        '
        Me.PictureBox42.Image = My.Resources.Resources.Pad2Pad
        Me.PictureBox42.Location = New System.Drawing.Point(7, 158)
        Me.PictureBox42.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox42.Name = "PictureBox42"
        Me.PictureBox42.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox42.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox42.TabIndex = 40
        Me.PictureBox42.TabStop = False
        '
        'PictureBox43
        '
        Me.PictureBox43.Image = My.Resources.Resources.Tango
        Me.PictureBox43.Location = New System.Drawing.Point(210, 115)
        Me.PictureBox43.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox43.Name = "PictureBox43"
        Me.PictureBox43.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox43.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox43.TabIndex = 28
        Me.PictureBox43.TabStop = False
        '
        'PictureBox44
        '
        Me.PictureBox44.Image = My.Resources.Resources.PCBArtist
        Me.PictureBox44.Location = New System.Drawing.Point(209, 20)
        Me.PictureBox44.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox44.Name = "PictureBox44"
        Me.PictureBox44.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox44.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox44.TabIndex = 36
        Me.PictureBox44.TabStop = False
        '
        'PictureBox45
        '
        Me.PictureBox45.Image = My.Resources.Resources.PCad
        Me.PictureBox45.Location = New System.Drawing.Point(6, 192)
        Me.PictureBox45.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox45.Name = "PictureBox45"
        Me.PictureBox45.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox45.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox45.TabIndex = 30
        Me.PictureBox45.TabStop = False
        '
        'PictureBox46
        '
        Me.PictureBox46.Image = My.Resources.Resources.ProCAD
        Me.PictureBox46.Location = New System.Drawing.Point(209, 81)
        Me.PictureBox46.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox46.Name = "PictureBox46"
        Me.PictureBox46.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox46.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox46.TabIndex = 215
        Me.PictureBox46.TabStop = False
        '
        'PictureBox47
        '
        Me.PictureBox47.Image = My.Resources.Resources.Osmond
        Me.PictureBox47.Location = New System.Drawing.Point(7, 141)
        Me.PictureBox47.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox47.Name = "PictureBox47"
        Me.PictureBox47.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox47.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox47.TabIndex = 213
        Me.PictureBox47.TabStop = False
        '
        'PictureBox48
        '
        Me.PictureBox48.Image = My.Resources.Resources.JumboCAD
        Me.PictureBox48.Location = New System.Drawing.Point(8, 3)
        Me.PictureBox48.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox48.Name = "PictureBox48"
        Me.PictureBox48.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox48.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox48.TabIndex = 211
        Me.PictureBox48.TabStop = False
        '
        'PictureBox49
        '
        Me.PictureBox49.Image = My.Resources.Resources.MM
        Me.PictureBox49.Location = New System.Drawing.Point(8, 71)
        Me.PictureBox49.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox49.Name = "PictureBox49"
        Me.PictureBox49.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox49.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox49.TabIndex = 209
        Me.PictureBox49.TabStop = False
        '
        'PictureBox50
        '
        Me.PictureBox50.Image = My.Resources.Resources.Layo1PCB
        Me.PictureBox50.Location = New System.Drawing.Point(8, 38)
        Me.PictureBox50.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox50.Name = "PictureBox50"
        Me.PictureBox50.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox50.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox50.TabIndex = 207
        Me.PictureBox50.TabStop = False
        '
        'PictureBox51
        '
        Me.PictureBox51.Image = My.Resources.Resources.McCAD
        Me.PictureBox51.Location = New System.Drawing.Point(8, 54)
        Me.PictureBox51.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox51.Name = "PictureBox51"
        Me.PictureBox51.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox51.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox51.TabIndex = 205
        Me.PictureBox51.TabStop = False
        '
        'PictureBox52
        '
        Me.PictureBox52.Image = My.Resources.Resources.KiCad
        Me.PictureBox52.Location = New System.Drawing.Point(8, 21)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Me.PictureBox52.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox52.Name = "PictureBox52"
        Me.PictureBox52.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox52.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox52.TabIndex = 203
        Me.PictureBox52.TabStop = False
        Me.PictureBox53.Image = My.Resources.Resources.RealPCB
        Me.PictureBox53.Location = New System.Drawing.Point(210, 148)
        Me.PictureBox53.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox53.Name = "PictureBox53"
        Me.PictureBox53.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox53.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox53.TabIndex = 201
        Me.PictureBox53.TabStop = False
        Me.PictureBox54.Image = My.Resources.Resources.MultiWire
        Me.PictureBox54.Location = New System.Drawing.Point(8, 106)
        Me.PictureBox54.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox54.Name = "PictureBox54"
        Me.PictureBox54.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox54.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox54.TabIndex = 199
        Me.PictureBox54.TabStop = False
        Me.PictureBox55.Image = My.Resources.Resources.Mentor
        Me.PictureBox55.Location = New System.Drawing.Point(8, 89)
        Me.PictureBox55.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox55.Name = "PictureBox55"
        Me.PictureBox55.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox55.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox55.TabIndex = 197
        Me.PictureBox55.TabStop = False
        Me.PictureBox56.Image = My.Resources.Resources.PCBInvestigator
        Me.PictureBox56.Location = New System.Drawing.Point(209, 49)
        Me.PictureBox56.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox56.Name = "PictureBox56"
        Me.PictureBox56.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox56.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox56.TabIndex = 195
        Me.PictureBox56.TabStop = False
        Me.PictureBox57.Image = My.Resources.Resources.ProCAD
        Me.PictureBox57.Location = New System.Drawing.Point(209, 98)
        Me.PictureBox57.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox57.Name = "PictureBox57"
        Me.PictureBox57.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox57.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox57.TabIndex = 191
        Me.PictureBox57.TabStop = False
        Me.PictureBox58.Image = My.Resources.Resources.PCBElegance
        Me.PictureBox58.Location = New System.Drawing.Point(209, 37)
        Me.PictureBox58.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox58.Name = "PictureBox58"
        Me.PictureBox58.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox58.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox58.TabIndex = 130
        Me.PictureBox58.TabStop = False
        Me.PictureBox59.Image = My.Resources.Resources.Pulsonix
        Me.PictureBox59.Location = New System.Drawing.Point(210, 132)
        Me.PictureBox59.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox59.Name = "PictureBox59"
        Me.PictureBox59.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox59.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox59.TabIndex = 128
        Me.PictureBox59.TabStop = False
        Me.PictureBox60.Image = My.Resources.Resources.CadStar
        Me.PictureBox60.Location = New System.Drawing.Point(209, 168)
        Me.PictureBox60.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox60.Name = "PictureBox60"
        Me.PictureBox60.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox60.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox60.TabIndex = 120
        Me.PictureBox60.TabStop = False
        Me.PictureBox61.Image = My.Resources.Resources.Scicards
        Me.PictureBox61.Location = New System.Drawing.Point(209, 185)
        Me.PictureBox61.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox61.Name = "PictureBox61"
        Me.PictureBox61.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox61.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox61.TabIndex = 116
        Me.PictureBox61.TabStop = False
        Me.PictureBox62.Image = My.Resources.Resources.OrCAD
        Me.PictureBox62.Location = New System.Drawing.Point(8, 124)
        Me.PictureBox62.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox62.Name = "PictureBox62"
        Me.PictureBox62.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox62.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox62.TabIndex = 84
        Me.PictureBox62.TabStop = False
        Me.PictureBox63.Image = My.Resources.Resources.PadsLogo
        Me.PictureBox63.Location = New System.Drawing.Point(7, 175)
        Me.PictureBox63.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox63.Name = "PictureBox63"
        Me.PictureBox63.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox63.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox63.TabIndex = 6
        Me.PictureBox63.TabStop = False
        Me.PictureBox64.Image = My.Resources.Resources.PCB123
        Me.PictureBox64.Location = New System.Drawing.Point(209, 3)
        Me.PictureBox64.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox64.Name = "PictureBox64"
        Me.PictureBox64.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox64.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox64.TabIndex = 42
        Me.PictureBox64.TabStop = False
        Me.PictureBox65.Image = My.Resources.Resources.Pad2Pad
        Me.PictureBox65.Location = New System.Drawing.Point(7, 158)
        Me.PictureBox65.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox65.Name = "PictureBox65"
        Me.PictureBox65.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox65.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox65.TabIndex = 40
        Me.PictureBox65.TabStop = False
        Me.PictureBox66.Image = My.Resources.Resources.Tango
        Me.PictureBox66.Location = New System.Drawing.Point(210, 115)
        Me.PictureBox66.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox66.Name = "PictureBox66"
        Me.PictureBox66.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox66.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox66.TabIndex = 28
        Me.PictureBox66.TabStop = False
        Me.PictureBox67.Image = My.Resources.Resources.PCBArtist
        Me.PictureBox67.Location = New System.Drawing.Point(209, 20)
        Me.PictureBox67.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox67.Name = "PictureBox67"
        Me.PictureBox67.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox67.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox67.TabIndex = 36
        Me.PictureBox67.TabStop = False
        Me.PictureBox68.Image = My.Resources.Resources.PCad
        Me.PictureBox68.Location = New System.Drawing.Point(6, 192)
        Me.PictureBox68.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox68.Name = "PictureBox68"
        Me.PictureBox68.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox68.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox68.TabIndex = 30
        Me.PictureBox68.TabStop = False
        '
        'InConfig
        '
        Me.InConfig.AutoScroll = True
        Me.InConfig.Controls.Add(Me.InUnknown)
        Me.InConfig.Controls.Add(Me.InVeeCAD)
        Me.InConfig.Controls.Add(Me.InXlDesigner)
        Me.InConfig.Controls.Add(Me.InProfiCAD)
        Me.InConfig.Controls.Add(Me.InWinQcad)
        Me.InConfig.Controls.Add(Me.InFreePCB)
        Me.InConfig.Controls.Add(Me.InVutrax)
        Me.InConfig.Controls.Add(Me.InScripting)
        Me.InConfig.Controls.Add(Me.InVisula)
        Me.InConfig.Controls.Add(Me.InUltiboard)
        Me.InConfig.Controls.Add(Me.InWorkview)
        Me.InConfig.Controls.Add(Me.InCSV)
        Me.InConfig.Controls.Add(Me.InXpedition)
        Me.InConfig.Controls.Add(Me.InTarget)
        Me.InConfig.Controls.Add(Me.InZenitPCB)
        Me.InConfig.Controls.Add(Me.InOsmond)
        Me.InConfig.Controls.Add(Me.InTinyCAD)
        Me.InConfig.Controls.Add(Me.InRealPCB)
        Me.InConfig.Controls.Add(Me.InTelesis)
        Me.InConfig.Controls.Add(Me.InFuturenet)
        Me.InConfig.Controls.Add(Me.InTango)
        Me.InConfig.Controls.Add(Me.InPCBInvestigator)
        Me.InConfig.Controls.Add(Me.InUltimate)
        Me.InConfig.Controls.Add(Me.InCirCADianDesigner)
        Me.InConfig.Controls.Add(Me.InVectron)
        Me.InConfig.Controls.Add(Me.InProCAD)
        Me.InConfig.Controls.Add(Me.InJumboCAD)
        Me.InConfig.Controls.Add(Me.InPCBElegance)
        Me.InConfig.Controls.Add(Me.InMM)
        Me.InConfig.Controls.Add(Me.InPulsonix)
        Me.InConfig.Controls.Add(Me.InFritzing)
        Me.InConfig.Controls.Add(Me.InRedac)
        Me.InConfig.Controls.Add(Me.InLayo1PCB)
        Me.InConfig.Controls.Add(Me.InScicards)
        Me.InConfig.Controls.Add(Me.InAltium)
        Me.InConfig.Controls.Add(Me.InPCB123)
        Me.InConfig.Controls.Add(Me.InMcCAD)
        Me.InConfig.Controls.Add(Me.InPCBArtist)
        Me.InConfig.Controls.Add(Me.InEEDesigner)
        Me.InConfig.Controls.Add(Me.InProtel)
        Me.InConfig.Controls.Add(Me.InKiCad)
        Me.InConfig.Controls.Add(Me.InPCAD)
        Me.InConfig.Controls.Add(Me.InDash)
        Me.InConfig.Controls.Add(Me.IngEDA)
        Me.InConfig.Controls.Add(Me.InMultiWire)
        Me.InConfig.Controls.Add(Me.InD2CAD)
        Me.InConfig.Controls.Add(Me.InMentor)
        Me.InConfig.Controls.Add(Me.InIntergraph)
        Me.InConfig.Controls.Add(Me.InCSiEDA5)
        Me.InConfig.Controls.Add(Me.InGenericPCB)
        Me.InConfig.Controls.Add(Me.InCR)
        Me.InConfig.Controls.Add(Me.InEDIF200)
        Me.InConfig.Controls.Add(Me.InCase)
        Me.InConfig.Controls.Add(Me.InECAD)
        Me.InConfig.Controls.Add(Me.InOrCAD)
        Me.InConfig.Controls.Add(Me.InEDWin)
        Me.InConfig.Controls.Add(Me.InBoardMaker)
        Me.InConfig.Controls.Add(Me.InPADSPCB)
        Me.InConfig.Controls.Add(Me.InExpressPCB)
        Me.InConfig.Controls.Add(Me.InPad2Pad)
        Me.InConfig.Controls.Add(Me.InDraftsmanEE)
        Me.InConfig.Controls.Add(Me.InDouglas)
        Me.InConfig.Controls.Add(Me.InBAE)
        Me.InConfig.Controls.Add(Me.InCIRCAD)
        Me.InConfig.Controls.Add(Me.InDKMagic)
        Me.InConfig.Controls.Add(Me.InDesignSpark)
        Me.InConfig.Controls.Add(Me.InCadnetix)
        Me.InConfig.Controls.Add(Me.InBSch)
        Me.InConfig.Controls.Add(Me.InEasyPC)
        Me.InConfig.Controls.Add(Me.InEagle)
        Me.InConfig.Controls.Add(Me.InAccel)
        Me.InConfig.Controls.Add(Me.InComputerVision)
        Me.InConfig.Controls.Add(Me.InAllegro)
        Me.InConfig.Controls.Add(Me.InApplicon)
        Me.InConfig.Controls.Add(Me.InAutoTRAX)
        Me.InConfig.Controls.Add(Me.InCalay)
        Me.InConfig.Controls.Add(Me.InAlgorex)
        Me.InConfig.Controls.Add(Me.InCADint)
        Me.InConfig.Controls.Add(Me.InCADStar)
        Me.InConfig.Controls.Add(Me.InCadvance)
        Me.InConfig.Controls.Add(Me.InCadlus)
        Me.InConfig.Location = New System.Drawing.Point(6, 6)
        Me.InConfig.Name = "InConfig"
        Me.InConfig.Size = New System.Drawing.Size(406, 234)
        Me.InConfig.TabIndex = 12
        '
        'InCSV
        '
        Me.InCSV.AutoSize = True
        Me.InCSV.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InCSV.Location = New System.Drawing.Point(209, 39)
        Me.InCSV.Margin = New System.Windows.Forms.Padding(0)
        Me.InCSV.Name = "InCSV"
        Me.InCSV.Size = New System.Drawing.Size(47, 17)
        Me.InCSV.TabIndex = 180
        Me.InCSV.Text = "CSV"
        Me.InCSV.UseVisualStyleBackColor = True
        '
        'InDash
        '
        Me.InDash.AutoSize = True
        Me.InDash.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InDash.Location = New System.Drawing.Point(208, 74)
        Me.InDash.Margin = New System.Windows.Forms.Padding(0)
        Me.InDash.Name = "InDash"
        Me.InDash.Size = New System.Drawing.Size(51, 17)
        Me.InDash.TabIndex = 179
        Me.InDash.Text = "Dash"
        Me.InDash.UseVisualStyleBackColor = True
        '
        'InD2CAD
        '
        Me.InD2CAD.AutoSize = True
        Me.InD2CAD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InD2CAD.Location = New System.Drawing.Point(209, 57)
        Me.InD2CAD.Margin = New System.Windows.Forms.Padding(0)
        Me.InD2CAD.Name = "InD2CAD"
        Me.InD2CAD.Size = New System.Drawing.Size(65, 17)
        Me.InD2CAD.TabIndex = 178
        Me.InD2CAD.Text = "D2 CAD"
        Me.InD2CAD.UseVisualStyleBackColor = True
        '
        'InCSiEDA5
        '
        Me.InCSiEDA5.AutoSize = True
        Me.InCSiEDA5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InCSiEDA5.Location = New System.Drawing.Point(209, 23)
        Me.InCSiEDA5.Margin = New System.Windows.Forms.Padding(0)
        Me.InCSiEDA5.Name = "InCSiEDA5"
        Me.InCSiEDA5.Size = New System.Drawing.Size(70, 17)
        Me.InCSiEDA5.TabIndex = 177
        Me.InCSiEDA5.Text = "CSiEDA5"
        Me.InCSiEDA5.UseVisualStyleBackColor = True
        '
        'InCR
        '
        Me.InCR.AutoSize = True
        Me.InCR.Location = New System.Drawing.Point(207, 4)
        Me.InCR.Margin = New System.Windows.Forms.Padding(0)
        Me.InCR.Name = "InCR"
        Me.InCR.Size = New System.Drawing.Size(124, 17)
        Me.InCR.TabIndex = 176
        Me.InCR.Text = "CR- 2/3/5/8 (000) **"
        Me.InCR.UseVisualStyleBackColor = True
        '
        'InDraftsmanEE
        '
        Me.InDraftsmanEE.AutoSize = True
        Me.InDraftsmanEE.Location = New System.Drawing.Point(207, 154)
        Me.InDraftsmanEE.Margin = New System.Windows.Forms.Padding(0)
        Me.InDraftsmanEE.Name = "InDraftsmanEE"
        Me.InDraftsmanEE.Size = New System.Drawing.Size(95, 17)
        Me.InDraftsmanEE.TabIndex = 175
        Me.InDraftsmanEE.Text = "DraftsmanEE *"
        Me.InDraftsmanEE.UseVisualStyleBackColor = True
        '
        'InDouglas
        '
        Me.InDouglas.AutoSize = True
        Me.InDouglas.Location = New System.Drawing.Point(207, 137)
        Me.InDouglas.Margin = New System.Windows.Forms.Padding(0)
        Me.InDouglas.Name = "InDouglas"
        Me.InDouglas.Size = New System.Drawing.Size(125, 17)
        Me.InDouglas.TabIndex = 174
        Me.InDouglas.Text = "Douglas Professional"
        Me.InDouglas.UseVisualStyleBackColor = True
        '
        'InDKMagic
        '
        Me.InDKMagic.AutoSize = True
        Me.InDKMagic.Location = New System.Drawing.Point(207, 120)
        Me.InDKMagic.Margin = New System.Windows.Forms.Padding(0)
        Me.InDKMagic.Name = "InDKMagic"
        Me.InDKMagic.Size = New System.Drawing.Size(80, 17)
        Me.InDKMagic.TabIndex = 173
        Me.InDKMagic.Text = "DK-Magic *"
        Me.InDKMagic.UseVisualStyleBackColor = True
        '
        'InDesignSpark
        '
        Me.InDesignSpark.AutoSize = True
        Me.InDesignSpark.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InDesignSpark.Location = New System.Drawing.Point(207, 99)
        Me.InDesignSpark.Margin = New System.Windows.Forms.Padding(0)
        Me.InDesignSpark.Name = "InDesignSpark"
        Me.InDesignSpark.Size = New System.Drawing.Size(90, 17)
        Me.InDesignSpark.TabIndex = 172
        Me.InDesignSpark.Text = "Design Spark"
        Me.InDesignSpark.UseVisualStyleBackColor = True
        '
        'InEasyPC
        '
        Me.InEasyPC.AutoSize = True
        Me.InEasyPC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InEasyPC.Location = New System.Drawing.Point(207, 188)
        Me.InEasyPC.Margin = New System.Windows.Forms.Padding(0)
        Me.InEasyPC.Name = "InEasyPC"
        Me.InEasyPC.Size = New System.Drawing.Size(63, 17)
        Me.InEasyPC.TabIndex = 171
        Me.InEasyPC.Text = "EasyPC"
        Me.InEasyPC.UseVisualStyleBackColor = True
        '
        'InEagle
        '
        Me.InEagle.AutoSize = True
        Me.InEagle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InEagle.Location = New System.Drawing.Point(207, 171)
        Me.InEagle.Margin = New System.Windows.Forms.Padding(0)
        Me.InEagle.Name = "InEagle"
        Me.InEagle.Size = New System.Drawing.Size(64, 17)
        Me.InEagle.TabIndex = 170
        Me.InEagle.Text = "Eagle **"
        Me.InEagle.UseVisualStyleBackColor = True
        '
        'OutConfig
        '
        Me.OutConfig.AutoScroll = True
        Me.OutConfig.Controls.Add(Me.OutUnknown)
        Me.OutConfig.Controls.Add(Me.OutXLDesigner)
        Me.OutConfig.Controls.Add(Me.OutVeeCADCompPins)
        Me.OutConfig.Controls.Add(Me.OutWinQcad)
        Me.OutConfig.Controls.Add(Me.OutWorkview)
        Me.OutConfig.Controls.Add(Me.OutPCADWRL)
        Me.OutConfig.Controls.Add(Me.OutXpedition)
        Me.OutConfig.Controls.Add(Me.OutVeeCADNodes)
        Me.OutConfig.Controls.Add(Me.OutZenitPCB)
        Me.OutConfig.Controls.Add(Me.OutOsmond)
        Me.OutConfig.Controls.Add(Me.OutVectron)
        Me.OutConfig.Controls.Add(Me.OutUltiboard14)
        Me.OutConfig.Controls.Add(Me.OutScripting)
        Me.OutConfig.Controls.Add(Me.OutVutraxPinList)
        Me.OutConfig.Controls.Add(Me.OutUltiboard10)
        Me.OutConfig.Controls.Add(Me.OutVutraxRatsNest)
        Me.OutConfig.Controls.Add(Me.OutPCADNLT)
        Me.OutConfig.Controls.Add(Me.OutVisula)
        Me.OutConfig.Controls.Add(Me.OutUltiboard5)
        Me.OutConfig.Controls.Add(Me.OutRealPCB)
        Me.OutConfig.Controls.Add(Me.OutJumboCAD)
        Me.OutConfig.Controls.Add(Me.OutRedacRecal)
        Me.OutConfig.Controls.Add(Me.OutUltimate)
        Me.OutConfig.Controls.Add(Me.OutPADSPCB)
        Me.OutConfig.Controls.Add(Me.OutPulsonix)
        Me.OutConfig.Controls.Add(Me.OutProfiCAD)
        Me.OutConfig.Controls.Add(Me.OutRedacHEA)
        Me.OutConfig.Controls.Add(Me.OutFreePCB)
        Me.OutConfig.Controls.Add(Me.OutProtelLong)
        Me.OutConfig.Controls.Add(Me.OutTarget)
        Me.OutConfig.Controls.Add(Me.OutTinyCADxml)
        Me.OutConfig.Controls.Add(Me.OutProtelShort)
        Me.OutConfig.Controls.Add(Me.OutTinyCAD)
        Me.OutConfig.Controls.Add(Me.OutPCADALT)
        Me.OutConfig.Controls.Add(Me.OutScicardsSpaced)
        Me.OutConfig.Controls.Add(Me.OutFuturenetPinNumber)
        Me.OutConfig.Controls.Add(Me.OutScicardsStandard)
        Me.OutConfig.Controls.Add(Me.OutPCBInvestigatorIPC)
        Me.OutConfig.Controls.Add(Me.OutTelesis)
        Me.OutConfig.Controls.Add(Me.OutTangoPeriod)
        Me.OutConfig.Controls.Add(Me.OutPCADASCII)
        Me.OutConfig.Controls.Add(Me.OutTangoHyphen)
        Me.OutConfig.Controls.Add(Me.OutPCBInvestigatorCSV)
        Me.OutConfig.Controls.Add(Me.OutTangoComma)
        Me.OutConfig.Controls.Add(Me.OutDash)
        Me.OutConfig.Controls.Add(Me.OutPCBElegance)
        Me.OutConfig.Controls.Add(Me.OutOrCADPCBII)
        Me.OutConfig.Controls.Add(Me.OutPCB123)
        Me.OutConfig.Controls.Add(Me.OutOrCADWirelist)
        Me.OutConfig.Controls.Add(Me.OutPCBArtist)
        Me.OutConfig.Controls.Add(Me.OutOrCADiscf)
        Me.OutConfig.Controls.Add(Me.OutProCADWirelist)
        Me.OutConfig.Controls.Add(Me.OutPADSPCB2000)
        Me.OutConfig.Controls.Add(Me.OutProCADGeneric)
        Me.OutConfig.Controls.Add(Me.OutFuturenetPinName)
        Me.OutConfig.Controls.Add(Me.OutProCADRatsnest)
        Me.OutConfig.Controls.Add(Me.OutPADSPCBExtended)
        Me.OutConfig.Controls.Add(Me.OutMentorHyphen)
        Me.OutConfig.Controls.Add(Me.OutPad2Pad)
        Me.OutConfig.Controls.Add(Me.OutMentorPeriod)
        Me.OutConfig.Controls.Add(Me.OutPADSPCB45)
        Me.OutConfig.Controls.Add(Me.OutCSV)
        Me.OutConfig.Controls.Add(Me.OutPADSPCB23)
        Me.OutConfig.Controls.Add(Me.OutMMColmoNEO)
        Me.OutConfig.Controls.Add(Me.OutPADSPCBBasic)
        Me.OutConfig.Controls.Add(Me.OutFuturenetNetNumber)
        Me.OutConfig.Controls.Add(Me.OutMMColmo)
        Me.OutConfig.Controls.Add(Me.OutDouglas)
        Me.OutConfig.Controls.Add(Me.OutMM2)
        Me.OutConfig.Controls.Add(Me.OutFuturenetNetName)
        Me.OutConfig.Controls.Add(Me.OutMultiWire)
        Me.OutConfig.Controls.Add(Me.OutAltium)
        Me.OutConfig.Controls.Add(Me.OutOrCADCapture)
        Me.OutConfig.Controls.Add(Me.OutFritzingSch)
        Me.OutConfig.Controls.Add(Me.OutOrCADNetlist)
        Me.OutConfig.Controls.Add(Me.OutGenericPCB)
        Me.OutConfig.Controls.Add(Me.OutOrCADMAX)
        Me.OutConfig.Controls.Add(Me.OutDKMagic)
        Me.OutConfig.Controls.Add(Me.OutLayo1PCB)
        Me.OutConfig.Controls.Add(Me.OutCalayName)
        Me.OutConfig.Controls.Add(Me.OutgEDA)
        Me.OutConfig.Controls.Add(Me.OutD2CAD)
        Me.OutConfig.Controls.Add(Me.OutMcCADNumber)
        Me.OutConfig.Controls.Add(Me.OutFritzingBoard)
        Me.OutConfig.Controls.Add(Me.OutIntergraph)
        Me.OutConfig.Controls.Add(Me.OutDesignSpark)
        Me.OutConfig.Controls.Add(Me.OutKiCad)
        Me.OutConfig.Controls.Add(Me.OutEEDesigner)
        Me.OutConfig.Controls.Add(Me.OutMcCADName)
        Me.OutConfig.Controls.Add(Me.OutCR5000CCF)
        Me.OutConfig.Controls.Add(Me.OutEagleNet)
        Me.OutConfig.Controls.Add(Me.OutCSiEDA5)
        Me.OutConfig.Controls.Add(Me.OutDraftsmanEE)
        Me.OutConfig.Controls.Add(Me.OutEagleWrl)
        Me.OutConfig.Controls.Add(Me.OutAccel)
        Me.OutConfig.Controls.Add(Me.OutEasyPC)
        Me.OutConfig.Controls.Add(Me.OutCR5000BD)
        Me.OutConfig.Controls.Add(Me.OutEagleScript)
        Me.OutConfig.Controls.Add(Me.OutCR8000CCF)
        Me.OutConfig.Controls.Add(Me.OutCadvance)
        Me.OutConfig.Controls.Add(Me.OutEDIF200)
        Me.OutConfig.Controls.Add(Me.OutCR5000ECF)
        Me.OutConfig.Controls.Add(Me.OutECAD)
        Me.OutConfig.Controls.Add(Me.OutCirCADianDesigner)
        Me.OutConfig.Controls.Add(Me.OutExpressPCB)
        Me.OutConfig.Controls.Add(Me.OutBoardMaker)
        Me.OutConfig.Controls.Add(Me.OutEDWin)
        Me.OutConfig.Controls.Add(Me.OutCR8000NDF)
        Me.OutConfig.Controls.Add(Me.OutCalayName_)
        Me.OutConfig.Controls.Add(Me.OutAllegroShort)
        Me.OutConfig.Controls.Add(Me.OutCase)
        Me.OutConfig.Controls.Add(Me.OutAutoTRAX)
        Me.OutConfig.Controls.Add(Me.OutCalay90)
        Me.OutConfig.Controls.Add(Me.OutBAE)
        Me.OutConfig.Controls.Add(Me.OutCalayNumber)
        Me.OutConfig.Controls.Add(Me.OutAutoTRAXEDA)
        Me.OutConfig.Controls.Add(Me.OutCIRCADLay)
        Me.OutConfig.Controls.Add(Me.OutBSch)
        Me.OutConfig.Controls.Add(Me.OutCIRCADSch)
        Me.OutConfig.Controls.Add(Me.OutAutoTRAXDEX)
        Me.OutConfig.Controls.Add(Me.OutCR2000)
        Me.OutConfig.Controls.Add(Me.OutAllegroLong)
        Me.OutConfig.Controls.Add(Me.OutComputerVision)
        Me.OutConfig.Controls.Add(Me.OutAutoTRAXColon)
        Me.OutConfig.Controls.Add(Me.OutCR3000)
        Me.OutConfig.Controls.Add(Me.OutAlgorex)
        Me.OutConfig.Controls.Add(Me.OutCadnetixNODES)
        Me.OutConfig.Controls.Add(Me.OutAppliconBRAVO)
        Me.OutConfig.Controls.Add(Me.OutAppliconLEAP)
        Me.OutConfig.Controls.Add(Me.OutCADintPart)
        Me.OutConfig.Controls.Add(Me.OutCADintPkg)
        Me.OutConfig.Controls.Add(Me.OutCADStarHEAQ)
        Me.OutConfig.Controls.Add(Me.OutCadlus)
        Me.OutConfig.Controls.Add(Me.OutCADStarHEA)
        Me.OutConfig.Controls.Add(Me.OutCADStarCSP)
        Me.OutConfig.Controls.Add(Me.OutCadnetix)
        Me.OutConfig.Location = New System.Drawing.Point(6, 6)
        Me.OutConfig.Name = "OutConfig"
        Me.OutConfig.Size = New System.Drawing.Size(406, 234)
        Me.OutConfig.TabIndex = 12
        '
        'Config
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 343)
        Me.Controls.Add(Me.T)
        Me.Controls.Add(Me.TB2)
        Me.Controls.Add(Me.TB1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.UnselectAll)
        Me.Controls.Add(Me.SelectAll)
        Me.Controls.Add(Me.SST)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Config"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Input / Output Format Lists"
        Me.SST.ResumeLayout(False)
        Me.InputFormat.ResumeLayout(False)
        Me.OutputFormat.ResumeLayout(False)
        Me.Defaults.ResumeLayout(False)
        CType(Me.DefaultList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox70, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox72, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox73, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox75, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox76, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox77, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox78, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox79, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox80, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox82, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox83, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox84, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox85, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox86, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox87, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox88, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox91, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox92, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox93, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox94, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox95, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox96, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox97, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox98, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox99, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox101, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox102, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox103, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox104, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox105, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox106, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox107, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox108, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox109, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox110, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox111, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox112, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox113, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox114, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox115, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox116, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox117, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox118, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox119, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox120, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox121, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox122, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox123, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox58, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox59, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox62, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox66, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox68, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InConfig.ResumeLayout(False)
        Me.InConfig.PerformLayout()
        Me.OutConfig.ResumeLayout(False)
        Me.OutConfig.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SST As System.Windows.Forms.TabControl
    Friend WithEvents InputFormat As System.Windows.Forms.TabPage
    Friend WithEvents OutputFormat As System.Windows.Forms.TabPage
    Friend WithEvents InPADSPCB As System.Windows.Forms.CheckBox
    Friend WithEvents InCADint As System.Windows.Forms.CheckBox
    Friend WithEvents InAllegro As System.Windows.Forms.CheckBox
    Friend WithEvents InCadvance As System.Windows.Forms.CheckBox
    Friend WithEvents InProtel As System.Windows.Forms.CheckBox
    Friend WithEvents InPCAD As System.Windows.Forms.CheckBox
    Friend WithEvents OutAllegroShort As System.Windows.Forms.CheckBox
    Friend WithEvents OutCADintPart As System.Windows.Forms.CheckBox
    Public WithEvents InPCBArtist As System.Windows.Forms.CheckBox
    Friend WithEvents InPad2Pad As System.Windows.Forms.CheckBox
    Friend WithEvents OutCADintPkg As System.Windows.Forms.CheckBox
    Public WithEvents InPCB123 As System.Windows.Forms.CheckBox
    Friend WithEvents InCadlus As System.Windows.Forms.CheckBox
    Friend WithEvents OutCadlus As System.Windows.Forms.CheckBox
    Friend WithEvents InCADStar As System.Windows.Forms.CheckBox
    Friend WithEvents OutCADStarHEA As System.Windows.Forms.CheckBox
    Friend WithEvents InCalay As System.Windows.Forms.CheckBox
    Friend WithEvents InComputerVision As System.Windows.Forms.CheckBox
    Friend WithEvents SelectAll As System.Windows.Forms.Button
    Friend WithEvents UnselectAll As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OutD2CAD As System.Windows.Forms.CheckBox
    Friend WithEvents OutDesignSpark As System.Windows.Forms.CheckBox
    Friend WithEvents OutDKMagic As System.Windows.Forms.CheckBox
    Friend WithEvents InOrCAD As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox70 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox71 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox72 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox73 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox74 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox75 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox76 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox77 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox78 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox79 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox80 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox81 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox82 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox83 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox84 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox85 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox86 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox87 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox88 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox89 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox90 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox91 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox92 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox93 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox25 As System.Windows.Forms.CheckBox

    Friend WithEvents PictureBox94 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox95 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox26 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox96 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox97 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox27 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox28 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox98 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox99 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox29 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox30 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox100 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox31 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox101 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox102 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox32 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox33 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox103 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox34 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox35 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox104 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox105 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox36 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox37 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox106 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox38 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox107 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox39 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox108 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox109 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox40 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox41 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox110 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox42 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox111 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox43 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox112 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox113 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox44 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox114 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox115 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox45 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox46 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox116 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox117 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox47 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox48 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox118 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox49 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox119 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox120 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox50 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox51 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox121 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox52 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox53 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox122 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox123 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox54 As System.Windows.Forms.CheckBox
    Friend WithEvents InScicards As System.Windows.Forms.CheckBox
    Friend WithEvents InAutoTRAX As System.Windows.Forms.CheckBox
    Friend WithEvents OutAutoTRAX As System.Windows.Forms.CheckBox
    Friend WithEvents InEDIF200 As System.Windows.Forms.CheckBox
    Friend WithEvents InECAD As System.Windows.Forms.CheckBox
    Friend WithEvents InEDWin As System.Windows.Forms.CheckBox
    Friend WithEvents InExpressPCB As System.Windows.Forms.CheckBox
    Friend WithEvents InAccel As System.Windows.Forms.CheckBox
    Friend WithEvents OutAccel As System.Windows.Forms.CheckBox
    Friend WithEvents OutCSiEDA5 As System.Windows.Forms.CheckBox
    Friend WithEvents OutCADStarCSP As System.Windows.Forms.CheckBox
    Friend WithEvents InCadnetix As System.Windows.Forms.CheckBox
    Friend WithEvents OutCadnetix As System.Windows.Forms.CheckBox
    Friend WithEvents OutCR8000NDF As System.Windows.Forms.CheckBox
    Friend WithEvents OutDouglas As System.Windows.Forms.CheckBox
    Friend WithEvents InGenericPCB As System.Windows.Forms.CheckBox
    Friend WithEvents OutMcCADName As System.Windows.Forms.CheckBox
    Friend WithEvents InIntergraph As System.Windows.Forms.CheckBox
    Friend WithEvents InRedac As System.Windows.Forms.CheckBox
    Friend WithEvents OutAutoTRAXDEX As System.Windows.Forms.CheckBox
    Friend WithEvents OutAutoTRAXEDA As System.Windows.Forms.CheckBox
    Friend WithEvents OutCR8000CCF As System.Windows.Forms.CheckBox

	Friend WithEvents OutCR5000ECF As System.Windows.Forms.CheckBox
    Friend WithEvents OutIntergraph As System.Windows.Forms.CheckBox
	Friend WithEvents OutKiCad As System.Windows.Forms.CheckBox
    Friend WithEvents OutCADStarHEAQ As System.Windows.Forms.CheckBox
	Friend WithEvents OutCR5000CCF As System.Windows.Forms.CheckBox
	Friend WithEvents OutCR5000BD As System.Windows.Forms.CheckBox
	Friend WithEvents OutMcCADNumber As System.Windows.Forms.CheckBox
    Friend WithEvents IngEDA As System.Windows.Forms.CheckBox
    Friend WithEvents OutgEDA As System.Windows.Forms.CheckBox
	Friend WithEvents OutAllegroLong As System.Windows.Forms.CheckBox
	Friend WithEvents InCIRCAD As System.Windows.Forms.CheckBox
	Friend WithEvents OutLayo1PCB As System.Windows.Forms.CheckBox
    Friend WithEvents InPulsonix As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents OutAutoTRAXColon As System.Windows.Forms.CheckBox
    Friend WithEvents OutDash As System.Windows.Forms.CheckBox
    Public WithEvents InPCBElegance As System.Windows.Forms.CheckBox
    Friend WithEvents OutCadnetixNODES As System.Windows.Forms.CheckBox
    Friend WithEvents OutCR3000 As System.Windows.Forms.CheckBox
    Friend WithEvents OutGenericPCB As System.Windows.Forms.CheckBox
    Friend WithEvents OutEDIF200 As System.Windows.Forms.CheckBox
    Friend WithEvents OutECAD As System.Windows.Forms.CheckBox
    Friend WithEvents OutExpressPCB As System.Windows.Forms.CheckBox
    Friend WithEvents OutEDWin As System.Windows.Forms.CheckBox
    Friend WithEvents OutCIRCADSch As System.Windows.Forms.CheckBox
    Friend WithEvents OutCR2000 As System.Windows.Forms.CheckBox
    Friend WithEvents OutComputerVision As System.Windows.Forms.CheckBox
    Friend WithEvents InAlgorex As System.Windows.Forms.CheckBox
    Friend WithEvents OutAlgorex As System.Windows.Forms.CheckBox
    Friend WithEvents OutCalay90 As System.Windows.Forms.CheckBox
    Friend WithEvents OutCalayNumber As System.Windows.Forms.CheckBox
    Friend WithEvents OutCIRCADLay As System.Windows.Forms.CheckBox
    Friend WithEvents OutEasyPC As System.Windows.Forms.CheckBox
    Friend WithEvents OutEagleScript As System.Windows.Forms.CheckBox
    Friend WithEvents InApplicon As System.Windows.Forms.CheckBox
    Friend WithEvents OutAppliconBRAVO As System.Windows.Forms.CheckBox
    Friend WithEvents OutAppliconLEAP As System.Windows.Forms.CheckBox
    Friend WithEvents OutEagleNet As System.Windows.Forms.CheckBox
    Friend WithEvents OutDraftsmanEE As System.Windows.Forms.CheckBox
    Friend WithEvents OutEagleWrl As System.Windows.Forms.CheckBox
    Friend WithEvents InCase As System.Windows.Forms.CheckBox
    Friend WithEvents OutCase As System.Windows.Forms.CheckBox
    Friend WithEvents InXlDesigner As System.Windows.Forms.CheckBox
    Friend WithEvents InWinQcad As System.Windows.Forms.CheckBox
    Friend WithEvents InVutrax As System.Windows.Forms.CheckBox
    Friend WithEvents InVisula As System.Windows.Forms.CheckBox
    Friend WithEvents InWorkview As System.Windows.Forms.CheckBox
    Friend WithEvents InXpedition As System.Windows.Forms.CheckBox
    Friend WithEvents InZenitPCB As System.Windows.Forms.CheckBox
    Friend WithEvents InEEDesigner As System.Windows.Forms.CheckBox
    Friend WithEvents OutEEDesigner As System.Windows.Forms.CheckBox
    Friend WithEvents OutCalayName_ As System.Windows.Forms.CheckBox
    Friend WithEvents InFritzing As System.Windows.Forms.CheckBox
    Friend WithEvents OutFritzingBoard As System.Windows.Forms.CheckBox
    Friend WithEvents OutFritzingSch As System.Windows.Forms.CheckBox
    Public WithEvents InProCAD As System.Windows.Forms.CheckBox
    Friend WithEvents InFuturenet As CheckBox
    Friend WithEvents OutFuturenetNetName As CheckBox
    Friend WithEvents OutFuturenetNetNumber As CheckBox
    Friend WithEvents OutFuturenetPinNumber As CheckBox
    Friend WithEvents OutFuturenetPinName As CheckBox
    Friend WithEvents CheckBox55 As CheckBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents CheckBox56 As CheckBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents CheckBox57 As CheckBox
    Friend WithEvents CheckBox58 As CheckBox
    Friend WithEvents CheckBox59 As CheckBox
    Friend WithEvents CheckBox60 As CheckBox
    Friend WithEvents CheckBox61 As CheckBox
    Friend WithEvents CheckBox62 As CheckBox
    Friend WithEvents CheckBox63 As CheckBox
    Friend WithEvents CheckBox64 As CheckBox
    Friend WithEvents CheckBox65 As CheckBox
    Friend WithEvents CheckBox66 As CheckBox
    Friend WithEvents CheckBox67 As CheckBox
    Friend WithEvents CheckBox68 As CheckBox
    Friend WithEvents CheckBox69 As CheckBox
    Friend WithEvents CheckBox70 As CheckBox
    Friend WithEvents CheckBox71 As CheckBox

    Friend WithEvents CheckBox72 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox73 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox74 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox75 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox21 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox22 As System.Windows.Forms.PictureBox
    Public WithEvents OutProCADWirelist As System.Windows.Forms.CheckBox
    Public WithEvents OutProCADGeneric As System.Windows.Forms.CheckBox
    Public WithEvents OutProCADRatsnest As System.Windows.Forms.CheckBox
    Friend WithEvents OutRedacRecal As System.Windows.Forms.CheckBox
    Friend WithEvents OutPulsonix As System.Windows.Forms.CheckBox
    Friend WithEvents OutRedacHEA As System.Windows.Forms.CheckBox
    Friend WithEvents OutProtelLong As System.Windows.Forms.CheckBox
    Friend WithEvents OutProtelShort As System.Windows.Forms.CheckBox
    Friend WithEvents OutScicardsSpaced As System.Windows.Forms.CheckBox
    Friend WithEvents OutScicardsStandard As System.Windows.Forms.CheckBox
    Friend WithEvents OutTangoPeriod As System.Windows.Forms.CheckBox
    Friend WithEvents OutTangoHyphen As System.Windows.Forms.CheckBox
    Friend WithEvents OutTangoComma As System.Windows.Forms.CheckBox
    Friend WithEvents OutVectron As System.Windows.Forms.CheckBox
    Friend WithEvents OutXLDesigner As System.Windows.Forms.CheckBox
    Friend WithEvents OutWinQcad As System.Windows.Forms.CheckBox
    Friend WithEvents OutVutraxPinList As System.Windows.Forms.CheckBox
    Friend WithEvents OutVutraxRatsNest As System.Windows.Forms.CheckBox
    Friend WithEvents OutTarget As System.Windows.Forms.CheckBox
    Friend WithEvents OutTinyCADxml As System.Windows.Forms.CheckBox
    Friend WithEvents OutTinyCAD As System.Windows.Forms.CheckBox
    Friend WithEvents OutVisula As System.Windows.Forms.CheckBox
    Friend WithEvents OutWorkview As System.Windows.Forms.CheckBox
    Friend WithEvents OutXpedition As System.Windows.Forms.CheckBox
    Friend WithEvents OutZenitPCB As System.Windows.Forms.CheckBox
    Friend WithEvents OutTelesis As System.Windows.Forms.CheckBox
    Friend WithEvents OutOrCADiscf As System.Windows.Forms.CheckBox
    Friend WithEvents OutMentorHyphen As System.Windows.Forms.CheckBox
    Friend WithEvents OutMentorPeriod As System.Windows.Forms.CheckBox
    Friend WithEvents OutMMColmoNEO As System.Windows.Forms.CheckBox
    Friend WithEvents OutMMColmo As System.Windows.Forms.CheckBox
    Friend WithEvents OutMM2 As System.Windows.Forms.CheckBox
    Friend WithEvents OutMultiWire As System.Windows.Forms.CheckBox
    Friend WithEvents OutOrCADCapture As System.Windows.Forms.CheckBox
    Friend WithEvents OutOrCADNetlist As System.Windows.Forms.CheckBox
    Friend WithEvents OutOrCADMAX As System.Windows.Forms.CheckBox
    Friend WithEvents OutOrCADPCBII As System.Windows.Forms.CheckBox
    Friend WithEvents OutOrCADWirelist As System.Windows.Forms.CheckBox
    Friend WithEvents OutPADSPCB2000 As System.Windows.Forms.CheckBox
    Friend WithEvents OutPADSPCBExtended As System.Windows.Forms.CheckBox
    Friend WithEvents OutPad2Pad As System.Windows.Forms.CheckBox
    Friend WithEvents OutPADSPCB45 As System.Windows.Forms.CheckBox
    Friend WithEvents OutPADSPCB23 As System.Windows.Forms.CheckBox
    Friend WithEvents OutPADSPCBBasic As System.Windows.Forms.CheckBox
    Friend WithEvents OutPCBElegance As System.Windows.Forms.CheckBox
    Friend WithEvents OutPCB123 As System.Windows.Forms.CheckBox
    Friend WithEvents OutPCBArtist As System.Windows.Forms.CheckBox
    Friend WithEvents OutUltimate As System.Windows.Forms.CheckBox
    Public WithEvents InPCBInvestigator As System.Windows.Forms.CheckBox
    Friend WithEvents OutPCADALT As System.Windows.Forms.CheckBox
    Friend WithEvents OutPCADASCII As System.Windows.Forms.CheckBox
    Public WithEvents OutPCBInvestigatorIPC As System.Windows.Forms.CheckBox
    Public WithEvents OutPCBInvestigatorCSV As System.Windows.Forms.CheckBox
    Friend WithEvents InVeeCAD As System.Windows.Forms.CheckBox
    Friend WithEvents OutVeeCADCompPins As System.Windows.Forms.CheckBox
    Friend WithEvents OutVeeCADNodes As System.Windows.Forms.CheckBox

    Friend WithEvents InBSch As System.Windows.Forms.CheckBox
    Friend WithEvents OutBSch As System.Windows.Forms.CheckBox
    Friend WithEvents InMultiWire As System.Windows.Forms.CheckBox
    Friend WithEvents InMentor As System.Windows.Forms.CheckBox
    Friend WithEvents OutJumboCAD As System.Windows.Forms.CheckBox
    Friend WithEvents InBAE As System.Windows.Forms.CheckBox
    Friend WithEvents OutBAE As System.Windows.Forms.CheckBox
    Friend WithEvents InBoardMaker As System.Windows.Forms.CheckBox
    Friend WithEvents OutBoardMaker As System.Windows.Forms.CheckBox
    Friend WithEvents InRealPCB As System.Windows.Forms.CheckBox
    Friend WithEvents OutRealPCB As System.Windows.Forms.CheckBox
    Friend WithEvents InFreePCB As System.Windows.Forms.CheckBox
    Friend WithEvents OutFreePCB As System.Windows.Forms.CheckBox
    Friend WithEvents InUltimate As System.Windows.Forms.CheckBox
    Friend WithEvents InVectron As System.Windows.Forms.CheckBox
    Friend WithEvents OutUltiboard5 As System.Windows.Forms.CheckBox
    Friend WithEvents OutUltiboard10 As System.Windows.Forms.CheckBox
    Friend WithEvents OutUltiboard14 As System.Windows.Forms.CheckBox
    Friend WithEvents Defaults As System.Windows.Forms.TabPage
    Friend WithEvents DefaultList As System.Windows.Forms.DataGridView
    Friend WithEvents TB1 As System.Windows.Forms.TextBox
    Friend WithEvents TB2 As System.Windows.Forms.TextBox
    Friend WithEvents T As System.Windows.Forms.TextBox
    Friend WithEvents Format As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Part As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pakcage As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Library As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Value As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Direction As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Device As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OutPADSPCB As System.Windows.Forms.CheckBox
    Friend WithEvents InCirCADianDesigner As System.Windows.Forms.CheckBox
    Friend WithEvents OutCirCADianDesigner As System.Windows.Forms.CheckBox
    Friend WithEvents InJumboCAD As System.Windows.Forms.CheckBox
    Friend WithEvents InMM As System.Windows.Forms.CheckBox
    Friend WithEvents InLayo1PCB As System.Windows.Forms.CheckBox
    Friend WithEvents InMcCAD As System.Windows.Forms.CheckBox
    Friend WithEvents InKiCad As System.Windows.Forms.CheckBox
    Friend WithEvents InUltiboard As System.Windows.Forms.CheckBox
    Friend WithEvents InTarget As System.Windows.Forms.CheckBox
    Friend WithEvents InTinyCAD As System.Windows.Forms.CheckBox
    Friend WithEvents InTelesis As System.Windows.Forms.CheckBox
    Friend WithEvents InTango As System.Windows.Forms.CheckBox
    Friend WithEvents InAltium As System.Windows.Forms.CheckBox
    Friend WithEvents OutAltium As System.Windows.Forms.CheckBox
    Friend WithEvents OutCalayName As System.Windows.Forms.CheckBox
    Friend WithEvents OutCadvance As System.Windows.Forms.CheckBox
    Friend WithEvents OutCSV As System.Windows.Forms.CheckBox
    Friend WithEvents OutScripting As System.Windows.Forms.CheckBox
    Friend WithEvents InScripting As System.Windows.Forms.CheckBox
    Friend WithEvents InOsmond As System.Windows.Forms.CheckBox
    Friend WithEvents OutOsmond As System.Windows.Forms.CheckBox
    Public WithEvents InProfiCAD As CheckBox
    Public WithEvents OutProfiCAD As CheckBox
    Public WithEvents CheckBox76 As CheckBox
    Friend WithEvents PictureBox23 As PictureBox
    Friend WithEvents CheckBox77 As CheckBox
    Friend WithEvents PictureBox24 As PictureBox
    Friend WithEvents CheckBox78 As CheckBox
    Friend WithEvents CheckBox79 As CheckBox
    Friend WithEvents CheckBox80 As CheckBox
    Friend WithEvents CheckBox81 As CheckBox
    Friend WithEvents CheckBox82 As CheckBox
    Friend WithEvents CheckBox83 As CheckBox
    Friend WithEvents CheckBox84 As CheckBox
    Friend WithEvents CheckBox85 As CheckBox
    Public WithEvents CheckBox86 As CheckBox
    Public WithEvents CheckBox87 As CheckBox
    Public WithEvents CheckBox88 As CheckBox
    Friend WithEvents CheckBox89 As CheckBox
    Friend WithEvents CheckBox90 As CheckBox
    Friend WithEvents CheckBox91 As CheckBox
    Friend WithEvents CheckBox92 As CheckBox
    Public WithEvents CheckBox93 As CheckBox
    Friend WithEvents CheckBox94 As CheckBox
    Friend WithEvents CheckBox95 As CheckBox
    Public WithEvents CheckBox96 As CheckBox

    Public InConfigList() As CL
    Public OutConfigList() As CL

    Public Sub New()
        InitializeComponent()
    End Sub

    Friend WithEvents CheckBox97 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox98 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox99 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox100 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox101 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox102 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox103 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox104 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox105 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox106 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox107 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox108 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox109 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox110 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox111 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox112 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox113 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox114 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox115 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox116 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox117 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox118 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox119 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox120 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox121 As System.Windows.Forms.CheckBox
    Friend WithEvents InCR As System.Windows.Forms.CheckBox
    Friend WithEvents InCSV As System.Windows.Forms.CheckBox
    Friend WithEvents InCSiEDA5 As System.Windows.Forms.CheckBox
    Friend WithEvents InD2CAD As System.Windows.Forms.CheckBox
    Friend WithEvents InDash As System.Windows.Forms.CheckBox
    Friend WithEvents InDouglas As System.Windows.Forms.CheckBox
    Friend WithEvents InDraftsmanEE As System.Windows.Forms.CheckBox
    Friend WithEvents InUnknown As System.Windows.Forms.CheckBox
    Friend WithEvents OutPCADNLT As System.Windows.Forms.CheckBox
    Friend WithEvents OutPCADWRL As System.Windows.Forms.CheckBox
    Friend WithEvents OutUnknown As System.Windows.Forms.CheckBox
    Friend WithEvents InConfig As System.Windows.Forms.Panel
    Friend WithEvents PictureBox25 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox26 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox27 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox28 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox29 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox30 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox31 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox32 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox33 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox34 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox35 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox36 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox37 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox38 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox39 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox40 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox41 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox42 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox43 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox44 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox45 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox46 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox47 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox48 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox49 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox50 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox51 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox52 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox53 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox54 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox55 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox56 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox57 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox58 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox59 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox60 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox61 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox62 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox63 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox64 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox65 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox66 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox67 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox68 As System.Windows.Forms.PictureBox

End Class
