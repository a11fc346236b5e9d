''' <summary>
''' 撮影情報コピー用テンプレートと機材設定
''' </summary>
Public Class TemplateAndEquipmentTests

    <Fact>
    Public Sub Template_CopiesCurrentPage_IsKept_AndTheContextMenuCopiesIt()
        Dim dbPath = DatabaseWithThreePages()
        Using form = OpenMainForm(dbPath)
            form.CopyInfoToClipboardToolStripMenuItem.PerformClick()
            Dim templateForm = Application.OpenForms.OfType(Of AstroNote2.TemplateClipboardForm)().Single()
            templateForm.txtTemplate.Text = "{Title} / {Telescope} / {Unknown}"
            templateForm.btnCopy.PerformClick()
            Assert.Equal("Newest M31 / FSQ106 / {Unknown}", Clipboard.GetText())
            templateForm.Close()
        End Using
        Clipboard.SetText("-")
        Using form = OpenMainForm(dbPath)
            form.btnPrevious.PerformClick()
            form.CopyShootingDataToolStripMenuItem.PerformClick()
            Assert.Equal("Middle M42 /  / {Unknown}", Clipboard.GetText())
        End Using
    End Sub

    <Fact>
    Public Sub EquipmentSettings_FillTheDropdowns_NowAndAfterRestart()
        Dim dbPath = DatabaseWithThreePages()
        Using form = OpenMainForm(dbPath)
            Using New ModalHandler("EquipmentSettings", Sub(f)
                                                            Dim settings = DirectCast(f, AstroNote2.EquipmentSettings)
                                                            settings.txtTelescope.Text = "R200SS" & vbCrLf & "FSQ106"
                                                            settings.txtFilter.Text = "Ha" & vbCrLf & "OIII"
                                                            settings.btnOK.PerformClick()
                                                        End Sub)
                Using answers As New MessageBoxAnswerer(DialogResult.OK)
                    form.EquipmentSettingToolStripMenuItem.PerformClick()
                End Using
            End Using
            Assert.Equal({"FSQ106", "R200SS"}, form.cboTelescopeB.Items.Cast(Of String)())
        End Using
        Using form = OpenMainForm(dbPath)
            Assert.Equal({"FSQ106", "R200SS"}, form.cboTelescope.Items.Cast(Of String)())
            Assert.Equal({"Ha", "OIII"}, form.cboFilterB8.Items.Cast(Of String)())
        End Using
    End Sub

End Class
