Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Module json_io
    ''' <summary>
    ''' Jsonフォーマットで読み込む場合に使用する name 値の取得関数
    ''' </summary>
    ''' <param name="json"></param>
    ''' <param name="key"></param>
    ''' <returns></returns>
    Public Function GetJsonValue(json As String, key As String) As String
        ' Only the trimmed text decides whether the input is treated as JSON; the original string
        ' is what gets parsed or returned.
        Dim trimmed As String = json.Trim()

        ' Jsonでない場合、memo項目のみはJsonでなくても返す
        If Not trimmed.StartsWith("{") OrElse Not trimmed.EndsWith("}") Then
            ' Text not wrapped in braces is treated as a plain memo and returned whole only for
            ' the memo key.
            If String.Equals(key, "memo", StringComparison.OrdinalIgnoreCase) Then
                Return json
            Else
                Return ""
            End If
        End If

        ' Jsonオブジェクト扱い
        Try
            Dim token As JToken = JToken.Parse(json)
            If token.Type = JTokenType.Object Then
                Dim jObj As JObject = CType(token, JObject)
                ' Keys match case-insensitively and the first match wins. In its value every CRLF,
                ' CR or LF becomes CRLF, so "a\rb\nc" becomes "a\r\nb\r\nc".
                For Each kv In jObj
                    If String.Equals(kv.Key, key, StringComparison.OrdinalIgnoreCase) Then
                        'memo以降の値について改行コードを統一する
                        Return kv.Value?.ToString().Replace(vbCrLf, vbCr).Replace(vbCr, vbLf).Replace(vbLf, vbCrLf)
                    End If
                Next
            End If

        Catch ex As JsonReaderException
            ' Only JsonReaderException is caught. Text that looks like an object but fails to
            ' parse is still returned whole for memo.
            If String.Equals(key, "memo", StringComparison.OrdinalIgnoreCase) Then
                Return json ' パース失敗でもmemoだけは返す
            End If
        End Try
        ' Missing keys, non-object JSON and failed parses for other keys all give an empty string.
        Return ""
    End Function

    ''' <summary>
    ''' Jsonフォーマットで文字列作成して返す
    ''' </summary>
    ''' <param name="keyValuePairs"></param>
    ''' <returns></returns>
    Public Function BuildJson(ParamArray keyValuePairs As String()) As String
        ' Arguments alternate key and value, so ("memo","x","id","3") gives {"memo":"x","id":"3"}.
        ' An odd count throws.
        If keyValuePairs.Length Mod 2 <> 0 Then
            Throw New ArgumentException("引数はキーと値のペアで指定してください。")
        End If

        Dim jObj As New JObject

        For i As Integer = 0 To keyValuePairs.Length - 1 Step 2
            Dim key As String = keyValuePairs(i)
            Dim value As String = keyValuePairs(i + 1)
            ' A repeated key overwrites its earlier value, and every value is stored as a JSON
            ' string.
            jObj(key) = value
        Next

        Return jObj.ToString(Newtonsoft.Json.Formatting.None)
    End Function

End Module
