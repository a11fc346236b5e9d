''' <summary>
''' Runs the settings upgrade after UpdateRequired is set, chooses the UI language from the stored
''' UICulture, or else from the OS culture ("ja" prefix gives Japanese, otherwise English), and
''' saves that choice. MainForm starts only if the DAO engine object can be created.
''' </summary>
Module Startup

    Public Sub Main()
        InitializeAppSettings()
        If Not IsDaoAvailable() Then
            MessageBox.Show("DAOランタイムが見つかりません。インストールしてください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Application.Run(New MainForm)

    End Sub

    Private Sub InitializeAppSettings()
        If My.Settings.UpdateRequired Then
            My.Settings.Upgrade()
            My.Settings.UpdateRequired = False
            My.Settings.Save()
        End If
        My.Settings.Reload()

        ' デフォルト言語設定

        If Not String.IsNullOrEmpty(My.Settings.UICulture) Then
            TranslationManager.CurrentLanguage = My.Settings.UICulture
        Else
            Dim cul = System.Globalization.CultureInfo.CurrentUICulture
            TranslationManager.CurrentLanguage = If(cul.Name.ToLower().StartsWith("ja"), "ja", "en")
            My.Settings.UICulture = TranslationManager.CurrentLanguage
            My.Settings.Save()
        End If
    End Sub

    Private Function IsDaoAvailable() As Boolean
        Try
            ' The object is created only to see whether the ProgID is registered; any COM failure
            ' is taken to mean DAO is missing.
            Dim dbEngine = CreateObject("DAO.DBEngine.36")
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

End Module
