Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.mnuStrip = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileImportStressOnly = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileImportStressPlus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditColumnEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditColumnCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditColumnDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewDispKeyPlan = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewKigouList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettingHoop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHandBookHoopHandbook = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHandbookHoop100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbImport = New System.Windows.Forms.ToolStripButton()
        Me.tsbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrint = New System.Windows.Forms.ToolStripButton()
        Me.tsbExit = New System.Windows.Forms.ToolStripButton()
        Me.spcFull = New System.Windows.Forms.SplitContainer()
        Me.cmbColumnCalc = New System.Windows.Forms.ComboBox()
        Me.cmbColumnGroup = New System.Windows.Forms.ComboBox()
        Me.cmbColumnLoc = New System.Windows.Forms.ComboBox()
        Me.txtColumnInfo = New System.Windows.Forms.TextBox()
        Me.dgvColumnList = New System.Windows.Forms.DataGridView()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgColumnInfo = New System.Windows.Forms.TabPage()
        Me.spc_BelowTab1 = New System.Windows.Forms.SplitContainer()
        Me.lblMaterialExplain = New System.Windows.Forms.Label()
        Me.txtPillarMaterial = New System.Windows.Forms.TextBox()
        Me.lblTu = New System.Windows.Forms.Label()
        Me.lblTy = New System.Windows.Forms.Label()
        Me.txtTuValue = New System.Windows.Forms.TextBox()
        Me.txtTyValue = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtd2Value = New System.Windows.Forms.TextBox()
        Me.txtd1Value = New System.Windows.Forms.TextBox()
        Me.txtDValue = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.picNCBasePlan = New System.Windows.Forms.PictureBox()
        Me.txtNCBaseModel = New System.Windows.Forms.TextBox()
        Me.txtPillarModel = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnNCBase = New System.Windows.Forms.Button()
        Me.spc_BelowTab1R = New System.Windows.Forms.SplitContainer()
        Me.txtJutout = New System.Windows.Forms.TextBox()
        Me.lblJutOutLengthUnit = New System.Windows.Forms.Label()
        Me.lblTekkinhi2 = New System.Windows.Forms.Label()
        Me.lblTekkinhi = New System.Windows.Forms.Label()
        Me.txtTekkinhi = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.picHoopName = New System.Windows.Forms.PictureBox()
        Me.txtColumnLoc = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.txtHookNumAll = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btnDumpColumn = New System.Windows.Forms.Button()
        Me.txtHookNum = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtPw = New System.Windows.Forms.TextBox()
        Me.picPillarPlan = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtHoopName = New System.Windows.Forms.TextBox()
        Me.txtReinMainName = New System.Windows.Forms.TextBox()
        Me.txtPillarSize = New System.Windows.Forms.TextBox()
        Me.lblJutOutLengthName = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnPillar = New System.Windows.Forms.Button()
        Me.grpNCSlab = New System.Windows.Forms.GroupBox()
        Me.txtNCBaseTm1 = New System.Windows.Forms.TextBox()
        Me.txtNCBaseT = New System.Windows.Forms.TextBox()
        Me.lbltm1 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.grpBase = New System.Windows.Forms.GroupBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.picBaseStirNum = New System.Windows.Forms.PictureBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.txtBaseMainMaterial = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtBaseMainNum = New System.Windows.Forms.TextBox()
        Me.txtBaseMain = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.txtBaseStirPitch = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtBaseStirMaterial = New System.Windows.Forms.TextBox()
        Me.txtBaseStir = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.grpAnchor = New System.Windows.Forms.GroupBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtDepthGrout = New System.Windows.Forms.TextBox()
        Me.txtValueF_mm = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtCoverConcrete = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.btnBaseInfo = New System.Windows.Forms.Button()
        Me.tpgColumnGraph = New System.Windows.Forms.TabPage()
        Me.spc_BelowTab2 = New System.Windows.Forms.SplitContainer()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.lblBUS5Strength = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.lblStressInfo = New System.Windows.Forms.Label()
        Me.chkCalcFinalSupport = New System.Windows.Forms.CheckBox()
        Me.chkSymmetriy = New System.Windows.Forms.CheckBox()
        Me.chkCalcShortSupport = New System.Windows.Forms.CheckBox()
        Me.dgvNCBaseGraphList = New System.Windows.Forms.DataGridView()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.shpShortGraphColor = New System.Windows.Forms.Panel()
        Me.shpLongGraphColor = New System.Windows.Forms.Panel()
        Me.shpUltimateGraphColor = New System.Windows.Forms.Panel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtUltimate = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.pnlShortKColor = New System.Windows.Forms.Panel()
        Me.chkPillarLine = New System.Windows.Forms.CheckBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.pnlUltimateKColor = New System.Windows.Forms.Panel()
        Me.picNCBaseGraph = New System.Windows.Forms.PictureBox()
        Me.btnNCBaseRecalc = New System.Windows.Forms.Button()
        Me.btnNCBaseHome = New System.Windows.Forms.Button()
        Me.btnNCBaseZoomOut = New System.Windows.Forms.Button()
        Me.btnNCBaseZoomIn = New System.Windows.Forms.Button()
        Me.rdoDirectX = New System.Windows.Forms.RadioButton()
        Me.rdoDirectY = New System.Windows.Forms.RadioButton()
        Me.picMark = New System.Windows.Forms.PictureBox()
        Me.tpgPillarGraph = New System.Windows.Forms.TabPage()
        Me.spc_BelowTab3 = New System.Windows.Forms.SplitContainer()
        Me.btnShowMageExpRc = New System.Windows.Forms.Button()
        Me.btnShowSendanExpRc = New System.Windows.Forms.Button()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.dgvPillarGraphList = New System.Windows.Forms.DataGridView()
        Me.pnlPillarGraph = New System.Windows.Forms.Panel()
        Me.txtResultStress_Final_Pillar = New System.Windows.Forms.TextBox()
        Me.txtJudge_Final_Pillar = New System.Windows.Forms.TextBox()
        Me.txtResultStress_Short_Pillar = New System.Windows.Forms.TextBox()
        Me.txtJudge_Short_Pillar = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.pnlBlueHide = New System.Windows.Forms.Panel()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.picPillarGraph = New System.Windows.Forms.PictureBox()
        Me.btnPillarHome = New System.Windows.Forms.Button()
        Me.btnPillarZoomOut = New System.Windows.Forms.Button()
        Me.btnPillarZoomIn = New System.Windows.Forms.Button()
        Me.rdoPillarDirectX = New System.Windows.Forms.RadioButton()
        Me.rdoPillarDirectY = New System.Windows.Forms.RadioButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.tpgAnchor = New System.Windows.Forms.TabPage()
        Me.grpR2Info2 = New System.Windows.Forms.GroupBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtStirValidSetNum = New System.Windows.Forms.TextBox()
        Me.txtStirShape = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtStirNum = New System.Windows.Forms.TextBox()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.txtStirValidAllNum = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.pnlRedHide = New System.Windows.Forms.Panel()
        Me.lblR2text32 = New System.Windows.Forms.Label()
        Me.lblR2text31 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.grpR2Info1 = New System.Windows.Forms.GroupBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.txtStirIsolateNum = New System.Windows.Forms.TextBox()
        Me.txtStirCornerNum = New System.Windows.Forms.TextBox()
        Me.txtStirSideNum = New System.Windows.Forms.TextBox()
        Me.txtStirMidNum = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.picAnchor02 = New System.Windows.Forms.PictureBox()
        Me.picAnchor01 = New System.Windows.Forms.PictureBox()
        Me.spc_BelowTab4 = New System.Windows.Forms.SplitContainer()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.lblJudge1 = New System.Windows.Forms.Label()
        Me.txtResultStress_Short = New System.Windows.Forms.TextBox()
        Me.txtStirPower_Short = New System.Windows.Forms.TextBox()
        Me.txtJudge_Short = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtAnchorStress_Short = New System.Windows.Forms.TextBox()
        Me.txtStressSum_Short = New System.Windows.Forms.TextBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.lblR2text21 = New System.Windows.Forms.Label()
        Me.dgvCalcReinStress_Short = New System.Windows.Forms.DataGridView()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblJudge2 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtResultStress_Final = New System.Windows.Forms.TextBox()
        Me.txtAnchorStress_Final = New System.Windows.Forms.TextBox()
        Me.txtStirPower_Final = New System.Windows.Forms.TextBox()
        Me.dgvCalcReinStress_Final = New System.Windows.Forms.DataGridView()
        Me.txtJudge_Final = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtStressSum_Final = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblR2text22 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblHookLoc = New System.Windows.Forms.Label()
        Me.txtHookNum_Anc = New System.Windows.Forms.TextBox()
        Me.lblStressCorT = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.btnShowCalcFlow = New System.Windows.Forms.Button()
        Me.btnEnvironment = New System.Windows.Forms.Button()
        Me.txtGammaValueX = New System.Windows.Forms.TextBox()
        Me.txtGammaValueY = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.txtFcValue = New System.Windows.Forms.TextBox()
        Me.txtShortLoad = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtHoopPitch = New System.Windows.Forms.TextBox()
        Me.btnVBrace = New System.Windows.Forms.Button()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtSetCorT = New System.Windows.Forms.TextBox()
        Me.mnuStrip.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.spcFull, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcFull.Panel1.SuspendLayout()
        Me.spcFull.Panel2.SuspendLayout()
        Me.spcFull.SuspendLayout()
        CType(Me.dgvColumnList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpgColumnInfo.SuspendLayout()
        CType(Me.spc_BelowTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spc_BelowTab1.Panel1.SuspendLayout()
        Me.spc_BelowTab1.Panel2.SuspendLayout()
        Me.spc_BelowTab1.SuspendLayout()
        CType(Me.picNCBasePlan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spc_BelowTab1R, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spc_BelowTab1R.Panel1.SuspendLayout()
        Me.spc_BelowTab1R.Panel2.SuspendLayout()
        Me.spc_BelowTab1R.SuspendLayout()
        CType(Me.picHoopName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPillarPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNCSlab.SuspendLayout()
        Me.grpBase.SuspendLayout()
        CType(Me.picBaseStirNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAnchor.SuspendLayout()
        Me.tpgColumnGraph.SuspendLayout()
        CType(Me.spc_BelowTab2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spc_BelowTab2.Panel1.SuspendLayout()
        Me.spc_BelowTab2.Panel2.SuspendLayout()
        Me.spc_BelowTab2.SuspendLayout()
        CType(Me.dgvNCBaseGraphList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNCBaseGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMark, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgPillarGraph.SuspendLayout()
        CType(Me.spc_BelowTab3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spc_BelowTab3.Panel1.SuspendLayout()
        Me.spc_BelowTab3.Panel2.SuspendLayout()
        Me.spc_BelowTab3.SuspendLayout()
        CType(Me.dgvPillarGraphList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPillarGraph.SuspendLayout()
        CType(Me.picPillarGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgAnchor.SuspendLayout()
        Me.grpR2Info2.SuspendLayout()
        Me.grpR2Info1.SuspendLayout()
        CType(Me.picAnchor02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAnchor01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spc_BelowTab4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spc_BelowTab4.Panel1.SuspendLayout()
        Me.spc_BelowTab4.Panel2.SuspendLayout()
        Me.spc_BelowTab4.SuspendLayout()
        CType(Me.dgvCalcReinStress_Short, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCalcReinStress_Final, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnuStrip
        '
        Me.mnuStrip.BackColor = System.Drawing.Color.Gainsboro
        Me.mnuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuSetting})
        Me.mnuStrip.Location = New System.Drawing.Point(0, 0)
        Me.mnuStrip.Name = "mnuStrip"
        Me.mnuStrip.Size = New System.Drawing.Size(1076, 24)
        Me.mnuStrip.TabIndex = 0
        Me.mnuStrip.Text = "ヘルプ(&H)"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileImport, Me.mnuFileImportStressOnly, Me.mnuFileImportStressPlus, Me.mnuFileOpen, Me.mnuFileSave, Me.mnuFilePrint, Me.ToolStripSeparator1, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(67, 20)
        Me.mnuFile.Text = "ファイル(&F)"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.Size = New System.Drawing.Size(271, 22)
        Me.mnuFileNew.Text = "新規作成(&N)"
        '
        'mnuFileImport
        '
        Me.mnuFileImport.Name = "mnuFileImport"
        Me.mnuFileImport.Size = New System.Drawing.Size(271, 22)
        Me.mnuFileImport.Text = "インポート(&I)"
        '
        'mnuFileImportStressOnly
        '
        Me.mnuFileImportStressOnly.Name = "mnuFileImportStressOnly"
        Me.mnuFileImportStressOnly.Size = New System.Drawing.Size(271, 22)
        Me.mnuFileImportStressOnly.Text = "上書インポート-応力のみ(&R)"
        '
        'mnuFileImportStressPlus
        '
        Me.mnuFileImportStressPlus.Name = "mnuFileImportStressPlus"
        Me.mnuFileImportStressPlus.Size = New System.Drawing.Size(271, 22)
        Me.mnuFileImportStressPlus.Text = "上書インポート-応力・柱符号・通記号(&A)"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.Size = New System.Drawing.Size(271, 22)
        Me.mnuFileOpen.Text = "開く(&O)"
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.Size = New System.Drawing.Size(271, 22)
        Me.mnuFileSave.Text = "保存(&S)"
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.Size = New System.Drawing.Size(271, 22)
        Me.mnuFilePrint.Text = "印刷(&P)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(268, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(271, 22)
        Me.mnuFileExit.Text = "終了(&X)"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditColumnEdit, Me.mnuEditColumnCopy, Me.mnuEditColumnDelete})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(57, 20)
        Me.mnuEdit.Text = "編集(&E)"
        '
        'mnuEditColumnEdit
        '
        Me.mnuEditColumnEdit.Name = "mnuEditColumnEdit"
        Me.mnuEditColumnEdit.Size = New System.Drawing.Size(136, 22)
        Me.mnuEditColumnEdit.Text = "柱の編集(&E)"
        '
        'mnuEditColumnCopy
        '
        Me.mnuEditColumnCopy.Name = "mnuEditColumnCopy"
        Me.mnuEditColumnCopy.Size = New System.Drawing.Size(136, 22)
        Me.mnuEditColumnCopy.Text = "柱の複写(&C)"
        '
        'mnuEditColumnDelete
        '
        Me.mnuEditColumnDelete.Name = "mnuEditColumnDelete"
        Me.mnuEditColumnDelete.Size = New System.Drawing.Size(136, 22)
        Me.mnuEditColumnDelete.Text = "柱の削除(&D)"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewDispKeyPlan, Me.mnuViewKigouList})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(58, 20)
        Me.mnuView.Text = "表示(&V)"
        '
        'mnuViewDispKeyPlan
        '
        Me.mnuViewDispKeyPlan.Name = "mnuViewDispKeyPlan"
        Me.mnuViewDispKeyPlan.Size = New System.Drawing.Size(157, 22)
        Me.mnuViewDispKeyPlan.Text = "キープラン表示(&K)"
        '
        'mnuViewKigouList
        '
        Me.mnuViewKigouList.Name = "mnuViewKigouList"
        Me.mnuViewKigouList.Size = New System.Drawing.Size(157, 22)
        Me.mnuViewKigouList.Text = "通り記号リスト(&L)"
        '
        'mnuSetting
        '
        Me.mnuSetting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettingHoop})
        Me.mnuSetting.Name = "mnuSetting"
        Me.mnuSetting.Size = New System.Drawing.Size(57, 20)
        Me.mnuSetting.Text = "設定(&S)"
        '
        'mnuSettingHoop
        '
        Me.mnuSettingHoop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHandBookHoopHandbook, Me.mnuHandbookHoop100})
        Me.mnuSettingHoop.Name = "mnuSettingHoop"
        Me.mnuSettingHoop.Size = New System.Drawing.Size(176, 22)
        Me.mnuSettingHoop.Text = "設定フープ筋間隔(&H)"
        '
        'mnuHandBookHoopHandbook
        '
        Me.mnuHandBookHoopHandbook.Name = "mnuHandBookHoopHandbook"
        Me.mnuHandBookHoopHandbook.Size = New System.Drawing.Size(197, 22)
        Me.mnuHandBookHoopHandbook.Text = "設計ハンドブックに戻す(&H)"
        '
        'mnuHandbookHoop100
        '
        Me.mnuHandbookHoop100.Name = "mnuHandbookHoop100"
        Me.mnuHandbookHoop100.Size = New System.Drawing.Size(197, 22)
        Me.mnuHandbookHoop100.Text = "全て100mmにする(&1)"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 711)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1076, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, C_CLMREMARK)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbImport, Me.tsbOpen, Me.tsbSave, Me.tsbPrint, Me.tsbExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 26)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(192, 39)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbImport
        '
        Me.tsbImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbImport.Image = CType(resources.GetObject("tsbImport.Image"), System.Drawing.Image)
        Me.tsbImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImport.Name = "tsbImport"
        Me.tsbImport.Size = New System.Drawing.Size(36, 36)
        Me.tsbImport.Text = "インポート"
        '
        'tsbOpen
        '
        Me.tsbOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbOpen.Image = CType(resources.GetObject("tsbOpen.Image"), System.Drawing.Image)
        Me.tsbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOpen.Name = "tsbOpen"
        Me.tsbOpen.Size = New System.Drawing.Size(36, 36)
        Me.tsbOpen.Text = "開く"
        '
        'tsbSave
        '
        Me.tsbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSave.Image = CType(resources.GetObject("tsbSave.Image"), System.Drawing.Image)
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(36, 36)
        Me.tsbSave.Text = "保存"
        '
        'tsbPrint
        '
        Me.tsbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrint.Image = CType(resources.GetObject("tsbPrint.Image"), System.Drawing.Image)
        Me.tsbPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrint.Name = "tsbPrint"
        Me.tsbPrint.Size = New System.Drawing.Size(36, 36)
        Me.tsbPrint.Text = "印刷"
        '
        'tsbExit
        '
        Me.tsbExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExit.Image = CType(resources.GetObject("tsbExit.Image"), System.Drawing.Image)
        Me.tsbExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExit.Name = "tsbExit"
        Me.tsbExit.Size = New System.Drawing.Size(36, 36)
        Me.tsbExit.Text = "終了"
        '
        'spcFull
        '
        Me.spcFull.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.spcFull.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.spcFull.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.spcFull.Location = New System.Drawing.Point(0, 69)
        Me.spcFull.Name = "spcFull"
        Me.spcFull.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcFull.Panel1
        '
        Me.spcFull.Panel1.Controls.Add(Me.cmbColumnCalc)
        Me.spcFull.Panel1.Controls.Add(Me.cmbColumnGroup)
        Me.spcFull.Panel1.Controls.Add(Me.cmbColumnLoc)
        Me.spcFull.Panel1.Controls.Add(Me.txtColumnInfo)
        Me.spcFull.Panel1.Controls.Add(Me.dgvColumnList)
        '
        'spcFull.Panel2
        '
        Me.spcFull.Panel2.Controls.Add(Me.TabControl1)
        Me.spcFull.Size = New System.Drawing.Size(1073, 639)
        Me.spcFull.SplitterDistance = 174
        Me.spcFull.TabIndex = 3
        '
        'cmbColumnCalc
        '
        Me.cmbColumnCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColumnCalc.FormattingEnabled = True
        Me.cmbColumnCalc.Location = New System.Drawing.Point(120, 70)
        Me.cmbColumnCalc.Name = "cmbColumnCalc"
        Me.cmbColumnCalc.Size = New System.Drawing.Size(99, 20)
        Me.cmbColumnCalc.TabIndex = 87
        '
        'cmbColumnGroup
        '
        Me.cmbColumnGroup.FormattingEnabled = True
        Me.cmbColumnGroup.Location = New System.Drawing.Point(583, 108)
        Me.cmbColumnGroup.Name = "cmbColumnGroup"
        Me.cmbColumnGroup.Size = New System.Drawing.Size(131, 20)
        Me.cmbColumnGroup.TabIndex = 86
        '
        'cmbColumnLoc
        '
        Me.cmbColumnLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColumnLoc.FormattingEnabled = True
        Me.cmbColumnLoc.Location = New System.Drawing.Point(399, 108)
        Me.cmbColumnLoc.Name = "cmbColumnLoc"
        Me.cmbColumnLoc.Size = New System.Drawing.Size(121, 20)
        Me.cmbColumnLoc.TabIndex = 85
        '
        'txtColumnInfo
        '
        Me.txtColumnInfo.Location = New System.Drawing.Point(241, 109)
        Me.txtColumnInfo.Name = "txtColumnInfo"
        Me.txtColumnInfo.Size = New System.Drawing.Size(100, 19)
        Me.txtColumnInfo.TabIndex = 84
        '
        'dgvColumnList
        '
        Me.dgvColumnList.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvColumnList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvColumnList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvColumnList.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvColumnList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvColumnList.Location = New System.Drawing.Point(0, 0)
        Me.dgvColumnList.MultiSelect = False
        Me.dgvColumnList.Name = "dgvColumnList"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvColumnList.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvColumnList.RowTemplate.Height = 21
        Me.dgvColumnList.RowTemplate.ReadOnly = True
        Me.dgvColumnList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvColumnList.Size = New System.Drawing.Size(1069, 170)
        Me.dgvColumnList.TabIndex = 88
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpgColumnInfo)
        Me.TabControl1.Controls.Add(Me.tpgColumnGraph)
        Me.TabControl1.Controls.Add(Me.tpgPillarGraph)
        Me.TabControl1.Controls.Add(Me.tpgAnchor)
        Me.TabControl1.Location = New System.Drawing.Point(1, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1066, 454)
        Me.TabControl1.TabIndex = 2
        '
        'tpgColumnInfo
        '
        Me.tpgColumnInfo.Controls.Add(Me.spc_BelowTab1)
        Me.tpgColumnInfo.Location = New System.Drawing.Point(4, 22)
        Me.tpgColumnInfo.Name = "tpgColumnInfo"
        Me.tpgColumnInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgColumnInfo.Size = New System.Drawing.Size(1058, 428)
        Me.tpgColumnInfo.TabIndex = 0
        Me.tpgColumnInfo.Text = "柱脚部・柱型部情報"
        Me.tpgColumnInfo.UseVisualStyleBackColor = True
        '
        'spc_BelowTab1
        '
        Me.spc_BelowTab1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.spc_BelowTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spc_BelowTab1.Location = New System.Drawing.Point(3, 3)
        Me.spc_BelowTab1.Name = "spc_BelowTab1"
        '
        'spc_BelowTab1.Panel1
        '
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.lblMaterialExplain)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.txtPillarMaterial)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.lblTu)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.lblTy)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.txtTuValue)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.txtTyValue)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.Label19)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.Label18)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.Label17)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.txtd2Value)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.txtd1Value)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.txtDValue)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.Label16)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.Label15)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.Label14)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.Label13)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.Label12)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.picNCBasePlan)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.txtNCBaseModel)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.txtPillarModel)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.Label5)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.Label41)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.Label4)
        Me.spc_BelowTab1.Panel1.Controls.Add(Me.btnNCBase)
        '
        'spc_BelowTab1.Panel2
        '
        Me.spc_BelowTab1.Panel2.Controls.Add(Me.spc_BelowTab1R)
        Me.spc_BelowTab1.Size = New System.Drawing.Size(1052, 422)
        Me.spc_BelowTab1.SplitterDistance = 333
        Me.spc_BelowTab1.TabIndex = 0
        '
        'lblMaterialExplain
        '
        Me.lblMaterialExplain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMaterialExplain.Location = New System.Drawing.Point(207, 27)
        Me.lblMaterialExplain.Name = "lblMaterialExplain"
        Me.lblMaterialExplain.Size = New System.Drawing.Size(115, 94)
        Me.lblMaterialExplain.TabIndex = 68
        Me.lblMaterialExplain.Text = "プレスabc：強度abcでBCP形状のコラム(形状が、BCP,BCR以外の柱材もここに分類する。但し、コラムの断面性能は、BCPとして計算します。）"
        Me.lblMaterialExplain.Visible = False
        '
        'txtPillarMaterial
        '
        Me.txtPillarMaterial.BackColor = System.Drawing.SystemColors.Control
        Me.txtPillarMaterial.Location = New System.Drawing.Point(80, 52)
        Me.txtPillarMaterial.Name = "txtPillarMaterial"
        Me.txtPillarMaterial.ReadOnly = True
        Me.txtPillarMaterial.Size = New System.Drawing.Size(121, 19)
        Me.txtPillarMaterial.TabIndex = 50
        '
        'lblTu
        '
        Me.lblTu.AutoSize = True
        Me.lblTu.Location = New System.Drawing.Point(231, 266)
        Me.lblTu.Name = "lblTu"
        Me.lblTu.Size = New System.Drawing.Size(19, 12)
        Me.lblTu.TabIndex = 67
        Me.lblTu.Text = "kN"
        '
        'lblTy
        '
        Me.lblTy.AutoSize = True
        Me.lblTy.Location = New System.Drawing.Point(230, 246)
        Me.lblTy.Name = "lblTy"
        Me.lblTy.Size = New System.Drawing.Size(19, 12)
        Me.lblTy.TabIndex = 66
        Me.lblTy.Text = "kN"
        '
        'txtTuValue
        '
        Me.txtTuValue.Location = New System.Drawing.Point(157, 262)
        Me.txtTuValue.Name = "txtTuValue"
        Me.txtTuValue.ReadOnly = True
        Me.txtTuValue.Size = New System.Drawing.Size(68, 19)
        Me.txtTuValue.TabIndex = 65
        '
        'txtTyValue
        '
        Me.txtTyValue.Location = New System.Drawing.Point(157, 240)
        Me.txtTyValue.Name = "txtTyValue"
        Me.txtTyValue.ReadOnly = True
        Me.txtTyValue.Size = New System.Drawing.Size(68, 19)
        Me.txtTyValue.TabIndex = 64
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(99, 286)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(23, 12)
        Me.Label19.TabIndex = 63
        Me.Label19.Text = "mm"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(99, 264)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(23, 12)
        Me.Label18.TabIndex = 62
        Me.Label18.Text = "mm"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(99, 242)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(23, 12)
        Me.Label17.TabIndex = 61
        Me.Label17.Text = "mm"
        '
        'txtd2Value
        '
        Me.txtd2Value.Location = New System.Drawing.Point(30, 283)
        Me.txtd2Value.Name = "txtd2Value"
        Me.txtd2Value.ReadOnly = True
        Me.txtd2Value.Size = New System.Drawing.Size(63, 19)
        Me.txtd2Value.TabIndex = 60
        '
        'txtd1Value
        '
        Me.txtd1Value.Location = New System.Drawing.Point(30, 261)
        Me.txtd1Value.Name = "txtd1Value"
        Me.txtd1Value.ReadOnly = True
        Me.txtd1Value.Size = New System.Drawing.Size(63, 19)
        Me.txtd1Value.TabIndex = 59
        '
        'txtDValue
        '
        Me.txtDValue.Location = New System.Drawing.Point(30, 239)
        Me.txtDValue.Name = "txtDValue"
        Me.txtDValue.ReadOnly = True
        Me.txtDValue.Size = New System.Drawing.Size(63, 19)
        Me.txtDValue.TabIndex = 58
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(131, 264)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(20, 12)
        Me.Label16.TabIndex = 57
        Me.Label16.Text = "Tu:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(131, 243)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(20, 12)
        Me.Label15.TabIndex = 56
        Me.Label15.Text = "Ty:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 286)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(19, 12)
        Me.Label14.TabIndex = 55
        Me.Label14.Text = "d2:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 264)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(19, 12)
        Me.Label13.TabIndex = 54
        Me.Label13.Text = "d1:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 243)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(C_CLMGROUP, 12)
        Me.Label12.TabIndex = 53
        Me.Label12.Text = "D:"
        '
        'picNCBasePlan
        '
        Me.picNCBasePlan.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.picNCBasePlan.BackColor = System.Drawing.Color.White
        Me.picNCBasePlan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picNCBasePlan.InitialImage = Nothing
        Me.picNCBasePlan.Location = New System.Drawing.Point(81, 105)
        Me.picNCBasePlan.Name = "picNCBasePlan"
        Me.picNCBasePlan.Size = New System.Drawing.Size(120, 120)
        Me.picNCBasePlan.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picNCBasePlan.TabIndex = 52
        Me.picNCBasePlan.TabStop = False
        '
        'txtNCBaseModel
        '
        Me.txtNCBaseModel.Location = New System.Drawing.Point(80, 76)
        Me.txtNCBaseModel.Name = "txtNCBaseModel"
        Me.txtNCBaseModel.ReadOnly = True
        Me.txtNCBaseModel.Size = New System.Drawing.Size(121, 19)
        Me.txtNCBaseModel.TabIndex = 51
        '
        'txtPillarModel
        '
        Me.txtPillarModel.Location = New System.Drawing.Point(80, 29)
        Me.txtPillarModel.Name = "txtPillarModel"
        Me.txtPillarModel.ReadOnly = True
        Me.txtPillarModel.Size = New System.Drawing.Size(121, 19)
        Me.txtPillarModel.TabIndex = 49
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 12)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "NCベース型式"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(3, 56)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(29, 12)
        Me.Label41.TabIndex = 46
        Me.Label41.Text = "材質"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "鋼管記号"
        '
        'btnNCBase
        '
        Me.btnNCBase.Location = New System.Drawing.Point(3, 3)
        Me.btnNCBase.Name = "btnNCBase"
        Me.btnNCBase.Size = New System.Drawing.Size(191, 21)
        Me.btnNCBase.TabIndex = 23
        Me.btnNCBase.Text = "柱脚部情報"
        Me.btnNCBase.UseVisualStyleBackColor = True
        '
        'spc_BelowTab1R
        '
        Me.spc_BelowTab1R.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.spc_BelowTab1R.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spc_BelowTab1R.Location = New System.Drawing.Point(0, 0)
        Me.spc_BelowTab1R.Name = "spc_BelowTab1R"
        '
        'spc_BelowTab1R.Panel1
        '
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtJutout)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.lblJutOutLengthUnit)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.lblTekkinhi2)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.lblTekkinhi)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtTekkinhi)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label77)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.picHoopName)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtColumnLoc)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label72)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtHookNumAll)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label32)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.btnDumpColumn)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtHookNum)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label61)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtPw)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.picPillarPlan)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label10)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtHoopName)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtReinMainName)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.txtPillarSize)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.lblJutOutLengthName)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label8)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label7)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.Label6)
        Me.spc_BelowTab1R.Panel1.Controls.Add(Me.btnPillar)
        '
        'spc_BelowTab1R.Panel2
        '
        Me.spc_BelowTab1R.Panel2.Controls.Add(Me.grpNCSlab)
        Me.spc_BelowTab1R.Panel2.Controls.Add(Me.grpBase)
        Me.spc_BelowTab1R.Panel2.Controls.Add(Me.grpAnchor)
        Me.spc_BelowTab1R.Panel2.Controls.Add(Me.btnBaseInfo)
        Me.spc_BelowTab1R.Size = New System.Drawing.Size(715, 422)
        Me.spc_BelowTab1R.SplitterDistance = 351
        Me.spc_BelowTab1R.TabIndex = 0
        '
        'txtJutout
        '
        Me.txtJutout.BackColor = System.Drawing.SystemColors.Control
        Me.txtJutout.Location = New System.Drawing.Point(268, 103)
        Me.txtJutout.Name = "txtJutout"
        Me.txtJutout.ReadOnly = True
        Me.txtJutout.Size = New System.Drawing.Size(48, 19)
        Me.txtJutout.TabIndex = 178
        '
        'lblJutOutLengthUnit
        '
        Me.lblJutOutLengthUnit.AutoSize = True
        Me.lblJutOutLengthUnit.Location = New System.Drawing.Point(322, 106)
        Me.lblJutOutLengthUnit.Name = "lblJutOutLengthUnit"
        Me.lblJutOutLengthUnit.Size = New System.Drawing.Size(20, 12)
        Me.lblJutOutLengthUnit.TabIndex = 177
        Me.lblJutOutLengthUnit.Text = "cm"
        '
        'lblTekkinhi2
        '
        Me.lblTekkinhi2.AutoSize = True
        Me.lblTekkinhi2.Location = New System.Drawing.Point(263, 58)
        Me.lblTekkinhi2.Name = "lblTekkinhi2"
        Me.lblTekkinhi2.Size = New System.Drawing.Size(13, 12)
        Me.lblTekkinhi2.TabIndex = 175
        Me.lblTekkinhi2.Text = "%"
        '
        'lblTekkinhi
        '
        Me.lblTekkinhi.AutoSize = True
        Me.lblTekkinhi.Location = New System.Drawing.Point(175, 57)
        Me.lblTekkinhi.Name = "lblTekkinhi"
        Me.lblTekkinhi.Size = New System.Drawing.Size(41, 12)
        Me.lblTekkinhi.TabIndex = 176
        Me.lblTekkinhi.Text = "鉄筋比"
        '
        'txtTekkinhi
        '
        Me.txtTekkinhi.Location = New System.Drawing.Point(222, 54)
        Me.txtTekkinhi.Name = "txtTekkinhi"
        Me.txtTekkinhi.ReadOnly = True
        Me.txtTekkinhi.Size = New System.Drawing.Size(33, 19)
        Me.txtTekkinhi.TabIndex = 174
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(81, 106)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(13, 12)
        Me.Label77.TabIndex = 173
        Me.Label77.Text = "-"
        '
        'picHoopName
        '
        Me.picHoopName.Location = New System.Drawing.Point(68, 106)
        Me.picHoopName.Name = "picHoopName"
        Me.picHoopName.Size = New System.Drawing.Size(12, 12)
        Me.picHoopName.TabIndex = 172
        Me.picHoopName.TabStop = False
        '
        'txtColumnLoc
        '
        Me.txtColumnLoc.Location = New System.Drawing.Point(67, 28)
        Me.txtColumnLoc.Name = "txtColumnLoc"
        Me.txtColumnLoc.ReadOnly = True
        Me.txtColumnLoc.Size = New System.Drawing.Size(96, 19)
        Me.txtColumnLoc.TabIndex = 156
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(6, 30)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(41, 12)
        Me.Label72.TabIndex = 171
        Me.Label72.Text = "柱位置"
        '
        'txtHookNumAll
        '
        Me.txtHookNumAll.Location = New System.Drawing.Point(146, 368)
        Me.txtHookNumAll.Name = "txtHookNumAll"
        Me.txtHookNumAll.ReadOnly = True
        Me.txtHookNumAll.Size = New System.Drawing.Size(42, 19)
        Me.txtHookNumAll.TabIndex = 163
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(79, 373)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(29, 12)
        Me.Label32.TabIndex = 170
        Me.Label32.Text = "合計"
        '
        'btnDumpColumn
        '
        Me.btnDumpColumn.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.btnDumpColumn.Location = New System.Drawing.Point(202, 366)
        Me.btnDumpColumn.Name = "btnDumpColumn"
        Me.btnDumpColumn.Size = New System.Drawing.Size(53, 23)
        Me.btnDumpColumn.TabIndex = 169
        Me.btnDumpColumn.Text = "Dump"
        Me.btnDumpColumn.UseVisualStyleBackColor = False
        Me.btnDumpColumn.Visible = False
        '
        'txtHookNum
        '
        Me.txtHookNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtHookNum.Location = New System.Drawing.Point(146, 343)
        Me.txtHookNum.Name = "txtHookNum"
        Me.txtHookNum.ReadOnly = True
        Me.txtHookNum.Size = New System.Drawing.Size(43, 19)
        Me.txtHookNum.TabIndex = 161
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(16, 352)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(111, 12)
        Me.Label61.TabIndex = 167
        Me.Label61.Text = "フック本数(一辺あたり)"
        '
        'txtPw
        '
        Me.txtPw.Location = New System.Drawing.Point(277, 54)
        Me.txtPw.Multiline = True
        Me.txtPw.Name = "txtPw"
        Me.txtPw.Size = New System.Drawing.Size(69, 36)
        Me.txtPw.TabIndex = 165
        Me.txtPw.Visible = False
        '
        'picPillarPlan
        '
        Me.picPillarPlan.BackColor = System.Drawing.Color.White
        Me.picPillarPlan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPillarPlan.Location = New System.Drawing.Point(68, 128)
        Me.picPillarPlan.Name = "picPillarPlan"
        Me.picPillarPlan.Size = New System.Drawing.Size(206, 209)
        Me.picPillarPlan.TabIndex = 166
        Me.picPillarPlan.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(131, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(23, 12)
        Me.Label10.TabIndex = 164
        Me.Label10.Text = "mm"
        '
        'txtHoopName
        '
        Me.txtHoopName.Location = New System.Drawing.Point(92, 103)
        Me.txtHoopName.Name = "txtHoopName"
        Me.txtHoopName.ReadOnly = True
        Me.txtHoopName.Size = New System.Drawing.Size(126, 19)
        Me.txtHoopName.TabIndex = 160
        '
        'txtReinMainName
        '
        Me.txtReinMainName.Location = New System.Drawing.Point(67, 78)
        Me.txtReinMainName.Name = "txtReinMainName"
        Me.txtReinMainName.ReadOnly = True
        Me.txtReinMainName.Size = New System.Drawing.Size(151, 19)
        Me.txtReinMainName.TabIndex = 159
        '
        'txtPillarSize
        '
        Me.txtPillarSize.Location = New System.Drawing.Point(67, 53)
        Me.txtPillarSize.Name = "txtPillarSize"
        Me.txtPillarSize.ReadOnly = True
        Me.txtPillarSize.Size = New System.Drawing.Size(60, 19)
        Me.txtPillarSize.TabIndex = 158
        '
        'lblJutOutLengthName
        '
        Me.lblJutOutLengthName.AutoSize = True
        Me.lblJutOutLengthName.Location = New System.Drawing.Point(224, 106)
        Me.lblJutOutLengthName.Name = "lblJutOutLengthName"
        Me.lblJutOutLengthName.Size = New System.Drawing.Size(41, 12)
        Me.lblJutOutLengthName.TabIndex = 157
        Me.lblJutOutLengthName.Text = "突出長"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 106)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 12)
        Me.Label8.TabIndex = 157
        Me.Label8.Text = "フープ筋"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 155
        Me.Label7.Text = "立上筋"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 12)
        Me.Label6.TabIndex = 154
        Me.Label6.Text = "Dc"
        '
        'btnPillar
        '
        Me.btnPillar.Location = New System.Drawing.Point(3, 3)
        Me.btnPillar.Name = "btnPillar"
        Me.btnPillar.Size = New System.Drawing.Size(189, 23)
        Me.btnPillar.TabIndex = C_CLMCORT
        Me.btnPillar.Text = "柱型部情報"
        Me.btnPillar.UseVisualStyleBackColor = True
        '
        'grpNCSlab
        '
        Me.grpNCSlab.Controls.Add(Me.txtNCBaseTm1)
        Me.grpNCSlab.Controls.Add(Me.txtNCBaseT)
        Me.grpNCSlab.Controls.Add(Me.lbltm1)
        Me.grpNCSlab.Controls.Add(Me.Label29)
        Me.grpNCSlab.Location = New System.Drawing.Point(6, 322)
        Me.grpNCSlab.Name = "grpNCSlab"
        Me.grpNCSlab.Size = New System.Drawing.Size(85, 61)
        Me.grpNCSlab.TabIndex = 154
        Me.grpNCSlab.TabStop = False
        Me.grpNCSlab.Visible = False
        '
        'txtNCBaseTm1
        '
        Me.txtNCBaseTm1.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.txtNCBaseTm1.Location = New System.Drawing.Point(39, 40)
        Me.txtNCBaseTm1.Name = "txtNCBaseTm1"
        Me.txtNCBaseTm1.Size = New System.Drawing.Size(35, 19)
        Me.txtNCBaseTm1.TabIndex = 153
        '
        'txtNCBaseT
        '
        Me.txtNCBaseT.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.txtNCBaseT.Location = New System.Drawing.Point(39, 18)
        Me.txtNCBaseT.Name = "txtNCBaseT"
        Me.txtNCBaseT.Size = New System.Drawing.Size(35, 19)
        Me.txtNCBaseT.TabIndex = 154
        '
        'lbltm1
        '
        Me.lbltm1.AutoSize = True
        Me.lbltm1.Location = New System.Drawing.Point(16, 40)
        Me.lbltm1.Name = "lbltm1"
        Me.lbltm1.Size = New System.Drawing.Size(21, 12)
        Me.lbltm1.TabIndex = 152
        Me.lbltm1.Text = "tml"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(16, 18)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(9, 12)
        Me.Label29.TabIndex = 151
        Me.Label29.Text = "t"
        '
        'grpBase
        '
        Me.grpBase.Controls.Add(Me.Label85)
        Me.grpBase.Controls.Add(Me.Label30)
        Me.grpBase.Controls.Add(Me.Label86)
        Me.grpBase.Controls.Add(Me.picBaseStirNum)
        Me.grpBase.Controls.Add(Me.Label87)
        Me.grpBase.Controls.Add(Me.txtBaseMainMaterial)
        Me.grpBase.Controls.Add(Me.Label84)
        Me.grpBase.Controls.Add(Me.txtBaseMainNum)
        Me.grpBase.Controls.Add(Me.txtBaseMain)
        Me.grpBase.Controls.Add(Me.Label82)
        Me.grpBase.Controls.Add(Me.Label80)
        Me.grpBase.Controls.Add(Me.Label78)
        Me.grpBase.Controls.Add(Me.Label83)
        Me.grpBase.Controls.Add(Me.txtBaseStirPitch)
        Me.grpBase.Controls.Add(Me.Label79)
        Me.grpBase.Controls.Add(Me.txtBaseStirMaterial)
        Me.grpBase.Controls.Add(Me.txtBaseStir)
        Me.grpBase.Controls.Add(Me.Label81)
        Me.grpBase.Location = New System.Drawing.Point(5, 41)
        Me.grpBase.Name = "grpBase"
        Me.grpBase.Size = New System.Drawing.Size(276, 170)
        Me.grpBase.TabIndex = 153
        Me.grpBase.TabStop = False
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(6, 100)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(65, 12)
        Me.Label85.TabIndex = 136
        Me.Label85.Text = "基礎梁主筋"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(182, C_CLMGROUP)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(13, 12)
        Me.Label30.TabIndex = 146
        Me.Label30.Text = "-"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(106, 100)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(29, 12)
        Me.Label86.TabIndex = 137
        Me.Label86.Text = "呼径"
        '
        'picBaseStirNum
        '
        Me.picBaseStirNum.Location = New System.Drawing.Point(170, 16)
        Me.picBaseStirNum.Name = "picBaseStirNum"
        Me.picBaseStirNum.Size = New System.Drawing.Size(12, 12)
        Me.picBaseStirNum.TabIndex = 145
        Me.picBaseStirNum.TabStop = False
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(6, 16)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(80, 35)
        Me.Label87.TabIndex = 120
        Me.Label87.Text = "基礎梁ｽﾀﾗｯﾌﾟ形状の補強筋"
        '
        'txtBaseMainMaterial
        '
        Me.txtBaseMainMaterial.ForeColor = System.Drawing.Color.Black
        Me.txtBaseMainMaterial.Location = New System.Drawing.Point(173, 118)
        Me.txtBaseMainMaterial.Name = "txtBaseMainMaterial"
        Me.txtBaseMainMaterial.ReadOnly = True
        Me.txtBaseMainMaterial.Size = New System.Drawing.Size(60, 19)
        Me.txtBaseMainMaterial.TabIndex = 143
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(105, 16)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(29, 12)
        Me.Label84.TabIndex = 119
        Me.Label84.Text = "呼径"
        '
        'txtBaseMainNum
        '
        Me.txtBaseMainNum.ForeColor = System.Drawing.Color.Black
        Me.txtBaseMainNum.Location = New System.Drawing.Point(173, 141)
        Me.txtBaseMainNum.Name = "txtBaseMainNum"
        Me.txtBaseMainNum.ReadOnly = True
        Me.txtBaseMainNum.Size = New System.Drawing.Size(60, 19)
        Me.txtBaseMainNum.TabIndex = 144
        Me.txtBaseMainNum.Visible = False
        '
        'txtBaseMain
        '
        Me.txtBaseMain.Location = New System.Drawing.Point(173, 93)
        Me.txtBaseMain.Name = "txtBaseMain"
        Me.txtBaseMain.ReadOnly = True
        Me.txtBaseMain.Size = New System.Drawing.Size(60, 19)
        Me.txtBaseMain.TabIndex = 142
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(105, 39)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(29, 12)
        Me.Label82.TabIndex = 124
        Me.Label82.Text = "材質"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(105, 62)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(30, 12)
        Me.Label80.TabIndex = 124
        Me.Label80.Text = "ピッチ"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.ForeColor = System.Drawing.Color.Black
        Me.Label78.Location = New System.Drawing.Point(247, 148)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(C_CLMREMARK, 12)
        Me.Label78.TabIndex = 141
        Me.Label78.Text = "本"
        Me.Label78.Visible = False
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.ForeColor = System.Drawing.Color.Black
        Me.Label83.Location = New System.Drawing.Point(105, 121)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(29, 12)
        Me.Label83.TabIndex = 140
        Me.Label83.Text = "材質"
        '
        'txtBaseStirPitch
        '
        Me.txtBaseStirPitch.BackColor = System.Drawing.SystemColors.Control
        Me.txtBaseStirPitch.Location = New System.Drawing.Point(173, 61)
        Me.txtBaseStirPitch.Name = "txtBaseStirPitch"
        Me.txtBaseStirPitch.ReadOnly = True
        Me.txtBaseStirPitch.Size = New System.Drawing.Size(60, 19)
        Me.txtBaseStirPitch.TabIndex = 138
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(247, 62)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(23, 12)
        Me.Label79.TabIndex = 127
        Me.Label79.Text = "mm"
        '
        'txtBaseStirMaterial
        '
        Me.txtBaseStirMaterial.BackColor = System.Drawing.SystemColors.Control
        Me.txtBaseStirMaterial.Location = New System.Drawing.Point(173, 36)
        Me.txtBaseStirMaterial.Name = "txtBaseStirMaterial"
        Me.txtBaseStirMaterial.ReadOnly = True
        Me.txtBaseStirMaterial.Size = New System.Drawing.Size(60, 19)
        Me.txtBaseStirMaterial.TabIndex = 137
        '
        'txtBaseStir
        '
        Me.txtBaseStir.BackColor = System.Drawing.SystemColors.Control
        Me.txtBaseStir.Location = New System.Drawing.Point(193, 12)
        Me.txtBaseStir.Name = "txtBaseStir"
        Me.txtBaseStir.ReadOnly = True
        Me.txtBaseStir.Size = New System.Drawing.Size(40, 19)
        Me.txtBaseStir.TabIndex = 136
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.ForeColor = System.Drawing.Color.Black
        Me.Label81.Location = New System.Drawing.Point(106, 144)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(29, 12)
        Me.Label81.TabIndex = 139
        Me.Label81.Text = "本数"
        Me.Label81.Visible = False
        '
        'grpAnchor
        '
        Me.grpAnchor.Controls.Add(Me.Label59)
        Me.grpAnchor.Controls.Add(Me.Label56)
        Me.grpAnchor.Controls.Add(Me.Label9)
        Me.grpAnchor.Controls.Add(Me.Label54)
        Me.grpAnchor.Controls.Add(Me.txtDepthGrout)
        Me.grpAnchor.Controls.Add(Me.txtValueF_mm)
        Me.grpAnchor.Controls.Add(Me.Label52)
        Me.grpAnchor.Controls.Add(Me.Label58)
        Me.grpAnchor.Controls.Add(Me.txtCoverConcrete)
        Me.grpAnchor.Controls.Add(Me.Label60)
        Me.grpAnchor.Location = New System.Drawing.Point(6, 211)
        Me.grpAnchor.Name = "grpAnchor"
        Me.grpAnchor.Size = New System.Drawing.Size(275, 104)
        Me.grpAnchor.TabIndex = 152
        Me.grpAnchor.TabStop = False
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(26, 78)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(79, 12)
        Me.Label59.TabIndex = 70
        Me.Label59.Text = "コンクリート被厚"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(26, 53)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(59, 12)
        Me.Label56.TabIndex = 67
        Me.Label56.Text = "グラウト厚さ"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(2, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 12)
        Me.Label9.TabIndex = 142
        Me.Label9.Text = "アンカーボルト"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(210, 59)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(23, 12)
        Me.Label54.TabIndex = 66
        Me.Label54.Text = "mm"
        '
        'txtDepthGrout
        '
        Me.txtDepthGrout.BackColor = System.Drawing.SystemColors.Control
        Me.txtDepthGrout.Location = New System.Drawing.Point(156, 52)
        Me.txtDepthGrout.Name = "txtDepthGrout"
        Me.txtDepthGrout.ReadOnly = True
        Me.txtDepthGrout.Size = New System.Drawing.Size(43, 19)
        Me.txtDepthGrout.TabIndex = 147
        '
        'txtValueF_mm
        '
        Me.txtValueF_mm.BackColor = System.Drawing.SystemColors.Control
        Me.txtValueF_mm.Location = New System.Drawing.Point(156, 30)
        Me.txtValueF_mm.Name = "txtValueF_mm"
        Me.txtValueF_mm.ReadOnly = True
        Me.txtValueF_mm.Size = New System.Drawing.Size(43, 19)
        Me.txtValueF_mm.TabIndex = 146
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(27, 30)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(24, 12)
        Me.Label52.TabIndex = 64
        Me.Label52.Text = "F値"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(210, 81)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(23, 12)
        Me.Label58.TabIndex = 69
        Me.Label58.Text = "mm"
        '
        'txtCoverConcrete
        '
        Me.txtCoverConcrete.BackColor = System.Drawing.SystemColors.Control
        Me.txtCoverConcrete.Location = New System.Drawing.Point(156, 75)
        Me.txtCoverConcrete.Name = "txtCoverConcrete"
        Me.txtCoverConcrete.ReadOnly = True
        Me.txtCoverConcrete.Size = New System.Drawing.Size(43, 19)
        Me.txtCoverConcrete.TabIndex = 148
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(208, 34)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(51, 12)
        Me.Label60.TabIndex = 63
        Me.Label60.Text = "(N/mm2)"
        '
        'btnBaseInfo
        '
        Me.btnBaseInfo.Location = New System.Drawing.Point(8, 3)
        Me.btnBaseInfo.Name = "btnBaseInfo"
        Me.btnBaseInfo.Size = New System.Drawing.Size(145, 21)
        Me.btnBaseInfo.TabIndex = 32
        Me.btnBaseInfo.Text = "基礎梁配筋情報"
        Me.btnBaseInfo.UseVisualStyleBackColor = True
        '
        'tpgColumnGraph
        '
        Me.tpgColumnGraph.Controls.Add(Me.spc_BelowTab2)
        Me.tpgColumnGraph.Location = New System.Drawing.Point(4, 22)
        Me.tpgColumnGraph.Name = "tpgColumnGraph"
        Me.tpgColumnGraph.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgColumnGraph.Size = New System.Drawing.Size(1058, 428)
        Me.tpgColumnGraph.TabIndex = 1
        Me.tpgColumnGraph.Text = "柱脚部-耐力情報・応力グラフ"
        Me.tpgColumnGraph.UseVisualStyleBackColor = True
        '
        'spc_BelowTab2
        '
        Me.spc_BelowTab2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.spc_BelowTab2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spc_BelowTab2.Location = New System.Drawing.Point(3, 3)
        Me.spc_BelowTab2.Name = "spc_BelowTab2"
        '
        'spc_BelowTab2.Panel1
        '
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.Label120)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.Label38)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.Label119)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.Label46)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.Label40)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.Label51)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.lblBUS5Strength)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.Label73)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.lblStressInfo)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.chkCalcFinalSupport)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.chkSymmetriy)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.chkCalcShortSupport)
        Me.spc_BelowTab2.Panel1.Controls.Add(Me.dgvNCBaseGraphList)
        '
        'spc_BelowTab2.Panel2
        '
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label50)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label49)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label118)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label48)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label34)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label35)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.shpShortGraphColor)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.shpLongGraphColor)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.shpUltimateGraphColor)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label33)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.txtUltimate)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label44)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.pnlShortKColor)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.chkPillarLine)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.Label47)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.pnlUltimateKColor)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.picNCBaseGraph)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.btnNCBaseRecalc)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.btnNCBaseHome)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.btnNCBaseZoomOut)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.btnNCBaseZoomIn)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.rdoDirectX)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.rdoDirectY)
        Me.spc_BelowTab2.Panel2.Controls.Add(Me.picMark)
        Me.spc_BelowTab2.Size = New System.Drawing.Size(1052, 422)
        Me.spc_BelowTab2.SplitterDistance = 724
        Me.spc_BelowTab2.TabIndex = 0
        '
        'Label120
        '
        Me.Label120.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(598, 357)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(117, 12)
        Me.Label120.TabIndex = 49
        Me.Label120.Text = "（設計ハンドブック参照）"
        '
        'Label38
        '
        Me.Label38.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(421, 403)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(213, 12)
        Me.Label38.TabIndex = 48
        Me.Label38.Text = "[S-NG][S-OK]：床スラブの支圧耐力を活用"
        '
        'Label119
        '
        Me.Label119.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(398, 387)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(317, 12)
        Me.Label119.TabIndex = 47
        Me.Label119.Text = " 　Q [F]：摩擦耐力により決定、[A]：アンカーボルト耐力により決定"
        '
        'Label46
        '
        Me.Label46.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(423, 372)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(218, 12)
        Me.Label46.TabIndex = 46
        Me.Label46.Text = "Ｈ圧,Ｈ引：柱脚部にﾋﾝｼﾞが発生している状態"
        '
        'Label40
        '
        Me.Label40.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(379, 358)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(204, 12)
        Me.Label40.TabIndex = 46
        Me.Label40.Text = "判定：M [圧]：圧縮領域、[引]：引張領域"
        '
        'Label51
        '
        Me.Label51.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(342, 357)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(35, 12)
        Me.Label51.TabIndex = 45
        Me.Label51.Text = "凡例："
        '
        'lblBUS5Strength
        '
        Me.lblBUS5Strength.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblBUS5Strength.Location = New System.Drawing.Point(3, 398)
        Me.lblBUS5Strength.Name = "lblBUS5Strength"
        Me.lblBUS5Strength.Size = New System.Drawing.Size(23, 16)
        Me.lblBUS5Strength.TabIndex = 44
        '
        'Label73
        '
        Me.Label73.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(192, 386)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(47, 12)
        Me.Label73.TabIndex = 43
        Me.Label73.Text = "(RE-LE)"
        '
        'lblStressInfo
        '
        Me.lblStressInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStressInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStressInfo.Location = New System.Drawing.Point(4, 363)
        Me.lblStressInfo.Name = "lblStressInfo"
        Me.lblStressInfo.Size = New System.Drawing.Size(70, C_CLMGROUP)
        Me.lblStressInfo.TabIndex = 42
        '
        'chkCalcFinalSupport
        '
        Me.chkCalcFinalSupport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkCalcFinalSupport.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCalcFinalSupport.AutoSize = True
        Me.chkCalcFinalSupport.Location = New System.Drawing.Point(80, 386)
        Me.chkCalcFinalSupport.Name = "chkCalcFinalSupport"
        Me.chkCalcFinalSupport.Size = New System.Drawing.Size(87, 22)
        Me.chkCalcFinalSupport.TabIndex = 41
        Me.chkCalcFinalSupport.Text = "終局入力補助"
        Me.chkCalcFinalSupport.UseVisualStyleBackColor = True
        '
        'chkSymmetriy
        '
        Me.chkSymmetriy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSymmetriy.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkSymmetriy.AutoSize = True
        Me.chkSymmetriy.Location = New System.Drawing.Point(173, 359)
        Me.chkSymmetriy.Name = "chkSymmetriy"
        Me.chkSymmetriy.Size = New System.Drawing.Size(87, 22)
        Me.chkSymmetriy.TabIndex = 40
        Me.chkSymmetriy.Text = "   対称入力   "
        Me.chkSymmetriy.UseVisualStyleBackColor = True
        '
        'chkCalcShortSupport
        '
        Me.chkCalcShortSupport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkCalcShortSupport.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCalcShortSupport.AutoSize = True
        Me.chkCalcShortSupport.Location = New System.Drawing.Point(80, 359)
        Me.chkCalcShortSupport.Name = "chkCalcShortSupport"
        Me.chkCalcShortSupport.Size = New System.Drawing.Size(87, 22)
        Me.chkCalcShortSupport.TabIndex = 39
        Me.chkCalcShortSupport.Text = "短期入力補助"
        Me.chkCalcShortSupport.UseVisualStyleBackColor = True
        '
        'dgvNCBaseGraphList
        '
        Me.dgvNCBaseGraphList.AllowUserToResizeColumns = False
        Me.dgvNCBaseGraphList.AllowUserToResizeRows = False
        Me.dgvNCBaseGraphList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNCBaseGraphList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvNCBaseGraphList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvNCBaseGraphList.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvNCBaseGraphList.Location = New System.Drawing.Point(0, 0)
        Me.dgvNCBaseGraphList.Name = "dgvNCBaseGraphList"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNCBaseGraphList.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvNCBaseGraphList.RowTemplate.Height = 21
        Me.dgvNCBaseGraphList.Size = New System.Drawing.Size(732, 354)
        Me.dgvNCBaseGraphList.TabIndex = 0
        '
        'Label50
        '
        Me.Label50.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(156, 391)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(C_CLMRESRC_B, 12)
        Me.Label50.TabIndex = 52
        Me.Label50.Text = "R"
        '
        'Label49
        '
        Me.Label49.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(156, 377)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(C_CLMRESRC_B, 12)
        Me.Label49.TabIndex = 53
        Me.Label49.Text = "R"
        '
        'Label118
        '
        Me.Label118.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(123, 377)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(13, 12)
        Me.Label118.TabIndex = 50
        Me.Label118.Text = "L"
        '
        'Label48
        '
        Me.Label48.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(123, 391)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(13, 12)
        Me.Label48.TabIndex = 51
        Me.Label48.Text = "L"
        '
        'Label34
        '
        Me.Label34.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(8, 378)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(29, 12)
        Me.Label34.TabIndex = 45
        Me.Label34.Text = "短期"
        '
        'Label35
        '
        Me.Label35.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(8, 363)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(29, 12)
        Me.Label35.TabIndex = 43
        Me.Label35.Text = "長期"
        '
        'shpShortGraphColor
        '
        Me.shpShortGraphColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shpShortGraphColor.BackColor = System.Drawing.Color.Fuchsia
        Me.shpShortGraphColor.Location = New System.Drawing.Point(48, 378)
        Me.shpShortGraphColor.Name = "shpShortGraphColor"
        Me.shpShortGraphColor.Size = New System.Drawing.Size(41, C_CLMCORT)
        Me.shpShortGraphColor.TabIndex = 46
        '
        'shpLongGraphColor
        '
        Me.shpLongGraphColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shpLongGraphColor.BackColor = System.Drawing.Color.Blue
        Me.shpLongGraphColor.Location = New System.Drawing.Point(48, 363)
        Me.shpLongGraphColor.Name = "shpLongGraphColor"
        Me.shpLongGraphColor.Size = New System.Drawing.Size(41, C_CLMCORT)
        Me.shpLongGraphColor.TabIndex = 47
        '
        'shpUltimateGraphColor
        '
        Me.shpUltimateGraphColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shpUltimateGraphColor.BackColor = System.Drawing.Color.Green
        Me.shpUltimateGraphColor.Location = New System.Drawing.Point(48, 393)
        Me.shpUltimateGraphColor.Name = "shpUltimateGraphColor"
        Me.shpUltimateGraphColor.Size = New System.Drawing.Size(41, C_CLMCORT)
        Me.shpUltimateGraphColor.TabIndex = 48
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(8, 393)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(29, 12)
        Me.Label33.TabIndex = 44
        Me.Label33.Text = "終局"
        '
        'txtUltimate
        '
        Me.txtUltimate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUltimate.Location = New System.Drawing.Point(291, 365)
        Me.txtUltimate.Name = "txtUltimate"
        Me.txtUltimate.Size = New System.Drawing.Size(20, 19)
        Me.txtUltimate.TabIndex = 42
        '
        'Label44
        '
        Me.Label44.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(210, 393)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(29, 12)
        Me.Label44.TabIndex = 38
        Me.Label44.Text = "短期"
        '
        'pnlShortKColor
        '
        Me.pnlShortKColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlShortKColor.BackColor = System.Drawing.Color.BlueViolet
        Me.pnlShortKColor.Location = New System.Drawing.Point(240, 396)
        Me.pnlShortKColor.Name = "pnlShortKColor"
        Me.pnlShortKColor.Size = New System.Drawing.Size(C_CLMGROUP, 3)
        Me.pnlShortKColor.TabIndex = 39
        '
        'chkPillarLine
        '
        Me.chkPillarLine.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPillarLine.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPillarLine.AutoSize = True
        Me.chkPillarLine.Location = New System.Drawing.Point(212, 365)
        Me.chkPillarLine.Name = "chkPillarLine"
        Me.chkPillarLine.Size = New System.Drawing.Size(75, 22)
        Me.chkPillarLine.TabIndex = 41
        Me.chkPillarLine.Text = "鋼管耐力線"
        Me.chkPillarLine.UseVisualStyleBackColor = True
        '
        'Label47
        '
        Me.Label47.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(258, 393)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(29, 12)
        Me.Label47.TabIndex = 37
        Me.Label47.Text = "終局"
        '
        'pnlUltimateKColor
        '
        Me.pnlUltimateKColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlUltimateKColor.BackColor = System.Drawing.Color.Brown
        Me.pnlUltimateKColor.Location = New System.Drawing.Point(288, 396)
        Me.pnlUltimateKColor.Name = "pnlUltimateKColor"
        Me.pnlUltimateKColor.Size = New System.Drawing.Size(C_CLMGROUP, 3)
        Me.pnlUltimateKColor.TabIndex = 40
        '
        'picNCBaseGraph
        '
        Me.picNCBaseGraph.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picNCBaseGraph.BackColor = System.Drawing.Color.White
        Me.picNCBaseGraph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picNCBaseGraph.Location = New System.Drawing.Point(C_CLMCORT, 46)
        Me.picNCBaseGraph.Name = "picNCBaseGraph"
        Me.picNCBaseGraph.Size = New System.Drawing.Size(300, 308)
        Me.picNCBaseGraph.TabIndex = 36
        Me.picNCBaseGraph.TabStop = False
        '
        'btnNCBaseRecalc
        '
        Me.btnNCBaseRecalc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNCBaseRecalc.Location = New System.Drawing.Point(132, 3)
        Me.btnNCBaseRecalc.Name = "btnNCBaseRecalc"
        Me.btnNCBaseRecalc.Size = New System.Drawing.Size(60, 20)
        Me.btnNCBaseRecalc.TabIndex = 32
        Me.btnNCBaseRecalc.Text = "再計算"
        Me.btnNCBaseRecalc.UseVisualStyleBackColor = True
        Me.btnNCBaseRecalc.Visible = False
        '
        'btnNCBaseHome
        '
        Me.btnNCBaseHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNCBaseHome.Location = New System.Drawing.Point(257, 3)
        Me.btnNCBaseHome.Name = "btnNCBaseHome"
        Me.btnNCBaseHome.Size = New System.Drawing.Size(55, 40)
        Me.btnNCBaseHome.TabIndex = 35
        Me.btnNCBaseHome.Text = "全図"
        Me.btnNCBaseHome.UseVisualStyleBackColor = True
        '
        'btnNCBaseZoomOut
        '
        Me.btnNCBaseZoomOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNCBaseZoomOut.Location = New System.Drawing.Point(197, 23)
        Me.btnNCBaseZoomOut.Name = "btnNCBaseZoomOut"
        Me.btnNCBaseZoomOut.Size = New System.Drawing.Size(55, 20)
        Me.btnNCBaseZoomOut.TabIndex = 34
        Me.btnNCBaseZoomOut.Text = "縮小"
        Me.btnNCBaseZoomOut.UseVisualStyleBackColor = True
        '
        'btnNCBaseZoomIn
        '
        Me.btnNCBaseZoomIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNCBaseZoomIn.Location = New System.Drawing.Point(197, 3)
        Me.btnNCBaseZoomIn.Name = "btnNCBaseZoomIn"
        Me.btnNCBaseZoomIn.Size = New System.Drawing.Size(55, 20)
        Me.btnNCBaseZoomIn.TabIndex = 33
        Me.btnNCBaseZoomIn.Text = "拡大"
        Me.btnNCBaseZoomIn.UseVisualStyleBackColor = True
        '
        'rdoDirectX
        '
        Me.rdoDirectX.AutoSize = True
        Me.rdoDirectX.Checked = True
        Me.rdoDirectX.Location = New System.Drawing.Point(C_CLMCORT, 6)
        Me.rdoDirectX.Name = "rdoDirectX"
        Me.rdoDirectX.Size = New System.Drawing.Size(54, 16)
        Me.rdoDirectX.TabIndex = 30
        Me.rdoDirectX.TabStop = True
        Me.rdoDirectX.Text = "X方向"
        Me.rdoDirectX.UseVisualStyleBackColor = True
        '
        'rdoDirectY
        '
        Me.rdoDirectY.AutoSize = True
        Me.rdoDirectY.Location = New System.Drawing.Point(C_CLMCORT, 28)
        Me.rdoDirectY.Name = "rdoDirectY"
        Me.rdoDirectY.Size = New System.Drawing.Size(54, 16)
        Me.rdoDirectY.TabIndex = 31
        Me.rdoDirectY.Text = "Y方向"
        Me.rdoDirectY.UseVisualStyleBackColor = True
        '
        'picMark
        '
        Me.picMark.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picMark.Image = CType(resources.GetObject("picMark.Image"), System.Drawing.Image)
        Me.picMark.Location = New System.Drawing.Point(98, 362)
        Me.picMark.Name = "picMark"
        Me.picMark.Size = New System.Drawing.Size(77, 43)
        Me.picMark.TabIndex = 49
        Me.picMark.TabStop = False
        '
        'tpgPillarGraph
        '
        Me.tpgPillarGraph.Controls.Add(Me.spc_BelowTab3)
        Me.tpgPillarGraph.Location = New System.Drawing.Point(4, 22)
        Me.tpgPillarGraph.Name = "tpgPillarGraph"
        Me.tpgPillarGraph.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgPillarGraph.Size = New System.Drawing.Size(1058, 428)
        Me.tpgPillarGraph.TabIndex = 2
        Me.tpgPillarGraph.Text = "柱型部-耐力情報・応力グラフ(青)"
        Me.tpgPillarGraph.UseVisualStyleBackColor = True
        '
        'spc_BelowTab3
        '
        Me.spc_BelowTab3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.spc_BelowTab3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spc_BelowTab3.Location = New System.Drawing.Point(3, 3)
        Me.spc_BelowTab3.Name = "spc_BelowTab3"
        '
        'spc_BelowTab3.Panel1
        '
        Me.spc_BelowTab3.Panel1.Controls.Add(Me.btnShowMageExpRc)
        Me.spc_BelowTab3.Panel1.Controls.Add(Me.btnShowSendanExpRc)
        Me.spc_BelowTab3.Panel1.Controls.Add(Me.Label43)
        Me.spc_BelowTab3.Panel1.Controls.Add(Me.dgvPillarGraphList)
        '
        'spc_BelowTab3.Panel2
        '
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.pnlPillarGraph)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.pnlBlueHide)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.Label129)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.Label130)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.Label132)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.Label131)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.Label133)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.Label135)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.Panel8)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.Panel9)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.Panel10)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.Label136)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.picPillarGraph)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.btnPillarHome)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.btnPillarZoomOut)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.btnPillarZoomIn)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.rdoPillarDirectX)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.rdoPillarDirectY)
        Me.spc_BelowTab3.Panel2.Controls.Add(Me.PictureBox2)
        Me.spc_BelowTab3.Size = New System.Drawing.Size(1052, 422)
        Me.spc_BelowTab3.SplitterDistance = 724
        Me.spc_BelowTab3.TabIndex = 0
        '
        'btnShowMageExpRc
        '
        Me.btnShowMageExpRc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShowMageExpRc.Location = New System.Drawing.Point(9, 361)
        Me.btnShowMageExpRc.Name = "btnShowMageExpRc"
        Me.btnShowMageExpRc.Size = New System.Drawing.Size(94, 20)
        Me.btnShowMageExpRc.TabIndex = 194
        Me.btnShowMageExpRc.Text = "曲げ耐力説明"
        Me.btnShowMageExpRc.UseVisualStyleBackColor = True
        '
        'btnShowSendanExpRc
        '
        Me.btnShowSendanExpRc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShowSendanExpRc.Location = New System.Drawing.Point(9, 382)
        Me.btnShowSendanExpRc.Name = "btnShowSendanExpRc"
        Me.btnShowSendanExpRc.Size = New System.Drawing.Size(94, 20)
        Me.btnShowSendanExpRc.TabIndex = 195
        Me.btnShowSendanExpRc.Text = "せん断耐力説明"
        Me.btnShowSendanExpRc.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(120, 359)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(532, 48)
        Me.Label43.TabIndex = 193
        Me.Label43.Text = "モーメント(M)の判定がNGの場合は、立上筋の定着長さが不足している場合があります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・全数にフックをつければOKとな" & _
    "る場合もあります。｢柱型部情報」に戻って再検討をして下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・全数にフックをつけてもNGの場合は、「赤プログラム」によって、アン" & _
    "カーボルトの定着による耐力検定をして下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Q判定:[S-NG][S-OK]：床スラブの支圧耐力を活用"
        '
        'dgvPillarGraphList
        '
        Me.dgvPillarGraphList.AllowUserToResizeColumns = False
        Me.dgvPillarGraphList.AllowUserToResizeRows = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPillarGraphList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvPillarGraphList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPillarGraphList.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvPillarGraphList.Location = New System.Drawing.Point(0, 0)
        Me.dgvPillarGraphList.Name = "dgvPillarGraphList"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPillarGraphList.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvPillarGraphList.RowTemplate.Height = 21
        Me.dgvPillarGraphList.Size = New System.Drawing.Size(725, 345)
        Me.dgvPillarGraphList.TabIndex = 0
        '
        'pnlPillarGraph
        '
        Me.pnlPillarGraph.BackColor = System.Drawing.Color.Transparent
        Me.pnlPillarGraph.Controls.Add(Me.txtResultStress_Final_Pillar)
        Me.pnlPillarGraph.Controls.Add(Me.txtJudge_Final_Pillar)
        Me.pnlPillarGraph.Controls.Add(Me.txtResultStress_Short_Pillar)
        Me.pnlPillarGraph.Controls.Add(Me.txtJudge_Short_Pillar)
        Me.pnlPillarGraph.Controls.Add(Me.Label37)
        Me.pnlPillarGraph.Controls.Add(Me.Label31)
        Me.pnlPillarGraph.Controls.Add(Me.Label28)
        Me.pnlPillarGraph.Location = New System.Drawing.Point(26, 50)
        Me.pnlPillarGraph.Name = "pnlPillarGraph"
        Me.pnlPillarGraph.Size = New System.Drawing.Size(263, 209)
        Me.pnlPillarGraph.TabIndex = 196
        '
        'txtResultStress_Final_Pillar
        '
        Me.txtResultStress_Final_Pillar.BackColor = System.Drawing.SystemColors.Control
        Me.txtResultStress_Final_Pillar.Location = New System.Drawing.Point(104, 123)
        Me.txtResultStress_Final_Pillar.Name = "txtResultStress_Final_Pillar"
        Me.txtResultStress_Final_Pillar.ReadOnly = True
        Me.txtResultStress_Final_Pillar.Size = New System.Drawing.Size(43, 19)
        Me.txtResultStress_Final_Pillar.TabIndex = 213
        Me.txtResultStress_Final_Pillar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtJudge_Final_Pillar
        '
        Me.txtJudge_Final_Pillar.BackColor = System.Drawing.SystemColors.Control
        Me.txtJudge_Final_Pillar.Location = New System.Drawing.Point(31, 123)
        Me.txtJudge_Final_Pillar.Name = "txtJudge_Final_Pillar"
        Me.txtJudge_Final_Pillar.ReadOnly = True
        Me.txtJudge_Final_Pillar.Size = New System.Drawing.Size(53, 19)
        Me.txtJudge_Final_Pillar.TabIndex = 212
        '
        'txtResultStress_Short_Pillar
        '
        Me.txtResultStress_Short_Pillar.BackColor = System.Drawing.SystemColors.Control
        Me.txtResultStress_Short_Pillar.Location = New System.Drawing.Point(104, 81)
        Me.txtResultStress_Short_Pillar.Name = "txtResultStress_Short_Pillar"
        Me.txtResultStress_Short_Pillar.ReadOnly = True
        Me.txtResultStress_Short_Pillar.Size = New System.Drawing.Size(43, 19)
        Me.txtResultStress_Short_Pillar.TabIndex = 211
        Me.txtResultStress_Short_Pillar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtJudge_Short_Pillar
        '
        Me.txtJudge_Short_Pillar.BackColor = System.Drawing.SystemColors.Control
        Me.txtJudge_Short_Pillar.Location = New System.Drawing.Point(31, 81)
        Me.txtJudge_Short_Pillar.Name = "txtJudge_Short_Pillar"
        Me.txtJudge_Short_Pillar.ReadOnly = True
        Me.txtJudge_Short_Pillar.Size = New System.Drawing.Size(53, 19)
        Me.txtJudge_Short_Pillar.TabIndex = 210
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(29, 108)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(29, 12)
        Me.Label37.TabIndex = 1
        Me.Label37.Text = "終局"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(29, 66)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(29, 12)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "短期"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(20, C_CLMGROUP)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(196, 36)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "「アンカーボルト定着計算」がNGです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「フープピッチ」が「設計ハンドブック例」より" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) _
    & "大きい場合にも起こります。"
        '
        'pnlBlueHide
        '
        Me.pnlBlueHide.Location = New System.Drawing.Point(213, 265)
        Me.pnlBlueHide.Name = "pnlBlueHide"
        Me.pnlBlueHide.Size = New System.Drawing.Size(40, 36)
        Me.pnlBlueHide.TabIndex = 92
        Me.pnlBlueHide.Visible = False
        '
        'Label129
        '
        Me.Label129.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(156, 402)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(C_CLMRESRC_B, 12)
        Me.Label129.TabIndex = 90
        Me.Label129.Text = "R"
        '
        'Label130
        '
        Me.Label130.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(156, 388)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(C_CLMRESRC_B, 12)
        Me.Label130.TabIndex = 91
        Me.Label130.Text = "R"
        '
        'Label132
        '
        Me.Label132.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(123, 388)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(13, 12)
        Me.Label132.TabIndex = 88
        Me.Label132.Text = "L"
        '
        'Label131
        '
        Me.Label131.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(8, 389)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(29, 12)
        Me.Label131.TabIndex = 40
        Me.Label131.Text = "短期"
        '
        'Label133
        '
        Me.Label133.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(123, 402)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(13, 12)
        Me.Label133.TabIndex = 89
        Me.Label133.Text = "L"
        '
        'Label135
        '
        Me.Label135.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(8, 374)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(29, 12)
        Me.Label135.TabIndex = 39
        Me.Label135.Text = "長期"
        '
        'Panel8
        '
        Me.Panel8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.BackColor = System.Drawing.Color.Fuchsia
        Me.Panel8.Location = New System.Drawing.Point(48, 389)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(41, C_CLMCORT)
        Me.Panel8.TabIndex = 41
        '
        'Panel9
        '
        Me.Panel9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel9.BackColor = System.Drawing.Color.Blue
        Me.Panel9.Location = New System.Drawing.Point(48, 374)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(41, C_CLMCORT)
        Me.Panel9.TabIndex = 42
        '
        'Panel10
        '
        Me.Panel10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel10.BackColor = System.Drawing.Color.Green
        Me.Panel10.Location = New System.Drawing.Point(48, 404)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(41, C_CLMCORT)
        Me.Panel10.TabIndex = 43
        '
        'Label136
        '
        Me.Label136.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(8, 404)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(29, 12)
        Me.Label136.TabIndex = 38
        Me.Label136.Text = "終局"
        '
        'picPillarGraph
        '
        Me.picPillarGraph.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picPillarGraph.BackColor = System.Drawing.Color.White
        Me.picPillarGraph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPillarGraph.Location = New System.Drawing.Point(C_CLMCORT, 46)
        Me.picPillarGraph.Name = "picPillarGraph"
        Me.picPillarGraph.Size = New System.Drawing.Size(300, 322)
        Me.picPillarGraph.TabIndex = 31
        Me.picPillarGraph.TabStop = False
        '
        'btnPillarHome
        '
        Me.btnPillarHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPillarHome.Location = New System.Drawing.Point(257, 3)
        Me.btnPillarHome.Name = "btnPillarHome"
        Me.btnPillarHome.Size = New System.Drawing.Size(55, 40)
        Me.btnPillarHome.TabIndex = 37
        Me.btnPillarHome.Text = "全図"
        Me.btnPillarHome.UseVisualStyleBackColor = True
        '
        'btnPillarZoomOut
        '
        Me.btnPillarZoomOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPillarZoomOut.Location = New System.Drawing.Point(197, 23)
        Me.btnPillarZoomOut.Name = "btnPillarZoomOut"
        Me.btnPillarZoomOut.Size = New System.Drawing.Size(55, 20)
        Me.btnPillarZoomOut.TabIndex = 36
        Me.btnPillarZoomOut.Text = "縮小"
        Me.btnPillarZoomOut.UseVisualStyleBackColor = True
        '
        'btnPillarZoomIn
        '
        Me.btnPillarZoomIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPillarZoomIn.Location = New System.Drawing.Point(197, 3)
        Me.btnPillarZoomIn.Name = "btnPillarZoomIn"
        Me.btnPillarZoomIn.Size = New System.Drawing.Size(55, 20)
        Me.btnPillarZoomIn.TabIndex = 35
        Me.btnPillarZoomIn.Text = "拡大"
        Me.btnPillarZoomIn.UseVisualStyleBackColor = True
        '
        'rdoPillarDirectX
        '
        Me.rdoPillarDirectX.AutoSize = True
        Me.rdoPillarDirectX.Checked = True
        Me.rdoPillarDirectX.Location = New System.Drawing.Point(C_CLMCORT, 6)
        Me.rdoPillarDirectX.Name = "rdoPillarDirectX"
        Me.rdoPillarDirectX.Size = New System.Drawing.Size(54, 16)
        Me.rdoPillarDirectX.TabIndex = 32
        Me.rdoPillarDirectX.TabStop = True
        Me.rdoPillarDirectX.Text = "X方向"
        Me.rdoPillarDirectX.UseVisualStyleBackColor = True
        '
        'rdoPillarDirectY
        '
        Me.rdoPillarDirectY.AutoSize = True
        Me.rdoPillarDirectY.Location = New System.Drawing.Point(C_CLMCORT, 28)
        Me.rdoPillarDirectY.Name = "rdoPillarDirectY"
        Me.rdoPillarDirectY.Size = New System.Drawing.Size(54, 16)
        Me.rdoPillarDirectY.TabIndex = 33
        Me.rdoPillarDirectY.Text = "Y方向"
        Me.rdoPillarDirectY.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(98, 373)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(77, 43)
        Me.PictureBox2.TabIndex = 44
        Me.PictureBox2.TabStop = False
        '
        'tpgAnchor
        '
        Me.tpgAnchor.Controls.Add(Me.grpR2Info2)
        Me.tpgAnchor.Controls.Add(Me.pnlRedHide)
        Me.tpgAnchor.Controls.Add(Me.lblR2text32)
        Me.tpgAnchor.Controls.Add(Me.lblR2text31)
        Me.tpgAnchor.Controls.Add(Me.Label36)
        Me.tpgAnchor.Controls.Add(Me.Label112)
        Me.tpgAnchor.Controls.Add(Me.grpR2Info1)
        Me.tpgAnchor.Controls.Add(Me.picAnchor02)
        Me.tpgAnchor.Controls.Add(Me.picAnchor01)
        Me.tpgAnchor.Controls.Add(Me.spc_BelowTab4)
        Me.tpgAnchor.Controls.Add(Me.lblHookLoc)
        Me.tpgAnchor.Controls.Add(Me.txtHookNum_Anc)
        Me.tpgAnchor.Controls.Add(Me.lblStressCorT)
        Me.tpgAnchor.Controls.Add(Me.Label53)
        Me.tpgAnchor.Controls.Add(Me.btnShowCalcFlow)
        Me.tpgAnchor.Location = New System.Drawing.Point(4, 22)
        Me.tpgAnchor.Name = "tpgAnchor"
        Me.tpgAnchor.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAnchor.Size = New System.Drawing.Size(1058, 428)
        Me.tpgAnchor.TabIndex = 3
        Me.tpgAnchor.Text = "ｱﾝｶｰﾎﾞﾙﾄ定着計算(赤)"
        Me.tpgAnchor.UseVisualStyleBackColor = True
        '
        'grpR2Info2
        '
        Me.grpR2Info2.Controls.Add(Me.Label108)
        Me.grpR2Info2.Controls.Add(Me.Label65)
        Me.grpR2Info2.Controls.Add(Me.txtStirValidSetNum)
        Me.grpR2Info2.Controls.Add(Me.txtStirShape)
        Me.grpR2Info2.Controls.Add(Me.Label92)
        Me.grpR2Info2.Controls.Add(Me.Label68)
        Me.grpR2Info2.Controls.Add(Me.txtStirNum)
        Me.grpR2Info2.Controls.Add(Me.Label117)
        Me.grpR2Info2.Controls.Add(Me.Label107)
        Me.grpR2Info2.Controls.Add(Me.Label75)
        Me.grpR2Info2.Controls.Add(Me.txtStirValidAllNum)
        Me.grpR2Info2.Controls.Add(Me.Label76)
        Me.grpR2Info2.Location = New System.Drawing.Point(250, C_CLMREMARK)
        Me.grpR2Info2.Name = "grpR2Info2"
        Me.grpR2Info2.Size = New System.Drawing.Size(417, 69)
        Me.grpR2Info2.TabIndex = 236
        Me.grpR2Info2.TabStop = False
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(9, C_CLMGROUP)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(226, 12)
        Me.Label108.TabIndex = 188
        Me.Label108.Text = "スタラップ形状の補強筋(独立柱にはありません)"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(155, 38)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(65, 12)
        Me.Label65.TabIndex = 214
        Me.Label65.Text = "地中梁本数"
        '
        'txtStirValidSetNum
        '
        Me.txtStirValidSetNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirValidSetNum.Location = New System.Drawing.Point(73, 35)
        Me.txtStirValidSetNum.Name = "txtStirValidSetNum"
        Me.txtStirValidSetNum.ReadOnly = True
        Me.txtStirValidSetNum.Size = New System.Drawing.Size(32, 19)
        Me.txtStirValidSetNum.TabIndex = 204
        Me.txtStirValidSetNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStirShape
        '
        Me.txtStirShape.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirShape.Location = New System.Drawing.Point(338, 12)
        Me.txtStirShape.Name = "txtStirShape"
        Me.txtStirShape.ReadOnly = True
        Me.txtStirShape.Size = New System.Drawing.Size(32, 19)
        Me.txtStirShape.TabIndex = 203
        Me.txtStirShape.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(9, 38)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(53, 12)
        Me.Label92.TabIndex = 211
        Me.Label92.Text = "有効組数"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(259, 38)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(C_CLMREMARK, 12)
        Me.Label68.TabIndex = 189
        Me.Label68.Text = "本"
        '
        'txtStirNum
        '
        Me.txtStirNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirNum.Location = New System.Drawing.Point(225, 35)
        Me.txtStirNum.Name = "txtStirNum"
        Me.txtStirNum.ReadOnly = True
        Me.txtStirNum.Size = New System.Drawing.Size(32, 19)
        Me.txtStirNum.TabIndex = 205
        Me.txtStirNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(282, C_CLMGROUP)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(29, 12)
        Me.Label117.TabIndex = 228
        Me.Label117.Text = "本数"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(113, 38)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(C_CLMREMARK, 12)
        Me.Label107.TabIndex = 190
        Me.Label107.Text = "組"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(282, 38)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(53, 12)
        Me.Label75.TabIndex = 224
        Me.Label75.Text = "有効本数"
        '
        'txtStirValidAllNum
        '
        Me.txtStirValidAllNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirValidAllNum.Location = New System.Drawing.Point(338, 35)
        Me.txtStirValidAllNum.Name = "txtStirValidAllNum"
        Me.txtStirValidAllNum.ReadOnly = True
        Me.txtStirValidAllNum.Size = New System.Drawing.Size(32, 19)
        Me.txtStirValidAllNum.TabIndex = 206
        Me.txtStirValidAllNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(387, 38)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(C_CLMREMARK, 12)
        Me.Label76.TabIndex = 225
        Me.Label76.Text = "本"
        '
        'pnlRedHide
        '
        Me.pnlRedHide.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnlRedHide.Location = New System.Drawing.Point(727, 35)
        Me.pnlRedHide.Name = "pnlRedHide"
        Me.pnlRedHide.Size = New System.Drawing.Size(57, 34)
        Me.pnlRedHide.TabIndex = 234
        Me.pnlRedHide.Visible = False
        '
        'lblR2text32
        '
        Me.lblR2text32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblR2text32.AutoSize = True
        Me.lblR2text32.Location = New System.Drawing.Point(963, 223)
        Me.lblR2text32.Name = "lblR2text32"
        Me.lblR2text32.Size = New System.Drawing.Size(85, 12)
        Me.lblR2text32.TabIndex = 233
        Me.lblR2text32.Text = "(クリックして拡大)"
        '
        'lblR2text31
        '
        Me.lblR2text31.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblR2text31.AutoSize = True
        Me.lblR2text31.Location = New System.Drawing.Point(876, 207)
        Me.lblR2text31.Name = "lblR2text31"
        Me.lblR2text31.Size = New System.Drawing.Size(167, 12)
        Me.lblR2text31.TabIndex = 232
        Me.lblR2text31.Text = "スタラップ形状の補強筋による効果"
        '
        'Label36
        '
        Me.Label36.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(963, 28)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(85, 12)
        Me.Label36.TabIndex = 231
        Me.Label36.Text = "(クリックして拡大)"
        '
        'Label112
        '
        Me.Label112.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(876, 9)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(115, 12)
        Me.Label112.TabIndex = 230
        Me.Label112.Text = "立上り筋毎の付着長さ"
        '
        'grpR2Info1
        '
        Me.grpR2Info1.Controls.Add(Me.Label106)
        Me.grpR2Info1.Controls.Add(Me.txtStirIsolateNum)
        Me.grpR2Info1.Controls.Add(Me.txtStirCornerNum)
        Me.grpR2Info1.Controls.Add(Me.txtStirSideNum)
        Me.grpR2Info1.Controls.Add(Me.txtStirMidNum)
        Me.grpR2Info1.Controls.Add(Me.Label11)
        Me.grpR2Info1.Controls.Add(Me.Label104)
        Me.grpR2Info1.Controls.Add(Me.Label105)
        Me.grpR2Info1.Location = New System.Drawing.Point(80, 4)
        Me.grpR2Info1.Name = "grpR2Info1"
        Me.grpR2Info1.Size = New System.Drawing.Size(119, 116)
        Me.grpR2Info1.TabIndex = 229
        Me.grpR2Info1.TabStop = False
        Me.grpR2Info1.Text = "有効地中梁の本数"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(6, C_CLMREMARK)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(29, 12)
        Me.Label106.TabIndex = 194
        Me.Label106.Text = "中柱"
        '
        'txtStirIsolateNum
        '
        Me.txtStirIsolateNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirIsolateNum.Location = New System.Drawing.Point(55, 87)
        Me.txtStirIsolateNum.Name = "txtStirIsolateNum"
        Me.txtStirIsolateNum.ReadOnly = True
        Me.txtStirIsolateNum.Size = New System.Drawing.Size(32, 19)
        Me.txtStirIsolateNum.TabIndex = 198
        Me.txtStirIsolateNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStirCornerNum
        '
        Me.txtStirCornerNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirCornerNum.Location = New System.Drawing.Point(55, 62)
        Me.txtStirCornerNum.Name = "txtStirCornerNum"
        Me.txtStirCornerNum.ReadOnly = True
        Me.txtStirCornerNum.Size = New System.Drawing.Size(32, 19)
        Me.txtStirCornerNum.TabIndex = 197
        Me.txtStirCornerNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStirSideNum
        '
        Me.txtStirSideNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirSideNum.Location = New System.Drawing.Point(55, 39)
        Me.txtStirSideNum.Name = "txtStirSideNum"
        Me.txtStirSideNum.ReadOnly = True
        Me.txtStirSideNum.Size = New System.Drawing.Size(32, 19)
        Me.txtStirSideNum.TabIndex = 196
        Me.txtStirSideNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStirMidNum
        '
        Me.txtStirMidNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirMidNum.Location = New System.Drawing.Point(55, C_CLMGROUP)
        Me.txtStirMidNum.Name = "txtStirMidNum"
        Me.txtStirMidNum.ReadOnly = True
        Me.txtStirMidNum.Size = New System.Drawing.Size(32, 19)
        Me.txtStirMidNum.TabIndex = 195
        Me.txtStirMidNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 92)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 12)
        Me.Label11.TabIndex = 192
        Me.Label11.Text = "独立柱"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(6, 65)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(29, 12)
        Me.Label104.TabIndex = 191
        Me.Label104.Text = "隅柱"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(6, 42)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(29, 12)
        Me.Label105.TabIndex = 193
        Me.Label105.Text = "側柱"
        '
        'picAnchor02
        '
        Me.picAnchor02.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picAnchor02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picAnchor02.Location = New System.Drawing.Point(878, 238)
        Me.picAnchor02.Name = "picAnchor02"
        Me.picAnchor02.Size = New System.Drawing.Size(169, 160)
        Me.picAnchor02.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAnchor02.TabIndex = 172
        Me.picAnchor02.TabStop = False
        '
        'picAnchor01
        '
        Me.picAnchor01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picAnchor01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picAnchor01.Location = New System.Drawing.Point(878, 45)
        Me.picAnchor01.Name = "picAnchor01"
        Me.picAnchor01.Size = New System.Drawing.Size(169, 151)
        Me.picAnchor01.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAnchor01.TabIndex = 171
        Me.picAnchor01.TabStop = False
        '
        'spc_BelowTab4
        '
        Me.spc_BelowTab4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spc_BelowTab4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.spc_BelowTab4.Location = New System.Drawing.Point(6, 125)
        Me.spc_BelowTab4.Name = "spc_BelowTab4"
        '
        'spc_BelowTab4.Panel1
        '
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.Label22)
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.Label116)
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.lblJudge1)
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.txtResultStress_Short)
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.txtStirPower_Short)
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.txtJudge_Short)
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.Label74)
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.Label55)
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.Label21)
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.txtAnchorStress_Short)
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.txtStressSum_Short)
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.Label110)
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.lblR2text21)
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.dgvCalcReinStress_Short)
        Me.spc_BelowTab4.Panel1.Controls.Add(Me.Label70)
        '
        'spc_BelowTab4.Panel2
        '
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.Label23)
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.Label3)
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.lblJudge2)
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.Label20)
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.txtResultStress_Final)
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.txtAnchorStress_Final)
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.txtStirPower_Final)
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.dgvCalcReinStress_Final)
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.txtJudge_Final)
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.Label24)
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.Label25)
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.txtStressSum_Final)
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.Label26)
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.lblR2text22)
        Me.spc_BelowTab4.Panel2.Controls.Add(Me.Label27)
        Me.spc_BelowTab4.Size = New System.Drawing.Size(860, 297)
        Me.spc_BelowTab4.SplitterDistance = 430
        Me.spc_BelowTab4.TabIndex = 0
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(4, 6)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(31, 12)
        Me.Label22.TabIndex = 231
        Me.Label22.Text = "短期"
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(283, 6)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(20, 12)
        Me.Label116.TabIndex = 227
        Me.Label116.Text = "KN"
        '
        'lblJudge1
        '
        Me.lblJudge1.AutoSize = True
        Me.lblJudge1.Location = New System.Drawing.Point(256, 247)
        Me.lblJudge1.Name = "lblJudge1"
        Me.lblJudge1.Size = New System.Drawing.Size(75, 12)
        Me.lblJudge1.TabIndex = 226
        Me.lblJudge1.Text = "D = A/(B+C) "
        '
        'txtResultStress_Short
        '
        Me.txtResultStress_Short.BackColor = System.Drawing.SystemColors.Control
        Me.txtResultStress_Short.Location = New System.Drawing.Point(170, 244)
        Me.txtResultStress_Short.Name = "txtResultStress_Short"
        Me.txtResultStress_Short.ReadOnly = True
        Me.txtResultStress_Short.Size = New System.Drawing.Size(43, 19)
        Me.txtResultStress_Short.TabIndex = 209
        Me.txtResultStress_Short.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStirPower_Short
        '
        Me.txtStirPower_Short.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirPower_Short.Location = New System.Drawing.Point(224, 218)
        Me.txtStirPower_Short.Name = "txtStirPower_Short"
        Me.txtStirPower_Short.ReadOnly = True
        Me.txtStirPower_Short.Size = New System.Drawing.Size(56, 19)
        Me.txtStirPower_Short.TabIndex = 207
        Me.txtStirPower_Short.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtJudge_Short
        '
        Me.txtJudge_Short.BackColor = System.Drawing.SystemColors.Control
        Me.txtJudge_Short.Location = New System.Drawing.Point(97, 244)
        Me.txtJudge_Short.Name = "txtJudge_Short"
        Me.txtJudge_Short.ReadOnly = True
        Me.txtJudge_Short.Size = New System.Drawing.Size(53, 19)
        Me.txtJudge_Short.TabIndex = 208
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(286, 197)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(20, 12)
        Me.Label74.TabIndex = 223
        Me.Label74.Text = "KN"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(5, 23)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(87, 12)
        Me.Label55.TabIndex = 215
        Me.Label55.Text = "①立上筋の耐力"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(55, 6)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(159, 12)
        Me.Label21.TabIndex = 217
        Me.Label21.Text = "アンカーボルトの定着強度･･･(A)"
        '
        'txtAnchorStress_Short
        '
        Me.txtAnchorStress_Short.BackColor = System.Drawing.SystemColors.Control
        Me.txtAnchorStress_Short.Location = New System.Drawing.Point(220, 3)
        Me.txtAnchorStress_Short.Name = "txtAnchorStress_Short"
        Me.txtAnchorStress_Short.ReadOnly = True
        Me.txtAnchorStress_Short.Size = New System.Drawing.Size(56, 19)
        Me.txtAnchorStress_Short.TabIndex = 199
        Me.txtAnchorStress_Short.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStressSum_Short
        '
        Me.txtStressSum_Short.BackColor = System.Drawing.SystemColors.Control
        Me.txtStressSum_Short.Location = New System.Drawing.Point(224, 194)
        Me.txtStressSum_Short.Name = "txtStressSum_Short"
        Me.txtStressSum_Short.ReadOnly = True
        Me.txtStressSum_Short.Size = New System.Drawing.Size(56, 19)
        Me.txtStressSum_Short.TabIndex = 202
        Me.txtStressSum_Short.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(8, 197)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(208, 12)
        Me.Label110.TabIndex = 212
        Me.Label110.Text = "立上筋の耐力(Σmin(付着、引張))･･･(B)"
        '
        'lblR2text21
        '
        Me.lblR2text21.AutoSize = True
        Me.lblR2text21.Location = New System.Drawing.Point(8, 221)
        Me.lblR2text21.Name = "lblR2text21"
        Me.lblR2text21.Size = New System.Drawing.Size(193, 12)
        Me.lblR2text21.TabIndex = 219
        Me.lblR2text21.Text = "②スタラップ形状の補強筋の耐力･･･(C)"
        '
        'dgvCalcReinStress_Short
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCalcReinStress_Short.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvCalcReinStress_Short.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCalcReinStress_Short.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgvCalcReinStress_Short.Location = New System.Drawing.Point(7, 38)
        Me.dgvCalcReinStress_Short.Name = "dgvCalcReinStress_Short"
        Me.dgvCalcReinStress_Short.ReadOnly = True
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCalcReinStress_Short.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.dgvCalcReinStress_Short.RowTemplate.Height = 21
        Me.dgvCalcReinStress_Short.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.dgvCalcReinStress_Short.Size = New System.Drawing.Size(412, 150)
        Me.dgvCalcReinStress_Short.TabIndex = 201
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(8, 247)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(72, 12)
        Me.Label70.TabIndex = 210
        Me.Label70.Text = "③判定･･･(D)"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.Location = New System.Drawing.Point(3, 6)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(31, 12)
        Me.Label23.TabIndex = 231
        Me.Label23.Text = "終局"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(280, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 12)
        Me.Label3.TabIndex = 230
        Me.Label3.Text = "KN"
        '
        'lblJudge2
        '
        Me.lblJudge2.AutoSize = True
        Me.lblJudge2.Location = New System.Drawing.Point(256, 249)
        Me.lblJudge2.Name = "lblJudge2"
        Me.lblJudge2.Size = New System.Drawing.Size(75, 12)
        Me.lblJudge2.TabIndex = 226
        Me.lblJudge2.Text = "D = A/(B+C) "
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(52, 6)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(159, 12)
        Me.Label20.TabIndex = 229
        Me.Label20.Text = "アンカーボルトの定着強度･･･(A)"
        '
        'txtResultStress_Final
        '
        Me.txtResultStress_Final.BackColor = System.Drawing.SystemColors.Control
        Me.txtResultStress_Final.Location = New System.Drawing.Point(170, 246)
        Me.txtResultStress_Final.Name = "txtResultStress_Final"
        Me.txtResultStress_Final.ReadOnly = True
        Me.txtResultStress_Final.Size = New System.Drawing.Size(43, 19)
        Me.txtResultStress_Final.TabIndex = 209
        Me.txtResultStress_Final.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnchorStress_Final
        '
        Me.txtAnchorStress_Final.BackColor = System.Drawing.SystemColors.Control
        Me.txtAnchorStress_Final.Location = New System.Drawing.Point(217, 3)
        Me.txtAnchorStress_Final.Name = "txtAnchorStress_Final"
        Me.txtAnchorStress_Final.ReadOnly = True
        Me.txtAnchorStress_Final.Size = New System.Drawing.Size(56, 19)
        Me.txtAnchorStress_Final.TabIndex = 228
        Me.txtAnchorStress_Final.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStirPower_Final
        '
        Me.txtStirPower_Final.BackColor = System.Drawing.SystemColors.Control
        Me.txtStirPower_Final.Location = New System.Drawing.Point(224, 218)
        Me.txtStirPower_Final.Name = "txtStirPower_Final"
        Me.txtStirPower_Final.ReadOnly = True
        Me.txtStirPower_Final.Size = New System.Drawing.Size(56, 19)
        Me.txtStirPower_Final.TabIndex = 207
        Me.txtStirPower_Final.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dgvCalcReinStress_Final
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCalcReinStress_Final.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvCalcReinStress_Final.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCalcReinStress_Final.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgvCalcReinStress_Final.Location = New System.Drawing.Point(5, 38)
        Me.dgvCalcReinStress_Final.Name = "dgvCalcReinStress_Final"
        Me.dgvCalcReinStress_Final.ReadOnly = True
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCalcReinStress_Final.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvCalcReinStress_Final.RowTemplate.Height = 21
        Me.dgvCalcReinStress_Final.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.dgvCalcReinStress_Final.Size = New System.Drawing.Size(412, 150)
        Me.dgvCalcReinStress_Final.TabIndex = 201
        '
        'txtJudge_Final
        '
        Me.txtJudge_Final.BackColor = System.Drawing.SystemColors.Control
        Me.txtJudge_Final.Location = New System.Drawing.Point(97, 246)
        Me.txtJudge_Final.Name = "txtJudge_Final"
        Me.txtJudge_Final.ReadOnly = True
        Me.txtJudge_Final.Size = New System.Drawing.Size(53, 19)
        Me.txtJudge_Final.TabIndex = 208
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(3, 23)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(87, 12)
        Me.Label24.TabIndex = 215
        Me.Label24.Text = "①立上筋の耐力"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(8, 197)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(208, 12)
        Me.Label25.TabIndex = 212
        Me.Label25.Text = "立上筋の耐力(Σmin(付着、引張))･･･(B)"
        '
        'txtStressSum_Final
        '
        Me.txtStressSum_Final.BackColor = System.Drawing.SystemColors.Control
        Me.txtStressSum_Final.Location = New System.Drawing.Point(224, 194)
        Me.txtStressSum_Final.Name = "txtStressSum_Final"
        Me.txtStressSum_Final.ReadOnly = True
        Me.txtStressSum_Final.Size = New System.Drawing.Size(56, 19)
        Me.txtStressSum_Final.TabIndex = 202
        Me.txtStressSum_Final.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(286, 197)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(20, 12)
        Me.Label26.TabIndex = 223
        Me.Label26.Text = "KN"
        '
        'lblR2text22
        '
        Me.lblR2text22.AutoSize = True
        Me.lblR2text22.Location = New System.Drawing.Point(8, 221)
        Me.lblR2text22.Name = "lblR2text22"
        Me.lblR2text22.Size = New System.Drawing.Size(193, 12)
        Me.lblR2text22.TabIndex = 219
        Me.lblR2text22.Text = "②スタラップ形状の補強筋の耐力･･･(C)"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(8, 249)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(72, 12)
        Me.Label27.TabIndex = 210
        Me.Label27.Text = "③判定･･･(D)"
        '
        'lblHookLoc
        '
        Me.lblHookLoc.AutoSize = True
        Me.lblHookLoc.Location = New System.Drawing.Point(415, 99)
        Me.lblHookLoc.Name = "lblHookLoc"
        Me.lblHookLoc.Size = New System.Drawing.Size(C_CLMREMARK, 12)
        Me.lblHookLoc.TabIndex = 222
        Me.lblHookLoc.Text = "本"
        '
        'txtHookNum_Anc
        '
        Me.txtHookNum_Anc.BackColor = System.Drawing.SystemColors.Control
        Me.txtHookNum_Anc.Location = New System.Drawing.Point(366, 96)
        Me.txtHookNum_Anc.Name = "txtHookNum_Anc"
        Me.txtHookNum_Anc.ReadOnly = True
        Me.txtHookNum_Anc.Size = New System.Drawing.Size(43, 19)
        Me.txtHookNum_Anc.TabIndex = 200
        Me.txtHookNum_Anc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStressCorT
        '
        Me.lblStressCorT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStressCorT.Location = New System.Drawing.Point(4, C_CLMREMARK)
        Me.lblStressCorT.Name = "lblStressCorT"
        Me.lblStressCorT.Size = New System.Drawing.Size(70, C_CLMGROUP)
        Me.lblStressCorT.TabIndex = 220
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(257, 100)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(107, 12)
        Me.Label53.TabIndex = 221
        Me.Label53.Text = "1辺あたりのフック本数"
        '
        'btnShowCalcFlow
        '
        Me.btnShowCalcFlow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShowCalcFlow.Location = New System.Drawing.Point(740, 100)
        Me.btnShowCalcFlow.Name = "btnShowCalcFlow"
        Me.btnShowCalcFlow.Size = New System.Drawing.Size(126, 20)
        Me.btnShowCalcFlow.TabIndex = 235
        Me.btnShowCalcFlow.Text = "定着計算フローの表示"
        Me.btnShowCalcFlow.UseVisualStyleBackColor = True
        '
        'btnEnvironment
        '
        Me.btnEnvironment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEnvironment.Location = New System.Drawing.Point(868, 29)
        Me.btnEnvironment.Name = "btnEnvironment"
        Me.btnEnvironment.Size = New System.Drawing.Size(47, 33)
        Me.btnEnvironment.TabIndex = 81
        Me.btnEnvironment.Text = "共通"
        Me.btnEnvironment.UseVisualStyleBackColor = True
        '
        'txtGammaValueX
        '
        Me.txtGammaValueX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGammaValueX.BackColor = System.Drawing.SystemColors.Control
        Me.txtGammaValueX.Location = New System.Drawing.Point(967, 29)
        Me.txtGammaValueX.Name = "txtGammaValueX"
        Me.txtGammaValueX.ReadOnly = True
        Me.txtGammaValueX.Size = New System.Drawing.Size(43, 19)
        Me.txtGammaValueX.TabIndex = 80
        '
        'txtGammaValueY
        '
        Me.txtGammaValueY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGammaValueY.BackColor = System.Drawing.SystemColors.Control
        Me.txtGammaValueY.Location = New System.Drawing.Point(1030, 29)
        Me.txtGammaValueY.Name = "txtGammaValueY"
        Me.txtGammaValueY.ReadOnly = True
        Me.txtGammaValueY.Size = New System.Drawing.Size(43, 19)
        Me.txtGammaValueY.TabIndex = 79
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(1016, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(C_CLMRESRC_B, 12)
        Me.Label2.TabIndex = 87
        Me.Label2.Text = "y:"
        '
        'Label62
        '
        Me.Label62.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(921, 32)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(41, 12)
        Me.Label62.TabIndex = 86
        Me.Label62.Text = "γ値 x:"
        '
        'txtFcValue
        '
        Me.txtFcValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFcValue.BackColor = System.Drawing.SystemColors.Control
        Me.txtFcValue.Location = New System.Drawing.Point(1030, 47)
        Me.txtFcValue.Name = "txtFcValue"
        Me.txtFcValue.ReadOnly = True
        Me.txtFcValue.Size = New System.Drawing.Size(43, 19)
        Me.txtFcValue.TabIndex = 85
        '
        'txtShortLoad
        '
        Me.txtShortLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShortLoad.BackColor = System.Drawing.SystemColors.Control
        Me.txtShortLoad.Location = New System.Drawing.Point(812, 43)
        Me.txtShortLoad.Name = "txtShortLoad"
        Me.txtShortLoad.ReadOnly = True
        Me.txtShortLoad.Size = New System.Drawing.Size(50, 19)
        Me.txtShortLoad.TabIndex = 84
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(921, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 12)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "ｺﾝｸﾘｰﾄ強度(N/㎟)："
        '
        'Label39
        '
        Me.Label39.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(810, 28)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(53, 12)
        Me.Label39.TabIndex = 83
        Me.Label39.Text = "荷重条件"
        '
        'Label42
        '
        Me.Label42.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(693, 28)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(92, 12)
        Me.Label42.TabIndex = 83
        Me.Label42.Text = "設定フープ筋間隔"
        '
        'txtHoopPitch
        '
        Me.txtHoopPitch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHoopPitch.BackColor = System.Drawing.SystemColors.Control
        Me.txtHoopPitch.Location = New System.Drawing.Point(692, 43)
        Me.txtHoopPitch.Name = "txtHoopPitch"
        Me.txtHoopPitch.ReadOnly = True
        Me.txtHoopPitch.Size = New System.Drawing.Size(112, 19)
        Me.txtHoopPitch.TabIndex = 84
        '
        'btnVBrace
        '
        Me.btnVBrace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVBrace.Location = New System.Drawing.Point(429, 43)
        Me.btnVBrace.Name = "btnVBrace"
        Me.btnVBrace.Size = New System.Drawing.Size(122, 20)
        Me.btnVBrace.TabIndex = 88
        Me.btnVBrace.Text = "Vブレース交点工法"
        Me.btnVBrace.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(559, 28)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(83, 12)
        Me.Label45.TabIndex = 83
        Me.Label45.Text = "圧縮・引張領域"
        '
        'txtSetCorT
        '
        Me.txtSetCorT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSetCorT.BackColor = System.Drawing.SystemColors.Control
        Me.txtSetCorT.Location = New System.Drawing.Point(557, 43)
        Me.txtSetCorT.Name = "txtSetCorT"
        Me.txtSetCorT.ReadOnly = True
        Me.txtSetCorT.Size = New System.Drawing.Size(130, 19)
        Me.txtSetCorT.TabIndex = 84
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 733)
        Me.Controls.Add(Me.btnVBrace)
        Me.Controls.Add(Me.btnEnvironment)
        Me.Controls.Add(Me.txtGammaValueX)
        Me.Controls.Add(Me.txtGammaValueY)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label62)
        Me.Controls.Add(Me.txtFcValue)
        Me.Controls.Add(Me.txtSetCorT)
        Me.Controls.Add(Me.txtHoopPitch)
        Me.Controls.Add(Me.Label45)
        Me.Controls.Add(Me.txtShortLoad)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.spcFull)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.mnuStrip)
        Me.MainMenuStrip = Me.mnuStrip
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NCベースP柱脚検定 ver3"
        Me.mnuStrip.ResumeLayout(False)
        Me.mnuStrip.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.spcFull.Panel1.ResumeLayout(False)
        Me.spcFull.Panel1.PerformLayout()
        Me.spcFull.Panel2.ResumeLayout(False)
        CType(Me.spcFull, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcFull.ResumeLayout(False)
        CType(Me.dgvColumnList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpgColumnInfo.ResumeLayout(False)
        Me.spc_BelowTab1.Panel1.ResumeLayout(False)
        Me.spc_BelowTab1.Panel1.PerformLayout()
        Me.spc_BelowTab1.Panel2.ResumeLayout(False)
        CType(Me.spc_BelowTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spc_BelowTab1.ResumeLayout(False)
        CType(Me.picNCBasePlan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spc_BelowTab1R.Panel1.ResumeLayout(False)
        Me.spc_BelowTab1R.Panel1.PerformLayout()
        Me.spc_BelowTab1R.Panel2.ResumeLayout(False)
        CType(Me.spc_BelowTab1R, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spc_BelowTab1R.ResumeLayout(False)
        CType(Me.picHoopName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPillarPlan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNCSlab.ResumeLayout(False)
        Me.grpNCSlab.PerformLayout()
        Me.grpBase.ResumeLayout(False)
        Me.grpBase.PerformLayout()
        CType(Me.picBaseStirNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAnchor.ResumeLayout(False)
        Me.grpAnchor.PerformLayout()
        Me.tpgColumnGraph.ResumeLayout(False)
        Me.spc_BelowTab2.Panel1.ResumeLayout(False)
        Me.spc_BelowTab2.Panel1.PerformLayout()
        Me.spc_BelowTab2.Panel2.ResumeLayout(False)
        Me.spc_BelowTab2.Panel2.PerformLayout()
        CType(Me.spc_BelowTab2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spc_BelowTab2.ResumeLayout(False)
        CType(Me.dgvNCBaseGraphList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNCBaseGraph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMark, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgPillarGraph.ResumeLayout(False)
        Me.spc_BelowTab3.Panel1.ResumeLayout(False)
        Me.spc_BelowTab3.Panel1.PerformLayout()
        Me.spc_BelowTab3.Panel2.ResumeLayout(False)
        Me.spc_BelowTab3.Panel2.PerformLayout()
        CType(Me.spc_BelowTab3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spc_BelowTab3.ResumeLayout(False)
        CType(Me.dgvPillarGraphList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPillarGraph.ResumeLayout(False)
        Me.pnlPillarGraph.PerformLayout()
        CType(Me.picPillarGraph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgAnchor.ResumeLayout(False)
        Me.tpgAnchor.PerformLayout()
        Me.grpR2Info2.ResumeLayout(False)
        Me.grpR2Info2.PerformLayout()
        Me.grpR2Info1.ResumeLayout(False)
        Me.grpR2Info1.PerformLayout()
        CType(Me.picAnchor02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAnchor01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spc_BelowTab4.Panel1.ResumeLayout(False)
        Me.spc_BelowTab4.Panel1.PerformLayout()
        Me.spc_BelowTab4.Panel2.ResumeLayout(False)
        Me.spc_BelowTab4.Panel2.PerformLayout()
        CType(Me.spc_BelowTab4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spc_BelowTab4.ResumeLayout(False)
        CType(Me.dgvCalcReinStress_Short, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCalcReinStress_Final, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
