' Runs an XML-to-database import from a form. Setting MDBFileFullPath passes the target database
' path to the ImportFromXml worker and shows the XML file expected beside it. The start button
' calls DoImport, and the worker's Progress, Complete and ImportError events update the progress
' bar, labels and button.
Option Strict On

Imports System.IO

Public Class ImportForm
    ' 処理実行クラス
    Private WithEvents import As New ImportFromXml

    ''' <summary>
    ''' 対象の新DB名称（プロパティ）
    ''' </summary>
    ''' <returns>DB名称（Formにも表示）</returns>
    Public Property MDBFileFullPath() As String
        Get
            Return lblMDBFullPath.Text
        End Get
        Set(ByVal Value As String)
            ' The label is written first because XMLFileFullPath takes its folder from this
            ' label's text; refreshing the XML label earlier would show a path built from the old
            ' value.
            lblMDBFullPath.Text = Value
            import.dbFileFullPath = Value
            lblXMLFullPath.Text = XMLFileFullPath
        End Set
    End Property

    ' 対象の旧XMLDB名称
    Private ReadOnly Property XMLFileFullPath As String
        Get
            Return IO.Path.Combine(IO.Path.GetDirectoryName(MDBFileFullPath), "AstroNoteDB.xml")
        End Get
    End Property

    '''<summary>
    ''' インポート処理実行
    '''</summary>
    Private Sub btnStart_Click(sender As System.Object,
                       e As System.EventArgs) Handles btnStart.Click
        If btnStart.Text = "完了" Then
            Me.Close()
        End If
        ProgressBar1.Visible = True
        lblProgress.Visible = True
        btnStart.Enabled = False
        lblInformation.Visible = True
        lblInformation.Text = "インポートしています..."

        ' 実処理開始
        import.DoImport()
    End Sub

    '''<summary>
    ''' フォームロード時イベント
    '''</summary>
    Private Sub ImportForm_Load(sender As System.Object,
                                e As System.EventArgs) Handles MyBase.Load
        ProgressBar1.Visible = False
        lblProgress.Visible = False
        lblInformation.Text = ""
        btnStart.Visible = True
    End Sub

    '''<summary>
    ''' 実行完了時のイベント
    '''</summary>
    Private Sub import_Complete() Handles import.Complete
        lblInformation.Visible = True
        lblInformation.Text = "インポートが完了しました"
        btnStart.Enabled = True
        btnStart.Text = "完了"
        ProgressBar1.Visible = False
        lblProgress.Visible = False
        ' ダイアログを出してFormを閉じる
        MsgBox("インポートが完了しました")
        Me.Close()
    End Sub

    '''<summary>
    ''' エラー発生時のイベント
    '''</summary>
    Private Sub import_ImportError(ex As Exception) Handles import.ImportError
        lblInformation.Visible = True
        lblInformation.Text = String.Format("インポートエラー {0}", ex.Message)
        ' The button is re-enabled with its start text kept, so the import can be run again after
        ' the error message is read.
        btnStart.Enabled = True
        ProgressBar1.Visible = False
        lblProgress.Visible = False
    End Sub

    '''<summary>
    ''' 処理進捗（変更）時のイベント
    '''</summary>
    Private Sub import_Progress(current As Integer, total As Integer) Handles import.Progress
        ' Window messages are pumped on every tenth progress value so the form can repaint. The
        ' ratio is formatted as a whole percent and the sign is trimmed, so 50 of 200 sets the bar
        ' to 25 and the label to 25%.
        If current Mod 10 = 0 Then
            System.Windows.Forms.Application.DoEvents()
        End If
        Dim tmpvalue = $"{current / total:p0}".Trim("%"c)
        ProgressBar1.Maximum = 100
        ProgressBar1.Value = Integer.Parse(tmpvalue)
        lblProgress.Text = $"{tmpvalue}%"
    End Sub
End Class
