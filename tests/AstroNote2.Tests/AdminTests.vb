''' <summary>
''' 管理者用フォーム（ライセンス確認の後ろで開く）: シリアルの生成と確認。キーは保存しない。
''' </summary>
Public Class AdminTests

    <Fact>
    Public Sub AdminForm_ChecksASerialItGenerated()
        ' The trial is started first, and the assert requires the licence to report valid before
        ' the admin form is built.
        AstroNote2.LicenceManagerClass.InitializeTrial()
        Assert.True(AstroNote2.LicenceManagerClass.IsValid())
        Using form As New AstroNote2.frmAdmin()
            form.Show()
            form.TabControl1.SelectedTab = form.TabPage2
            form.cboCategory.SelectedItem = "AstroNote2"
            form.txtID.Text = "7"
            form.txtYear.Text = "2030"
            form.txtMonth.Text = "04"
            form.txtDay.Text = "09"
            ' Generating a serial fills txtSereal from the category, ID and date boxes. The
            ' pattern expects four groups of four digits joined by hyphens, which is 19
            ' characters.
            form.btnGenarateSereal.PerformClick()
            Dim serial = form.txtSereal.Text
            Assert.Matches("^\d{4}-\d{4}-\d{4}-\d{4}$", serial)

            ' ID and year are cleared, so the check has to restore all four fields from the serial
            ' alone.
            form.txtID.Text = ""
            form.txtYear.Text = ""
            form.btnCheckSereal.PerformClick()
            Assert.Equal({"7", "2030", "04", "09"}, {form.txtID.Text, form.txtYear.Text, form.txtMonth.Text, form.txtDay.Text})

            ' 1桁違えば受け付けない
            form.txtSereal.Text = serial.Substring(0, 18) & If(serial.EndsWith("0"), "1", "0")
            ' The altered serial keeps the first 18 characters and swaps the last digit (0 becomes
            ' 1, anything else becomes 0), so it always differs. A refused serial leaves txtID
            ' empty.
            form.btnCheckSereal.PerformClick()
            Assert.Equal("", form.txtID.Text)
        End Using
        ' Generating and checking serials on this form never stores a key.
        Assert.Equal("", AstroNote2.SerealKeyClass.LoadAstroNote2SerealKey())
    End Sub

End Class
