''' <summary>
''' 主画面: 起動、ページの編集と保存、移動、新規・削除、言語
''' </summary>
Public Class MainFormTests

    <Fact>
    Public Sub Start_ShowsNewestPage_FillsStrip_AndHidesAdminMenu()
        Using form = OpenMainForm(DatabaseWithThreePages())
            ' Start shows the newest page by date and lists all three pages in the strip. The
            ' admin menu is hidden and the licence label shows the trial. Star 4 gold and star 5
            ' silver show a rating of 4.
            Assert.Equal("Newest M31", form.txtTarget.Text)
            Assert.Equal("FSQ106", form.cboTelescope.Text)
            Assert.Equal(3, form.flowPrevNextThumbs.Controls.Count)
            Assert.True(form.btnSearch.Enabled)
            Assert.False(form.AdminToolStripMenuItem.Visible)
            Assert.StartsWith("試用中 (残り", form.lblLicenseStatus.Text)
            Assert.Equal(Color.Gold, form.lblStar4.ForeColor)
            Assert.Equal(Color.Silver, form.lblStar5.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub Edits_AreSaved_AndSurviveRestart()
        Dim dbPath = DatabaseWithThreePages()
        Using form = OpenMainForm(dbPath)
            form.txtTarget.Text = "M31 edited"
            form.cboKind.Text = "銀河"
            form.cboFilterB2.Text = "Ha"
            form.txtExposureB2.Text = "300"
            form.txtCountB2.Text = "12"
            form.togBinningB2.Checked = True
            ' Clicking the second star sets the rating to 2, which shows after reload as star 2
            ' gold and star 3 silver.
            Raise(form.lblStar2, "OnClick")
            ' 300 s × 12 frames is 3600 s, shown as 1:00:00. The binning toggle does not change
            ' the subtotal.
            Assert.Equal("1:00:00", form.lblSubTotalExposureB2.Text)
            form.Close()
        End Using
        Using form = OpenMainForm(dbPath)
            Assert.Equal("M31 edited", form.txtTarget.Text)
            Assert.Equal("銀河", form.cboKind.Text)
            Assert.Equal("", form.cboConstellation.Text)
            Assert.Equal("Ha", form.cboFilterB2.Text)
            Assert.Equal("12", form.txtCountB2.Text)
            Assert.True(form.togBinningB2.Checked)
            Assert.Equal(Color.Gold, form.lblStar2.ForeColor)
            Assert.Equal(Color.Silver, form.lblStar3.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub CaptureDates_AddFromCalendar_RemoveSelected_AndAreSaved()
        Dim dbPath = DatabaseWithThreePages()
        Using form = OpenMainForm(dbPath)
            ' Each add opens a form holding one MonthCalendar, and Single fails if there is none
            ' or more than one. Selecting a day adds it to the list.
            For Each day In {#2024-03-01#, #2024-02-28#}
                form.btnAddDate.PerformClick()
                Dim calendar = Application.OpenForms.Cast(Of Form)().SelectMany(Function(f) f.Controls.OfType(Of MonthCalendar)()).Single()
                Raise(calendar, "OnDateSelected", New DateRangeEventArgs(day, day))
            Next
            Assert.Equal(2, form.lstDates.Items.Count)
            Assert.Equal("2", form.txtTotalDays.Text)
            form.lstDates.SelectedIndex = 1
            form.btnRemoveSelected.PerformClick()
            ' Removing one of the two dates drops the total to 1. The remaining date is saved as
            ' yyyy-MM-dd with TotalNights 1.
            Assert.Equal("1", form.txtTotalDays.Text)
            form.Close()
        End Using
        Assert.Equal("2024-03-01", DatabaseFile.Scalar(dbPath, "SELECT CaptureDates FROM ImageData WHERE ID = 2"))
        Assert.Equal(1L, DatabaseFile.Scalar(dbPath, "SELECT TotalNights FROM ImageData WHERE ID = 2"))
    End Sub

    <Fact>
    Public Sub ExposureTotals_CountBlankOrTextAsZero()
        Using form = OpenMainForm(DatabaseWithThreePages())
            form.txtExposure1.Text = "120"
            form.txtCount1.Text = "30"
            form.txtExposure2.Text = "abc"
            form.txtCount2.Text = "10"
            form.txtExposureB1.Text = "60"
            form.txtCountB1.Text = ""
            form.txtExposureB3.Text = "30"
            form.txtCountB3.Text = "20"
            ' 120 s × 30 is 3600 s, or 1:00:00. abc makes subtotal 2 blank and adds 0. An empty
            ' count adds 0 for B1, and B3 gives 30 × 20 = 600 s, or 0:10:00. So A+B is 1:10:00.
            Assert.Equal("1:00:00", form.lblSubTotalExposure1.Text)
            Assert.Equal("", form.lblSubTotalExposure2.Text)
            Assert.EndsWith("1:00:00", form.lblTotalExposure.Text)
            Assert.EndsWith("0:10:00", form.lblTotalExposureB.Text)
            Assert.EndsWith("1:10:00", form.lblTotalExposureAB.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Navigation_PreviousNextLatestAndBack()
        Using form = OpenMainForm(DatabaseWithThreePages())
            ' Previous stops at the oldest page and Next at the newest. Back returns to the page
            ' shown before the last move, here from Middle to Oldest.
            form.btnPrevious.PerformClick()
            Assert.Equal("Middle M42", form.txtTarget.Text)
            form.btnPrevious.PerformClick()
            Assert.Equal("Oldest", form.txtTarget.Text)
            form.btnPrevious.PerformClick()
            Assert.Equal("Oldest", form.txtTarget.Text)
            form.btnNext.PerformClick()
            Assert.Equal("Middle M42", form.txtTarget.Text)
            form.btnBack.PerformClick()
            Assert.Equal("Oldest", form.txtTarget.Text)
            form.btnLast.PerformClick()
            Assert.Equal("Newest M31", form.txtTarget.Text)
            form.btnNext.PerformClick()
            Assert.Equal("Newest M31", form.txtTarget.Text)
            ' PageUp は一つ古いページへ
            Invoke(form, "MainForm_KeyDown", form, New KeyEventArgs(Keys.PageUp))
            Assert.Equal("Middle M42", form.txtTarget.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NewPage_CarriesEquipment_IsDatedYesterday_AndShowsEverywhere()
        Dim dbPath = DatabaseWithThreePages()
        Using form = OpenMainForm(dbPath)
            ' The new page takes the next ID, 4, and copies the telescope from the current page.
            ' It is dated yesterday and appears in both the strip and the search records.
            form.btnNewPage.PerformClick()
            Assert.Equal(4, form.CurrentID)
            Assert.Equal("FSQ106", form.cboTelescope.Text)
            Assert.Equal(Date.Today.AddDays(-1), form.mdtDate.Value.Value.Date)
            Assert.Equal(4, form.flowPrevNextThumbs.Controls.Count)
            Assert.Contains(form.ThumbForm.GetAllRecords(), Function(r) r.ID = 4)
        End Using
    End Sub

    <Fact>
    Public Sub DeletePage_RemovesItFromStripSearchAndDisk()
        Dim dbPath = DatabaseWithThreePages()
        Dim imgFile = Path.Combine(Path.GetDirectoryName(dbPath), "img", "00002.jpg")
        Directory.CreateDirectory(Path.GetDirectoryName(imgFile))
        Using bmp As New Bitmap(10, 10)
            bmp.Save(imgFile, Imaging.ImageFormat.Jpeg)
        End Using
        Using form = OpenMainForm(dbPath)
            Using answers As New MessageBoxAnswerer(DialogResult.Yes)
                ' Yes confirms the deletion. The next older page is shown, and the strip shrinks
                ' to two.
                form.DeleteCurrentPageToolStripMenuItem.PerformClick()
            End Using
            Assert.Equal("Middle M42", form.txtTarget.Text)
            Assert.Equal(2, form.flowPrevNextThumbs.Controls.Count)
            Assert.DoesNotContain(form.ThumbForm.GetAllRecords(), Function(r) r.ID = 2)
            ' 最後のページも消すと画面は空になり、日付は今日に戻る
            Using answers As New MessageBoxAnswerer(DialogResult.Yes)
                ' Two more deletions empty the database. The ID label then shows the no-data text,
                ' and the date resets to today.
                form.DeleteCurrentPageToolStripMenuItem.PerformClick()
                form.DeleteCurrentPageToolStripMenuItem.PerformClick()
            End Using
            Assert.Equal("データなし", form.lblIDInfo.Text)
            Assert.Equal(Date.Today, form.mdtDate.Value.Value.Date)
        End Using
        Assert.Equal(0L, DatabaseFile.Scalar(dbPath, "SELECT COUNT(*) FROM ImageData WHERE ID = 2"))
        ' The page's image file is deleted together with its record.
        Assert.False(File.Exists(imgFile))
    End Sub

    <Fact>
    Public Sub English_TranslatesTexts_PutsCountBeforeExposure_AndIsKept()
        Using form = OpenMainForm(DatabaseWithThreePages())
            form.cboKind.Text = "銀河"
            ' English translates the stored kind value, moves count before exposure and saves en
            ' as UICulture. Japanese restores both the order and the value.
            form.mnuLangEnglish.PerformClick()
            Assert.Equal("Galaxy", form.cboKind.Text)
            Assert.True(form.txtCount1.Left < form.txtExposure1.Left)
            Assert.Equal("en", AstroNote2.My.MySettings.Default.UICulture)
            form.mnuLangJapanese.PerformClick()
            Assert.True(form.txtExposure1.Left < form.txtCount1.Left)
            Assert.Equal("銀河", form.cboKind.Text)
        End Using
    End Sub

End Class
