Imports System.IO

Public Class ImportFromXml
    Public dbFileFullPath As String 'mdbファイルへのフルパス
    ''' <summary>
    ''' Folder part of dbFileFullPath. DoImport expects the schema and data XML files in this same
    ''' folder, so dbFileFullPath must be set before DoImport runs.
    ''' </summary>
    Private ReadOnly Property mdbFolderPath As String
        Get
            Return Path.GetDirectoryName(dbFileFullPath)
        End Get
    End Property

    ''' <summary>
    ''' Raised once before each row with a zero-based index, so three rows report (0,3), (1,3),
    ''' (2,3). The end is signalled only by Complete, which is not raised after ImportError.
    ''' </summary>
    Public Event Progress(ByVal current As Integer, ByVal total As Integer)
    Public Event Complete()
    Public Event ImportError(ByVal ex As Exception)


    Public Sub DoImport()
        Dim dbEngine As DAO.DBEngine = Nothing
        Dim oDb As DAO.Database = Nothing
        Try
            Dim xsdPath As String = Path.Combine(mdbFolderPath, "AstroNoteDBSchema.xml")
            Dim xmlPath As String = Path.Combine(mdbFolderPath, "AstroNoteDB.xml")

            Dim ds As New DataSet()
            ' The schema is read first so that ReadXml fills the schema's tables and columns
            ' instead of inferring a structure from the data.
            ds.ReadXmlSchema(xsdPath)
            ds.ReadXml(xmlPath)


            ' This check runs before the database is opened, so a missing table reaches
            ' ImportError without ImageData being touched.
            If Not ds.Tables.Contains("撮影データ") Then Throw New Exception("撮影データテーブルが見つかりません")
            Dim t As DataTable = ds.Tables("撮影データ")

            '*** .mdb への接続方法
            dbEngine = New DAO.DBEngine()
            oDb = dbEngine.OpenDatabase(dbFileFullPath)
            ' The delete and the rows are one transaction: a failed row leaves the table as it was.
            dbEngine.BeginTrans()

            ' 元データの追記先テーブルを開く
            Dim rs As DAO.Recordset = oDb.OpenRecordset("ImageData", DAO.RecordsetTypeEnum.dbOpenDynaset)

            ' Every existing row is removed, so ImageData ends up holding exactly the XML rows.
            ' IDs come from the XML rather than being generated.
            oDb.Execute("DELETE * FROM ImageData")

            Dim CurPos As Integer = 0
            For Each row As DataRow In t.Rows

                RaiseEvent Progress(CurPos, t.Rows.Count) '進捗通知
                CurPos += 1

                rs.AddNew()
                With row
                    rs.Fields("ID").Value = row("ID")
                    '年月日
                    Dim dt As DateTime
                    ' An unparsable date does not stop the import. Today's date is stored, and the
                    ' row's ID and raw text are logged.
                    If DateTime.TryParse(row("年月日").ToString, dt) Then
                        rs.Fields("CaptureDate").Value = dt
                    Else
                        rs.Fields("CaptureDate").Value = Date.Today
                        Utility.WriteLog(String.Format("ID{0} 無効な日付データ: {1}", rs.Fields("ID").Value, row("年月日").ToString), "")
                    End If
                    rs.Fields("Location").Value = row("撮影地").ToString
                    '対象天体 → Constellation + Title
                    Dim parts = SplitAtConstellationName(row("対象天体").ToString())
                    ' parts(0) holds the constellation or an empty string, and parts(1) holds the
                    ' rest of the text (see SplitAtConstellationName).
                    rs.Fields("Constellation").Value = parts(0)
                    rs.Fields("Title").Value = parts(1)
                    'メモ
                    rs.Fields("Memo").Value = row("メモ").ToString
                    '光学系
                    rs.Fields("Telescope").Value = row("光学系").ToString
                    'カメラ
                    rs.Fields("Camera").Value = row("カメラ").ToString
                    'ガイドと架台
                    rs.Fields("Guiding").Value = ""
                    rs.Fields("Mount").Value = row("ガイドと架台").ToString
                    '撮影開始時刻
                    Dim startTime As DateTime
                    If DateTime.TryParse(row("撮影開始時刻").ToString, startTime) Then
                        ' Only parsed times inside this range are stored. Unparsable or
                        ' out-of-range values leave StartTime unset instead of failing the row.
                        If startTime >= New DateTime(1900, 1, 1) AndAlso startTime <= New DateTime(9999, 12, 31) Then
                            rs.Fields("StartTime").Value = startTime
                        End If
                    End If
                    '冷却温度
                    Dim tmpInt As Integer
                    ' Non-integer text, such as a decimal or an empty cell, leaves CoolingTemp
                    ' unset.
                    If Integer.TryParse(row("冷却温度").ToString, tmpInt) = True Then
                        rs.Fields("CoolingTemp").Value = tmpInt
                    End If

                    '画像処理
                    rs.Fields("Processing").Value = row("フィルター").ToString

                    ' Six numbered slots map column suffix i to field suffix i, for example 露出時間3
                    ' to ExposureSec3. Each slot has its own Try, so a missing column or field
                    ' ends only that slot, and the fields it already set stay.
                    For i As Integer = 1 To 6
                        Try
                            rs.Fields($"Filter{i}").Value = row($"フィルター{i}").ToString
                            Dim tmpSingle As Single
                            If Single.TryParse(row($"露出時間{i}").ToString, tmpSingle) = True Then
                                rs.Fields($"ExposureSec{i}").Value = tmpSingle
                            End If
                            Dim tmpInt2 As Integer
                            If Integer.TryParse(row($"コマ数{i}").ToString, tmpInt2) = True Then
                                rs.Fields($"FrameCount{i}").Value = tmpInt2
                            End If
                            Dim tmpByte As Byte
                            If Byte.TryParse(row($"ビニング{i}").ToString, tmpByte) = True Then
                                rs.Fields($"Binning{i}").Value = tmpByte
                            End If
                        Catch ex As Exception
                        End Try
                    Next

                    '元画像
                    rs.Fields("ImageA").Value = String.Format("{0}.jpg", CInt(rs.Fields("ID").Value).ToString("00000"))
                    ' ImageA, set just above, is named from the ID padded to five digits, so ID 42
                    ' gives 00042.jpg. The source file name is kept here.
                    rs.Fields("OriginalImageA").Value = row("元画像").ToString
                    rs.Fields("SelectedImageIndex").Value = 0 'AstroNote2データをコンバートする場合

                    'お気に入り
                    Dim tmpB As Byte
                    If Byte.TryParse(row("お気に入り").ToString, tmpB) = True Then
                        rs.Fields("Favorite").Value = tmpB
                    End If

                End With
                ' The row is written now but stays part of the open transaction until CommitTrans.
                rs.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
            Next
            dbEngine.CommitTrans()

            rs.Close()
            oDb.Close()

        Catch ex As Exception
            ' Once the database is open, any failure rolls the transaction back, so ImageData
            ' keeps its earlier rows. The exception is then reported through ImportError instead
            ' of being thrown.
            If oDb IsNot Nothing Then dbEngine.Rollback() : oDb.Close()
            RaiseEvent ImportError(ex)
            Return
        End Try

        RaiseEvent Complete()
    End Sub

    '対象天体を星座名とそれ以降に分ける
    Private Function SplitAtConstellationName(name As String) As String()
        ' Splits at the first space only, so "オリオン座 M42 馬頭星雲" gives {"オリオン座", "M42 馬頭星雲"}.
        Dim result() As String = name.Split(New Char() {" "c}, 2, StringSplitOptions.RemoveEmptyEntries)
        ' The first word counts as a constellation only when a rest exists and the word ends with
        ' 座. For "M42" or "NGC7000 北アメリカ星雲" the result is {"", whole name}.
        If result.Length >= 2 AndAlso result(0).EndsWith("座") Then
            Return {result(0), result(1)}
        Else
            Return {"", name}
        End If
    End Function
End Class
