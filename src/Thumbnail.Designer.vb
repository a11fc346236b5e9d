<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Thumbnail
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim lblResultUnit As System.Windows.Forms.Label
        Dim lblMaxResult As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Thumbnail))
        Me.FlowPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.searchBox = New System.Windows.Forms.ComboBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.lblSearchFields = New System.Windows.Forms.Label()
        Me.chkSearchField1 = New System.Windows.Forms.CheckBox()
        Me.chkSearchField2 = New System.Windows.Forms.CheckBox()
        Me.chkSearchField3 = New System.Windows.Forms.CheckBox()
        Me.chkSearchField4 = New System.Windows.Forms.CheckBox()
        Me.chkSearchField5 = New System.Windows.Forms.CheckBox()
        Me.chkSearchField6 = New System.Windows.Forms.CheckBox()
        Me.chkSearchField7 = New System.Windows.Forms.CheckBox()
        Me.chkSearchField8 = New System.Windows.Forms.CheckBox()
        Me.chkSearchField9 = New System.Windows.Forms.CheckBox()
        Me.chkSearchField10 = New System.Windows.Forms.CheckBox()
        Me.chkSearchField11 = New System.Windows.Forms.CheckBox()
        Me.txtMaxResult = New System.Windows.Forms.TextBox()
        Me.lblMatchCount = New System.Windows.Forms.TextBox()
        Me.radAND = New System.Windows.Forms.RadioButton()
        Me.radOR = New System.Windows.Forms.RadioButton()
        Me.lblStar5 = New System.Windows.Forms.Label()
        Me.lblStar4 = New System.Windows.Forms.Label()
        Me.lblStar2 = New System.Windows.Forms.Label()
        Me.lblStar3 = New System.Windows.Forms.Label()
        Me.lblStar1 = New System.Windows.Forms.Label()
        Me.lblStar0 = New System.Windows.Forms.Label()
        Me.lblOrHigher = New System.Windows.Forms.Label()
        Me.radSQL = New System.Windows.Forms.RadioButton()
        Me.radLogical = New System.Windows.Forms.RadioButton()
        lblResultUnit = New System.Windows.Forms.Label()
        lblMaxResult = New System.Windows.Forms.Label()
        Me.PanelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblResultUnit
        '
        lblResultUnit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lblResultUnit.AutoSize = True
        lblResultUnit.ForeColor = System.Drawing.SystemColors.ButtonFace
        lblResultUnit.Location = New System.Drawing.Point(452, 690)
        lblResultUnit.Name = "lblResultUnit"
        lblResultUnit.Size = New System.Drawing.Size(20, 18)
        lblResultUnit.TabIndex = 21
        lblResultUnit.Text = "件"
        '
        'lblMaxResult
        '
        lblMaxResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lblMaxResult.ForeColor = System.Drawing.SystemColors.ButtonFace
        lblMaxResult.Location = New System.Drawing.Point(262, 691)
        lblMaxResult.Name = "lblMaxResult"
        lblMaxResult.Size = New System.Drawing.Size(145, 18)
        lblMaxResult.TabIndex = 19
        lblMaxResult.Text = "検索結果の上限件数"
        lblMaxResult.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FlowPanel
        '
        Me.FlowPanel.AutoScroll = True
        Me.FlowPanel.BackColor = System.Drawing.Color.Black
        Me.FlowPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowPanel.Location = New System.Drawing.Point(0, 0)
        Me.FlowPanel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.FlowPanel.Name = "FlowPanel"
        Me.FlowPanel.Size = New System.Drawing.Size(884, 609)
        Me.FlowPanel.TabIndex = 0
        '
        'searchBox
        '
        Me.searchBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.searchBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.searchBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.searchBox.ForeColor = System.Drawing.Color.White
        Me.searchBox.Location = New System.Drawing.Point(8, 621)
        Me.searchBox.MaxDropDownItems = 20
        Me.searchBox.Name = "searchBox"
        Me.searchBox.Size = New System.Drawing.Size(547, 26)
        Me.searchBox.TabIndex = 1
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.Font = New System.Drawing.Font("メイリオ", 8.0!)
        Me.btnSearch.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSearch.Location = New System.Drawing.Point(558, 622)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(65, 24)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "検索"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.btnClose.Location = New System.Drawing.Point(789, 682)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(77, 26)
        Me.btnClose.TabIndex = 19
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'PanelMain
        '
        Me.PanelMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelMain.Controls.Add(Me.FlowPanel)
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(884, 609)
        Me.PanelMain.TabIndex = 6
        '
        'lblSearchFields
        '
        Me.lblSearchFields.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSearchFields.AutoSize = True
        Me.lblSearchFields.Font = New System.Drawing.Font("メイリオ", 7.0!)
        Me.lblSearchFields.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblSearchFields.Location = New System.Drawing.Point(8, 654)
        Me.lblSearchFields.Name = "lblSearchFields"
        Me.lblSearchFields.Size = New System.Drawing.Size(67, 15)
        Me.lblSearchFields.TabIndex = 7
        Me.lblSearchFields.Text = "検索対象項目"
        '
        'chkSearchField1
        '
        Me.chkSearchField1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSearchField1.AutoSize = True
        Me.chkSearchField1.Checked = True
        Me.chkSearchField1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSearchField1.Font = New System.Drawing.Font("メイリオ", 7.0!)
        Me.chkSearchField1.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.chkSearchField1.Location = New System.Drawing.Point(99, 655)
        Me.chkSearchField1.Name = "chkSearchField1"
        Me.chkSearchField1.Size = New System.Drawing.Size(66, 19)
        Me.chkSearchField1.TabIndex = 7
        Me.chkSearchField1.Tag = "Title"
        Me.chkSearchField1.Text = "タイトル"
        Me.chkSearchField1.UseVisualStyleBackColor = True
        '
        'chkSearchField2
        '
        Me.chkSearchField2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSearchField2.AutoSize = True
        Me.chkSearchField2.Checked = True
        Me.chkSearchField2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSearchField2.Font = New System.Drawing.Font("メイリオ", 7.0!)
        Me.chkSearchField2.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.chkSearchField2.Location = New System.Drawing.Point(173, 655)
        Me.chkSearchField2.Name = "chkSearchField2"
        Me.chkSearchField2.Size = New System.Drawing.Size(46, 19)
        Me.chkSearchField2.TabIndex = 8
        Me.chkSearchField2.Tag = "Constellation"
        Me.chkSearchField2.Text = "星座"
        Me.chkSearchField2.UseVisualStyleBackColor = True
        '
        'chkSearchField3
        '
        Me.chkSearchField3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSearchField3.AutoSize = True
        Me.chkSearchField3.Checked = True
        Me.chkSearchField3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSearchField3.Font = New System.Drawing.Font("メイリオ", 7.0!)
        Me.chkSearchField3.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.chkSearchField3.Location = New System.Drawing.Point(237, 654)
        Me.chkSearchField3.Name = "chkSearchField3"
        Me.chkSearchField3.Size = New System.Drawing.Size(46, 19)
        Me.chkSearchField3.TabIndex = 9
        Me.chkSearchField3.Tag = "ObjectType"
        Me.chkSearchField3.Text = "種別"
        Me.chkSearchField3.UseVisualStyleBackColor = True
        '
        'chkSearchField4
        '
        Me.chkSearchField4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSearchField4.AutoSize = True
        Me.chkSearchField4.Font = New System.Drawing.Font("メイリオ", 7.0!)
        Me.chkSearchField4.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.chkSearchField4.Location = New System.Drawing.Point(303, 654)
        Me.chkSearchField4.Name = "chkSearchField4"
        Me.chkSearchField4.Size = New System.Drawing.Size(56, 19)
        Me.chkSearchField4.TabIndex = 10
        Me.chkSearchField4.Tag = "Location"
        Me.chkSearchField4.Text = "撮影地"
        Me.chkSearchField4.UseVisualStyleBackColor = True
        '
        'chkSearchField5
        '
        Me.chkSearchField5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSearchField5.AutoSize = True
        Me.chkSearchField5.Checked = True
        Me.chkSearchField5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSearchField5.Font = New System.Drawing.Font("メイリオ", 7.0!)
        Me.chkSearchField5.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.chkSearchField5.Location = New System.Drawing.Point(369, 654)
        Me.chkSearchField5.Name = "chkSearchField5"
        Me.chkSearchField5.Size = New System.Drawing.Size(46, 19)
        Me.chkSearchField5.TabIndex = 11
        Me.chkSearchField5.Tag = "Memo"
        Me.chkSearchField5.Text = "メモ"
        Me.chkSearchField5.UseVisualStyleBackColor = True
        '
        'chkSearchField6
        '
        Me.chkSearchField6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSearchField6.AutoSize = True
        Me.chkSearchField6.Font = New System.Drawing.Font("メイリオ", 7.0!)
        Me.chkSearchField6.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.chkSearchField6.Location = New System.Drawing.Point(426, 654)
        Me.chkSearchField6.Name = "chkSearchField6"
        Me.chkSearchField6.Size = New System.Drawing.Size(56, 19)
        Me.chkSearchField6.TabIndex = 12
        Me.chkSearchField6.Tag = "Telescope,TelescopeB"
        Me.chkSearchField6.Text = "光学系"
        Me.chkSearchField6.UseVisualStyleBackColor = True
        '
        'chkSearchField7
        '
        Me.chkSearchField7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSearchField7.AutoSize = True
        Me.chkSearchField7.Font = New System.Drawing.Font("メイリオ", 7.0!)
        Me.chkSearchField7.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.chkSearchField7.Location = New System.Drawing.Point(499, 654)
        Me.chkSearchField7.Name = "chkSearchField7"
        Me.chkSearchField7.Size = New System.Drawing.Size(56, 19)
        Me.chkSearchField7.TabIndex = 13
        Me.chkSearchField7.Tag = "Camera,CameraB"
        Me.chkSearchField7.Text = "カメラ"
        Me.chkSearchField7.UseVisualStyleBackColor = True
        '
        'chkSearchField8
        '
        Me.chkSearchField8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSearchField8.AutoSize = True
        Me.chkSearchField8.Font = New System.Drawing.Font("メイリオ", 7.0!)
        Me.chkSearchField8.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.chkSearchField8.Location = New System.Drawing.Point(571, 654)
        Me.chkSearchField8.Name = "chkSearchField8"
        Me.chkSearchField8.Size = New System.Drawing.Size(56, 19)
        Me.chkSearchField8.TabIndex = 14
        Me.chkSearchField8.Tag = "Processing"
        Me.chkSearchField8.Text = "処理他"
        Me.chkSearchField8.UseVisualStyleBackColor = True
        '
        'chkSearchField9
        '
        Me.chkSearchField9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSearchField9.AutoSize = True
        Me.chkSearchField9.Font = New System.Drawing.Font("メイリオ", 7.0!)
        Me.chkSearchField9.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.chkSearchField9.Location = New System.Drawing.Point(655, 655)
        Me.chkSearchField9.Name = "chkSearchField9"
        Me.chkSearchField9.Size = New System.Drawing.Size(56, 19)
        Me.chkSearchField9.TabIndex = 15
        Me.chkSearchField9.Tag = "Guiding,GuidingB"
        Me.chkSearchField9.Text = "ガイド"
        Me.chkSearchField9.UseVisualStyleBackColor = True
        '
        'chkSearchField10
        '
        Me.chkSearchField10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSearchField10.AutoSize = True
        Me.chkSearchField10.Font = New System.Drawing.Font("メイリオ", 7.0!)
        Me.chkSearchField10.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.chkSearchField10.Location = New System.Drawing.Point(728, 655)
        Me.chkSearchField10.Name = "chkSearchField10"
        Me.chkSearchField10.Size = New System.Drawing.Size(66, 19)
        Me.chkSearchField10.TabIndex = 16
        Me.chkSearchField10.Tag = "Mount,MountB"
        Me.chkSearchField10.Text = "マウント"
        Me.chkSearchField10.UseVisualStyleBackColor = True
        '
        'chkSearchField11
        '
        Me.chkSearchField11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSearchField11.AutoSize = True
        Me.chkSearchField11.Checked = True
        Me.chkSearchField11.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSearchField11.Font = New System.Drawing.Font("メイリオ", 7.0!)
        Me.chkSearchField11.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.chkSearchField11.Location = New System.Drawing.Point(804, 655)
        Me.chkSearchField11.Name = "chkSearchField11"
        Me.chkSearchField11.Size = New System.Drawing.Size(46, 19)
        Me.chkSearchField11.TabIndex = 17
        Me.chkSearchField11.Tag = "Tags"
        Me.chkSearchField11.Text = "タグ"
        Me.chkSearchField11.UseVisualStyleBackColor = True
        '
        'txtMaxResult
        '
        Me.txtMaxResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMaxResult.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtMaxResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaxResult.ForeColor = System.Drawing.Color.White
        Me.txtMaxResult.Location = New System.Drawing.Point(406, 687)
        Me.txtMaxResult.Name = "txtMaxResult"
        Me.txtMaxResult.Size = New System.Drawing.Size(44, 25)
        Me.txtMaxResult.TabIndex = 18
        Me.txtMaxResult.Text = "50"
        Me.txtMaxResult.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMatchCount
        '
        Me.lblMatchCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMatchCount.BackColor = System.Drawing.Color.DimGray
        Me.lblMatchCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMatchCount.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblMatchCount.Location = New System.Drawing.Point(447, 687)
        Me.lblMatchCount.Name = "lblMatchCount"
        Me.lblMatchCount.ReadOnly = True
        Me.lblMatchCount.Size = New System.Drawing.Size(142, 25)
        Me.lblMatchCount.TabIndex = 22
        Me.lblMatchCount.Text = "0件ヒットしました"
        Me.lblMatchCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'radAND
        '
        Me.radAND.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.radAND.AutoSize = True
        Me.radAND.Checked = True
        Me.radAND.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.radAND.Location = New System.Drawing.Point(633, 622)
        Me.radAND.Name = "radAND"
        Me.radAND.Size = New System.Drawing.Size(52, 22)
        Me.radAND.TabIndex = 3
        Me.radAND.TabStop = True
        Me.radAND.Text = "AND"
        Me.radAND.UseVisualStyleBackColor = True
        '
        'radOR
        '
        Me.radOR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.radOR.AutoSize = True
        Me.radOR.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.radOR.Location = New System.Drawing.Point(683, 622)
        Me.radOR.Name = "radOR"
        Me.radOR.Size = New System.Drawing.Size(43, 22)
        Me.radOR.TabIndex = 4
        Me.radOR.Text = "OR"
        Me.radOR.UseVisualStyleBackColor = True
        '
        'lblStar5
        '
        Me.lblStar5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStar5.AutoSize = True
        Me.lblStar5.BackColor = System.Drawing.Color.DimGray
        Me.lblStar5.Font = New System.Drawing.Font("メイリオ", 12.0!)
        Me.lblStar5.ForeColor = System.Drawing.Color.Silver
        Me.lblStar5.Location = New System.Drawing.Point(120, 682)
        Me.lblStar5.Name = "lblStar5"
        Me.lblStar5.Size = New System.Drawing.Size(26, 24)
        Me.lblStar5.TabIndex = 103
        Me.lblStar5.Text = "★"
        '
        'lblStar4
        '
        Me.lblStar4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStar4.AutoSize = True
        Me.lblStar4.BackColor = System.Drawing.Color.DimGray
        Me.lblStar4.Font = New System.Drawing.Font("メイリオ", 12.0!)
        Me.lblStar4.ForeColor = System.Drawing.Color.Silver
        Me.lblStar4.Location = New System.Drawing.Point(98, 682)
        Me.lblStar4.Name = "lblStar4"
        Me.lblStar4.Size = New System.Drawing.Size(26, 24)
        Me.lblStar4.TabIndex = 102
        Me.lblStar4.Text = "★"
        '
        'lblStar2
        '
        Me.lblStar2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStar2.AutoSize = True
        Me.lblStar2.BackColor = System.Drawing.Color.DimGray
        Me.lblStar2.Font = New System.Drawing.Font("メイリオ", 12.0!)
        Me.lblStar2.ForeColor = System.Drawing.Color.Silver
        Me.lblStar2.Location = New System.Drawing.Point(54, 682)
        Me.lblStar2.Name = "lblStar2"
        Me.lblStar2.Size = New System.Drawing.Size(26, 24)
        Me.lblStar2.TabIndex = 101
        Me.lblStar2.Text = "★"
        '
        'lblStar3
        '
        Me.lblStar3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStar3.AutoSize = True
        Me.lblStar3.BackColor = System.Drawing.Color.DimGray
        Me.lblStar3.Font = New System.Drawing.Font("メイリオ", 12.0!)
        Me.lblStar3.ForeColor = System.Drawing.Color.Silver
        Me.lblStar3.Location = New System.Drawing.Point(76, 682)
        Me.lblStar3.Name = "lblStar3"
        Me.lblStar3.Size = New System.Drawing.Size(26, 24)
        Me.lblStar3.TabIndex = 100
        Me.lblStar3.Text = "★"
        '
        'lblStar1
        '
        Me.lblStar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStar1.AutoSize = True
        Me.lblStar1.BackColor = System.Drawing.Color.DimGray
        Me.lblStar1.Font = New System.Drawing.Font("メイリオ", 12.0!)
        Me.lblStar1.ForeColor = System.Drawing.Color.Silver
        Me.lblStar1.Location = New System.Drawing.Point(32, 682)
        Me.lblStar1.Name = "lblStar1"
        Me.lblStar1.Size = New System.Drawing.Size(26, 24)
        Me.lblStar1.TabIndex = 99
        Me.lblStar1.Text = "★"
        '
        'lblStar0
        '
        Me.lblStar0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStar0.AutoSize = True
        Me.lblStar0.BackColor = System.Drawing.Color.DimGray
        Me.lblStar0.Font = New System.Drawing.Font("メイリオ", 12.0!)
        Me.lblStar0.ForeColor = System.Drawing.Color.Silver
        Me.lblStar0.Location = New System.Drawing.Point(10, 682)
        Me.lblStar0.Name = "lblStar0"
        Me.lblStar0.Size = New System.Drawing.Size(17, 24)
        Me.lblStar0.TabIndex = 18
        Me.lblStar0.Text = "-"
        '
        'lblOrHigher
        '
        Me.lblOrHigher.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblOrHigher.AutoSize = True
        Me.lblOrHigher.BackColor = System.Drawing.Color.DimGray
        Me.lblOrHigher.Font = New System.Drawing.Font("メイリオ", 7.0!)
        Me.lblOrHigher.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblOrHigher.Location = New System.Drawing.Point(143, 687)
        Me.lblOrHigher.Name = "lblOrHigher"
        Me.lblOrHigher.Size = New System.Drawing.Size(27, 15)
        Me.lblOrHigher.TabIndex = 104
        Me.lblOrHigher.Text = "以上"
        Me.lblOrHigher.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'radSQL
        '
        Me.radSQL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.radSQL.AutoSize = True
        Me.radSQL.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.radSQL.Location = New System.Drawing.Point(804, 622)
        Me.radSQL.Name = "radSQL"
        Me.radSQL.Size = New System.Drawing.Size(50, 22)
        Me.radSQL.TabIndex = 6
        Me.radSQL.Text = "SQL"
        Me.radSQL.UseVisualStyleBackColor = True
        '
        'radLogical
        '
        Me.radLogical.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.radLogical.AutoSize = True
        Me.radLogical.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.radLogical.Location = New System.Drawing.Point(736, 622)
        Me.radLogical.Name = "radLogical"
        Me.radLogical.Size = New System.Drawing.Size(62, 22)
        Me.radLogical.TabIndex = 5
        Me.radLogical.Text = "論理式"
        Me.radLogical.UseVisualStyleBackColor = True
        '
        'Thumbnail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(882, 717)
        Me.Controls.Add(Me.radLogical)
        Me.Controls.Add(Me.radSQL)
        Me.Controls.Add(Me.lblOrHigher)
        Me.Controls.Add(Me.lblStar5)
        Me.Controls.Add(Me.lblStar4)
        Me.Controls.Add(Me.lblStar2)
        Me.Controls.Add(Me.lblStar3)
        Me.Controls.Add(Me.lblStar1)
        Me.Controls.Add(Me.lblStar0)
        Me.Controls.Add(Me.radOR)
        Me.Controls.Add(Me.radAND)
        Me.Controls.Add(Me.lblMatchCount)
        Me.Controls.Add(lblResultUnit)
        Me.Controls.Add(Me.txtMaxResult)
        Me.Controls.Add(lblMaxResult)
        Me.Controls.Add(Me.chkSearchField11)
        Me.Controls.Add(Me.chkSearchField10)
        Me.Controls.Add(Me.chkSearchField9)
        Me.Controls.Add(Me.chkSearchField8)
        Me.Controls.Add(Me.chkSearchField7)
        Me.Controls.Add(Me.chkSearchField6)
        Me.Controls.Add(Me.chkSearchField5)
        Me.Controls.Add(Me.chkSearchField4)
        Me.Controls.Add(Me.chkSearchField3)
        Me.Controls.Add(Me.chkSearchField2)
        Me.Controls.Add(Me.chkSearchField1)
        Me.Controls.Add(Me.lblSearchFields)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.searchBox)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Thumbnail"
        Me.Text = "画像検索"
        Me.PanelMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FlowPanel As FlowLayoutPanel
    Friend WithEvents searchBox As ComboBox
    Friend WithEvents btnSearch As Button
    Friend WithEvents btnClose As Button
    Friend WithEvents PanelMain As Panel
    Friend WithEvents lblSearchFields As Label
    Friend WithEvents chkSearchField1 As CheckBox
    Friend WithEvents chkSearchField2 As CheckBox
    Friend WithEvents chkSearchField3 As CheckBox
    Friend WithEvents chkSearchField4 As CheckBox
    Friend WithEvents chkSearchField5 As CheckBox
    Friend WithEvents chkSearchField6 As CheckBox
    Friend WithEvents chkSearchField7 As CheckBox
    Friend WithEvents chkSearchField8 As CheckBox
    Friend WithEvents chkSearchField9 As CheckBox
    Friend WithEvents chkSearchField10 As CheckBox
    Friend WithEvents chkSearchField11 As CheckBox
    Friend WithEvents txtMaxResult As TextBox
    Friend WithEvents lblMatchCount As TextBox
    Friend WithEvents radAND As RadioButton
    Friend WithEvents radOR As RadioButton
    Friend WithEvents lblStar5 As Label
    Friend WithEvents lblStar4 As Label
    Friend WithEvents lblStar2 As Label
    Friend WithEvents lblStar3 As Label
    Friend WithEvents lblStar1 As Label
    Friend WithEvents lblStar0 As Label
    Friend WithEvents lblOrHigher As Label
    Friend WithEvents radSQL As RadioButton
    Friend WithEvents radLogical As RadioButton
End Class
