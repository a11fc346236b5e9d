''' <summary>
''' シリアルキー入力とヘルプ表示
''' </summary>
Public Class LicenceTests

    <Fact>
    Public Sub SerialKeyDialog_RefusesWrongKey()
        AstroNote2.TranslationManager.CurrentLanguage = "ja"
        Using dlg As New AstroNote2.frmInputSereal()
            dlg.Show()
            ' Filling all four boxes validates the whole key at once. This key fails, so OK stays
            ' disabled and the invalid-key text shows.
            dlg.txtSereal1.Text = "1234"
            dlg.txtSereal2.Text = "5678"
            dlg.txtSereal3.Text = "9012"
            dlg.txtSereal4.Text = "3456"
            Assert.False(dlg.btnOK.Enabled)
            Assert.Equal("✘ 無効なシリアルキーです", dlg.lblValidationResult.Text)
        End Using
    End Sub

    <Theory>
    <InlineData("ja", "AstroNote2 の使い方")>
    <InlineData("en", "How to use AstroNote2")>
    Public Sub HelpForm_ShowsHelpTextOfTheLanguage(language As String, firstLine As String)
        ' The language set before building the form decides which help text loads. It is reset to
        ' ja afterwards.
        AstroNote2.TranslationManager.CurrentLanguage = language
        Using form As New AstroNote2.HelpForm()
            form.Show()
            Assert.StartsWith(firstLine, form.RichTextBox1.Text)
        End Using
        AstroNote2.TranslationManager.CurrentLanguage = "ja"
    End Sub

End Class
