''' <summary>
''' 主画面の画像: ドロップでの登録、バリエーションの選択と削除、回転、元画像、全サムネイル
''' </summary>
Public Class ImageTests

    ''' <summary>
    ''' The file is always JPEG content, and ext changes only the file name's extension.
    ''' </summary>
    Private Shared Function MakeJpeg(width As Integer, height As Integer, Optional ext As String = ".jpg") As String
        Dim filePath = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ext)
        ' 左半分が赤、右半分が青
        Using bmp As New Bitmap(width, height)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.Blue)
                ' The red left half and blue right half let the rotation test tell which way the
                ' image turned.
                g.FillRectangle(Brushes.Red, 0, 0, width \ 2, height)
            End Using
            bmp.Save(filePath, Imaging.ImageFormat.Jpeg)
        End Using
        Return filePath
    End Function

    Private Shared Function DropOf(filePath As String) As DragEventArgs
        ' The drag data carries one path in FileDrop format, the way a dragged file arrives at
        ' OnDragDrop.
        Return New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {filePath}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
    End Function

    Private Shared Function ImgPath(dbPath As String, ParamArray parts As String()) As String
        ' For a database in C:\d, the parts Thumb and 00002.jpg give C:\d\img\Thumb\00002.jpg.
        Return Path.Combine({Path.GetDirectoryName(dbPath), "img"}.Concat(parts).ToArray())
    End Function

    <Fact>
    Public Sub Drops_StoreResizedImagesAndThumbnails_InTheirSlots()
        Dim dbPath = DatabaseWithThreePages()
        Dim big = MakeJpeg(2000, 1000)
        Using form = OpenMainForm(dbPath)
            ' メイン画像へのドロップは空いている最初のスロット（A）
            Raise(form.picMain, "OnDragDrop", DropOf(big))
            Using img = Image.FromFile(ImgPath(dbPath, "00002.jpg"))
                Assert.Equal(1024, img.Width)
            End Using
            Assert.True(File.Exists(ImgPath(dbPath, "Thumb", "00002.jpg")))
            Assert.Equal(big, form.lblOriginalFilename.Text)

            ' バリエーションCへのドロップはスロットC
            Raise(form.picVariationC, "OnDragDrop", DropOf(MakeJpeg(300, 200)))
            Assert.Equal("00002C.jpg", DatabaseFile.Scalar(dbPath, "SELECT ImageC FROM ImageData WHERE ID = 2"))
            Assert.Equal(2L, DatabaseFile.Scalar(dbPath, "SELECT SelectedImageIndex FROM ImageData WHERE ID = 2"))
            Assert.NotNull(form.picVariationC.Image)

            ' JPEG / TIFF 以外は断る
            Using answers As New MessageBoxAnswerer(DialogResult.OK)
                ' The content is JPEG, so the refusal comes from the .png name. No B file is
                ' written.
                Raise(form.picVariationB, "OnDragDrop", DropOf(MakeJpeg(10, 10, ".png")))
                Assert.Equal({"JPEGまたはTIFF形式の画像をドロップしてください。"}, answers.Messages)
            End Using
            Assert.False(File.Exists(ImgPath(dbPath, "00002B.jpg")))
        End Using
    End Sub

    <Fact>
    Public Sub VariationClick_SelectsMainImage_AndItsMenuDeletesTheSlot()
        Dim dbPath = DatabaseWithThreePages()
        ' 既定の設定のように、データベースを起動フォルダからの相対パスで開く
        Dim startFolder = Environment.CurrentDirectory
        Environment.CurrentDirectory = Path.GetDirectoryName(dbPath)
        Using form = OpenMainForm(Path.GetFileName(dbPath))
            ' Search opens the thumbnail window that is checked further down.
            form.btnSearch.PerformClick()
            Raise(form.picVariationA, "OnDragDrop", DropOf(MakeJpeg(400, 300)))
            Raise(form.picVariationB, "OnDragDrop", DropOf(MakeJpeg(300, 400)))
            ' Clicking A selects index 0 and shows the 400-wide A image in the main picture.
            Raise(form.picVariationA, "OnClick")
            Assert.Equal(0L, DatabaseFile.Scalar(dbPath, "SELECT SelectedImageIndex FROM ImageData WHERE ID = 2"))
            Assert.Equal(400, form.picMain.Image.Width)

            ' 空のスロットのクリックでは変わらない
            Raise(form.picVariationD, "OnClick")
            Assert.Equal(0L, DatabaseFile.Scalar(dbPath, "SELECT SelectedImageIndex FROM ImageData WHERE ID = 2"))

            ' 選択中の A を削除すると、残っている B が選択される
            form.picVariationA.ContextMenuStrip.Items(0).PerformClick()
            Assert.False(File.Exists(ImgPath(dbPath, "00002.jpg")))
            Assert.False(File.Exists(ImgPath(dbPath, "Thumb", "00002.jpg")))
            Assert.Equal("", DatabaseFile.Scalar(dbPath, "SELECT ImageA FROM ImageData WHERE ID = 2"))
            Assert.Equal(1L, DatabaseFile.Scalar(dbPath, "SELECT SelectedImageIndex FROM ImageData WHERE ID = 2"))
            Assert.Null(form.picVariationA.Image)
            Assert.Equal(300, form.picMain.Image.Width)
            ' 検索ウィンドウのこのページのサムネイルも B になる
            Dim found = form.ThumbForm.FlowPanel.Controls.Cast(Of Control)().First(Function(p) DirectCast(p.Tag, AstroNote2.RecordInfo).ID = 2)
            Dim shown = DirectCast(found.Controls.OfType(Of PictureBox)().Single().Image, Bitmap)
            Using thumbB As New Bitmap(ImgPath(dbPath, "Thumb", "00002B.jpg"))
                Assert.Equal(thumbB.GetPixel(2, 60), shown.GetPixel(2, 60))
            End Using
        End Using
        Environment.CurrentDirectory = startFolder
    End Sub

    <Fact>
    Public Sub Rotate_TurnsTheSelectedImageFileAndThumbnail()
        Dim dbPath = DatabaseWithThreePages()
        Using form = OpenMainForm(dbPath)
            Raise(form.picVariationA, "OnDragDrop", DropOf(MakeJpeg(400, 200)))
            ' Turning right makes the 400×200 image 200 wide, both in the file and in the main
            ' picture.
            form.RotateRightToolStripMenuItem.PerformClick()
            Using img = Image.FromFile(ImgPath(dbPath, "00002.jpg"))
                Assert.Equal(200, img.Width)
            End Using
            ' 右に回すと左の赤が上に来る
            Using img As New Bitmap(ImgPath(dbPath, "Thumb", "00002.jpg"))
                Assert.True(img.GetPixel(img.Width \ 2, 10).R > 200)
                Assert.True(img.GetPixel(img.Width \ 2, img.Height - 10).B > 200)
            End Using
            Assert.Equal(200, form.picMain.Image.Width)
        End Using
    End Sub

    <Fact>
    Public Sub OriginalFileName_DoubleClick_ShowsOriginal_OrSaysItIsMissing()
        Dim dbPath = DatabaseWithThreePages()
        Dim original = MakeJpeg(640, 480)
        Using form = OpenMainForm(dbPath)
            Raise(form.picVariationA, "OnDragDrop", DropOf(original))
            Using answers As New MessageBoxAnswerer(DialogResult.OK)
                ' 二度目も元画像を表示する
                For i = 1 To 2
                    form.picMain.Image = Nothing
                    Raise(form.lblOriginalFilename, "OnDoubleClick")
                    Assert.Equal(640, form.picMain.Image.Width)
                Next

                ' With the original deleted, a double-click gives only the not-found message.
                File.Delete(original)
                Raise(form.lblOriginalFilename, "OnDoubleClick")
                Assert.Equal({"画像ファイルが見つかりません。"}, answers.Messages)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ImageMenu_CreatesAllThumbnails_AndResizesAllImages()
        Dim dbPath = DatabaseWithThreePages()
        Directory.CreateDirectory(ImgPath(dbPath))
        ' Images for pages 1 and 3 are placed in img without thumbnails, and page 2 has none.
        File.Copy(MakeJpeg(1500, 800), ImgPath(dbPath, "00001.jpg"))
        File.Copy(MakeJpeg(200, 100), ImgPath(dbPath, "00003.jpg"))
        Using form = OpenMainForm(dbPath)
            Using answers As New MessageBoxAnswerer(DialogResult.OK)
                form.CreateAllThumbToolStripMenuItem.PerformClick()
                form.ResizeAllImagesToolStripMenuItem.PerformClick()
                ' Both files get thumbnails. Only the 1500-wide image is shrunk, because the
                ' 200-wide one is already within 1024.
                Assert.Equal({"2個のサムネール画像を作成しました。", "リサイズ完了: 1枚の画像を1024px以内に縮小しました。"}, answers.Messages)
            End Using
        End Using
        Assert.True(File.Exists(ImgPath(dbPath, "Thumb", "00003.jpg")))
        Using img = Image.FromFile(ImgPath(dbPath, "00001.jpg"))
            Assert.Equal(1024, img.Width)
        End Using
    End Sub

End Class
