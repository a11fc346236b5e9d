' Declares the main form's state: the ID date-time lists and current record position, a dirty
' flag, auto-save and license timers, a back-navigation stack, per-language X positions for column
' layout, and drag state for thumbnails and frame data. The controls at the end are WithEvents
' fields, so any handler declared with Handles on one of them is attached when a control is
' assigned to that field.
Imports System.Threading
Imports System.Drawing.Imaging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '----変数定義 -----------------------------------
    Public dbFileFullPath As String

    ' IDの日時情報
    Private IDOrderedList As New List(Of IDDateTimeInfo)

    ''' <summary>
    ''' Created with New, like IDOrderedList, so both lists start empty rather than Nothing.
    ''' </summary>
    Private DispOrderedList As New List(Of IDDateTimeInfo)

    Private CurrentIndex As Integer
    ''' <summary>
    ''' CurrentID is Public while CurrentIndex stays Private, so code outside the form can read and
    ''' write the ID but not the index.
    ''' </summary>
    Public CurrentID As Integer
    Private CurrentDate As DateTime        '表示している日付
    Private IsDirty As Boolean             '変更があったときにセットされる(フィールドが更新された場合)


    '自動保存時刻の取得用
    Friend WithEvents AutoSaveTimer As System.Windows.Forms.Timer

    ''' <summary>
    ''' A class-level Dim is Private in Visual Basic, and this field stays Nothing until a
    ''' TemplateClipboardForm is assigned.
    ''' </summary>
    Dim templateForm As TemplateClipboardForm

    Private isLoaded As Boolean

    Friend WithEvents TimerLicenseCheck As System.Windows.Forms.Timer

    ''' <summary>
    ''' Unlike the lists above, the stack is declared without New, so it is Nothing until an
    ''' instance is assigned to it.
    ''' </summary>
    Private navigationStack As Stack(Of Integer)
    Private isNavigatingBack As Boolean


    ' テキストフィールドの更新でコンボボックスを更新した時のイベント処理を抑制するため
    Private IgnoreDateChange As Boolean

    ' 露出時間等のコントロールのX座標（列位置）はフォームデザインから固定のため
    ' 言語切換時に列を並べ替える場合にそれを読み込んでおく変数
    Private XPosOftxtExposureJa As Integer
    ''' <summary>
    ''' The Ja and En fields of the exposure column name different controls, txtExposure1 for
    ''' Japanese and txtExposureEnDummy for English, so each language keeps the position of its own
    ''' control.
    ''' </summary>
    Private XPosOftxtExposureEn As Integer
    ''' <summary>
    ''' Like the exposure pair, each Ja/En pair here holds one X position per language, for the
    ''' seconds label and then the count box.
    ''' </summary>
    Private XPosOflblSecJa As Integer
    Private XPosOflblSecEn As Integer
    Private XPosOftxtCountJa As Integer
    Private XPosOftxtCountEn As Integer

    ''' <summary>
    ''' The B fields hold the same six positions for the B row controls.
    ''' </summary>
    Private XPosOftxtExposureBJa As Integer
    Private XPosOftxtExposureBEn As Integer
    Private XPosOflblSecBJa As Integer
    Private XPosOflblSecBEn As Integer
    Private XPosOftxtCountBJa As Integer
    Private XPosOftxtCountBEn As Integer

    ''' <summary>
    ''' 赤経、赤緯のプロパティを左表示にする場合true、それ以外false
    ''' </summary>
    Private isPropertyLeft As Boolean

    Private isDragging As Boolean
    ''' <summary>
    ''' Point is a structure, so before any drag it holds (0, 0) rather than Nothing.
    ''' </summary>
    Private dragStartPoint As Point
    Private isSelfDrag As Boolean
    Private selfDragFilePath As String

    ' サムネールドラッグ
    Private scrollOffset As Integer

    ' サムネール
    Private thumbToolTip As ToolTip
    Private FirstThumbnailIndex As Integer
    Private LastThumbnailIndex As Integer

    ' サムネールのドラッグでスクロールを始めた時のスタート地点
    Private dragStartX As Integer
    Private dragStartFirstIndex As Integer
    Private dragStartLastIndex As Integer

    ' サムネールのドラッグ中
    Private isDraggingThumbs As Boolean
    ''' <summary>
    ''' The default 0 does not show whether a drag is under way; isDraggingFrameData does.
    ''' </summary>
    Private dragSourceRowIndex As Integer
    Private dragSourceSystem As String ' "A" or "B"

    Private isDraggingFrameData As Boolean  ' フレームデータのマウスドラッグ開始

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The unprefixed exposure boxes run from 1 to 8 but the B boxes only from 1 to 2, while the
    ''' handle labels below run from 1 to 8 for both.
    ''' </summary>
    Friend WithEvents txtExposureB2 As TextBox
    Friend WithEvents txtExposureB1 As TextBox
    Friend WithEvents txtExposure8 As TextBox
    Friend WithEvents txtExposure7 As TextBox
    Friend WithEvents txtExposure6 As TextBox
    Friend WithEvents txtExposure5 As TextBox
    Friend WithEvents txtExposure4 As TextBox
    Friend WithEvents txtExposure3 As TextBox
    Friend WithEvents txtExposure2 As TextBox
    Friend WithEvents txtExposure1 As TextBox
    Friend WithEvents lblHandleB8 As Label
    Friend WithEvents lblHandleB7 As Label
    Friend WithEvents lblHandleB6 As Label
    Friend WithEvents lblHandleB5 As Label
    Friend WithEvents lblHandleB4 As Label
    Friend WithEvents lblHandleB3 As Label
    Friend WithEvents lblHandleB2 As Label
    Friend WithEvents lblHandleB1 As Label
    Friend WithEvents lblHandle8 As Label
    Friend WithEvents lblHandle7 As Label
    Friend WithEvents lblHandle6 As Label
    Friend WithEvents lblHandle5 As Label
    Friend WithEvents lblHandle4 As Label
    Friend WithEvents lblHandle3 As Label
    Friend WithEvents lblHandle2 As Label
    Friend WithEvents lblHandle1 As Label
    Friend WithEvents EquipmentSettingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lblTotalExposureAB As Label
    Friend WithEvents txtExposureEnDummy As TextBox
    Friend WithEvents txtCountEnDummy As TextBox
    Friend WithEvents txtExposureEnDummyB As TextBox
    Friend WithEvents txtCountEnDummyB As TextBox

End Class
