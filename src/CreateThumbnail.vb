' Builds 112-pixel thumbnails for each .jpg file in the img folder beside the file named by
' MDBFileFullPath and writes them to img\Thumb. The start button puts the form in a busy state and
' runs GenerateThumbnails on the UI thread. Progress, Complete and ImportError all update the same
' label, button, progress bar and percentage label. Application.DoEvents calls keep the form
' repainting while the loop runs, and Complete closes the form at the end. MDBFileFullPath must be
' set before the form loads.
Imports System.IO

Public Class CreateThumbnail

    Public MDBFileFullPath As String

    Private Sub CreateThumbnail_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        lblImgFolder.Text = Path.Combine(Path.GetDirectoryName(MDBFileFullPath), "img")

    End Sub

    Public Sub GenerateThumbnails()

        Dim imgDir As String = Path.Combine(Path.GetDirectoryName(MDBFileFullPath), "img")
        Dim thumbDir As String = Path.Combine(imgDir, "Thumb")

        ' With no img folder, the busy state set by btnStart_Click is undone here, since Complete
        ' is never reached.
        If Not Directory.Exists(imgDir) Then
            lblInformation.Text = "imgフォルダがみつかりません。"
            btnStart.Enabled = True
            ProgressBar1.Visible = False
            lblProgress.Visible = False
            Return
        End If

        If Not Directory.Exists(thumbDir) Then
            Directory.CreateDirectory(thumbDir)
        End If

        Dim imageFiles As String() = Directory.GetFiles(imgDir, "*.jpg")
        Dim currentCount As Integer = 0

        ' The count is passed before it is incremented, so the first file shows 0% and the last
        ' shows (n-1)/n, for example 75% of 4.
        For Each imageFile In imageFiles
            Progress(currentCount, imageFiles.Count())
            currentCount += 1

            Try
                Using originalImage As Image = Image.FromFile(imageFile)
                    ' Scales the longer side to 112 pixels and keeps the aspect ratio: a 1600x1200
                    ' image gives ratio 0.07 and a 112x84 thumbnail, and smaller images are
                    ' enlarged the same way.
                    Dim ratio As Double = 112.0 / Math.Max(originalImage.Width, originalImage.Height)
                    Dim newWidth As Integer = CInt(originalImage.Width * ratio)
                    Dim newHeight As Integer = CInt(originalImage.Height * ratio)

                    Using thumbBmp As New Bitmap(newWidth, newHeight)
                        Using g As Graphics = Graphics.FromImage(thumbBmp)
                            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                            g.DrawImage(originalImage, 0, 0, newWidth, newHeight)
                        End Using
                        ' The old preview is disposed before it is replaced, and the preview gets
                        ' its own copy because thumbBmp is disposed at the end of this Using
                        ' block.
                        If picPreview.Image IsNot Nothing Then
                            picPreview.Image.Dispose()
                            picPreview.Image = Nothing
                        End If
                        picPreview.Image = New Bitmap(thumbBmp)

                        Application.DoEvents()

                        Dim thumbPath As String = Path.Combine(thumbDir, Path.GetFileName(imageFile))
                        thumbBmp.Save(thumbPath, System.Drawing.Imaging.ImageFormat.Jpeg)

                    End Using
                End Using
            Catch ex As Exception
                ' A failing file shows its error and resets the controls, and the loop continues
                ' with the next file.
                ImportError(ex)
            End Try
        Next

        Complete()

    End Sub

    Sub Progress(current As Integer, Total As Integer)

        ' Every tenth call pumps the message queue, on top of the pump that follows each preview.
        If (current Mod 10 = 0) Then
            Application.DoEvents()

        End If

        ' Total is at least 1 here because Progress is only called inside the loop; 5 of 20
        ' formats as 25%, and stripping the sign leaves 25 for the bar.
        Dim percent As String = String.Format("{0:p0}", current / Total).Trim("%".ToCharArray)
        ProgressBar1.Maximum = 100
        ProgressBar1.Value = Integer.Parse(percent)
        lblProgress.Text = percent + "%"

    End Sub

    Sub Complete()

        lblInformation.Text = "サムネイル作成が完了しました"
        btnStart.Enabled = True
        ProgressBar1.Visible = False
        lblProgress.Visible = False
        MsgBox("サムネイル作成が完了しました")
        Me.Close()

    End Sub

    Sub ImportError(ex As Exception)

        lblInformation.Text = $"サムネイル作成エラー {ex.Message}"
        btnStart.Enabled = True
        ProgressBar1.Visible = False
        lblProgress.Visible = False

    End Sub

    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        lblInformation.Text = "サムネイル作成中..."
        btnStart.Enabled = False
        ProgressBar1.Visible = True
        lblProgress.Visible = True
        GenerateThumbnails()

    End Sub

End Class
