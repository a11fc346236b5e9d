Imports System.Diagnostics.Eventing.Reader
Imports System.IO
Imports System.Windows.Forms.LinkLabel
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Text.Encoding
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json.Bson
Imports System.Security.Policy
Imports System.Data.Odbc

''' <summary>
''' Runs the ASTAP executable on an image to plate-solve it, passing the focal length and a pixel
''' size rescaled to the image's real width, and returns its standard output with any standard-error
''' text appended after an [Error] marker.
''' </summary>
Public Class AstapSolver
    Public Shared Function SolveWithAstap(imagePath As String, focalLengthMm As Double, sensorPixelWidth As Integer, sensorPixelSizeMicron As Double) As String
        If Not File.Exists(imagePath) Then Throw New FileNotFoundException("画像ファイルが見つかりません。", imagePath)

        ' === 画像幅（ピクセル）を取得 ===
        Dim imageWidth As Integer
        ' The image is opened only to read its width and is disposed at once, so the file is not
        ' held open while ASTAP reads it.
        Using img = System.Drawing.Image.FromFile(imagePath)
            imageWidth = img.Width
        End Using

        ' === 画像幅に合わせたピクセルサイズを計算 ===
        Dim pixelRatio As Double = sensorPixelWidth / imageWidth
        Dim pixelSize As Double = sensorPixelSizeMicron * pixelRatio

        ' === ASTAP コマンド組み立て ===
        Dim psi As New ProcessStartInfo
        Dim exe As String = "C:\Program Files\astap\astap.exe"
        psi.FileName = exe
        ' The image path is quoted so a path with spaces stays one argument; the pixel size is
        ' written with four decimals.
        psi.Arguments = $"-f ""{imagePath}"" -p {focalLengthMm} -s {pixelSize:F4}"
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        psi.CreateNoWindow = True

        ' === プロセス実行 ===
        Using proc = Process.Start(psi)
            Dim result As String = proc.StandardOutput.ReadToEnd()
            Dim resultErr As String = proc.StandardError.ReadToEnd()
            proc.WaitForExit()

            If Not String.IsNullOrWhiteSpace(resultErr) Then
                result &= vbCrLf & "[Error]" & vbCrLf & resultErr
            End If

            Return result
        End Using
    End Function
End Class
