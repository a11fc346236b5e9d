' Shows a strip of thumbnails for the records next to the current one and handles language
' switching, license status, back navigation, date edits and database helpers.
' UpdateThumbnailStrip picks a window of indices in DispOrderedList around a target index and
' passes it to DispThumbnailStrip. DispThumbnailStrip reuses, adds or removes frame panels and
' loads each image through GetThumbFileName, which reads the ImageData table. Dragging shifts the
' same window by one index per 72 pixels. FirstThumbnailIndex, LastThumbnailIndex, CurrentID and
' CurrentIndex are shared across these paths, so they must already match DispOrderedList before
' any redraw.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing
Imports System.IO
Imports System.Threading
Imports DAO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'サムネイル用

    ''' <summary>
    ''' サムネイル表示
    ''' </summary>
    Private Sub DispThumbnailStrip(firstIndex As Integer, lastIndex As Integer)
        ' Takes a descending window: firstIndex is the larger index and is shown first, down to
        ' lastIndex. If firstIndex is below lastIndex, the loop adds nothing and every existing
        ' panel is removed.
        Dim panel = flowPrevNextThumbs
        If DispOrderedList.Count = 0 Then Exit Sub

        ' These are stored before any early exit, so a later drag always starts from the window
        ' that was last requested.
        FirstThumbnailIndex = firstIndex
        LastThumbnailIndex = lastIndex

        ' 表示対象のIDリスト（FirstIndexが上端）
        Dim displayedList As New List(Of IDDateTimeInfo)
        ' Step -1 walks from firstIndex down to lastIndex. For example, 12 to 8 yields the entries
        ' at indices 12, 11, 10, 9 and 8 in that order.
        For i = firstIndex To lastIndex Step -1
            displayedList.Add(DispOrderedList(i))
        Next
        ' When the IDs already in the panels' PictureBox tags match this list in the same order,
        ' only the current-record highlight can have changed. Reloading images is skipped in that
        ' case. A new PictureBox has no tag, and CInt of Nothing gives 0.
        Dim displayIDs As List(Of Integer) = displayedList.Select(Function(x) x.ID).ToList()

        ' 再利用判定（並びや内容が完全一致していたら更新だけ）
        If panel.Controls.OfType(Of Panel)().Select(Function(p) CInt(p.Controls(0).Tag)).ToList().SequenceEqual(displayIDs) Then
            ' 枠の色だけ更新
            For Each panelCtrl As Panel In panel.Controls
                Dim thumbID As Integer = CInt(panelCtrl.Controls(0).Tag)
                panelCtrl.BackColor = If(thumbID = CurrentID, Color.Gray, Color.Black)
            Next
            Exit Sub
        End If

        '徐々にパネルを追加（最大表示分）
        Do While panel.Controls.Count < displayIDs.Count
            ' The 68-pixel frame holds a 60-pixel picture at offset 4, which leaves a 4-pixel
            ' coloured border. With the 2-pixel margin on each side, each slot takes 72 pixels,
            ' the figure used by MaxThumbs and the drag code.
            Dim framePanel As New Panel() With {
                .Size = New Size(68, 68),
                .Margin = New Padding(2),
                .BackColor = Color.Black
            }
            Dim pic As New PictureBox() With {
                .Size = New Size(60, 60),
                .SizeMode = PictureBoxSizeMode.Zoom,
                .Location = New Point(4, 4),
                .Anchor = AnchorStyles.None
            }
            ' The mouse handlers go on the child controls as well, so a drag still works when it
            ' starts over a picture or its frame. A click on a picture selects that record.
            AddHandler pic.Click, AddressOf Thumbnail_Click
            AddHandler pic.MouseDown, AddressOf flowPrevNextThumbs_MouseDown
            AddHandler pic.MouseMove, AddressOf flowPrevNextThumbs_MouseMove
            AddHandler pic.MouseUp, AddressOf flowPrevNextThumbs_MouseUp

            ' The frame gets only the drag handlers. Clicking the border does not select a record.
            AddHandler framePanel.MouseDown, AddressOf flowPrevNextThumbs_MouseDown
            AddHandler framePanel.MouseMove, AddressOf flowPrevNextThumbs_MouseMove
            AddHandler framePanel.MouseUp, AddressOf flowPrevNextThumbs_MouseUp
            framePanel.Controls.Add(pic)
            panel.Controls.Add(framePanel)
        Loop

        '余ったPanelを削除（表示数が減った場合）
        Do While panel.Controls.Count > displayIDs.Count
            ' Panels are trimmed from the end, and the survivors are rebound below. Before
            ' removal, each one releases its image and handlers.
            Dim framePanel = DirectCast(panel.Controls(panel.Controls.Count - 1), Panel)
            Dim pic = DirectCast(framePanel.Controls(0), PictureBox)
            If pic.Image IsNot Nothing Then pic.Image.Dispose()
            RemoveHandler pic.Click, AddressOf Thumbnail_Click
            RemoveHandler pic.MouseDown, AddressOf flowPrevNextThumbs_MouseDown
            RemoveHandler pic.MouseMove, AddressOf flowPrevNextThumbs_MouseMove
            RemoveHandler pic.MouseUp, AddressOf flowPrevNextThumbs_MouseUp

            RemoveHandler framePanel.MouseDown, AddressOf flowPrevNextThumbs_MouseDown
            RemoveHandler framePanel.MouseMove, AddressOf flowPrevNextThumbs_MouseMove
            RemoveHandler framePanel.MouseUp, AddressOf flowPrevNextThumbs_MouseUp
            panel.Controls.RemoveAt(panel.Controls.Count - 1)
            ' The tooltip entry for the removed picture is cleared before the frame is disposed.
            ' Disposing the frame also disposes its child picture.
            thumbToolTip.SetToolTip(pic, Nothing)
            framePanel.Dispose()
        Loop

        ' These delays are reapplied on every rebuild. They are the only tooltip timing this code
        ' sets.
        thumbToolTip.InitialDelay = 1000 ' ポインティング開始から表示まで
        thumbToolTip.AutoPopDelay = 5000 ' 表示してから自動消去まで
        thumbToolTip.ReshowDelay = 100   ' 再表示までの待ち時間（短いほど次のツールチップが早く表示される）

        '再構成（並び順・背景色・サムネイル画像・ツールチップ付き）
        For i = 0 To displayIDs.Count - 1
            ' Panel i is paired with displayedList(i) whatever ID it held before. As a result,
            ' each slot's tag, colour, tooltip and image are all rewritten.
            Dim info As IDDateTimeInfo = displayedList(i)
            Dim thumbID As Integer = info.ID
            Dim framePanel = DirectCast(panel.Controls(i), Panel)
            Dim pic = DirectCast(framePanel.Controls(0), PictureBox)

            pic.Tag = thumbID
            framePanel.BackColor = If(thumbID = CurrentID, Color.Gray, Color.Black)

            ' ツールティップ文字列（日付 と対象）
            Dim tooltipText As String = $"{info.DateValue:yyyy/MM/dd}{Environment.NewLine}{info.Target}"
            thumbToolTip.SetToolTip(pic, tooltipText)

            ' The old bitmap is disposed before it is replaced, so rebinding a slot does not hold
            ' on to the previous image's resources.
            If pic.Image IsNot Nothing Then
                pic.Image.Dispose()
                pic.Image = Nothing
            End If

            ' Thumbnails live in img\Thumb next to the database file. GetThumbFileName opens the
            ' database once for each slot drawn.
            Dim thumbFileName = GetThumbFileName(thumbID)
            Dim thumbPath = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "img\Thumb", thumbFileName)
            If File.Exists(thumbPath) Then
                Using stream As FileStream = New FileStream(thumbPath, FileMode.Open, FileAccess.Read)
                    Using bmp As Bitmap = New Bitmap(stream)
                        ' The image is copied out of the bitmap that was decoded from the stream.
                        ' The file can then be closed, and overwritten later, while the copy stays
                        ' on screen.
                        pic.Image = New Bitmap(bmp)
                    End Using
                End Using
            End If
        Next
    End Sub

    Private Function MaxThumbs() As Integer
        Dim ThumbSize As Integer = 72
        Dim n As Integer
        ' The strip width is divided by the 72-pixel slot size, and one slot is held back. For
        ' example, a width of 500 gives 6 slots and returns 5. The result is never below 1.
        n = Math.Max(1, flowPrevNextThumbs.ClientSize.Width \ ThumbSize)
        Return Math.Max(1, n - 1) ' 中央を除く最大サムネイル数
    End Function

    Private Sub UpdateThumbnailStrip(targetIndex As Integer)
        ' Centres the window on targetIndex, with the extra slot on the older side for even
        ' counts. With 5 slots and target 10 the window is 12 to 8. With 4 slots it is 12 to 9.
        Dim firstIndex = targetIndex + MaxThumbs() \ 2
        Dim lastIndex = targetIndex - (MaxThumbs() - 1) \ 2

        ' Near the end of the list, the window slides back instead of shrinking. With 10 entries,
        ' 5 slots and target 8, the raw 10 to 6 becomes 9 to 5.
        If firstIndex >= DispOrderedList.Count Then
            Dim shift = firstIndex - (DispOrderedList.Count - 1)
            firstIndex = DispOrderedList.Count - 1
            lastIndex = Math.Max(0, lastIndex - shift)
        End If

        ' Near index 0, the window slides the other way. With target 1 and 5 slots, the raw 3 to
        ' -1 becomes 4 to 0.
        If lastIndex < 0 Then
            Dim shift = -lastIndex
            lastIndex = 0
            firstIndex = Math.Min(DispOrderedList.Count - 1, firstIndex + shift)
        End If

        ' A final clamp keeps both ends inside the list when it is shorter than the window. For an
        ' empty list, both end up 0, and DispThumbnailStrip then exits on its own empty check.
        lastIndex = Math.Max(0, Math.Min(lastIndex, DispOrderedList.Count - 1))
        firstIndex = Math.Max(0, Math.Min(firstIndex, DispOrderedList.Count - 1))

        DispThumbnailStrip(firstIndex, lastIndex)

    End Sub

    ''' <summary>
    ''' Refreshes one visible slot after that record's image or data changes, without rebuilding the
    ''' strip. If the ID is not on screen, nothing happens.
    ''' </summary>
    Private Sub UpdateSingleThumbnail(id As Integer)
        For Each panel As Panel In flowPrevNextThumbs.Controls
            If panel.Controls.Count > 0 AndAlso TypeOf panel.Controls(0) Is PictureBox Then
                Dim pic As PictureBox = DirectCast(panel.Controls(0), PictureBox)
                If CInt(pic.Tag) = id Then
                    Dim info As IDDateTimeInfo = DispOrderedList.FirstOrDefault(Function(x) x.ID = id)
                    ' The tooltip is only rewritten when a list entry with a positive ID was
                    ' found. The image and highlight are refreshed either way.
                    If info.ID > 0 Then
                        Dim tooltipText As String = $"{info.DateValue:yyyy/MM/dd}{Environment.NewLine}{info.Target}"
                        thumbToolTip.SetToolTip(pic, tooltipText)
                    End If

                    Dim thumbFileName = GetThumbFileName(id)
                    Dim thumbPath = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "img\Thumb", thumbFileName)

                    If pic.Image IsNot Nothing Then
                        pic.Image.Dispose()
                        pic.Image = Nothing
                    End If

                    If File.Exists(thumbPath) Then
                        Using fs As New FileStream(thumbPath, FileMode.Open, FileAccess.Read)
                            Using bmp As New Bitmap(fs)
                                pic.Image = New Bitmap(bmp) ' ファイルロックを避ける
                            End Using
                        End Using
                    End If

                    ' The highlight is recomputed here because the refreshed record may or may not
                    ' be the current one.
                    panel.BackColor = If(id = CurrentID, Color.Gray, Color.Black)
                    Exit For
                End If
            End If
        Next
    End Sub

    'サムネイル画像をクリックした場合の処理
    Private Sub Thumbnail_Click(sender As Object, e As EventArgs)
        Dim pic = TryCast(sender, PictureBox)
        If pic Is Nothing Then Exit Sub

        ' The ID comes from the tag set when the slot was bound, not from the slot's position.
        Dim selectedID = CInt(pic.Tag)
        DisplayRecordByID(selectedID)
        ' The index is looked up from CurrentID after DisplayRecordByID runs, so the strip
        ' recentres on whatever record that call actually displayed.
        CurrentIndex = DispOrderedList.FindIndex(Function(x) x.ID = CurrentID)
        UpdateThumbnailStrip(CurrentIndex)

    End Sub


    Private Sub flowPrevNextThumbs_MouseDown(sender As Object, e As MouseEventArgs) Handles flowPrevNextThumbs.MouseDown
        ' The start position and window are captured once. Each move then computes its offset from
        ' this snapshot rather than adding up small steps.
        dragStartX = e.X
        dragStartFirstIndex = FirstThumbnailIndex
        dragStartLastIndex = LastThumbnailIndex
        isDraggingThumbs = True
        flowPrevNextThumbs.Cursor = Cursors.Hand
    End Sub

    Private Sub flowPrevNextThumbs_MouseMove(sender As Object, e As MouseEventArgs) Handles flowPrevNextThumbs.MouseMove
        ' マウスのボタンが押されていない状態なら、ドラッグ終了扱い
        If isDraggingThumbs And e.Button <> MouseButtons.Left Then
            ' Move events that arrive without the left button end the drag. This covers a release
            ' that was never seen as MouseUp, for example when it happened outside the control.
            isDraggingThumbs = False
        End If

        If isDraggingThumbs Then

            ' The offset is truncated to whole slots. Dragging right 150 pixels gives 150\72 = 2,
            ' so the window moves two entries toward older ones. Dragging left 100 pixels gives
            ' -1. Anything under 72 pixels gives 0 and redraws nothing.
            Dim deltaX As Integer = dragStartX - e.X ' ドラッグ量（負数で戻し）
            Dim ThumbSize As Integer = 72
            Dim deltaCount As Integer = -deltaX \ ThumbSize ' 戻し量をインデックス単位に変換

            If deltaCount <> 0 Then
                Dim newFirstIndex As Integer = dragStartFirstIndex + deltaCount
                Dim newLastIndex As Integer = dragStartLastIndex + deltaCount

                ' The clamping matches UpdateThumbnailStrip but checks the low end first. The
                ' window slides rather than shrinks until it hits both ends of a short list.
                If newLastIndex < 0 Then
                    Dim shift = -newLastIndex
                    newLastIndex = 0
                    newFirstIndex = Math.Min(DispOrderedList.Count - 1, newFirstIndex + shift)
                End If

                If newFirstIndex >= DispOrderedList.Count Then
                    Dim shift = newFirstIndex - (DispOrderedList.Count - 1)
                    newFirstIndex = DispOrderedList.Count - 1
                    newLastIndex = Math.Max(0, newLastIndex - shift)
                End If

                newFirstIndex = Math.Max(0, Math.Min(newFirstIndex, DispOrderedList.Count - 1))
                newLastIndex = Math.Max(0, Math.Min(newLastIndex, DispOrderedList.Count - 1))
                DispThumbnailStrip(newFirstIndex, newLastIndex)
            End If
        End If
    End Sub

    Private Sub flowPrevNextThumbs_MouseUp(sender As Object, e As MouseEventArgs) Handles flowPrevNextThumbs.MouseUp
        ' Releasing over the strip or any thumbnail ends the drag and restores the cursor.
        isDraggingThumbs = False
        flowPrevNextThumbs.Cursor = Cursors.Default
    End Sub

    Private Sub flowPrevNextThumbs_Resize(sender As Object, e As EventArgs) Handles flowPrevNextThumbs.Resize
        ' The slot count depends on the width, so a resize re-centres the strip on the current
        ' record with the new MaxThumbs.
        UpdateThumbnailStrip(CurrentIndex)
    End Sub

    Private Function GetThumbFileName(id As Integer) As String

        ' A fresh DAO connection and a snapshot recordset are opened for each lookup and closed
        ' before returning. An ID with no row gives an empty name.
        Dim db As Database = New DBEngine().OpenDatabase(dbFileFullPath)
        Dim rs As Recordset = db.OpenRecordset($"SELECT * FROM ImageData WHERE ID = {id}", RecordsetTypeEnum.dbOpenSnapshot)
        Dim thumbFileName As String = ""
        If Not rs.EOF Then
            Dim selectedIndex As Integer = Utility.SafeInt(rs.Fields("SelectedImageIndex"))
            ' SelectedImageIndex picks one of the lettered image fields: 0 maps to ImageA and 2 to
            ' "C", so ImageC.
            Dim selectedImageFieldChar = Chr(Asc("A") + selectedIndex)
            thumbFileName = Utility.SafeStr(rs.Fields($"Image{selectedImageFieldChar}"))

        End If
        rs.Close()
        db.Close()

        Return thumbFileName
    End Function

    Private Sub MainForm_Move(sender As Object, e As EventArgs)
        ' The position is saved only after loading and only in the normal window state. That way
        ' minimized or maximized positions never overwrite the stored location.
        If isLoaded AndAlso Me.WindowState = FormWindowState.Normal Then
            My.Settings.MainFormLocation = Me.Location
            My.Settings.Save()
        End If
    End Sub

    Public Sub ConvertDBNameJa2En(Optional targetDBFileFullPath As String = "")
        Dim importedDBFileFullPath As String
        ' An empty argument means the database that is currently open.
        If targetDBFileFullPath = "" Then
            importedDBFileFullPath = dbFileFullPath
        Else
            importedDBFileFullPath = targetDBFileFullPath
        End If

        Dim db As Database = New DBEngine().OpenDatabase(importedDBFileFullPath)

        Try
            ' テーブルが存在するかチェック、すでに変換済ならスキップ
            For Each tdf As TableDef In db.TableDefs
                ' Finding a table already named ImageData means the file was already converted.
                ' Exit Sub still runs Finally, so the database is closed.
                If tdf.Name = "ImageData" Then
                    Exit Sub
                End If
            Next
            ' 念のためテーブルの自動バックアップ
            BackupDatabase(targetDBFileFullPath)

            ' テーブル名とフィールド名の変換対象

            ' テーブル名の変換
            Dim tbl As TableDef
            ' This lookup throws if the file has neither table name. The Catch below then rethrows
            ' it to the caller.
            tbl = db.TableDefs("撮影データ")
            '英語化
            Dim fieldNamesJa = New String() {
                "年月日", "撮影地", "対象天体", "星座", "天体種別", "メモ",
                "光学系", "カメラ", "ガイド", "マウント", "撮影開始時刻", "冷却温度", "処理他",
                "フィルター1", "露出秒数1", "コマ数1", "ビニング1",
                "フィルター2", "露出秒数2", "コマ数2", "ビニング2",
                "フィルター3", "露出秒数3", "コマ数3", "ビニング3",
                "フィルター4", "露出秒数4", "コマ数4", "ビニング4",
                "フィルター5", "露出秒数5", "コマ数5", "ビニング5",
                "フィルター6", "露出秒数6", "コマ数6", "ビニング6",
                "フィルター7", "露出秒数7", "コマ数7", "ビニング7",
                "フィルター8", "露出秒数8", "コマ数8", "ビニング8",
                "フィルター9", "露出秒数9", "コマ数9", "ビニング9",
                "フィルター10", "露出秒数10", "コマ数10", "ビニング10",
                "画像A", "画像B", "画像C", "画像D",
                "画像メモA", "画像メモB", "画像メモC", "画像メモD",
                "天文ガイド投稿", "天文ガイド入選", "星ナビ投稿", "星ナビ入選",
                "お気に入り", "タグ",
                "選択画像インデックス", "元画像A", "元画像B", "元画像C", "元画像D", "合計日数"
            }
            ' The two arrays pair by position. Each field named in fieldNamesJa is renamed to the
            ' entry at the same index in fieldNamesEn, so both need the same length and order.
            Dim fieldNamesEn = New String() {
                "CaptureDate", "Location", "Title", "Constellation", "ObjectType", "Memo",
                "Telescope", "Camera", "Guiding", "Mount", "StartTime", "CoolingTemp", "Processing",
                "Filter1", "ExposureSec1", "FrameCount1", "Binning1",
                "Filter2", "ExposureSec2", "FrameCount2", "Binning2",
                "Filter3", "ExposureSec3", "FrameCount3", "Binning3",
                "Filter4", "ExposureSec4", "FrameCount4", "Binning4",
                "Filter5", "ExposureSec5", "FrameCount5", "Binning5",
                "Filter6", "ExposureSec6", "FrameCount6", "Binning6",
                "Filter7", "ExposureSec7", "FrameCount7", "Binning7",
                "Filter8", "ExposureSec8", "FrameCount8", "Binning8",
                "Filter9", "ExposureSec9", "FrameCount9", "Binning9",
                "Filter10", "ExposureSec10", "FrameCount10", "Binning10",
                "ImageA", "ImageB", "ImageC", "ImageD",
                "ImageNoteA", "ImageNoteB", "ImageNoteC", "ImageNoteD",
                "TenmonGuidePosted", "TenmonGuideSelected", "HoshinaviPosted", "HoshinaviSelected",
                "Favorite", "Tags",
                "SelectedImageIndex", "OriginalImageA", "OriginalImageB", "OriginalImageC", "OriginalImageD", "TotalNights"
            }
            ' The table is renamed first, and the same TableDef object is then used for the field
            ' renames.
            tbl.Name = "ImageData"
            For i = 0 To fieldNamesJa.Length - 1
                tbl.Fields(fieldNamesJa(i)).Name = fieldNamesEn(i)
            Next
        Catch ex As Exception
            ' The caller reports the failure and does not open the half-converted file.
            Throw
        Finally
            db.Close()
        End Try


    End Sub

    Private Sub mnuLangJapanese_Click(sender As Object, e As EventArgs) Handles mnuLangJapanese.Click
        TranslationManager.CurrentLanguage = "ja"
        InitializeVariationContextMenus()
        Me.ApplyLocalization()
    End Sub

    Private Sub mnuLangEnglish_Click(sender As Object, e As EventArgs) Handles mnuLangEnglish.Click
        TranslationManager.CurrentLanguage = "en"
        InitializeVariationContextMenus()
        Me.ApplyLocalization()
        ExposureAndFrameCountOrder()
    End Sub

    Private Sub ApplyLocalization()
        ' 翻訳による表示の変化をページの変更にしないよう、先に保存して後で再表示する
        If IsDirty Then SaveCurrentRecord()
        ' While translation and date-format changes are applied, mdtDate_ValueChanged is
        ' suppressed. Otherwise they would mark the record dirty and re-sort the list.
        IgnoreDateChange = True
        TranslationHelper.ApplyTranslationToForm(Me)
        TranslationHelper.ApplyTranslationToToolTips(Me, ToolTip1)
        TranslationHelper.ApplyTranslationToMenuStrip(MenuStrip1, Me.Name)
        TranslationHelper.ApplyTranslationToMenuStrip(ContextMenuStripMainImage, Me.Name)
        TranslationHelper.ApplyTranslationToComboBoxItems(Me, cboKind)

        TranslationHelper.ApplyTranslationToComboBoxItems(Me, cboConstellation)
        ' The constellation names are re-sorted after translation, because the alphabetical order
        ' depends on the language now in use.
        SortComboBoxItemsAlphabetically(cboConstellation)

        ExposureAndFrameCountOrder()

        ' The date control switches to the US layout when the UI is English, and the date list is
        ' reformatted to match.
        mdtDate.AmericanFormat = TranslationHelper.IsEn
        ApplyDateFormat(lstDates)

        UpdateLicenseStatusLabel()

        lnkLanguage.Text = TranslationHelper.IfEn("日本語", "English")

        ' 選んだ言語を次回の起動に引き継ぐ
        My.Settings.UICulture = TranslationManager.CurrentLanguage
        My.Settings.Save()
        IgnoreDateChange = False
        ' The record is redisplayed only after the flag is cleared and when a record is loaded. An
        ' ID of 0 means no record is loaded.
        If CurrentID <> 0 Then DisplayRecordByID(CurrentID)
        CalculateExposureTotals()

    End Sub

    Private Sub SortComboBoxItemsAlphabetically(combo As ComboBox)
        ' Every item must be a String, or the Cast throws. The sort uses the default string
        ' comparer.
        Dim items As List(Of String) = combo.Items.Cast(Of String)().ToList()
        items.Sort()
        ' BeginUpdate and EndUpdate prevent redrawing between clearing and refilling. Clearing
        ' also drops the current selection.
        combo.BeginUpdate()
        combo.Items.Clear()
        combo.Items.AddRange(items.ToArray())
        combo.EndUpdate()
    End Sub


    Private Sub InputSerealKeyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InputSerealKeyToolStripMenuItem.Click
        Dim dlg As New frmInputSereal()
        Dim result As DialogResult = dlg.ShowDialog(Me)

        If result = DialogResult.OK Then
            MessageBox.Show(TranslationHelper.IfEn("Serial key has been registered successfully.", "シリアルキーを登録しました。"), "OK", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TimerLicenseCheck_Tick(Nothing, EventArgs.Empty) ' ライセンス再確認
        End If

    End Sub

    Private Sub UpdateLicenseStatusLabel()
        SerealKeyClass.LoadLicenseState()
        ' The admin menu is shown or hidden on each refresh, from the license state that was just
        ' loaded.
        AdminToolStripMenuItem.Visible = SerealKeyClass.IsAdmin()
        Dim daysLeft As Integer? = Nothing
        Dim expDate As Date = Nothing
        Dim statusText As String = ""
        Dim statusColor As Color = Color.Gray

        ' A serial key that expires today still counts, with 0 days left. Otherwise the trial
        ' period is checked, and a missing or negative trial count leaves the label blank.
        If SerealKeyClass.ExpireDate >= Date.Today Then

            daysLeft = (SerealKeyClass.ExpireDate - Date.Today).Days
            expDate = SerealKeyClass.ExpireDate

            statusText = TranslationHelper.IfEn($"Expires {expDate:MM-dd-yyyy} ({daysLeft}days left)", $"有効期限: {expDate:yyyy-MM-dd} (残り{daysLeft}日)")
        Else
            ' シリアルが無効または期限切れ → トライアル状態の確認
            Dim days = LicenceManagerClass.GetRemainingDays()
            If days.HasValue AndAlso days.Value >= 0 Then
                daysLeft = days
                statusText = TranslationHelper.IfEn($"Trial mode ({daysLeft} days left)", $"試用中 (残り{daysLeft}日)")
            End If
        End If

        ' 表示設定
        If daysLeft.HasValue Then
            ' Licenses with a year or more left show no text. For example, 20 days left shows the
            ' text in Goldenrod, and 100 days left shows it in gray.
            If daysLeft.Value >= 365 Then
                lblLicenseStatus.Text = ""
            Else
                lblLicenseStatus.Text = statusText
                lblLicenseStatus.ForeColor = If(daysLeft.Value < 30, Color.Goldenrod, Color.Gray)
            End If
        Else
            lblLicenseStatus.Text = ""
        End If
    End Sub

    Private Sub TimerLicenseCheck_Tick(sender As Object, e As EventArgs)
        UpdateLicenseStatusLabel()

        ' The status label is refreshed first so it reflects the latest state. This is also called
        ' directly after a serial key is entered.
        If Not LicenceManagerClass.IsValid() Then
            ' The timer is stopped before the modal message, so further ticks cannot open more
            ' boxes while it is showing.
            TimerLicenseCheck.Stop()
            MessageBox.Show(TranslationHelper.IfEn("The license has expired. The application will now close.", "ライセンスの有効期限が切れたため、アプリケーションを終了します。"), "License Expired", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
        End If
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        If navigationStack.Count > 0 Then
            ' The flag is set only for the duration of DisplayRecordByID, so that call can tell
            ' this display is a back step.
            isNavigatingBack = True
            Dim prevID = navigationStack.Pop()
            DisplayRecordByID(prevID)
            isNavigatingBack = False
        Else
            MessageBox.Show("戻れる履歴がありません。", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub PasteFromClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteFromClipboardToolStripMenuItem.Click

        ' Nothing happens unless the clipboard holds an image.
        If Clipboard.ContainsImage() Then
            ProcessClipboardImage()    ' クリップボードからの取込（クラス側に配置）
        End If

    End Sub

    Private Sub mdtDate_ValueChanged(sender As Object, e As EventArgs) Handles mdtDate.ValueChanged
        If IgnoreDateChange = False Then
            ' Only edits to a loaded record count. ID 0 means no record is loaded.
            If IsDate(mdtDate.Value) AndAlso CurrentID <> 0 Then
                IsDirty = True

                Dim index As Integer = IDOrderedList.FindIndex(Function(x) x.ID = CurrentID)
                If index >= 0 Then
                    ' The entry is copied out, changed and written back into the list by index.
                    Dim item = IDOrderedList(index)
                    item.DateValue = mdtDate.Value
                    IDOrderedList(index) = item
                End If

                ' The display order is rebuilt as newest date first, with ties broken by the
                ' higher ID. For example, IDs 7 and 5 on the same date appear as 7, then 5.
                DispOrderedList = IDOrderedList _
                                    .OrderByDescending(Function(x) x.DateValue) _
                                    .ThenByDescending(Function(x) x.ID) _
                                    .ToList()

                ' The edited record may have moved, so its index is found again before the display
                ' and the strip are refreshed.
                CurrentIndex = DispOrderedList.FindIndex(Function(x) x.ID = CurrentID)
                DisplayRecordByID(CurrentID)

                UpdateThumbnailStrip(CurrentIndex)
            End If
        End If
    End Sub

    Private Sub NextToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NextToolStripMenuItem.Click
        ' The menu item reuses the button's click logic so both behave the same.
        btnNext.PerformClick()
    End Sub


    ''' <summary>
    ''' 非クエリ用。DBを閉じずに即実行する。ファイル名を修正等
    ''' </summary>
    Public Function ExecuteNonQuery(sql As String, ParamArray parameters As Object()) As Integer
        Using conn As New OleDbConnection($"Provider=Microsoft.Jet.OLEDB.4.0;Data Source={dbFileFullPath};")
            conn.Open()
            Using cmd As New OleDbCommand(sql, conn)
                ' The OLE DB provider binds parameters by position, not by name. Values must be
                ' passed in the same order as the placeholders in the SQL, and the @p names are
                ' only labels.
                For i = 0 To parameters.Length - 1
                    cmd.Parameters.AddWithValue($"@p{i}", parameters(i))
                Next
                Return cmd.ExecuteNonQuery()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Runs SQL with no parameters on its own short-lived connection and returns the number of
    ''' affected rows.
    ''' </summary>
    Public Function ExecuteNonQuery(sql As String) As Integer
        Using conn As New OleDb.OleDbConnection($"Provider=Microsoft.Jet.OLEDB.4.0;Data Source={dbFileFullPath};")
            conn.Open()
            Using cmd As New OleDb.OleDbCommand(sql, conn)
                Return cmd.ExecuteNonQuery()
            End Using
        End Using

    End Function

    Public Function ExecuteScalar(sql As String) As Object
        Dim db As Database = New DBEngine().OpenDatabase(dbFileFullPath)
        Try
            ' The scalar is the first column of the first row, or Nothing when the query returns
            ' no rows.
            Dim rs As Recordset = db.OpenRecordset(sql)
            If Not rs.EOF Then
                Return rs.Fields(0).Value
            Else
                Return Nothing
            End If
        Catch ex As Exception
            ' Errors are shown here rather than thrown, so callers get Nothing for both an empty
            ' result and a failure. Finally closes the database in every case.
            MessageBox.Show("SQL実行エラー: " & ex.Message, "DBエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally
            db.Close()
        End Try
    End Function

End Class
