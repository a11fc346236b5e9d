''' <summary>
''' 撮影情報コピー用テンプレートと機材設定
''' </summary>
Public Class TemplateAndEquipmentTests

    <Fact>
    Public Sub Template_SlotsCopyCurrentPage_AreKept_AndTheContextMenuCopiesTheSelectedOne()
        Dim dbPath = DatabaseWithThreePages()
        Using form = OpenMainForm(dbPath)
            ' The menu item opens the template form without blocking. Single also checks that only
            ' one copy is open, and the form always lists 10 slots.
            form.CopyInfoToClipboardToolStripMenuItem.PerformClick()
            Dim templateForm = Application.OpenForms.OfType(Of AstroNote2.TemplateClipboardForm)().Single()
            Assert.Equal(10, templateForm.lstTemplates.Items.Count)
            ' This is typed while slot 0 is selected. Changing SelectedIndex leaves the text
            ' stored in slot 0, and the second session copies it from there.
            templateForm.txtTemplate.Text = "{Title} / {Telescope} / {Unknown}"
            templateForm.lstTemplates.SelectedIndex = 1
            ' 空の枠からは作れない
            templateForm.txtTemplate.Text = ""
            Using answers As New MessageBoxAnswerer(DialogResult.OK)
                templateForm.btnCopy.PerformClick()
                Assert.Equal({"テンプレートの生成に失敗しました。"}, answers.Messages)
            End Using
            ' {Title} is filled from the current page, ID 2, which gives "2: Newest M31".
            templateForm.txtTemplate.Text = "2: {Title}"
            templateForm.btnCopy.PerformClick()
            Assert.Equal("2: Newest M31", Clipboard.GetText())
            templateForm.Close()
        End Using
        ' A marker is put on the clipboard so the next assertion only passes if the context-menu
        ' copy writes it again.
        Clipboard.SetText("-")
        Using form = OpenMainForm(dbPath)
            ' Previous steps from ID 2 to the next older page, ID 3. The shooting-data copy uses
            ' slot 1, the slot that was selected in the earlier session, so the choice is kept
            ' after the main form reopens.
            form.btnPrevious.PerformClick()
            form.CopyShootingDataToolStripMenuItem.PerformClick()
            Assert.Equal("2: Middle M42", Clipboard.GetText())
            ' 知らせは画面の右下に出る
            Dim toast = Application.OpenForms.OfType(Of AstroNote2.ToastForm)().Last()
            Dim area = Screen.PrimaryScreen.WorkingArea
            Assert.Equal(New Point(area.Right - toast.Width - 10, area.Bottom - toast.Height - 10), toast.Location)
            form.CopyInfoToClipboardToolStripMenuItem.PerformClick()
            Dim templateForm = Application.OpenForms.OfType(Of AstroNote2.TemplateClipboardForm)().Single()
            templateForm.lstTemplates.SelectedIndex = 0
            templateForm.btnCopy.PerformClick()
            ' Title is filled. Telescope becomes empty because ID 3 has none, which leaves two
            ' spaces. An unknown placeholder is copied as written.
            Assert.Equal("Middle M42 /  / {Unknown}", Clipboard.GetText())
            templateForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EquipmentSettings_FillTheDropdowns_NowAndAfterRestart()
        Dim dbPath = DatabaseWithThreePages()
        Using form = OpenMainForm(dbPath)
            ' When the settings dialog appears as a modal form, the handler enters one telescope
            ' or filter per line and presses OK.
            Using New ModalHandler("EquipmentSettings", Sub(f)
                                                            Dim settings = DirectCast(f, AstroNote2.EquipmentSettings)
                                                            settings.txtTelescope.Text = "R200SS" & vbCrLf & "FSQ106"
                                                            settings.txtFilter.Text = "Ha" & vbCrLf & "OIII"
                                                            settings.btnOK.PerformClick()
                                                        End Sub)
                Using answers As New MessageBoxAnswerer(DialogResult.OK)
                    ' PerformClick only returns after the modal dialog closes. The handlers'
                    ' timers keep ticking inside the dialog's message loop.
                    form.EquipmentSettingToolStripMenuItem.PerformClick()
                End Using
            End Using
            ' The values were entered as R200SS and then FSQ106, but the dropdown lists them
            ' sorted, and the running form is updated at once.
            Assert.Equal({"FSQ106", "R200SS"}, form.cboTelescopeB.Items.Cast(Of String)())
        End Using
        ' A new main form over the same file shows the same lists, so the settings outlive the
        ' first form instance.
        Using form = OpenMainForm(dbPath)
            Assert.Equal({"FSQ106", "R200SS"}, form.cboTelescope.Items.Cast(Of String)())
            Assert.Equal({"Ha", "OIII"}, form.cboFilterB8.Items.Cast(Of String)())
        End Using
    End Sub

End Class
