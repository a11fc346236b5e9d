' Handles page editing on the main form: choosing a record from the thumbnail window, adding,
' deleting and clearing pages, and attaching images to a page's four slots A–D by clipboard paste
' or file drop. Records live in the ImageData table of an Access database, which each operation
' opens through DAO and closes again. After adding, deleting or pasting, the code rebuilds
' IDOrderedList or DispOrderedList and recomputes CurrentIndex from the affected ID. It then
' redraws through DisplayRecordByID and UpdateThumbnailStrip. CurrentID, CurrentIndex, the two
' ordered lists and navigationStack are form state these methods keep in step, and ThumbForm is
' told of deletions and reloads so its thumbnails match.
Imports System.IO
Imports System.Drawing.Imaging

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes the clicked thumbnail's record current. It is displayed first, then its position in
    ''' DispOrderedList becomes CurrentIndex, so the strip and the thumbnail window's highlight
    ''' follow the same ID.
    ''' </summary>
    Private Sub ThumbForm_ClickThumbnail(sender As Object, e As ThumbnailEventArgs)

        Dim id As Integer = e.Record.ID

        ' 表示したレコードの位置を求め、現在位置として保持するとともに、サムネイル一覧の該レコード表示もまとめて更新する
        DisplayRecordByID(id)
        Me.CurrentIndex = DispOrderedList.FindIndex(Function(x) x.ID = id)
        ' 下段の現在位置に表示させるため、再度サムネイルの取得を行う
        Me.scrollOffset = -1
        UpdateThumbnailStrip(Me.CurrentIndex)
        ThumbForm.HighlightThumbnailByID(id)

    End Sub

    ''' <summary>
    ''' Same steps as a single click, then activates the main form and brings it forward so the
    ''' double-clicked page is seen at once.
    ''' </summary>
    Private Sub ThumbForm_DoubleClickThumbnail(sender As Object, e As ThumbnailEventArgs)

        Dim id As Integer = e.Record.ID

        ' 表示したレコードの位置を求め、現在位置として保持するとともに、サムネイル一覧の該レコード表示もまとめて更新する
        DisplayRecordByID(id)
        Me.CurrentIndex = DispOrderedList.FindIndex(Function(x) x.ID = id)
        ' 下段の現在位置に表示させるため、再度サムネイルの取得を行う
        Me.scrollOffset = -1
        UpdateThumbnailStrip(Me.CurrentIndex)
        ThumbForm.HighlightThumbnailByID(id)

        ' メイン画面を最前面にする
        Me.Activate()
        Me.BringToFront()

    End Sub

    ''' <summary>
    ''' Search is enabled only once the thumbnail window raises its initialization-complete event,
    ''' and the button and the menu item are enabled together.
    ''' </summary>
    Private Sub ThumbForm_InitializationCompleted(sender As Object, e As EventArgs)

        Me.btnSearch.Enabled = True
        Me.SearchToolStripMenuItem.Enabled = True

    End Sub

    Private Sub QuitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuitToolStripMenuItem.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Adds a page that copies the current page's equipment and processing fields, dated the day
    ''' before today. The new ID is one above the largest ID in IDOrderedList, so IDs 3, 7 and 12
    ''' give 13. The early exit keeps Max from running on an empty list, where it would throw.
    ''' </summary>
    Private Sub NewPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewPageToolStripMenuItem.Click

        If IDOrderedList Is Nothing OrElse IDOrderedList.Count = 0 Then
            Exit Sub
        End If

        ' ID最大値 + 1 を採番
        Dim newID As Integer = IDOrderedList.Max(Function(info) info.ID) + 1

        ' 現在のレコードを取得
        Dim currentRecord As RecordInfo = GetCurrentRecord()

        ' GetCurrentRecord returns Nothing when no row has CurrentID, and then there is nothing to
        ' copy from.
        If currentRecord Is Nothing Then
            MessageBox.Show("現在のレコードを取得できませんでした。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' 新レコードを作成
        Dim newRecord As New RecordInfo With {
    .ID = newID,
    .place = currentRecord.place,
    .telescope = currentRecord.telescope,
    .Camera = currentRecord.Camera,
    .Guide = currentRecord.Guide,
    .Mount = currentRecord.Mount,
    .process = currentRecord.process,
    .CoolingTemp = currentRecord.CoolingTemp,
    .DateText = DateTime.Today.AddDays(-1).ToString("yyyy/MM/dd")
}

        Dim db As DAO.Database
        Dim rs1 As DAO.Recordset
        Dim rs2 As DAO.Recordset

        ' rs1 is a read-only snapshot of the current row, used only for the B-side columns that
        ' RecordInfo does not carry. rs2 is an updatable dynaset over the whole table, used for
        ' the insert.
        db = New DAO.DBEngine().OpenDatabase(dbFileFullPath)
        rs1 = db.OpenRecordset($"SELECT * FROM ImageData WHERE ID = {Me.CurrentID}", DAO.RecordsetTypeEnum.dbOpenSnapshot)
        rs2 = db.OpenRecordset("ImageData", DAO.RecordsetTypeEnum.dbOpenDynaset)

        ' レコード追加
        rs2.AddNew()
        rs2.Fields("ID").Value = newID
        ' CaptureDate gets the same yesterday value as DateText, stored as a Date rather than as
        ' the formatted text.
        rs2.Fields("CaptureDate").Value = DateTime.Today.AddDays(-1)
        rs2.Fields("Location").Value = newRecord.place
        rs2.Fields("Telescope").Value = newRecord.telescope
        rs2.Fields("Camera").Value = newRecord.Camera
        rs2.Fields("Guiding").Value = newRecord.Guide
        rs2.Fields("Mount").Value = newRecord.Mount
        rs2.Fields("Processing").Value = newRecord.process
        ' A cooling temperature that is not numeric, such as an empty string, is stored as a
        ' database null instead of as text.
        If IsNumeric(newRecord.CoolingTemp) Then
            rs2.Fields("CoolingTemp").Value = newRecord.CoolingTemp
        Else
            rs2.Fields("CoolingTemp").Value = DBNull.Value
        End If

        ' If no row matches CurrentID at this point, the B-side columns of the new row are left
        ' unset.
        If Not rs1.EOF Then
            rs2.Fields("TelescopeB").Value = SafeStr(rs1.Fields("TelescopeB"))
            rs2.Fields("CameraB").Value = SafeStr(rs1.Fields("CameraB"))
            rs2.Fields("GuidingB").Value = SafeStr(rs1.Fields("GuidingB"))
            rs2.Fields("MountB").Value = SafeStr(rs1.Fields("MountB"))
            ' CoolingTempB is copied as the raw field value rather than through SafeStr, so a
            ' numeric value keeps its type. A null or non-numeric value is written as null.
            Dim temp = rs1.Fields("CoolingTempB").Value
            If Not IsDBNull(temp) AndAlso IsNumeric(temp) Then
                rs2.Fields("CoolingTempB").Value = temp
            Else
                rs2.Fields("CoolingTempB").Value = DBNull.Value
            End If
        End If

        ' Update commits the pending AddNew row, and nothing reaches the table before this call.
        rs2.Update()
        rs1.Close()
        rs2.Close()
        db.Close()

        ' IDOrderedList を再構築
        LoadIDListOrdered()


        ' 新しいレコードの位置を現在位置とする
        Me.CurrentIndex = IDOrderedList.FindIndex(Function(x) x.ID = newID)

        ' 新しいレコードを表示し、サムネイル一覧を再読み込みする
        DisplayRecordByID(newID)

        ' The thumbnail window may not exist or may already be disposed, so it is reloaded only
        ' while it is alive.
        If ThumbForm IsNot Nothing AndAlso Not ThumbForm.IsDisposed Then
            ThumbForm.LoadRecordDataEarly()
        End If

    End Sub

    ''' <summary>
    ''' Reads the row for CurrentID into a RecordInfo, passing each column through SafeStr, and
    ''' returns Nothing when no row matches. Only the fields the new-page command copies are filled,
    ''' plus the date text.
    ''' </summary>
    Private Function GetCurrentRecord() As RecordInfo

        Dim db = New DAO.DBEngine().OpenDatabase(dbFileFullPath)
        Dim rs = db.OpenRecordset("SELECT * FROM ImageData WHERE ID = " & CurrentID, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Dim rec As RecordInfo = Nothing
        If Not rs.EOF Then
            rec = New RecordInfo With {
                          .ID = Me.CurrentID,
                          .place = SafeStr(rs.Fields("Location")),
                          .telescope = SafeStr(rs.Fields("Telescope")),
                          .Camera = SafeStr(rs.Fields("Camera")),
                          .Guide = SafeStr(rs.Fields("Guiding")),
                          .Mount = SafeStr(rs.Fields("Mount")),
                          .process = SafeStr(rs.Fields("Processing")),
                          .CoolingTemp = SafeStr(rs.Fields("CoolingTemp")),
                          .DateText = SafeStr(rs.Fields("CaptureDate"))
                      }
        End If
        rs.Close()
        db.Close()

        Return rec

    End Function

    ''' <summary>
    ''' Replaces IDOrderedList with the ID and capture date of every row. Rows are ordered newest
    ''' capture date first and, on equal dates, latest StartTime first. A null ID becomes 0 and a
    ''' null date becomes Date.MinValue, so no row is skipped.
    ''' </summary>
    Private Sub LoadIDListOrdered()

        ' A new list object is assigned rather than clearing the old one, so any other reference
        ' to the old list keeps its old contents.
        IDOrderedList = New List(Of IDDateTimeInfo)()

        Dim db = New DAO.DBEngine().OpenDatabase(dbFileFullPath)
        Dim rs = db.OpenRecordset("SELECT ID, CaptureDate, StartTime FROM ImageData ORDER BY CaptureDate DESC, StartTime DESC", DAO.RecordsetTypeEnum.dbOpenSnapshot)

        While Not rs.EOF
            Dim id As Integer = If(IsDBNull(rs.Fields("ID").Value), 0, CInt(rs.Fields("ID").Value))
            Dim dt As Date = If(IsDBNull(rs.Fields("CaptureDate").Value), Date.MinValue, CDate(rs.Fields("CaptureDate").Value))
            IDOrderedList.Add(New IDDateTimeInfo With {.ID = id, .DateValue = dt})
            rs.MoveNext()
        End While
        rs.Close()
        db.Close()

    End Sub

    ''' <summary>
    ''' Adds a bare row holding only a new ID and the current date and time. The lists are then
    ''' updated in memory instead of reloaded from the database. DispOrderedList is resorted by date
    ''' descending, then ID descending, so a row stamped now lands at index 0 unless another row has
    ''' a later date.
    ''' </summary>
    Public Sub CreateNewRecord()

        ' 新規レコードを作成（IDとCaptureDateのみ）
        Dim newID As Integer = CInt(ExecuteScalar("SELECT Max(ID) + 1 FROM ImageData"))
        Dim today As Date = Date.Now
        ExecuteNonQuery("INSERT INTO ImageData (ID, CaptureDate) VALUES (?, ?)", newID, today)

        ' 最新ID・日付リストを構築（降順）
        IDOrderedList.Add(New IDDateTimeInfo With {.ID = newID, .DateValue = today})
        Me.DispOrderedList = (From x In IDOrderedList
                                Order By x.DateValue Descending, x.ID Descending).ToList()

        Me.CurrentIndex = DispOrderedList.FindIndex(Function(x) x.ID = newID)

        ' CurrentID is set before DisplayRecordByID uses it. CurrentIndex comes from the resorted
        ' list, so the strip is refreshed at the new entry's position.
        Me.CurrentID = newID
        DisplayRecordByID(Me.CurrentID)
        UpdateThumbnailStrip(Me.CurrentIndex)

    End Sub

    ''' <summary>
    ''' Removes the current page from the database, the ID list, the display list, the thumbnail
    ''' window and the back history. Nothing happens unless a record is current, that is CurrentID
    ''' is not 0 and CurrentIndex is not negative. ThumbForm is called without a null check, so
    ''' callers must make sure it exists, as the menu handler does.
    ''' </summary>
    Public Sub DeleteCurrentRecord()

        Dim deleteID As Integer

        If Me.CurrentID <> 0 AndAlso Me.CurrentIndex >= 0 Then

            deleteID = Me.CurrentID

            ' レコードを削除
            ExecuteNonQuery($"DELETE FROM ImageData WHERE ID = {deleteID}")
            ' 削除したページの未保存の変更は捨てる
            IsDirty = False

            ' コレクション再作成
            IDOrderedList.RemoveAll(Function(x) x.ID = deleteID)
            Me.DispOrderedList = (From x In IDOrderedList
                                Order By x.DateValue Descending, x.ID Descending).ToList()

            ' ThumbForm から該当サムネイルを削除
            ThumbForm.DeleteRecordByID(deleteID)

            ' 履歴を消す（表示しているレコードが削除され、表示できない状態になったため）
            RemoveFromNavigationStack(deleteID)

            ' When the last page is gone, both current markers are reset to their no-record
            ' values, 0 and -1. The form is then blanked instead of showing a page.
            If Me.DispOrderedList.Count = 0 Then
                ' 全てのレコードが削除された場合の処理
                Me.CurrentID = 0
                Me.CurrentIndex = -1
                ClearDisplay()
                Exit Sub
            End If

            ' 表示インデックスを修正（一覧の最後を削除した場合は1つ戻る）
            Me.CurrentIndex = Math.Min(Me.CurrentIndex, Me.DispOrderedList.Count - 1)
            ' CurrentIndex stays where it was, so the page that followed the deleted one takes its
            ' place. With five pages, deleting index 1 leaves index 1, the old index 2, while
            ' deleting index 4 gives Math.Min(4, 3) = 3.
            Me.CurrentID = Me.DispOrderedList(Me.CurrentIndex).ID

            ' サムネイル一覧とレコード内容を更新
            DisplayRecordByID(Me.CurrentID)
            UpdateThumbnailStrip(Me.CurrentIndex)

        End If

    End Sub

    ''' <summary>
    ''' Blanks the page's text, picture and date fields and sets CurrentID to 0. CurrentIndex and
    ''' the lists are left unchanged, and the picture box is shown empty on a dark background.
    ''' </summary>
    Public Sub ClearDisplay()

        ' 画面クリア
        lblIDInfo.Text = TranslationHelper.IfEn("NoData", "データなし")
        Me.CurrentID = 0
        picMain.Image = Nothing
        picMain.BackColor = Color.FromArgb(32, 32, 32)
        txtTarget.Text = ""
        rtxMemo.Text = ""
        txtTag.Text = ""
        cboKind.Text = ""
        cboConstellation.Text = ""
        mdtDate.Value = Nothing

    End Sub

    ''' <summary>
    ''' Deletion is refused while ThumbForm is Nothing, because DeleteCurrentRecord calls into it
    ''' unguarded. It also runs only after the user answers Yes.
    ''' </summary>
    Private Sub DeleteCurrentPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteCurrentPageToolStripMenuItem.Click

        ' ThumbFormが開いていない場合は処理しない
        If ThumbForm Is Nothing Then Exit Sub

        If MessageBox.Show(TranslationHelper.IfEn("Are you sure you want to delete this page?", "このページを削除してもよろしいですか？"), TranslationHelper.IfEn("Confirm.", "確認"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then

            DeleteCurrentRecord()

        End If

    End Sub

    ' 一時スタックを使って、指定IDを除いた履歴に組み直す
    Private Sub RemoveFromNavigationStack(targetID As Integer)

        ' Popping into a second stack reverses the order, and popping back reverses it again, so
        ' the remaining IDs keep their order and every occurrence of the target is dropped. For
        ' example, top-to-bottom 5, 9, 5, 2 with 5 removed gives a temp stack of 2, 9 and then 9,
        ' 2 again.
        Dim tempStack As New Stack(Of Integer)()

        ' navigationStack から targetID を除いて一時スタックに退避
        While navigationStack.Count > 0
            Dim id As Integer = navigationStack.Pop()
            If id <> targetID Then
                tempStack.Push(id)
            End If
        End While

        ' 元に戻す処理
        While tempStack.Count > 0
            navigationStack.Push(tempStack.Pop())
        End While

        ' 戻るボタンの有効/無効を更新
        btnBack.Enabled = navigationStack.Count > 0

    End Sub

    ' 指定されたファイルの画像をメイン画面に表示する
    Private Sub ViewImage(filePath As String)

        ' A missing file and a file that fails to load each show an error box. In both cases the
        ' image already shown and its file-name label stay as they were.
        If IO.File.Exists(filePath) Then
            Try
                ' Image.FromFile keeps the file open for as long as picMain holds this image. The image
                ' shown before is released, with its file.
                Dim oldImage As Image = picMain.Image
                ' The old image is disposed only after the new one is assigned, so the picture box
                ' never holds a disposed image.
                picMain.Image = Image.FromFile(filePath)
                oldImage?.Dispose()
                Me.lblOriginalFilename.Text = Path.GetFileName(filePath)
            Catch ex As Exception
                MessageBox.Show(TranslationHelper.IfEn("Failed To load the image.", "画像の読み込みに失敗しました。") & vbCrLf & ex.Message, TranslationHelper.IfEn("Error", "エラー"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            MessageBox.Show(TranslationHelper.IfEn("Image file not found.", "画像ファイルが見つかりません。"), TranslationHelper.IfEn("Error", "エラー"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub ContextMenuStripMainImage_Opening(sender As Object, e As ComponentModel.CancelEventArgs) Handles ContextMenuStripMainImage.Opening

        ' クリップボードにイメージがある場合のみ、ペースト操作を有効化
        Me.PasteFromClipboardToolStripMenuItem.Enabled = Clipboard.ContainsImage()

    End Sub

    ''' <summary>
    ''' Writes a clipboard image into a slot of the current page. It saves the image and a thumbnail
    ''' as JPEG files in an img folder beside the database, then records the file name and the
    ''' selected slot in the row. Finally it redisplays the page and rereads the search window.
    ''' </summary>
    Private Sub ProcessClipboardImage()

        ' 有効な画像が利用できない場合には終了
        If Not Clipboard.ContainsImage() Then
            MessageBox.Show(TranslationHelper.IfEn("There is no image in the clipboard.", "クリップボードに画像がありません。"), TranslationHelper.IfEn("Info", "情報"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' イメージ取得
        Dim img As Image = Clipboard.GetImage()

        ' 選択中のインデックスと各画像スロットのファイル名を取得
        Dim selectedIndex As Integer = SafeInt(GetFieldValue("SelectedImageIndex"))
        Dim imageFileNames As String() = {
            GetFieldValue("ImageA"),
            GetFieldValue("ImageB"),
            GetFieldValue("ImageC"),
            GetFieldValue("ImageD")
        }

        Dim overwriteIndex As Integer = -1

        ' Slots are chosen in this order: all empty goes to A, an empty selected slot is used, all
        ' full asks before overwriting the selected slot, and otherwise the first empty slot is
        ' taken. For example, with A and B filled, C empty, D filled and B selected, C (index 2)
        ' is chosen.
        Dim AllEmpty = imageFileNames.All(Function(fn) String.IsNullOrEmpty(fn))
        Dim AllFilled = imageFileNames.All(Function(fn) fn <> "")

        If AllEmpty Then
            ' すべて未登録なら最初のスロット（A)に追加
            overwriteIndex = 0

        ElseIf imageFileNames(selectedIndex) = "" Then
            ' 選択されたスロットが空なら、そこに追加
            overwriteIndex = selectedIndex
        Else
            If AllFilled Then
                ' すべて記録済みなら確認して上書き or 中止
                If MessageBox.Show(TranslationHelper.IfEn("All image slots are full. Do you want to overwrite the current image?", "すべての画像スロットが埋まっています。現在の画像に上書きしますか？"), TranslationHelper.IfEn("Confirm.", "確認"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    overwriteIndex = selectedIndex
                Else
                    Exit Sub
                End If
            Else
                ' 空いているスロットの中から最初の未使用を探す
                overwriteIndex = Array.FindIndex(imageFileNames, Function(fn) fn = "")
            End If
        End If


        If overwriteIndex >= 0 Then
            ' File names are the ID padded to five digits, with the slot letter added for B to D
            ' only. ID 42 gives 00042.jpg for slot A and 00042C.jpg for slot C, and an overwrite
            ' targets the same path as before.
            Dim newFileName As String = CurrentID.ToString("00000") &
                If(overwriteIndex = 0, "", Chr(65 + overwriteIndex).ToString) & ".jpg"

            ' 保存パス（DB同階層の img フォルダ）
            Dim imgFolder As String = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "img")
            Dim thumbFolder As String = Path.Combine(imgFolder, "Thumb")
            Dim newPath As String = Path.Combine(imgFolder, newFileName)
            Dim thumbPath As String = Path.Combine(thumbFolder, newFileName)

            ' 保存先フォルダ確保
            Directory.CreateDirectory(imgFolder)
            ' CreateDirectory does nothing when the folder already exists, so it can run on every
            ' paste.
            Directory.CreateDirectory(thumbFolder)

            ' 保存（JPEG形式で保存）
            img.Save(newPath, Imaging.ImageFormat.Jpeg)
            ' The thumbnail goes into the Thumb subfolder under the same file name as the full
            ' image, so one stored name locates both.
            Using thumbImage As Image = ImageHelper.CreateThumbnail(img, 120)
                thumbImage.Save(thumbPath, Imaging.ImageFormat.Jpeg)
            End Using
            ' The clipboard image is disposed only after both saves, since the thumbnail is made
            ' from it.
            img.Dispose()

            ' Accessレコード更新
            Dim db = New DAO.DBEngine().OpenDatabase(dbFileFullPath)
            Dim rs As DAO.Recordset = db.OpenRecordset("ImageData", DAO.RecordsetTypeEnum.dbOpenDynaset)
            ' The row is located by ID in the dynaset. If it is missing, the files stay written
            ' but no column changes.
            rs.FindFirst($"ID = {CurrentID}")
            If Not rs.NoMatch Then
                rs.Edit()
                ' The column name uses the same letter as the file name, so slot 2 writes ImageC.
                ' SelectedImageIndex is moved to the slot just written.
                rs.Fields($"Image{Chr(65 + overwriteIndex)}").Value = newFileName
                rs.Fields("SelectedImageIndex").Value = overwriteIndex
                rs.Update()
            End If
            rs.Close()
            db.Close()

            ' After the row changes, the ID list is rebuilt and the date-change handler is run
            ' directly with no event arguments. The page is then redrawn from the database.
            LoadIDListOrdered()

            mdtDate_ValueChanged(Me, Nothing)
            DisplayRecordByID(CurrentID)

            ' The search window rereads the rows so it receives the slot just written.
            RefreshThumbFormRecord()

        End If

    End Sub

    ''' <summary>
    ''' Returns one column of the current row as text through SafeStr, or an empty string when no
    ''' row has CurrentID. The field name is placed into the SQL as given, so it must be a plain
    ''' column name, and each call opens and closes its own database connection.
    ''' </summary>
    Private Function GetFieldValue(fieldName As String) As String

        Dim result = ""
        Dim db = New DAO.DBEngine().OpenDatabase(dbFileFullPath)
        Dim rs = db.OpenRecordset($"Select {fieldName} FROM ImageData WHERE ID = {CurrentID}", DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rs.EOF Then
            result = SafeStr(rs.Fields(fieldName))
        End If
        rs.Close()
        db.Close()

        Return result

    End Function


    ''' <summary>
    ''' Ctrl+V keeps its normal text paste in a text box or an editable combo box. Anywhere else a
    ''' clipboard image is pasted into the page, and True reports the key as handled so no control
    ''' also receives it. Without an image the key goes on to the base handler, and because the
    ''' comparison is exact, Ctrl+Shift+V is not caught.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean

        If keyData = (Keys.Control Or Keys.V) Then

            ' 現在のフォーカスのあるコントロールを取得
            Dim focused As Control = FindFocusedControl(Me)
            If TypeOf focused Is TextBox OrElse (TypeOf focused Is ComboBox AndAlso DirectCast(focused, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList) Then
                ' テキストボックスや編集可能なコンボボックスにフォーカスがある場合は通常処理へ
                Return MyBase.ProcessCmdKey(msg, keyData)
            Else
                If Clipboard.ContainsImage() Then
                    Me.ProcessClipboardImage()
                    Return True ' 処理済みとして通知
                End If
            End If

        End If

        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    ''' <summary>
    ''' Walks down from parent through whichever child contains focus until it reaches the control
    ''' that is focused itself. If no child is focused or contains focus, parent itself is returned.
    ''' </summary>
    Private Function FindFocusedControl(parent As Control) As Control
        For Each ctrl As Control In parent.Controls
            If ctrl.Focused Then
                Return ctrl
            ElseIf ctrl.ContainsFocus Then
                Return FindFocusedControl(ctrl)
            End If
        Next
        Return parent
    End Function

    ' イメージをＤ＆Ｄ操作された場合の処理
    Private Sub PictureBox_DragEnter(sender As Object, e As DragEventArgs) Handles picMain.DragEnter, panVariationA.DragEnter, panVariationB.DragEnter, panVariationC.DragEnter, panVariationD.DragEnter, picVariationA.DragEnter, picVariationB.DragEnter, picVariationC.DragEnter, picVariationD.DragEnter

        ' The effect is set only for file-list data. The drop is allowed only if every file ends
        ' in .jpg, .jpeg, .tif or .tiff, compared in lower case.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim files = CType(e.Data.GetData(DataFormats.FileDrop), String())

            ' 画像ファイルだけを対象にしたい場合は拡張子で判定
            Dim allowedExtensions = {".jpg", ".jpeg", ".tif", ".tiff"}
            If files.All(Function(f) allowedExtensions.Contains(System.IO.Path.GetExtension(f).ToLower())) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only the first dropped file is used, and the sender's position in the array decides the
    ''' action. Picture boxes at 0–3 save straight into slots A–D, while panels at 4–7 map to the
    ''' same slots by subtracting 4 and save only when that slot has no file yet. For example,
    ''' dropping on panVariationC gives index 6, slot 2 and column ImageC.
    ''' </summary>
    Private Sub PictureBox_DragDrop(sender As Object, e As DragEventArgs) Handles panVariationA.DragDrop, panVariationB.DragDrop, panVariationC.DragDrop, panVariationD.DragDrop, picVariationA.DragDrop, picVariationB.DragDrop, picVariationC.DragDrop, picVariationD.DragDrop

        Dim files = CType(e.Data.GetData(DataFormats.FileDrop), String())
        If files.Length = 0 Then Return

        Dim originalPath = files(0) ' とりあえず最初の1枚を対象
        Dim variationIndex = Array.IndexOf(
            {picVariationA, picVariationB, picVariationC, picVariationD, panVariationA, panVariationB, panVariationC, panVariationD}, sender)
        ' variationIndex は 0～3（バリエーション画像）か、4～7（空枠）、それ以外（-1）を意味

        ' ファイルの拡張子を調べる
        Dim ext = IO.Path.GetExtension(originalPath).ToLower()

        ' TIFF（.tif/.tiff）形式の場合のみ、JPEGに変換して処理
        Dim targetPath As String = originalPath

        ' TIFF is re-encoded to a quality-90 JPEG in the temp folder under a unique name.
        ' targetPath then points at the copy while originalPath is still passed alongside it, and
        ' the copy is deleted after use because the two paths differ.
        If ext = ".tif" OrElse ext = ".tiff" Then
            ' .tiff形式の場合の特殊処理
            ' .tiff形式（仕様）には多数のカラーフォーマットやエンコード形式があり、.NET（Framework/Core）での読み込み・保存は互換性問題が発生しやすい
            ' TIFF画像をJPEG形式で一時保存し、そのファイルを使って処理する
            targetPath = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".jpg")
            Using img = Image.FromFile(originalPath)
                Dim jpegCodec = ImageCodecInfo.GetImageEncoders().FirstOrDefault(Function(c) c.MimeType = "image/jpeg")
                Dim encParams As New EncoderParameters(1)
                encParams.Param(0) = New EncoderParameter(Encoder.Quality, 90L)
                img.Save(targetPath, jpegCodec, encParams)
            End Using

        ElseIf ext <> ".jpg" AndAlso ext <> ".jpeg" Then
            MessageBox.Show(TranslationHelper.IfEn("Please drop an image In JPEG Or TIFF format.", "JPEGまたはTIFF形式の画像をドロップしてください。"), TranslationHelper.IfEn("Unsupported format", "対応形式外"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If variationIndex >= 0 AndAlso variationIndex < 4 Then
            ' バリエーション画像へのDrag and Drop
            SaveDroppedImageToSlot(targetPath, variationIndex, originalPath)
        ElseIf variationIndex >= 4 AndAlso variationIndex < 8 Then
            ' 空の黒枠へのドロップ（未保存の場合のみ保存）
            Dim slotIndex As Integer = variationIndex - 4
            Dim letter = Chr(65 + slotIndex)
            If String.IsNullOrEmpty(GetFieldValue($"Image{letter}")) Then
                SaveDroppedImageToSlot(targetPath, slotIndex, originalPath)
            End If
        Else
            ' 表示だけする場合
            LoadImageFromFile(targetPath, originalPath)
        End If

        ' 一時ファイルを削除
        If targetPath <> originalPath AndAlso IO.File.Exists(targetPath) Then IO.File.Delete(targetPath)

        ' ページに処理が戻った時にメニューバーにフォーカスが残っているとキーイベントが反応しないため設定を外す
        DefaultFocus()

    End Sub

    Private Sub DefaultFocus()
        ' フォーカスを対象名の入力欄に戻し、選択を解除する
        Me.txtTarget.Focus()
        Me.txtTarget.SelectionStart = 0
        Me.txtTarget.SelectionLength = 0
    End Sub


End Class
