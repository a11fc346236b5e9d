' Plate-solves an image through the remote astrometry web API at baseUrl and returns the outcome
' as a PlateSolveResult. Solve runs the steps in a fixed order: Login once per instance, then
' UploadImage, then WaitForSolveResult. Login stores the session key in _sessionKey, and
' UploadImage embeds that key in its request, so the upload depends on a successful login.
' WaitForSolveResult polls the submission until a job ID appears, then polls that job until it
' ends, and finally reads ra, dec, orientation and pixscale from the job's calibration. Every call
' blocks the calling thread, both on the HTTP requests and on the 3-second sleeps between polls.
Imports System.IO
Imports System.Net.Http
Imports System.Net
Imports System.Text
Imports System.Threading
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class AstrometryNetSolver
    Private Const baseUrl As String = "https://nova.astrometry.net/api/"
    ''' <summary>
    ''' Stays empty until Login succeeds; Solve logs in only while it is empty, so later solves on
    ''' the same instance reuse the first session.
    ''' </summary>
    Private _sessionKey As String = ""

    Public ReadOnly Property SessionKey As String
        Get
            Return _sessionKey
        End Get
    End Property

    ' ✅ 画像をアップロードし、PlateSolve結果を取得
    Public Function Solve(imagePath As String, apiKey As String) As PlateSolveResult
        Dim result As New PlateSolveResult()

        ' Any exception from the HTTP or JSON calls is caught below and returned as an error
        ' result instead of propagating.
        Try
            ' 🔹 1. セッションキーを取得（ログイン）
            If String.IsNullOrEmpty(Me.SessionKey) Then
                If Not Login(apiKey) Then
                    result.Success = False
                    result.ErrorMessage = "ログインに失敗しました。APIキーが正しいか確認してください。"
                    Return result
                End If
            End If

            ' 🔹 2. 画像をアップロード
            Dim subId As String = UploadImage(imagePath)
            If String.IsNullOrEmpty(subId) Then
                result.Success = False
                result.ErrorMessage = "画像のアップロードに失敗しました。"
                Return result
            End If

            ' 🔹 3. 結果が返るまで待機（例：最大5分）
            result = WaitForSolveResult(subId)
            ' Any unsuccessful result from WaitForSolveResult is replaced by this one generic
            ' message, including its own timeout or failure message.
            If result Is Nothing OrElse Not result.Success Then
                result = New PlateSolveResult() With {
                .Success = False,
                .ErrorMessage = "PlateSolveが完了しませんでした。"
            }
            End If

        Catch ex As Exception
            result.Success = False
            result.ErrorMessage = "エラー発生: " & ex.Message
        End Try

        Return result
    End Function

    ' ✅ APIキーを送信してセッションキーを取得（ログイン）
    Public Function Login(apiKey As String) As Boolean
        Dim url As String = baseUrl & "login"
        Dim jsonData As String = $"{{""apikey"":""{apiKey}""}}"

        Using client As New HttpClient()
            ' The service reads the JSON from the form field "request-json".
            Dim content As New FormUrlEncodedContent({New KeyValuePair(Of String, String)("request-json", jsonData)})
            ' .Result blocks until the reply arrives, and an HTTP error status does not throw
            ' here; it yields a body without status success, so the method returns False.
            Dim response = client.PostAsync(url, content).Result
            Dim responseText As String = response.Content.ReadAsStringAsync().Result

            If Not String.IsNullOrEmpty(responseText) Then
                Dim json = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(responseText)
                If json.ContainsKey("status") AndAlso json("status").ToString() = "success" Then
                    _sessionKey = json("session").ToString()
                    Return True
                End If
            End If
        End Using

        Return False
    End Function


    ' ✅ 画像をアップロード（マルチパート形式）
    Public Function UploadImage(filePath As String) As String
        Dim url As String = baseUrl & "upload"
        Dim boundary As String = "----WebKitFormBoundary" & DateTime.Now.Ticks.ToString("x")
        Dim textEncoding As Encoding = Encoding.UTF8

        ' 画像ファイルのバイナリを取得
        Dim fileBytes As Byte() = File.ReadAllBytes(filePath)
        Dim fileName As String = Path.GetFileName(filePath)

        ' マルチパートデータを構築
        Dim multipartStream As New MemoryStream()
        ' Text parts go through this writer, but the file bytes go directly into multipartStream,
        ' so the writer must be flushed before each switch to keep the parts in order.
        Dim writer As New StreamWriter(multipartStream, textEncoding)

        ' メタデータ部分
        writer.Write($"--{boundary}" & vbCrLf)
        writer.Write("Content-Disposition: form-data; name=""request-json""" & vbCrLf & vbCrLf)
        writer.Write($"{{""session"":""{_sessionKey}""}}" & vbCrLf)

        ' ファイル部分
        writer.Write($"--{boundary}" & vbCrLf)
        writer.Write($"Content-Disposition: form-data; name=""file""; filename=""{fileName}""" & vbCrLf)
        writer.Write("Content-Type: image/jpeg" & vbCrLf & vbCrLf)
        ' Without this flush, the buffered part headers would land after the file bytes.
        writer.Flush()

        ' ファイルデータを書き込む
        multipartStream.Write(fileBytes, 0, fileBytes.Length)
        writer.Write(vbCrLf)

        ' 終端境界
        writer.Write($"--{boundary}--" & vbCrLf)
        writer.Flush()

        ' HTTP POSTリクエストを作成
        Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
        request.Method = "POST"
        request.ContentType = $"multipart/form-data; boundary={boundary}"
        request.ContentLength = multipartStream.Length

        ' The stream must be rewound after writing, or CopyTo would send nothing.
        multipartStream.Position = 0
        Using requestStream = request.GetRequestStream()
            multipartStream.CopyTo(requestStream)
        End Using

        ' サーバーからのレスポンスを読み取る
        Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            Using reader As New StreamReader(response.GetResponseStream())
                Dim responseText As String = reader.ReadToEnd()
                Dim json = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(responseText)

                If json.ContainsKey("status") AndAlso json("status").ToString() = "success" Then
                    ' The subid names the submission that WaitForSolveResult polls; any other
                    ' status returns Nothing, which Solve reports as an upload failure.
                    Return json("subid").ToString()
                End If
            End Using
        End Using

        Return Nothing
    End Function

    ''' <summary>
    ''' Polls the submission every 3 s until a job appears, then the job until it has ended, or until
    ''' timeoutSec passes. The default of 300 s allows about 100 requests.
    ''' </summary>
    Public Function WaitForSolveResult(subId As String, Optional timeoutSec As Integer = 300) As PlateSolveResult
        Dim result As New PlateSolveResult()
        Dim solveUrl As String = $"{baseUrl}submissions/{subId}"

        Dim jobId As String = Nothing
        ' One start time bounds both polling phases; if the job ID appears after 40 s with the
        ' default 300 s, the job phase has about 260 s left.
        Dim startTime = DateTime.Now

        ' STEP 1: Job IDをsubmission APIから取得（nullまたは"[]"でなければOK）
        While (DateTime.Now - startTime).TotalSeconds < timeoutSec
            Dim resultJson = GetJson(solveUrl)
            If Not String.IsNullOrEmpty(resultJson) Then
                Dim json = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(resultJson)

                'jobs プロパティのチェック
                If json.ContainsKey("jobs") Then
                    ' Newtonsoft keeps nested arrays as JArray values inside a Dictionary(Of
                    ' String, Object), which is what makes this cast work.
                    Dim jobsArray As JArray = TryCast(json("jobs"), JArray)
                    If jobsArray IsNot Nothing AndAlso jobsArray.Count > 0 Then
                        ' Only the first job is used; a null entry means no job exists yet, so the
                        ' loop sleeps and asks again.
                        jobId = jobsArray(0).ToString()
                        If Not String.IsNullOrEmpty(jobId) AndAlso jobId <> "null" Then
                            Exit While
                        End If
                    End If
                End If
            End If
            Thread.Sleep(3000) ' 3秒待機して再試行
        End While

        ' タイムアウトし、Job IDが見つからなかった場合
        If String.IsNullOrEmpty(jobId) Then
            result.Success = False
            result.ErrorMessage = "タイムアウトまたはJob ID取得失敗"
            Return result
        End If

        ' The job keeps the status "solving" until it ends in "success" or "failure", within the
        ' same timeout.
        Dim jobStatus As String = ""
        While jobStatus <> "success" AndAlso jobStatus <> "failure" AndAlso (DateTime.Now - startTime).TotalSeconds < timeoutSec
            ' Each pass fetches jobs/{jobId} and reads its status field; an exception from GetJson
            ' leaves this method and reaches the Catch in Solve.
            jobStatus = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(GetJson($"{baseUrl}jobs/{jobId}"))("status").ToString()
            If jobStatus <> "success" AndAlso jobStatus <> "failure" Then Thread.Sleep(3000)
        End While
        ' A failure status and an expired timeout both end here, with the same message as a
        ' missing job ID.
        If jobStatus <> "success" Then
            result.Success = False
            result.ErrorMessage = "タイムアウトまたはJob ID取得失敗"
            Return result
        End If

        ' STEP 2: Job IDを使って calibration API を取得
        Dim calibUrl As String = $"{baseUrl}jobs/{jobId}/calibration/"

        ' GetJson throws on an HTTP error status, so this check only covers a successful reply
        ' with an empty body.
        Dim calibJsonStr As String = GetJson(calibUrl)
        If String.IsNullOrEmpty(calibJsonStr) Then
            result.Success = False
            result.ErrorMessage = "結果取得失敗"
            Return result
        End If

        ' STEP 3: calibration データを読み取る
        Dim calibJson = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(calibJsonStr)
        ' The ra and dec values are degrees, which FormatRA and FormatDec turn into sexagesimal
        ' text; orientation is stored in Rotation and pixscale in Scale.
        result.RA = Convert.ToDouble(calibJson("ra"))
        result.Dec = Convert.ToDouble(calibJson("dec"))
        result.Rotation = Convert.ToDouble(calibJson("orientation"))
        result.Scale = Convert.ToDouble(calibJson("pixscale"))

        ' 🔽 RA/Dec文字列を生成
        result.RAString = FormatRA(result.RA)
        result.DecString = FormatDec(result.Dec)

        result.Success = True
        Return result

    End Function


    ' ✅ JSONをPOSTして応答文字列を取得
    Private Function PostJson(url As String, jsonData As String) As String
        ' Sends jsonData as an application/json body and returns the reply text whatever the
        ' status code.
        Using client As New HttpClient()
            Dim content As New StringContent(jsonData, Encoding.UTF8, "application/json")
            Dim response As HttpResponseMessage = client.PostAsync(url, content).Result
            Return response.Content.ReadAsStringAsync().Result
        End Using
    End Function

    ' ✅ GETでJSON文字列を取得
    Private Function GetJson(url As String) As String
        Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
        request.Method = "GET"
        request.Accept = "application/json"

        ' GetResponse throws a WebException for an error status, so callers only ever receive
        ' bodies of successful replies.
        Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            Using reader As New StreamReader(response.GetResponseStream())
                Return reader.ReadToEnd()
            End Using
        End Using
    End Function

    Private Function FormatRA(deg As Double) As String
        ' RAは0〜360度なのでそれを24時間に変換
        Dim totalSec = deg / 360.0 * 24.0 * 3600.0
        Dim hour = CInt(Math.Floor(totalSec) \ 3600)
        Dim minute = CInt(Math.Floor(totalSec Mod 3600) \ 60)
        Dim sec = totalSec Mod 60
        Return $"{hour:00}h{minute:00}m{sec:00.0}s"
    End Function

    Private Function FormatDec(deg As Double) As String
        ' Decは-90〜90度なので符号だけ補正
        Dim sign = If(deg < 0, "-", "+")
        deg = Math.Abs(deg)
        Dim d = CInt(Math.Floor(deg))
        Dim m = CInt(Math.Floor((deg - d) * 60))
        Dim s = (((deg - d) * 60) - m) * 60
        Return $"{sign}{d:00}°{m:00}'{s:00.0}"""
    End Function
End Class
