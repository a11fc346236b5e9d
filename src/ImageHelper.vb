' Deletes an image record from the Access database, its numbered JPEG files, the in-memory lists
' and its tile panel, and builds resized or square-padded thumbnails with GDI+. Image files live
' in an img folder beside the database, with thumbnails in img\Thumb. Each is named by the record
' ID padded to five digits plus an empty, B, C or D suffix, a scheme that DeleteRecordAndImages
' and DeleteImageFilesOnly share. SaveThumbnailImage reads a source file, pads it onto a square
' canvas through CreateThumbnailCentered and writes it as JPEG. Every Bitmap returned here is
' newly created and is owned by the caller.
Option Strict On

Imports System.IO
Imports System.Drawing
Imports System.Drawing.Imaging

Public Module ImageHelper
    ''' <summary>
    ''' 指定されたIDの画像群（A/B/C/D／Thumb含む）をすべて削除し、
    ''' DBのImageDataテーブルからも該当レコードを削除します。
    ''' </summary>
    Public Sub DeleteRecordAndImages(
        id As Integer,
        dbFileFullPath As String,
        ByRef allRecords As List(Of RecordInfo),
        ByRef records As List(Of RecordInfo),
        flowPanel As FlowLayoutPanel)

        ' 1) DBから該当レコードを削除
        Dim dbe As New DAO.DBEngine()
        ' Both handles start as Nothing so the Finally block closes only what was actually opened,
        ' recordset before database; if opening or reading throws, the exception propagates after
        ' closing and the file, list and panel steps never run.
        Dim db As DAO.Database = Nothing
        Dim rs As DAO.Recordset = Nothing

        Try
            db = dbe.OpenDatabase(dbFileFullPath)
            ' ★ "ImageData" テーブルを開く
            rs = db.OpenRecordset("ImageData",
                                     DAO.RecordsetTypeEnum.dbOpenDynaset)

            ' Walks the table up to the first row whose ID matches and deletes only that row; rows with a
            ' null ID are skipped, so a duplicate ID leaves its later rows in place.
            Do Until rs.EOF
                If Not IsDBNull(rs.Fields("ID").Value) AndAlso
                   CInt(rs.Fields("ID").Value) = id Then
                    rs.Delete()
                    Exit Do
                End If
                rs.MoveNext()
            Loop
        Finally
            If rs IsNot Nothing Then rs.Close()
            If db IsNot Nothing Then db.Close()
        End Try

        ' 2) 画像ファイルを削除
        Dim imgFolder As String = Path.Combine(
                Path.GetDirectoryName(dbFileFullPath), "img")
        Dim thumbFolder As String = Path.Combine(imgFolder, "Thumb")
        ' For ID 42 the base name is 00042, giving 00042.jpg, 00042B.jpg, 00042C.jpg and
        ' 00042D.jpg in both folders; an ID longer than five digits is written in full.
        Dim baseName As String = id.ToString("00000")

        For Each suffix In {"", "B", "C", "D"}
            Dim fileName As String = baseName & suffix & ".jpg"
            Dim fullPath As String = Path.Combine(imgFolder, fileName)
            Dim thumbPath As String = Path.Combine(thumbFolder, fileName)

            ' Missing files are skipped, so a record with fewer than four images is handled, but a
            ' file that exists and is in use makes File.Delete throw here.
            If File.Exists(fullPath) Then File.Delete(fullPath)
            If File.Exists(thumbPath) Then File.Delete(thumbPath)
        Next

        ' 3) メモリ上のリストから削除
        allRecords.RemoveAll(Function(r) r.ID = id)
        ' Both the full list and the currently shown list drop every entry with this ID, not just
        ' the first match.
        records.RemoveAll(Function(r) r.ID = id)

        ' 4) フローパネルから該当パネルを削除
        For i As Integer = flowPanel.Controls.Count - 1 To 0 Step -1
            ' The loop runs from the last control down so RemoveAt does not shift indexes still to
            ' be visited; only Panel controls whose Tag is a RecordInfo with this ID are removed,
            ' and each is disposed after removal.
            Dim panel = TryCast(flowPanel.Controls(i), Panel)
            If panel IsNot Nothing AndAlso panel.Tag IsNot Nothing Then
                Dim info = TryCast(panel.Tag, RecordInfo)
                If info IsNot Nothing AndAlso info.ID = id Then
                    flowPanel.Controls.RemoveAt(i)
                    panel.Dispose()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' 画像をバイナリ読み込み→ImageするためのサムネイルをjpgとしてThumbフォルダに保存する
    ''' </summary>
    Public Sub SaveThumbnailImage(
        sourcePath As String,
        destPath As String,
        maxSize As Integer)

        Dim folder = System.IO.Path.GetDirectoryName(destPath)
        If Not System.IO.Directory.Exists(folder) Then
            System.IO.Directory.CreateDirectory(folder)
        End If

        ' 既存ファイルがあればロックを確実に解除してから削除
        GC.Collect()
        ' Forcing a collection and waiting for finalizers lets an undisposed Image that still
        ' holds destPath release it before the delete; if the delete still fails, an IOException
        ' naming the file is thrown with the original error inside.
        GC.WaitForPendingFinalizers()
        If System.IO.File.Exists(destPath) Then
            Try
                System.IO.File.Delete(destPath)
            Catch ioEx As Exception
                Throw New IOException(
        String.Format("既存ファイル {0} を削除できませんでした。", destPath), ioEx)
            End Try
        End If

        ' ファイルをバイナリで読み込みストリームをImageに変換するためロック問題回避
        Try
            Using fs As New FileStream(sourcePath, FileMode.Open, FileAccess.Read)
                ' The source is opened read-only through a stream and copied into a new Bitmap
                ' before scaling; each object is disposed as its Using ends, and any error is
                ' rethrown unchanged to the caller.
                Using orgImg = Image.FromStream(fs)
                    Using bmp As New Bitmap(orgImg)
                        Using thumb = CreateThumbnailCentered(bmp, maxSize)
                            thumb.Save(destPath, Imaging.ImageFormat.Jpeg)
                        End Using
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 指定された最大サイズにリサイズしたサムネイル画像を返します。
    ''' </summary>
    ''' <param name="img">元画像</param>
    ''' <param name="maxSize">最大長辺（px）</param>
    ''' <returns>リサイズ済みのビットマップ</returns>
    Public Function CreateThumbnail(img As Image, maxSize As Integer) As Bitmap
        ' The ratio scales the longer side to exactly maxSize and also enlarges smaller images: an
        ' 800x600 image with maxSize 200 gets ratio 0.25 and becomes 200x150.
        Dim ratio As Double = maxSize / CDbl(Math.Max(img.Width, img.Height))
        Dim newW As Integer = CInt(img.Width * ratio)
        Dim newH As Integer = CInt(img.Height * ratio)
        Dim bmp As New Bitmap(newW, newH)
        Using g = Graphics.FromImage(bmp)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(img, 0, 0, newW, newH)
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' 指定サイズのキャンバス上にサムネイルを中央配置した黒背景画像を返します。
    ''' </summary>
    ''' <param name="img">元画像</param>
    ''' <param name="canvasSize">キャンバスの一辺（px）</param>
    ''' <returns>中央配置済みビットマップ</returns>
    Public Function CreateThumbnailCentered(img As Image, canvasSize As Integer) As Bitmap
        ' Scales as CreateThumbnail does, then centers the result on a square canvas filled with
        ' RGB 48,48,48: a 400x300 image on a 200 canvas becomes 200x150 drawn at offset (0, 25),
        ' and integer division puts any odd leftover pixel on the right or bottom.
        Dim ratio = canvasSize / CDbl(Math.Max(img.Width, img.Height))
        Dim thumbW = CInt(img.Width * ratio)
        Dim thumbH = CInt(img.Height * ratio)

        ' 背景黒のキャンバスを作成
        Dim canvas As New Bitmap(canvasSize, canvasSize)
        Using g = Graphics.FromImage(canvas)
            g.Clear(Color.FromArgb(48, 48, 48))
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

            ' オフセットを計算して描画
            Dim offsetX = (canvasSize - thumbW) \ 2
            Dim offsetY = (canvasSize - thumbH) \ 2
            g.DrawImage(img, offsetX, offsetY, thumbW, thumbH)
        End Using

        Return canvas
    End Function

    ''' <summary>
    ''' 指定の長辺を超える場合はリサイズしたBitmapを返します。
    ''' 不要なら元のsizeそのままを返します
    ''' </summary>
    ''' <param name="original">元画像</param>
    ''' <param name="maxLongSide">長辺の最大サイズ（px）</param>
    ''' <returns>リサイズされた Bitmap（または新しい Bitmap）</returns>
    Public Function ResizeIfNeeded(original As Image, maxLongSide As Integer) As Bitmap
        Dim w = original.Width
        Dim h = original.Height
        ' An image already within the limit on both sides is still copied into a new Bitmap, so
        ' the caller can dispose the result independently of original.
        If w <= maxLongSide AndAlso h <= maxLongSide Then
            Return New Bitmap(original)
        End If
        ' 比率を計算
        Dim ratio As Double = If(w > h, maxLongSide / w, maxLongSide / h)
        Dim newW = CInt(w * ratio)
        Dim newH = CInt(h * ratio)
        ' 新しいビットマップを作成
        Dim bmp As New Bitmap(newW, newH)
        ' 描画
        Using g = Graphics.FromImage(bmp)
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(original, 0, 0, newW, newH)
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' 指定されたインデックスに対応する image ファイルと thumb ファイルを削除（DB登録はしない）
    ''' </summary>
    Public Sub DeleteImageFilesOnly(index As Integer, currentID As Integer, mdbFolderPath As String, pictureBoxes() As PictureBox)
        ' Index 0 maps to no suffix, while 1, 2 and 3 map to B, C and D, matching the names
        ' DeleteRecordAndImages removes; for ID 42 and index 2 the file is 00042C.jpg.
        Dim suffixChar As Char = Chr(65 + index) ' "A", "B", ...
        Dim suffix As String = If(index = 0, "", CStr(suffixChar))

        Dim newFileName As String = String.Format("{0:00000}{1}.jpg", currentID, suffix)
        Dim imageFilePath As String = Path.Combine(mdbFolderPath, "img", newFileName)
        Dim thumbFilePath As String = Path.Combine(mdbFolderPath, "img\Thumb", newFileName)

        ' pictureboxのImageオブジェクトを解放してから削除
        If pictureBoxes(index).Image IsNot Nothing Then
            ' The picture box image is disposed and cleared before deleting so that object no
            ' longer holds the file; pictureBoxes must have an element at index.
            pictureBoxes(index).Image.Dispose()
            pictureBoxes(index).Image = Nothing
        End If

        ' Both deletes share one Try, so if the main image cannot be deleted, its thumbnail is not
        ' attempted.
        Try
            If File.Exists(imageFilePath) Then File.Delete(imageFilePath)
            If File.Exists(thumbFilePath) Then File.Delete(thumbFilePath)
        Catch ex As Exception
            ' 削除失敗しても処理は継続
        End Try
    End Sub

End Module
