' Holds the main form's handlers for the entry fields: deleting the current image variation,
' opening the help web page and links in the memo, keeping the list of observation dates,
' reordering frame rows by drag and drop, and editing equipment settings that fill the combo
' boxes. Date entries are kept as strings and parsed again on every sort, export or reformat, so
' each step depends on the format the step before it wrote. Frame rows come in two sets, A and B,
' with eight rows each, and their controls are found by names built from the set and the row
' number, always through GetFrameData and SetFrameData. A drag starts in HandleLabel_MouseDown,
' which stores the source set and row in form fields, and HandleLabel_DragDrop reads those fields
' to run the move. Edits that change the record set IsDirty.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves both remove-image menu items. It reads the selected variation index of the current
    ''' record, asks for confirmation, and passes the index to DeleteVariationImage_Click through
    ''' this menu item's Tag.
    ''' </summary>
    Private Sub RemoveCurrentImageToolStripMenuItem_Click(
      sender As Object, e As EventArgs) _
      Handles RemoveImageToolStripMenuItem.Click, RemoveCurrentImageToolStripMenuItem.Click

        ' The scalar is converted with CInt and used as an index into both name arrays below, so
        ' it has to be in the range 0 to 3.
        Dim IDX_RemoveImage As Object = ExecuteScalar(
        $"SELECT SelectedImageIndex FROM ImageData WHERE ID={CurrentID}")

        ' Index 0 maps to an empty name, so the prompt for the main image names no variation.
        ' Index 2, for example, gives "Variation C" in English.
        Dim variationsEn = {"", "Variation B", "Variation C", "Variation D"}
        Dim variationsJa As String() = {"", "バリエーションB", "バリエーションC", "バリエーションD"}

        Dim variationNameEn = variationsEn(CInt(IDX_RemoveImage))
        Dim variationNameJa = variationsJa(CInt(IDX_RemoveImage))

        ' Button2 is the default button, so pressing Enter answers No and keeps the image.
        Dim result As DialogResult =
            MessageBox.Show(
            TranslationHelper.IfEn(
              $"Are you sure you want to delete the current image {variationNameEn}?",
              $"現在の画像{variationNameJa}を削除していいですか？"),
            TranslationHelper.IfEn(
              "Confirm",
              "確認"),
              MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

        If result = DialogResult.Yes Then
            ' The shared deletion handler gets this menu item as its sender whichever item was
            ' clicked, and it finds the index in the Tag.
            RemoveCurrentImageToolStripMenuItem.Tag = IDX_RemoveImage
            DeleteVariationImage_Click(RemoveCurrentImageToolStripMenuItem, e)
        End If
    End Sub

    Private Sub GotoWEBSiteToolStripMenuItem_Click(
                              sender As Object, e As EventArgs) _
                              Handles GotoWEBSiteToolStripMenuItem.Click
        ' The current UI language decides whether the English or the Japanese page is opened.
        Dim url As String
        If TranslationHelper.IsEn Then
            url = "https://www.stargear.example/AstroNote2/en/"
        Else
            url = "https://www.stargear.example/AstroNote2/"
        End If

        Try
            ' With UseShellExecute set, the shell opens the URL in the registered default browser
            ' instead of trying to start it as an executable.
            System.Diagnostics.Process.Start(
                New System.Diagnostics.ProcessStartInfo(url) With {
                .UseShellExecute = True
                })
        Catch ex As Exception
            MessageBox.Show("Failed to open browser: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the date list and shows a total of zero. Unlike UpdateTotalDays, it does not set
    ''' IsDirty.
    ''' </summary>
    Private Sub ClearDates()
        lstDates.Items.Clear()
        txtTotalDays.Text = lstDates.Items.Count
    End Sub

    ''' <summary>
    ''' Shows a borderless calendar just below the button. Picking a day adds it to the list, sorts
    ''' the list again, updates the total and closes the popup.
    ''' </summary>
    Private Sub btnAddDate_Click(sender As Object, e As EventArgs) Handles btnAddDate.Click

        ' Only one day can be selected, so ev.Start is the whole selection.
        Dim cal As New MonthCalendar() With {
        .MaxSelectionCount = 1,
        .ShowTodayCircle = True
    }
        cal.SetDate(DateTime.Today)

        ' No border, manual placement, TopMost and no taskbar entry make this plain form act like
        ' a drop-down under the button.
        Dim popupForm As New Form With {
        .FormBorderStyle = Windows.Forms.FormBorderStyle.None,
        .StartPosition = Windows.Forms.FormStartPosition.Manual,
        .ShowInTaskbar = False,
        .TopMost = True,
        .BackColor = SystemColors.Control
    }
        popupForm.Controls.Add(cal)
        cal.Dock = DockStyle.Fill

        AddHandler cal.DateSelected,
        Sub(s, ev)
            cal.SetSelectionRange(ev.Start, ev.Start)
            ' New entries use the yyyy/MM/dd form. Nothing checks for duplicates, so picking the
            ' same day twice adds two identical lines, and both are counted in the total.
            lstDates.Items.Add(ev.Start.ToString("yyyy/MM/dd"))

            ' The sort parses every item again and writes all of them back as yyyy/MM/dd, newest
            ' first.
            SortListBoxDescending(lstDates)
            UpdateTotalDays()

            ' Any exception raised while closing the popup from inside its own calendar event is
            ' ignored.
            Try
                popupForm.Close()
            Catch
            End Try
        End Sub

        ' Losing focus closes the popup, so a click anywhere else dismisses it. The focus is lost
        ' again while the popup is being disposed, which must not close it a second time.
        AddHandler cal.LostFocus, Sub(s, ev)
                                      If Not popupForm.Disposing Then popupForm.Close()
                                  End Sub

        ' Finds the button's bottom-left corner in screen coordinates. With a button height of 23,
        ' client point (0, 23) is converted, so the popup opens right under the button.
        Dim screenPos As Point = btnAddDate.PointToScreen(New Point(0, btnAddDate.Height))
        popupForm.Location = screenPos
        popupForm.Show()
        ' The calendar needs focus here so that a later click elsewhere raises LostFocus and
        ' closes the popup.
        cal.Focus()
    End Sub

    ''' <summary>
    ''' Parses each item with the current culture's DateTime.Parse. ToList runs the whole query
    ''' before Clear, so an item that cannot be parsed throws and leaves the list as it was. Every
    ''' item comes out in yyyy/MM/dd form, newest first, whatever form it had before.
    ''' </summary>
    Private Sub SortListBoxDescending(lst As ListBox)
        ' ListBox の値を DateTime のリストに変換
        Dim sortedDates As List(Of String) =
            lst.Items.Cast(Of String)().
               Select(Function(d) DateTime.Parse(d)).
               OrderByDescending(Function(d) d).
               Select(Function(d) d.ToString("yyyy/MM/dd")).ToList()

        ' ListBox をクリアしてソート後のデータを追加
        lst.Items.Clear()
        For Each d As String In sortedDates
            lst.Items.Add(d)
        Next
    End Sub

    ''' <summary>
    ''' Only the selected line is removed. With no selection, the user sees a hint and the list
    ''' stays the same.
    ''' </summary>
    Private Sub btnRemoveSelected_Click(sender As Object, e As EventArgs) Handles btnRemoveSelected.Click
        If lstDates.SelectedIndex >= 0 Then
            lstDates.Items.RemoveAt(lstDates.SelectedIndex)
            UpdateTotalDays()
        Else
            MessageBox.Show(
                TranslationHelper.IfEn(
                "Select the date to be deleted.",
                "削除する日付を選択してください。"),
                "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Called after each add and each remove, so the total always matches the item count and the
    ''' record is marked as changed.
    ''' </summary>
    Private Sub UpdateTotalDays()
        txtTotalDays.Text = lstDates.Items.Count.ToString()
        IsDirty = True
    End Sub

    ''' <summary>
    ''' Each item is parsed with the current culture and written as yyyy-MM-dd, in list order and
    ''' joined by commas without spaces. An empty list gives an empty string.
    ''' </summary>
    Public Function DatesToCsv(lst As ListBox) As String
        ' 日付文字列を Date 型に変換し、フォーマット後に CSV を作成
        Dim dates = lst.Items.Cast(Of String)() _
                            .Select(Function(s) DateTime.Parse(s)) _
                            .Select(Function(d) d.ToString("yyyy-MM-dd"))

        Return String.Join(",", dates)
    End Function

    ''' <summary>
    ''' The list is cleared first, so a null, empty or blank CSV leaves it empty. Each
    ''' comma-separated piece is trimmed and parsed, blank pieces are skipped, and pieces that
    ''' cannot be parsed are written to the console and dropped. The dates are then added newest
    ''' first in the display form of the UI language. The total and IsDirty are not touched here.
    ''' </summary>
    Public Sub CsvToDates(lst As ListBox, csv As String)
        lst.Items.Clear()
        If String.IsNullOrWhiteSpace(csv) Then
            Return
        End If

        ' The culture follows the UI language and decides how a day/month order is read when a
        ' piece is ambiguous.
        Dim culture As System.Globalization.CultureInfo
        If TranslationHelper.IsEn Then
            culture = New System.Globalization.CultureInfo("en-US")
        Else
            culture = New System.Globalization.CultureInfo("ja-JP")
        End If

        ' ① 文字列を Date 型に変換してリストに格納
        Dim dateList As New List(Of Date)
        Dim items() As String = csv.Split(","c)
        For Each item As String In items
            Dim trimmed As String = item.Trim()
            If String.IsNullOrWhiteSpace(trimmed) Then
                Continue For
            End If

            Dim dt As Date
            ' DateTimeStyles.None keeps the parsed value as written, with no time zone adjustment.
            If Date.TryParse(trimmed, culture, Globalization.DateTimeStyles.None, dt) Then
                dateList.Add(dt)
            Else
                ' 日付に変換できなかった場合の処理
                Console.WriteLine($"無効な日付形式: {trimmed}")
            End If
        Next

        ' ② Date 型でソート
        Dim sortedDates = dateList.OrderByDescending(Function(d) d)

        ' ③ フォーマットして ListBox に追加
        For Each dt As Date In sortedDates
            Dim formattedDate As String
            If TranslationHelper.IsEn Then
                ' In English, day 5 of month 3 is shown as "3 / 5 / " followed by the year. In
                ' Japanese, the same day is shown as the year followed by " / 3 / 5".
                formattedDate = dt.ToString("M / d / yyyy")
            Else
                formattedDate = dt.ToString("yyyy / M / d")
            End If
            lst.Items.Add(formattedDate)
        Next
    End Sub

    ''' <summary>
    ''' Parses every item with the invariant culture, sorts newest first, and writes each item back
    ''' in the display form of the current UI language. The query is finished before Clear, so if
    ''' any item fails to parse, the list is left unchanged.
    ''' </summary>
    Public Sub ApplyDateFormat(lst As ListBox)
        ' ListBox の各項目をソート順に取得し、適切なフォーマットに変換
        Dim items As List(Of DateTime) = lst.Items.Cast(Of String)().Select(
        Function(s) DateTime.Parse(s, System.Globalization.CultureInfo.InvariantCulture)).OrderByDescending(Function(d) d).ToList()

        ' ListBox をクリアして再追加
        lst.Items.Clear()
        For Each dt As DateTime In items
            Dim formattedDate As String
            If TranslationHelper.IsEn Then
                formattedDate = dt.ToString("M / d / yyyy") ' 英語フォーマット
            Else
                formattedDate = dt.ToString("yyyy / M / d") ' 日本語フォーマット
            End If
            lst.Items.Add(formattedDate)
        Next
    End Sub

    ''' <summary>
    ''' Switches to the other language by calling that language's menu handler, so both ways of
    ''' changing the language share one code path.
    ''' </summary>
    Private Sub lnkLanguage_LinkClicked(
                              sender As Object,
                              e As LinkLabelLinkClickedEventArgs) _
                              Handles lnkLanguage.LinkClicked

        If TranslationHelper.IsEn() Then
            mnuLangJapanese_Click(sender, System.EventArgs.Empty)
        Else
            mnuLangEnglish_Click(sender, System.EventArgs.Empty)
        End If
    End Sub

    ' フレームデータ行の初期化
    Private Sub InitializeFrameDataDragDrop()
        ' 通常フレームデータの行を初期化
        For i As Integer = 1 To 8
            ' Row handles are found by name, lblHandle1 to lblHandle8, anywhere in the form's
            ' child controls. A handle that is missing is skipped without an error.
            Dim handleLabel = TryCast(Controls.Find($"lblHandle{i}", True).FirstOrDefault(), Label)
            If handleLabel IsNot Nothing Then
                handleLabel.AllowDrop = True
                ' The tag is the set letter followed by the row number, for example "A3".
                ' MouseDown and DragDrop split it back into those two parts.
                handleLabel.Tag = $"A{i}" ' Systemタグを追加
                AddHandler handleLabel.MouseDown, AddressOf HandleLabel_MouseDown
                AddHandler handleLabel.DragEnter, AddressOf HandleLabel_DragEnter
                AddHandler handleLabel.DragDrop, AddressOf HandleLabel_DragDrop
                AddHandler handleLabel.DragLeave, AddressOf HandleLabel_DragLeave
                ' Silver is the resting color that DragLeave and DragDrop restore after the hover
                ' highlight.
                handleLabel.BackColor = Color.Silver
                handleLabel.Cursor = Cursors.SizeAll ' ドラッグカーソルを設定
            End If
        Next

        ' 違うフレームデータの行を初期化
        For i As Integer = 1 To 8
            ' Set B uses the names lblHandleB1 to lblHandleB8 and tags "B1" to "B8".
            Dim handleLabel = TryCast(Controls.Find($"lblHandleB{i}", True).FirstOrDefault(), Label)
            If handleLabel IsNot Nothing Then
                handleLabel.AllowDrop = True
                handleLabel.Tag = $"B{i}" ' Systemタグを追加
                AddHandler handleLabel.MouseDown, AddressOf HandleLabel_MouseDown
                AddHandler handleLabel.DragEnter, AddressOf HandleLabel_DragEnter
                AddHandler handleLabel.DragDrop, AddressOf HandleLabel_DragDrop
                AddHandler handleLabel.DragLeave, AddressOf HandleLabel_DragLeave
                handleLabel.BackColor = Color.Silver
                handleLabel.Cursor = Cursors.SizeAll ' ドラッグカーソルを設定
            End If
        Next
    End Sub

    ' フレームデータ行の MouseDown イベントハンドラー
    Private Sub HandleLabel_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then ' 左クリックの場合のみドラッグを許可
            Dim sourceLabel = TryCast(sender, Label)
            If sourceLabel IsNot Nothing AndAlso sourceLabel.Tag IsNot Nothing Then
                ' ドラッグ元の情報を保存
                Dim systemAndIndex As String = sourceLabel.Tag.ToString() ' タグは「B1」のような形式
                ' For a tag of "B7", the letter is "B" and Substring(1) gives row 7. These fields
                ' are what DragDrop reads later, not the data object's payload.
                dragSourceSystem = systemAndIndex.Substring(0, 1) ' A または B を取得
                dragSourceRowIndex = Integer.Parse(systemAndIndex.Substring(1)) ' 番号を取得
                isDraggingFrameData = True ' フレームデータローのドラッグであることを記録
                ' The custom format name lets DragEnter and DragDrop tell a row drag apart from
                ' other drags, such as dropped files.
                Dim data As New DataObject("FrameDataRow", systemAndIndex) ' タグを保持
                ' DoDragDrop does not return until the drop or cancel is finished, so the target's
                ' DragDrop handler runs during this call.
                sourceLabel.DoDragDrop(data, DragDropEffects.Move)
            End If
        End If
    End Sub

    ' ドラッグが開始された際の対象確認
    Private Sub HandleLabel_DragEnter(sender As Object, e As DragEventArgs)
        ' Only row drags are accepted. Any other data shows the no-drop cursor, and DragDrop
        ' ignores it.
        If e.Data.GetDataPresent("FrameDataRow") Then
            e.Effect = DragDropEffects.Move
            Dim hoverLabel = TryCast(sender, Label)
            If hoverLabel IsNot Nothing Then
                ' The highlight is removed by DragLeave when the pointer leaves, or by DragDrop
                ' when the row is dropped.
                hoverLabel.BackColor = Color.LightBlue ' ドラッグ中の視覚効果
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ' ドラッグが終了した際の色
    Private Sub HandleLabel_DragLeave(sender As Object, e As EventArgs)
        Dim hoverLabel = TryCast(sender, Label)
        If hoverLabel IsNot Nothing Then
            hoverLabel.BackColor = Color.Silver ' ドラッグ終了後の BackColor
        End If
    End Sub

    ' ドラッグ＆ドロップによる行の入れ替え処理
    Private Sub HandleLabel_DragDrop(sender As Object, e As DragEventArgs)
        ' The target set and row come from the label under the pointer, and the source comes from
        ' the fields MouseDown set.
        If e.Data.GetDataPresent("FrameDataRow") Then
            Dim targetLabel = TryCast(sender, Label)
            If targetLabel IsNot Nothing AndAlso targetLabel.Tag IsNot Nothing Then
                ' ドラッグ先の情報を取得
                Dim systemAndIndex As String = targetLabel.Tag.ToString()
                Dim targetSystem As String = systemAndIndex.Substring(0, 1) ' A または B を取得
                Dim targetRowIndex As Integer = Integer.Parse(systemAndIndex.Substring(1)) ' 番号を取得

                ' 一致判定
                If dragSourceSystem = targetSystem AndAlso dragSourceRowIndex = targetRowIndex Then
                    targetLabel.BackColor = Color.Silver ' ドラッグ終了後の BackColor

                    Return
                End If

                ' フレームデータ行の移動処理
                MoveFrameDataRow(dragSourceSystem, dragSourceRowIndex, targetSystem, targetRowIndex)

                ' The hover color has to be reset here because DragLeave is not raised when a drop
                ' completes.
                targetLabel.BackColor = Color.Silver ' ドラッグ終了後の BackColor

                ' ドラッグフラグのリセット
                isDraggingFrameData = False
                IsDirty = True
            End If
        End If
    End Sub

    ' フレームデータの行を移動する
    Private Sub MoveFrameDataRow(sourceSystem As String, sourceRow As Integer, targetSystem As String, targetRow As Integer)
        ' フレームデータコントロールを取得
        Dim sourceData As FrameData = GetFrameData(sourceSystem, sourceRow)

        ' 同じシステム内での移動
        If sourceSystem = targetSystem Then
            ' The source row's values are captured above, before either move starts overwriting
            ' controls.
            MoveWithinSameSystem(sourceSystem, sourceRow, targetRow, sourceData)
        Else
            ' システム間での移動
            MoveBetweenSystems(sourceSystem, sourceRow, targetSystem, targetRow, sourceData)
        End If
    End Sub

    ' 同じシステム内での移動（A-A または B-B）
    Private Sub MoveWithinSameSystem(
       sysName As String, sourceRow As Integer,
       targetRow As Integer, sourceData As FrameData)

        ' ソース行とターゲット行が異なる場合にのみ処理を実行
        If sourceRow <> targetRow Then
            ' 既存のフレームデータを取得
            Dim frameDataList(8) As FrameData
            ' Arrays declared with (8) have slots 0 to 8. Slot 0 is unused, so slot numbers match
            ' row numbers 1 to 8.
            For i As Integer = 1 To 8
                frameDataList(i) = GetFrameData(sysName, i)
            Next

            ' 新しいリストを作成
            Dim updatedFrameDataList(8) As FrameData
            ' writeIndex is the next slot to fill in the new order.
            Dim writeIndex As Integer = 1

            ' 1. ターゲット行より前の行を移動
            For i As Integer = 1 To targetRow - 1
                ' Moving row 2 onto row 5 fills slots 1 to 3 with rows 1, 3 and 4, puts row 2 in
                ' slot 4, then adds rows 5 to 8, giving 1,3,4,2,5,6,7,8. Moving row 5 onto row 2
                ' gives 1,5,2,3,4,6,7,8, so the dragged row always ends up just before the
                ' target's old contents.
                If i <> sourceRow Then
                    updatedFrameDataList(writeIndex) = frameDataList(i)
                    writeIndex += 1
                End If
            Next

            ' 2. ソース行のデータをターゲット行に移動
            updatedFrameDataList(writeIndex) = sourceData
            ' After the dragged row is placed, the next slot to fill moves on by one.
            writeIndex += 1

            ' 3. ターゲット行以降でソース行を除く行を移動
            For i As Integer = targetRow To 8
                ' The source row is skipped here as well, so it is written only once, from
                ' sourceData.
                If i <> sourceRow Then
                    updatedFrameDataList(writeIndex) = frameDataList(i)
                    writeIndex += 1
                    ' Stops once all eight slots are filled, so no write can go past slot 8.
                    If writeIndex > 8 Then Exit For ' インデックスオーバーを防ぐ
                End If
            Next

            ' 4. 残りを空白データで埋める
            For i As Integer = writeIndex To 8
                ' Any slot not filled above gets an empty FrameData.
                updatedFrameDataList(i) = New FrameData()
            Next

            ' 更新したデータをコントロールにセット
            For i As Integer = 1 To 8
                ' All eight rows are written back, because each row after the lower of the source
                ' and target rows may have shifted.
                SetFrameData(sysName, i, updatedFrameDataList(i))
            Next
        End If
    End Sub

    ' システム間での移動（A-B）
    Private Sub MoveBetweenSystems(sourceSystem As String, sourceRow As Integer, targetSystem As String, targetRow As Integer, sourceData As FrameData)
        ' ターゲットデータを取得
        Dim targetFrameDataList(8) As FrameData
        ' Takes a snapshot of the target set before any of its controls are overwritten.
        For i As Integer = 1 To 8
            targetFrameDataList(i) = GetFrameData(targetSystem, i)
        Next

        ' ターゲットシステムの更新
        Dim updatedTargetFrameDataList(8) As FrameData
        ' writeIndex counts the slots filled in the target set's new order.
        Dim writeIndex As Integer = 1

        ' ターゲット行より前のデータを保持
        For i As Integer = 1 To targetRow - 1
            ' Rows above the drop point stay where they are.
            updatedTargetFrameDataList(writeIndex) = targetFrameDataList(i)
            writeIndex += 1
        Next

        ' ソースデータをターゲットに挿入
        updatedTargetFrameDataList(writeIndex) = sourceData
        ' The dragged row takes the target's slot, and the next slot to fill moves on by one.
        writeIndex += 1

        ' ターゲット行以降の既存データを移動
        For i As Integer = targetRow To 8
            ' The remaining rows shift down by one until slot 8 is filled. Dropping onto row 3
            ' gives 1,2,source,3,4,5,6,7, and the target set's former row 8 is not written back.
            If writeIndex <= 8 Then
                updatedTargetFrameDataList(writeIndex) = targetFrameDataList(i)
                writeIndex += 1
            End If
        Next

        ' ターゲットデータを更新
        For i As Integer = 1 To 8
            ' The target set is written first. It uses different controls from the source set, so
            ' the source set read below is not affected.
            SetFrameData(targetSystem, i, updatedTargetFrameDataList(i))
        Next

        ' ソースシステムの更新
        Dim sourceFrameDataList(8) As FrameData
        ' The source set is read fresh from its controls. The dragged row's values were captured
        ' earlier as sourceData.
        For i As Integer = 1 To 8
            sourceFrameDataList(i) = GetFrameData(sourceSystem, i)
        Next

        ' ソースデータの削除とデータ移動
        writeIndex = 1
        ' The source system is compacted in place. This is possible because writeIndex never
        ' passes i, so each row is read before its slot is overwritten. Row 8 is then left for a
        ' blank.
        For i As Integer = 1 To 8
            ' Removing row 3 gives 1,2,4,5,6,7,8 in slots 1 to 7.
            If i <> sourceRow Then
                sourceFrameDataList(writeIndex) = sourceFrameDataList(i)
                writeIndex += 1
            End If
        Next

        ' 空白データで残りを埋める
        For i As Integer = writeIndex To 8
            ' Exactly one row is removed, so only slot 8 is cleared to an empty FrameData.
            sourceFrameDataList(i) = New FrameData()
        Next

        ' ソースデータを更新
        For i As Integer = 1 To 8
            ' All eight rows of the source set are written back to their controls.
            SetFrameData(sourceSystem, i, sourceFrameDataList(i))
        Next
    End Sub

    ' フレームデータの取得
    Private Function GetFrameData(
      sysName As String, rowIndex As Integer) As FrameData
        ' システムに応じたプレフィックスを設定
        Dim SysID As String = If(sysName = "A", "", "B")

        ' 動的にコントロール名を構築してコントロールを探す
        Dim cboFilter As ComboBox =
          TryCast(Controls.Find($"cboFilter{SysID}{rowIndex}", True).FirstOrDefault(), ComboBox)
        ' Set A names have no letter after the field name, as in txtExposure3, and set B names do,
        ' as in txtExposureB3. Any letter other than "A" selects set B. A control that is not
        ' found gives an empty string, or False for binning, so a missing control reads as an
        ' empty row.
        Dim txtExposure As TextBox =
          TryCast(Controls.Find($"txtExposure{SysID}{rowIndex}", True).FirstOrDefault(), TextBox)
        Dim txtCount As TextBox =
          TryCast(Controls.Find($"txtCount{SysID}{rowIndex}", True).FirstOrDefault(), TextBox)
        Dim togBinning As ToggleLabel =
          TryCast(Controls.Find($"togBinning{SysID}{rowIndex}", True).FirstOrDefault(), ToggleLabel)

        ' FrameData オブジェクトを作成して値を設定
        Return New FrameData() With {
        .Filter = If(cboFilter?.Text, ""),
        .Exposure = If(txtExposure?.Text, ""),
        .Count = If(txtCount?.Text, ""),
        .Binning = If(togBinning?.Checked, False)
    }
    End Function

    ' フレームデータのセット
    Private Sub SetFrameData(
       sysName As String, rowIndex As Integer, data As FrameData)
        ' システムに応じたプレフィックスを設定
        Dim SysID As String = If(sysName = "A", "", "B")

        ' 動的にコントロール名を構築してコントロールを探す
        Dim cboFilter As ComboBox =
          TryCast(Controls.Find($"cboFilter{SysID}{rowIndex}", True).FirstOrDefault(), ComboBox)
        ' SetFrameData builds the same names as GetFrameData. A value whose control is not found
        ' is silently skipped.
        Dim txtExposure As TextBox =
          TryCast(Controls.Find($"txtExposure{SysID}{rowIndex}", True).FirstOrDefault(), TextBox)
        Dim txtCount As TextBox =
          TryCast(Controls.Find($"txtCount{SysID}{rowIndex}", True).FirstOrDefault(), TextBox)
        Dim togBinning As ToggleLabel =
          TryCast(Controls.Find($"togBinning{SysID}{rowIndex}", True).FirstOrDefault(), ToggleLabel)

        ' 各コントロールに値をセット
        If cboFilter IsNot Nothing Then cboFilter.Text = data.Filter
        If txtExposure IsNot Nothing Then txtExposure.Text = data.Exposure
        If txtCount IsNot Nothing Then txtCount.Text = data.Count
        If togBinning IsNot Nothing Then togBinning.Checked = data.Binning
    End Sub

    ''' <summary>
    ''' Turns on URL detection in the memo box and sends link clicks to the handler below.
    ''' </summary>
    Private Sub InitializeRichTextBoxLinks()
        ' URL の自動検出を有効化
        rtxMemo.DetectUrls = True

        ' LinkClicked イベントを登録
        AddHandler rtxMemo.LinkClicked, AddressOf rtxMemo_LinkClicked
    End Sub

    ''' <summary>
    ''' LinkText is the detected link text, which goes straight to the shell. If the shell cannot
    ''' open it, the user sees a localized error instead of an exception.
    ''' </summary>
    Private Sub rtxMemo_LinkClicked(sender As Object, e As System.Windows.Forms.LinkClickedEventArgs)
        Dim url As String = e.LinkText

        Try
            ' URL をデフォルトのブラウザで開く
            System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(url) With {
        .UseShellExecute = True
        })
        Catch ex As Exception
            MessageBox.Show(
            TranslationHelper.IfEn("Failed to open URL:", "URLを開けませんでした:") & vbCrLf &
            ex.Message,
            TranslationHelper.IfEn("Error", "エラー"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' 機材設定メニュー
    Private Sub EquipmentSettingToolStripMenuItem_Click(
                              sender As Object, e As EventArgs) _
                              Handles EquipmentSettingToolStripMenuItem.Click

        ' 現在の設定を読み込み
        Dim EquipmentsJson As String = GetSetting("AstroNote2", "Config", "EquipmentsJson", "")

        ' The dialog is disposed when the Using block ends. Settings are saved and the combo boxes
        ' rebuilt only when the user confirms with OK.
        Using eqSettings As New EquipmentSettings()
            ' 設定をフォームに反映
            LoadEquipmentToForm(eqSettings, EquipmentsJson)
            ' フォーム表示
            If eqSettings.ShowDialog(Me) = DialogResult.OK Then
                ' フォームから設定を取得して保存
                Dim NewJson As String = SaveEquipmentFromForm(eqSettings)
                ' The JSON is saved to the application's settings first, so the combo boxes are
                ' rebuilt from exactly the value that was stored.
                SaveSetting("AstroNote2", "Config", "EquipmentsJson", NewJson)
                UpdateEquipmentComboBoxes(NewJson)
                MessageBox.Show(TranslationHelper.IfEn("Equipment settings have been saved.", "機材設定を保存しました。"),
                                TranslationHelper.IfEn("Info", "情報"),
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Fills the dialog from the stored JSON. Empty JSON, a missing or blank Filter value, or any
    ''' exception while reading gives the default filter list L, R, G, B, Ha, SII, OIII. That list
    ''' appears three times in this method, so a change to it has to be made in each copy.
    ''' </summary>
    Private Sub LoadEquipmentToForm(settingsForm As EquipmentSettings, EquipmentsJson As String)
        Try
            If String.IsNullOrWhiteSpace(EquipmentsJson) Then
                ' デフォルトのフィルター設定
                settingsForm.txtTelescope.Text = ""
                settingsForm.txtCamera.Text = ""
                settingsForm.txtGuiding.Text = ""
                settingsForm.txtMount.Text = ""
                settingsForm.txtFilter.Text = "L" & vbCrLf &
                                      "R" & vbCrLf &
                                      "G" & vbCrLf &
                                      "B" & vbCrLf &
                                      "Ha" & vbCrLf &
                                      "SII" & vbCrLf &
                                      "OIII"
                Return
            End If

            ' JSON の値を検索してフォームに設定
            settingsForm.txtTelescope.Text = json_io.GetJsonValue(EquipmentsJson, "Telescope")
            ' Each text field is filled straight from the JSON value looked up under its key.
            settingsForm.txtCamera.Text = json_io.GetJsonValue(EquipmentsJson, "Camera")
            settingsForm.txtGuiding.Text = json_io.GetJsonValue(EquipmentsJson, "Guiding")
            settingsForm.txtMount.Text = json_io.GetJsonValue(EquipmentsJson, "Mount")

            Dim filterValue As String = json_io.GetJsonValue(EquipmentsJson, "Filter")

            If String.IsNullOrWhiteSpace(filterValue) Then
                ' フィルター設定にデフォルト値を入れる
                settingsForm.txtFilter.Text = "L" & vbCrLf &
                                        "R" & vbCrLf &
                                        "G" & vbCrLf &
                                        "B" & vbCrLf &
                                        "Ha" & vbCrLf &
                                        "SII" & vbCrLf &
                                        "OIII"
            Else
                ' A filter value that is not blank is used exactly as stored, one filter per line.
                settingsForm.txtFilter.Text = filterValue
            End If
        Catch ex As Exception
            settingsForm.txtTelescope.Text = ""
            settingsForm.txtCamera.Text = ""
            settingsForm.txtGuiding.Text = ""
            settingsForm.txtMount.Text = ""
            ' フィルター設定にデフォルト値を入れる
            settingsForm.txtFilter.Text = "L" & vbCrLf &
                                    "R" & vbCrLf &
                                    "G" & vbCrLf &
                                    "B" & vbCrLf &
                                    "Ha" & vbCrLf &
                                    "SII" & vbCrLf &
                                    "OIII"
        End Try
    End Sub

    ''' <summary>
    ''' Builds the JSON from the five fields, each trimmed. If building fails, it returns an empty
    ''' string, which the caller saves, and LoadEquipmentToForm then treats as no settings and shows
    ''' the defaults.
    ''' </summary>
    Private Function SaveEquipmentFromForm(
                              settingsForm As EquipmentSettings) As String
        Try
            ' JSON を生成して保存
            Return json_io.BuildJson("Telescope", settingsForm.txtTelescope.Text.Trim(),
                                      "Camera", settingsForm.txtCamera.Text.Trim(),
                                      "Guiding", settingsForm.txtGuiding.Text.Trim(),
                                      "Mount", settingsForm.txtMount.Text.Trim(),
                                      "Filter", settingsForm.txtFilter.Text.Trim()
                                      )
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ' ドロップダウンを更新する
    Private Sub UpdateComboBoxItemsWithOrder(targetCombo As ComboBox, itemsText As String)
        ' Rebuilds the drop-down list from multi-line text and keeps the order the user entered.
        Try
            targetCombo.BeginUpdate()
            ' The typed text is saved before Items.Clear and set again afterwards, so rebuilding
            ' the list does not lose what the user typed.
            Dim currentText As String = targetCombo.Text ' 現在の入力値を保存

            targetCombo.Items.Clear()

            If Not String.IsNullOrWhiteSpace(itemsText) Then
                ' vbCrLf is listed first, so a Windows line break counts as a single separator.
                ' RemoveEmptyEntries drops blank lines.
                Dim items() As String = itemsText.Split({vbCrLf, vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
                ' 前後の空白を除去
                For i = 0 To items.Length - 1
                    ' Lines that hold only spaces become empty after trimming, and the filter
                    ' below removes them.
                    items(i) = items(i).Trim()
                Next

                ' 空行を除外
                Dim filteredItems = items.
                    Where(Function(item) Not String.IsNullOrWhiteSpace(item)).
                    ToArray()

                targetCombo.Items.AddRange(filteredItems)
            End If

            ' 入力された値を再設定
            targetCombo.Text = currentText
            ' EndUpdate pairs with BeginUpdate and lets the combo box redraw once after all items
            ' are added.
            targetCombo.EndUpdate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same as UpdateComboBoxItemsWithOrder, but the items are sorted alphabetically before they
    ''' are added.
    ''' </summary>
    Private Sub UpdateComboBoxItems(targetCombo As ComboBox, itemsText As String)
        Try
            targetCombo.BeginUpdate()
            Dim currentText As String = targetCombo.Text ' 現在の入力値を保存

            targetCombo.Items.Clear()

            If Not String.IsNullOrWhiteSpace(itemsText) Then
                Dim items() As String = itemsText.Split({vbCrLf, vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
                ' 前後の空白を除去
                For i = 0 To items.Length - 1
                    items(i) = items(i).Trim()
                Next

                ' 空行を除外
                items = items.
                    Where(Function(item) Not String.IsNullOrWhiteSpace(item)).
                    ToArray()

                ' Array.Sort on strings uses the current culture's comparison, so "OIII" and "Ha"
                ' come out as Ha, then OIII.
                Array.Sort(items)
                targetCombo.Items.AddRange(items)
            End If

            ' 入力された値を再設定
            targetCombo.Text = currentText
            targetCombo.EndUpdate()
        Catch ex As Exception
        End Try
    End Sub
End Class
