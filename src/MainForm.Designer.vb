Partial Class MainForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
    End Sub

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStripMainImage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateNewDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenDataBaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteCurrentPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NavigationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PreviousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LatestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.Rotate180ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RotateLeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RotateRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreateAllThumbToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResizeAllImagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyInfoToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EquipmentSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.SQLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenumberIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdminToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLangJapanese = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLangEnglish = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HIstoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GotoWEBSiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.InputSerealKeyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyShootingDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteFromClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoveCurrentImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.picMain = New System.Windows.Forms.PictureBox()
        Me.lblVariation = New System.Windows.Forms.Label()
        Me.panVariationA = New System.Windows.Forms.Panel()
        Me.lblVariationA = New System.Windows.Forms.Label()
        Me.picVariationA = New System.Windows.Forms.PictureBox()
        Me.panVariationB = New System.Windows.Forms.Panel()
        Me.lblVariationB = New System.Windows.Forms.Label()
        Me.picVariationB = New System.Windows.Forms.PictureBox()
        Me.panVariationC = New System.Windows.Forms.Panel()
        Me.lblVariationC = New System.Windows.Forms.Label()
        Me.picVariationC = New System.Windows.Forms.PictureBox()
        Me.panVariationD = New System.Windows.Forms.Panel()
        Me.lblVariationD = New System.Windows.Forms.Label()
        Me.picVariationD = New System.Windows.Forms.PictureBox()
        Me.lblOriginalFileLabel = New System.Windows.Forms.Label()
        Me.lblOriginalFilename = New System.Windows.Forms.Label()
        Me.lblStar0 = New System.Windows.Forms.Label()
        Me.lblStar1 = New System.Windows.Forms.Label()
        Me.lblStar2 = New System.Windows.Forms.Label()
        Me.lblStar3 = New System.Windows.Forms.Label()
        Me.lblStar4 = New System.Windows.Forms.Label()
        Me.lblStar5 = New System.Windows.Forms.Label()
        Me.lblCaptureDate = New System.Windows.Forms.Label()
        Me.mdtDate = New AstroNote2.MyDateTimePicker()
        Me.lblStartTime = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtTarget = New System.Windows.Forms.TextBox()
        Me.lblObjectType = New System.Windows.Forms.Label()
        Me.cboKind = New System.Windows.Forms.ComboBox()
        Me.lblConstellation = New System.Windows.Forms.Label()
        Me.cboConstellation = New System.Windows.Forms.ComboBox()
        Me.lblTags = New System.Windows.Forms.Label()
        Me.txtTag = New System.Windows.Forms.TextBox()
        Me.lblMosaic = New System.Windows.Forms.Label()
        Me.txtMosaicX = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMosaicY = New System.Windows.Forms.TextBox()
        Me.lblDays = New System.Windows.Forms.Label()
        Me.lstDates = New System.Windows.Forms.ListBox()
        Me.btnAddDate = New System.Windows.Forms.Button()
        Me.btnRemoveSelected = New System.Windows.Forms.Button()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.txtTotalDays = New System.Windows.Forms.TextBox()
        Me.lblNights = New System.Windows.Forms.Label()
        Me.lblMemo = New System.Windows.Forms.Label()
        Me.rtxMemo = New System.Windows.Forms.RichTextBox()
        Me.lblProcessing = New System.Windows.Forms.Label()
        Me.txtProcess = New System.Windows.Forms.TextBox()
        Me.lblSystemA = New System.Windows.Forms.Label()
        Me.lblSystemB = New System.Windows.Forms.Label()
        Me.lblTelescope = New System.Windows.Forms.Label()
        Me.lblCamera = New System.Windows.Forms.Label()
        Me.lblGuiding = New System.Windows.Forms.Label()
        Me.lblMount = New System.Windows.Forms.Label()
        Me.cboTelescope = New System.Windows.Forms.ComboBox()
        Me.cboCamera = New System.Windows.Forms.ComboBox()
        Me.cboGuide = New System.Windows.Forms.ComboBox()
        Me.cboMount = New System.Windows.Forms.ComboBox()
        Me.lblCoolingTemp = New System.Windows.Forms.Label()
        Me.txtCoolingTemp = New System.Windows.Forms.TextBox()
        Me.lblTempUnit = New System.Windows.Forms.Label()
        Me.cboTelescopeB = New System.Windows.Forms.ComboBox()
        Me.cboCameraB = New System.Windows.Forms.ComboBox()
        Me.cboGuideB = New System.Windows.Forms.ComboBox()
        Me.cboMountB = New System.Windows.Forms.ComboBox()
        Me.lblCoolingTempB = New System.Windows.Forms.Label()
        Me.txtCoolingTempB = New System.Windows.Forms.TextBox()
        Me.lblTempUnitB = New System.Windows.Forms.Label()
        Me.lblFrameData = New System.Windows.Forms.Label()
        Me.lblFrameData2 = New System.Windows.Forms.Label()
        Me.lblFlameHeadline = New System.Windows.Forms.Label()
        Me.lblHandle1 = New System.Windows.Forms.Label()
        Me.cboFilter1 = New System.Windows.Forms.ComboBox()
        Me.txtExposure1 = New System.Windows.Forms.TextBox()
        Me.lblSec1 = New System.Windows.Forms.Label()
        Me.txtCount1 = New System.Windows.Forms.TextBox()
        Me.lblEnSec1 = New System.Windows.Forms.Label()
        Me.togBinning1 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposure1 = New System.Windows.Forms.Label()
        Me.lblHandle2 = New System.Windows.Forms.Label()
        Me.cboFilter2 = New System.Windows.Forms.ComboBox()
        Me.txtExposure2 = New System.Windows.Forms.TextBox()
        Me.lblSec2 = New System.Windows.Forms.Label()
        Me.txtCount2 = New System.Windows.Forms.TextBox()
        Me.lblEnSec2 = New System.Windows.Forms.Label()
        Me.togBinning2 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposure2 = New System.Windows.Forms.Label()
        Me.lblHandle3 = New System.Windows.Forms.Label()
        Me.cboFilter3 = New System.Windows.Forms.ComboBox()
        Me.txtExposure3 = New System.Windows.Forms.TextBox()
        Me.lblSec3 = New System.Windows.Forms.Label()
        Me.txtCount3 = New System.Windows.Forms.TextBox()
        Me.lblEnSec3 = New System.Windows.Forms.Label()
        Me.togBinning3 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposure3 = New System.Windows.Forms.Label()
        Me.lblHandle4 = New System.Windows.Forms.Label()
        Me.cboFilter4 = New System.Windows.Forms.ComboBox()
        Me.txtExposure4 = New System.Windows.Forms.TextBox()
        Me.lblSec4 = New System.Windows.Forms.Label()
        Me.txtCount4 = New System.Windows.Forms.TextBox()
        Me.lblEnSec4 = New System.Windows.Forms.Label()
        Me.togBinning4 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposure4 = New System.Windows.Forms.Label()
        Me.lblHandle5 = New System.Windows.Forms.Label()
        Me.cboFilter5 = New System.Windows.Forms.ComboBox()
        Me.txtExposure5 = New System.Windows.Forms.TextBox()
        Me.lblSec5 = New System.Windows.Forms.Label()
        Me.txtCount5 = New System.Windows.Forms.TextBox()
        Me.lblEnSec5 = New System.Windows.Forms.Label()
        Me.togBinning5 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposure5 = New System.Windows.Forms.Label()
        Me.lblHandle6 = New System.Windows.Forms.Label()
        Me.cboFilter6 = New System.Windows.Forms.ComboBox()
        Me.txtExposure6 = New System.Windows.Forms.TextBox()
        Me.lblSec6 = New System.Windows.Forms.Label()
        Me.txtCount6 = New System.Windows.Forms.TextBox()
        Me.lblEnSec6 = New System.Windows.Forms.Label()
        Me.togBinning6 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposure6 = New System.Windows.Forms.Label()
        Me.lblHandle7 = New System.Windows.Forms.Label()
        Me.cboFilter7 = New System.Windows.Forms.ComboBox()
        Me.txtExposure7 = New System.Windows.Forms.TextBox()
        Me.lblSec7 = New System.Windows.Forms.Label()
        Me.txtCount7 = New System.Windows.Forms.TextBox()
        Me.lblEnSec7 = New System.Windows.Forms.Label()
        Me.togBinning7 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposure7 = New System.Windows.Forms.Label()
        Me.lblHandle8 = New System.Windows.Forms.Label()
        Me.cboFilter8 = New System.Windows.Forms.ComboBox()
        Me.txtExposure8 = New System.Windows.Forms.TextBox()
        Me.lblSec8 = New System.Windows.Forms.Label()
        Me.txtCount8 = New System.Windows.Forms.TextBox()
        Me.lblEnSec8 = New System.Windows.Forms.Label()
        Me.togBinning8 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposure8 = New System.Windows.Forms.Label()
        Me.txtCountEnDummy = New System.Windows.Forms.TextBox()
        Me.txtExposureEnDummy = New System.Windows.Forms.TextBox()
        Me.lblTotalExposure = New System.Windows.Forms.Label()
        Me.lblFlameHeadlineB = New System.Windows.Forms.Label()
        Me.lblHandleB1 = New System.Windows.Forms.Label()
        Me.cboFilterB1 = New System.Windows.Forms.ComboBox()
        Me.txtExposureB1 = New System.Windows.Forms.TextBox()
        Me.lblSecB1 = New System.Windows.Forms.Label()
        Me.txtCountB1 = New System.Windows.Forms.TextBox()
        Me.lblEnSecB1 = New System.Windows.Forms.Label()
        Me.togBinningB1 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposureB1 = New System.Windows.Forms.Label()
        Me.lblHandleB2 = New System.Windows.Forms.Label()
        Me.cboFilterB2 = New System.Windows.Forms.ComboBox()
        Me.txtExposureB2 = New System.Windows.Forms.TextBox()
        Me.lblSecB2 = New System.Windows.Forms.Label()
        Me.txtCountB2 = New System.Windows.Forms.TextBox()
        Me.lblEnSecB2 = New System.Windows.Forms.Label()
        Me.togBinningB2 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposureB2 = New System.Windows.Forms.Label()
        Me.lblHandleB3 = New System.Windows.Forms.Label()
        Me.cboFilterB3 = New System.Windows.Forms.ComboBox()
        Me.txtExposureB3 = New System.Windows.Forms.TextBox()
        Me.lblSecB3 = New System.Windows.Forms.Label()
        Me.txtCountB3 = New System.Windows.Forms.TextBox()
        Me.lblEnSecB3 = New System.Windows.Forms.Label()
        Me.togBinningB3 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposureB3 = New System.Windows.Forms.Label()
        Me.lblHandleB4 = New System.Windows.Forms.Label()
        Me.cboFilterB4 = New System.Windows.Forms.ComboBox()
        Me.txtExposureB4 = New System.Windows.Forms.TextBox()
        Me.lblSecB4 = New System.Windows.Forms.Label()
        Me.txtCountB4 = New System.Windows.Forms.TextBox()
        Me.lblEnSecB4 = New System.Windows.Forms.Label()
        Me.togBinningB4 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposureB4 = New System.Windows.Forms.Label()
        Me.lblHandleB5 = New System.Windows.Forms.Label()
        Me.cboFilterB5 = New System.Windows.Forms.ComboBox()
        Me.txtExposureB5 = New System.Windows.Forms.TextBox()
        Me.lblSecB5 = New System.Windows.Forms.Label()
        Me.txtCountB5 = New System.Windows.Forms.TextBox()
        Me.lblEnSecB5 = New System.Windows.Forms.Label()
        Me.togBinningB5 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposureB5 = New System.Windows.Forms.Label()
        Me.lblHandleB6 = New System.Windows.Forms.Label()
        Me.cboFilterB6 = New System.Windows.Forms.ComboBox()
        Me.txtExposureB6 = New System.Windows.Forms.TextBox()
        Me.lblSecB6 = New System.Windows.Forms.Label()
        Me.txtCountB6 = New System.Windows.Forms.TextBox()
        Me.lblEnSecB6 = New System.Windows.Forms.Label()
        Me.togBinningB6 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposureB6 = New System.Windows.Forms.Label()
        Me.lblHandleB7 = New System.Windows.Forms.Label()
        Me.cboFilterB7 = New System.Windows.Forms.ComboBox()
        Me.txtExposureB7 = New System.Windows.Forms.TextBox()
        Me.lblSecB7 = New System.Windows.Forms.Label()
        Me.txtCountB7 = New System.Windows.Forms.TextBox()
        Me.lblEnSecB7 = New System.Windows.Forms.Label()
        Me.togBinningB7 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposureB7 = New System.Windows.Forms.Label()
        Me.lblHandleB8 = New System.Windows.Forms.Label()
        Me.cboFilterB8 = New System.Windows.Forms.ComboBox()
        Me.txtExposureB8 = New System.Windows.Forms.TextBox()
        Me.lblSecB8 = New System.Windows.Forms.Label()
        Me.txtCountB8 = New System.Windows.Forms.TextBox()
        Me.lblEnSecB8 = New System.Windows.Forms.Label()
        Me.togBinningB8 = New AstroNote2.ToggleLabel()
        Me.lblSubTotalExposureB8 = New System.Windows.Forms.Label()
        Me.txtCountEnDummyB = New System.Windows.Forms.TextBox()
        Me.txtExposureEnDummyB = New System.Windows.Forms.TextBox()
        Me.lblTotalExposureB = New System.Windows.Forms.Label()
        Me.lblTotalExposureAB = New System.Windows.Forms.Label()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.flowPrevNextThumbs = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.btnNewPage = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lblIDInfo = New System.Windows.Forms.Label()
        Me.lblLicenseStatus = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lnkLanguage = New System.Windows.Forms.LinkLabel()
        Me.ContextMenuStripMainImage.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.panVariationA.SuspendLayout()
        Me.panVariationB.SuspendLayout()
        Me.panVariationC.SuspendLayout()
        Me.panVariationD.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVariationA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVariationB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVariationC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVariationD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ToolTip1
        '
        '
        'ContextMenuStripMainImage
        '
        Me.ContextMenuStripMainImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyShootingDataToolStripMenuItem, Me.CopyImageToolStripMenuItem, Me.PasteFromClipboardToolStripMenuItem, Me.ToolStripMenuItem5, Me.RemoveCurrentImageToolStripMenuItem})
        Me.ContextMenuStripMainImage.Name = "ContextMenuStripMainImage"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.NavigationToolStripMenuItem, Me.ImageToolStripMenuItem, Me.ToolToolStripMenuItem, Me.LanguageToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1264, 24)
        Me.MenuStrip1.TabIndex = 1
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateNewDatabaseToolStripMenuItem, Me.OpenDataBaseToolStripMenuItem, Me.ToolStripMenuItem3, Me.QuitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "ファイル(&F)"
        '
        'CreateNewDatabaseToolStripMenuItem
        '
        Me.CreateNewDatabaseToolStripMenuItem.Name = "CreateNewDatabaseToolStripMenuItem"
        Me.CreateNewDatabaseToolStripMenuItem.Text = "データベースの新規作成(&N)..."
        '
        'OpenDataBaseToolStripMenuItem
        '
        Me.OpenDataBaseToolStripMenuItem.Name = "OpenDataBaseToolStripMenuItem"
        Me.OpenDataBaseToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenDataBaseToolStripMenuItem.Text = "データベースを開く(&O)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        '
        'QuitToolStripMenuItem
        '
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        Me.QuitToolStripMenuItem.Text = "終了(&Q)"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewPageToolStripMenuItem, Me.DeleteCurrentPageToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Text = "編集(&E)"
        '
        'NewPageToolStripMenuItem
        '
        Me.NewPageToolStripMenuItem.Name = "NewPageToolStripMenuItem"
        Me.NewPageToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewPageToolStripMenuItem.Text = "✙ 新しいページを作成(&N)"
        '
        'DeleteCurrentPageToolStripMenuItem
        '
        Me.DeleteCurrentPageToolStripMenuItem.Name = "DeleteCurrentPageToolStripMenuItem"
        Me.DeleteCurrentPageToolStripMenuItem.Text = "❌ 現在のページを削除(&D)"
        '
        'NavigationToolStripMenuItem
        '
        Me.NavigationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SearchToolStripMenuItem, Me.ToolStripMenuItem1, Me.PreviousToolStripMenuItem, Me.NextToolStripMenuItem, Me.LatestToolStripMenuItem})
        Me.NavigationToolStripMenuItem.Name = "NavigationToolStripMenuItem"
        Me.NavigationToolStripMenuItem.Text = "ナビゲーション(&N)"
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Enabled = False
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.SearchToolStripMenuItem.Text = "🔍 検索(&F)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'PreviousToolStripMenuItem
        '
        Me.PreviousToolStripMenuItem.Name = "PreviousToolStripMenuItem"
        Me.PreviousToolStripMenuItem.ShortcutKeyDisplayString = "PageUp"
        Me.PreviousToolStripMenuItem.Text = "◀ 前に移動"
        '
        'NextToolStripMenuItem
        '
        Me.NextToolStripMenuItem.Name = "NextToolStripMenuItem"
        Me.NextToolStripMenuItem.ShortcutKeyDisplayString = "PageDown"
        Me.NextToolStripMenuItem.Text = "▶ 次に移動"
        '
        'LatestToolStripMenuItem
        '
        Me.LatestToolStripMenuItem.Name = "LatestToolStripMenuItem"
        Me.LatestToolStripMenuItem.Text = "▶❙ 最新ページに移動"
        '
        'ImageToolStripMenuItem
        '
        Me.ImageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddImageToolStripMenuItem, Me.RemoveImageToolStripMenuItem, Me.ToolStripMenuItem6, Me.Rotate180ToolStripMenuItem, Me.RotateLeftToolStripMenuItem, Me.RotateRightToolStripMenuItem, Me.ToolStripMenuItem2, Me.CreateAllThumbToolStripMenuItem, Me.ResizeAllImagesToolStripMenuItem})
        Me.ImageToolStripMenuItem.Name = "ImageToolStripMenuItem"
        Me.ImageToolStripMenuItem.Text = "画像(&I)"
        '
        'AddImageToolStripMenuItem
        '
        Me.AddImageToolStripMenuItem.Name = "AddImageToolStripMenuItem"
        Me.AddImageToolStripMenuItem.Text = "画像を追加(&A)"
        '
        'RemoveImageToolStripMenuItem
        '
        Me.RemoveImageToolStripMenuItem.Name = "RemoveImageToolStripMenuItem"
        Me.RemoveImageToolStripMenuItem.Text = "❌ 画像を削除(&D)..."
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        '
        'Rotate180ToolStripMenuItem
        '
        Me.Rotate180ToolStripMenuItem.Name = "Rotate180ToolStripMenuItem"
        Me.Rotate180ToolStripMenuItem.Text = "180度回転(&T)"
        '
        'RotateLeftToolStripMenuItem
        '
        Me.RotateLeftToolStripMenuItem.Name = "RotateLeftToolStripMenuItem"
        Me.RotateLeftToolStripMenuItem.Text = "左90度回転(&L)"
        '
        'RotateRightToolStripMenuItem
        '
        Me.RotateRightToolStripMenuItem.Name = "RotateRightToolStripMenuItem"
        Me.RotateRightToolStripMenuItem.Text = "右90度回転(&R)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        '
        'CreateAllThumbToolStripMenuItem
        '
        Me.CreateAllThumbToolStripMenuItem.Name = "CreateAllThumbToolStripMenuItem"
        Me.CreateAllThumbToolStripMenuItem.Text = "すべてのサムネイルを作成(&C)"
        '
        'ResizeAllImagesToolStripMenuItem
        '
        Me.ResizeAllImagesToolStripMenuItem.Name = "ResizeAllImagesToolStripMenuItem"
        Me.ResizeAllImagesToolStripMenuItem.Text = "すべての画像を長辺1024px以内に縮小(&S)"
        '
        'ToolToolStripMenuItem
        '
        Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyInfoToClipboardToolStripMenuItem, Me.EquipmentSettingToolStripMenuItem, Me.ToolStripMenuItem7, Me.SQLToolStripMenuItem, Me.RenumberIDToolStripMenuItem, Me.ToolStripMenuItem4, Me.AdminToolStripMenuItem})
        Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
        Me.ToolToolStripMenuItem.Text = "ツール(&T)"
        '
        'CopyInfoToClipboardToolStripMenuItem
        '
        Me.CopyInfoToClipboardToolStripMenuItem.Name = "CopyInfoToClipboardToolStripMenuItem"
        Me.CopyInfoToClipboardToolStripMenuItem.Text = "撮影情報をにコピーするテンプレート編集フォーム(&C)..."
        '
        'EquipmentSettingToolStripMenuItem
        '
        Me.EquipmentSettingToolStripMenuItem.Name = "EquipmentSettingToolStripMenuItem"
        Me.EquipmentSettingToolStripMenuItem.Text = "機材の設定(&E)..."
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        '
        'SQLToolStripMenuItem
        '
        Me.SQLToolStripMenuItem.Name = "SQLToolStripMenuItem"
        Me.SQLToolStripMenuItem.Text = "AstroNote2データベースをSQL操作(Q)..."
        '
        'RenumberIDToolStripMenuItem
        '
        Me.RenumberIDToolStripMenuItem.Name = "RenumberIDToolStripMenuItem"
        Me.RenumberIDToolStripMenuItem.Text = "年月日順にIDを付け替える(&R)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Text = ""
        Me.ToolStripMenuItem4.Visible = False
        '
        'AdminToolStripMenuItem
        '
        Me.AdminToolStripMenuItem.Name = "AdminToolStripMenuItem"
        Me.AdminToolStripMenuItem.Text = "管理者(&A)..."
        Me.AdminToolStripMenuItem.Visible = False
        '
        'LanguageToolStripMenuItem
        '
        Me.LanguageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLangJapanese, Me.mnuLangEnglish})
        Me.LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        Me.LanguageToolStripMenuItem.Text = "言語 - Select Language(&L)"
        '
        'mnuLangJapanese
        '
        Me.mnuLangJapanese.Name = "mnuLangJapanese"
        Me.mnuLangJapanese.Text = "日本語(&J)"
        '
        'mnuLangEnglish
        '
        Me.mnuLangEnglish.Name = "mnuLangEnglish"
        Me.mnuLangEnglish.Text = "English(&E)"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpTextToolStripMenuItem, Me.HIstoryToolStripMenuItem, Me.GotoWEBSiteToolStripMenuItem, Me.ToolStripMenuItem8, Me.InputSerealKeyToolStripMenuItem, Me.VersionToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'HelpTextToolStripMenuItem
        '
        Me.HelpTextToolStripMenuItem.Name = "HelpTextToolStripMenuItem"
        Me.HelpTextToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.HelpTextToolStripMenuItem.Text = "AstroNote2の使い方(&H)..."
        '
        'HIstoryToolStripMenuItem
        '
        Me.HIstoryToolStripMenuItem.Name = "HIstoryToolStripMenuItem"
        Me.HIstoryToolStripMenuItem.Text = "改版履歴を見る(&U)"
        '
        'GotoWEBSiteToolStripMenuItem
        '
        Me.GotoWEBSiteToolStripMenuItem.Name = "GotoWEBSiteToolStripMenuItem"
        Me.GotoWEBSiteToolStripMenuItem.Text = "AstroNote2のWEBサイトを開く(&W)"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        '
        'InputSerealKeyToolStripMenuItem
        '
        Me.InputSerealKeyToolStripMenuItem.Name = "InputSerealKeyToolStripMenuItem"
        Me.InputSerealKeyToolStripMenuItem.Text = "シリアルキーを入力(&S)..."
        '
        'VersionToolStripMenuItem
        '
        Me.VersionToolStripMenuItem.Name = "VersionToolStripMenuItem"
        Me.VersionToolStripMenuItem.Text = "バージョン情報(&V)"
        '
        'CopyShootingDataToolStripMenuItem
        '
        Me.CopyShootingDataToolStripMenuItem.Name = "CopyShootingDataToolStripMenuItem"
        Me.CopyShootingDataToolStripMenuItem.Text = "撮影データを現在のテンプレート設定でクリップボードにコピー"
        '
        'CopyImageToolStripMenuItem
        '
        Me.CopyImageToolStripMenuItem.Name = "CopyImageToolStripMenuItem"
        Me.CopyImageToolStripMenuItem.Text = "画像をクリップボードにコピー"
        '
        'PasteFromClipboardToolStripMenuItem
        '
        Me.PasteFromClipboardToolStripMenuItem.Name = "PasteFromClipboardToolStripMenuItem"
        Me.PasteFromClipboardToolStripMenuItem.Text = "クリップボードから画像をペースト"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        '
        'RemoveCurrentImageToolStripMenuItem
        '
        Me.RemoveCurrentImageToolStripMenuItem.Name = "RemoveCurrentImageToolStripMenuItem"
        Me.RemoveCurrentImageToolStripMenuItem.Text = "❌現在の画像を削除..."
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.btnBack)
        Me.SplitContainer2.Panel2.Controls.Add(Me.btnPrevious)
        Me.SplitContainer2.Panel2.Controls.Add(Me.flowPrevNextThumbs)
        Me.SplitContainer2.Panel2.Controls.Add(Me.btnNext)
        Me.SplitContainer2.Panel2.Controls.Add(Me.btnLast)
        Me.SplitContainer2.Panel2.Controls.Add(Me.btnNewPage)
        Me.SplitContainer2.Panel2.Controls.Add(Me.btnSearch)
        Me.SplitContainer2.Panel2.Controls.Add(Me.lblIDInfo)
        Me.SplitContainer2.Panel2.Controls.Add(Me.lblLicenseStatus)
        Me.SplitContainer2.Panel2.Controls.Add(Me.lblVersion)
        Me.SplitContainer2.Panel2.Controls.Add(Me.lnkLanguage)
        Me.SplitContainer2.Size = New System.Drawing.Size(1264, 837)
        Me.SplitContainer2.SplitterDistance = 747
        Me.SplitContainer2.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.picMain)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblVariation)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panVariationA)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panVariationB)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panVariationC)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panVariationD)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblOriginalFileLabel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblOriginalFilename)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblStar0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblStar1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblStar2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblStar3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblStar4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblStar5)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblCaptureDate)
        Me.SplitContainer1.Panel2.Controls.Add(Me.mdtDate)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStartTime)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblLocation)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboLocation)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTitle)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtTarget)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblObjectType)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboKind)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblConstellation)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboConstellation)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTags)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtTag)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblMosaic)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtMosaicX)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtMosaicY)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblDays)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstDates)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnAddDate)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnRemoveSelected)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTotal)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtTotalDays)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblNights)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblMemo)
        Me.SplitContainer1.Panel2.Controls.Add(Me.rtxMemo)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblProcessing)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtProcess)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSystemA)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSystemB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTelescope)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblCamera)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblGuiding)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblMount)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboTelescope)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboCamera)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboGuide)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboMount)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblCoolingTemp)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCoolingTemp)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTempUnit)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboTelescopeB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboCameraB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboGuideB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboMountB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblCoolingTempB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCoolingTempB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTempUnitB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblFrameData)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblFrameData2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblFlameHeadline)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandle1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilter1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposure1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSec1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCount1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSec1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinning1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposure1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandle2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilter2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposure2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSec2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCount2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSec2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinning2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposure2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandle3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilter3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposure3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSec3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCount3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSec3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinning3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposure3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandle4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilter4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposure4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSec4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCount4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSec4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinning4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposure4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandle5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilter5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposure5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSec5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCount5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSec5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinning5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposure5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandle6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilter6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposure6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSec6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCount6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSec6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinning6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposure6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandle7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilter7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposure7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSec7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCount7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSec7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinning7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposure7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandle8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilter8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposure8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSec8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCount8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSec8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinning8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposure8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCountEnDummy)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposureEnDummy)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTotalExposure)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblFlameHeadlineB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandleB1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilterB1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposureB1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSecB1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCountB1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSecB1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinningB1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposureB1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandleB2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilterB2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposureB2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSecB2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCountB2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSecB2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinningB2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposureB2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandleB3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilterB3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposureB3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSecB3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCountB3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSecB3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinningB3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposureB3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandleB4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilterB4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposureB4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSecB4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCountB4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSecB4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinningB4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposureB4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandleB5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilterB5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposureB5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSecB5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCountB5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSecB5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinningB5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposureB5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandleB6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilterB6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposureB6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSecB6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCountB6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSecB6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinningB6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposureB6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandleB7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilterB7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposureB7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSecB7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCountB7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSecB7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinningB7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposureB7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHandleB8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboFilterB8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposureB8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSecB8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCountB8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblEnSecB8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.togBinningB8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSubTotalExposureB8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtCountEnDummyB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtExposureEnDummyB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTotalExposureB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTotalExposureAB)
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Size = New System.Drawing.Size(1264, 747)
        Me.SplitContainer1.SplitterDistance = 400
        Me.SplitContainer1.TabIndex = 0
        '
        'picMain
        '
        Me.picMain.AllowDrop = True
        Me.picMain.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.picMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.picMain.ContextMenuStrip = Me.ContextMenuStripMainImage
        Me.picMain.Location = New System.Drawing.Point(4, 4)
        Me.picMain.Name = "picMain"
        Me.picMain.Size = New System.Drawing.Size(392, 560)
        Me.picMain.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picMain.TabIndex = 0
        Me.picMain.TabStop = False
        '
        'lblVariation
        '
        Me.lblVariation.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblVariation.Location = New System.Drawing.Point(4, 570)
        Me.lblVariation.Name = "lblVariation"
        Me.lblVariation.Size = New System.Drawing.Size(200, 18)
        Me.lblVariation.TabIndex = 1
        Me.lblVariation.Text = "バリエーション"
        Me.lblVariation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panVariationA
        '
        Me.panVariationA.AllowDrop = True
        Me.panVariationA.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.panVariationA.BackColor = System.Drawing.Color.Black
        Me.panVariationA.Controls.Add(Me.lblVariationA)
        Me.panVariationA.Controls.Add(Me.picVariationA)
        Me.panVariationA.Location = New System.Drawing.Point(4, 590)
        Me.panVariationA.Name = "panVariationA"
        Me.panVariationA.Size = New System.Drawing.Size(94, 94)
        Me.panVariationA.TabIndex = 2
        '
        'lblVariationA
        '
        Me.lblVariationA.ForeColor = System.Drawing.Color.Silver
        Me.lblVariationA.Location = New System.Drawing.Point(0, 0)
        Me.lblVariationA.Name = "lblVariationA"
        Me.lblVariationA.Size = New System.Drawing.Size(94, 16)
        Me.lblVariationA.TabIndex = 0
        Me.lblVariationA.Text = "A"
        Me.lblVariationA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picVariationA
        '
        Me.picVariationA.AllowDrop = True
        Me.picVariationA.BackColor = System.Drawing.Color.Black
        Me.picVariationA.Location = New System.Drawing.Point(2, 18)
        Me.picVariationA.Name = "picVariationA"
        Me.picVariationA.Size = New System.Drawing.Size(90, 74)
        Me.picVariationA.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picVariationA.TabIndex = 1
        Me.picVariationA.TabStop = False
        '
        'panVariationB
        '
        Me.panVariationB.AllowDrop = True
        Me.panVariationB.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.panVariationB.BackColor = System.Drawing.Color.Black
        Me.panVariationB.Controls.Add(Me.lblVariationB)
        Me.panVariationB.Controls.Add(Me.picVariationB)
        Me.panVariationB.Location = New System.Drawing.Point(102, 590)
        Me.panVariationB.Name = "panVariationB"
        Me.panVariationB.Size = New System.Drawing.Size(94, 94)
        Me.panVariationB.TabIndex = 3
        '
        'lblVariationB
        '
        Me.lblVariationB.ForeColor = System.Drawing.Color.Silver
        Me.lblVariationB.Location = New System.Drawing.Point(0, 0)
        Me.lblVariationB.Name = "lblVariationB"
        Me.lblVariationB.Size = New System.Drawing.Size(94, 16)
        Me.lblVariationB.TabIndex = 0
        Me.lblVariationB.Text = "B"
        Me.lblVariationB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picVariationB
        '
        Me.picVariationB.AllowDrop = True
        Me.picVariationB.BackColor = System.Drawing.Color.Black
        Me.picVariationB.Location = New System.Drawing.Point(2, 18)
        Me.picVariationB.Name = "picVariationB"
        Me.picVariationB.Size = New System.Drawing.Size(90, 74)
        Me.picVariationB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picVariationB.TabIndex = 1
        Me.picVariationB.TabStop = False
        '
        'panVariationC
        '
        Me.panVariationC.AllowDrop = True
        Me.panVariationC.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.panVariationC.BackColor = System.Drawing.Color.Black
        Me.panVariationC.Controls.Add(Me.lblVariationC)
        Me.panVariationC.Controls.Add(Me.picVariationC)
        Me.panVariationC.Location = New System.Drawing.Point(200, 590)
        Me.panVariationC.Name = "panVariationC"
        Me.panVariationC.Size = New System.Drawing.Size(94, 94)
        Me.panVariationC.TabIndex = 4
        '
        'lblVariationC
        '
        Me.lblVariationC.ForeColor = System.Drawing.Color.Silver
        Me.lblVariationC.Location = New System.Drawing.Point(0, 0)
        Me.lblVariationC.Name = "lblVariationC"
        Me.lblVariationC.Size = New System.Drawing.Size(94, 16)
        Me.lblVariationC.TabIndex = 0
        Me.lblVariationC.Text = "C"
        Me.lblVariationC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picVariationC
        '
        Me.picVariationC.AllowDrop = True
        Me.picVariationC.BackColor = System.Drawing.Color.Black
        Me.picVariationC.Location = New System.Drawing.Point(2, 18)
        Me.picVariationC.Name = "picVariationC"
        Me.picVariationC.Size = New System.Drawing.Size(90, 74)
        Me.picVariationC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picVariationC.TabIndex = 1
        Me.picVariationC.TabStop = False
        '
        'panVariationD
        '
        Me.panVariationD.AllowDrop = True
        Me.panVariationD.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.panVariationD.BackColor = System.Drawing.Color.Black
        Me.panVariationD.Controls.Add(Me.lblVariationD)
        Me.panVariationD.Controls.Add(Me.picVariationD)
        Me.panVariationD.Location = New System.Drawing.Point(298, 590)
        Me.panVariationD.Name = "panVariationD"
        Me.panVariationD.Size = New System.Drawing.Size(94, 94)
        Me.panVariationD.TabIndex = 5
        '
        'lblVariationD
        '
        Me.lblVariationD.ForeColor = System.Drawing.Color.Silver
        Me.lblVariationD.Location = New System.Drawing.Point(0, 0)
        Me.lblVariationD.Name = "lblVariationD"
        Me.lblVariationD.Size = New System.Drawing.Size(94, 16)
        Me.lblVariationD.TabIndex = 0
        Me.lblVariationD.Text = "D"
        Me.lblVariationD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picVariationD
        '
        Me.picVariationD.AllowDrop = True
        Me.picVariationD.BackColor = System.Drawing.Color.Black
        Me.picVariationD.Location = New System.Drawing.Point(2, 18)
        Me.picVariationD.Name = "picVariationD"
        Me.picVariationD.Size = New System.Drawing.Size(90, 74)
        Me.picVariationD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picVariationD.TabIndex = 1
        Me.picVariationD.TabStop = False
        '
        'lblOriginalFileLabel
        '
        Me.lblOriginalFileLabel.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblOriginalFileLabel.Location = New System.Drawing.Point(4, 690)
        Me.lblOriginalFileLabel.Name = "lblOriginalFileLabel"
        Me.lblOriginalFileLabel.Size = New System.Drawing.Size(100, 18)
        Me.lblOriginalFileLabel.TabIndex = 6
        Me.lblOriginalFileLabel.Text = "元画像"
        Me.lblOriginalFileLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOriginalFilename
        '
        Me.lblOriginalFilename.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblOriginalFilename.AutoEllipsis = True
        Me.lblOriginalFilename.Location = New System.Drawing.Point(106, 690)
        Me.lblOriginalFilename.Name = "lblOriginalFilename"
        Me.lblOriginalFilename.Size = New System.Drawing.Size(290, 18)
        Me.lblOriginalFilename.TabIndex = 7
        Me.lblOriginalFilename.Text = ""
        Me.lblOriginalFilename.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStar0
        '
        Me.lblStar0.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblStar0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblStar0.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStar0.ForeColor = System.Drawing.Color.Silver
        Me.lblStar0.Location = New System.Drawing.Point(4, 712)
        Me.lblStar0.Name = "lblStar0"
        Me.lblStar0.Size = New System.Drawing.Size(22, 24)
        Me.lblStar0.TabIndex = 8
        Me.lblStar0.Text = "-"
        Me.lblStar0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStar1
        '
        Me.lblStar1.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblStar1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblStar1.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStar1.ForeColor = System.Drawing.Color.Silver
        Me.lblStar1.Location = New System.Drawing.Point(26, 712)
        Me.lblStar1.Name = "lblStar1"
        Me.lblStar1.Size = New System.Drawing.Size(22, 24)
        Me.lblStar1.TabIndex = 9
        Me.lblStar1.Text = "☆"
        Me.lblStar1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStar2
        '
        Me.lblStar2.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblStar2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblStar2.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStar2.ForeColor = System.Drawing.Color.Silver
        Me.lblStar2.Location = New System.Drawing.Point(48, 712)
        Me.lblStar2.Name = "lblStar2"
        Me.lblStar2.Size = New System.Drawing.Size(22, 24)
        Me.lblStar2.TabIndex = 10
        Me.lblStar2.Text = "☆"
        Me.lblStar2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStar3
        '
        Me.lblStar3.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblStar3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblStar3.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStar3.ForeColor = System.Drawing.Color.Silver
        Me.lblStar3.Location = New System.Drawing.Point(70, 712)
        Me.lblStar3.Name = "lblStar3"
        Me.lblStar3.Size = New System.Drawing.Size(22, 24)
        Me.lblStar3.TabIndex = 11
        Me.lblStar3.Text = "☆"
        Me.lblStar3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStar4
        '
        Me.lblStar4.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblStar4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblStar4.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStar4.ForeColor = System.Drawing.Color.Silver
        Me.lblStar4.Location = New System.Drawing.Point(92, 712)
        Me.lblStar4.Name = "lblStar4"
        Me.lblStar4.Size = New System.Drawing.Size(22, 24)
        Me.lblStar4.TabIndex = 12
        Me.lblStar4.Text = "☆"
        Me.lblStar4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStar5
        '
        Me.lblStar5.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblStar5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblStar5.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStar5.ForeColor = System.Drawing.Color.Silver
        Me.lblStar5.Location = New System.Drawing.Point(114, 712)
        Me.lblStar5.Name = "lblStar5"
        Me.lblStar5.Size = New System.Drawing.Size(22, 24)
        Me.lblStar5.TabIndex = 13
        Me.lblStar5.Text = "☆"
        Me.lblStar5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCaptureDate
        '
        Me.lblCaptureDate.Location = New System.Drawing.Point(2, 4)
        Me.lblCaptureDate.Name = "lblCaptureDate"
        Me.lblCaptureDate.Size = New System.Drawing.Size(90, 26)
        Me.lblCaptureDate.TabIndex = 0
        Me.lblCaptureDate.Text = "年月日"
        Me.lblCaptureDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mdtDate
        '
        Me.mdtDate.Location = New System.Drawing.Point(96, 4)
        Me.mdtDate.Name = "mdtDate"
        Me.mdtDate.Size = New System.Drawing.Size(250, 27)
        Me.mdtDate.TabIndex = 1
        '
        'lblStartTime
        '
        Me.lblStartTime.Location = New System.Drawing.Point(350, 4)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(66, 26)
        Me.lblStartTime.TabIndex = 2
        Me.lblStartTime.Text = "開始時刻"
        Me.lblStartTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStartTime.Visible = False
        '
        'lblLocation
        '
        Me.lblLocation.Location = New System.Drawing.Point(2, 34)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(90, 26)
        Me.lblLocation.TabIndex = 3
        Me.lblLocation.Text = "撮影地"
        Me.lblLocation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboLocation
        '
        Me.cboLocation.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboLocation.ForeColor = System.Drawing.Color.White
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(96, 34)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(320, 26)
        Me.cboLocation.TabIndex = 4
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(2, 64)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(90, 26)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "タイトル"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTarget
        '
        Me.txtTarget.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtTarget.ForeColor = System.Drawing.Color.White
        Me.txtTarget.Location = New System.Drawing.Point(96, 64)
        Me.txtTarget.Name = "txtTarget"
        Me.txtTarget.Size = New System.Drawing.Size(320, 25)
        Me.txtTarget.TabIndex = 6
        '
        'lblObjectType
        '
        Me.lblObjectType.Location = New System.Drawing.Point(2, 94)
        Me.lblObjectType.Name = "lblObjectType"
        Me.lblObjectType.Size = New System.Drawing.Size(90, 26)
        Me.lblObjectType.TabIndex = 7
        Me.lblObjectType.Text = "種別"
        Me.lblObjectType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboKind
        '
        Me.cboKind.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboKind.ForeColor = System.Drawing.Color.White
        Me.cboKind.FormattingEnabled = True
        Me.cboKind.Items.AddRange(New Object() {"銀河", "散光星雲", "反射星雲", "超新星残骸", "散開星団", "球状星団", "惑星状星雲", "暗黒星雲", "ダスト星雲", "分子雲", "星野", "彗星", "太陽", "月", "惑星", "星景", "その他"})
        Me.cboKind.Location = New System.Drawing.Point(96, 94)
        Me.cboKind.Name = "cboKind"
        Me.cboKind.Size = New System.Drawing.Size(180, 26)
        Me.cboKind.TabIndex = 8
        '
        'lblConstellation
        '
        Me.lblConstellation.Location = New System.Drawing.Point(2, 124)
        Me.lblConstellation.Name = "lblConstellation"
        Me.lblConstellation.Size = New System.Drawing.Size(90, 26)
        Me.lblConstellation.TabIndex = 9
        Me.lblConstellation.Text = "星座"
        Me.lblConstellation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboConstellation
        '
        Me.cboConstellation.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboConstellation.ForeColor = System.Drawing.Color.White
        Me.cboConstellation.FormattingEnabled = True
        Me.cboConstellation.Items.AddRange(New Object() {"アンドロメダ座", "いっかくじゅう座", "いて座", "おうし座", "おおぐま座", "おとめ座", "オリオン座", "カシオペア座", "かみのけ座", "ぎょしゃ座", "ケフェウス座", "さそり座", "しし座", "はくちょう座", "ふたご座", "へび座", "ペルセウス座", "りょうけん座"})
        Me.cboConstellation.Location = New System.Drawing.Point(96, 124)
        Me.cboConstellation.Name = "cboConstellation"
        Me.cboConstellation.Size = New System.Drawing.Size(180, 26)
        Me.cboConstellation.TabIndex = 10
        '
        'lblTags
        '
        Me.lblTags.Location = New System.Drawing.Point(2, 154)
        Me.lblTags.Name = "lblTags"
        Me.lblTags.Size = New System.Drawing.Size(90, 26)
        Me.lblTags.TabIndex = 11
        Me.lblTags.Text = "検索タグ"
        Me.lblTags.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTag
        '
        Me.txtTag.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtTag.ForeColor = System.Drawing.Color.White
        Me.txtTag.Location = New System.Drawing.Point(96, 154)
        Me.txtTag.Name = "txtTag"
        Me.txtTag.Size = New System.Drawing.Size(320, 25)
        Me.txtTag.TabIndex = 12
        '
        'lblMosaic
        '
        Me.lblMosaic.Location = New System.Drawing.Point(2, 184)
        Me.lblMosaic.Name = "lblMosaic"
        Me.lblMosaic.Size = New System.Drawing.Size(90, 26)
        Me.lblMosaic.TabIndex = 13
        Me.lblMosaic.Text = "モザイク"
        Me.lblMosaic.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMosaicX
        '
        Me.txtMosaicX.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtMosaicX.ForeColor = System.Drawing.Color.White
        Me.txtMosaicX.Location = New System.Drawing.Point(96, 184)
        Me.txtMosaicX.Name = "txtMosaicX"
        Me.txtMosaicX.Size = New System.Drawing.Size(40, 25)
        Me.txtMosaicX.TabIndex = 14
        Me.txtMosaicX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(138, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 26)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "x"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMosaicY
        '
        Me.txtMosaicY.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtMosaicY.ForeColor = System.Drawing.Color.White
        Me.txtMosaicY.Location = New System.Drawing.Point(156, 184)
        Me.txtMosaicY.Name = "txtMosaicY"
        Me.txtMosaicY.Size = New System.Drawing.Size(40, 25)
        Me.txtMosaicY.TabIndex = 16
        Me.txtMosaicY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDays
        '
        Me.lblDays.Location = New System.Drawing.Point(430, 4)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(108, 26)
        Me.lblDays.TabIndex = 17
        Me.lblDays.Text = "撮影日リスト"
        Me.lblDays.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstDates
        '
        Me.lstDates.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstDates.ForeColor = System.Drawing.Color.White
        Me.lstDates.FormattingEnabled = True
        Me.lstDates.IntegralHeight = False
        Me.lstDates.Location = New System.Drawing.Point(540, 4)
        Me.lstDates.Name = "lstDates"
        Me.lstDates.Size = New System.Drawing.Size(140, 94)
        Me.lstDates.TabIndex = 18
        '
        'btnAddDate
        '
        Me.btnAddDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAddDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddDate.ForeColor = System.Drawing.Color.White
        Me.btnAddDate.Location = New System.Drawing.Point(684, 4)
        Me.btnAddDate.Name = "btnAddDate"
        Me.btnAddDate.Size = New System.Drawing.Size(32, 26)
        Me.btnAddDate.TabIndex = 19
        Me.btnAddDate.Text = "+"
        Me.btnAddDate.UseVisualStyleBackColor = False
        '
        'btnRemoveSelected
        '
        Me.btnRemoveSelected.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRemoveSelected.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemoveSelected.ForeColor = System.Drawing.Color.White
        Me.btnRemoveSelected.Location = New System.Drawing.Point(684, 34)
        Me.btnRemoveSelected.Name = "btnRemoveSelected"
        Me.btnRemoveSelected.Size = New System.Drawing.Size(32, 26)
        Me.btnRemoveSelected.TabIndex = 20
        Me.btnRemoveSelected.Text = "−"
        Me.btnRemoveSelected.UseVisualStyleBackColor = False
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(720, 4)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(44, 26)
        Me.lblTotal.TabIndex = 21
        Me.lblTotal.Text = "計"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotalDays
        '
        Me.txtTotalDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtTotalDays.ForeColor = System.Drawing.Color.White
        Me.txtTotalDays.Location = New System.Drawing.Point(766, 4)
        Me.txtTotalDays.Name = "txtTotalDays"
        Me.txtTotalDays.Size = New System.Drawing.Size(40, 25)
        Me.txtTotalDays.TabIndex = 22
        Me.txtTotalDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNights
        '
        Me.lblNights.Location = New System.Drawing.Point(808, 4)
        Me.lblNights.Name = "lblNights"
        Me.lblNights.Size = New System.Drawing.Size(48, 26)
        Me.lblNights.TabIndex = 23
        Me.lblNights.Text = "夜"
        Me.lblNights.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMemo
        '
        Me.lblMemo.Location = New System.Drawing.Point(430, 104)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(108, 26)
        Me.lblMemo.TabIndex = 24
        Me.lblMemo.Text = "メモ"
        Me.lblMemo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rtxMemo
        '
        Me.rtxMemo.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rtxMemo.ForeColor = System.Drawing.Color.White
        Me.rtxMemo.Location = New System.Drawing.Point(540, 104)
        Me.rtxMemo.Name = "rtxMemo"
        Me.rtxMemo.Size = New System.Drawing.Size(316, 76)
        Me.rtxMemo.TabIndex = 25
        Me.rtxMemo.Text = ""
        '
        'lblProcessing
        '
        Me.lblProcessing.Location = New System.Drawing.Point(430, 186)
        Me.lblProcessing.Name = "lblProcessing"
        Me.lblProcessing.Size = New System.Drawing.Size(108, 26)
        Me.lblProcessing.TabIndex = 26
        Me.lblProcessing.Text = "処理他"
        Me.lblProcessing.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtProcess
        '
        Me.txtProcess.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtProcess.ForeColor = System.Drawing.Color.White
        Me.txtProcess.Location = New System.Drawing.Point(540, 186)
        Me.txtProcess.Name = "txtProcess"
        Me.txtProcess.Size = New System.Drawing.Size(316, 25)
        Me.txtProcess.TabIndex = 27
        '
        'lblSystemA
        '
        Me.lblSystemA.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystemA.Location = New System.Drawing.Point(72, 218)
        Me.lblSystemA.Name = "lblSystemA"
        Me.lblSystemA.Size = New System.Drawing.Size(200, 22)
        Me.lblSystemA.TabIndex = 28
        Me.lblSystemA.Text = "システム A"
        Me.lblSystemA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSystemB
        '
        Me.lblSystemB.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystemB.Location = New System.Drawing.Point(464, 218)
        Me.lblSystemB.Name = "lblSystemB"
        Me.lblSystemB.Size = New System.Drawing.Size(200, 22)
        Me.lblSystemB.TabIndex = 29
        Me.lblSystemB.Text = "システム B"
        Me.lblSystemB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTelescope
        '
        Me.lblTelescope.Location = New System.Drawing.Point(2, 242)
        Me.lblTelescope.Name = "lblTelescope"
        Me.lblTelescope.Size = New System.Drawing.Size(68, 26)
        Me.lblTelescope.TabIndex = 30
        Me.lblTelescope.Text = "光学系"
        Me.lblTelescope.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCamera
        '
        Me.lblCamera.Location = New System.Drawing.Point(2, 270)
        Me.lblCamera.Name = "lblCamera"
        Me.lblCamera.Size = New System.Drawing.Size(68, 26)
        Me.lblCamera.TabIndex = 31
        Me.lblCamera.Text = "カメラ"
        Me.lblCamera.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGuiding
        '
        Me.lblGuiding.Location = New System.Drawing.Point(2, 298)
        Me.lblGuiding.Name = "lblGuiding"
        Me.lblGuiding.Size = New System.Drawing.Size(68, 26)
        Me.lblGuiding.TabIndex = 32
        Me.lblGuiding.Text = "ガイド"
        Me.lblGuiding.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMount
        '
        Me.lblMount.Location = New System.Drawing.Point(2, 326)
        Me.lblMount.Name = "lblMount"
        Me.lblMount.Size = New System.Drawing.Size(68, 26)
        Me.lblMount.TabIndex = 33
        Me.lblMount.Text = "マウント"
        Me.lblMount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTelescope
        '
        Me.cboTelescope.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboTelescope.ForeColor = System.Drawing.Color.White
        Me.cboTelescope.FormattingEnabled = True
        Me.cboTelescope.Location = New System.Drawing.Point(72, 242)
        Me.cboTelescope.Name = "cboTelescope"
        Me.cboTelescope.Size = New System.Drawing.Size(388, 26)
        Me.cboTelescope.TabIndex = 34
        '
        'cboCamera
        '
        Me.cboCamera.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboCamera.ForeColor = System.Drawing.Color.White
        Me.cboCamera.FormattingEnabled = True
        Me.cboCamera.Location = New System.Drawing.Point(72, 270)
        Me.cboCamera.Name = "cboCamera"
        Me.cboCamera.Size = New System.Drawing.Size(388, 26)
        Me.cboCamera.TabIndex = 35
        '
        'cboGuide
        '
        Me.cboGuide.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboGuide.ForeColor = System.Drawing.Color.White
        Me.cboGuide.FormattingEnabled = True
        Me.cboGuide.Location = New System.Drawing.Point(72, 298)
        Me.cboGuide.Name = "cboGuide"
        Me.cboGuide.Size = New System.Drawing.Size(388, 26)
        Me.cboGuide.TabIndex = 36
        '
        'cboMount
        '
        Me.cboMount.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboMount.ForeColor = System.Drawing.Color.White
        Me.cboMount.FormattingEnabled = True
        Me.cboMount.Location = New System.Drawing.Point(72, 326)
        Me.cboMount.Name = "cboMount"
        Me.cboMount.Size = New System.Drawing.Size(250, 26)
        Me.cboMount.TabIndex = 37
        '
        'lblCoolingTemp
        '
        Me.lblCoolingTemp.Location = New System.Drawing.Point(324, 326)
        Me.lblCoolingTemp.Name = "lblCoolingTemp"
        Me.lblCoolingTemp.Size = New System.Drawing.Size(46, 26)
        Me.lblCoolingTemp.TabIndex = 38
        Me.lblCoolingTemp.Text = "温度"
        Me.lblCoolingTemp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCoolingTemp
        '
        Me.txtCoolingTemp.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCoolingTemp.ForeColor = System.Drawing.Color.White
        Me.txtCoolingTemp.Location = New System.Drawing.Point(372, 326)
        Me.txtCoolingTemp.Name = "txtCoolingTemp"
        Me.txtCoolingTemp.Size = New System.Drawing.Size(50, 25)
        Me.txtCoolingTemp.TabIndex = 39
        Me.txtCoolingTemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTempUnit
        '
        Me.lblTempUnit.Location = New System.Drawing.Point(424, 326)
        Me.lblTempUnit.Name = "lblTempUnit"
        Me.lblTempUnit.Size = New System.Drawing.Size(34, 26)
        Me.lblTempUnit.TabIndex = 40
        Me.lblTempUnit.Text = "℃"
        Me.lblTempUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTelescopeB
        '
        Me.cboTelescopeB.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboTelescopeB.ForeColor = System.Drawing.Color.White
        Me.cboTelescopeB.FormattingEnabled = True
        Me.cboTelescopeB.Location = New System.Drawing.Point(464, 242)
        Me.cboTelescopeB.Name = "cboTelescopeB"
        Me.cboTelescopeB.Size = New System.Drawing.Size(388, 26)
        Me.cboTelescopeB.TabIndex = 41
        '
        'cboCameraB
        '
        Me.cboCameraB.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboCameraB.ForeColor = System.Drawing.Color.White
        Me.cboCameraB.FormattingEnabled = True
        Me.cboCameraB.Location = New System.Drawing.Point(464, 270)
        Me.cboCameraB.Name = "cboCameraB"
        Me.cboCameraB.Size = New System.Drawing.Size(388, 26)
        Me.cboCameraB.TabIndex = 42
        '
        'cboGuideB
        '
        Me.cboGuideB.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboGuideB.ForeColor = System.Drawing.Color.White
        Me.cboGuideB.FormattingEnabled = True
        Me.cboGuideB.Location = New System.Drawing.Point(464, 298)
        Me.cboGuideB.Name = "cboGuideB"
        Me.cboGuideB.Size = New System.Drawing.Size(388, 26)
        Me.cboGuideB.TabIndex = 43
        '
        'cboMountB
        '
        Me.cboMountB.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboMountB.ForeColor = System.Drawing.Color.White
        Me.cboMountB.FormattingEnabled = True
        Me.cboMountB.Location = New System.Drawing.Point(464, 326)
        Me.cboMountB.Name = "cboMountB"
        Me.cboMountB.Size = New System.Drawing.Size(250, 26)
        Me.cboMountB.TabIndex = 44
        '
        'lblCoolingTempB
        '
        Me.lblCoolingTempB.Location = New System.Drawing.Point(716, 326)
        Me.lblCoolingTempB.Name = "lblCoolingTempB"
        Me.lblCoolingTempB.Size = New System.Drawing.Size(46, 26)
        Me.lblCoolingTempB.TabIndex = 45
        Me.lblCoolingTempB.Text = "温度"
        Me.lblCoolingTempB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCoolingTempB
        '
        Me.txtCoolingTempB.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCoolingTempB.ForeColor = System.Drawing.Color.White
        Me.txtCoolingTempB.Location = New System.Drawing.Point(764, 326)
        Me.txtCoolingTempB.Name = "txtCoolingTempB"
        Me.txtCoolingTempB.Size = New System.Drawing.Size(50, 25)
        Me.txtCoolingTempB.TabIndex = 46
        Me.txtCoolingTempB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTempUnitB
        '
        Me.lblTempUnitB.Location = New System.Drawing.Point(816, 326)
        Me.lblTempUnitB.Name = "lblTempUnitB"
        Me.lblTempUnitB.Size = New System.Drawing.Size(34, 26)
        Me.lblTempUnitB.TabIndex = 47
        Me.lblTempUnitB.Text = "℃"
        Me.lblTempUnitB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFrameData
        '
        Me.lblFrameData.Location = New System.Drawing.Point(2, 380)
        Me.lblFrameData.Name = "lblFrameData"
        Me.lblFrameData.Size = New System.Drawing.Size(68, 18)
        Me.lblFrameData.TabIndex = 48
        Me.lblFrameData.Text = "フレーム"
        Me.lblFrameData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFrameData2
        '
        Me.lblFrameData2.Location = New System.Drawing.Point(2, 398)
        Me.lblFrameData2.Name = "lblFrameData2"
        Me.lblFrameData2.Size = New System.Drawing.Size(68, 18)
        Me.lblFrameData2.TabIndex = 49
        Me.lblFrameData2.Text = "データ"
        Me.lblFrameData2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFlameHeadline
        '
        Me.lblFlameHeadline.Location = New System.Drawing.Point(72, 358)
        Me.lblFlameHeadline.Name = "lblFlameHeadline"
        Me.lblFlameHeadline.Size = New System.Drawing.Size(388, 18)
        Me.lblFlameHeadline.TabIndex = 50
        Me.lblFlameHeadline.Text = "フィルター　                 露光時間　 　 コマ   ビニング"
        Me.lblFlameHeadline.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHandle1
        '
        Me.lblHandle1.BackColor = System.Drawing.Color.Silver
        Me.lblHandle1.Location = New System.Drawing.Point(72, 380)
        Me.lblHandle1.Name = "lblHandle1"
        Me.lblHandle1.Size = New System.Drawing.Size(8, 22)
        Me.lblHandle1.TabIndex = 51
        Me.lblHandle1.Text = ""
        Me.lblHandle1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilter1
        '
        Me.cboFilter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilter1.ForeColor = System.Drawing.Color.White
        Me.cboFilter1.FormattingEnabled = True
        Me.cboFilter1.Location = New System.Drawing.Point(82, 378)
        Me.cboFilter1.Name = "cboFilter1"
        Me.cboFilter1.Size = New System.Drawing.Size(108, 26)
        Me.cboFilter1.TabIndex = 52
        '
        'txtExposure1
        '
        Me.txtExposure1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposure1.ForeColor = System.Drawing.Color.White
        Me.txtExposure1.Location = New System.Drawing.Point(192, 378)
        Me.txtExposure1.Name = "txtExposure1"
        Me.txtExposure1.Size = New System.Drawing.Size(42, 25)
        Me.txtExposure1.TabIndex = 53
        Me.txtExposure1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSec1
        '
        Me.lblSec1.Location = New System.Drawing.Point(236, 378)
        Me.lblSec1.Name = "lblSec1"
        Me.lblSec1.Size = New System.Drawing.Size(34, 25)
        Me.lblSec1.TabIndex = 54
        Me.lblSec1.Text = "秒 x"
        Me.lblSec1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCount1
        '
        Me.txtCount1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCount1.ForeColor = System.Drawing.Color.White
        Me.txtCount1.Location = New System.Drawing.Point(270, 378)
        Me.txtCount1.Name = "txtCount1"
        Me.txtCount1.Size = New System.Drawing.Size(42, 25)
        Me.txtCount1.TabIndex = 55
        Me.txtCount1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSec1
        '
        Me.lblEnSec1.Location = New System.Drawing.Point(314, 378)
        Me.lblEnSec1.Name = "lblEnSec1"
        Me.lblEnSec1.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSec1.TabIndex = 56
        Me.lblEnSec1.Text = ""
        Me.lblEnSec1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinning1
        '
        Me.togBinning1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinning1.Location = New System.Drawing.Point(344, 379)
        Me.togBinning1.Name = "togBinning1"
        Me.togBinning1.Size = New System.Drawing.Size(34, 23)
        Me.togBinning1.TabIndex = 57
        Me.togBinning1.TextChecked = "2x2"
        Me.togBinning1.TextUnchecked = "1x1"
        '
        'lblSubTotalExposure1
        '
        Me.lblSubTotalExposure1.Location = New System.Drawing.Point(380, 378)
        Me.lblSubTotalExposure1.Name = "lblSubTotalExposure1"
        Me.lblSubTotalExposure1.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposure1.TabIndex = 58
        Me.lblSubTotalExposure1.Text = ""
        Me.lblSubTotalExposure1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHandle2
        '
        Me.lblHandle2.BackColor = System.Drawing.Color.Silver
        Me.lblHandle2.Location = New System.Drawing.Point(72, 408)
        Me.lblHandle2.Name = "lblHandle2"
        Me.lblHandle2.Size = New System.Drawing.Size(8, 22)
        Me.lblHandle2.TabIndex = 59
        Me.lblHandle2.Text = ""
        Me.lblHandle2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilter2
        '
        Me.cboFilter2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilter2.ForeColor = System.Drawing.Color.White
        Me.cboFilter2.FormattingEnabled = True
        Me.cboFilter2.Location = New System.Drawing.Point(82, 406)
        Me.cboFilter2.Name = "cboFilter2"
        Me.cboFilter2.Size = New System.Drawing.Size(108, 26)
        Me.cboFilter2.TabIndex = 60
        '
        'txtExposure2
        '
        Me.txtExposure2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposure2.ForeColor = System.Drawing.Color.White
        Me.txtExposure2.Location = New System.Drawing.Point(192, 406)
        Me.txtExposure2.Name = "txtExposure2"
        Me.txtExposure2.Size = New System.Drawing.Size(42, 25)
        Me.txtExposure2.TabIndex = 61
        Me.txtExposure2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSec2
        '
        Me.lblSec2.Location = New System.Drawing.Point(236, 406)
        Me.lblSec2.Name = "lblSec2"
        Me.lblSec2.Size = New System.Drawing.Size(34, 25)
        Me.lblSec2.TabIndex = 62
        Me.lblSec2.Text = "秒 x"
        Me.lblSec2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCount2
        '
        Me.txtCount2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCount2.ForeColor = System.Drawing.Color.White
        Me.txtCount2.Location = New System.Drawing.Point(270, 406)
        Me.txtCount2.Name = "txtCount2"
        Me.txtCount2.Size = New System.Drawing.Size(42, 25)
        Me.txtCount2.TabIndex = 63
        Me.txtCount2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSec2
        '
        Me.lblEnSec2.Location = New System.Drawing.Point(314, 406)
        Me.lblEnSec2.Name = "lblEnSec2"
        Me.lblEnSec2.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSec2.TabIndex = 64
        Me.lblEnSec2.Text = ""
        Me.lblEnSec2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinning2
        '
        Me.togBinning2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinning2.Location = New System.Drawing.Point(344, 407)
        Me.togBinning2.Name = "togBinning2"
        Me.togBinning2.Size = New System.Drawing.Size(34, 23)
        Me.togBinning2.TabIndex = 65
        Me.togBinning2.TextChecked = "2x2"
        Me.togBinning2.TextUnchecked = "1x1"
        '
        'lblSubTotalExposure2
        '
        Me.lblSubTotalExposure2.Location = New System.Drawing.Point(380, 406)
        Me.lblSubTotalExposure2.Name = "lblSubTotalExposure2"
        Me.lblSubTotalExposure2.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposure2.TabIndex = 66
        Me.lblSubTotalExposure2.Text = ""
        Me.lblSubTotalExposure2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHandle3
        '
        Me.lblHandle3.BackColor = System.Drawing.Color.Silver
        Me.lblHandle3.Location = New System.Drawing.Point(72, 436)
        Me.lblHandle3.Name = "lblHandle3"
        Me.lblHandle3.Size = New System.Drawing.Size(8, 22)
        Me.lblHandle3.TabIndex = 67
        Me.lblHandle3.Text = ""
        Me.lblHandle3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilter3
        '
        Me.cboFilter3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilter3.ForeColor = System.Drawing.Color.White
        Me.cboFilter3.FormattingEnabled = True
        Me.cboFilter3.Location = New System.Drawing.Point(82, 434)
        Me.cboFilter3.Name = "cboFilter3"
        Me.cboFilter3.Size = New System.Drawing.Size(108, 26)
        Me.cboFilter3.TabIndex = 68
        '
        'txtExposure3
        '
        Me.txtExposure3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposure3.ForeColor = System.Drawing.Color.White
        Me.txtExposure3.Location = New System.Drawing.Point(192, 434)
        Me.txtExposure3.Name = "txtExposure3"
        Me.txtExposure3.Size = New System.Drawing.Size(42, 25)
        Me.txtExposure3.TabIndex = 69
        Me.txtExposure3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSec3
        '
        Me.lblSec3.Location = New System.Drawing.Point(236, 434)
        Me.lblSec3.Name = "lblSec3"
        Me.lblSec3.Size = New System.Drawing.Size(34, 25)
        Me.lblSec3.TabIndex = 70
        Me.lblSec3.Text = "秒 x"
        Me.lblSec3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCount3
        '
        Me.txtCount3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCount3.ForeColor = System.Drawing.Color.White
        Me.txtCount3.Location = New System.Drawing.Point(270, 434)
        Me.txtCount3.Name = "txtCount3"
        Me.txtCount3.Size = New System.Drawing.Size(42, 25)
        Me.txtCount3.TabIndex = 71
        Me.txtCount3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSec3
        '
        Me.lblEnSec3.Location = New System.Drawing.Point(314, 434)
        Me.lblEnSec3.Name = "lblEnSec3"
        Me.lblEnSec3.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSec3.TabIndex = 72
        Me.lblEnSec3.Text = ""
        Me.lblEnSec3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinning3
        '
        Me.togBinning3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinning3.Location = New System.Drawing.Point(344, 435)
        Me.togBinning3.Name = "togBinning3"
        Me.togBinning3.Size = New System.Drawing.Size(34, 23)
        Me.togBinning3.TabIndex = 73
        Me.togBinning3.TextChecked = "2x2"
        Me.togBinning3.TextUnchecked = "1x1"
        '
        'lblSubTotalExposure3
        '
        Me.lblSubTotalExposure3.Location = New System.Drawing.Point(380, 434)
        Me.lblSubTotalExposure3.Name = "lblSubTotalExposure3"
        Me.lblSubTotalExposure3.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposure3.TabIndex = 74
        Me.lblSubTotalExposure3.Text = ""
        Me.lblSubTotalExposure3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHandle4
        '
        Me.lblHandle4.BackColor = System.Drawing.Color.Silver
        Me.lblHandle4.Location = New System.Drawing.Point(72, 464)
        Me.lblHandle4.Name = "lblHandle4"
        Me.lblHandle4.Size = New System.Drawing.Size(8, 22)
        Me.lblHandle4.TabIndex = 75
        Me.lblHandle4.Text = ""
        Me.lblHandle4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilter4
        '
        Me.cboFilter4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilter4.ForeColor = System.Drawing.Color.White
        Me.cboFilter4.FormattingEnabled = True
        Me.cboFilter4.Location = New System.Drawing.Point(82, 462)
        Me.cboFilter4.Name = "cboFilter4"
        Me.cboFilter4.Size = New System.Drawing.Size(108, 26)
        Me.cboFilter4.TabIndex = 76
        '
        'txtExposure4
        '
        Me.txtExposure4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposure4.ForeColor = System.Drawing.Color.White
        Me.txtExposure4.Location = New System.Drawing.Point(192, 462)
        Me.txtExposure4.Name = "txtExposure4"
        Me.txtExposure4.Size = New System.Drawing.Size(42, 25)
        Me.txtExposure4.TabIndex = 77
        Me.txtExposure4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSec4
        '
        Me.lblSec4.Location = New System.Drawing.Point(236, 462)
        Me.lblSec4.Name = "lblSec4"
        Me.lblSec4.Size = New System.Drawing.Size(34, 25)
        Me.lblSec4.TabIndex = 78
        Me.lblSec4.Text = "秒 x"
        Me.lblSec4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCount4
        '
        Me.txtCount4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCount4.ForeColor = System.Drawing.Color.White
        Me.txtCount4.Location = New System.Drawing.Point(270, 462)
        Me.txtCount4.Name = "txtCount4"
        Me.txtCount4.Size = New System.Drawing.Size(42, 25)
        Me.txtCount4.TabIndex = 79
        Me.txtCount4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSec4
        '
        Me.lblEnSec4.Location = New System.Drawing.Point(314, 462)
        Me.lblEnSec4.Name = "lblEnSec4"
        Me.lblEnSec4.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSec4.TabIndex = 80
        Me.lblEnSec4.Text = ""
        Me.lblEnSec4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinning4
        '
        Me.togBinning4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinning4.Location = New System.Drawing.Point(344, 463)
        Me.togBinning4.Name = "togBinning4"
        Me.togBinning4.Size = New System.Drawing.Size(34, 23)
        Me.togBinning4.TabIndex = 81
        Me.togBinning4.TextChecked = "2x2"
        Me.togBinning4.TextUnchecked = "1x1"
        '
        'lblSubTotalExposure4
        '
        Me.lblSubTotalExposure4.Location = New System.Drawing.Point(380, 462)
        Me.lblSubTotalExposure4.Name = "lblSubTotalExposure4"
        Me.lblSubTotalExposure4.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposure4.TabIndex = 82
        Me.lblSubTotalExposure4.Text = ""
        Me.lblSubTotalExposure4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHandle5
        '
        Me.lblHandle5.BackColor = System.Drawing.Color.Silver
        Me.lblHandle5.Location = New System.Drawing.Point(72, 492)
        Me.lblHandle5.Name = "lblHandle5"
        Me.lblHandle5.Size = New System.Drawing.Size(8, 22)
        Me.lblHandle5.TabIndex = 83
        Me.lblHandle5.Text = ""
        Me.lblHandle5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilter5
        '
        Me.cboFilter5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilter5.ForeColor = System.Drawing.Color.White
        Me.cboFilter5.FormattingEnabled = True
        Me.cboFilter5.Location = New System.Drawing.Point(82, 490)
        Me.cboFilter5.Name = "cboFilter5"
        Me.cboFilter5.Size = New System.Drawing.Size(108, 26)
        Me.cboFilter5.TabIndex = 84
        '
        'txtExposure5
        '
        Me.txtExposure5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposure5.ForeColor = System.Drawing.Color.White
        Me.txtExposure5.Location = New System.Drawing.Point(192, 490)
        Me.txtExposure5.Name = "txtExposure5"
        Me.txtExposure5.Size = New System.Drawing.Size(42, 25)
        Me.txtExposure5.TabIndex = 85
        Me.txtExposure5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSec5
        '
        Me.lblSec5.Location = New System.Drawing.Point(236, 490)
        Me.lblSec5.Name = "lblSec5"
        Me.lblSec5.Size = New System.Drawing.Size(34, 25)
        Me.lblSec5.TabIndex = 86
        Me.lblSec5.Text = "秒 x"
        Me.lblSec5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCount5
        '
        Me.txtCount5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCount5.ForeColor = System.Drawing.Color.White
        Me.txtCount5.Location = New System.Drawing.Point(270, 490)
        Me.txtCount5.Name = "txtCount5"
        Me.txtCount5.Size = New System.Drawing.Size(42, 25)
        Me.txtCount5.TabIndex = 87
        Me.txtCount5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSec5
        '
        Me.lblEnSec5.Location = New System.Drawing.Point(314, 490)
        Me.lblEnSec5.Name = "lblEnSec5"
        Me.lblEnSec5.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSec5.TabIndex = 88
        Me.lblEnSec5.Text = ""
        Me.lblEnSec5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinning5
        '
        Me.togBinning5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinning5.Location = New System.Drawing.Point(344, 491)
        Me.togBinning5.Name = "togBinning5"
        Me.togBinning5.Size = New System.Drawing.Size(34, 23)
        Me.togBinning5.TabIndex = 89
        Me.togBinning5.TextChecked = "2x2"
        Me.togBinning5.TextUnchecked = "1x1"
        '
        'lblSubTotalExposure5
        '
        Me.lblSubTotalExposure5.Location = New System.Drawing.Point(380, 490)
        Me.lblSubTotalExposure5.Name = "lblSubTotalExposure5"
        Me.lblSubTotalExposure5.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposure5.TabIndex = 90
        Me.lblSubTotalExposure5.Text = ""
        Me.lblSubTotalExposure5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHandle6
        '
        Me.lblHandle6.BackColor = System.Drawing.Color.Silver
        Me.lblHandle6.Location = New System.Drawing.Point(72, 520)
        Me.lblHandle6.Name = "lblHandle6"
        Me.lblHandle6.Size = New System.Drawing.Size(8, 22)
        Me.lblHandle6.TabIndex = 91
        Me.lblHandle6.Text = ""
        Me.lblHandle6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilter6
        '
        Me.cboFilter6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilter6.ForeColor = System.Drawing.Color.White
        Me.cboFilter6.FormattingEnabled = True
        Me.cboFilter6.Location = New System.Drawing.Point(82, 518)
        Me.cboFilter6.Name = "cboFilter6"
        Me.cboFilter6.Size = New System.Drawing.Size(108, 26)
        Me.cboFilter6.TabIndex = 92
        '
        'txtExposure6
        '
        Me.txtExposure6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposure6.ForeColor = System.Drawing.Color.White
        Me.txtExposure6.Location = New System.Drawing.Point(192, 518)
        Me.txtExposure6.Name = "txtExposure6"
        Me.txtExposure6.Size = New System.Drawing.Size(42, 25)
        Me.txtExposure6.TabIndex = 93
        Me.txtExposure6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSec6
        '
        Me.lblSec6.Location = New System.Drawing.Point(236, 518)
        Me.lblSec6.Name = "lblSec6"
        Me.lblSec6.Size = New System.Drawing.Size(34, 25)
        Me.lblSec6.TabIndex = 94
        Me.lblSec6.Text = "秒 x"
        Me.lblSec6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCount6
        '
        Me.txtCount6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCount6.ForeColor = System.Drawing.Color.White
        Me.txtCount6.Location = New System.Drawing.Point(270, 518)
        Me.txtCount6.Name = "txtCount6"
        Me.txtCount6.Size = New System.Drawing.Size(42, 25)
        Me.txtCount6.TabIndex = 95
        Me.txtCount6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSec6
        '
        Me.lblEnSec6.Location = New System.Drawing.Point(314, 518)
        Me.lblEnSec6.Name = "lblEnSec6"
        Me.lblEnSec6.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSec6.TabIndex = 96
        Me.lblEnSec6.Text = ""
        Me.lblEnSec6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinning6
        '
        Me.togBinning6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinning6.Location = New System.Drawing.Point(344, 519)
        Me.togBinning6.Name = "togBinning6"
        Me.togBinning6.Size = New System.Drawing.Size(34, 23)
        Me.togBinning6.TabIndex = 97
        Me.togBinning6.TextChecked = "2x2"
        Me.togBinning6.TextUnchecked = "1x1"
        '
        'lblSubTotalExposure6
        '
        Me.lblSubTotalExposure6.Location = New System.Drawing.Point(380, 518)
        Me.lblSubTotalExposure6.Name = "lblSubTotalExposure6"
        Me.lblSubTotalExposure6.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposure6.TabIndex = 98
        Me.lblSubTotalExposure6.Text = ""
        Me.lblSubTotalExposure6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHandle7
        '
        Me.lblHandle7.BackColor = System.Drawing.Color.Silver
        Me.lblHandle7.Location = New System.Drawing.Point(72, 548)
        Me.lblHandle7.Name = "lblHandle7"
        Me.lblHandle7.Size = New System.Drawing.Size(8, 22)
        Me.lblHandle7.TabIndex = 99
        Me.lblHandle7.Text = ""
        Me.lblHandle7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilter7
        '
        Me.cboFilter7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilter7.ForeColor = System.Drawing.Color.White
        Me.cboFilter7.FormattingEnabled = True
        Me.cboFilter7.Location = New System.Drawing.Point(82, 546)
        Me.cboFilter7.Name = "cboFilter7"
        Me.cboFilter7.Size = New System.Drawing.Size(108, 26)
        Me.cboFilter7.TabIndex = 100
        '
        'txtExposure7
        '
        Me.txtExposure7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposure7.ForeColor = System.Drawing.Color.White
        Me.txtExposure7.Location = New System.Drawing.Point(192, 546)
        Me.txtExposure7.Name = "txtExposure7"
        Me.txtExposure7.Size = New System.Drawing.Size(42, 25)
        Me.txtExposure7.TabIndex = 101
        Me.txtExposure7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSec7
        '
        Me.lblSec7.Location = New System.Drawing.Point(236, 546)
        Me.lblSec7.Name = "lblSec7"
        Me.lblSec7.Size = New System.Drawing.Size(34, 25)
        Me.lblSec7.TabIndex = 102
        Me.lblSec7.Text = "秒 x"
        Me.lblSec7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCount7
        '
        Me.txtCount7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCount7.ForeColor = System.Drawing.Color.White
        Me.txtCount7.Location = New System.Drawing.Point(270, 546)
        Me.txtCount7.Name = "txtCount7"
        Me.txtCount7.Size = New System.Drawing.Size(42, 25)
        Me.txtCount7.TabIndex = 103
        Me.txtCount7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSec7
        '
        Me.lblEnSec7.Location = New System.Drawing.Point(314, 546)
        Me.lblEnSec7.Name = "lblEnSec7"
        Me.lblEnSec7.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSec7.TabIndex = 104
        Me.lblEnSec7.Text = ""
        Me.lblEnSec7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinning7
        '
        Me.togBinning7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinning7.Location = New System.Drawing.Point(344, 547)
        Me.togBinning7.Name = "togBinning7"
        Me.togBinning7.Size = New System.Drawing.Size(34, 23)
        Me.togBinning7.TabIndex = 105
        Me.togBinning7.TextChecked = "2x2"
        Me.togBinning7.TextUnchecked = "1x1"
        '
        'lblSubTotalExposure7
        '
        Me.lblSubTotalExposure7.Location = New System.Drawing.Point(380, 546)
        Me.lblSubTotalExposure7.Name = "lblSubTotalExposure7"
        Me.lblSubTotalExposure7.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposure7.TabIndex = 106
        Me.lblSubTotalExposure7.Text = ""
        Me.lblSubTotalExposure7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHandle8
        '
        Me.lblHandle8.BackColor = System.Drawing.Color.Silver
        Me.lblHandle8.Location = New System.Drawing.Point(72, 576)
        Me.lblHandle8.Name = "lblHandle8"
        Me.lblHandle8.Size = New System.Drawing.Size(8, 22)
        Me.lblHandle8.TabIndex = 107
        Me.lblHandle8.Text = ""
        Me.lblHandle8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilter8
        '
        Me.cboFilter8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilter8.ForeColor = System.Drawing.Color.White
        Me.cboFilter8.FormattingEnabled = True
        Me.cboFilter8.Location = New System.Drawing.Point(82, 574)
        Me.cboFilter8.Name = "cboFilter8"
        Me.cboFilter8.Size = New System.Drawing.Size(108, 26)
        Me.cboFilter8.TabIndex = 108
        '
        'txtExposure8
        '
        Me.txtExposure8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposure8.ForeColor = System.Drawing.Color.White
        Me.txtExposure8.Location = New System.Drawing.Point(192, 574)
        Me.txtExposure8.Name = "txtExposure8"
        Me.txtExposure8.Size = New System.Drawing.Size(42, 25)
        Me.txtExposure8.TabIndex = 109
        Me.txtExposure8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSec8
        '
        Me.lblSec8.Location = New System.Drawing.Point(236, 574)
        Me.lblSec8.Name = "lblSec8"
        Me.lblSec8.Size = New System.Drawing.Size(34, 25)
        Me.lblSec8.TabIndex = 110
        Me.lblSec8.Text = "秒 x"
        Me.lblSec8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCount8
        '
        Me.txtCount8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCount8.ForeColor = System.Drawing.Color.White
        Me.txtCount8.Location = New System.Drawing.Point(270, 574)
        Me.txtCount8.Name = "txtCount8"
        Me.txtCount8.Size = New System.Drawing.Size(42, 25)
        Me.txtCount8.TabIndex = 111
        Me.txtCount8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSec8
        '
        Me.lblEnSec8.Location = New System.Drawing.Point(314, 574)
        Me.lblEnSec8.Name = "lblEnSec8"
        Me.lblEnSec8.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSec8.TabIndex = 112
        Me.lblEnSec8.Text = ""
        Me.lblEnSec8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinning8
        '
        Me.togBinning8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinning8.Location = New System.Drawing.Point(344, 575)
        Me.togBinning8.Name = "togBinning8"
        Me.togBinning8.Size = New System.Drawing.Size(34, 23)
        Me.togBinning8.TabIndex = 113
        Me.togBinning8.TextChecked = "2x2"
        Me.togBinning8.TextUnchecked = "1x1"
        '
        'lblSubTotalExposure8
        '
        Me.lblSubTotalExposure8.Location = New System.Drawing.Point(380, 574)
        Me.lblSubTotalExposure8.Name = "lblSubTotalExposure8"
        Me.lblSubTotalExposure8.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposure8.TabIndex = 114
        Me.lblSubTotalExposure8.Text = ""
        Me.lblSubTotalExposure8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCountEnDummy
        '
        Me.txtCountEnDummy.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCountEnDummy.ForeColor = System.Drawing.Color.White
        Me.txtCountEnDummy.Location = New System.Drawing.Point(192, 378)
        Me.txtCountEnDummy.Name = "txtCountEnDummy"
        Me.txtCountEnDummy.Size = New System.Drawing.Size(42, 25)
        Me.txtCountEnDummy.TabIndex = 115
        Me.txtCountEnDummy.TabStop = False
        Me.txtCountEnDummy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCountEnDummy.Visible = False
        '
        'txtExposureEnDummy
        '
        Me.txtExposureEnDummy.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposureEnDummy.ForeColor = System.Drawing.Color.White
        Me.txtExposureEnDummy.Location = New System.Drawing.Point(270, 378)
        Me.txtExposureEnDummy.Name = "txtExposureEnDummy"
        Me.txtExposureEnDummy.Size = New System.Drawing.Size(42, 25)
        Me.txtExposureEnDummy.TabIndex = 116
        Me.txtExposureEnDummy.TabStop = False
        Me.txtExposureEnDummy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExposureEnDummy.Visible = False
        '
        'lblTotalExposure
        '
        Me.lblTotalExposure.Location = New System.Drawing.Point(160, 604)
        Me.lblTotalExposure.Name = "lblTotalExposure"
        Me.lblTotalExposure.Size = New System.Drawing.Size(300, 22)
        Me.lblTotalExposure.TabIndex = 117
        Me.lblTotalExposure.Text = ""
        Me.lblTotalExposure.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFlameHeadlineB
        '
        Me.lblFlameHeadlineB.Location = New System.Drawing.Point(464, 358)
        Me.lblFlameHeadlineB.Name = "lblFlameHeadlineB"
        Me.lblFlameHeadlineB.Size = New System.Drawing.Size(388, 18)
        Me.lblFlameHeadlineB.TabIndex = 118
        Me.lblFlameHeadlineB.Text = "フィルター　                 露光時間　 　 コマ   ビニング"
        Me.lblFlameHeadlineB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHandleB1
        '
        Me.lblHandleB1.BackColor = System.Drawing.Color.Silver
        Me.lblHandleB1.Location = New System.Drawing.Point(464, 380)
        Me.lblHandleB1.Name = "lblHandleB1"
        Me.lblHandleB1.Size = New System.Drawing.Size(8, 22)
        Me.lblHandleB1.TabIndex = 119
        Me.lblHandleB1.Text = ""
        Me.lblHandleB1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilterB1
        '
        Me.cboFilterB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilterB1.ForeColor = System.Drawing.Color.White
        Me.cboFilterB1.FormattingEnabled = True
        Me.cboFilterB1.Location = New System.Drawing.Point(474, 378)
        Me.cboFilterB1.Name = "cboFilterB1"
        Me.cboFilterB1.Size = New System.Drawing.Size(108, 26)
        Me.cboFilterB1.TabIndex = 120
        '
        'txtExposureB1
        '
        Me.txtExposureB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposureB1.ForeColor = System.Drawing.Color.White
        Me.txtExposureB1.Location = New System.Drawing.Point(584, 378)
        Me.txtExposureB1.Name = "txtExposureB1"
        Me.txtExposureB1.Size = New System.Drawing.Size(42, 25)
        Me.txtExposureB1.TabIndex = 121
        Me.txtExposureB1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSecB1
        '
        Me.lblSecB1.Location = New System.Drawing.Point(628, 378)
        Me.lblSecB1.Name = "lblSecB1"
        Me.lblSecB1.Size = New System.Drawing.Size(34, 25)
        Me.lblSecB1.TabIndex = 122
        Me.lblSecB1.Text = "秒 x"
        Me.lblSecB1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCountB1
        '
        Me.txtCountB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCountB1.ForeColor = System.Drawing.Color.White
        Me.txtCountB1.Location = New System.Drawing.Point(662, 378)
        Me.txtCountB1.Name = "txtCountB1"
        Me.txtCountB1.Size = New System.Drawing.Size(42, 25)
        Me.txtCountB1.TabIndex = 123
        Me.txtCountB1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSecB1
        '
        Me.lblEnSecB1.Location = New System.Drawing.Point(706, 378)
        Me.lblEnSecB1.Name = "lblEnSecB1"
        Me.lblEnSecB1.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSecB1.TabIndex = 124
        Me.lblEnSecB1.Text = ""
        Me.lblEnSecB1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinningB1
        '
        Me.togBinningB1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinningB1.Location = New System.Drawing.Point(736, 379)
        Me.togBinningB1.Name = "togBinningB1"
        Me.togBinningB1.Size = New System.Drawing.Size(34, 23)
        Me.togBinningB1.TabIndex = 125
        Me.togBinningB1.TextChecked = "2x2"
        Me.togBinningB1.TextUnchecked = "1x1"
        '
        'lblSubTotalExposureB1
        '
        Me.lblSubTotalExposureB1.Location = New System.Drawing.Point(772, 378)
        Me.lblSubTotalExposureB1.Name = "lblSubTotalExposureB1"
        Me.lblSubTotalExposureB1.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposureB1.TabIndex = 126
        Me.lblSubTotalExposureB1.Text = ""
        Me.lblSubTotalExposureB1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHandleB2
        '
        Me.lblHandleB2.BackColor = System.Drawing.Color.Silver
        Me.lblHandleB2.Location = New System.Drawing.Point(464, 408)
        Me.lblHandleB2.Name = "lblHandleB2"
        Me.lblHandleB2.Size = New System.Drawing.Size(8, 22)
        Me.lblHandleB2.TabIndex = 127
        Me.lblHandleB2.Text = ""
        Me.lblHandleB2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilterB2
        '
        Me.cboFilterB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilterB2.ForeColor = System.Drawing.Color.White
        Me.cboFilterB2.FormattingEnabled = True
        Me.cboFilterB2.Location = New System.Drawing.Point(474, 406)
        Me.cboFilterB2.Name = "cboFilterB2"
        Me.cboFilterB2.Size = New System.Drawing.Size(108, 26)
        Me.cboFilterB2.TabIndex = 128
        '
        'txtExposureB2
        '
        Me.txtExposureB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposureB2.ForeColor = System.Drawing.Color.White
        Me.txtExposureB2.Location = New System.Drawing.Point(584, 406)
        Me.txtExposureB2.Name = "txtExposureB2"
        Me.txtExposureB2.Size = New System.Drawing.Size(42, 25)
        Me.txtExposureB2.TabIndex = 129
        Me.txtExposureB2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSecB2
        '
        Me.lblSecB2.Location = New System.Drawing.Point(628, 406)
        Me.lblSecB2.Name = "lblSecB2"
        Me.lblSecB2.Size = New System.Drawing.Size(34, 25)
        Me.lblSecB2.TabIndex = 130
        Me.lblSecB2.Text = "秒 x"
        Me.lblSecB2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCountB2
        '
        Me.txtCountB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCountB2.ForeColor = System.Drawing.Color.White
        Me.txtCountB2.Location = New System.Drawing.Point(662, 406)
        Me.txtCountB2.Name = "txtCountB2"
        Me.txtCountB2.Size = New System.Drawing.Size(42, 25)
        Me.txtCountB2.TabIndex = 131
        Me.txtCountB2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSecB2
        '
        Me.lblEnSecB2.Location = New System.Drawing.Point(706, 406)
        Me.lblEnSecB2.Name = "lblEnSecB2"
        Me.lblEnSecB2.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSecB2.TabIndex = 132
        Me.lblEnSecB2.Text = ""
        Me.lblEnSecB2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinningB2
        '
        Me.togBinningB2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinningB2.Location = New System.Drawing.Point(736, 407)
        Me.togBinningB2.Name = "togBinningB2"
        Me.togBinningB2.Size = New System.Drawing.Size(34, 23)
        Me.togBinningB2.TabIndex = 133
        Me.togBinningB2.TextChecked = "2x2"
        Me.togBinningB2.TextUnchecked = "1x1"
        '
        'lblSubTotalExposureB2
        '
        Me.lblSubTotalExposureB2.Location = New System.Drawing.Point(772, 406)
        Me.lblSubTotalExposureB2.Name = "lblSubTotalExposureB2"
        Me.lblSubTotalExposureB2.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposureB2.TabIndex = 134
        Me.lblSubTotalExposureB2.Text = ""
        Me.lblSubTotalExposureB2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHandleB3
        '
        Me.lblHandleB3.BackColor = System.Drawing.Color.Silver
        Me.lblHandleB3.Location = New System.Drawing.Point(464, 436)
        Me.lblHandleB3.Name = "lblHandleB3"
        Me.lblHandleB3.Size = New System.Drawing.Size(8, 22)
        Me.lblHandleB3.TabIndex = 135
        Me.lblHandleB3.Text = ""
        Me.lblHandleB3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilterB3
        '
        Me.cboFilterB3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilterB3.ForeColor = System.Drawing.Color.White
        Me.cboFilterB3.FormattingEnabled = True
        Me.cboFilterB3.Location = New System.Drawing.Point(474, 434)
        Me.cboFilterB3.Name = "cboFilterB3"
        Me.cboFilterB3.Size = New System.Drawing.Size(108, 26)
        Me.cboFilterB3.TabIndex = 136
        '
        'txtExposureB3
        '
        Me.txtExposureB3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposureB3.ForeColor = System.Drawing.Color.White
        Me.txtExposureB3.Location = New System.Drawing.Point(584, 434)
        Me.txtExposureB3.Name = "txtExposureB3"
        Me.txtExposureB3.Size = New System.Drawing.Size(42, 25)
        Me.txtExposureB3.TabIndex = 137
        Me.txtExposureB3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSecB3
        '
        Me.lblSecB3.Location = New System.Drawing.Point(628, 434)
        Me.lblSecB3.Name = "lblSecB3"
        Me.lblSecB3.Size = New System.Drawing.Size(34, 25)
        Me.lblSecB3.TabIndex = 138
        Me.lblSecB3.Text = "秒 x"
        Me.lblSecB3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCountB3
        '
        Me.txtCountB3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCountB3.ForeColor = System.Drawing.Color.White
        Me.txtCountB3.Location = New System.Drawing.Point(662, 434)
        Me.txtCountB3.Name = "txtCountB3"
        Me.txtCountB3.Size = New System.Drawing.Size(42, 25)
        Me.txtCountB3.TabIndex = 139
        Me.txtCountB3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSecB3
        '
        Me.lblEnSecB3.Location = New System.Drawing.Point(706, 434)
        Me.lblEnSecB3.Name = "lblEnSecB3"
        Me.lblEnSecB3.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSecB3.TabIndex = 140
        Me.lblEnSecB3.Text = ""
        Me.lblEnSecB3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinningB3
        '
        Me.togBinningB3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinningB3.Location = New System.Drawing.Point(736, 435)
        Me.togBinningB3.Name = "togBinningB3"
        Me.togBinningB3.Size = New System.Drawing.Size(34, 23)
        Me.togBinningB3.TabIndex = 141
        Me.togBinningB3.TextChecked = "2x2"
        Me.togBinningB3.TextUnchecked = "1x1"
        '
        'lblSubTotalExposureB3
        '
        Me.lblSubTotalExposureB3.Location = New System.Drawing.Point(772, 434)
        Me.lblSubTotalExposureB3.Name = "lblSubTotalExposureB3"
        Me.lblSubTotalExposureB3.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposureB3.TabIndex = 142
        Me.lblSubTotalExposureB3.Text = ""
        Me.lblSubTotalExposureB3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHandleB4
        '
        Me.lblHandleB4.BackColor = System.Drawing.Color.Silver
        Me.lblHandleB4.Location = New System.Drawing.Point(464, 464)
        Me.lblHandleB4.Name = "lblHandleB4"
        Me.lblHandleB4.Size = New System.Drawing.Size(8, 22)
        Me.lblHandleB4.TabIndex = 143
        Me.lblHandleB4.Text = ""
        Me.lblHandleB4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilterB4
        '
        Me.cboFilterB4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilterB4.ForeColor = System.Drawing.Color.White
        Me.cboFilterB4.FormattingEnabled = True
        Me.cboFilterB4.Location = New System.Drawing.Point(474, 462)
        Me.cboFilterB4.Name = "cboFilterB4"
        Me.cboFilterB4.Size = New System.Drawing.Size(108, 26)
        Me.cboFilterB4.TabIndex = 144
        '
        'txtExposureB4
        '
        Me.txtExposureB4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposureB4.ForeColor = System.Drawing.Color.White
        Me.txtExposureB4.Location = New System.Drawing.Point(584, 462)
        Me.txtExposureB4.Name = "txtExposureB4"
        Me.txtExposureB4.Size = New System.Drawing.Size(42, 25)
        Me.txtExposureB4.TabIndex = 145
        Me.txtExposureB4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSecB4
        '
        Me.lblSecB4.Location = New System.Drawing.Point(628, 462)
        Me.lblSecB4.Name = "lblSecB4"
        Me.lblSecB4.Size = New System.Drawing.Size(34, 25)
        Me.lblSecB4.TabIndex = 146
        Me.lblSecB4.Text = "秒 x"
        Me.lblSecB4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCountB4
        '
        Me.txtCountB4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCountB4.ForeColor = System.Drawing.Color.White
        Me.txtCountB4.Location = New System.Drawing.Point(662, 462)
        Me.txtCountB4.Name = "txtCountB4"
        Me.txtCountB4.Size = New System.Drawing.Size(42, 25)
        Me.txtCountB4.TabIndex = 147
        Me.txtCountB4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSecB4
        '
        Me.lblEnSecB4.Location = New System.Drawing.Point(706, 462)
        Me.lblEnSecB4.Name = "lblEnSecB4"
        Me.lblEnSecB4.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSecB4.TabIndex = 148
        Me.lblEnSecB4.Text = ""
        Me.lblEnSecB4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinningB4
        '
        Me.togBinningB4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinningB4.Location = New System.Drawing.Point(736, 463)
        Me.togBinningB4.Name = "togBinningB4"
        Me.togBinningB4.Size = New System.Drawing.Size(34, 23)
        Me.togBinningB4.TabIndex = 149
        Me.togBinningB4.TextChecked = "2x2"
        Me.togBinningB4.TextUnchecked = "1x1"
        '
        'lblSubTotalExposureB4
        '
        Me.lblSubTotalExposureB4.Location = New System.Drawing.Point(772, 462)
        Me.lblSubTotalExposureB4.Name = "lblSubTotalExposureB4"
        Me.lblSubTotalExposureB4.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposureB4.TabIndex = 150
        Me.lblSubTotalExposureB4.Text = ""
        Me.lblSubTotalExposureB4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHandleB5
        '
        Me.lblHandleB5.BackColor = System.Drawing.Color.Silver
        Me.lblHandleB5.Location = New System.Drawing.Point(464, 492)
        Me.lblHandleB5.Name = "lblHandleB5"
        Me.lblHandleB5.Size = New System.Drawing.Size(8, 22)
        Me.lblHandleB5.TabIndex = 151
        Me.lblHandleB5.Text = ""
        Me.lblHandleB5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilterB5
        '
        Me.cboFilterB5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilterB5.ForeColor = System.Drawing.Color.White
        Me.cboFilterB5.FormattingEnabled = True
        Me.cboFilterB5.Location = New System.Drawing.Point(474, 490)
        Me.cboFilterB5.Name = "cboFilterB5"
        Me.cboFilterB5.Size = New System.Drawing.Size(108, 26)
        Me.cboFilterB5.TabIndex = 152
        '
        'txtExposureB5
        '
        Me.txtExposureB5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposureB5.ForeColor = System.Drawing.Color.White
        Me.txtExposureB5.Location = New System.Drawing.Point(584, 490)
        Me.txtExposureB5.Name = "txtExposureB5"
        Me.txtExposureB5.Size = New System.Drawing.Size(42, 25)
        Me.txtExposureB5.TabIndex = 153
        Me.txtExposureB5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSecB5
        '
        Me.lblSecB5.Location = New System.Drawing.Point(628, 490)
        Me.lblSecB5.Name = "lblSecB5"
        Me.lblSecB5.Size = New System.Drawing.Size(34, 25)
        Me.lblSecB5.TabIndex = 154
        Me.lblSecB5.Text = "秒 x"
        Me.lblSecB5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCountB5
        '
        Me.txtCountB5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCountB5.ForeColor = System.Drawing.Color.White
        Me.txtCountB5.Location = New System.Drawing.Point(662, 490)
        Me.txtCountB5.Name = "txtCountB5"
        Me.txtCountB5.Size = New System.Drawing.Size(42, 25)
        Me.txtCountB5.TabIndex = 155
        Me.txtCountB5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSecB5
        '
        Me.lblEnSecB5.Location = New System.Drawing.Point(706, 490)
        Me.lblEnSecB5.Name = "lblEnSecB5"
        Me.lblEnSecB5.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSecB5.TabIndex = 156
        Me.lblEnSecB5.Text = ""
        Me.lblEnSecB5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinningB5
        '
        Me.togBinningB5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinningB5.Location = New System.Drawing.Point(736, 491)
        Me.togBinningB5.Name = "togBinningB5"
        Me.togBinningB5.Size = New System.Drawing.Size(34, 23)
        Me.togBinningB5.TabIndex = 157
        Me.togBinningB5.TextChecked = "2x2"
        Me.togBinningB5.TextUnchecked = "1x1"
        '
        'lblSubTotalExposureB5
        '
        Me.lblSubTotalExposureB5.Location = New System.Drawing.Point(772, 490)
        Me.lblSubTotalExposureB5.Name = "lblSubTotalExposureB5"
        Me.lblSubTotalExposureB5.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposureB5.TabIndex = 158
        Me.lblSubTotalExposureB5.Text = ""
        Me.lblSubTotalExposureB5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHandleB6
        '
        Me.lblHandleB6.BackColor = System.Drawing.Color.Silver
        Me.lblHandleB6.Location = New System.Drawing.Point(464, 520)
        Me.lblHandleB6.Name = "lblHandleB6"
        Me.lblHandleB6.Size = New System.Drawing.Size(8, 22)
        Me.lblHandleB6.TabIndex = 159
        Me.lblHandleB6.Text = ""
        Me.lblHandleB6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilterB6
        '
        Me.cboFilterB6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilterB6.ForeColor = System.Drawing.Color.White
        Me.cboFilterB6.FormattingEnabled = True
        Me.cboFilterB6.Location = New System.Drawing.Point(474, 518)
        Me.cboFilterB6.Name = "cboFilterB6"
        Me.cboFilterB6.Size = New System.Drawing.Size(108, 26)
        Me.cboFilterB6.TabIndex = 160
        '
        'txtExposureB6
        '
        Me.txtExposureB6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposureB6.ForeColor = System.Drawing.Color.White
        Me.txtExposureB6.Location = New System.Drawing.Point(584, 518)
        Me.txtExposureB6.Name = "txtExposureB6"
        Me.txtExposureB6.Size = New System.Drawing.Size(42, 25)
        Me.txtExposureB6.TabIndex = 161
        Me.txtExposureB6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSecB6
        '
        Me.lblSecB6.Location = New System.Drawing.Point(628, 518)
        Me.lblSecB6.Name = "lblSecB6"
        Me.lblSecB6.Size = New System.Drawing.Size(34, 25)
        Me.lblSecB6.TabIndex = 162
        Me.lblSecB6.Text = "秒 x"
        Me.lblSecB6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCountB6
        '
        Me.txtCountB6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCountB6.ForeColor = System.Drawing.Color.White
        Me.txtCountB6.Location = New System.Drawing.Point(662, 518)
        Me.txtCountB6.Name = "txtCountB6"
        Me.txtCountB6.Size = New System.Drawing.Size(42, 25)
        Me.txtCountB6.TabIndex = 163
        Me.txtCountB6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSecB6
        '
        Me.lblEnSecB6.Location = New System.Drawing.Point(706, 518)
        Me.lblEnSecB6.Name = "lblEnSecB6"
        Me.lblEnSecB6.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSecB6.TabIndex = 164
        Me.lblEnSecB6.Text = ""
        Me.lblEnSecB6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinningB6
        '
        Me.togBinningB6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinningB6.Location = New System.Drawing.Point(736, 519)
        Me.togBinningB6.Name = "togBinningB6"
        Me.togBinningB6.Size = New System.Drawing.Size(34, 23)
        Me.togBinningB6.TabIndex = 165
        Me.togBinningB6.TextChecked = "2x2"
        Me.togBinningB6.TextUnchecked = "1x1"
        '
        'lblSubTotalExposureB6
        '
        Me.lblSubTotalExposureB6.Location = New System.Drawing.Point(772, 518)
        Me.lblSubTotalExposureB6.Name = "lblSubTotalExposureB6"
        Me.lblSubTotalExposureB6.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposureB6.TabIndex = 166
        Me.lblSubTotalExposureB6.Text = ""
        Me.lblSubTotalExposureB6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHandleB7
        '
        Me.lblHandleB7.BackColor = System.Drawing.Color.Silver
        Me.lblHandleB7.Location = New System.Drawing.Point(464, 548)
        Me.lblHandleB7.Name = "lblHandleB7"
        Me.lblHandleB7.Size = New System.Drawing.Size(8, 22)
        Me.lblHandleB7.TabIndex = 167
        Me.lblHandleB7.Text = ""
        Me.lblHandleB7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilterB7
        '
        Me.cboFilterB7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilterB7.ForeColor = System.Drawing.Color.White
        Me.cboFilterB7.FormattingEnabled = True
        Me.cboFilterB7.Location = New System.Drawing.Point(474, 546)
        Me.cboFilterB7.Name = "cboFilterB7"
        Me.cboFilterB7.Size = New System.Drawing.Size(108, 26)
        Me.cboFilterB7.TabIndex = 168
        '
        'txtExposureB7
        '
        Me.txtExposureB7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposureB7.ForeColor = System.Drawing.Color.White
        Me.txtExposureB7.Location = New System.Drawing.Point(584, 546)
        Me.txtExposureB7.Name = "txtExposureB7"
        Me.txtExposureB7.Size = New System.Drawing.Size(42, 25)
        Me.txtExposureB7.TabIndex = 169
        Me.txtExposureB7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSecB7
        '
        Me.lblSecB7.Location = New System.Drawing.Point(628, 546)
        Me.lblSecB7.Name = "lblSecB7"
        Me.lblSecB7.Size = New System.Drawing.Size(34, 25)
        Me.lblSecB7.TabIndex = 170
        Me.lblSecB7.Text = "秒 x"
        Me.lblSecB7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCountB7
        '
        Me.txtCountB7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCountB7.ForeColor = System.Drawing.Color.White
        Me.txtCountB7.Location = New System.Drawing.Point(662, 546)
        Me.txtCountB7.Name = "txtCountB7"
        Me.txtCountB7.Size = New System.Drawing.Size(42, 25)
        Me.txtCountB7.TabIndex = 171
        Me.txtCountB7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSecB7
        '
        Me.lblEnSecB7.Location = New System.Drawing.Point(706, 546)
        Me.lblEnSecB7.Name = "lblEnSecB7"
        Me.lblEnSecB7.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSecB7.TabIndex = 172
        Me.lblEnSecB7.Text = ""
        Me.lblEnSecB7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinningB7
        '
        Me.togBinningB7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinningB7.Location = New System.Drawing.Point(736, 547)
        Me.togBinningB7.Name = "togBinningB7"
        Me.togBinningB7.Size = New System.Drawing.Size(34, 23)
        Me.togBinningB7.TabIndex = 173
        Me.togBinningB7.TextChecked = "2x2"
        Me.togBinningB7.TextUnchecked = "1x1"
        '
        'lblSubTotalExposureB7
        '
        Me.lblSubTotalExposureB7.Location = New System.Drawing.Point(772, 546)
        Me.lblSubTotalExposureB7.Name = "lblSubTotalExposureB7"
        Me.lblSubTotalExposureB7.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposureB7.TabIndex = 174
        Me.lblSubTotalExposureB7.Text = ""
        Me.lblSubTotalExposureB7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHandleB8
        '
        Me.lblHandleB8.BackColor = System.Drawing.Color.Silver
        Me.lblHandleB8.Location = New System.Drawing.Point(464, 576)
        Me.lblHandleB8.Name = "lblHandleB8"
        Me.lblHandleB8.Size = New System.Drawing.Size(8, 22)
        Me.lblHandleB8.TabIndex = 175
        Me.lblHandleB8.Text = ""
        Me.lblHandleB8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFilterB8
        '
        Me.cboFilterB8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboFilterB8.ForeColor = System.Drawing.Color.White
        Me.cboFilterB8.FormattingEnabled = True
        Me.cboFilterB8.Location = New System.Drawing.Point(474, 574)
        Me.cboFilterB8.Name = "cboFilterB8"
        Me.cboFilterB8.Size = New System.Drawing.Size(108, 26)
        Me.cboFilterB8.TabIndex = 176
        '
        'txtExposureB8
        '
        Me.txtExposureB8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposureB8.ForeColor = System.Drawing.Color.White
        Me.txtExposureB8.Location = New System.Drawing.Point(584, 574)
        Me.txtExposureB8.Name = "txtExposureB8"
        Me.txtExposureB8.Size = New System.Drawing.Size(42, 25)
        Me.txtExposureB8.TabIndex = 177
        Me.txtExposureB8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSecB8
        '
        Me.lblSecB8.Location = New System.Drawing.Point(628, 574)
        Me.lblSecB8.Name = "lblSecB8"
        Me.lblSecB8.Size = New System.Drawing.Size(34, 25)
        Me.lblSecB8.TabIndex = 178
        Me.lblSecB8.Text = "秒 x"
        Me.lblSecB8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCountB8
        '
        Me.txtCountB8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCountB8.ForeColor = System.Drawing.Color.White
        Me.txtCountB8.Location = New System.Drawing.Point(662, 574)
        Me.txtCountB8.Name = "txtCountB8"
        Me.txtCountB8.Size = New System.Drawing.Size(42, 25)
        Me.txtCountB8.TabIndex = 179
        Me.txtCountB8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnSecB8
        '
        Me.lblEnSecB8.Location = New System.Drawing.Point(706, 574)
        Me.lblEnSecB8.Name = "lblEnSecB8"
        Me.lblEnSecB8.Size = New System.Drawing.Size(30, 25)
        Me.lblEnSecB8.TabIndex = 180
        Me.lblEnSecB8.Text = ""
        Me.lblEnSecB8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'togBinningB8
        '
        Me.togBinningB8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.togBinningB8.Location = New System.Drawing.Point(736, 575)
        Me.togBinningB8.Name = "togBinningB8"
        Me.togBinningB8.Size = New System.Drawing.Size(34, 23)
        Me.togBinningB8.TabIndex = 181
        Me.togBinningB8.TextChecked = "2x2"
        Me.togBinningB8.TextUnchecked = "1x1"
        '
        'lblSubTotalExposureB8
        '
        Me.lblSubTotalExposureB8.Location = New System.Drawing.Point(772, 574)
        Me.lblSubTotalExposureB8.Name = "lblSubTotalExposureB8"
        Me.lblSubTotalExposureB8.Size = New System.Drawing.Size(80, 25)
        Me.lblSubTotalExposureB8.TabIndex = 182
        Me.lblSubTotalExposureB8.Text = ""
        Me.lblSubTotalExposureB8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCountEnDummyB
        '
        Me.txtCountEnDummyB.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCountEnDummyB.ForeColor = System.Drawing.Color.White
        Me.txtCountEnDummyB.Location = New System.Drawing.Point(584, 378)
        Me.txtCountEnDummyB.Name = "txtCountEnDummyB"
        Me.txtCountEnDummyB.Size = New System.Drawing.Size(42, 25)
        Me.txtCountEnDummyB.TabIndex = 183
        Me.txtCountEnDummyB.TabStop = False
        Me.txtCountEnDummyB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCountEnDummyB.Visible = False
        '
        'txtExposureEnDummyB
        '
        Me.txtExposureEnDummyB.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtExposureEnDummyB.ForeColor = System.Drawing.Color.White
        Me.txtExposureEnDummyB.Location = New System.Drawing.Point(662, 378)
        Me.txtExposureEnDummyB.Name = "txtExposureEnDummyB"
        Me.txtExposureEnDummyB.Size = New System.Drawing.Size(42, 25)
        Me.txtExposureEnDummyB.TabIndex = 184
        Me.txtExposureEnDummyB.TabStop = False
        Me.txtExposureEnDummyB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExposureEnDummyB.Visible = False
        '
        'lblTotalExposureB
        '
        Me.lblTotalExposureB.Location = New System.Drawing.Point(552, 604)
        Me.lblTotalExposureB.Name = "lblTotalExposureB"
        Me.lblTotalExposureB.Size = New System.Drawing.Size(300, 22)
        Me.lblTotalExposureB.TabIndex = 185
        Me.lblTotalExposureB.Text = ""
        Me.lblTotalExposureB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalExposureAB
        '
        Me.lblTotalExposureAB.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTotalExposureAB.Location = New System.Drawing.Point(552, 628)
        Me.lblTotalExposureAB.Name = "lblTotalExposureAB"
        Me.lblTotalExposureAB.Size = New System.Drawing.Size(300, 22)
        Me.lblTotalExposureAB.TabIndex = 186
        Me.lblTotalExposureAB.Text = ""
        Me.lblTotalExposureAB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnBack.Enabled = False
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(4, 23)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(36, 40)
        Me.btnBack.TabIndex = 0
        Me.btnBack.Text = "↩"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btnPrevious
        '
        Me.btnPrevious.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrevious.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPrevious.ForeColor = System.Drawing.Color.White
        Me.btnPrevious.Location = New System.Drawing.Point(44, 23)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(36, 40)
        Me.btnPrevious.TabIndex = 1
        Me.btnPrevious.Text = "◀"
        Me.btnPrevious.UseVisualStyleBackColor = False
        '
        'flowPrevNextThumbs
        '
        Me.flowPrevNextThumbs.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.flowPrevNextThumbs.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.flowPrevNextThumbs.Location = New System.Drawing.Point(84, 5)
        Me.flowPrevNextThumbs.Name = "flowPrevNextThumbs"
        Me.flowPrevNextThumbs.Size = New System.Drawing.Size(734, 76)
        Me.flowPrevNextThumbs.TabIndex = 2
        Me.flowPrevNextThumbs.WrapContents = False
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.White
        Me.btnNext.Location = New System.Drawing.Point(822, 23)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(36, 40)
        Me.btnNext.TabIndex = 3
        Me.btnNext.Text = "▶"
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnLast
        '
        Me.btnLast.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnLast.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnLast.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLast.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLast.ForeColor = System.Drawing.Color.White
        Me.btnLast.Location = New System.Drawing.Point(862, 23)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(36, 40)
        Me.btnLast.TabIndex = 4
        Me.btnLast.Text = "▶❙"
        Me.btnLast.UseVisualStyleBackColor = False
        '
        'btnNewPage
        '
        Me.btnNewPage.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnNewPage.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnNewPage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewPage.ForeColor = System.Drawing.Color.White
        Me.btnNewPage.Location = New System.Drawing.Point(902, 23)
        Me.btnNewPage.Name = "btnNewPage"
        Me.btnNewPage.Size = New System.Drawing.Size(110, 40)
        Me.btnNewPage.TabIndex = 5
        Me.btnNewPage.Text = "✙  新規ページ"
        Me.btnNewPage.UseVisualStyleBackColor = False
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSearch.Enabled = False
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSearch.ForeColor = System.Drawing.Color.White
        Me.btnSearch.Location = New System.Drawing.Point(1016, 23)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(40, 40)
        Me.btnSearch.TabIndex = 6
        Me.btnSearch.Text = "🔍"
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'lblIDInfo
        '
        Me.lblIDInfo.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblIDInfo.Location = New System.Drawing.Point(1060, 4)
        Me.lblIDInfo.Name = "lblIDInfo"
        Me.lblIDInfo.Size = New System.Drawing.Size(200, 18)
        Me.lblIDInfo.TabIndex = 7
        Me.lblIDInfo.Text = ""
        Me.lblIDInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLicenseStatus
        '
        Me.lblLicenseStatus.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblLicenseStatus.ForeColor = System.Drawing.Color.Gray
        Me.lblLicenseStatus.Location = New System.Drawing.Point(1060, 24)
        Me.lblLicenseStatus.Name = "lblLicenseStatus"
        Me.lblLicenseStatus.Size = New System.Drawing.Size(200, 18)
        Me.lblLicenseStatus.TabIndex = 8
        Me.lblLicenseStatus.Text = ""
        Me.lblLicenseStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblVersion.Location = New System.Drawing.Point(1060, 44)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(200, 18)
        Me.lblVersion.TabIndex = 9
        Me.lblVersion.Text = ""
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkLanguage
        '
        Me.lnkLanguage.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkLanguage.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lnkLanguage.LinkColor = System.Drawing.Color.LightSkyBlue
        Me.lnkLanguage.Location = New System.Drawing.Point(1060, 64)
        Me.lnkLanguage.Name = "lnkLanguage"
        Me.lnkLanguage.Size = New System.Drawing.Size(200, 18)
        Me.lnkLanguage.TabIndex = 10
        Me.lnkLanguage.Text = "English"
        Me.lnkLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(1264, 861)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "AstroNote2"
        Me.panVariationD.ResumeLayout(False)
        Me.panVariationD.PerformLayout()
        Me.panVariationC.ResumeLayout(False)
        Me.panVariationC.PerformLayout()
        Me.panVariationB.ResumeLayout(False)
        Me.panVariationB.PerformLayout()
        Me.panVariationA.ResumeLayout(False)
        Me.panVariationA.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStripMainImage.ResumeLayout(False)
        CType(Me.picVariationD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVariationC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVariationB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVariationA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents cboLocation As ComboBox
    Friend WithEvents lblLocation As Label
    Friend WithEvents lblCaptureDate As Label
    Friend WithEvents picMain As PictureBox
    Friend WithEvents lblMemo As Label
    Friend WithEvents txtTarget As TextBox
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblVariationA As Label
    Friend WithEvents picVariationA As PictureBox
    Friend WithEvents lblVariation As Label
    Friend WithEvents lblTotalExposure As Label
    Friend WithEvents lblFlameHeadline As Label
    Friend WithEvents txtCount8 As TextBox
    Friend WithEvents lblSec8 As Label
    Friend WithEvents cboFilter8 As ComboBox
    Friend WithEvents txtCount7 As TextBox
    Friend WithEvents lblSec7 As Label
    Friend WithEvents cboFilter7 As ComboBox
    Friend WithEvents txtCount6 As TextBox
    Friend WithEvents lblSec6 As Label
    Friend WithEvents cboFilter6 As ComboBox
    Friend WithEvents txtCount5 As TextBox
    Friend WithEvents lblSec5 As Label
    Friend WithEvents cboFilter5 As ComboBox
    Friend WithEvents txtCount4 As TextBox
    Friend WithEvents lblSec4 As Label
    Friend WithEvents cboFilter4 As ComboBox
    Friend WithEvents txtCount3 As TextBox
    Friend WithEvents lblSec3 As Label
    Friend WithEvents cboFilter3 As ComboBox
    Friend WithEvents txtCount2 As TextBox
    Friend WithEvents lblSec2 As Label
    Friend WithEvents cboFilter2 As ComboBox
    Friend WithEvents txtCount1 As TextBox
    Friend WithEvents lblSec1 As Label
    Friend WithEvents cboFilter1 As ComboBox
    Friend WithEvents lblFrameData As Label
    Friend WithEvents lblTempUnit As Label
    Friend WithEvents txtCoolingTemp As TextBox
    Friend WithEvents lblCoolingTemp As Label
    Friend WithEvents lblStartTime As Label
    Friend WithEvents cboMount As ComboBox
    Friend WithEvents lblMount As Label
    Friend WithEvents cboGuide As ComboBox
    Friend WithEvents lblGuiding As Label
    Friend WithEvents txtProcess As TextBox
    Friend WithEvents lblProcessing As Label
    Friend WithEvents cboCamera As ComboBox
    Friend WithEvents lblCamera As Label
    Friend WithEvents cboTelescope As ComboBox
    Friend WithEvents lblTelescope As Label
    Friend WithEvents lblObjectType As Label
    Friend WithEvents cboKind As ComboBox
    Friend WithEvents txtTag As TextBox
    Friend WithEvents lblTags As Label
    Friend WithEvents lblConstellation As Label
    Friend WithEvents cboConstellation As ComboBox
    Friend WithEvents panVariationD As Panel
    Friend WithEvents picVariationD As PictureBox
    Friend WithEvents lblVariationD As Label
    Friend WithEvents panVariationC As Panel
    Friend WithEvents picVariationC As PictureBox
    Friend WithEvents lblVariationC As Label
End Class
