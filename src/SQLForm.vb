Imports System.Text.RegularExpressions
Imports System.Data.OleDb

Public Class SQLForm
    ''' <summary>
    ''' Path to the Access database file; btnExecute_Click puts it into the Data Source of a Jet OLE
    ''' DB connection string, so it must be set before the user runs any statement.
    ''' </summary>
    Public Property dbFileFullPath As String
    Private Sub SQLForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = TranslationHelper.IfEn("SQL Access to AstroNote2 Database", "AstroNote2データベースをSQL操作")
        btnExecute.Text = TranslationHelper.IfEn("&Execute", "実行(&E)")
        btnClose.Text = TranslationHelper.IfEn("&Close", "閉じる(&C)")
        ' Focus goes to the SQL box so the user can start typing as soon as the form opens.
        txtSQL.Focus()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnExecute_Click(sender As Object, e As EventArgs) Handles btnExecute.Click
        ' Trimming here means leading blanks or newlines cannot hide a keyword from the prefix
        ' tests below.
        Dim sqlText As String = txtSQL.Text.Trim()
        If String.IsNullOrWhiteSpace(sqlText) Then
            MessageBox.Show(TranslationHelper.IfEn("Please enter an SQL statement.", "SQL文を入力してください。"),
                            TranslationHelper.IfEn("Error", "エラー"),
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The pattern is anchored at the start and ignores case, so "update ..." asks for
        ' confirmation, but a statement whose first word is anything else, such as CREATE or
        ' SELECT, runs without a prompt.
        If Regex.IsMatch(sqlText, "^(INSERT|UPDATE|DELETE|DROP|ALTER|TRUNCATE)", RegexOptions.IgnoreCase) Then
            Dim d As DialogResult = MessageBox.Show(TranslationHelper.IfEn("This operation will make changes to the database. Are you sure you want to proceed?",
                                                                           "この操作はデータベースに変更を加えます。本当に実行しますか？"),
                                                    TranslationHelper.IfEn("Info", "確認"),
                                                    MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If d <> DialogResult.Yes Then
                Exit Sub
            End If
        End If
        Try
            ' A new connection is opened for each click and disposed by Using, so nothing stays
            ' open between statements.
            Using conn As New OleDbConnection($"Provider=Microsoft.Jet.OLEDB.4.0;Data Source={dbFileFullPath};")
                conn.Open()
                Using cmd As New OleDbCommand(sqlText, conn)
                    ' Only text that begins with SELECT fills the grid; all other statements,
                    ' including ones confirmed above, go through ExecuteNonQuery.
                    If sqlText.TrimStart().StartsWith("SELECT", StringComparison.OrdinalIgnoreCase) Then
                        Dim adapter As New OleDbDataAdapter(cmd)
                        Dim dt As New DataTable()
                        ' Fill reads every returned row into the DataTable, which then becomes the
                        ' grid's data source.
                        adapter.Fill(dt)
                        dgvResult.DataSource = dt
                    Else
                        Dim rowsAffected = cmd.ExecuteNonQuery()
                        MessageBox.Show(TranslationHelper.IfEn($"{rowsAffected} record(s) were affected.", $"{rowsAffected} 件のレコードが影響を受けました。"),
                                        TranslationHelper.IfEn("Complete", "完了"),
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The grid is cleared so that an earlier SELECT result is not shown as if
                        ' it came from this statement.
                        dgvResult.DataSource = Nothing
                    End If
                End Using
            End Using
        Catch ex As Exception
            ' Connection, syntax and data errors all land here and are only shown to the user;
            ' nothing is rethrown.
            MessageBox.Show(TranslationHelper.IfEn("An error occurred while executing the SQL:" & vbCrLf, "SQLの実行中にエラーが発生しました:" & vbCrLf) & ex.Message,
                            TranslationHelper.IfEn("Error", "エラー"),
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


End Class
