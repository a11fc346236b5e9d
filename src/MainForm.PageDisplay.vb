Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ' 表示中のページのお気に入り度（★の数）
    Private currentFavorite As Integer

    ''' <summary>
    ''' Startup runs in a fixed order: license check, then timers and handlers, then layout
    ''' positions, window restore, equipment lists and localization, then the database and the first
    ''' page, and only then the timers start and isLoaded is set.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ライセンス確認（試用期間の開始を記録してから有効性を確認）
        LicenceManagerClass.InitializeTrial()
        If Not LicenceManagerClass.IsValid() Then
            MessageBox.Show(TranslationHelper.IfEn("The license has expired. The application will now close.", "ライセンスの有効期限が切れたため、アプリケーションを終了します。"), "License Expired", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Close is followed by Return so none of the later setup runs once the license check
            ' fails.
            Me.Close()
            Return
        End If

        navigationStack = New Stack(Of Integer)()
        thumbToolTip = New ToolTip()
        ' Autosave checks every 3000 ms (3 s) and writes only when IsDirty is set.
        AutoSaveTimer = New Timer With {.Interval = 3000}
        ' 60 × 60 × 1000 = 3,600,000 ms, so the license is rechecked once an hour.
        TimerLicenseCheck = New Timer With {.Interval = 60 * 60 * 1000}
        AddHandler TimerLicenseCheck.Tick, AddressOf TimerLicenseCheck_Tick
        AddHandler Me.ResizeEnd, AddressOf MainForm_ResizeEnd
        AddHandler Me.Move, AddressOf MainForm_Move
        AddHandler Me.KeyDown, AddressOf MainForm_KeyDown
        For Each sysName In {"", "B"}
            For i As Integer = 1 To 8
                ' Each of the 16 toggles (togBinning1–8 and togBinningB1–8) must exist, because
                ' the first search result is taken without a check.
                AddHandler DirectCast(Controls.Find($"togBinning{sysName}{i}", True)(0), ToggleLabel).CheckedChanged, AddressOf TogBinning_CheckedChanged
            Next
        Next
        ' The Tag holds the star's index (0–5), which lblStar_Click passes to ShowFavoriteStars as
        ' the favorite level; index 0 is the "—" label for level 0.
        For i As Integer = 0 To 5
            Dim star = Controls.Find($"lblStar{i}", True)(0)
            star.Tag = i
            AddHandler star.Click, AddressOf lblStar_Click
        Next
        ' Handlers go on before any page is loaded; Field_TextChanged ignores changes while
        ' CurrentID is 0 or while a page is being filled.
        AddEditHandlers(Me)

        ' 日本語の列位置（デザイン時）と英語の列位置（ダミー）を覚えておく
        XPosOftxtExposureJa = txtExposure1.Left
        ' The hidden dummy boxes mark where each column sits in the English layout;
        ' ExposureAndFrameCountOrder switches between these saved positions and the design-time
        ' ones.
        XPosOftxtExposureEn = txtExposureEnDummy.Left
        XPosOflblSecJa = lblSec1.Left
        XPosOflblSecEn = lblSec1.Left
        XPosOftxtCountJa = txtCount1.Left
        XPosOftxtCountEn = txtCountEnDummy.Left
        XPosOftxtExposureBJa = txtExposureB1.Left
        XPosOftxtExposureBEn = txtExposureEnDummyB.Left
        XPosOflblSecBJa = lblSecB1.Left
        XPosOflblSecBEn = lblSecB1.Left
        XPosOftxtCountBJa = txtCountB1.Left
        XPosOftxtCountBEn = txtCountEnDummyB.Left

        ' ウィンドウの大きさと位置を復元
        If My.Settings.MainFormSize.Width > 0 AndAlso My.Settings.MainFormSize.Height > 0 Then Me.Size = My.Settings.MainFormSize
        ' A stored location switches StartPosition to Manual, so Windows does not move the form
        ' away from the restored position.
        If Not My.Settings.MainFormLocation.IsEmpty Then
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = My.Settings.MainFormLocation
        End If

        ' GetSetting reads the equipment lists from the per-user VB settings store, returning the
        ' given default when the key is absent.
        UpdateEquipmentComboBoxes(GetSetting("AstroNote2", "Config", "EquipmentsJson", ""))
        InitializeFrameDataDragDrop()
        InitializeRichTextBoxLinks()
        InitializeVariationContextMenus()
        ApplyLocalization()
        lblVersion.Text = "ver " & MySystem.VersionStr

        ' GetFullPath turns a relative setting into an absolute path, which the title bar and the
        ' image folder paths are built from.
        dbFileFullPath = Path.GetFullPath(My.Settings.DBFileFullPath)
        Me.Text = String.Format("AstroNote2   - {0}", dbFileFullPath)
        If Not File.Exists(dbFileFullPath) Then
            MessageBox.Show(TranslationManager.T("Msg,FileNotFOund"), "AstroNote2", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ClearDisplay()
            ClearDates()
        Else
            ' 画像とサムネイルの保存先
            Directory.CreateDirectory(Path.Combine(Path.GetDirectoryName(dbFileFullPath), "img", "Thumb"))
            ' 旧版のデータベースには無い列を追加
            Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(dbFileFullPath)
            ' The missing columns must be added before ReadRecord runs, because DisplayRecordByID
            ' reads MosaicX, MosaicY and CaptureDates from every row.
            Dim tbl As DAO.TableDef = db.TableDefs("ImageData")
            AddFieldIfNotExists(tbl, "MosaicX", DAO.DataTypeEnum.dbInteger)
            AddFieldIfNotExists(tbl, "MosaicY", DAO.DataTypeEnum.dbInteger)
            AddFieldIfNotExists(tbl, "CaptureDates", DAO.DataTypeEnum.dbText, 255)
            db.Close()

            ' ThumbForm is created only when the database file exists; the handlers that use it
            ' check it for Nothing first.
            ThumbForm = New Thumbnail With {.dbFileFullPath = dbFileFullPath}
            AddHandler ThumbForm.ClickThumbnail, AddressOf ThumbForm_ClickThumbnail
            AddHandler ThumbForm.DoubleClickThumbnail, AddressOf ThumbForm_DoubleClickThumbnail
            AddHandler ThumbForm.InitializationCompleted, AddressOf ThumbForm_InitializationCompleted

            LoadIDListOrdered()
            ' An empty table leaves CurrentID at 0, so the edit, star and image handlers all exit
            ' early.
            If IDOrderedList.Count = 0 Then
                ClearDisplay()
            Else
                ' 最新のページを表示
                SortDispOrderedList()
                ' Index 0 of the descending list is the newest page.
                DisplayRecordByID(DispOrderedList(0).ID)
            End If
            ThumbForm.LoadRecordDataEarly()
        End If

        AutoSaveTimer.Start()
        TimerLicenseCheck.Start()
        ' isLoaded is set last, only after every earlier step has finished.
        isLoaded = True
    End Sub

    ' 起動時の更新確認
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim checkVersion As New clsCheckVersion()
        ' When a newer version exists, the installer is downloaded and run only if the user
        ' confirms the dialog with OK.
        If checkVersion.IsExistLatestVersion() Then
            Using dlg As New dlgUpdateInfo()
                dlg.Init(checkVersion)
                If dlg.ShowDialog(Me) = DialogResult.OK Then checkVersion.DownloadAndRunMsiIfExists()
            End Using
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Pending edits are written before the form closes; autosave alone could leave up to three
        ' seconds of changes unsaved.
        If IsDirty Then SaveCurrentRecord()
    End Sub

    Private Sub AutoSaveTimer_Tick(sender As Object, e As EventArgs) Handles AutoSaveTimer.Tick
        If IsDirty Then SaveCurrentRecord()
    End Sub

    ' 入力欄の変更でページを変更ありにする（表示中の読み込みでは変更にしない）
    Private Sub AddEditHandlers(parent As Control)
        For Each ctrl As Control In parent.Controls
            ' Only these three control types get the handler; every other control is treated as a
            ' container and searched recursively, so fields nested inside panels or tabs are
            ' reached.
            If TypeOf ctrl Is TextBox OrElse TypeOf ctrl Is ComboBox OrElse TypeOf ctrl Is RichTextBox Then
                AddHandler ctrl.TextChanged, AddressOf Field_TextChanged
            Else
                AddEditHandlers(ctrl)
            End If
        Next
    End Sub

    Private Sub Field_TextChanged(sender As Object, e As EventArgs)
        ' IgnoreDateChange is raised while DisplayRecordByID fills the fields, so loading a page
        ' neither marks it dirty nor recalculates totals for each field.
        If IgnoreDateChange OrElse CurrentID = 0 Then Exit Sub
        IsDirty = True
        CalculateExposureTotals()
    End Sub

    ''' <summary>
    ''' 指定IDのページを表示する。変更中のページは先に保存する。
    ''' </summary>
    Private Sub DisplayRecordByID(id As Integer)
        ' Saving comes first because the fields below are overwritten with the new row, and
        ' unsaved edits would otherwise be lost.
        If IsDirty Then SaveCurrentRecord()

        Dim row As DataRow = ReadRecord(dbFileFullPath, id)
        ' When no row has this ID, nothing changes: not the fields, not the history, and not
        ' CurrentID.
        If row Is Nothing Then Exit Sub

        ' 戻る履歴
        If Not isNavigatingBack AndAlso CurrentID <> 0 AndAlso CurrentID <> id Then navigationStack.Push(CurrentID)
        btnBack.Enabled = navigationStack.Count > 0

        ' The Finally below resets the flag even if filling a field throws, so later edits are
        ' still tracked.
        IgnoreDateChange = True
        Try
            txtTarget.Text = SafeStr(row("Title"))
            cboLocation.Text = SafeStr(row("Location"))
            Dim kind = SafeStr(row("ObjectType"))
            ' The stored value is a language-neutral key that is shown translated; when no
            ' translation exists the raw value is shown. SaveCurrentRecord reverses this with
            ' TReverse.
            cboKind.Text = If(TranslationManager.T("MainForm.cboKind.Item." & kind), kind)
            Dim constellation = SafeStr(row("Constellation"))
            cboConstellation.Text = If(TranslationManager.T("MainForm.cboConstellation.Item." & constellation), constellation)
            txtTag.Text = SafeStr(row("Tags"))
            rtxMemo.Text = SafeStr(row("Memo"))
            txtProcess.Text = SafeStr(row("Processing"))
            cboTelescope.Text = SafeStr(row("Telescope"))
            cboCamera.Text = SafeStr(row("Camera"))
            cboGuide.Text = SafeStr(row("Guiding"))
            cboMount.Text = SafeStr(row("Mount"))
            txtCoolingTemp.Text = SafeStr(row("CoolingTemp"))
            cboTelescopeB.Text = SafeStr(row("TelescopeB"))
            cboCameraB.Text = SafeStr(row("CameraB"))
            cboGuideB.Text = SafeStr(row("GuidingB"))
            cboMountB.Text = SafeStr(row("MountB"))
            txtCoolingTempB.Text = SafeStr(row("CoolingTempB"))
            For Each sysName In {"A", "B"}
                ' System A columns have no suffix (Filter1, ExposureSec1) and system B columns use
                ' "B" (FilterB1).
                Dim col As String = If(sysName = "A", "", "B")
                For i As Integer = 1 To 8
                    SetFrameData(sysName, i, New FrameData With {
                        .Filter = SafeStr(row($"Filter{col}{i}")),
                        .Exposure = SafeStr(row($"ExposureSec{col}{i}")),
                        .Count = SafeStr(row($"FrameCount{col}{i}")),
                        .Binning = SafeInt(row($"Binning{col}{i}")) > 1
                    })
                Next
            Next
            txtMosaicX.Text = SafeStr(row("MosaicX"))
            txtMosaicY.Text = SafeStr(row("MosaicY"))
            CsvToDates(lstDates, SafeStr(row("CaptureDates")))
            txtTotalDays.Text = SafeStr(row("TotalNights"))

            ' 撮影日と開始時刻
            CurrentDate = SafeDate(row("CaptureDate")).Date
            Dim startTime = row("StartTime")
            mdtDate.TimeEnabled = Not IsDBNull(startTime)
            ' A null StartTime leaves only the date with the time part disabled; a start time of
            ' 21:30 gives the capture date plus 21:30.
            mdtDate.Value = If(IsDBNull(startTime), CurrentDate, CurrentDate + CDate(startTime).TimeOfDay)

            ' 画像
            Dim selectedIndex As Integer = SafeInt(row("SelectedImageIndex"))
            Dim imgFolder As String = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "img")
            Dim pictureBoxes() As PictureBox = {picVariationA, picVariationB, picVariationC, picVariationD}
            For i As Integer = 0 To 3
                ' Chr(65 + i) gives the letters A–D, so the four boxes show the thumbnails named
                ' in ImageA–ImageD from img\Thumb.
                SetImageUnlocked(pictureBoxes(i), Path.Combine(imgFolder, "Thumb", SafeStr(row($"Image{Chr(65 + i)}"))))
            Next
            ' The main picture shows the full-size image from img for the slot in
            ' SelectedImageIndex.
            SetImageUnlocked(picMain, Path.Combine(imgFolder, SafeStr(row($"Image{Chr(65 + selectedIndex)}"))))
            lblOriginalFilename.Text = SafeStr(row($"OriginalImage{Chr(65 + selectedIndex)}"))

            ShowFavoriteStars(SafeInt(row("Favorite")))
        Finally
            IgnoreDateChange = False
        End Try

        ' CurrentID and IsDirty are set only after the fields are filled, because the text-change
        ' events have no effect while IgnoreDateChange is set.
        CurrentID = id
        IsDirty = False
        lblIDInfo.Text = $"ID: {id}"
        CalculateExposureTotals()

        ' 並び順リストと下段のサムネイルを表示中のページに合わせる
        SortDispOrderedList()
        ' SortDispOrderedList recomputes CurrentIndex for the new ID before the thumbnail strip is
        ' scrolled to it.
        UpdateThumbnailStrip(CurrentIndex)
        UpdateSingleThumbnail(id)
    End Sub

    ''' <summary>
    ''' 指定IDの行を読む（無ければ Nothing）
    ''' </summary>
    Public Shared Function ReadRecord(dbPath As String, id As Integer) As DataRow
        ' The database is opened through the Jet OLE DB provider for each read, and the Using
        ' blocks close it before the row is returned.
        Using conn As New OleDb.OleDbConnection($"Provider=Microsoft.Jet.OLEDB.4.0;Data Source={dbPath};")
            conn.Open()
            Using cmd As New OleDb.OleDbCommand("SELECT * FROM ImageData WHERE ID = ?", conn)
                ' OLE DB matches "?" placeholders by position, so the parameter name has no
                ' effect.
                cmd.Parameters.AddWithValue("@p0", id)
                Dim table As New DataTable()
                Using adapter As New OleDb.OleDbDataAdapter(cmd)
                    adapter.Fill(table)
                End Using
                ' The ID matches at most one row; an empty table yields Nothing, which callers use
                ' to mean no record.
                Return table.Rows.Cast(Of DataRow)().FirstOrDefault()
            End Using
        End Using
    End Function

    ' 表示順（新しい順、同じ日付は ID の大きい順）を作り直し、表示中のページの位置を求める
    Private Sub SortDispOrderedList()
        ' Newest capture date first, and within the same date the larger ID first; for example,
        ' two pages from the same night with IDs 12 and 15 are ordered 15, 12.
        DispOrderedList = IDOrderedList.OrderByDescending(Function(x) x.DateValue).ThenByDescending(Function(x) x.ID).ToList()
        ' FindIndex returns -1 when CurrentID is not in the list, such as 0 before any page is
        ' shown; the navigation buttons then do nothing.
        CurrentIndex = DispOrderedList.FindIndex(Function(x) x.ID = CurrentID)
    End Sub

    ' ファイルをロックせずに画像を表示する（ファイルが無ければ空にする）
    Private Sub SetImageUnlocked(pic As PictureBox, filePath As String)
        ' The previous bitmap is disposed before being replaced so its GDI+ resources are released
        ' without waiting for garbage collection.
        If pic.Image IsNot Nothing Then
            pic.Image.Dispose()
            pic.Image = Nothing
        End If
        If File.Exists(filePath) Then
            Using fs As New FileStream(filePath, FileMode.Open, FileAccess.Read)
                Using bmp As New Bitmap(fs)
                    ' A bitmap made from a stream keeps needing that stream, so it is copied into
                    ' a new Bitmap before the Usings close the file; the file is then not held
                    ' open.
                    pic.Image = New Bitmap(bmp)
                End Using
            End Using
        End If
    End Sub

    ''' <summary>
    ''' 表示中のページの全項目をデータベースに書き戻す
    ''' </summary>
    Private Sub SaveCurrentRecord()
        ' The flag is cleared before the CurrentID check, so a change made with no page loaded
        ' does not make autosave try again on every tick.
        IsDirty = False
        If CurrentID = 0 Then Exit Sub

        Dim values As New Dictionary(Of String, Object) From {
            {"Title", txtTarget.Text},
            {"Location", cboLocation.Text},
            {"ObjectType", If(cboKind.Text = "", "", TranslationManager.TReverse(cboKind.Text))},
            {"Constellation", If(cboConstellation.Text = "", "", TranslationManager.TReverse(cboConstellation.Text))},
            {"Tags", txtTag.Text},
            {"Memo", rtxMemo.Text},
            {"Processing", txtProcess.Text},
            {"Telescope", cboTelescope.Text},
            {"Camera", cboCamera.Text},
            {"Guiding", cboGuide.Text},
            {"Mount", cboMount.Text},
            {"CoolingTemp", NumberOrNull(txtCoolingTemp.Text)},
            {"TelescopeB", cboTelescopeB.Text},
            {"CameraB", cboCameraB.Text},
            {"GuidingB", cboGuideB.Text},
            {"MountB", cboMountB.Text},
            {"CoolingTempB", NumberOrNull(txtCoolingTempB.Text)},
            {"MosaicX", NumberOrNull(txtMosaicX.Text)},
            {"MosaicY", NumberOrNull(txtMosaicY.Text)},
            {"CaptureDates", DatesToCsv(lstDates)},
            {"TotalNights", NumberOrNull(txtTotalDays.Text)},
            {"Favorite", currentFavorite},
            {"CaptureDate", mdtDate.Value.Value.Date},
            {"StartTime", If(mdtDate.TimeEnabled, CObj(mdtDate.Value.Value), DBNull.Value)}
        }
        For Each sysName In {"A", "B"}
            Dim col As String = If(sysName = "A", "", "B")
            For i As Integer = 1 To 8
                Dim row As FrameData = GetFrameData(sysName, i)
                values($"Filter{col}{i}") = row.Filter
                values($"ExposureSec{col}{i}") = NumberOrNull(row.Exposure)
                values($"FrameCount{col}{i}") = NumberOrNull(row.Count)
                values($"Binning{col}{i}") = If(row.Binning, 2, 1)
            Next
        Next

        ' Keys and Values of the same dictionary enumerate in matching order, so each "column = ?"
        ' lines up with its value; CurrentID is appended last to fill the WHERE ID = ?
        ' placeholder.
        ExecuteNonQuery($"UPDATE ImageData SET {String.Join(", ", values.Keys.Select(Function(k) k & " = ?"))} WHERE ID = ?",
                        values.Values.Concat({CObj(CurrentID)}).ToArray())

        ' The lists are rebuilt because a changed capture date can move this page to another
        ' position in the display order.
        LoadIDListOrdered()
        SortDispOrderedList()
        UpdateSingleThumbnail(CurrentID)
        RefreshThumbFormRecord()
    End Sub

    Private Function NumberOrNull(text As String) As Object
        ' "12.5" is stored as 12.5, while empty or non-numeric text is stored as a database null
        ' instead of raising a conversion error.
        Return If(IsNumeric(text), CObj(CDbl(text)), DBNull.Value)
    End Function

    ' 検索ウィンドウのデータを読み直し、表示中のページを更新する
    Private Sub RefreshThumbFormRecord()
        If ThumbForm Is Nothing OrElse ThumbForm.IsDisposed Then Exit Sub
        ThumbForm.LoadRecordDataEarly()
        ' The search window reloads its data first so the record found for CurrentID includes the
        ' values just saved.
        ThumbForm.UpdateRecord(ThumbForm.GetAllRecords().FirstOrDefault(Function(r) r.ID = CurrentID))
    End Sub

    ''' <summary>
    ''' 各フレームの露光時間×コマ数の小計と、システムA・B・A+Bの合計を表示する
    ''' </summary>
    Private Sub CalculateExposureTotals()
        Dim totals As New Dictionary(Of String, Double)
        For Each sysName In {"A", "B"}
            Dim col As String = If(sysName = "A", "", "B")
            totals(sysName) = 0
            For i As Integer = 1 To 8
                Dim row As FrameData = GetFrameData(sysName, i)
                ' Non-numeric text counts as 0; exposure "300" with count "20" gives 6000 seconds,
                ' shown as 1:40:00.
                Dim subTotal As Double = If(IsNumeric(row.Exposure), CDbl(row.Exposure), 0) * If(IsNumeric(row.Count), CDbl(row.Count), 0)
                ' A zero subtotal leaves the label blank rather than showing 0:00:00.
                Controls.Find($"lblSubTotalExposure{col}{i}", True)(0).Text = If(subTotal > 0, FormatExposure(subTotal), "")
                totals(sysName) += subTotal
            Next
        Next
        lblTotalExposure.Text = TranslationHelper.IfEn("Total ", "合計 ") & FormatExposure(totals("A"))
        lblTotalExposureB.Text = TranslationHelper.IfEn("Total ", "合計 ") & FormatExposure(totals("B"))
        lblTotalExposureAB.Text = TranslationHelper.IfEn("A+B Total ", "A+B合計 ") & FormatExposure(totals("A") + totals("B"))
    End Sub

    ' 秒数を 時:分:秒 で表す（例: 5400 → 1:30:00）
    Private Function FormatExposure(seconds As Double) As String
        ' Seconds are rounded to whole numbers first, and hours do not wrap at 24: 5400 gives
        ' 1:30:00 and 90000 gives 25:00:00.
        Dim total As Long = CLng(Math.Round(seconds))
        Return $"{total \ 3600}:{(total Mod 3600) \ 60:00}:{total Mod 60:00}"
    End Function

    ''' <summary>
    ''' 日本語は フィルター, 露光時間, 秒 x, コマ数、英語は Filter, コマ数, x, 露光時間, sec の順に列を並べる
    ''' </summary>
    Private Sub ExposureAndFrameCountOrder()
        ' Only the Left positions change; each control keeps its place in the tab order and its
        ' binding to the same frame row.
        Dim en As Boolean = TranslationHelper.IsEn
        For i As Integer = 1 To 8
            Controls.Find($"txtExposure{i}", True)(0).Left = If(en, XPosOftxtExposureEn, XPosOftxtExposureJa)
            Controls.Find($"lblSec{i}", True)(0).Left = If(en, XPosOflblSecEn, XPosOflblSecJa)
            Controls.Find($"txtCount{i}", True)(0).Left = If(en, XPosOftxtCountEn, XPosOftxtCountJa)
            Controls.Find($"txtExposureB{i}", True)(0).Left = If(en, XPosOftxtExposureBEn, XPosOftxtExposureBJa)
            Controls.Find($"lblSecB{i}", True)(0).Left = If(en, XPosOflblSecBEn, XPosOflblSecBJa)
            Controls.Find($"txtCountB{i}", True)(0).Left = If(en, XPosOftxtCountBEn, XPosOftxtCountBJa)
        Next
    End Sub

    ''' <summary>
    ''' バリエーション画像A～Dの右クリックメニュー（その画像の削除）を作る。言語切替時にも作り直す。
    ''' </summary>
    Private Sub InitializeVariationContextMenus()
        Dim pictureBoxes() As PictureBox = {picVariationA, picVariationB, picVariationC, picVariationD}
        For i As Integer = 0 To 3
            ' The Tag holds the slot number 0–3 that DeleteVariationImage_Click reads back.
            Dim deleteItem As New ToolStripMenuItem(TranslationHelper.IfEn($"Delete image {Chr(65 + i)}", $"画像{Chr(65 + i)}を削除")) With {.Tag = i}
            AddHandler deleteItem.Click, AddressOf DeleteVariationImage_Click
            Dim menu As New ContextMenuStrip()
            menu.Items.Add(deleteItem)
            ' When the menus are rebuilt after a language change, the old menu is disposed so its
            ' items and handlers are released.
            If pictureBoxes(i).ContextMenuStrip IsNot Nothing Then pictureBoxes(i).ContextMenuStrip.Dispose()
            pictureBoxes(i).ContextMenuStrip = menu
        Next
    End Sub

    ''' <summary>
    ''' sender.Tag の画像スロットの画像ファイルと記録を削除する
    ''' </summary>
    Private Sub DeleteVariationImage_Click(sender As Object, e As EventArgs)
        If CurrentID = 0 Then Exit Sub
        Dim slot As Integer = CInt(sender.Tag)
        Dim pictureBoxes() As PictureBox = {picVariationA, picVariationB, picVariationC, picVariationD}
        ' Only the image files are deleted here; the record columns are cleared by the UPDATE
        ' below.
        ImageHelper.DeleteImageFilesOnly(slot, CurrentID, Path.GetDirectoryName(dbFileFullPath), pictureBoxes)

        ' 選択中の画像は残っている画像に移す
        Dim names = Enumerable.Range(0, 4).Select(Function(i) If(i = slot, "", GetFieldValue($"Image{Chr(65 + i)}"))).ToList()
        Dim selectedIndex As Integer = SafeInt(GetFieldValue("SelectedImageIndex"))
        ' When every slot is empty, FindIndex returns -1 and Math.Max turns it into 0.
        If names(selectedIndex) = "" Then selectedIndex = Math.Max(0, names.FindIndex(Function(n) n <> ""))

        ExecuteNonQuery($"UPDATE ImageData SET Image{Chr(65 + slot)} = ?, OriginalImage{Chr(65 + slot)} = ?, SelectedImageIndex = ? WHERE ID = ?",
                        "", "", selectedIndex, CurrentID)
        ' Redisplaying reloads the pictures from the updated row and clears the deleted image from
        ' view.
        DisplayRecordByID(CurrentID)
        RefreshThumbFormRecord()
    End Sub

    ' バリエーション画像のクリックでメイン画像を切り替える
    Private Sub picVariation_Click(sender As Object, e As EventArgs) Handles picVariationA.Click, picVariationB.Click, picVariationC.Click, picVariationD.Click
        If CurrentID = 0 Then Exit Sub
        ' The slot is the clicked box's position in the A–D array, 0–3.
        Dim slot As Integer = Array.IndexOf({picVariationA, picVariationB, picVariationC, picVariationD}, sender)
        ' Clicking an empty slot leaves the selection unchanged, so the main picture never points
        ' at a missing image.
        If GetFieldValue($"Image{Chr(65 + slot)}") = "" Then Exit Sub
        ExecuteNonQuery("UPDATE ImageData SET SelectedImageIndex = ? WHERE ID = ?", slot, CurrentID)
        DisplayRecordByID(CurrentID)
        RefreshThumbFormRecord()
    End Sub

    ' 選択中の画像ファイルとサムネイルを回転する
    Private Sub RotateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Rotate180ToolStripMenuItem.Click, RotateLeftToolStripMenuItem.Click, RotateRightToolStripMenuItem.Click
        If CurrentID = 0 Then Exit Sub
        ' The file name of the currently selected slot is used, so the full-size image and its
        ' thumbnail are rotated together.
        Dim fileName As String = GetFieldValue($"Image{Chr(65 + SafeInt(GetFieldValue("SelectedImageIndex")))}")
        If fileName = "" Then Exit Sub
        Dim rotation As RotateFlipType = RotateFlipType.Rotate180FlipNone
        ' Left is 270° and right is 90° clockwise; any other sender keeps the default of 180°.
        If sender Is RotateLeftToolStripMenuItem Then rotation = RotateFlipType.Rotate270FlipNone
        If sender Is RotateRightToolStripMenuItem Then rotation = RotateFlipType.Rotate90FlipNone

        Dim imgFolder As String = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "img")
        For Each filePath In {Path.Combine(imgFolder, fileName), Path.Combine(imgFolder, "Thumb", fileName)}
            If File.Exists(filePath) Then
                Dim rotated As Bitmap
                ' The image is copied into memory and its stream closed before saving, because
                ' GDI+ cannot write to a file that is still open for the bitmap being saved.
                Using fs As New FileStream(filePath, FileMode.Open, FileAccess.Read)
                    Using bmp As New Bitmap(fs)
                        rotated = New Bitmap(bmp)
                    End Using
                End Using
                rotated.RotateFlip(rotation)
                ' The file is written back as JPEG in place, whatever its extension.
                rotated.Save(filePath, Imaging.ImageFormat.Jpeg)
                rotated.Dispose()
            End If
        Next
        DisplayRecordByID(CurrentID)
        RefreshThumbFormRecord()
    End Sub

    Private Sub CreateAllThumbToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateAllThumbToolStripMenuItem.Click
        ' The current page is redisplayed afterwards so newly generated thumbnails appear in the
        ' variation boxes.
        ThumbForm?.GenerateThumbnails()
        If CurrentID <> 0 Then DisplayRecordByID(CurrentID)
    End Sub

    ' 元画像のファイル名のダブルクリックで、選択中の画像の元画像を表示
    Private Sub lblOriginalFilename_DoubleClick(sender As Object, e As EventArgs) Handles lblOriginalFilename.DoubleClick
        ' The original file name comes from OriginalImageA–D for the selected slot and is passed
        ' to ViewImage as stored.
        ViewImage(GetFieldValue($"OriginalImage{Chr(65 + SafeInt(GetFieldValue("SelectedImageIndex")))}"))
    End Sub

    ' ★のクリックでお気に入り度を設定（— は 0）
    Private Sub lblStar_Click(sender As Object, e As EventArgs)
        If CurrentID = 0 Then Exit Sub
        ' The star's Tag is the level to set, so clicking the third star gives level 3, and the
        ' "—" label gives 0.
        ShowFavoriteStars(CInt(DirectCast(sender, Control).Tag))
        ' The level is only held in currentFavorite and on screen until the next save writes it to
        ' the Favorite column.
        IsDirty = True
    End Sub

    Private Sub ShowFavoriteStars(level As Integer)
        currentFavorite = level
        For i As Integer = 1 To 5
            ' Only stars 1–5 are colored; at level 3, stars 1–3 turn gold and 4–5 silver.
            Controls.Find($"lblStar{i}", True)(0).ForeColor = If(i <= level, Color.Gold, Color.Silver)
        Next
    End Sub

    ' --- 移動 ---（DispOrderedList は 0 が最新）
    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        ' Index 0 is the newest page, so "previous" (older) is CurrentIndex + 1, and nothing
        ' happens at the oldest page.
        If CurrentIndex + 1 < DispOrderedList.Count Then DisplayRecordByID(DispOrderedList(CurrentIndex + 1).ID)
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        ' "Next" (newer) is CurrentIndex - 1, and nothing happens at index 0 or at -1.
        If CurrentIndex > 0 AndAlso CurrentIndex <= DispOrderedList.Count Then DisplayRecordByID(DispOrderedList(CurrentIndex - 1).ID)
    End Sub

    Private Sub btnLast_Click(sender As Object, e As EventArgs) Handles btnLast.Click
        If DispOrderedList.Count > 0 Then DisplayRecordByID(DispOrderedList(0).ID)
    End Sub

    Private Sub PreviousToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviousToolStripMenuItem.Click
        ' The menu item reuses the button's handler, so both follow the same bounds checks.
        btnPrevious.PerformClick()
    End Sub

    Private Sub LatestToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LatestToolStripMenuItem.Click
        btnLast.PerformClick()
    End Sub

    ' 検索ウィンドウを表示し、表示中のページを強調する
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click, SearchToolStripMenuItem.Click
        If ThumbForm Is Nothing Then Exit Sub
        ThumbForm.Show()
        ' The page shown in the main form is highlighted before the window is activated.
        ThumbForm.HighlightThumbnailByID(CurrentID)
        ThumbForm.Activate()
    End Sub

End Class
