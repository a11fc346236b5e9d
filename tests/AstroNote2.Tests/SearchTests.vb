''' <summary>
''' 検索ウィンドウ（Thumbnail）: 主画面から開き、語・SQL・★で探し、クリックでページを表示する
''' </summary>
Public Class SearchTests

    ''' <summary>
    ''' Collects the page IDs from the Tag of every result panel and sorts them in ascending order,
    ''' so the assertions check which pages were found and not the order they are shown in.
    ''' </summary>
    Private Shared Function FoundIDs(search As AstroNote2.Thumbnail) As Integer()
        Return search.FlowPanel.Controls.Cast(Of Control)().Select(Function(p) DirectCast(p.Tag, AstroNote2.RecordInfo).ID).OrderBy(Function(id) id).ToArray()
    End Function

    ''' <summary>
    ''' Uses the same path as a user: it types into searchBox and presses btnSearch. The search mode
    ''' comes from whichever radio button the caller checked beforehand.
    ''' </summary>
    Private Shared Sub Search(search As AstroNote2.Thumbnail, text As String)
        search.searchBox.Text = text
        search.btnSearch.PerformClick()
    End Sub

    <Fact>
    Public Sub SearchWindow_FindsByWordsSqlAndStars()
        Using form = OpenMainForm(DatabaseWithThreePages())
            form.btnSearch.PerformClick()
            Pump()
            Dim window = form.ThumbForm
            Assert.True(window.Visible)
            ' The fixture gives ID 2 the latest capture date, and the window opens highlighting
            ' that page.
            Assert.Equal(2, window.HighlightID)

            ' 件数の欄が空なら 50 件まで
            window.txtMaxResult.Text = ""
            ' A panel from the first listing is kept so the next search can show that old panels
            ' are disposed, not just removed.
            Dim firstPanel = window.FlowPanel.Controls(0)
            Search(window, "")
            Assert.Equal({1, 2, 3}, FoundIDs(window))
            ' 前の結果のパネルは捨てられる
            Assert.True(firstPanel.IsDisposed)

            window.radAND.Checked = True
            ' "m31" still matches "Newest M31", so word matching in AND mode ignores case.
            Search(window, "m31")
            Assert.Equal({2}, FoundIDs(window))
            ' AND needs every word and no page has both, so the result is empty. OR needs any
            ' word, so it finds ID 2 (M31) and ID 3 (M42).
            Search(window, "M31 M42")
            Assert.Empty(FoundIDs(window))
            window.radOR.Checked = True
            Search(window, "M31 M42")
            Assert.Equal({2, 3}, FoundIDs(window))

            window.radSQL.Checked = True
            ' In SQL mode the text acts as a condition on the page columns. Favorite is 4 for ID 2
            ' and 1 for ID 3, so only ID 2 passes.
            Search(window, "Favorite >= 3")
            Assert.Equal({2}, FoundIDs(window))

            ' ★2つ以上（★のクリックで、空の検索を★の数で絞って探す）
            window.radAND.Checked = True
            window.searchBox.Text = ""
            ' The star filter alone keeps ID 2 (favorite 4) and drops ID 3 (favorite 1).
            Raise(window.lblStar2, "OnClick")
            Assert.Equal({2}, FoundIDs(window))
        End Using
    End Sub

    <Fact>
    Public Sub ClickingAResult_ShowsThatPage_AndNavigationGoesOnFromIt()
        ' 同じ日の ID 3 と ID 4: 表示順は ID の大きい順、開始時刻の順とは逆
        Dim dbPath = DatabaseWithThreePages()
        ' ID 3 now starts later in the day than ID 4 on the same capture day. Ordering by start
        ' time would make ID 3 the newer one, while the display order puts ID 4 above it.
        Execute(dbPath, "UPDATE ImageData SET StartTime = '2024-02-01 23:00:00' WHERE ID = 3")
        Execute(dbPath, "INSERT INTO ImageData (ID, CaptureDate, StartTime, Title) VALUES (4, '2024-02-01 00:00:00', '2024-02-01 21:00:00', 'Late M45')")
        Using form = OpenMainForm(dbPath)
            form.btnSearch.PerformClick()
            Pump()
            ' Returns the first PictureBox inside the result panel tagged with the given ID,
            ' because that is where the click handlers are attached.
            Dim pictureOf = Function(id As Integer) form.ThumbForm.FlowPanel.Controls.Cast(Of Control)().
                First(Function(p) DirectCast(p.Tag, AstroNote2.RecordInfo).ID = id).Controls.OfType(Of PictureBox)().First()
            Raise(pictureOf(3), "OnClick")
            Assert.Equal("Middle M42", form.txtTarget.Text)
            Assert.Equal(3, form.ThumbForm.HighlightID)

            ' ダブルクリックで開いたページの次は、表示順で次に新しいページ
            Raise(pictureOf(3), "OnDoubleClick")
            ' Next goes from ID 3 to ID 4, not to ID 2, which shows that navigation follows the
            ' search window's order.
            form.btnNext.PerformClick()
            Assert.Equal("Late M45", form.txtTarget.Text)
        End Using
    End Sub

End Class
