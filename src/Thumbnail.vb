' Shows image records from a Jet database as a grid of thumbnail panels and filters them by
' keywords, a logical expression or a raw SQL WHERE clause, plus a minimum favorite level. On
' first load, every needed column is read once through OLE DB into cached RecordInfo lists. Each
' search then asks the database through DAO only for matching IDs, maps those IDs back onto the
' cached records, and rebuilds the panels in FlowPanel. Each panel carries its RecordInfo in Tag,
' and highlighting, updating and deleting find panels that way. The star labels' colors hold the
' favorite threshold, and search history is a stack of at most ten entries saved with SaveSetting.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text.RegularExpressions
Public Class Thumbnail
    ''' <summary>
    ''' Must be set before the form loads, because Load derives imageFolder from it and reads all
    ''' records from this file.
    ''' </summary>
    Public dbFileFullPath As String = "D:\Documents\AstroNote\AstroNote2.MDB"
    ''' <summary>
    ''' Set in Load to the "img\Thumb" folder beside the database file; LoadThumbnailImage joins
    ''' each record's FileName onto it.
    ''' </summary>
    Private imageFolder As String
    ''' <summary>
    ''' Used as the panel width and as the height of the image area; the date label sits below at
    ''' this offset, so each panel is 120 x 136.
    ''' </summary>
    Private Const ThumbnailSize As Integer = 120
    ''' <summary>
    ''' Inset of the PictureBox on every side, giving a 112 x 112 image area; GenerateThumbnails
    ''' scales to the same 112.
    ''' </summary>
    Private Const MarginSize As Integer = 4
    Public Event ClickThumbnail(sender As Object, e As ThumbnailEventArgs)
    Public Event DoubleClickThumbnail(sender As Object, e As ThumbnailEventArgs)
    Public Event InitializationCompleted(sender As Object, e As EventArgs)
    Public Event RecordDeleted(id As Integer)
    ''' <summary>
    ''' Filled by LoadRecordDataEarly. UpdateRecord replaces entries here by ID, and the delete
    ''' helper also receives this list.
    ''' </summary>
    Private records As New List(Of RecordInfo) ' DB から読み込んだ全件
    ''' <summary>
    ''' Searches resolve database IDs against this list. It is a separate List built from records,
    ''' but it holds the same RecordInfo objects.
    ''' </summary>
    Private allRecords As New List(Of RecordInfo) ' 全件データ
    Private tooltip As New ToolTip()
    Private InitTimer As New Timer With {.Interval = 100}
    ''' <summary>
    ''' Makes the first-show search run only once, since closing by the user normally hides the form
    ''' and a later Show raises Shown again.
    ''' </summary>
    Private firstShown As Boolean = False
    ''' <summary>
    ''' -1 means nothing is highlighted. CreateThumbnailPanel checks it, so a highlight survives a
    ''' search that rebuilds every panel.
    ''' </summary>
    Public Property HighlightID As Integer = -1
    ''' <summary>
    ''' The top of the stack is the most recent search; UpdateComboBoxItems and SaveSearchHistory
    ''' both list it top-first.
    ''' </summary>
    Private SearchStack As New Stack(Of String)
    ''' <summary>
    ''' Set by LoadRecordDataEarly, so a caller that loads the data before the form is shown keeps
    ''' Load from reading the database a second time.
    ''' </summary>
    Private dataLoaded As Boolean = False
    ''' <summary>
    ''' Threshold remembered when entering SQL mode, because the stars are greyed there; it is
    ''' restored when leaving SQL mode.
    ''' </summary>
    Private savedFavoriteLevel As Integer = 0
    ''' <summary>
    ''' CheckedChanged fires on both the radio button that loses its check and the one that gains
    ''' it, so the last mode is kept to act on real changes only.
    ''' </summary>
    Private previousIsSQLMode As Boolean = False
    Private Sub Thumbnail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A zero width or height means no size has been saved yet, so the designer size is kept; a
        ' maximized or minimized window is not resized.
        If My.Settings.ThumbnailFormSize.Width > 0 AndAlso My.Settings.ThumbnailFormSize.Height > 0 Then
            If Me.WindowState = FormWindowState.Normal Then Me.Size = My.Settings.ThumbnailFormSize
        End If
        txtMaxResult.Text = My.Settings.MaxSearchResult.ToString()
        ' チェックボックスの状態復元
        chkSearchField1.Checked = My.Settings.chkSearchField1
        chkSearchField2.Checked = My.Settings.chkSearchField2
        chkSearchField3.Checked = My.Settings.chkSearchField3
        chkSearchField4.Checked = My.Settings.chkSearchField4
        chkSearchField5.Checked = My.Settings.chkSearchField5
        chkSearchField6.Checked = My.Settings.chkSearchField6
        chkSearchField7.Checked = My.Settings.chkSearchField7
        chkSearchField8.Checked = My.Settings.chkSearchField8
        chkSearchField9.Checked = My.Settings.chkSearchField9
        chkSearchField10.Checked = My.Settings.chkSearchField10
        chkSearchField11.Checked = My.Settings.chkSearchField11
        FlowPanel.BackColor = Color.FromArgb(&H10, &H10, &H10)
        ' Computed before any panel exists, because CreateThumbnailPanel loads images from this
        ' folder straight away.
        imageFolder = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "img\Thumb")
        If Not dataLoaded Then LoadRecordDataEarly() ' 二重ロード防止
        ' -- 任意の初期処理（軽量に）
        ' Find the favorite stars
        For i As Integer = 0 To 5
            ' Find with True searches nested containers too, so stars inside panels or group boxes
            ' are found.
            Dim lbl = TryCast(Me.Controls.Find($"lblStar{i}", True).FirstOrDefault, Label)

            If lbl IsNot Nothing Then
                ' Store the initial state
                lbl.Tag = i

                ' Subscribe to click events
                AddHandler lbl.Click, AddressOf lblStar_Click
            End If
        Next
        TranslationHelper.ApplyTranslationToForm(Me)
        Me.Text = TranslationHelper.IfEn("Search Images", "画像検索")
        tooltip.AutoPopDelay = 5000 ' ツールチップの表示時間（ms）
        tooltip.InitialDelay = 1000 ' 初回表示までの遅延（ms）
        tooltip.ReshowDelay = 500   ' 次のツールチップが表示されるまでの遅延（ms）
        tooltip.ShowAlways = True   ' 常に表示（フォーカスがなくても表示）
        tooltip.SetToolTip(Me, "フォームのツールチップテスト") ' テスト用に追加
        LoadSearchHistory()
    End Sub
    ''' <summary>
    ''' Rebuilds the history stack and the dropdown from one pipe-joined setting string. On any
    ''' exception the history starts empty rather than half-filled.
    ''' </summary>
    Private Sub LoadSearchHistory()
        Try
            Dim savedItems As String = GetSetting("AstroNote2", "Config", "SearchBoxItems", "")
            SearchStack.Clear()
            searchBox.Items.Clear()
            If Not String.IsNullOrEmpty(savedItems) Then
                Dim items = savedItems.Split("|"c)
                ' SaveSearchHistory writes the stack top-first, so the pieces are pushed in
                ' reverse: "a|b|c" pushes c, then b, then a, which leaves "a" on top as it was
                ' when saved. Empty pieces are skipped.
                For i As Integer = items.Length - 1 To 0 Step -1
                    If Not String.IsNullOrEmpty(items(i)) Then
                        SearchStack.Push(items(i))
                    End If
                Next
                UpdateComboBoxItems()
            End If
        Catch ex As Exception
            SearchStack.Clear()
            searchBox.Items.Clear()
        End Try
    End Sub
    ''' <summary>
    ''' On the first show, fills the grid with an empty-query search, which lists favorite records
    ''' newest first.
    ''' </summary>
    Private Sub Thumbnail_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not firstShown Then
            ' HandleIdle removes itself on the first idle event, so this subscription lasts for
            ' one idle pass only.
            AddHandler Application.Idle, AddressOf HandleIdle
            firstShown = True
            Dim limitCount As Integer = 50
            ' TryParse sets limitCount to 0 when it fails, so the default of 50 has to be put back
            ' explicitly.
            If Not Integer.TryParse(txtMaxResult.Text, limitCount) Then limitCount = 50
            PerformSearch("", limitCount)
        End If
        Activate()
    End Sub

    ''' <summary>
    ''' Both FormClosing handlers run on every close attempt, so the settings are saved here even
    ''' when Form1_FormClosing cancels the close and only hides the form.
    ''' </summary>
    Private Sub Thumbnail_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' チェックボックスの状態保存
        My.Settings.chkSearchField1 = chkSearchField1.Checked
        My.Settings.chkSearchField2 = chkSearchField2.Checked
        My.Settings.chkSearchField3 = chkSearchField3.Checked
        My.Settings.chkSearchField4 = chkSearchField4.Checked
        My.Settings.chkSearchField5 = chkSearchField5.Checked
        My.Settings.chkSearchField6 = chkSearchField6.Checked
        My.Settings.chkSearchField7 = chkSearchField7.Checked
        My.Settings.chkSearchField8 = chkSearchField8.Checked
        My.Settings.chkSearchField9 = chkSearchField9.Checked
        My.Settings.chkSearchField10 = chkSearchField10.Checked
        My.Settings.chkSearchField11 = chkSearchField11.Checked
        ' txtMaxResult.Text を Integer に変換して保存
        Dim maxCount As Integer
        ' Text that is not an integer leaves the previously saved maximum in place.
        If Integer.TryParse(txtMaxResult.Text, maxCount) Then
            My.Settings.MaxSearchResult = maxCount
        End If
        My.Settings.Save()
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
    ''' <summary>
    ''' A close by the user only hides the form, which keeps the cached records and the current
    ''' results for the next Show. If no MainForm is open, the null-conditional yields Nothing, the
    ''' If gives False, and the form still hides. Closes from code or at application shutdown go
    ''' through.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim mainFormDisposed As Boolean = If(Application.OpenForms.OfType(Of MainForm).FirstOrDefault()?.IsDisposed, False)
        If Not mainFormDisposed AndAlso e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub
    Private Sub HandleIdle(sender As Object, e As EventArgs)
        RemoveHandler Application.Idle, AddressOf HandleIdle
    End Sub
    ''' <summary>
    ''' Clears the old highlight before applying the new one. More than one panel may carry the same
    ''' ID, so every matching panel is restyled.
    ''' </summary>
    Public Sub HighlightThumbnailByID(id As Integer)
        ' Un-highligt previous node(s), if any.
        If HighlightID >= 0 Then
            For Each pnl In FindAllPanelsByID(HighlightID)
                ResetLabelStyle(pnl)
            Next
        End If
        ' highlight the selected record.
        For Each pnl In FindAllPanelsByID(id)
            HighlightLabelStyle(pnl)
        Next
        HighlightID = id
    End Sub
    Private Function FindAllPanelsByID(id As Integer) As List(Of Panel)
        Dim matchingPanels As New List(Of Panel)
        ' Every child of FlowPanel is assumed to be a Panel, because the For Each casts each
        ' control to Panel.
        For Each pnl As Panel In FlowPanel.Controls
            Dim rec As RecordInfo = TryCast(pnl.Tag, RecordInfo)
            If rec IsNot Nothing AndAlso rec.ID = id Then
                matchingPanels.Add(pnl)
            End If
        Next
        Return matchingPanels
    End Function
    Private Sub HighlightLabelStyle(pnl As Panel)
        ' 対応するパネル内のラベルを探して色を変える
        Dim lbl As Label = pnl.Controls.OfType(Of Label)().FirstOrDefault()
        If lbl IsNot Nothing Then
            lbl.ForeColor = Color.Yellow ' ハイライト（例：黄色）
            lbl.Font = New Font(lbl.Font.FontFamily, lbl.Font.Size, FontStyle.Bold)
        End If
    End Sub
    Private Sub ResetLabelStyle(pnl As Panel)
        ' 対応するパネル内のラベルを探して色を戻す
        Dim lbl As Label = pnl.Controls.OfType(Of Label)().FirstOrDefault()
        If lbl IsNot Nothing Then
            lbl.ForeColor = Color.White
            lbl.Font = New Font(lbl.Font.FontFamily, lbl.Font.Size, FontStyle.Regular)
        End If
    End Sub
    ''' <summary>
    ''' Loads images only for panels whose PictureBox is still empty, from the first panel up to
    ''' count panels. For example, count 10 with 4 panels gives indexes 0..3, and with no panels the
    ''' range 0 to -1 runs nothing.
    ''' </summary>
    Private Sub LoadFirstVisibleThumbnails(count As Integer)
        Dim visiblePanels = Math.Min(count - 1, FlowPanel.Controls.Count - 1)
        For i As Integer = 0 To visiblePanels
            Dim pnl = TryCast(FlowPanel.Controls(i), Panel)
            If pnl IsNot Nothing Then
                Dim pb = pnl.Controls.OfType(Of PictureBox)().FirstOrDefault()
                If pb IsNot Nothing AndAlso pb.Image Is Nothing Then
                    LoadThumbnailImage(pb)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Reads every row once, newest first, into RecordInfo objects, then copies the list into
    ''' allRecords and raises InitializationCompleted. Exceptions from opening or filling the
    ''' connection are not caught here and reach the caller.
    ''' </summary>
    Public Sub LoadRecordDataEarly()
        Dim sw As New Stopwatch()
        sw.Start()
        ' DB から全件の必要情報を取得
        Dim connStr As String = $"Provider=Microsoft.Jet.OLEDB.4.0;Data Source={dbFileFullPath};"
        Using conn As New OleDbConnection(connStr)
            conn.Open()
            ' StartTime is used only for ordering, to separate images captured on the same date;
            ' it is not loaded into RecordInfo.
            Dim sql As String = "SELECT ID, CaptureDate, Title, Location, Memo, Tags, ObjectType, Constellation, Camera, Guiding, Mount, Telescope, Processing, ImageA, ImageB, ImageC, ImageD, SelectedImageIndex, Favorite FROM ImageData ORDER BY CaptureDate DESC, StartTime DESC"
            Dim da As New OleDbDataAdapter(sql, conn)
            Dim dt As New DataTable()
            da.Fill(dt)
            sw.Stop()
            sw.Start()
            records.Clear()
            For Each row As DataRow In dt.Rows
                Dim selectedIndexValue As Integer = SafeGetInt(row, "SelectedImageIndex", 0)
                ' Keeps the index within the four image columns, for example 7 becomes 3 and -2
                ' becomes 0, so the Select Case below always picks one of them.
                selectedIndexValue = Math.Max(0, Math.Min(3, selectedIndexValue))
                Dim imgA As String = SafeGetString(row, "ImageA")
                Dim imgB As String = SafeGetString(row, "ImageB")
                Dim imgC As String = SafeGetString(row, "ImageC")
                Dim imgD As String = SafeGetString(row, "ImageD")
                Dim selectedImage As String = ""
                Select Case selectedIndexValue
                    Case 0 : selectedImage = imgA
                    Case 1 : selectedImage = imgB
                    Case 2 : selectedImage = imgC
                    Case 3 : selectedImage = imgD
                End Select

                ' A missing or unreadable CaptureDate gives DateTime.MinValue, which this format
                ' shows as year 0001.
                records.Add(New RecordInfo With {
                    .ID = SafeGetInt(row, "ID"),
                    .DateText = SafeGetDate(row, "CaptureDate").ToString("yyyy/MM/dd"),
                    .TargetName = SafeGetString(row, "Title"),
                    .place = SafeGetString(row, "Location"),
                    .Memo = SafeGetString(row, "Memo"),
                    .Tags = SafeGetString(row, "Tags"),
                    .TypeName = SafeGetString(row, "ObjectType"),
                    .Constellation = SafeGetString(row, "Constellation"),
                    .Camera = SafeGetString(row, "Camera"),
                    .Guide = SafeGetString(row, "Guiding"),
                    .Mount = SafeGetString(row, "Mount"),
                    .telescope = SafeGetString(row, "Telescope"),
                    .process = SafeGetString(row, "Processing"),
                    .FileName = selectedImage,
                    .FileNameA = imgA,
                    .FileNameB = imgB,
                    .FileNameC = imgC,
                    .FileNameD = imgD,
                    .SelectedImageIndex = selectedIndexValue,
                    .Favorite = SafeGetInt(row, "Favorite")
                })
            Next
        End Using
        ' allRecords にも同じデータをセット
        sw.Stop()
        ' allRecords gets its own List, so later changes to which items each list holds stay
        ' separate, while both still point at the same RecordInfo objects.
        allRecords = records.ToList()
        ' Set before the event is raised, so handlers that call back into the form see the data as
        ' loaded.
        dataLoaded = True
        RaiseEvent InitializationCompleted(Me, EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' Returns "" for a missing column or a DBNull value and trims any other value, so callers
    ''' never get Nothing.
    ''' </summary>
    Private Function SafeGetString(row As DataRow, columnName As String) As String
        If row.Table.Columns.Contains(columnName) AndAlso Not IsDBNull(row(columnName)) Then
            Return row(columnName).ToString().Trim()
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Parses the value's text form, so a value such as "3.5" falls back to defaultValue instead of
    ''' being rounded.
    ''' </summary>
    Private Function SafeGetInt(row As DataRow, columnName As String, Optional defaultValue As Integer = 0) As Integer
        If row.Table.Columns.Contains(columnName) AndAlso Not IsDBNull(row(columnName)) Then
            Dim result As Integer
            If Integer.TryParse(row(columnName).ToString(), result) Then
                Return result
            End If
        End If
        Return defaultValue
    End Function
    ''' <summary>
    ''' Converts the value to text and parses it back with the current culture; anything missing or
    ''' unparsable becomes DateTime.MinValue.
    ''' </summary>
    Private Function SafeGetDate(row As DataRow, columnName As String) As DateTime
        If row.Table.Columns.Contains(columnName) AndAlso Not IsDBNull(row(columnName)) Then
            Dim result As DateTime
            If DateTime.TryParse(row(columnName).ToString(), result) Then
                Return result
            End If
        End If
        Return DateTime.MinValue
    End Function
    ''' <summary>
    ''' Maps 0..3 to the image column names; any other index throws IndexOutOfRangeException.
    ''' </summary>
    Private Function indexToField(index As Integer) As String
        Dim fieldNames As String() = {"ImageA", "ImageB", "ImageC", "ImageD"}
        Return fieldNames(index)
    End Function
    Private Sub CreatePlaceholders()
        ' Removes the panels without disposing them, unlike the cleanup at the start of
        ' PerformSearch.
        FlowPanel.Controls.Clear()
    End Sub
    ''' <summary>
    ''' Expects the PictureBox Tag to be a RecordInfo; DirectCast throws otherwise. If the file is
    ''' missing, for example when FileName is empty and the path is only the folder, the picture
    ''' stays empty.
    ''' </summary>
    Private Sub LoadThumbnailImage(pb As PictureBox)
        Dim rec As RecordInfo = DirectCast(pb.Tag, RecordInfo)
        Dim filePath As String = Path.Combine(imageFolder, rec.FileName)
        If File.Exists(filePath) Then
            Try
                If pb.Image IsNot Nothing Then
                    pb.Image.Dispose()
                    pb.Image = Nothing
                End If
                ' ファイルストリームから Image を読み込み、すぐに Bitmap にコピー
                Using fs As New FileStream(filePath, FileMode.Open, FileAccess.Read)
                    ' The image is copied into a new Bitmap so the stream and the file can be
                    ' closed at once; an Image made with FromStream needs its stream to stay open
                    ' while it is in use. Read or decode errors are swallowed and leave the box
                    ' blank.
                    Using img As Image = Image.FromStream(fs)
                        pb.Image = New Bitmap(img)
                    End Using
                End Using
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim query = searchBox.Text.Trim()
        Dim limitCount As Integer = 50
        If Not Integer.TryParse(txtMaxResult.Text, limitCount) Then limitCount = 50
        PerformSearch(query, limitCount)
        Activate()
    End Sub
    Private Sub SearchBox_KeyDown(sender As Object, e As KeyEventArgs) Handles searchBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' SuppressKeyPress stops the Enter key from reaching the combo box, so it neither
            ' beeps nor acts on the key.
            e.SuppressKeyPress = True
            ' btnSearchボタンのクリックイベントを呼び出す
            btnSearch_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Wraps every run of letters, digits, ".", "-", "_", "/" and kana or kanji in braces, except
    ''' the words AND, OR and NOT in any case. For example, "M31 and (nebula OR NOTE)" becomes
    ''' "M31"→"{M31} and ({nebula} OR {NOTE})". NOTE is wrapped because NOT is followed by a letter,
    ''' so no word boundary follows it. Parentheses are outside the character class and stay as
    ''' grouping.
    ''' </summary>
    Private Function MarkKeywordsRegex(expression As String) As String
        ' キーワードをマークする正規表現パターン
        ' 数字・アルファベット・記号（. - _など）・日本語（ひらがな、カタカナ、漢字）を許可
        ' ただし、AND, OR, NOT はキーワード扱いしない
        Dim pattern As String = "\b(?!AND\b|OR\b|NOT\b)([A-Za-z0-9.\-_/\u3040-\u309F\u30A0-\u30FF\u4E00-\u9FAF]+)\b"
        Return Regex.Replace(expression, pattern, "{$1}", RegexOptions.IgnoreCase)
    End Function
    ''' <summary>
    ''' Returns the text inside each brace pair in order of appearance, keeping duplicates; "{M31}
    ''' AND {M31}" gives two entries.
    ''' </summary>
    Private Function ExtractKeywords(markedExpression As String) As String()
        ' {} で囲まれた文字列を抽出
        Dim matchPattern As String = "\{([^}]+)\}"
        Dim matches = Regex.Matches(markedExpression, matchPattern)
        ' リスト化
        Dim keywords As New List(Of String)
        For Each m As Match In matches
            keywords.Add(m.Groups(1).Value) ' {} を除いたキーワードを追加
        Next
        Return keywords.ToArray() ' 配列として返す
    End Function
    ''' <summary>
    ''' Disposes the current panels, gets matching IDs through one of three query paths, and builds
    ''' a panel for each cached record found. The branch is chosen by query, but the keyword branch
    ''' builds its expression from the search box text. History is updated only when no database
    ''' error occurred.
    ''' </summary>
    Public Sub PerformSearch(query As String, maxCount As Integer)
        Dim IsSqlOK As Boolean = True
        ' The controls are copied to an array before Clear, so they can still be disposed after
        ' FlowPanel no longer owns them.
        Dim oldPanels = FlowPanel.Controls.Cast(Of Control)().ToArray()
        FlowPanel.Controls.Clear()
        ' The old panels are released: their tooltips, thumbnail bitmaps and window handles.
        For Each oldPanel In oldPanels
            ' Append adds the panel itself, so its own tooltip is cleared as well as those of its
            ' PictureBox and Label.
            For Each ctrl In oldPanel.Controls.Cast(Of Control)().Append(oldPanel)
                tooltip.SetToolTip(ctrl, Nothing)
                If TypeOf ctrl Is PictureBox Then DirectCast(ctrl, PictureBox).Image?.Dispose()
            Next
            oldPanel.Dispose()
        Next
        Dim results As New List(Of RecordInfo)
        ' Read from the star colors; after entering SQL mode the stars are silver, so this gives
        ' 0.
        Dim threshold As Integer = GetFavoriteThreshold()
        Dim expression As String = searchBox.Text
        expression = Regex.Replace(expression, "/\*.*?\*/", "", RegexOptions.Singleline) ' ブロックコメント削除
        expression = Regex.Replace(expression, "//.*$", "", RegexOptions.Multiline) ' 行末コメント削除
        expression = expression.Trim()
        ' With an empty query, lists up to maxCount records at or above the favorite threshold,
        ' newest capture first.
        If String.IsNullOrWhiteSpace(query) Then
            ' クエリが空文字列の場合、お気に入りレベル以上のものを新しい順に表示する
            Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(dbFileFullPath)
            ' 検索クエリの構築
            Dim sql As String = $"SELECT TOP {maxCount} ID FROM ImageData WHERE Favorite >= {threshold} ORDER BY CaptureDate DESC"
            ' 検索実行
            Dim rs As DAO.Recordset = db.OpenRecordset(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            ' Each ID is looked up in the cached list. IDs missing from the cache, such as rows
            ' added after the load, are skipped, and the loop stops after maxCount matches.
            While Not rs.EOF
                If Not IsDBNull(rs.Fields.Item("ID").Value) Then
                    Dim id As Integer = CInt(rs.Fields.Item("ID").Value)
                    Dim rec = allRecords.FirstOrDefault(Function(r) r.ID = id)
                    If rec IsNot Nothing Then
                        results.Add(rec)
                        If results.Count >= maxCount Then Exit While
                    End If
                End If
                rs.MoveNext()
            End While
            rs.Close()
            db.Close()
        Else
            ' クエリが空文字列でない場合は、通常の検索を実行する
            If radSQL.Checked Then
                Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(dbFileFullPath)
                Try
                    ' There is no TOP here, so the maxCount limit comes only from the Exit While
                    ' in the loop.
                    Dim sql As String = $"SELECT ID FROM ImageData WHERE {query} ORDER BY CaptureDate DESC, StartTime DESC"
                    Dim rs As DAO.Recordset = db.OpenRecordset(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
                    While Not rs.EOF
                        If Not IsDBNull(rs.Fields.Item("ID").Value) Then
                            Dim id As Integer = CInt(rs.Fields.Item("ID").Value)
                            Dim rec = allRecords.FirstOrDefault(Function(r) r.ID = id)
                            If rec IsNot Nothing Then
                                results.Add(rec)
                                If results.Count >= maxCount Then Exit While
                            End If
                        End If
                        rs.MoveNext()
                    End While
                    rs.Close()
                Catch ex As Exception
                    ' Clearing this flag keeps a failing SQL text out of the search history.
                    IsSqlOK = False
                    MessageBox.Show($"SQL検索中にエラーが発生しました。{vbCrLf}{ex.Message}",
                    "エラー",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error)
                Finally
                    ' Finally closes the database whether the query worked or failed.
                    db.Close()
                End Try
            Else
                ' 検索クエリの構築
                Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(dbFileFullPath)
                Dim GenQuery As String = ""
                ' Only check boxes placed directly on the form are scanned. Each Tag holds one or
                ' more comma-separated column names, and each column is added as a '|' separator
                ' followed by the column value, with NULL turned into an empty string. For
                ' example, a Tag of "Title,Memo" adds "'|' + IIf(IsNull(Title),'',Title) +'|' +
                ' IIf(IsNull(Memo),'',Memo) +". The separators keep words from neighboring columns
                ' apart.
                For Each chk As CheckBox In Me.Controls.OfType(Of CheckBox)()
                    If chk.Checked AndAlso Not String.IsNullOrWhiteSpace(CStr(chk.Tag)) Then
                        Dim fields As String() = CStr(chk.Tag).Split(","c)
                        For Each field As String In fields
                            GenQuery &= $"'|' + IIf(IsNull({field}),'',{field}) +"
                        Next
                    End If
                Next
                ' Removes the trailing "+" left by the last field. With no box checked, GenQuery
                ' stays empty.
                GenQuery = GenQuery.TrimEnd("+"c)
                Dim expressionD As String = ""
                Dim words As String()
                ' Logical mode passes the typed expression through, so AND, OR, NOT and
                ' parentheses keep their SQL meaning.
                If radLogical.Checked Then
                    expressionD = expression
                Else
                    ' In AND or OR mode, the words are joined with that operator; in AND mode "M31
                    ' nebula" becomes " M31  AND  nebula ". If any word is AND, OR or NOT, the
                    ' whole expression is used as typed and the form switches to logical mode.
                    words = expression.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)  ' スペースで区切る
                    For i As Integer = 0 To words.Length - 1
                        If (radAND.Checked Or radOR.Checked) AndAlso (words(i).ToUpper() = "AND" Or words(i).ToUpper() = "OR" Or words(i).ToUpper() = "NOT") Then
                            expressionD = expression
                            radLogical.Checked = True
                            Exit For
                        End If
                        If i > 0 Then
                            If radAND.Checked Then
                                expressionD &= " AND "
                            ElseIf radOR.Checked Then
                                expressionD &= " OR "
                            End If
                        End If
                        expressionD &= $" {words(i)} "
                    Next
                End If
                ' Each keyword then becomes a test for a case-insensitive substring in the joined
                ' field text. For example, {M31} turns into
                ' (INSTR(UCASE(TargetFieldData),UCASE('M31'))>0). Replace changes every copy of a
                ' keyword, so repeated keywords need no extra care.
                expressionD = MarkKeywordsRegex(expressionD)
                Dim keywords As String() = ExtractKeywords(expressionD)
                For Each keyword In keywords
                    expressionD = expressionD.Replace($"{{{keyword}}}", $"(INSTR(UCASE(TargetFieldData),UCASE('{keyword}'))>0)")
                Next
                ' The inner query applies the favorite threshold and builds the joined field text,
                ' and the outer WHERE applies the keyword expression. TOP and the loop both limit
                ' the result to maxCount.
                Dim sql As String = $"SELECT TOP {maxCount} ID FROM 
                    (SELECT ID, CaptureDate, ({GenQuery}) AS TargetFieldData FROM ImageData WHERE Favorite >= {threshold}) As SubQuery
                    WHERE
                    {expressionD}
                    ORDER BY CaptureDate DESC"
                ' 検索実行
                Try
                    Dim rs As DAO.Recordset = db.OpenRecordset(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
                    While Not rs.EOF
                        If Not IsDBNull(rs.Fields.Item("ID").Value) Then
                            Dim id As Integer = CInt(rs.Fields.Item("ID").Value)
                            Dim rec = allRecords.FirstOrDefault(Function(r) r.ID = id)
                            If rec IsNot Nothing Then
                                results.Add(rec)
                                If results.Count >= maxCount Then Exit While
                            End If
                        End If
                        rs.MoveNext()
                    End While
                    rs.Close()
                Catch ex As Exception
                    ' An error occured.  Show the error message followed by the SQL statement:
                    IsSqlOK = False
                    ' The generated SQL is shown with the error, so a rejected keyword expression
                    ' can be seen as it was sent.
                    MessageBox.Show(TranslationHelper.IfEn($"Database error occurred:{vbCrLf}{ex.Message}{vbCrLf}{vbCrLf}SQL:{vbCrLf}{sql}",
                    $"データベースエラーが発生しました：{vbCrLf}{ex.Message}{vbCrLf}{vbCrLf}SQL：{vbCrLf}{sql}"), TranslationHelper.IfEn("Database Error", "データベースエラー"),
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error)
                Finally
                    db.Close()
                End Try
            End If
        End If
        ' Panels are added in the order the database returned the IDs, that is, newest capture
        ' first.
        For Each rec In results
            Dim pnl As Panel = CreateThumbnailPanel(rec)
            FlowPanel.Controls.Add(pnl)
        Next
        lblMatchCount.Text = TranslationHelper.IfEn($"{results.Count} results found.", $"{results.Count} 件ヒットしました")
        If IsSqlOK Then
            ' The text saved is the search box text as typed, including comments, rather than the
            ' query argument.
            UpdateSearchHistory(searchBox.Text)
        End If
    End Sub
    ''' <summary>
    ''' Only texts that still contain a space after trimming are stored, so single-word searches
    ''' never enter the history. A repeated text is moved to the top instead of being added twice.
    ''' </summary>
    Private Sub UpdateSearchHistory(searchText As String)
        If Not searchText = "" Then
            If searchText.Trim.Contains(" ") Then
                If SearchStack.Contains(searchText) Then
                    RemoveFromStack(searchText)
                End If

                ' Add the new item to the history
                SearchStack.Push(searchText)

                ' If the history contains more than 10 items, remove everything below item 10
                While SearchStack.Count > 10
                    Dim NewStack As New Stack(Of String)
                    For i As Integer = 0 To 9
                        If SearchStack.Count > 0 Then
                            NewStack.Push(SearchStack.Pop)
                        End If
                    Next
                    SearchStack.Clear()
                    While NewStack.Count > 0
                        SearchStack.Push(NewStack.Pop())
                    End While
                End While

                UpdateComboBoxItems()
                SaveSearchHistory()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes every entry equal to targetText and keeps the other entries in their original order
    ''' by passing them through a temporary stack.
    ''' </summary>
    Private Sub RemoveFromStack(targetText As String)
        Dim tempStack As New Stack(Of String)
        While SearchStack.Count > 0
            Dim currentItem = SearchStack.Pop()
            If currentItem <> targetText Then
                tempStack.Push(currentItem)
            End If
        End While
        ' Restore the stack
        While tempStack.Count > 0
            SearchStack.Push(tempStack.Pop())
        End While
    End Sub
    Private Sub UpdateComboBoxItems()
        searchBox.Items.Clear()
        ' ToArray lists the stack from top to bottom, so the newest search appears first in the
        ' dropdown.
        Dim items As New List(Of String)(SearchStack.ToArray())
        For Each item In items
            If Not item = "" Then
                searchBox.Items.Add(item)
            End If
        Next item
    End Sub
    ''' <summary>
    ''' Saves the stack top-first, joined with "|", which LoadSearchHistory reverses when pushing. A
    ''' save error is only written to the console.
    ''' </summary>
    Private Sub SaveSearchHistory()
        Try
            Dim items As New List(Of String)(SearchStack.ToArray())
            Dim savedItems As String = String.Join("|", items)
            SaveSetting("AstroNote2", "Config", "SearchBoxItems", savedItems)
        Catch ex As Exception
            Console.WriteLine($"設定保存エラー: {ex.Message}")
        End Try
    End Sub

    Private Sub radSearchMode_CheckedChanged(sender As Object, e As EventArgs) Handles radAND.CheckedChanged, radOR.CheckedChanged, radSQL.CheckedChanged
        ' ラジオボタンの状態をチェックし、イベントを一度だけ発生させる
        Dim currentIsSQLMode As Boolean = radSQL.Checked
        ' 前回の状態と異なる場合にのみイベントを発生
        If previousIsSQLMode <> currentIsSQLMode Then
            ' Entering SQL mode remembers the threshold and greys the stars, because SQL searches
            ' ignore them. Leaving SQL mode enables the stars again and restores the remembered
            ' level. radSQL is one of the handled buttons, so any move into or out of SQL mode
            ' raises this at least once.
            If currentIsSQLMode Then
                ' SQLモードに切り替わった場合
                savedFavoriteLevel = GetFavoriteThreshold()

                ' 全ての星を無効にする
                For i As Integer = 0 To 5
                    Dim lbl = TryCast(Me.Controls.Find($"lblStar{i}", True).FirstOrDefault, Label)
                    If lbl IsNot Nothing Then
                        lbl.Enabled = False
                        lbl.ForeColor = Color.Silver
                    End If
                Next
            Else
                For i As Integer = 0 To 5
                    Dim lbl = TryCast(Me.Controls.Find($"lblStar{i}", True).FirstOrDefault, Label)
                    If lbl IsNot Nothing Then
                        lbl.Enabled = True
                    End If
                Next
                UpdateFavoriteStars(savedFavoriteLevel)
            End If
        End If
        ' 現在の状態を更新
        previousIsSQLMode = currentIsSQLMode
    End Sub
    ''' <summary>
    ''' Reads one column of the row with the record's ID directly from the database; returns 0 when
    ''' there is no such row or the value is NULL.
    ''' </summary>
    Private Function SafeInt(record As RecordInfo, fieldName As String) As Integer
        Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(dbFileFullPath)
        ' クエリを実行
        Dim rs As DAO.Recordset = db.OpenRecordset($"SELECT {fieldName} FROM ImageData WHERE ID = {record.ID}", DAO.RecordsetTypeEnum.dbOpenSnapshot)
        ' フィールドの値を安全に取得し、Integer型に変換
        Dim favoriteValue As Integer = 0
        If Not rs.EOF AndAlso Not IsDBNull(rs.Fields(fieldName).Value) Then
            favoriteValue = CInt(rs.Fields(fieldName).Value)
        End If
        ' 必要なリソースを解放
        rs.Close()
        db.Close()
        Return favoriteValue
    End Function
    ''' <summary>
    ''' Matches a token against the cached record's checked fields, joined with tabs, ignoring case.
    ''' The checks on neighboring characters apply only at ends of the token that are digits, so
    ''' "M3" does not match inside "M31".
    ''' </summary>
    Private Function TokenMatch(record As RecordInfo, token As String) As Boolean
        ' チェックされたフィールドから検索対象を新しく生成
        Dim searchTarget As String = ""
        For Each chk As CheckBox In Me.Controls.OfType(Of CheckBox)()
            If chk.Checked AndAlso Not String.IsNullOrWhiteSpace(CStr(chk.Tag)) Then
                Dim fieldValue As String = GetRecordFieldValue(record, CStr(chk.Tag))
                If Not String.IsNullOrEmpty(fieldValue) Then
                    If searchTarget <> "" Then searchTarget &= vbTab
                    searchTarget &= fieldValue
                End If
            End If
        Next
        If String.IsNullOrEmpty(searchTarget) Then
            Return False
        End If
        ' 数字が含まれている場合、前後に数字やスラッシュ(/)やドット(.)があれば除外
        Dim normalizedToken As String = Regex.Replace(token, "(?<=[A-Z]) (?=\d)", "") ' "NGC 13" -> "NGC13"
        Dim normalizedIndex As String = Regex.Replace(searchTarget, "(?<=[A-Z]) (?=\d)", "")
        ' If the token starts with a digit, a match right after a digit, "/" or "." is rejected;
        ' for example, "13" inside "2013/05" fails because "0" comes before it.
        Dim hasBoundaryCondition As Boolean = Char.IsDigit(normalizedToken.FirstOrDefault)
        Dim hasFollowingBoundaryCondition As Boolean = Char.IsDigit(normalizedToken.LastOrDefault)
        ' An empty token is found at index 0 and, with no digits at its ends, counts as a match
        ' whenever the joined text is not empty.
        Dim startIdx As Integer = normalizedIndex.IndexOf(normalizedToken, StringComparison.OrdinalIgnoreCase)
        While startIdx >= 0
            Dim noPrecedingBoundary As Boolean = True
            Dim noTrailingBoundary As Boolean = True
            ' 検索対象の前文字を判定（数字・スラッシュ(/)・ドット(.)が前にある場合は除外）
            If hasBoundaryCondition AndAlso startIdx > 0 Then
                Dim precedingChar As Char = normalizedIndex(startIdx - 1)
                If Char.IsDigit(precedingChar) OrElse precedingChar = "/"c OrElse precedingChar = "."c Then
                    noPrecedingBoundary = False
                End If
            End If
            ' 検索対象の後文字を判定（数字・スラッシュ(/)・ドット(.)が後ろにある場合は除外）
            If hasFollowingBoundaryCondition AndAlso (startIdx + normalizedToken.Length < normalizedIndex.Length) Then
                Dim followingChar As Char = normalizedIndex(startIdx + normalizedToken.Length)
                If Char.IsDigit(followingChar) OrElse followingChar = "/"c OrElse followingChar = "."c Then
                    noTrailingBoundary = False
                End If
            End If
            ' 前後の文字がない場合にマッチと判定
            If noPrecedingBoundary AndAlso noTrailingBoundary Then
                Return True
            End If
            ' 次の検索開始位置を検索
            startIdx = normalizedIndex.IndexOf(normalizedToken, startIdx + 1, StringComparison.OrdinalIgnoreCase)
        End While
        ' すべてのチェックを通過しなかった場合、マッチなし
        Return False
    End Function
    ''' <summary>
    ''' Maps a single database column name to the matching cached RecordInfo property. Any other
    ''' string, including a comma-separated list, gives "".
    ''' </summary>
    Private Function GetRecordFieldValue(record As RecordInfo, fieldName As String) As String
        Select Case fieldName
            Case "Title" : Return record.TargetName
            Case "Memo" : Return record.Memo
            Case "Tags" : Return record.Tags
            Case "Location" : Return record.place
            Case "Processing" : Return record.process
            Case "Telescope" : Return record.telescope
            Case "Camera" : Return record.Camera
            Case "Guiding" : Return record.Guide
            Case "Mount" : Return record.Mount
            Case "ObjectType" : Return record.TypeName
            Case "Constellation" : Return record.Constellation
            Case Else : Return "" ' 無効なフィールド名の場合
        End Select
    End Function
    ''' <summary>
    ''' Builds a 120 x 136 panel with a 112 x 112 zoomed PictureBox at (4,4) and a 16-pixel date
    ''' label at y = 120. Both the panel and the PictureBox Tags point to the record.
    ''' </summary>
    Private Function CreateThumbnailPanel(record As RecordInfo) As Panel
        Dim pnl As New Panel With {
            .Width = ThumbnailSize,
            .Height = ThumbnailSize + 16,
            .BackColor = Color.Black,
            .Margin = New Padding(4),
            .Tag = record
        }
        Dim lbl As New Label With {
            .Top = ThumbnailSize,
            .Left = 0,
            .Width = ThumbnailSize,
            .Height = 16,
            .Text = record.DateText,
            .ForeColor = Color.White,
            .Font = New Font("メイリオ", 8),
            .TextAlign = ContentAlignment.MiddleCenter,
            .BackColor = Color.Black
        }
        Dim pb As New PictureBox With {
            .Width = ThumbnailSize - (MarginSize * 2),
            .Height = ThumbnailSize - (MarginSize * 2),
            .Left = MarginSize,
            .Top = MarginSize,
            .BackColor = Color.Black,
            .SizeMode = PictureBoxSizeMode.Zoom,
            .Tag = record
        }
        ' The lambdas capture this record object, so the click events pass it even after
        ' UpdateRecord puts a new object in the Tags.
        AddHandler pb.Click, Sub() RaiseEvent ClickThumbnail(Me, New ThumbnailEventArgs(record))
        AddHandler pb.DoubleClick, Sub() RaiseEvent DoubleClickThumbnail(Me, New ThumbnailEventArgs(record))
        ' On hover, both backgrounds turn grey and the title is shown centered near the bottom,
        ' measured with the default font plus 8 pixels of padding. For example, text 80 wide gives
        ' a width of 88 and X = 60 - 44 = 16, within the range 0..32. Text 200 wide gives X = -44,
        ' which the clamp turns into 0. The position is relative to whichever control raised the
        ' event.
        Dim showTooltipHandler As EventHandler = Sub(senderObj, eArgs)
                                     ' Highlight the panel when the mouse enters
                                     pnl.BackColor = Color.DimGray
                                     lbl.BackColor = Color.DimGray
                                     Dim senderControl = DirectCast(senderObj, Control) ' Cast to Control
                                     Dim tooltipText = DirectCast(pnl.Tag, RecordInfo).TargetName ' Dynamic tooltip text
                                     Using g = CreateGraphics()
                                         Dim tipFont = SystemFonts.DefaultFont
                                         Dim stringSize = g.MeasureString(tooltipText, tipFont)
                                         ' Tooltip width (add padding)
                                         Dim tooltipWidth As Integer = CInt(stringSize.Width) + 8
                                         ' Calculate the center-bottom position for the tooltip
                                         Dim centerX As Integer = 60
                                         Dim bottomY As Integer = 135
                                         Dim tooltipX As Integer = centerX - tooltipWidth \ 2 ' Center horizontally relative to the panel
                                         tooltipX = Math.Max(0, Math.Min(tooltipX, ThumbnailSize - tooltipWidth)) ' Ensure it stays within the panel bounds
                                         ' Show the tooltip at the calculated position
                                         tooltip.Show(tooltipText, senderControl, tooltipX, bottomY, 3000)
                                     End Using
                                 End Sub
        ' Puts both backgrounds back to black and hides the tooltip shown on the control the mouse
        ' left.
        Dim hideTooltipHandler As EventHandler = Sub(senderObj, eArgs)
                                     ' Reset the background color when the mouse leaves
                                     pnl.BackColor = Color.Black
                                     lbl.BackColor = Color.Black
                                     Dim senderControl = DirectCast(senderObj, Control) ' Cast to Control
                                     tooltip.Hide(senderControl) ' Hide the tooltip
                                 End Sub
        ' Attach the same handlers to panel, picturebox, and label
        AddHandler pnl.MouseEnter, showTooltipHandler
        AddHandler pb.MouseEnter, showTooltipHandler
        AddHandler lbl.MouseEnter, showTooltipHandler
        AddHandler pnl.MouseLeave, hideTooltipHandler
        AddHandler pb.MouseLeave, hideTooltipHandler
        AddHandler lbl.MouseLeave, hideTooltipHandler
        ' ToolTipをセット（タイトルを表示）
        tooltip.SetToolTip(pnl, record.TargetName) ' パネルにツールチップをセット
        tooltip.SetToolTip(pb, record.TargetName)  ' PictureBoxにツールチップをセット
        tooltip.SetToolTip(lbl, record.TargetName)
        pnl.Controls.Add(pb)
        pnl.Controls.Add(lbl)
        If pb.Image IsNot Nothing Then
            pb.Image.Dispose()
            pb.Image = Nothing
        End If
        Try
            ' Every panel loads its image as soon as it is created, so a search reads every result
            ' file at once.
            LoadThumbnailImage(pb)
        Catch ex As Exception
            ' 例外が発生してもアプリを落とさない
        End Try
        ' Applies the same style as HighlightLabelStyle, so a rebuilt grid keeps showing the
        ' current highlight.
        If record.ID = HighlightID Then
            lbl.ForeColor = Color.Yellow
            lbl.Font = New Font(lbl.Font.FontFamily, lbl.Font.Size, FontStyle.Bold)
        Else
            lbl.ForeColor = Color.White
            lbl.Font = New Font(lbl.Font.FontFamily, lbl.Font.Size, FontStyle.Regular)
        End If
        Return pnl
    End Function
    ''' <summary>
    ''' Returns the cached list itself, not a copy, so changes made by the caller change the cache.
    ''' </summary>
    Public Function GetAllRecords() As List(Of RecordInfo)
        ' 全件返すだけ
        Return allRecords
    End Function

    ''' <summary>
    ''' Replaces the first entry with a matching ID in both lists, then updates any panel showing
    ''' that ID. Those panels get the new Tag and date text, and their image is disposed. The last
    ''' call reloads the images of all empty PictureBoxes, using the updated FileName.
    ''' </summary>
    Public Sub UpdateRecord(updated As RecordInfo)
        If updated Is Nothing OrElse allRecords Is Nothing OrElse records Is Nothing Then Exit Sub
        ' allRecords（DB全体）を更新
        For i = 0 To allRecords.Count - 1
            If allRecords(i).ID = updated.ID Then
                allRecords(i) = updated
                Exit For
            End If
        Next
        ' records も更新
        For i = 0 To records.Count - 1
            If records(i).ID = updated.ID Then
                records(i) = updated
                Exit For
            End If
        Next
        ' パネルTagとタイトル表示も更新（FlowPanel内）
        ' ＝ ただし現在の検索結果に含まれる場合のみ
        For Each pnl As Panel In FlowPanel.Controls
            Dim rec = TryCast(pnl.Tag, RecordInfo)
            If rec IsNot Nothing AndAlso rec.ID = updated.ID Then
                pnl.Tag = updated
                ' ★サムネールと日付の再描画をする
                For Each child As Object In pnl.Controls
                    If TypeOf child Is Label Then
                        CType(child, Label).Text = updated.DateText ' または TargetName
                    ElseIf TypeOf child Is PictureBox Then
                        Dim pb = CType(child, PictureBox)
                        If pb.Image IsNot Nothing Then
                            pb.Image.Dispose()
                            pb.Image = Nothing
                        End If
                        pb.Tag = updated ' Tagも更新
                    End If
                Next
                ' ツールチップ更新
                tooltip.SetToolTip(pnl, updated.TargetName)
            End If
        Next
        LoadFirstVisibleThumbnails(FlowPanel.Controls.Count)
    End Sub
    Private Sub lblStar_Click(sender As Object, e As EventArgs)
        Dim lbl = TryCast(sender, Label)
        If lbl IsNot Nothing AndAlso lbl.Tag IsNot Nothing Then
            ' Tag was set in Load and UpdateFavoriteStars to the star's level, 0 to 5.
            Dim clickedLevel As Integer = CInt(lbl.Tag)
            ' Update the stars
            UpdateFavoriteStars(clickedLevel)
            ' Perform the search
            btnSearch.PerformClick()

        End If
    End Sub
    ''' <summary>
    ''' Star 0 stays silver, and stars 1..level turn gold: level 3 makes stars 1, 2 and 3 gold and 4
    ''' and 5 silver, so GetFavoriteThreshold then returns 3.
    ''' </summary>
    Private Sub UpdateFavoriteStars(level As Integer)
        For i As Integer = 0 To 5
            Dim lbl = TryCast(Me.Controls.Find($"lblStar{i}", True).FirstOrDefault, Label)
            If lbl IsNot Nothing Then
                lbl.Tag = i ' Set the number in Tag
                If i = 0 Then
                    ' Star 0 is always a dash
                    lbl.ForeColor = Color.Silver
                ElseIf i <= level Then
                    ' Yellow for levels at or below the selected level
                    lbl.ForeColor = Color.Gold
                Else
                    ' Silver for levels above the selected level
                    lbl.ForeColor = Color.Silver
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' The threshold is the highest gold star, checked from 5 downward. With no gold star, for
    ''' example after choosing star 0 or while SQL mode greys the stars, it is 0.
    ''' </summary>
    Public Function GetFavoriteThreshold() As Integer
        ' Check each star label from lblStar5 down to lblStar1
        For level As Integer = 5 To 1 Step -1
            Dim lbl = TryCast(Me.Controls.Find($"lblStar{level}", True).FirstOrDefault, Label)
            ' If the label is Gold, return its level
            If lbl IsNot Nothing AndAlso lbl.ForeColor = Color.Gold Then
                Return level
            End If
        Next
        ' If no label is Gold, return 0
        Return 0
    End Function
    ''' <summary>
    ''' Makes thumbnails for the .jpg files directly inside the img folder, scaling the longer side
    ''' to 112. For example, a 4000 x 3000 image gives 112 x 84. Each thumbnail is saved as JPEG
    ''' under the same name in img\Thumb, replacing any older file. Files that fail to load or save
    ''' are skipped.
    ''' </summary>
    Public Sub GenerateThumbnails()
        Dim pictureFolder As String = Path.Combine(Path.GetDirectoryName(dbFileFullPath), "img")
        Dim thumbnailFolder As String = Path.Combine(pictureFolder, "Thumb")
        If Not Directory.Exists(thumbnailFolder) Then
            Directory.CreateDirectory(thumbnailFolder)
        End If
        Try
            For Each imageFile As String In Directory.GetFiles(pictureFolder, "*.jpg")
                Try
                    Using original As Image = Image.FromFile(imageFile)
                        Dim scaleFactor As Double = 112.0 / Math.Max(original.Width, original.Height)
                        Dim newWidth As Integer = CInt(original.Width * scaleFactor)
                        Dim newHeight As Integer = CInt(original.Height * scaleFactor)
                        Using thumbBitmap As New Bitmap(newWidth, newHeight)
                            Using g As Graphics = Graphics.FromImage(thumbBitmap)
                                g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                                g.DrawImage(original, 0, 0, newWidth, newHeight)
                            End Using
                            Dim thumbnailPath As String = Path.Combine(thumbnailFolder, Path.GetFileName(imageFile))
                            thumbBitmap.Save(thumbnailPath, Imaging.ImageFormat.Jpeg)
                        End Using
                    End Using
                Catch ex As Exception
                End Try
            Next
            ' The count covers every .jpg now in the thumbnail folder, including files that
            ' existed before this run.
            MsgBox($"{Directory.GetFiles(thumbnailFolder, "*.jpg").Length}個のサムネール画像を作成しました。")
            ' Close goes through the FormClosing handlers, so the form may be hidden rather than
            ' closed.
            Me.Close()
        Catch ex As Exception
            MsgBox("サムネール画像作成時のエラー" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
    End Sub
    Public Sub DeleteRecordByID(id As Integer)
        ' The helper receives both cached lists and the panel container, so it can update them;
        ' the count shown afterward is the number of panels left.
        ImageHelper.DeleteRecordAndImages(id, dbFileFullPath, allRecords, records, FlowPanel)
        lblMatchCount.Text = $"{FlowPanel.Controls.Count} 件ヒットしました"
        RaiseEvent RecordDeleted(id)
    End Sub
    Private Sub Thumbnail_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ' Only a normal-state size is saved, so Load never restores a maximized or minimized size.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.ThumbnailFormSize = Me.Size
            My.Settings.Save()
        End If
    End Sub
End Class
