''' <summary>
''' 検索ウィンドウ（Thumbnail）: 主画面から開き、語・SQL・★で探し、クリックでページを表示する
''' </summary>
Public Class SearchTests

    Private Shared Function FoundIDs(search As AstroNote2.Thumbnail) As Integer()
        Return search.FlowPanel.Controls.Cast(Of Control)().Select(Function(p) DirectCast(p.Tag, AstroNote2.RecordInfo).ID).OrderBy(Function(id) id).ToArray()
    End Function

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
            Assert.Equal(2, window.HighlightID)

            window.radAND.Checked = True
            Search(window, "m31")
            Assert.Equal({2}, FoundIDs(window))
            Search(window, "M31 M42")
            Assert.Empty(FoundIDs(window))
            window.radOR.Checked = True
            Search(window, "M31 M42")
            Assert.Equal({2, 3}, FoundIDs(window))

            window.radSQL.Checked = True
            Search(window, "Favorite >= 3")
            Assert.Equal({2}, FoundIDs(window))

            ' ★2つ以上（★のクリックで、空の検索を★の数で絞って探す）
            window.radAND.Checked = True
            window.searchBox.Text = ""
            Raise(window.lblStar2, "OnClick")
            Assert.Equal({2}, FoundIDs(window))
        End Using
    End Sub

    <Fact>
    Public Sub ClickingAResult_ShowsThatPage()
        Using form = OpenMainForm(DatabaseWithThreePages())
            form.btnSearch.PerformClick()
            Pump()
            Dim panel = form.ThumbForm.FlowPanel.Controls.Cast(Of Control)().First(Function(p) DirectCast(p.Tag, AstroNote2.RecordInfo).ID = 3)
            Dim picture = panel.Controls.OfType(Of PictureBox)().First()
            Raise(picture, "OnClick")
            Assert.Equal("Middle M42", form.txtTarget.Text)
            Assert.Equal(3, form.ThumbForm.HighlightID)
        End Using
    End Sub

End Class
