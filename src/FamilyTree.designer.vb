Partial Class FamilyTree
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FamilyTree))
        Me.stat = New System.Windows.Forms.StatusStrip
        Me.tool = New System.Windows.Forms.ToolStrip
        Me.toolNewFamilyTree = New System.Windows.Forms.ToolStripButton
        Me.toolOpenFamilyTree = New System.Windows.Forms.ToolStripButton
        Me.toolSaveFamilyTree = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.toolCopy = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator
        Me.toolPrint = New System.Windows.Forms.ToolStripButton
        Me.toolPrintPreview = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.toolNewPerson = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.toolNewFamily = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.toolNewRelation = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.toolAddBackGround = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator
        Me.toolChronologicalTable = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator
        Me.toolDispInfo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator
        Me.toolLabelDrawPer = New System.Windows.Forms.ToolStripLabel
        Me.toolDrawPer = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator
        Me.tooldownPublic = New System.Windows.Forms.ToolStripDropDownButton
        Me.tooldownPublicWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator
        Me.tooldownPublicUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.tooldownPublicOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.timerDraw = New System.Windows.Forms.Timer(Me.components)
        Me.mnu = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNewFamilyTree = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuOpenFamilyTree = New System.Windows.Forms.ToolStripMenuItem
        Me.toolSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddSaveFamilyTree = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaveFamilyTree = New System.Windows.Forms.ToolStripMenuItem
        Me.toolSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrintPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrintSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPersonHTML = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExportExcel = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExportFamilyTree = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExportCSV = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExportDistribution = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInportExcel = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPublicUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPublicOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNewPerson = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelPerson = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditPersonID = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuNewFamily = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelFamily = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditFamilyID = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuNewRelation = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelRelation = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditRelationID = New System.Windows.Forms.ToolStripMenuItem
        Me.toolSep3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddBackGround = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuClearBackGround = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddSpaceUp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddSpaceLeft = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddSpaceBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddSpaceRight = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdjustmentSpace = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChronologicalTable = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDispInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDispObject = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDispPersonObject = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDispFamilyObject = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDispRelationObject = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDispBackGround = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDispGrid = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTool = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetting = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpOnline = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMyURL = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPaidURL = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLicense = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPublicWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuVersion = New System.Windows.Forms.ToolStripMenuItem
        Me.spliter = New System.Windows.Forms.SplitContainer
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.cmnuMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuNewPerson = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDelPerson = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuNewFamily = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDelFamily = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuNewRelation = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDelRelation = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuAddBackGround = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuClearBackGround = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuAddSpaceUp = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuAddSpaceLeft = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuAddSpaceBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuAddSpaceRight = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuAdjustmentSpace = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuZOrderTop = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuZOrderBack = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuSelectFamilyPersonSep = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuSelectFamilyPerson = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuSelectClearAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tabMainPage = New System.Windows.Forms.TabPage
        Me.picChangeFrame = New System.Windows.Forms.PictureBox
        Me.picMain = New System.Windows.Forms.PictureBox
        Me.tabEdit = New System.Windows.Forms.TabControl
        Me.tabEditPerson = New System.Windows.Forms.TabPage
        Me.chkUnknownBirthDay = New System.Windows.Forms.CheckBox
        Me.lblEvent = New System.Windows.Forms.Label
        Me.btnEvent = New System.Windows.Forms.Button
        Me.btnBirthDayWareki = New System.Windows.Forms.Button
        Me.btnDeathDayWareki = New System.Windows.Forms.Button
        Me.lblLinePercentDadMam = New System.Windows.Forms.Label
        Me.lblLinePercentSpouse = New System.Windows.Forms.Label
        Me.nudLinePercentDadMam = New System.Windows.Forms.NumericUpDown
        Me.nudLinePercentSpouse = New System.Windows.Forms.NumericUpDown
        Me.chkPersonHideAge = New System.Windows.Forms.CheckBox
        Me.chkPersonHideNickName = New System.Windows.Forms.CheckBox
        Me.chkPersonVertical = New System.Windows.Forms.CheckBox
        Me.txtDeathDay = New System.Windows.Forms.MaskedTextBox
        Me.txtBirthDay = New System.Windows.Forms.MaskedTextBox
        Me.btnID = New System.Windows.Forms.Button
        Me.btnMap = New System.Windows.Forms.Button
        Me.btnDelPerson = New System.Windows.Forms.Button
        Me.lblDispSize = New System.Windows.Forms.Label
        Me.cmbDispSize = New System.Windows.Forms.ComboBox
        Me.txtAge = New System.Windows.Forms.TextBox
        Me.btnNewPerson = New System.Windows.Forms.Button
        Me.lblMemo = New System.Windows.Forms.Label
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.lblCellphoneNumber = New System.Windows.Forms.Label
        Me.txtCellphoneNumber = New System.Windows.Forms.TextBox
        Me.lblTelNumber = New System.Windows.Forms.Label
        Me.txtTelNumber = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.lblZipCode = New System.Windows.Forms.Label
        Me.txtZipCode = New System.Windows.Forms.TextBox
        Me.lblSpouse = New System.Windows.Forms.Label
        Me.cmbSpouse = New System.Windows.Forms.ComboBox
        Me.lblMam = New System.Windows.Forms.Label
        Me.cmbMam = New System.Windows.Forms.ComboBox
        Me.lblDad = New System.Windows.Forms.Label
        Me.cmbDad = New System.Windows.Forms.ComboBox
        Me.lblSex = New System.Windows.Forms.Label
        Me.cmbSex = New System.Windows.Forms.ComboBox
        Me.lblBlood = New System.Windows.Forms.Label
        Me.cmbBlood = New System.Windows.Forms.ComboBox
        Me.chkDeath = New System.Windows.Forms.CheckBox
        Me.lblBirthDay = New System.Windows.Forms.Label
        Me.picFace = New System.Windows.Forms.PictureBox
        Me.btnOpenFileDialog = New System.Windows.Forms.Button
        Me.txtPicPath = New System.Windows.Forms.TextBox
        Me.lblPic = New System.Windows.Forms.Label
        Me.txtNickName = New System.Windows.Forms.TextBox
        Me.lblNickName = New System.Windows.Forms.Label
        Me.txtFirstNameX = New System.Windows.Forms.TextBox
        Me.txtLastNameX = New System.Windows.Forms.TextBox
        Me.lblKana = New System.Windows.Forms.Label
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.lblID = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.tabEditFamily = New System.Windows.Forms.TabPage
        Me.lblFamilyFont = New System.Windows.Forms.Label
        Me.btnFamilyFont = New System.Windows.Forms.Button
        Me.picFamilyPic = New System.Windows.Forms.PictureBox
        Me.btnFamilyPic = New System.Windows.Forms.Button
        Me.txtFamilyPic = New System.Windows.Forms.TextBox
        Me.lblFamilyPic = New System.Windows.Forms.Label
        Me.btnFamilySelect = New System.Windows.Forms.Button
        Me.btnFamilyID = New System.Windows.Forms.Button
        Me.btnDelFamily = New System.Windows.Forms.Button
        Me.lblFamilyForeColor = New System.Windows.Forms.Label
        Me.btnFamilyForeColor = New System.Windows.Forms.Button
        Me.lblFamilyBackColor = New System.Windows.Forms.Label
        Me.btnFamilyBackColor = New System.Windows.Forms.Button
        Me.lblFamilyIDs = New System.Windows.Forms.Label
        Me.txtFamilyIDs = New System.Windows.Forms.TextBox
        Me.lblFamilyMemo = New System.Windows.Forms.Label
        Me.txtFamilyMemo = New System.Windows.Forms.TextBox
        Me.lblFamilyName = New System.Windows.Forms.Label
        Me.txtFamilyName = New System.Windows.Forms.TextBox
        Me.btnNewFamily = New System.Windows.Forms.Button
        Me.lblFamilyID = New System.Windows.Forms.Label
        Me.txtFamilyID = New System.Windows.Forms.TextBox
        Me.cmbFamilyPenDashStyle = New System.Windows.Forms.ComboBox
        Me.lblFamilyPenDashStyle = New System.Windows.Forms.Label
        Me.nudFamilyPenBold = New System.Windows.Forms.NumericUpDown
        Me.lblFamilyPenBold = New System.Windows.Forms.Label
        Me.lblFamilyPenColor = New System.Windows.Forms.Label
        Me.btnFamilyPenColor = New System.Windows.Forms.Button
        Me.tabEditRelation = New System.Windows.Forms.TabPage
        Me.lblRelationFont = New System.Windows.Forms.Label
        Me.btnRelationFont = New System.Windows.Forms.Button
        Me.pnlApp = New System.Windows.Forms.Panel
        Me.lblRelationApp = New System.Windows.Forms.Label
        Me.optRelationApp0 = New System.Windows.Forms.RadioButton
        Me.btnRelationApp = New System.Windows.Forms.Button
        Me.txtRelationApp = New System.Windows.Forms.TextBox
        Me.optRelationApp3 = New System.Windows.Forms.RadioButton
        Me.optRelationApp2 = New System.Windows.Forms.RadioButton
        Me.optRelationApp1 = New System.Windows.Forms.RadioButton
        Me.lblLinePercentRelation = New System.Windows.Forms.Label
        Me.nudLinePercentRelation = New System.Windows.Forms.NumericUpDown
        Me.chkRelationVertical = New System.Windows.Forms.CheckBox
        Me.picRelationPic = New System.Windows.Forms.PictureBox
        Me.btnRelationPic = New System.Windows.Forms.Button
        Me.txtRelationPic = New System.Windows.Forms.TextBox
        Me.lblRelationPic = New System.Windows.Forms.Label
        Me.lblArrowIDs2 = New System.Windows.Forms.Label
        Me.lblArrowIDs1 = New System.Windows.Forms.Label
        Me.btnArrowIDs2 = New System.Windows.Forms.Button
        Me.txtArrowIDs2 = New System.Windows.Forms.TextBox
        Me.btnArrowIDs1 = New System.Windows.Forms.Button
        Me.txtArrowIDs1 = New System.Windows.Forms.TextBox
        Me.btnRilationSelect = New System.Windows.Forms.Button
        Me.btnRelationID = New System.Windows.Forms.Button
        Me.btnDelRelation = New System.Windows.Forms.Button
        Me.lblRelationIDs = New System.Windows.Forms.Label
        Me.txtRelationIDs = New System.Windows.Forms.TextBox
        Me.lblRelationMemo = New System.Windows.Forms.Label
        Me.txtRelationMemo = New System.Windows.Forms.TextBox
        Me.lblRelationName = New System.Windows.Forms.Label
        Me.txtRelationName = New System.Windows.Forms.TextBox
        Me.btnNewRelation = New System.Windows.Forms.Button
        Me.lblRelationID = New System.Windows.Forms.Label
        Me.txtRelationID = New System.Windows.Forms.TextBox
        Me.lblRelationForeColor = New System.Windows.Forms.Label
        Me.btnRelationForeColor = New System.Windows.Forms.Button
        Me.cmbRelationLineKind = New System.Windows.Forms.ComboBox
        Me.lblRelationLineKind = New System.Windows.Forms.Label
        Me.lblRelationBackColor = New System.Windows.Forms.Label
        Me.btnRelationBackColor = New System.Windows.Forms.Button
        Me.cmbRelationPenDashStyle = New System.Windows.Forms.ComboBox
        Me.lblRelationPenDashStyle = New System.Windows.Forms.Label
        Me.nudRelationPenBold = New System.Windows.Forms.NumericUpDown
        Me.lblRelationPenBold = New System.Windows.Forms.Label
        Me.lblRelationPenColor = New System.Windows.Forms.Label
        Me.btnRelationPenColor = New System.Windows.Forms.Button
        Me.WorkImage = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlPR = New System.Windows.Forms.Panel
        Me.webPR = New System.Windows.Forms.WebBrowser
        Me.picPR = New System.Windows.Forms.PictureBox
        Me.lblPR = New System.Windows.Forms.Label
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog = New System.Windows.Forms.PrintPreviewDialog
        Me.GridImage = New System.Windows.Forms.ImageList(Me.components)
        Me.tool.SuspendLayout()
        Me.mnu.SuspendLayout()
        Me.spliter.Panel1.SuspendLayout()
        Me.spliter.Panel2.SuspendLayout()
        Me.spliter.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.cmnuMain.SuspendLayout()
        Me.tabMainPage.SuspendLayout()
        CType(Me.picChangeFrame, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabEdit.SuspendLayout()
        Me.tabEditPerson.SuspendLayout()
        CType(Me.nudLinePercentDadMam, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLinePercentSpouse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFace, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabEditFamily.SuspendLayout()
        CType(Me.picFamilyPic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFamilyPenBold, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabEditRelation.SuspendLayout()
        Me.pnlApp.SuspendLayout()
        CType(Me.nudLinePercentRelation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRelationPic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRelationPenBold, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPR.SuspendLayout()
        CType(Me.picPR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'stat
        '
        Me.stat.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.stat.Location = New System.Drawing.Point(0, 699)
        Me.stat.Name = "stat"
        Me.stat.Size = New System.Drawing.Size(1092, 22)
        Me.stat.TabIndex = 5
        Me.stat.Text = "StatusStrip1"
        '
        'tool
        '
        Me.tool.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolNewFamilyTree, Me.toolOpenFamilyTree, Me.toolSaveFamilyTree, Me.ToolStripSeparator6, Me.toolCopy, Me.ToolStripSeparator31, Me.toolPrint, Me.toolPrintPreview, Me.ToolStripSeparator5, Me.toolNewPerson, Me.ToolStripSeparator4, Me.toolNewFamily, Me.ToolStripSeparator7, Me.toolNewRelation, Me.ToolStripSeparator8, Me.toolAddBackGround, Me.ToolStripSeparator28, Me.toolChronologicalTable, Me.ToolStripSeparator24, Me.toolDispInfo, Me.ToolStripSeparator34, Me.toolLabelDrawPer, Me.toolDrawPer, Me.ToolStripSeparator23, Me.tooldownPublic})
        Me.tool.Location = New System.Drawing.Point(0, 24)
        Me.tool.Name = "tool"
        Me.tool.Size = New System.Drawing.Size(1092, 26)
        Me.tool.TabIndex = 4
        Me.tool.Text = "ToolStrip1"
        '
        'toolNewFamilyTree
        '
        Me.toolNewFamilyTree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolNewFamilyTree.Image = CType(resources.GetObject("toolNewFamilyTree.Image"), System.Drawing.Image)
        Me.toolNewFamilyTree.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolNewFamilyTree.Name = "toolNewFamilyTree"
        Me.toolNewFamilyTree.Size = New System.Drawing.Size(23, 23)
        Me.toolNewFamilyTree.Text = "ToolStripButton1"
        '
        'toolOpenFamilyTree
        '
        Me.toolOpenFamilyTree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolOpenFamilyTree.Image = CType(resources.GetObject("toolOpenFamilyTree.Image"), System.Drawing.Image)
        Me.toolOpenFamilyTree.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolOpenFamilyTree.Name = "toolOpenFamilyTree"
        Me.toolOpenFamilyTree.Size = New System.Drawing.Size(23, 23)
        Me.toolOpenFamilyTree.Text = "家系図を開く"
        '
        'toolSaveFamilyTree
        '
        Me.toolSaveFamilyTree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolSaveFamilyTree.Image = CType(resources.GetObject("toolSaveFamilyTree.Image"), System.Drawing.Image)
        Me.toolSaveFamilyTree.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolSaveFamilyTree.Name = "toolSaveFamilyTree"
        Me.toolSaveFamilyTree.Size = New System.Drawing.Size(23, 23)
        Me.toolSaveFamilyTree.Text = "家系図を保存"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 26)
        '
        'toolCopy
        '
        Me.toolCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolCopy.Image = CType(resources.GetObject("toolCopy.Image"), System.Drawing.Image)
        Me.toolCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolCopy.Name = "toolCopy"
        Me.toolCopy.Size = New System.Drawing.Size(23, 23)
        Me.toolCopy.Text = "オブジェクトの複写"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(6, 26)
        '
        'toolPrint
        '
        Me.toolPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolPrint.Image = CType(resources.GetObject("toolPrint.Image"), System.Drawing.Image)
        Me.toolPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolPrint.Name = "toolPrint"
        Me.toolPrint.Size = New System.Drawing.Size(23, 23)
        Me.toolPrint.Text = "ToolStripButton1"
        '
        'toolPrintPreview
        '
        Me.toolPrintPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolPrintPreview.Image = CType(resources.GetObject("toolPrintPreview.Image"), System.Drawing.Image)
        Me.toolPrintPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolPrintPreview.Name = "toolPrintPreview"
        Me.toolPrintPreview.Size = New System.Drawing.Size(69, 23)
        Me.toolPrintPreview.Text = "全体を把握"
        Me.toolPrintPreview.ToolTipText = "印刷プレビューで全体を把握"
        Me.toolPrintPreview.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 26)
        '
        'toolNewPerson
        '
        Me.toolNewPerson.Image = CType(resources.GetObject("toolNewPerson.Image"), System.Drawing.Image)
        Me.toolNewPerson.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolNewPerson.Name = "toolNewPerson"
        Me.toolNewPerson.Size = New System.Drawing.Size(109, 23)
        Me.toolNewPerson.Text = "個人の新規作成"
        Me.toolNewPerson.ToolTipText = "人を新規作成"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 26)
        '
        'toolNewFamily
        '
        Me.toolNewFamily.Image = CType(resources.GetObject("toolNewFamily.Image"), System.Drawing.Image)
        Me.toolNewFamily.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolNewFamily.Name = "toolNewFamily"
        Me.toolNewFamily.Size = New System.Drawing.Size(109, 23)
        Me.toolNewFamily.Text = "家族の新規作成"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 26)
        '
        'toolNewRelation
        '
        Me.toolNewRelation.Image = CType(resources.GetObject("toolNewRelation.Image"), System.Drawing.Image)
        Me.toolNewRelation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolNewRelation.Name = "toolNewRelation"
        Me.toolNewRelation.Size = New System.Drawing.Size(109, 23)
        Me.toolNewRelation.Text = "関係の新規作成"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 26)
        '
        'toolAddBackGround
        '
        Me.toolAddBackGround.Image = CType(resources.GetObject("toolAddBackGround.Image"), System.Drawing.Image)
        Me.toolAddBackGround.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolAddBackGround.Name = "toolAddBackGround"
        Me.toolAddBackGround.Size = New System.Drawing.Size(85, 23)
        Me.toolAddBackGround.Text = "背景の設定"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(6, 26)
        '
        'toolChronologicalTable
        '
        Me.toolChronologicalTable.Image = CType(resources.GetObject("toolChronologicalTable.Image"), System.Drawing.Image)
        Me.toolChronologicalTable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolChronologicalTable.Name = "toolChronologicalTable"
        Me.toolChronologicalTable.Size = New System.Drawing.Size(85, 23)
        Me.toolChronologicalTable.Text = "年表の表示"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(6, 26)
        '
        'toolDispInfo
        '
        Me.toolDispInfo.Checked = True
        Me.toolDispInfo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.toolDispInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolDispInfo.Image = CType(resources.GetObject("toolDispInfo.Image"), System.Drawing.Image)
        Me.toolDispInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolDispInfo.Name = "toolDispInfo"
        Me.toolDispInfo.Size = New System.Drawing.Size(69, 23)
        Me.toolDispInfo.Text = "情報の表示"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(6, 26)
        '
        'toolLabelDrawPer
        '
        Me.toolLabelDrawPer.Name = "toolLabelDrawPer"
        Me.toolLabelDrawPer.Size = New System.Drawing.Size(53, 23)
        Me.toolLabelDrawPer.Text = "表示倍率"
        '
        'toolDrawPer
        '
        Me.toolDrawPer.AutoCompleteCustomSource.AddRange(New String() {"50%", "75%", "100%", "200%"})
        Me.toolDrawPer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.toolDrawPer.Items.AddRange(New Object() {"25%", "50%", "75%", "100%", "150%", "200%"})
        Me.toolDrawPer.Name = "toolDrawPer"
        Me.toolDrawPer.Size = New System.Drawing.Size(75, 26)
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 26)
        '
        'tooldownPublic
        '
        Me.tooldownPublic.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tooldownPublicWeb, Me.ToolStripSeparator33, Me.tooldownPublicUpdate, Me.tooldownPublicOpen})
        Me.tooldownPublic.Image = CType(resources.GetObject("tooldownPublic.Image"), System.Drawing.Image)
        Me.tooldownPublic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tooldownPublic.Name = "tooldownPublic"
        Me.tooldownPublic.Size = New System.Drawing.Size(58, 23)
        Me.tooldownPublic.Text = "公開"
        '
        'tooldownPublicWeb
        '
        Me.tooldownPublicWeb.Image = CType(resources.GetObject("tooldownPublicWeb.Image"), System.Drawing.Image)
        Me.tooldownPublicWeb.Name = "tooldownPublicWeb"
        Me.tooldownPublicWeb.Size = New System.Drawing.Size(274, 22)
        Me.tooldownPublicWeb.Text = "公開家系図を参照<オンライン>"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(271, 6)
        '
        'tooldownPublicUpdate
        '
        Me.tooldownPublicUpdate.Image = CType(resources.GetObject("tooldownPublicUpdate.Image"), System.Drawing.Image)
        Me.tooldownPublicUpdate.Name = "tooldownPublicUpdate"
        Me.tooldownPublicUpdate.Size = New System.Drawing.Size(274, 22)
        Me.tooldownPublicUpdate.Text = "家系図を公開<オンライン>"
        '
        'tooldownPublicOpen
        '
        Me.tooldownPublicOpen.Image = CType(resources.GetObject("tooldownPublicOpen.Image"), System.Drawing.Image)
        Me.tooldownPublicOpen.Name = "tooldownPublicOpen"
        Me.tooldownPublicOpen.Size = New System.Drawing.Size(274, 22)
        Me.tooldownPublicOpen.Text = "公開家系図(xxxx)を参照<オンライン>"
        Me.tooldownPublicOpen.Visible = False
        '
        'timerDraw
        '
        Me.timerDraw.Interval = 1000
        '
        'mnu
        '
        Me.mnu.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuTool, Me.mnuHelp})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(1092, 24)
        Me.mnu.TabIndex = 3
        Me.mnu.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewFamilyTree, Me.ToolStripSeparator3, Me.mnuOpenFamilyTree, Me.toolSep1, Me.mnuAddSaveFamilyTree, Me.mnuSaveFamilyTree, Me.toolSep2, Me.mnuPrint, Me.mnuPrintPreview, Me.mnuPrintSetup, Me.ToolStripSeparator2, Me.mnuPersonHTML, Me.ToolStripSeparator21, Me.mnuExport, Me.mnuInport, Me.ToolStripSeparator15, Me.mnuPublicUpdate, Me.mnuPublicOpen, Me.ToolStripSeparator25, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(83, 20)
        Me.mnuFile.Text = "ファイル(&F)"
        '
        'mnuNewFamilyTree
        '
        Me.mnuNewFamilyTree.Image = CType(resources.GetObject("mnuNewFamilyTree.Image"), System.Drawing.Image)
        Me.mnuNewFamilyTree.Name = "mnuNewFamilyTree"
        Me.mnuNewFamilyTree.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNewFamilyTree.Size = New System.Drawing.Size(292, 22)
        Me.mnuNewFamilyTree.Text = "新規作成(&N)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(289, 6)
        '
        'mnuOpenFamilyTree
        '
        Me.mnuOpenFamilyTree.Image = CType(resources.GetObject("mnuOpenFamilyTree.Image"), System.Drawing.Image)
        Me.mnuOpenFamilyTree.Name = "mnuOpenFamilyTree"
        Me.mnuOpenFamilyTree.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuOpenFamilyTree.Size = New System.Drawing.Size(292, 22)
        Me.mnuOpenFamilyTree.Text = "家系図を開く(&O)"
        '
        'toolSep1
        '
        Me.toolSep1.Name = "toolSep1"
        Me.toolSep1.Size = New System.Drawing.Size(289, 6)
        '
        'mnuAddSaveFamilyTree
        '
        Me.mnuAddSaveFamilyTree.Name = "mnuAddSaveFamilyTree"
        Me.mnuAddSaveFamilyTree.Size = New System.Drawing.Size(292, 22)
        Me.mnuAddSaveFamilyTree.Text = "名前を付けて家系図を保存(&A)"
        '
        'mnuSaveFamilyTree
        '
        Me.mnuSaveFamilyTree.Image = CType(resources.GetObject("mnuSaveFamilyTree.Image"), System.Drawing.Image)
        Me.mnuSaveFamilyTree.Name = "mnuSaveFamilyTree"
        Me.mnuSaveFamilyTree.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSaveFamilyTree.Size = New System.Drawing.Size(292, 22)
        Me.mnuSaveFamilyTree.Text = "家系図を保存(&S)"
        '
        'toolSep2
        '
        Me.toolSep2.Name = "toolSep2"
        Me.toolSep2.Size = New System.Drawing.Size(289, 6)
        '
        'mnuPrint
        '
        Me.mnuPrint.Image = CType(resources.GetObject("mnuPrint.Image"), System.Drawing.Image)
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPrint.Size = New System.Drawing.Size(292, 22)
        Me.mnuPrint.Text = "印刷(&P)"
        '
        'mnuPrintPreview
        '
        Me.mnuPrintPreview.Image = CType(resources.GetObject("mnuPrintPreview.Image"), System.Drawing.Image)
        Me.mnuPrintPreview.Name = "mnuPrintPreview"
        Me.mnuPrintPreview.Size = New System.Drawing.Size(292, 22)
        Me.mnuPrintPreview.Text = "印刷プレビュー(&W)"
        '
        'mnuPrintSetup
        '
        Me.mnuPrintSetup.Image = CType(resources.GetObject("mnuPrintSetup.Image"), System.Drawing.Image)
        Me.mnuPrintSetup.Name = "mnuPrintSetup"
        Me.mnuPrintSetup.Size = New System.Drawing.Size(292, 22)
        Me.mnuPrintSetup.Text = "印刷設定(&U)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(289, 6)
        '
        'mnuPersonHTML
        '
        Me.mnuPersonHTML.Name = "mnuPersonHTML"
        Me.mnuPersonHTML.Size = New System.Drawing.Size(292, 22)
        Me.mnuPersonHTML.Text = "個人一覧をブラウザで表示(&H)"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(289, 6)
        '
        'mnuExport
        '
        Me.mnuExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExportExcel, Me.mnuExportFamilyTree, Me.ToolStripSeparator16, Me.mnuExportCSV, Me.ToolStripSeparator20, Me.mnuExportDistribution})
        Me.mnuExport.Name = "mnuExport"
        Me.mnuExport.Size = New System.Drawing.Size(292, 22)
        Me.mnuExport.Text = "エクスポート(&E)"
        '
        'mnuExportExcel
        '
        Me.mnuExportExcel.Name = "mnuExportExcel"
        Me.mnuExportExcel.Size = New System.Drawing.Size(274, 22)
        Me.mnuExportExcel.Text = "Excelへエクスポート(&E)"
        '
        'mnuExportFamilyTree
        '
        Me.mnuExportFamilyTree.Name = "mnuExportFamilyTree"
        Me.mnuExportFamilyTree.Size = New System.Drawing.Size(274, 22)
        Me.mnuExportFamilyTree.Text = "図をエクスポート(&P)"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(271, 6)
        '
        'mnuExportCSV
        '
        Me.mnuExportCSV.Name = "mnuExportCSV"
        Me.mnuExportCSV.Size = New System.Drawing.Size(274, 22)
        Me.mnuExportCSV.Text = "個人情報をCSV形式でエクスポート(&C)"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(271, 6)
        '
        'mnuExportDistribution
        '
        Me.mnuExportDistribution.Name = "mnuExportDistribution"
        Me.mnuExportDistribution.Size = New System.Drawing.Size(274, 22)
        Me.mnuExportDistribution.Text = "家系図の配布パッケージを作成(&D)"
        '
        'mnuInport
        '
        Me.mnuInport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInportExcel})
        Me.mnuInport.Name = "mnuInport"
        Me.mnuInport.Size = New System.Drawing.Size(292, 22)
        Me.mnuInport.Text = "インポート(&I)"
        '
        'mnuInportExcel
        '
        Me.mnuInportExcel.Name = "mnuInportExcel"
        Me.mnuInportExcel.Size = New System.Drawing.Size(262, 22)
        Me.mnuInportExcel.Text = "個人情報をExcelからインポート(&E)"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(289, 6)
        '
        'mnuPublicUpdate
        '
        Me.mnuPublicUpdate.Image = CType(resources.GetObject("mnuPublicUpdate.Image"), System.Drawing.Image)
        Me.mnuPublicUpdate.Name = "mnuPublicUpdate"
        Me.mnuPublicUpdate.Size = New System.Drawing.Size(292, 22)
        Me.mnuPublicUpdate.Text = "家系図を公開<オンライン>(&U)"
        '
        'mnuPublicOpen
        '
        Me.mnuPublicOpen.Image = CType(resources.GetObject("mnuPublicOpen.Image"), System.Drawing.Image)
        Me.mnuPublicOpen.Name = "mnuPublicOpen"
        Me.mnuPublicOpen.Size = New System.Drawing.Size(292, 22)
        Me.mnuPublicOpen.Text = "公開家系図(xxxx)を参照<オンライン>(&P)"
        Me.mnuPublicOpen.Visible = False
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(289, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(292, 22)
        Me.mnuExit.Text = "終了(&X)"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewPerson, Me.mnuDelPerson, Me.mnuEditPersonID, Me.ToolStripSeparator10, Me.mnuNewFamily, Me.mnuDelFamily, Me.mnuEditFamilyID, Me.ToolStripSeparator9, Me.mnuNewRelation, Me.mnuDelRelation, Me.mnuEditRelationID, Me.toolSep3, Me.mnuCopy, Me.ToolStripSeparator30, Me.mnuAddBackGround, Me.mnuClearBackGround, Me.ToolStripSeparator27, Me.mnuAddSpaceUp, Me.mnuAddSpaceLeft, Me.mnuAddSpaceBottom, Me.mnuAddSpaceRight, Me.mnuAdjustmentSpace})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(59, 20)
        Me.mnuEdit.Text = "編集(&E)"
        '
        'mnuNewPerson
        '
        Me.mnuNewPerson.Image = CType(resources.GetObject("mnuNewPerson.Image"), System.Drawing.Image)
        Me.mnuNewPerson.Name = "mnuNewPerson"
        Me.mnuNewPerson.Size = New System.Drawing.Size(273, 22)
        Me.mnuNewPerson.Text = "個人の新規作成(&P)"
        '
        'mnuDelPerson
        '
        Me.mnuDelPerson.Name = "mnuDelPerson"
        Me.mnuDelPerson.Size = New System.Drawing.Size(273, 22)
        Me.mnuDelPerson.Text = "個人の削除(&D)"
        '
        'mnuEditPersonID
        '
        Me.mnuEditPersonID.Name = "mnuEditPersonID"
        Me.mnuEditPersonID.Size = New System.Drawing.Size(273, 22)
        Me.mnuEditPersonID.Text = "個人IDの整理(&O)"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(270, 6)
        '
        'mnuNewFamily
        '
        Me.mnuNewFamily.Image = CType(resources.GetObject("mnuNewFamily.Image"), System.Drawing.Image)
        Me.mnuNewFamily.Name = "mnuNewFamily"
        Me.mnuNewFamily.Size = New System.Drawing.Size(273, 22)
        Me.mnuNewFamily.Text = "家族の新規作成(&F)"
        '
        'mnuDelFamily
        '
        Me.mnuDelFamily.Name = "mnuDelFamily"
        Me.mnuDelFamily.Size = New System.Drawing.Size(273, 22)
        Me.mnuDelFamily.Text = "家族の削除(&G)"
        '
        'mnuEditFamilyID
        '
        Me.mnuEditFamilyID.Name = "mnuEditFamilyID"
        Me.mnuEditFamilyID.Size = New System.Drawing.Size(273, 22)
        Me.mnuEditFamilyID.Text = "家族IDの整理(&H)"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(270, 6)
        '
        'mnuNewRelation
        '
        Me.mnuNewRelation.Image = CType(resources.GetObject("mnuNewRelation.Image"), System.Drawing.Image)
        Me.mnuNewRelation.Name = "mnuNewRelation"
        Me.mnuNewRelation.Size = New System.Drawing.Size(273, 22)
        Me.mnuNewRelation.Text = "関係の新規作成(&R)"
        '
        'mnuDelRelation
        '
        Me.mnuDelRelation.Name = "mnuDelRelation"
        Me.mnuDelRelation.Size = New System.Drawing.Size(273, 22)
        Me.mnuDelRelation.Text = "関係の削除(&S)"
        '
        'mnuEditRelationID
        '
        Me.mnuEditRelationID.Name = "mnuEditRelationID"
        Me.mnuEditRelationID.Size = New System.Drawing.Size(273, 22)
        Me.mnuEditRelationID.Text = "関係IDの整理(&T)"
        '
        'toolSep3
        '
        Me.toolSep3.Name = "toolSep3"
        Me.toolSep3.Size = New System.Drawing.Size(270, 6)
        '
        'mnuCopy
        '
        Me.mnuCopy.Image = CType(resources.GetObject("mnuCopy.Image"), System.Drawing.Image)
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopy.Size = New System.Drawing.Size(273, 22)
        Me.mnuCopy.Text = "オブジェクトの複写(&Y)"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(270, 6)
        '
        'mnuAddBackGround
        '
        Me.mnuAddBackGround.Image = CType(resources.GetObject("mnuAddBackGround.Image"), System.Drawing.Image)
        Me.mnuAddBackGround.Name = "mnuAddBackGround"
        Me.mnuAddBackGround.Size = New System.Drawing.Size(273, 22)
        Me.mnuAddBackGround.Text = "背景の設定(&M)"
        '
        'mnuClearBackGround
        '
        Me.mnuClearBackGround.Name = "mnuClearBackGround"
        Me.mnuClearBackGround.Size = New System.Drawing.Size(273, 22)
        Me.mnuClearBackGround.Text = "背景のクリア(&C)"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(270, 6)
        '
        'mnuAddSpaceUp
        '
        Me.mnuAddSpaceUp.Name = "mnuAddSpaceUp"
        Me.mnuAddSpaceUp.Size = New System.Drawing.Size(273, 22)
        Me.mnuAddSpaceUp.Text = "上側に余白の追加(&U)"
        '
        'mnuAddSpaceLeft
        '
        Me.mnuAddSpaceLeft.Name = "mnuAddSpaceLeft"
        Me.mnuAddSpaceLeft.Size = New System.Drawing.Size(273, 22)
        Me.mnuAddSpaceLeft.Text = "左側に余白の追加(&L)"
        '
        'mnuAddSpaceBottom
        '
        Me.mnuAddSpaceBottom.Name = "mnuAddSpaceBottom"
        Me.mnuAddSpaceBottom.Size = New System.Drawing.Size(273, 22)
        Me.mnuAddSpaceBottom.Text = "下側に余白の追加(&B)"
        '
        'mnuAddSpaceRight
        '
        Me.mnuAddSpaceRight.Name = "mnuAddSpaceRight"
        Me.mnuAddSpaceRight.Size = New System.Drawing.Size(273, 22)
        Me.mnuAddSpaceRight.Text = "右側に余白の追加(&I)"
        '
        'mnuAdjustmentSpace
        '
        Me.mnuAdjustmentSpace.Name = "mnuAdjustmentSpace"
        Me.mnuAdjustmentSpace.Size = New System.Drawing.Size(273, 22)
        Me.mnuAdjustmentSpace.Text = "余分な余白を調整(&J)"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChronologicalTable, Me.ToolStripSeparator22, Me.mnuDispInfo, Me.ToolStripSeparator17, Me.mnuDispObject, Me.ToolStripSeparator18, Me.mnuDispGrid})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(59, 20)
        Me.mnuView.Text = "表示(&V)"
        '
        'mnuChronologicalTable
        '
        Me.mnuChronologicalTable.Image = CType(resources.GetObject("mnuChronologicalTable.Image"), System.Drawing.Image)
        Me.mnuChronologicalTable.Name = "mnuChronologicalTable"
        Me.mnuChronologicalTable.Size = New System.Drawing.Size(196, 22)
        Me.mnuChronologicalTable.Text = "年表の表示(&C)"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(193, 6)
        '
        'mnuDispInfo
        '
        Me.mnuDispInfo.Checked = True
        Me.mnuDispInfo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuDispInfo.Name = "mnuDispInfo"
        Me.mnuDispInfo.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuDispInfo.Size = New System.Drawing.Size(196, 22)
        Me.mnuDispInfo.Text = "情報の表示(&I)"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(193, 6)
        '
        'mnuDispObject
        '
        Me.mnuDispObject.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDispPersonObject, Me.mnuDispFamilyObject, Me.mnuDispRelationObject, Me.mnuDispBackGround})
        Me.mnuDispObject.Name = "mnuDispObject"
        Me.mnuDispObject.Size = New System.Drawing.Size(196, 22)
        Me.mnuDispObject.Text = "オブジェクトの表示(&O)"
        '
        'mnuDispPersonObject
        '
        Me.mnuDispPersonObject.Checked = True
        Me.mnuDispPersonObject.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuDispPersonObject.Name = "mnuDispPersonObject"
        Me.mnuDispPersonObject.Size = New System.Drawing.Size(220, 22)
        Me.mnuDispPersonObject.Text = "個人オブジェクトの表示(&P)"
        '
        'mnuDispFamilyObject
        '
        Me.mnuDispFamilyObject.Checked = True
        Me.mnuDispFamilyObject.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuDispFamilyObject.Name = "mnuDispFamilyObject"
        Me.mnuDispFamilyObject.Size = New System.Drawing.Size(220, 22)
        Me.mnuDispFamilyObject.Text = "家族オブジェクトの表示(&F)"
        '
        'mnuDispRelationObject
        '
        Me.mnuDispRelationObject.Checked = True
        Me.mnuDispRelationObject.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuDispRelationObject.Name = "mnuDispRelationObject"
        Me.mnuDispRelationObject.Size = New System.Drawing.Size(220, 22)
        Me.mnuDispRelationObject.Text = "関係オブジェクトの表示(&R)"
        '
        'mnuDispBackGround
        '
        Me.mnuDispBackGround.Checked = True
        Me.mnuDispBackGround.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuDispBackGround.Name = "mnuDispBackGround"
        Me.mnuDispBackGround.Size = New System.Drawing.Size(220, 22)
        Me.mnuDispBackGround.Text = "背景の表示(&B)"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(193, 6)
        '
        'mnuDispGrid
        '
        Me.mnuDispGrid.Name = "mnuDispGrid"
        Me.mnuDispGrid.Size = New System.Drawing.Size(196, 22)
        Me.mnuDispGrid.Text = "グリッド(&G)"
        '
        'mnuTool
        '
        Me.mnuTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetting})
        Me.mnuTool.Name = "mnuTool"
        Me.mnuTool.Size = New System.Drawing.Size(71, 20)
        Me.mnuTool.Text = "ツール(&T)"
        '
        'mnuSetting
        '
        Me.mnuSetting.Name = "mnuSetting"
        Me.mnuSetting.Size = New System.Drawing.Size(112, 22)
        Me.mnuSetting.Text = "設定(&O)"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpOnline, Me.mnuMyURL, Me.ToolStripSeparator1, Me.mnuPaidURL, Me.mnuLicense, Me.ToolStripSeparator26, Me.mnuPublicWeb, Me.ToolStripSeparator14, Me.mnuVersion})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(71, 20)
        Me.mnuHelp.Text = "ヘルプ(&H)"
        '
        'mnuHelpOnline
        '
        Me.mnuHelpOnline.Name = "mnuHelpOnline"
        Me.mnuHelpOnline.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHelpOnline.Size = New System.Drawing.Size(280, 22)
        Me.mnuHelpOnline.Text = "ヘルプ<オンライン>(&H)"
        '
        'mnuMyURL
        '
        Me.mnuMyURL.Name = "mnuMyURL"
        Me.mnuMyURL.Size = New System.Drawing.Size(280, 22)
        Me.mnuMyURL.Text = "佐倉家<オンライン>(&M)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(277, 6)
        '
        'mnuPaidURL
        '
        Me.mnuPaidURL.Name = "mnuPaidURL"
        Me.mnuPaidURL.Size = New System.Drawing.Size(280, 22)
        Me.mnuPaidURL.Text = "有料版の情報はこちら<オンライン>(&P)"
        '
        'mnuLicense
        '
        Me.mnuLicense.Name = "mnuLicense"
        Me.mnuLicense.Size = New System.Drawing.Size(280, 22)
        Me.mnuLicense.Text = "ライセンス登録(&L)"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(277, 6)
        '
        'mnuPublicWeb
        '
        Me.mnuPublicWeb.Image = CType(resources.GetObject("mnuPublicWeb.Image"), System.Drawing.Image)
        Me.mnuPublicWeb.Name = "mnuPublicWeb"
        Me.mnuPublicWeb.Size = New System.Drawing.Size(280, 22)
        Me.mnuPublicWeb.Text = "公開家系図を参照<オンライン>(&P)"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(277, 6)
        '
        'mnuVersion
        '
        Me.mnuVersion.Name = "mnuVersion"
        Me.mnuVersion.Size = New System.Drawing.Size(280, 22)
        Me.mnuVersion.Text = "バージョン情報(&A)"
        '
        'spliter
        '
        Me.spliter.BackColor = System.Drawing.SystemColors.Control
        Me.spliter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spliter.Location = New System.Drawing.Point(0, 50)
        Me.spliter.Name = "spliter"
        '
        'spliter.Panel1
        '
        Me.spliter.Panel1.Controls.Add(Me.tabMain)
        Me.spliter.Panel1MinSize = 0
        '
        'spliter.Panel2
        '
        Me.spliter.Panel2.Controls.Add(Me.tabEdit)
        Me.spliter.Panel2.Controls.Add(Me.pnlPR)
        Me.spliter.Panel2MinSize = 0
        Me.spliter.Size = New System.Drawing.Size(1092, 649)
        Me.spliter.SplitterDistance = 665
        Me.spliter.TabIndex = 6
        '
        'tabMain
        '
        Me.tabMain.ContextMenuStrip = Me.cmnuMain
        Me.tabMain.Controls.Add(Me.tabMainPage)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(665, 649)
        Me.tabMain.TabIndex = 1
        '
        'cmnuMain
        '
        Me.cmnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuNewPerson, Me.cmnuDelPerson, Me.ToolStripSeparator12, Me.cmnuNewFamily, Me.cmnuDelFamily, Me.ToolStripSeparator13, Me.cmnuNewRelation, Me.cmnuDelRelation, Me.ToolStripSeparator11, Me.cmnuCopy, Me.ToolStripSeparator32, Me.cmnuAddBackGround, Me.cmnuClearBackGround, Me.ToolStripSeparator29, Me.cmnuAddSpaceUp, Me.cmnuAddSpaceLeft, Me.cmnuAddSpaceBottom, Me.cmnuAddSpaceRight, Me.cmnuAdjustmentSpace, Me.ToolStripSeparator19, Me.cmnuZOrderTop, Me.cmnuZOrderBack, Me.cmnuSelectFamilyPersonSep, Me.cmnuSelectFamilyPerson, Me.cmnuSelectAll, Me.cmnuSelectClearAll})
        Me.cmnuMain.Name = "cmnuMain"
        Me.cmnuMain.Size = New System.Drawing.Size(287, 464)
        '
        'cmnuNewPerson
        '
        Me.cmnuNewPerson.Image = CType(resources.GetObject("cmnuNewPerson.Image"), System.Drawing.Image)
        Me.cmnuNewPerson.Name = "cmnuNewPerson"
        Me.cmnuNewPerson.Size = New System.Drawing.Size(286, 22)
        Me.cmnuNewPerson.Text = "個人の新規作成(&P)"
        '
        'cmnuDelPerson
        '
        Me.cmnuDelPerson.Name = "cmnuDelPerson"
        Me.cmnuDelPerson.Size = New System.Drawing.Size(286, 22)
        Me.cmnuDelPerson.Text = "個人の削除(&D)"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(283, 6)
        '
        'cmnuNewFamily
        '
        Me.cmnuNewFamily.Image = CType(resources.GetObject("cmnuNewFamily.Image"), System.Drawing.Image)
        Me.cmnuNewFamily.Name = "cmnuNewFamily"
        Me.cmnuNewFamily.Size = New System.Drawing.Size(286, 22)
        Me.cmnuNewFamily.Text = "家族の新規作成(&F)"
        '
        'cmnuDelFamily
        '
        Me.cmnuDelFamily.Name = "cmnuDelFamily"
        Me.cmnuDelFamily.Size = New System.Drawing.Size(286, 22)
        Me.cmnuDelFamily.Text = "家族の削除(&G)"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(283, 6)
        '
        'cmnuNewRelation
        '
        Me.cmnuNewRelation.Image = CType(resources.GetObject("cmnuNewRelation.Image"), System.Drawing.Image)
        Me.cmnuNewRelation.Name = "cmnuNewRelation"
        Me.cmnuNewRelation.Size = New System.Drawing.Size(286, 22)
        Me.cmnuNewRelation.Text = "関係の新規作成(&R)"
        '
        'cmnuDelRelation
        '
        Me.cmnuDelRelation.Name = "cmnuDelRelation"
        Me.cmnuDelRelation.Size = New System.Drawing.Size(286, 22)
        Me.cmnuDelRelation.Text = "関係の削除(&S)"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(283, 6)
        '
        'cmnuCopy
        '
        Me.cmnuCopy.Image = CType(resources.GetObject("cmnuCopy.Image"), System.Drawing.Image)
        Me.cmnuCopy.Name = "cmnuCopy"
        Me.cmnuCopy.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.cmnuCopy.Size = New System.Drawing.Size(286, 22)
        Me.cmnuCopy.Text = "オブジェクトの複写(&Y)"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(283, 6)
        '
        'cmnuAddBackGround
        '
        Me.cmnuAddBackGround.Image = CType(resources.GetObject("cmnuAddBackGround.Image"), System.Drawing.Image)
        Me.cmnuAddBackGround.Name = "cmnuAddBackGround"
        Me.cmnuAddBackGround.Size = New System.Drawing.Size(286, 22)
        Me.cmnuAddBackGround.Text = "背景の設定(&I)"
        '
        'cmnuClearBackGround
        '
        Me.cmnuClearBackGround.Name = "cmnuClearBackGround"
        Me.cmnuClearBackGround.Size = New System.Drawing.Size(286, 22)
        Me.cmnuClearBackGround.Text = "背景のクリア(&C)"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(283, 6)
        '
        'cmnuAddSpaceUp
        '
        Me.cmnuAddSpaceUp.Name = "cmnuAddSpaceUp"
        Me.cmnuAddSpaceUp.Size = New System.Drawing.Size(286, 22)
        Me.cmnuAddSpaceUp.Text = "上側に余白を追加(&U)"
        '
        'cmnuAddSpaceLeft
        '
        Me.cmnuAddSpaceLeft.Name = "cmnuAddSpaceLeft"
        Me.cmnuAddSpaceLeft.Size = New System.Drawing.Size(286, 22)
        Me.cmnuAddSpaceLeft.Text = "左側に余白を追加(&L)"
        '
        'cmnuAddSpaceBottom
        '
        Me.cmnuAddSpaceBottom.Name = "cmnuAddSpaceBottom"
        Me.cmnuAddSpaceBottom.Size = New System.Drawing.Size(286, 22)
        Me.cmnuAddSpaceBottom.Text = "下側に余白を追加(&B)"
        '
        'cmnuAddSpaceRight
        '
        Me.cmnuAddSpaceRight.Name = "cmnuAddSpaceRight"
        Me.cmnuAddSpaceRight.Size = New System.Drawing.Size(286, 22)
        Me.cmnuAddSpaceRight.Text = "右側に余白を追加(&I)"
        '
        'cmnuAdjustmentSpace
        '
        Me.cmnuAdjustmentSpace.Name = "cmnuAdjustmentSpace"
        Me.cmnuAdjustmentSpace.Size = New System.Drawing.Size(286, 22)
        Me.cmnuAdjustmentSpace.Text = "余分な余白を調整(&J)"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(283, 6)
        '
        'cmnuZOrderTop
        '
        Me.cmnuZOrderTop.Name = "cmnuZOrderTop"
        Me.cmnuZOrderTop.Size = New System.Drawing.Size(286, 22)
        Me.cmnuZOrderTop.Text = "最前面へ移動(&T)"
        '
        'cmnuZOrderBack
        '
        Me.cmnuZOrderBack.Name = "cmnuZOrderBack"
        Me.cmnuZOrderBack.Size = New System.Drawing.Size(286, 22)
        Me.cmnuZOrderBack.Text = "最背面へ移動(&B)"
        '
        'cmnuSelectFamilyPersonSep
        '
        Me.cmnuSelectFamilyPersonSep.Name = "cmnuSelectFamilyPersonSep"
        Me.cmnuSelectFamilyPersonSep.Size = New System.Drawing.Size(283, 6)
        '
        'cmnuSelectFamilyPerson
        '
        Me.cmnuSelectFamilyPerson.Name = "cmnuSelectFamilyPerson"
        Me.cmnuSelectFamilyPerson.Size = New System.Drawing.Size(286, 22)
        Me.cmnuSelectFamilyPerson.Text = "家族内の個人を選択(&M)"
        '
        'cmnuSelectAll
        '
        Me.cmnuSelectAll.Name = "cmnuSelectAll"
        Me.cmnuSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.cmnuSelectAll.Size = New System.Drawing.Size(286, 22)
        Me.cmnuSelectAll.Text = "全て選択(&A)"
        '
        'cmnuSelectClearAll
        '
        Me.cmnuSelectClearAll.Name = "cmnuSelectClearAll"
        Me.cmnuSelectClearAll.Size = New System.Drawing.Size(286, 22)
        Me.cmnuSelectClearAll.Text = "全て選択解除(&E)"
        '
        'tabMainPage
        '
        Me.tabMainPage.AutoScroll = True
        Me.tabMainPage.Controls.Add(Me.picChangeFrame)
        Me.tabMainPage.Controls.Add(Me.picMain)
        Me.tabMainPage.Location = New System.Drawing.Point(4, 22)
        Me.tabMainPage.Name = "tabMainPage"
        Me.tabMainPage.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMainPage.Size = New System.Drawing.Size(657, 623)
        Me.tabMainPage.TabIndex = 0
        Me.tabMainPage.Text = "TabPage1"
        Me.tabMainPage.UseVisualStyleBackColor = True
        '
        'picChangeFrame
        '
        Me.picChangeFrame.BackColor = System.Drawing.Color.Transparent
        Me.picChangeFrame.Cursor = System.Windows.Forms.Cursors.SizeNWSE
        Me.picChangeFrame.Image = CType(resources.GetObject("picChangeFrame.Image"), System.Drawing.Image)
        Me.picChangeFrame.Location = New System.Drawing.Point(356, 561)
        Me.picChangeFrame.Name = "picChangeFrame"
        Me.picChangeFrame.Size = New System.Drawing.Size(20, 20)
        Me.picChangeFrame.TabIndex = 2
        Me.picChangeFrame.TabStop = False
        '
        'picMain
        '
        Me.picMain.BackColor = System.Drawing.Color.Thistle
        Me.picMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picMain.Location = New System.Drawing.Point(3, 3)
        Me.picMain.Name = "picMain"
        Me.picMain.Size = New System.Drawing.Size(651, 617)
        Me.picMain.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picMain.TabIndex = 1
        Me.picMain.TabStop = False
        '
        'tabEdit
        '
        Me.tabEdit.Controls.Add(Me.tabEditPerson)
        Me.tabEdit.Controls.Add(Me.tabEditFamily)
        Me.tabEdit.Controls.Add(Me.tabEditRelation)
        Me.tabEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabEdit.ImageList = Me.WorkImage
        Me.tabEdit.Location = New System.Drawing.Point(0, 0)
        Me.tabEdit.Name = "tabEdit"
        Me.tabEdit.SelectedIndex = 0
        Me.tabEdit.Size = New System.Drawing.Size(423, 581)
        Me.tabEdit.TabIndex = 2
        '
        'tabEditPerson
        '
        Me.tabEditPerson.Controls.Add(Me.chkUnknownBirthDay)
        Me.tabEditPerson.Controls.Add(Me.lblEvent)
        Me.tabEditPerson.Controls.Add(Me.btnEvent)
        Me.tabEditPerson.Controls.Add(Me.btnBirthDayWareki)
        Me.tabEditPerson.Controls.Add(Me.btnDeathDayWareki)
        Me.tabEditPerson.Controls.Add(Me.lblLinePercentDadMam)
        Me.tabEditPerson.Controls.Add(Me.lblLinePercentSpouse)
        Me.tabEditPerson.Controls.Add(Me.nudLinePercentDadMam)
        Me.tabEditPerson.Controls.Add(Me.nudLinePercentSpouse)
        Me.tabEditPerson.Controls.Add(Me.chkPersonHideAge)
        Me.tabEditPerson.Controls.Add(Me.chkPersonHideNickName)
        Me.tabEditPerson.Controls.Add(Me.chkPersonVertical)
        Me.tabEditPerson.Controls.Add(Me.txtDeathDay)
        Me.tabEditPerson.Controls.Add(Me.txtBirthDay)
        Me.tabEditPerson.Controls.Add(Me.btnID)
        Me.tabEditPerson.Controls.Add(Me.btnMap)
        Me.tabEditPerson.Controls.Add(Me.btnDelPerson)
        Me.tabEditPerson.Controls.Add(Me.lblDispSize)
        Me.tabEditPerson.Controls.Add(Me.cmbDispSize)
        Me.tabEditPerson.Controls.Add(Me.txtAge)
        Me.tabEditPerson.Controls.Add(Me.btnNewPerson)
        Me.tabEditPerson.Controls.Add(Me.lblMemo)
        Me.tabEditPerson.Controls.Add(Me.txtMemo)
        Me.tabEditPerson.Controls.Add(Me.lblCellphoneNumber)
        Me.tabEditPerson.Controls.Add(Me.txtCellphoneNumber)
        Me.tabEditPerson.Controls.Add(Me.lblTelNumber)
        Me.tabEditPerson.Controls.Add(Me.txtTelNumber)
        Me.tabEditPerson.Controls.Add(Me.lblAddress)
        Me.tabEditPerson.Controls.Add(Me.txtAddress)
        Me.tabEditPerson.Controls.Add(Me.lblZipCode)
        Me.tabEditPerson.Controls.Add(Me.txtZipCode)
        Me.tabEditPerson.Controls.Add(Me.lblSpouse)
        Me.tabEditPerson.Controls.Add(Me.cmbSpouse)
        Me.tabEditPerson.Controls.Add(Me.lblMam)
        Me.tabEditPerson.Controls.Add(Me.cmbMam)
        Me.tabEditPerson.Controls.Add(Me.lblDad)
        Me.tabEditPerson.Controls.Add(Me.cmbDad)
        Me.tabEditPerson.Controls.Add(Me.lblSex)
        Me.tabEditPerson.Controls.Add(Me.cmbSex)
        Me.tabEditPerson.Controls.Add(Me.lblBlood)
        Me.tabEditPerson.Controls.Add(Me.cmbBlood)
        Me.tabEditPerson.Controls.Add(Me.chkDeath)
        Me.tabEditPerson.Controls.Add(Me.lblBirthDay)
        Me.tabEditPerson.Controls.Add(Me.picFace)
        Me.tabEditPerson.Controls.Add(Me.btnOpenFileDialog)
        Me.tabEditPerson.Controls.Add(Me.txtPicPath)
        Me.tabEditPerson.Controls.Add(Me.lblPic)
        Me.tabEditPerson.Controls.Add(Me.txtNickName)
        Me.tabEditPerson.Controls.Add(Me.lblNickName)
        Me.tabEditPerson.Controls.Add(Me.txtFirstNameX)
        Me.tabEditPerson.Controls.Add(Me.txtLastNameX)
        Me.tabEditPerson.Controls.Add(Me.lblKana)
        Me.tabEditPerson.Controls.Add(Me.txtFirstName)
        Me.tabEditPerson.Controls.Add(Me.lblName)
        Me.tabEditPerson.Controls.Add(Me.txtLastName)
        Me.tabEditPerson.Controls.Add(Me.lblID)
        Me.tabEditPerson.Controls.Add(Me.txtID)
        Me.tabEditPerson.ImageKey = "ImagePerson"
        Me.tabEditPerson.Location = New System.Drawing.Point(4, 23)
        Me.tabEditPerson.Name = "tabEditPerson"
        Me.tabEditPerson.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEditPerson.Size = New System.Drawing.Size(415, 554)
        Me.tabEditPerson.TabIndex = 0
        Me.tabEditPerson.Text = "個人情報"
        Me.tabEditPerson.UseVisualStyleBackColor = True
        '
        'chkUnknownBirthDay
        '
        Me.chkUnknownBirthDay.AutoSize = True
        Me.chkUnknownBirthDay.Location = New System.Drawing.Point(274, 133)
        Me.chkUnknownBirthDay.Name = "chkUnknownBirthDay"
        Me.chkUnknownBirthDay.Size = New System.Drawing.Size(48, 16)
        Me.chkUnknownBirthDay.TabIndex = 121
        Me.chkUnknownBirthDay.Text = "不明"
        Me.chkUnknownBirthDay.UseVisualStyleBackColor = True
        '
        'lblEvent
        '
        Me.lblEvent.AutoSize = True
        Me.lblEvent.Location = New System.Drawing.Point(6, 486)
        Me.lblEvent.Name = "lblEvent"
        Me.lblEvent.Size = New System.Drawing.Size(53, 12)
        Me.lblEvent.TabIndex = 153
        Me.lblEvent.Text = "イベント"
        '
        'btnEvent
        '
        Me.btnEvent.Location = New System.Drawing.Point(62, 481)
        Me.btnEvent.Name = "btnEvent"
        Me.btnEvent.Size = New System.Drawing.Size(48, 22)
        Me.btnEvent.TabIndex = 152
        Me.btnEvent.Text = "編集"
        Me.btnEvent.UseVisualStyleBackColor = True
        '
        'btnBirthDayWareki
        '
        Me.btnBirthDayWareki.Location = New System.Drawing.Point(133, 131)
        Me.btnBirthDayWareki.Name = "btnBirthDayWareki"
        Me.btnBirthDayWareki.Size = New System.Drawing.Size(39, 19)
        Me.btnBirthDayWareki.TabIndex = 119
        Me.btnBirthDayWareki.Text = "和暦"
        Me.btnBirthDayWareki.UseVisualStyleBackColor = True
        '
        'btnDeathDayWareki
        '
        Me.btnDeathDayWareki.Location = New System.Drawing.Point(187, 156)
        Me.btnDeathDayWareki.Name = "btnDeathDayWareki"
        Me.btnDeathDayWareki.Size = New System.Drawing.Size(39, 19)
        Me.btnDeathDayWareki.TabIndex = 124
        Me.btnDeathDayWareki.Text = "和暦"
        Me.btnDeathDayWareki.UseVisualStyleBackColor = True
        '
        'lblLinePercentDadMam
        '
        Me.lblLinePercentDadMam.AutoSize = True
        Me.lblLinePercentDadMam.Location = New System.Drawing.Point(315, 262)
        Me.lblLinePercentDadMam.Name = "lblLinePercentDadMam"
        Me.lblLinePercentDadMam.Size = New System.Drawing.Size(47, 12)
        Me.lblLinePercentDadMam.TabIndex = 138
        Me.lblLinePercentDadMam.Text = "%で曲折"
        '
        'lblLinePercentSpouse
        '
        Me.lblLinePercentSpouse.AutoSize = True
        Me.lblLinePercentSpouse.Location = New System.Drawing.Point(315, 224)
        Me.lblLinePercentSpouse.Name = "lblLinePercentSpouse"
        Me.lblLinePercentSpouse.Size = New System.Drawing.Size(47, 12)
        Me.lblLinePercentSpouse.TabIndex = 132
        Me.lblLinePercentSpouse.Text = "%で曲折"
        '
        'nudLinePercentDadMam
        '
        Me.nudLinePercentDadMam.Location = New System.Drawing.Point(274, 258)
        Me.nudLinePercentDadMam.Name = "nudLinePercentDadMam"
        Me.nudLinePercentDadMam.Size = New System.Drawing.Size(39, 19)
        Me.nudLinePercentDadMam.TabIndex = 137
        Me.nudLinePercentDadMam.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'nudLinePercentSpouse
        '
        Me.nudLinePercentSpouse.Location = New System.Drawing.Point(274, 220)
        Me.nudLinePercentSpouse.Name = "nudLinePercentSpouse"
        Me.nudLinePercentSpouse.Size = New System.Drawing.Size(39, 19)
        Me.nudLinePercentSpouse.TabIndex = 131
        Me.nudLinePercentSpouse.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'chkPersonHideAge
        '
        Me.chkPersonHideAge.AutoSize = True
        Me.chkPersonHideAge.Location = New System.Drawing.Point(328, 133)
        Me.chkPersonHideAge.Name = "chkPersonHideAge"
        Me.chkPersonHideAge.Size = New System.Drawing.Size(60, 16)
        Me.chkPersonHideAge.TabIndex = 121
        Me.chkPersonHideAge.Text = "非表示"
        Me.chkPersonHideAge.UseVisualStyleBackColor = True
        '
        'chkPersonHideNickName
        '
        Me.chkPersonHideNickName.AutoSize = True
        Me.chkPersonHideNickName.Location = New System.Drawing.Point(274, 83)
        Me.chkPersonHideNickName.Name = "chkPersonHideNickName"
        Me.chkPersonHideNickName.Size = New System.Drawing.Size(60, 16)
        Me.chkPersonHideNickName.TabIndex = 113
        Me.chkPersonHideNickName.Text = "非表示"
        Me.chkPersonHideNickName.UseVisualStyleBackColor = True
        '
        'chkPersonVertical
        '
        Me.chkPersonVertical.AutoSize = True
        Me.chkPersonVertical.Location = New System.Drawing.Point(274, 35)
        Me.chkPersonVertical.Name = "chkPersonVertical"
        Me.chkPersonVertical.Size = New System.Drawing.Size(60, 16)
        Me.chkPersonVertical.TabIndex = 107
        Me.chkPersonVertical.Text = "縦表示"
        Me.chkPersonVertical.UseVisualStyleBackColor = True
        '
        'txtDeathDay
        '
        Me.txtDeathDay.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtDeathDay.Location = New System.Drawing.Point(116, 156)
        Me.txtDeathDay.Mask = "0000/00/00"
        Me.txtDeathDay.Name = "txtDeathDay"
        Me.txtDeathDay.Size = New System.Drawing.Size(70, 19)
        Me.txtDeathDay.TabIndex = 123
        Me.txtDeathDay.ValidatingType = GetType(Date)
        '
        'txtBirthDay
        '
        Me.txtBirthDay.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBirthDay.Location = New System.Drawing.Point(62, 131)
        Me.txtBirthDay.Mask = "0000/00/00"
        Me.txtBirthDay.Name = "txtBirthDay"
        Me.txtBirthDay.Size = New System.Drawing.Size(70, 19)
        Me.txtBirthDay.TabIndex = 118
        Me.txtBirthDay.ValidatingType = GetType(Date)
        '
        'btnID
        '
        Me.btnID.Location = New System.Drawing.Point(5, 6)
        Me.btnID.Name = "btnID"
        Me.btnID.Size = New System.Drawing.Size(51, 22)
        Me.btnID.TabIndex = 100
        Me.btnID.Text = "個人ID"
        Me.ToolTip.SetToolTip(Me.btnID, "個人IDをリストから選ぶ")
        Me.btnID.UseVisualStyleBackColor = True
        '
        'btnMap
        '
        Me.btnMap.Image = CType(resources.GetObject("btnMap.Image"), System.Drawing.Image)
        Me.btnMap.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnMap.Location = New System.Drawing.Point(377, 302)
        Me.btnMap.Name = "btnMap"
        Me.btnMap.Size = New System.Drawing.Size(28, 28)
        Me.btnMap.TabIndex = 143
        Me.ToolTip.SetToolTip(Me.btnMap, "地図の表示")
        Me.btnMap.UseVisualStyleBackColor = True
        '
        'btnDelPerson
        '
        Me.btnDelPerson.Location = New System.Drawing.Point(168, 6)
        Me.btnDelPerson.Name = "btnDelPerson"
        Me.btnDelPerson.Size = New System.Drawing.Size(37, 22)
        Me.btnDelPerson.TabIndex = 102
        Me.btnDelPerson.Text = "削除"
        Me.btnDelPerson.UseVisualStyleBackColor = True
        '
        'lblDispSize
        '
        Me.lblDispSize.AutoSize = True
        Me.lblDispSize.Location = New System.Drawing.Point(6, 522)
        Me.lblDispSize.Name = "lblDispSize"
        Me.lblDispSize.Size = New System.Drawing.Size(53, 12)
        Me.lblDispSize.TabIndex = 150
        Me.lblDispSize.Text = "表示ｻｲｽﾞ"
        '
        'cmbDispSize
        '
        Me.cmbDispSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDispSize.FormattingEnabled = True
        Me.cmbDispSize.Items.AddRange(New Object() {"すべて表示", "名前のみを表示", "名前と写真を表示", "名前と説明を表示"})
        Me.cmbDispSize.Location = New System.Drawing.Point(62, 519)
        Me.cmbDispSize.Name = "cmbDispSize"
        Me.cmbDispSize.Size = New System.Drawing.Size(206, 20)
        Me.cmbDispSize.TabIndex = 151
        '
        'txtAge
        '
        Me.txtAge.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtAge.Location = New System.Drawing.Point(180, 131)
        Me.txtAge.Name = "txtAge"
        Me.txtAge.ReadOnly = True
        Me.txtAge.Size = New System.Drawing.Size(88, 19)
        Me.txtAge.TabIndex = 120
        Me.txtAge.Tag = ""
        Me.txtAge.Text = "999年99ヶ月"
        '
        'btnNewPerson
        '
        Me.btnNewPerson.Location = New System.Drawing.Point(211, 6)
        Me.btnNewPerson.Name = "btnNewPerson"
        Me.btnNewPerson.Size = New System.Drawing.Size(68, 22)
        Me.btnNewPerson.TabIndex = 103
        Me.btnNewPerson.Text = "新規作成"
        Me.btnNewPerson.UseVisualStyleBackColor = True
        '
        'lblMemo
        '
        Me.lblMemo.AutoSize = True
        Me.lblMemo.Location = New System.Drawing.Point(6, 385)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(29, 12)
        Me.lblMemo.TabIndex = 148
        Me.lblMemo.Text = "メモ"
        '
        'txtMemo
        '
        Me.txtMemo.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtMemo.Location = New System.Drawing.Point(62, 382)
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMemo.Size = New System.Drawing.Size(343, 93)
        Me.txtMemo.TabIndex = 149
        Me.txtMemo.Tag = ""
        '
        'lblCellphoneNumber
        '
        Me.lblCellphoneNumber.AutoSize = True
        Me.lblCellphoneNumber.Location = New System.Drawing.Point(182, 360)
        Me.lblCellphoneNumber.Name = "lblCellphoneNumber"
        Me.lblCellphoneNumber.Size = New System.Drawing.Size(53, 12)
        Me.lblCellphoneNumber.TabIndex = 146
        Me.lblCellphoneNumber.Text = "携帯番号"
        '
        'txtCellphoneNumber
        '
        Me.txtCellphoneNumber.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtCellphoneNumber.Location = New System.Drawing.Point(241, 357)
        Me.txtCellphoneNumber.Name = "txtCellphoneNumber"
        Me.txtCellphoneNumber.Size = New System.Drawing.Size(100, 19)
        Me.txtCellphoneNumber.TabIndex = 147
        Me.txtCellphoneNumber.Tag = ""
        Me.txtCellphoneNumber.Text = "999-9999-9999"
        '
        'lblTelNumber
        '
        Me.lblTelNumber.AutoSize = True
        Me.lblTelNumber.Location = New System.Drawing.Point(6, 360)
        Me.lblTelNumber.Name = "lblTelNumber"
        Me.lblTelNumber.Size = New System.Drawing.Size(53, 12)
        Me.lblTelNumber.TabIndex = 144
        Me.lblTelNumber.Text = "電話番号"
        '
        'txtTelNumber
        '
        Me.txtTelNumber.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTelNumber.Location = New System.Drawing.Point(62, 357)
        Me.txtTelNumber.Name = "txtTelNumber"
        Me.txtTelNumber.Size = New System.Drawing.Size(100, 19)
        Me.txtTelNumber.TabIndex = 145
        Me.txtTelNumber.Tag = ""
        Me.txtTelNumber.Text = "999-9999-9999"
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(6, 335)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(29, 12)
        Me.lblAddress.TabIndex = 141
        Me.lblAddress.Text = "住所"
        '
        'txtAddress
        '
        Me.txtAddress.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtAddress.Location = New System.Drawing.Point(62, 332)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(343, 19)
        Me.txtAddress.TabIndex = 142
        Me.txtAddress.Tag = ""
        '
        'lblZipCode
        '
        Me.lblZipCode.AutoSize = True
        Me.lblZipCode.Location = New System.Drawing.Point(6, 310)
        Me.lblZipCode.Name = "lblZipCode"
        Me.lblZipCode.Size = New System.Drawing.Size(53, 12)
        Me.lblZipCode.TabIndex = 139
        Me.lblZipCode.Text = "郵便番号"
        '
        'txtZipCode
        '
        Me.txtZipCode.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZipCode.Location = New System.Drawing.Point(62, 307)
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.Size = New System.Drawing.Size(56, 19)
        Me.txtZipCode.TabIndex = 140
        Me.txtZipCode.Tag = ""
        Me.txtZipCode.Text = "999-9999"
        '
        'lblSpouse
        '
        Me.lblSpouse.AutoSize = True
        Me.lblSpouse.Location = New System.Drawing.Point(6, 222)
        Me.lblSpouse.Name = "lblSpouse"
        Me.lblSpouse.Size = New System.Drawing.Size(41, 12)
        Me.lblSpouse.TabIndex = 129
        Me.lblSpouse.Text = "配偶者"
        '
        'cmbSpouse
        '
        Me.cmbSpouse.DropDownHeight = 400
        Me.cmbSpouse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSpouse.FormattingEnabled = True
        Me.cmbSpouse.IntegralHeight = False
        Me.cmbSpouse.Location = New System.Drawing.Point(62, 219)
        Me.cmbSpouse.Name = "cmbSpouse"
        Me.cmbSpouse.Size = New System.Drawing.Size(206, 20)
        Me.cmbSpouse.TabIndex = 130
        '
        'lblMam
        '
        Me.lblMam.AutoSize = True
        Me.lblMam.Location = New System.Drawing.Point(6, 274)
        Me.lblMam.Name = "lblMam"
        Me.lblMam.Size = New System.Drawing.Size(29, 12)
        Me.lblMam.TabIndex = 135
        Me.lblMam.Text = "母親"
        '
        'cmbMam
        '
        Me.cmbMam.DropDownHeight = 400
        Me.cmbMam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMam.FormattingEnabled = True
        Me.cmbMam.IntegralHeight = False
        Me.cmbMam.Location = New System.Drawing.Point(62, 271)
        Me.cmbMam.Name = "cmbMam"
        Me.cmbMam.Size = New System.Drawing.Size(206, 20)
        Me.cmbMam.TabIndex = 136
        '
        'lblDad
        '
        Me.lblDad.AutoSize = True
        Me.lblDad.Location = New System.Drawing.Point(6, 248)
        Me.lblDad.Name = "lblDad"
        Me.lblDad.Size = New System.Drawing.Size(29, 12)
        Me.lblDad.TabIndex = 133
        Me.lblDad.Text = "父親"
        '
        'cmbDad
        '
        Me.cmbDad.DropDownHeight = 400
        Me.cmbDad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDad.FormattingEnabled = True
        Me.cmbDad.IntegralHeight = False
        Me.cmbDad.Location = New System.Drawing.Point(62, 245)
        Me.cmbDad.Name = "cmbDad"
        Me.cmbDad.Size = New System.Drawing.Size(206, 20)
        Me.cmbDad.TabIndex = 134
        '
        'lblSex
        '
        Me.lblSex.AutoSize = True
        Me.lblSex.Location = New System.Drawing.Point(178, 184)
        Me.lblSex.Name = "lblSex"
        Me.lblSex.Size = New System.Drawing.Size(29, 12)
        Me.lblSex.TabIndex = 127
        Me.lblSex.Text = "性別"
        '
        'cmbSex
        '
        Me.cmbSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSex.FormattingEnabled = True
        Me.cmbSex.Items.AddRange(New Object() {"不明", "男", "女"})
        Me.cmbSex.Location = New System.Drawing.Point(213, 181)
        Me.cmbSex.Name = "cmbSex"
        Me.cmbSex.Size = New System.Drawing.Size(55, 20)
        Me.cmbSex.TabIndex = 128
        '
        'lblBlood
        '
        Me.lblBlood.AutoSize = True
        Me.lblBlood.Location = New System.Drawing.Point(6, 184)
        Me.lblBlood.Name = "lblBlood"
        Me.lblBlood.Size = New System.Drawing.Size(41, 12)
        Me.lblBlood.TabIndex = 125
        Me.lblBlood.Text = "血液型"
        '
        'cmbBlood
        '
        Me.cmbBlood.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBlood.FormattingEnabled = True
        Me.cmbBlood.Items.AddRange(New Object() {"不明", "A", "B", "O", "AB"})
        Me.cmbBlood.Location = New System.Drawing.Point(62, 181)
        Me.cmbBlood.Name = "cmbBlood"
        Me.cmbBlood.Size = New System.Drawing.Size(56, 20)
        Me.cmbBlood.TabIndex = 126
        '
        'chkDeath
        '
        Me.chkDeath.AutoSize = True
        Me.chkDeath.Location = New System.Drawing.Point(62, 159)
        Me.chkDeath.Name = "chkDeath"
        Me.chkDeath.Size = New System.Drawing.Size(48, 16)
        Me.chkDeath.TabIndex = 122
        Me.chkDeath.Text = "死亡"
        Me.chkDeath.UseVisualStyleBackColor = True
        '
        'lblBirthDay
        '
        Me.lblBirthDay.AutoSize = True
        Me.lblBirthDay.Location = New System.Drawing.Point(6, 134)
        Me.lblBirthDay.Name = "lblBirthDay"
        Me.lblBirthDay.Size = New System.Drawing.Size(53, 12)
        Me.lblBirthDay.TabIndex = 117
        Me.lblBirthDay.Text = "生年月日"
        '
        'picFace
        '
        Me.picFace.BackColor = System.Drawing.Color.Transparent
        Me.picFace.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picFace.Location = New System.Drawing.Point(335, 25)
        Me.picFace.Name = "picFace"
        Me.picFace.Size = New System.Drawing.Size(70, 75)
        Me.picFace.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picFace.TabIndex = 59
        Me.picFace.TabStop = False
        '
        'btnOpenFileDialog
        '
        Me.btnOpenFileDialog.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOpenFileDialog.Location = New System.Drawing.Point(380, 106)
        Me.btnOpenFileDialog.Name = "btnOpenFileDialog"
        Me.btnOpenFileDialog.Size = New System.Drawing.Size(25, 19)
        Me.btnOpenFileDialog.TabIndex = 116
        Me.btnOpenFileDialog.Text = "..."
        Me.btnOpenFileDialog.UseVisualStyleBackColor = True
        '
        'txtPicPath
        '
        Me.txtPicPath.Location = New System.Drawing.Point(62, 106)
        Me.txtPicPath.Name = "txtPicPath"
        Me.txtPicPath.Size = New System.Drawing.Size(312, 19)
        Me.txtPicPath.TabIndex = 115
        Me.txtPicPath.Tag = ""
        '
        'lblPic
        '
        Me.lblPic.AutoSize = True
        Me.lblPic.Location = New System.Drawing.Point(6, 109)
        Me.lblPic.Name = "lblPic"
        Me.lblPic.Size = New System.Drawing.Size(41, 12)
        Me.lblPic.TabIndex = 114
        Me.lblPic.Text = "顔写真"
        '
        'txtNickName
        '
        Me.txtNickName.Location = New System.Drawing.Point(62, 81)
        Me.txtNickName.Name = "txtNickName"
        Me.txtNickName.Size = New System.Drawing.Size(206, 19)
        Me.txtNickName.TabIndex = 112
        Me.txtNickName.Tag = ""
        '
        'lblNickName
        '
        Me.lblNickName.AutoSize = True
        Me.lblNickName.Location = New System.Drawing.Point(6, 84)
        Me.lblNickName.Name = "lblNickName"
        Me.lblNickName.Size = New System.Drawing.Size(41, 12)
        Me.lblNickName.TabIndex = 111
        Me.lblNickName.Text = "ﾆｯｸﾈｰﾑ"
        '
        'txtFirstNameX
        '
        Me.txtFirstNameX.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtFirstNameX.Location = New System.Drawing.Point(168, 56)
        Me.txtFirstNameX.Name = "txtFirstNameX"
        Me.txtFirstNameX.Size = New System.Drawing.Size(100, 19)
        Me.txtFirstNameX.TabIndex = 110
        Me.txtFirstNameX.Tag = ""
        '
        'txtLastNameX
        '
        Me.txtLastNameX.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtLastNameX.Location = New System.Drawing.Point(62, 56)
        Me.txtLastNameX.Name = "txtLastNameX"
        Me.txtLastNameX.Size = New System.Drawing.Size(100, 19)
        Me.txtLastNameX.TabIndex = 109
        Me.txtLastNameX.Tag = ""
        '
        'lblKana
        '
        Me.lblKana.AutoSize = True
        Me.lblKana.Location = New System.Drawing.Point(6, 59)
        Me.lblKana.Name = "lblKana"
        Me.lblKana.Size = New System.Drawing.Size(29, 12)
        Me.lblKana.TabIndex = 108
        Me.lblKana.Text = "かな"
        '
        'txtFirstName
        '
        Me.txtFirstName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtFirstName.Location = New System.Drawing.Point(168, 33)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(100, 19)
        Me.txtFirstName.TabIndex = 106
        Me.txtFirstName.Tag = ""
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(6, 36)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(29, 12)
        Me.lblName.TabIndex = 104
        Me.lblName.Text = "名前"
        '
        'txtLastName
        '
        Me.txtLastName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtLastName.Location = New System.Drawing.Point(62, 33)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(100, 19)
        Me.txtLastName.TabIndex = 105
        Me.txtLastName.Tag = ""
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.Location = New System.Drawing.Point(6, 11)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(41, 12)
        Me.lblID.TabIndex = 3
        Me.lblID.Text = "個人ID"
        '
        'txtID
        '
        Me.txtID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtID.Location = New System.Drawing.Point(62, 8)
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        Me.txtID.Size = New System.Drawing.Size(100, 19)
        Me.txtID.TabIndex = 101
        Me.txtID.Tag = ""
        '
        'tabEditFamily
        '
        Me.tabEditFamily.Controls.Add(Me.lblFamilyFont)
        Me.tabEditFamily.Controls.Add(Me.btnFamilyFont)
        Me.tabEditFamily.Controls.Add(Me.picFamilyPic)
        Me.tabEditFamily.Controls.Add(Me.btnFamilyPic)
        Me.tabEditFamily.Controls.Add(Me.txtFamilyPic)
        Me.tabEditFamily.Controls.Add(Me.lblFamilyPic)
        Me.tabEditFamily.Controls.Add(Me.btnFamilySelect)
        Me.tabEditFamily.Controls.Add(Me.btnFamilyID)
        Me.tabEditFamily.Controls.Add(Me.btnDelFamily)
        Me.tabEditFamily.Controls.Add(Me.lblFamilyForeColor)
        Me.tabEditFamily.Controls.Add(Me.btnFamilyForeColor)
        Me.tabEditFamily.Controls.Add(Me.lblFamilyBackColor)
        Me.tabEditFamily.Controls.Add(Me.btnFamilyBackColor)
        Me.tabEditFamily.Controls.Add(Me.lblFamilyIDs)
        Me.tabEditFamily.Controls.Add(Me.txtFamilyIDs)
        Me.tabEditFamily.Controls.Add(Me.lblFamilyMemo)
        Me.tabEditFamily.Controls.Add(Me.txtFamilyMemo)
        Me.tabEditFamily.Controls.Add(Me.lblFamilyName)
        Me.tabEditFamily.Controls.Add(Me.txtFamilyName)
        Me.tabEditFamily.Controls.Add(Me.btnNewFamily)
        Me.tabEditFamily.Controls.Add(Me.lblFamilyID)
        Me.tabEditFamily.Controls.Add(Me.txtFamilyID)
        Me.tabEditFamily.Controls.Add(Me.cmbFamilyPenDashStyle)
        Me.tabEditFamily.Controls.Add(Me.lblFamilyPenDashStyle)
        Me.tabEditFamily.Controls.Add(Me.nudFamilyPenBold)
        Me.tabEditFamily.Controls.Add(Me.lblFamilyPenBold)
        Me.tabEditFamily.Controls.Add(Me.lblFamilyPenColor)
        Me.tabEditFamily.Controls.Add(Me.btnFamilyPenColor)
        Me.tabEditFamily.ImageKey = "ImageFamily"
        Me.tabEditFamily.Location = New System.Drawing.Point(4, 23)
        Me.tabEditFamily.Name = "tabEditFamily"
        Me.tabEditFamily.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEditFamily.Size = New System.Drawing.Size(415, 554)
        Me.tabEditFamily.TabIndex = 1
        Me.tabEditFamily.Text = "家族情報"
        Me.tabEditFamily.UseVisualStyleBackColor = True
        '
        'lblFamilyFont
        '
        Me.lblFamilyFont.AutoSize = True
        Me.lblFamilyFont.Location = New System.Drawing.Point(142, 281)
        Me.lblFamilyFont.Name = "lblFamilyFont"
        Me.lblFamilyFont.Size = New System.Drawing.Size(53, 12)
        Me.lblFamilyFont.TabIndex = 215
        Me.lblFamilyFont.Text = "フォント"
        '
        'btnFamilyFont
        '
        Me.btnFamilyFont.Location = New System.Drawing.Point(198, 276)
        Me.btnFamilyFont.Name = "btnFamilyFont"
        Me.btnFamilyFont.Size = New System.Drawing.Size(58, 22)
        Me.btnFamilyFont.TabIndex = 216
        Me.btnFamilyFont.Text = "変更"
        Me.btnFamilyFont.UseVisualStyleBackColor = True
        '
        'picFamilyPic
        '
        Me.picFamilyPic.BackColor = System.Drawing.Color.Transparent
        Me.picFamilyPic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picFamilyPic.Location = New System.Drawing.Point(355, 342)
        Me.picFamilyPic.Name = "picFamilyPic"
        Me.picFamilyPic.Size = New System.Drawing.Size(50, 50)
        Me.picFamilyPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picFamilyPic.TabIndex = 93
        Me.picFamilyPic.TabStop = False
        '
        'btnFamilyPic
        '
        Me.btnFamilyPic.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFamilyPic.Location = New System.Drawing.Point(380, 398)
        Me.btnFamilyPic.Name = "btnFamilyPic"
        Me.btnFamilyPic.Size = New System.Drawing.Size(25, 19)
        Me.btnFamilyPic.TabIndex = 225
        Me.btnFamilyPic.Text = "..."
        Me.btnFamilyPic.UseVisualStyleBackColor = True
        '
        'txtFamilyPic
        '
        Me.txtFamilyPic.Location = New System.Drawing.Point(62, 398)
        Me.txtFamilyPic.Name = "txtFamilyPic"
        Me.txtFamilyPic.Size = New System.Drawing.Size(312, 19)
        Me.txtFamilyPic.TabIndex = 224
        Me.txtFamilyPic.Tag = ""
        '
        'lblFamilyPic
        '
        Me.lblFamilyPic.AutoSize = True
        Me.lblFamilyPic.Location = New System.Drawing.Point(6, 401)
        Me.lblFamilyPic.Name = "lblFamilyPic"
        Me.lblFamilyPic.Size = New System.Drawing.Size(29, 12)
        Me.lblFamilyPic.TabIndex = 223
        Me.lblFamilyPic.Text = "写真"
        '
        'btnFamilySelect
        '
        Me.btnFamilySelect.Location = New System.Drawing.Point(351, 52)
        Me.btnFamilySelect.Name = "btnFamilySelect"
        Me.btnFamilySelect.Size = New System.Drawing.Size(54, 22)
        Me.btnFamilySelect.TabIndex = 208
        Me.btnFamilySelect.Text = "ID選択"
        Me.ToolTip.SetToolTip(Me.btnFamilySelect, "家族の個人IDをリストから選ぶ")
        Me.btnFamilySelect.UseVisualStyleBackColor = True
        '
        'btnFamilyID
        '
        Me.btnFamilyID.Location = New System.Drawing.Point(5, 6)
        Me.btnFamilyID.Name = "btnFamilyID"
        Me.btnFamilyID.Size = New System.Drawing.Size(51, 22)
        Me.btnFamilyID.TabIndex = 200
        Me.btnFamilyID.Text = "家族ID"
        Me.ToolTip.SetToolTip(Me.btnFamilyID, "家族IDをリストから選ぶ")
        Me.btnFamilyID.UseVisualStyleBackColor = True
        '
        'btnDelFamily
        '
        Me.btnDelFamily.Location = New System.Drawing.Point(168, 6)
        Me.btnDelFamily.Name = "btnDelFamily"
        Me.btnDelFamily.Size = New System.Drawing.Size(37, 22)
        Me.btnDelFamily.TabIndex = 202
        Me.btnDelFamily.Text = "削除"
        Me.btnDelFamily.UseVisualStyleBackColor = True
        '
        'lblFamilyForeColor
        '
        Me.lblFamilyForeColor.AutoSize = True
        Me.lblFamilyForeColor.Location = New System.Drawing.Point(6, 281)
        Me.lblFamilyForeColor.Name = "lblFamilyForeColor"
        Me.lblFamilyForeColor.Size = New System.Drawing.Size(41, 12)
        Me.lblFamilyForeColor.TabIndex = 213
        Me.lblFamilyForeColor.Text = "文字色"
        '
        'btnFamilyForeColor
        '
        Me.btnFamilyForeColor.Location = New System.Drawing.Point(62, 276)
        Me.btnFamilyForeColor.Name = "btnFamilyForeColor"
        Me.btnFamilyForeColor.Size = New System.Drawing.Size(58, 22)
        Me.btnFamilyForeColor.TabIndex = 214
        Me.btnFamilyForeColor.Text = "変更"
        Me.btnFamilyForeColor.UseVisualStyleBackColor = True
        '
        'lblFamilyBackColor
        '
        Me.lblFamilyBackColor.AutoSize = True
        Me.lblFamilyBackColor.Location = New System.Drawing.Point(6, 253)
        Me.lblFamilyBackColor.Name = "lblFamilyBackColor"
        Me.lblFamilyBackColor.Size = New System.Drawing.Size(41, 12)
        Me.lblFamilyBackColor.TabIndex = 211
        Me.lblFamilyBackColor.Text = "背景色"
        '
        'btnFamilyBackColor
        '
        Me.btnFamilyBackColor.Location = New System.Drawing.Point(62, 248)
        Me.btnFamilyBackColor.Name = "btnFamilyBackColor"
        Me.btnFamilyBackColor.Size = New System.Drawing.Size(58, 22)
        Me.btnFamilyBackColor.TabIndex = 212
        Me.btnFamilyBackColor.Text = "変更"
        Me.btnFamilyBackColor.UseVisualStyleBackColor = True
        '
        'lblFamilyIDs
        '
        Me.lblFamilyIDs.AutoSize = True
        Me.lblFamilyIDs.Location = New System.Drawing.Point(6, 62)
        Me.lblFamilyIDs.Name = "lblFamilyIDs"
        Me.lblFamilyIDs.Size = New System.Drawing.Size(293, 12)
        Me.lblFamilyIDs.TabIndex = 206
        Me.lblFamilyIDs.Text = "家族の個人ID（,区切りで複数設定）   ex.1,6,10,15"
        '
        'txtFamilyIDs
        '
        Me.txtFamilyIDs.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFamilyIDs.Location = New System.Drawing.Point(62, 77)
        Me.txtFamilyIDs.Multiline = True
        Me.txtFamilyIDs.Name = "txtFamilyIDs"
        Me.txtFamilyIDs.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtFamilyIDs.Size = New System.Drawing.Size(343, 46)
        Me.txtFamilyIDs.TabIndex = 207
        Me.txtFamilyIDs.Tag = ""
        '
        'lblFamilyMemo
        '
        Me.lblFamilyMemo.AutoSize = True
        Me.lblFamilyMemo.Location = New System.Drawing.Point(6, 132)
        Me.lblFamilyMemo.Name = "lblFamilyMemo"
        Me.lblFamilyMemo.Size = New System.Drawing.Size(29, 12)
        Me.lblFamilyMemo.TabIndex = 209
        Me.lblFamilyMemo.Text = "メモ"
        '
        'txtFamilyMemo
        '
        Me.txtFamilyMemo.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtFamilyMemo.Location = New System.Drawing.Point(62, 132)
        Me.txtFamilyMemo.Multiline = True
        Me.txtFamilyMemo.Name = "txtFamilyMemo"
        Me.txtFamilyMemo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtFamilyMemo.Size = New System.Drawing.Size(343, 93)
        Me.txtFamilyMemo.TabIndex = 210
        Me.txtFamilyMemo.Tag = ""
        '
        'lblFamilyName
        '
        Me.lblFamilyName.AutoSize = True
        Me.lblFamilyName.Location = New System.Drawing.Point(6, 36)
        Me.lblFamilyName.Name = "lblFamilyName"
        Me.lblFamilyName.Size = New System.Drawing.Size(41, 12)
        Me.lblFamilyName.TabIndex = 204
        Me.lblFamilyName.Text = "家族名"
        '
        'txtFamilyName
        '
        Me.txtFamilyName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtFamilyName.Location = New System.Drawing.Point(62, 33)
        Me.txtFamilyName.Name = "txtFamilyName"
        Me.txtFamilyName.Size = New System.Drawing.Size(206, 19)
        Me.txtFamilyName.TabIndex = 205
        Me.txtFamilyName.Tag = ""
        '
        'btnNewFamily
        '
        Me.btnNewFamily.Location = New System.Drawing.Point(211, 6)
        Me.btnNewFamily.Name = "btnNewFamily"
        Me.btnNewFamily.Size = New System.Drawing.Size(68, 22)
        Me.btnNewFamily.TabIndex = 203
        Me.btnNewFamily.Text = "新規作成"
        Me.btnNewFamily.UseVisualStyleBackColor = True
        '
        'lblFamilyID
        '
        Me.lblFamilyID.AutoSize = True
        Me.lblFamilyID.Location = New System.Drawing.Point(6, 12)
        Me.lblFamilyID.Name = "lblFamilyID"
        Me.lblFamilyID.Size = New System.Drawing.Size(41, 12)
        Me.lblFamilyID.TabIndex = 45
        Me.lblFamilyID.Text = "家族ID"
        '
        'txtFamilyID
        '
        Me.txtFamilyID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFamilyID.Location = New System.Drawing.Point(62, 8)
        Me.txtFamilyID.Name = "txtFamilyID"
        Me.txtFamilyID.ReadOnly = True
        Me.txtFamilyID.Size = New System.Drawing.Size(100, 19)
        Me.txtFamilyID.TabIndex = 201
        Me.txtFamilyID.Tag = ""
        '
        'cmbFamilyPenDashStyle
        '
        Me.cmbFamilyPenDashStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFamilyPenDashStyle.FormattingEnabled = True
        Me.cmbFamilyPenDashStyle.Items.AddRange(New Object() {"実線", "ダッシュ", "ドット", "ダッシュとドット", "ダッシュと２つのドット", "２重線"})
        Me.cmbFamilyPenDashStyle.Location = New System.Drawing.Point(62, 357)
        Me.cmbFamilyPenDashStyle.Name = "cmbFamilyPenDashStyle"
        Me.cmbFamilyPenDashStyle.Size = New System.Drawing.Size(143, 20)
        Me.cmbFamilyPenDashStyle.TabIndex = 222
        '
        'lblFamilyPenDashStyle
        '
        Me.lblFamilyPenDashStyle.AutoSize = True
        Me.lblFamilyPenDashStyle.Location = New System.Drawing.Point(18, 360)
        Me.lblFamilyPenDashStyle.Name = "lblFamilyPenDashStyle"
        Me.lblFamilyPenDashStyle.Size = New System.Drawing.Size(29, 12)
        Me.lblFamilyPenDashStyle.TabIndex = 221
        Me.lblFamilyPenDashStyle.Text = "種類"
        '
        'nudFamilyPenBold
        '
        Me.nudFamilyPenBold.Location = New System.Drawing.Point(62, 332)
        Me.nudFamilyPenBold.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudFamilyPenBold.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudFamilyPenBold.Name = "nudFamilyPenBold"
        Me.nudFamilyPenBold.Size = New System.Drawing.Size(58, 19)
        Me.nudFamilyPenBold.TabIndex = 220
        Me.nudFamilyPenBold.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblFamilyPenBold
        '
        Me.lblFamilyPenBold.AutoSize = True
        Me.lblFamilyPenBold.Location = New System.Drawing.Point(18, 334)
        Me.lblFamilyPenBold.Name = "lblFamilyPenBold"
        Me.lblFamilyPenBold.Size = New System.Drawing.Size(29, 12)
        Me.lblFamilyPenBold.TabIndex = 219
        Me.lblFamilyPenBold.Text = "太さ"
        '
        'lblFamilyPenColor
        '
        Me.lblFamilyPenColor.AutoSize = True
        Me.lblFamilyPenColor.Location = New System.Drawing.Point(6, 309)
        Me.lblFamilyPenColor.Name = "lblFamilyPenColor"
        Me.lblFamilyPenColor.Size = New System.Drawing.Size(41, 12)
        Me.lblFamilyPenColor.TabIndex = 217
        Me.lblFamilyPenColor.Text = "線の色"
        '
        'btnFamilyPenColor
        '
        Me.btnFamilyPenColor.Location = New System.Drawing.Point(62, 304)
        Me.btnFamilyPenColor.Name = "btnFamilyPenColor"
        Me.btnFamilyPenColor.Size = New System.Drawing.Size(58, 22)
        Me.btnFamilyPenColor.TabIndex = 218
        Me.btnFamilyPenColor.Text = "変更"
        Me.btnFamilyPenColor.UseVisualStyleBackColor = True
        '
        'tabEditRelation
        '
        Me.tabEditRelation.Controls.Add(Me.lblRelationFont)
        Me.tabEditRelation.Controls.Add(Me.btnRelationFont)
        Me.tabEditRelation.Controls.Add(Me.pnlApp)
        Me.tabEditRelation.Controls.Add(Me.lblLinePercentRelation)
        Me.tabEditRelation.Controls.Add(Me.nudLinePercentRelation)
        Me.tabEditRelation.Controls.Add(Me.chkRelationVertical)
        Me.tabEditRelation.Controls.Add(Me.picRelationPic)
        Me.tabEditRelation.Controls.Add(Me.btnRelationPic)
        Me.tabEditRelation.Controls.Add(Me.txtRelationPic)
        Me.tabEditRelation.Controls.Add(Me.lblRelationPic)
        Me.tabEditRelation.Controls.Add(Me.lblArrowIDs2)
        Me.tabEditRelation.Controls.Add(Me.lblArrowIDs1)
        Me.tabEditRelation.Controls.Add(Me.btnArrowIDs2)
        Me.tabEditRelation.Controls.Add(Me.txtArrowIDs2)
        Me.tabEditRelation.Controls.Add(Me.btnArrowIDs1)
        Me.tabEditRelation.Controls.Add(Me.txtArrowIDs1)
        Me.tabEditRelation.Controls.Add(Me.btnRilationSelect)
        Me.tabEditRelation.Controls.Add(Me.btnRelationID)
        Me.tabEditRelation.Controls.Add(Me.btnDelRelation)
        Me.tabEditRelation.Controls.Add(Me.lblRelationIDs)
        Me.tabEditRelation.Controls.Add(Me.txtRelationIDs)
        Me.tabEditRelation.Controls.Add(Me.lblRelationMemo)
        Me.tabEditRelation.Controls.Add(Me.txtRelationMemo)
        Me.tabEditRelation.Controls.Add(Me.lblRelationName)
        Me.tabEditRelation.Controls.Add(Me.txtRelationName)
        Me.tabEditRelation.Controls.Add(Me.btnNewRelation)
        Me.tabEditRelation.Controls.Add(Me.lblRelationID)
        Me.tabEditRelation.Controls.Add(Me.txtRelationID)
        Me.tabEditRelation.Controls.Add(Me.lblRelationForeColor)
        Me.tabEditRelation.Controls.Add(Me.btnRelationForeColor)
        Me.tabEditRelation.Controls.Add(Me.cmbRelationLineKind)
        Me.tabEditRelation.Controls.Add(Me.lblRelationLineKind)
        Me.tabEditRelation.Controls.Add(Me.lblRelationBackColor)
        Me.tabEditRelation.Controls.Add(Me.btnRelationBackColor)
        Me.tabEditRelation.Controls.Add(Me.cmbRelationPenDashStyle)
        Me.tabEditRelation.Controls.Add(Me.lblRelationPenDashStyle)
        Me.tabEditRelation.Controls.Add(Me.nudRelationPenBold)
        Me.tabEditRelation.Controls.Add(Me.lblRelationPenBold)
        Me.tabEditRelation.Controls.Add(Me.lblRelationPenColor)
        Me.tabEditRelation.Controls.Add(Me.btnRelationPenColor)
        Me.tabEditRelation.ImageKey = "ImageRelation"
        Me.tabEditRelation.Location = New System.Drawing.Point(4, 23)
        Me.tabEditRelation.Name = "tabEditRelation"
        Me.tabEditRelation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEditRelation.Size = New System.Drawing.Size(415, 554)
        Me.tabEditRelation.TabIndex = 2
        Me.tabEditRelation.Text = "関係情報"
        Me.tabEditRelation.UseVisualStyleBackColor = True
        '
        'lblRelationFont
        '
        Me.lblRelationFont.AutoSize = True
        Me.lblRelationFont.Location = New System.Drawing.Point(147, 301)
        Me.lblRelationFont.Name = "lblRelationFont"
        Me.lblRelationFont.Size = New System.Drawing.Size(53, 12)
        Me.lblRelationFont.TabIndex = 322
        Me.lblRelationFont.Text = "フォント"
        '
        'btnRelationFont
        '
        Me.btnRelationFont.Location = New System.Drawing.Point(203, 296)
        Me.btnRelationFont.Name = "btnRelationFont"
        Me.btnRelationFont.Size = New System.Drawing.Size(58, 22)
        Me.btnRelationFont.TabIndex = 323
        Me.btnRelationFont.Text = "変更"
        Me.btnRelationFont.UseVisualStyleBackColor = True
        '
        'pnlApp
        '
        Me.pnlApp.Controls.Add(Me.lblRelationApp)
        Me.pnlApp.Controls.Add(Me.optRelationApp0)
        Me.pnlApp.Controls.Add(Me.btnRelationApp)
        Me.pnlApp.Controls.Add(Me.txtRelationApp)
        Me.pnlApp.Controls.Add(Me.optRelationApp3)
        Me.pnlApp.Controls.Add(Me.optRelationApp2)
        Me.pnlApp.Controls.Add(Me.optRelationApp1)
        Me.pnlApp.Location = New System.Drawing.Point(5, 483)
        Me.pnlApp.Name = "pnlApp"
        Me.pnlApp.Size = New System.Drawing.Size(401, 57)
        Me.pnlApp.TabIndex = 337
        '
        'lblRelationApp
        '
        Me.lblRelationApp.AutoSize = True
        Me.lblRelationApp.Location = New System.Drawing.Point(-2, 4)
        Me.lblRelationApp.Name = "lblRelationApp"
        Me.lblRelationApp.Size = New System.Drawing.Size(197, 12)
        Me.lblRelationApp.TabIndex = 338
        Me.lblRelationApp.Text = "ダブルクリックアクション(リンク)"
        '
        'optRelationApp0
        '
        Me.optRelationApp0.AutoSize = True
        Me.optRelationApp0.Location = New System.Drawing.Point(59, 19)
        Me.optRelationApp0.Name = "optRelationApp0"
        Me.optRelationApp0.Size = New System.Drawing.Size(47, 16)
        Me.optRelationApp0.TabIndex = 339
        Me.optRelationApp0.TabStop = True
        Me.optRelationApp0.Text = "なし"
        Me.optRelationApp0.UseVisualStyleBackColor = True
        '
        'btnRelationApp
        '
        Me.btnRelationApp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRelationApp.Location = New System.Drawing.Point(375, 35)
        Me.btnRelationApp.Name = "btnRelationApp"
        Me.btnRelationApp.Size = New System.Drawing.Size(25, 19)
        Me.btnRelationApp.TabIndex = 344
        Me.btnRelationApp.Text = "..."
        Me.btnRelationApp.UseVisualStyleBackColor = True
        '
        'txtRelationApp
        '
        Me.txtRelationApp.Location = New System.Drawing.Point(57, 35)
        Me.txtRelationApp.Name = "txtRelationApp"
        Me.txtRelationApp.Size = New System.Drawing.Size(312, 19)
        Me.txtRelationApp.TabIndex = 343
        Me.txtRelationApp.Tag = ""
        '
        'optRelationApp3
        '
        Me.optRelationApp3.AutoSize = True
        Me.optRelationApp3.Location = New System.Drawing.Point(262, 19)
        Me.optRelationApp3.Name = "optRelationApp3"
        Me.optRelationApp3.Size = New System.Drawing.Size(59, 16)
        Me.optRelationApp3.TabIndex = 342
        Me.optRelationApp3.TabStop = True
        Me.optRelationApp3.Text = "その他"
        Me.optRelationApp3.UseVisualStyleBackColor = True
        '
        'optRelationApp2
        '
        Me.optRelationApp2.AutoSize = True
        Me.optRelationApp2.Location = New System.Drawing.Point(179, 19)
        Me.optRelationApp2.Name = "optRelationApp2"
        Me.optRelationApp2.Size = New System.Drawing.Size(77, 16)
        Me.optRelationApp2.TabIndex = 341
        Me.optRelationApp2.TabStop = True
        Me.optRelationApp2.Text = "Webサイト"
        Me.optRelationApp2.UseVisualStyleBackColor = True
        '
        'optRelationApp1
        '
        Me.optRelationApp1.AutoSize = True
        Me.optRelationApp1.Location = New System.Drawing.Point(112, 19)
        Me.optRelationApp1.Name = "optRelationApp1"
        Me.optRelationApp1.Size = New System.Drawing.Size(59, 16)
        Me.optRelationApp1.TabIndex = 340
        Me.optRelationApp1.TabStop = True
        Me.optRelationApp1.Text = "家系図"
        Me.optRelationApp1.UseVisualStyleBackColor = True
        '
        'lblLinePercentRelation
        '
        Me.lblLinePercentRelation.AutoSize = True
        Me.lblLinePercentRelation.Location = New System.Drawing.Point(230, 408)
        Me.lblLinePercentRelation.Name = "lblLinePercentRelation"
        Me.lblLinePercentRelation.Size = New System.Drawing.Size(47, 12)
        Me.lblLinePercentRelation.TabIndex = 333
        Me.lblLinePercentRelation.Text = "%で曲折"
        '
        'nudLinePercentRelation
        '
        Me.nudLinePercentRelation.Location = New System.Drawing.Point(189, 403)
        Me.nudLinePercentRelation.Name = "nudLinePercentRelation"
        Me.nudLinePercentRelation.Size = New System.Drawing.Size(39, 19)
        Me.nudLinePercentRelation.TabIndex = 332
        Me.nudLinePercentRelation.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'chkRelationVertical
        '
        Me.chkRelationVertical.AutoSize = True
        Me.chkRelationVertical.Location = New System.Drawing.Point(274, 35)
        Me.chkRelationVertical.Name = "chkRelationVertical"
        Me.chkRelationVertical.Size = New System.Drawing.Size(60, 16)
        Me.chkRelationVertical.TabIndex = 306
        Me.chkRelationVertical.Text = "縦表示"
        Me.chkRelationVertical.UseVisualStyleBackColor = True
        '
        'picRelationPic
        '
        Me.picRelationPic.BackColor = System.Drawing.Color.Transparent
        Me.picRelationPic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picRelationPic.Location = New System.Drawing.Point(355, 390)
        Me.picRelationPic.Name = "picRelationPic"
        Me.picRelationPic.Size = New System.Drawing.Size(50, 50)
        Me.picRelationPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picRelationPic.TabIndex = 97
        Me.picRelationPic.TabStop = False
        '
        'btnRelationPic
        '
        Me.btnRelationPic.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRelationPic.Location = New System.Drawing.Point(380, 446)
        Me.btnRelationPic.Name = "btnRelationPic"
        Me.btnRelationPic.Size = New System.Drawing.Size(25, 19)
        Me.btnRelationPic.TabIndex = 336
        Me.btnRelationPic.Text = "..."
        Me.btnRelationPic.UseVisualStyleBackColor = True
        '
        'txtRelationPic
        '
        Me.txtRelationPic.Location = New System.Drawing.Point(62, 446)
        Me.txtRelationPic.Name = "txtRelationPic"
        Me.txtRelationPic.Size = New System.Drawing.Size(312, 19)
        Me.txtRelationPic.TabIndex = 335
        Me.txtRelationPic.Tag = ""
        '
        'lblRelationPic
        '
        Me.lblRelationPic.AutoSize = True
        Me.lblRelationPic.Location = New System.Drawing.Point(6, 449)
        Me.lblRelationPic.Name = "lblRelationPic"
        Me.lblRelationPic.Size = New System.Drawing.Size(29, 12)
        Me.lblRelationPic.TabIndex = 334
        Me.lblRelationPic.Text = "写真"
        '
        'lblArrowIDs2
        '
        Me.lblArrowIDs2.AutoSize = True
        Me.lblArrowIDs2.Location = New System.Drawing.Point(45, 130)
        Me.lblArrowIDs2.Name = "lblArrowIDs2"
        Me.lblArrowIDs2.Size = New System.Drawing.Size(17, 12)
        Me.lblArrowIDs2.TabIndex = 313
        Me.lblArrowIDs2.Text = "←"
        Me.ToolTip.SetToolTip(Me.lblArrowIDs2, "関係に向かう矢印を引く")
        '
        'lblArrowIDs1
        '
        Me.lblArrowIDs1.AutoSize = True
        Me.lblArrowIDs1.Location = New System.Drawing.Point(45, 105)
        Me.lblArrowIDs1.Name = "lblArrowIDs1"
        Me.lblArrowIDs1.Size = New System.Drawing.Size(17, 12)
        Me.lblArrowIDs1.TabIndex = 310
        Me.lblArrowIDs1.Text = "→"
        Me.ToolTip.SetToolTip(Me.lblArrowIDs1, "個人に向かう矢印を引く")
        '
        'btnArrowIDs2
        '
        Me.btnArrowIDs2.Location = New System.Drawing.Point(351, 125)
        Me.btnArrowIDs2.Name = "btnArrowIDs2"
        Me.btnArrowIDs2.Size = New System.Drawing.Size(54, 22)
        Me.btnArrowIDs2.TabIndex = 315
        Me.btnArrowIDs2.Text = "ID選択"
        Me.ToolTip.SetToolTip(Me.btnArrowIDs2, "(←)関係の個人IDをリストから選ぶ")
        Me.btnArrowIDs2.UseVisualStyleBackColor = True
        '
        'txtArrowIDs2
        '
        Me.txtArrowIDs2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtArrowIDs2.Location = New System.Drawing.Point(62, 127)
        Me.txtArrowIDs2.Name = "txtArrowIDs2"
        Me.txtArrowIDs2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtArrowIDs2.Size = New System.Drawing.Size(288, 19)
        Me.txtArrowIDs2.TabIndex = 314
        Me.txtArrowIDs2.Tag = ""
        Me.ToolTip.SetToolTip(Me.txtArrowIDs2, "関係に向かう矢印を引く")
        '
        'btnArrowIDs1
        '
        Me.btnArrowIDs1.Location = New System.Drawing.Point(351, 100)
        Me.btnArrowIDs1.Name = "btnArrowIDs1"
        Me.btnArrowIDs1.Size = New System.Drawing.Size(54, 22)
        Me.btnArrowIDs1.TabIndex = 312
        Me.btnArrowIDs1.Text = "ID選択"
        Me.ToolTip.SetToolTip(Me.btnArrowIDs1, "(→)関係の個人IDをリストから選ぶ")
        Me.btnArrowIDs1.UseVisualStyleBackColor = True
        '
        'txtArrowIDs1
        '
        Me.txtArrowIDs1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtArrowIDs1.Location = New System.Drawing.Point(62, 102)
        Me.txtArrowIDs1.Name = "txtArrowIDs1"
        Me.txtArrowIDs1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtArrowIDs1.Size = New System.Drawing.Size(288, 19)
        Me.txtArrowIDs1.TabIndex = 311
        Me.txtArrowIDs1.Tag = ""
        Me.ToolTip.SetToolTip(Me.txtArrowIDs1, "個人に向かう矢印を引く")
        '
        'btnRilationSelect
        '
        Me.btnRilationSelect.Location = New System.Drawing.Point(351, 75)
        Me.btnRilationSelect.Name = "btnRilationSelect"
        Me.btnRilationSelect.Size = New System.Drawing.Size(54, 22)
        Me.btnRilationSelect.TabIndex = 309
        Me.btnRilationSelect.Text = "ID選択"
        Me.ToolTip.SetToolTip(Me.btnRilationSelect, "関係の個人IDをリストから選ぶ")
        Me.btnRilationSelect.UseVisualStyleBackColor = True
        '
        'btnRelationID
        '
        Me.btnRelationID.Location = New System.Drawing.Point(5, 6)
        Me.btnRelationID.Name = "btnRelationID"
        Me.btnRelationID.Size = New System.Drawing.Size(51, 22)
        Me.btnRelationID.TabIndex = 300
        Me.btnRelationID.Text = "関係ID"
        Me.ToolTip.SetToolTip(Me.btnRelationID, "関係IDをリストから選ぶ")
        Me.btnRelationID.UseVisualStyleBackColor = True
        '
        'btnDelRelation
        '
        Me.btnDelRelation.Location = New System.Drawing.Point(168, 6)
        Me.btnDelRelation.Name = "btnDelRelation"
        Me.btnDelRelation.Size = New System.Drawing.Size(37, 22)
        Me.btnDelRelation.TabIndex = 302
        Me.btnDelRelation.Text = "削除"
        Me.btnDelRelation.UseVisualStyleBackColor = True
        '
        'lblRelationIDs
        '
        Me.lblRelationIDs.AutoSize = True
        Me.lblRelationIDs.Location = New System.Drawing.Point(6, 62)
        Me.lblRelationIDs.Name = "lblRelationIDs"
        Me.lblRelationIDs.Size = New System.Drawing.Size(293, 12)
        Me.lblRelationIDs.TabIndex = 307
        Me.lblRelationIDs.Text = "関係の個人ID（,区切りで複数設定）   ex.1,6,10,15"
        '
        'txtRelationIDs
        '
        Me.txtRelationIDs.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtRelationIDs.Location = New System.Drawing.Point(62, 77)
        Me.txtRelationIDs.Name = "txtRelationIDs"
        Me.txtRelationIDs.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtRelationIDs.Size = New System.Drawing.Size(288, 19)
        Me.txtRelationIDs.TabIndex = 308
        Me.txtRelationIDs.Tag = ""
        '
        'lblRelationMemo
        '
        Me.lblRelationMemo.AutoSize = True
        Me.lblRelationMemo.Location = New System.Drawing.Point(6, 152)
        Me.lblRelationMemo.Name = "lblRelationMemo"
        Me.lblRelationMemo.Size = New System.Drawing.Size(29, 12)
        Me.lblRelationMemo.TabIndex = 316
        Me.lblRelationMemo.Text = "メモ"
        '
        'txtRelationMemo
        '
        Me.txtRelationMemo.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRelationMemo.Location = New System.Drawing.Point(62, 152)
        Me.txtRelationMemo.Multiline = True
        Me.txtRelationMemo.Name = "txtRelationMemo"
        Me.txtRelationMemo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtRelationMemo.Size = New System.Drawing.Size(343, 93)
        Me.txtRelationMemo.TabIndex = 317
        Me.txtRelationMemo.Tag = ""
        '
        'lblRelationName
        '
        Me.lblRelationName.AutoSize = True
        Me.lblRelationName.Location = New System.Drawing.Point(6, 36)
        Me.lblRelationName.Name = "lblRelationName"
        Me.lblRelationName.Size = New System.Drawing.Size(41, 12)
        Me.lblRelationName.TabIndex = 304
        Me.lblRelationName.Text = "関係名"
        '
        'txtRelationName
        '
        Me.txtRelationName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRelationName.Location = New System.Drawing.Point(62, 33)
        Me.txtRelationName.Name = "txtRelationName"
        Me.txtRelationName.Size = New System.Drawing.Size(206, 19)
        Me.txtRelationName.TabIndex = 305
        Me.txtRelationName.Tag = ""
        '
        'btnNewRelation
        '
        Me.btnNewRelation.Location = New System.Drawing.Point(211, 6)
        Me.btnNewRelation.Name = "btnNewRelation"
        Me.btnNewRelation.Size = New System.Drawing.Size(68, 22)
        Me.btnNewRelation.TabIndex = 303
        Me.btnNewRelation.Text = "新規作成"
        Me.btnNewRelation.UseVisualStyleBackColor = True
        '
        'lblRelationID
        '
        Me.lblRelationID.AutoSize = True
        Me.lblRelationID.Location = New System.Drawing.Point(6, 12)
        Me.lblRelationID.Name = "lblRelationID"
        Me.lblRelationID.Size = New System.Drawing.Size(41, 12)
        Me.lblRelationID.TabIndex = 65
        Me.lblRelationID.Text = "関係ID"
        '
        'txtRelationID
        '
        Me.txtRelationID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtRelationID.Location = New System.Drawing.Point(62, 8)
        Me.txtRelationID.Name = "txtRelationID"
        Me.txtRelationID.ReadOnly = True
        Me.txtRelationID.Size = New System.Drawing.Size(100, 19)
        Me.txtRelationID.TabIndex = 301
        Me.txtRelationID.Tag = ""
        '
        'lblRelationForeColor
        '
        Me.lblRelationForeColor.AutoSize = True
        Me.lblRelationForeColor.Location = New System.Drawing.Point(6, 301)
        Me.lblRelationForeColor.Name = "lblRelationForeColor"
        Me.lblRelationForeColor.Size = New System.Drawing.Size(41, 12)
        Me.lblRelationForeColor.TabIndex = 320
        Me.lblRelationForeColor.Text = "文字色"
        '
        'btnRelationForeColor
        '
        Me.btnRelationForeColor.Location = New System.Drawing.Point(62, 296)
        Me.btnRelationForeColor.Name = "btnRelationForeColor"
        Me.btnRelationForeColor.Size = New System.Drawing.Size(58, 22)
        Me.btnRelationForeColor.TabIndex = 321
        Me.btnRelationForeColor.Text = "変更"
        Me.btnRelationForeColor.UseVisualStyleBackColor = True
        '
        'cmbRelationLineKind
        '
        Me.cmbRelationLineKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelationLineKind.FormattingEnabled = True
        Me.cmbRelationLineKind.Items.AddRange(New Object() {"角線", "直線"})
        Me.cmbRelationLineKind.Location = New System.Drawing.Point(62, 403)
        Me.cmbRelationLineKind.Name = "cmbRelationLineKind"
        Me.cmbRelationLineKind.Size = New System.Drawing.Size(121, 20)
        Me.cmbRelationLineKind.TabIndex = 331
        '
        'lblRelationLineKind
        '
        Me.lblRelationLineKind.AutoSize = True
        Me.lblRelationLineKind.Location = New System.Drawing.Point(6, 406)
        Me.lblRelationLineKind.Name = "lblRelationLineKind"
        Me.lblRelationLineKind.Size = New System.Drawing.Size(41, 12)
        Me.lblRelationLineKind.TabIndex = 330
        Me.lblRelationLineKind.Text = "線の形"
        '
        'lblRelationBackColor
        '
        Me.lblRelationBackColor.AutoSize = True
        Me.lblRelationBackColor.Location = New System.Drawing.Point(6, 273)
        Me.lblRelationBackColor.Name = "lblRelationBackColor"
        Me.lblRelationBackColor.Size = New System.Drawing.Size(41, 12)
        Me.lblRelationBackColor.TabIndex = 318
        Me.lblRelationBackColor.Text = "背景色"
        '
        'btnRelationBackColor
        '
        Me.btnRelationBackColor.Location = New System.Drawing.Point(62, 268)
        Me.btnRelationBackColor.Name = "btnRelationBackColor"
        Me.btnRelationBackColor.Size = New System.Drawing.Size(58, 22)
        Me.btnRelationBackColor.TabIndex = 319
        Me.btnRelationBackColor.Text = "変更"
        Me.btnRelationBackColor.UseVisualStyleBackColor = True
        '
        'cmbRelationPenDashStyle
        '
        Me.cmbRelationPenDashStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelationPenDashStyle.FormattingEnabled = True
        Me.cmbRelationPenDashStyle.Items.AddRange(New Object() {"実線", "ダッシュ", "ドット", "ダッシュとドット", "ダッシュと２つのドット", "２重線"})
        Me.cmbRelationPenDashStyle.Location = New System.Drawing.Point(62, 377)
        Me.cmbRelationPenDashStyle.Name = "cmbRelationPenDashStyle"
        Me.cmbRelationPenDashStyle.Size = New System.Drawing.Size(143, 20)
        Me.cmbRelationPenDashStyle.TabIndex = 329
        '
        'lblRelationPenDashStyle
        '
        Me.lblRelationPenDashStyle.AutoSize = True
        Me.lblRelationPenDashStyle.Location = New System.Drawing.Point(18, 380)
        Me.lblRelationPenDashStyle.Name = "lblRelationPenDashStyle"
        Me.lblRelationPenDashStyle.Size = New System.Drawing.Size(29, 12)
        Me.lblRelationPenDashStyle.TabIndex = 328
        Me.lblRelationPenDashStyle.Text = "種類"
        '
        'nudRelationPenBold
        '
        Me.nudRelationPenBold.Location = New System.Drawing.Point(62, 352)
        Me.nudRelationPenBold.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudRelationPenBold.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRelationPenBold.Name = "nudRelationPenBold"
        Me.nudRelationPenBold.Size = New System.Drawing.Size(58, 19)
        Me.nudRelationPenBold.TabIndex = 327
        Me.nudRelationPenBold.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblRelationPenBold
        '
        Me.lblRelationPenBold.AutoSize = True
        Me.lblRelationPenBold.Location = New System.Drawing.Point(18, 354)
        Me.lblRelationPenBold.Name = "lblRelationPenBold"
        Me.lblRelationPenBold.Size = New System.Drawing.Size(29, 12)
        Me.lblRelationPenBold.TabIndex = 326
        Me.lblRelationPenBold.Text = "太さ"
        '
        'lblRelationPenColor
        '
        Me.lblRelationPenColor.AutoSize = True
        Me.lblRelationPenColor.Location = New System.Drawing.Point(6, 329)
        Me.lblRelationPenColor.Name = "lblRelationPenColor"
        Me.lblRelationPenColor.Size = New System.Drawing.Size(41, 12)
        Me.lblRelationPenColor.TabIndex = 324
        Me.lblRelationPenColor.Text = "線の色"
        '
        'btnRelationPenColor
        '
        Me.btnRelationPenColor.Location = New System.Drawing.Point(62, 324)
        Me.btnRelationPenColor.Name = "btnRelationPenColor"
        Me.btnRelationPenColor.Size = New System.Drawing.Size(58, 22)
        Me.btnRelationPenColor.TabIndex = 325
        Me.btnRelationPenColor.Text = "変更"
        Me.btnRelationPenColor.UseVisualStyleBackColor = True
        '
        'WorkImage
        '
        Me.WorkImage.ImageStream = CType(resources.GetObject("WorkImage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.WorkImage.TransparentColor = System.Drawing.Color.Transparent
        Me.WorkImage.Images.SetKeyName(0, "ImagePerson")
        Me.WorkImage.Images.SetKeyName(1, "ImageFamily")
        Me.WorkImage.Images.SetKeyName(2, "ImageRelation")
        Me.WorkImage.Images.SetKeyName(3, "ImageChronologicalTable.gif")
        Me.WorkImage.Images.SetKeyName(4, "select.gif")
        Me.WorkImage.Images.SetKeyName(5, "HandClose.gif")
        Me.WorkImage.Images.SetKeyName(6, "HandOpen.gif")
        '
        'pnlPR
        '
        Me.pnlPR.Controls.Add(Me.webPR)
        Me.pnlPR.Controls.Add(Me.picPR)
        Me.pnlPR.Controls.Add(Me.lblPR)
        Me.pnlPR.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPR.Location = New System.Drawing.Point(0, 581)
        Me.pnlPR.Name = "pnlPR"
        Me.pnlPR.Size = New System.Drawing.Size(423, 68)
        Me.pnlPR.TabIndex = 1
        '
        'webPR
        '
        Me.webPR.Location = New System.Drawing.Point(156, 6)
        Me.webPR.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webPR.Name = "webPR"
        Me.webPR.ScrollBarsEnabled = False
        Me.webPR.Size = New System.Drawing.Size(253, 59)
        Me.webPR.TabIndex = 501
        Me.webPR.Url = New System.Uri("", System.UriKind.Relative)
        '
        'picPR
        '
        Me.picPR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPR.Image = CType(resources.GetObject("picPR.Image"), System.Drawing.Image)
        Me.picPR.Location = New System.Drawing.Point(83, 31)
        Me.picPR.Name = "picPR"
        Me.picPR.Size = New System.Drawing.Size(67, 33)
        Me.picPR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPR.TabIndex = 94
        Me.picPR.TabStop = False
        '
        'lblPR
        '
        Me.lblPR.AutoSize = True
        Me.lblPR.Location = New System.Drawing.Point(6, 52)
        Me.lblPR.Name = "lblPR"
        Me.lblPR.Size = New System.Drawing.Size(71, 12)
        Me.lblPR.TabIndex = 500
        Me.lblPR.Text = "Produced by"
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 5000
        Me.ToolTip.InitialDelay = 50
        Me.ToolTip.ReshowDelay = 100
        '
        'PrintPreviewDialog
        '
        Me.PrintPreviewDialog.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog.Enabled = True
        Me.PrintPreviewDialog.Icon = CType(resources.GetObject("PrintPreviewDialog.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog.Name = "PrintPreviewDialog"
        Me.PrintPreviewDialog.ShowIcon = False
        Me.PrintPreviewDialog.Visible = False
        '
        'GridImage
        '
        Me.GridImage.ImageStream = CType(resources.GetObject("GridImage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.GridImage.TransparentColor = System.Drawing.Color.Transparent
        Me.GridImage.Images.SetKeyName(0, "Grid.gif")
        '
        'FamilyTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1092, 721)
        Me.Controls.Add(Me.spliter)
        Me.Controls.Add(Me.stat)
        Me.Controls.Add(Me.tool)
        Me.Controls.Add(Me.mnu)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FamilyTree"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "家系図ツールズ"
        Me.tool.ResumeLayout(False)
        Me.tool.PerformLayout()
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.spliter.Panel1.ResumeLayout(False)
        Me.spliter.Panel2.ResumeLayout(False)
        Me.spliter.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.cmnuMain.ResumeLayout(False)
        Me.tabMainPage.ResumeLayout(False)
        CType(Me.picChangeFrame, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEdit.ResumeLayout(False)
        Me.tabEditPerson.ResumeLayout(False)
        Me.tabEditPerson.PerformLayout()
        CType(Me.nudLinePercentDadMam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLinePercentSpouse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEditFamily.ResumeLayout(False)
        Me.tabEditFamily.PerformLayout()
        CType(Me.picFamilyPic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFamilyPenBold, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEditRelation.ResumeLayout(False)
        Me.tabEditRelation.PerformLayout()
        Me.pnlApp.ResumeLayout(False)
        Me.pnlApp.PerformLayout()
        CType(Me.nudLinePercentRelation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRelationPic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRelationPenBold, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPR.ResumeLayout(False)
        Me.pnlPR.PerformLayout()
        CType(Me.picPR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
