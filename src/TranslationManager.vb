Imports System.Collections.Generic
Imports Microsoft.VisualBasic.FileIO
''' <summary>
''' All state is shared: one language and one set of tables for the whole process. The tables are
''' filled once, when the class is first used.
''' </summary>
Public Class TranslationManager

    ''' <summary>
    ''' Only "ja" and "en" have tables. Any other value, including "EN" or "en-US", makes T and
    ''' HasKey use Japanese.
    ''' </summary>
    Public Shared Property CurrentLanguage As String = "ja"

#Region "TranslationData"
    ' 生の翻訳データ：セクション, 日本語, 英語
    Private Shared ReadOnly RawTranslations As New List(Of (Key As String, Ja As String, En As String)) From {
        ("MainForm.btnDeletePage", "✖  削除...", "✖  Del..."),
        ("MainForm.btnNewPage", "✙  新規ページ", "✙  New Page"),
        ("MainForm.btnSearch", "🔍", "🔍"),
        ("MainForm.CopyInfoToClipboardToolStripMenuItem", "撮影情報をにコピーするテンプレート編集フォーム(&C)...", "Edit &Template for Copying Capture Info..."),
        ("MainForm.AddImageToolStripMenuItem", "画像を追加(&A)", "Add Image (&A)"),
        ("MainForm.CreateAllThumbToolStripMenuItem", "すべてのサムネイルを作成(&C)", "Create All Thumbnails (&C)"),
        ("MainForm.ResizeAllImagesToolStripMenuItem", "すべての画像を長辺1024px以内に縮小(&S)", "Shrink All Images to 1024px (&S)"),
        ("MainForm.EquipmentSettingToolStripMenuItem", "機材の設定(&E)...", "Equipment Settings (&E)..."),
        ("MainForm.RemoveImageToolStripMenuItem", "❌ 画像を削除(&D)...", "❌ Delete Current Image(&D)..."),
        ("MainForm.Rotate180ToolStripMenuItem", "180度回転(&T)", "Rotate 180° (&T)"),
        ("MainForm.RotateLeftToolStripMenuItem", "左90度回転(&L)", "Rotate Left (&L)"),
        ("MainForm.RotateRightToolStripMenuItem", "右90度回転(&R)", "Rotate Right (&R)"),
        ("MainForm.CreateNewDatabaseToolStripMenuItem", "データベースの新規作成(&N)...", "Create New Database (&N)..."),
        ("MainForm.DeleteCurrentPageToolStripMenuItem", "❌ 現在のページを削除(&D)", "❌ Delete Current Page (&D)"),
        ("MainForm.RemoveCurrentImageToolStripMenuItem", "❌現在の画像を削除...", "  ❌ Delete Current Image..."),
        ("MainForm.HelpTextToolStripMenuItem", "AstroNote2の使い方(&H)...", "How to Use AstroNote2 (&H)..."),
        ("MainForm.InputSerealKeyToolStripMenuItem", "シリアルキーを入力(&S)...", "Input SerealKey(&S)..."),
        ("MainForm.HIstoryToolStripMenuItem", "改版履歴を見る(&U)", "View Update  History (&U)..."),
        ("MainForm.LatestToolStripMenuItem", "▶❙ 最新ページに移動", "▶❙ Go to Latest Page"),
        ("MainForm.lblCamera", "カメラ", "Camera"),
        ("MainForm.lblCaptureDate", "年月日", "Date"),
        ("MainForm.lblConstellation", "星座", "Constellation"),
        ("MainForm.lblCoolingTemp", "温度", "Temp"),
        ("MainForm.lblCoolingTempB", "温度", "Temp"),
        ("MainForm.lblFlameHeadline", "フィルター　                 露光時間　 　 コマ   ビニング", "  Filter                      Frames    Exposure Sec   Binning"),
        ("MainForm.lblFlameHeadlineB", "フィルター　                 露光時間　 　 コマ   ビニング", "  Filter                      Frames    Exposure Sec   Binning"),
        ("MainForm.lblFrameData", "フレーム", "Frame"),
        ("MainForm.lblFrameData2", "データ", " Data"),
        ("MainForm.lblGuiding", "ガイド", "Guiding"),
        ("MainForm.lblGuidingB", "ガイド", "Guiding"),
        ("MainForm.lblLocation", "撮影地", "Location"),
        ("MainForm.lblMemo", "メモ", "Memo"),
        ("MainForm.lblMount", "マウント", "Mount"),
        ("MainForm.lblMountB", "マウント", "Mount"),
        ("MainForm.lblNights", "夜", "Nights"),
        ("MainForm.lblObjectType", "種別", "Type"),
        ("MainForm.lblOriginalFileLabel", "元画像", "Original Image"),
        ("MainForm.lblProcessing", "処理他", "Process"),
        ("MainForm.lblMosaic", "モザイク", "Mosaic"),
        ("MainForm.lblDays", "撮影日リスト", "Capture Dates"),
        ("MainForm.lblSec1", "秒 x", "x"),
        ("MainForm.lblSec2", "秒 x", "x"),
        ("MainForm.lblSec3", "秒 x", "x"),
        ("MainForm.lblSec4", "秒 x", "x"),
        ("MainForm.lblSec5", "秒 x", "x"),
        ("MainForm.lblSec6", "秒 x", "x"),
        ("MainForm.lblSec7", "秒 x", "x"),
        ("MainForm.lblSec8", "秒 x", "x"),
        ("MainForm.lblEnSec1", "", "sec"),
        ("MainForm.lblEnSec2", "", "sec"),
        ("MainForm.lblEnSec3", "", "sec"),
        ("MainForm.lblEnSec4", "", "sec"),
        ("MainForm.lblEnSec5", "", "sec"),
        ("MainForm.lblEnSec6", "", "sec"),
        ("MainForm.lblEnSec7", "", "sec"),
        ("MainForm.lblEnSec8", "", "sec"),
        ("MainForm.lblSecB1", "秒 x", "x"),
        ("MainForm.lblSecB2", "秒 x", "x"),
        ("MainForm.lblSecB3", "秒 x", "x"),
        ("MainForm.lblSecB4", "秒 x", "x"),
        ("MainForm.lblSecB5", "秒 x", "x"),
        ("MainForm.lblSecB6", "秒 x", "x"),
        ("MainForm.lblSecB7", "秒 x", "x"),
        ("MainForm.lblSecB8", "秒 x", "x"),
        ("MainForm.lblEnSecB1", "", "sec"),
        ("MainForm.lblEnSecB2", "", "sec"),
        ("MainForm.lblEnSecB3", "", "sec"),
        ("MainForm.lblEnSecB4", "", "sec"),
        ("MainForm.lblEnSecB5", "", "sec"),
        ("MainForm.lblEnSecB6", "", "sec"),
        ("MainForm.lblEnSecB7", "", "sec"),
        ("MainForm.lblEnSecB8", "", "sec"),
        ("MainForm.lblStartTime", "開始時刻", "StartTime"),
        ("MainForm.lblTags", "検索タグ", "Tags"),
        ("MainForm.lblTelescope", "光学系", "Telescope"),
        ("MainForm.lblTelescopeB", "光学系", "Telescope"),
        ("MainForm.lblTempUnit", "℃", "°C"),
        ("MainForm.lblTempUnitB", "℃", "°C"),
        ("MainForm.lblTitle", "タイトル", "Title"),
        ("MainForm.lblTotal", "計", "Total"),
        ("MainForm.lblVariation", "バリエーション", "Variations"),
        ("MainForm.lblVariationA", "A", "A"),
        ("MainForm.lblVariationB", "B", "B"),
        ("MainForm.lblVariationC", "C", "C"),
        ("MainForm.lblVariationD", "D", "D"),
        ("MainForm.lblMosaic", "モザイク", "Mosaic"),
        ("MainForm.lblSystemA", "システム A", "System A"),
        ("MainForm.lblSystemB", "システム B", "System B"),
        ("MainForm.NewPageToolStripMenuItem", "✙ 新しいページを作成(&N)", "✙ New Page (&N)"),
        ("MainForm.NextToolStripMenuItem", "▶ 次に移動", "▶ Next"),
        ("MainForm.OpenDataBaseToolStripMenuItem", "データベースを開く(&O)", "Open Database (&O)"),
        ("MainForm.PreviousToolStripMenuItem", "◀ 前に移動", "◀ Previous"),
        ("MainForm.QuitToolStripMenuItem", "終了(&Q)", "Exit (&Q)"),
        ("MainForm.RenumberIDToolStripMenuItem", "年月日順にIDを付け替える(&R)", "Renumber IDs by Date (&R)"),
        ("MainForm.SearchToolStripMenuItem", "🔍 検索(&F)", "🔍 Search (&F)"),
        ("MainForm.SQLToolStripMenuItem", "AstroNote2データベースをSQL操作(Q)...", "SQL Access to AstroNote2 Database (&Q)..."),
        ("MainForm.VersionToolStripMenuItem", "バージョン情報(&V)", "About (&V)"),
        ("MainForm.CopyShootingDataToolStripMenuItem", "撮影データを現在のテンプレート設定でクリップボードにコピー", "Copy Capture Info with Current Template"),
        ("MainForm.CopyImageToolStripMenuItem", "画像をクリップボードにコピー", "Copy Image to Clipboard"),
        ("MainForm.PasteFromClipboardToolStripMenuItem", "クリップボードから画像をペースト", "Paste Image from Clipboard"),
        ("MainForm.ImageToolStripMenuItem", "画像(&I)", "Image (&I)"),
        ("MainForm.ToolToolStripMenuItem", "ツール(&T)", "Tools (&T)"),
        ("MainForm.NavigationToolStripMenuItem", "ナビゲーション(&N)", "Navigation (&N)"),
        ("MainForm.FileToolStripMenuItem", "ファイル(&F)", "File (&F)"),
        ("MainForm.HelpToolStripMenuItem", "ヘルプ(&H)", "Help (&H)"),
        ("MainForm.GotoWEBSiteToolStripMenuItem", "AstroNote2のWEBサイトを開く(&W)", "Open AstroNote2 Website (&W)"),
        ("MainForm.EditToolStripMenuItem", "編集(&E)", "Edit (&E)"),
        ("MainForm.LanguageToolStripMenuItem", "言語 - Select Language(&L)", "Language (&L)"),
        ("MainForm.mnuLangJapanese", "日本語(&J)", "Japanese (&L)"),
        ("MainForm.cboKind.Item.銀河", "銀河", "Galaxy"),
        ("MainForm.cboKind.Item.散光星雲", "散光星雲", "Emission Nebula"),
        ("MainForm.cboKind.Item.反射星雲", "反射星雲", "Reflection Nebula"),
        ("MainForm.cboKind.Item.超新星残骸", "超新星残骸", "Supernova Remnant"),
        ("MainForm.cboKind.Item.散開星団", "散開星団", "Open Cluster"),
        ("MainForm.cboKind.Item.球状星団", "球状星団", "Globular Cluster"),
        ("MainForm.cboKind.Item.惑星状星雲", "惑星状星雲", "Planetary Nebula"),
        ("MainForm.cboKind.Item.暗黒星雲", "暗黒星雲", "Dark Nebula"),
        ("MainForm.cboKind.Item.ダスト星雲", "ダスト星雲", "Dust Nebula"),
        ("MainForm.cboKind.Item.分子雲", "分子雲", "Molecular Cloud"),
        ("MainForm.cboKind.Item.星野", "星野", "Star Field"),
        ("MainForm.cboKind.Item.彗星", "彗星", "Comet"),
        ("MainForm.cboKind.Item.太陽", "太陽", "Sun"),
        ("MainForm.cboKind.Item.月", "月", "Moon"),
        ("MainForm.cboKind.Item.惑星", "惑星", "Planet"),
        ("MainForm.cboKind.Item.星景", "星景", "Starry Landscape"),
        ("MainForm.cboKind.Item.その他", "その他", "Other"),
        ("MainForm.cboConstellation.Item.アンドロメダ座", "アンドロメダ座", "Andromeda"),
        ("MainForm.cboConstellation.Item.いっかくじゅう座", "いっかくじゅう座", "Monoceros"),
        ("MainForm.cboConstellation.Item.いて座", "いて座", "Sagittarius"),
        ("MainForm.cboConstellation.Item.おうし座", "おうし座", "Taurus"),
        ("MainForm.cboConstellation.Item.おおぐま座", "おおぐま座", "Ursa Major"),
        ("MainForm.cboConstellation.Item.おとめ座", "おとめ座", "Virgo"),
        ("MainForm.cboConstellation.Item.オリオン座", "オリオン座", "Orion"),
        ("MainForm.cboConstellation.Item.カシオペア座", "カシオペア座", "Cassiopeia"),
        ("MainForm.cboConstellation.Item.かみのけ座", "かみのけ座", "Coma Berenices"),
        ("MainForm.cboConstellation.Item.ぎょしゃ座", "ぎょしゃ座", "Auriga"),
        ("MainForm.cboConstellation.Item.ケフェウス座", "ケフェウス座", "Cepheus"),
        ("MainForm.cboConstellation.Item.さそり座", "さそり座", "Scorpius"),
        ("MainForm.cboConstellation.Item.しし座", "しし座", "Leo"),
        ("MainForm.cboConstellation.Item.はくちょう座", "はくちょう座", "Cygnus"),
        ("MainForm.cboConstellation.Item.ふたご座", "ふたご座", "Gemini"),
        ("MainForm.cboConstellation.Item.へび座", "へび座", "Serpens"),
        ("MainForm.cboConstellation.Item.ペルセウス座", "ペルセウス座", "Perseus"),
        ("MainForm.cboConstellation.Item.りょうけん座", "りょうけん座", "Canes Venatici"),
        ("Thumbnail.lblResultUnit", "件", ""),
        ("Thumbnail.lblMaxResult", "検索結果の上限件数", "Max Results"),
        ("Thumbnail.btnSearch", "検索", "Search"),
        ("Thumbnail.btnClose", "閉じる(&C)", "&Close"),
        ("Thumbnail.lblSearchFields", "検索対象項目", "Search Fields"),
        ("Thumbnail.chkSearchField1", "タイトル", "Title"),
        ("Thumbnail.chkSearchField2", "星座", "Constellation"),
        ("Thumbnail.chkSearchField3", "種別", "Obj.Type"),
        ("Thumbnail.chkSearchField4", "撮影地", "Location"),
        ("Thumbnail.chkSearchField5", "メモ", "Memo"),
        ("Thumbnail.chkSearchField6", "光学系", "Telescope"),
        ("Thumbnail.chkSearchField7", "カメラ", "Camera"),
        ("Thumbnail.chkSearchField8", "処理他", "Proccessing"),
        ("Thumbnail.chkSearchField9", "ガイド", "Guiding"),
        ("Thumbnail.chkSearchField10", "マウント", "Mount"),
        ("Thumbnail.chkSearchField11", "タグ", "Tags"),
        ("Thumbnail.radLogical", "論理式", "Logical"),
        ("Thumbnail.lblMatchCount", "0件ヒットしました", "0 results found"),
        ("Thumbnail.lblOrHigher", "以上", "Or Higher"),
        ("Thumbnail", "画像検索", "Image Search"),
        ("TemplateClipboardForm.btnCopy", "クリップボードにコピー", "Copy to Clipboard"),
        ("TemplateClipboardForm.btnClose", "閉じる", "Close"),
        ("TemplateClipboardForm.lblTemplateList", "テンプレート一覧 ", "Template List"),
        ("TemplateClipboardForm.lblEditTemplate", "テンプレート本文編集", "Edit Template Body"),
        ("EquipmentSettings.TabPage1", "光学系（望遠鏡・レンズ）", "Telescope/Lens"),
        ("EquipmentSettings.TabPage2", "カメラ ", "Camera"),
        ("EquipmentSettings.TabPage3", "ガイド機材", "Guiding Equipment"),
        ("EquipmentSettings.TabPage4", "マウント（赤道儀等）", "Mount"),
        ("EquipmentSettings.TabPage5", "フィルター ", "Filter"),
        ("EquipmentSettings.lblDescription", "各項目のドロップダウンリストの候補の文字列を設定してください(各行に1つ)" & vbCrLf & " ", "Please set the candidate strings for each dropdown list (one per line)"),
        ("EquipmentSettings.btnCancel", "キャンセル ", "Cancel"),
        ("Msg,FileNotFOund", "指定されたデータベースファイルが見つかりません。", "The specified database file could not be found.")
           }
#End Region


    ' 英語→日本語の逆引きマップ（抽出処理用）
    Private Shared ReadOnly ReverseTranslations As New Dictionary(Of String, String)
    ' 現在のキー→言語データ
    Private Shared ReadOnly Translations As New Dictionary(Of String, Dictionary(Of String, String)) From {
        {"ja", New Dictionary(Of String, String)()},
        {"en", New Dictionary(Of String, String)()}
    }

    ''' <summary>
    ''' Shared field initializers run before this body, so RawTranslations and all three maps
    ''' already exist here. Every raw entry fills both language tables, so "ja" and "en" always hold
    ''' the same keys.
    ''' </summary>
    Shared Sub New()
        ' The constructor is the only code that writes to the three maps. It walks RawTranslations
        ' in list order, and that order decides which entry wins when a key or an English text
        ' repeats. It runs once per process, before the first use of any shared member, including
        ' CurrentLanguage. An exception thrown anywhere in this loop would fail the type
        ' initializer, and every later use of TranslationManager would then raise
        ' TypeInitializationException. Only "ja" and "en" ever get tables, so a third language
        ' needs both a new tuple field and a new table; until then, that language falls back to
        ' Japanese.
        For Each entry In RawTranslations
            ' Assignment rather than Add means a repeated key, such as MainForm.lblMosaic, does
            ' not throw; the last pair wins. Entries with an empty Japanese text still count as
            ' present.
            Translations("ja")(entry.Key) = entry.Ja
            ' Writing the same key to both tables on every pass keeps their key sets equal. T and
            ' HasKey both rely on that, and dropping either assignment would let a key exist in
            ' one language only. English text may also be empty, as for Thumbnail.lblResultUnit,
            ' so in English T returns an empty String for that key while HasKey is True.
            Translations("en")(entry.Key) = entry.En

            ' 英語→日本語の逆引き（重複時は先勝ち）
            If Not ReverseTranslations.ContainsKey(entry.En) Then
                ' The reverse map is keyed by English text, not by key, so several keys fold into
                ' one entry and only the first Japanese text is kept. For example, "Mount" is
                ' first seen on MainForm.lblMount, so it maps to "マウント", and the later
                ' EquipmentSettings.TabPage4 pair with "マウント（赤道儀等）" is skipped. Likewise, "Camera"
                ' maps to "カメラ" from MainForm.lblCamera, not to the "カメラ " of
                ' EquipmentSettings.TabPage2. Texts that differ only in case or in an & character,
                ' such as "&Close" and "Close", stay separate entries.
                ReverseTranslations(entry.En) = entry.Ja
            End If
        Next
    End Sub

    ''' <summary>
    ''' 渡された文字列が、翻訳された非現在の文字列であれば日本語に戻す
    ''' </summary>
    Public Shared Function TReverse(text As String) As String
        ' Matching is whole-string and case-sensitive, and ignores CurrentLanguage. "Galaxy"
        ' returns "銀河", "galaxy" comes back unchanged, and any text equal to an English entry is
        ' converted, even user text such as "Moon". text must not be Nothing, or ContainsKey
        ' throws ArgumentNullException.
        If ReverseTranslations.ContainsKey(text) Then
            ' The result is whichever Japanese text won in the constructor, so a round trip is not
            ' exact for every key. For example, T("EquipmentSettings.TabPage4") in English is
            ' "Mount", and TReverse of that gives "マウント", not the tab's own Japanese text. English
            ' texts whose pairs all agree, such as "Temp" with "温度" from both cooling labels,
            ' round-trip cleanly.
            Return ReverseTranslations(text)
        End If
        ' Text with no English match, including Japanese text, is returned unchanged.
        Return text
    End Function


    ''' <summary>
    ''' T reads CurrentLanguage on every call, so setting the property changes the next result with
    ''' no reload. For example, with "en", T("MainForm.lblTitle") returns "Title", and with "fr" the
    ''' fallback gives "タイトル". Keys are matched with the dictionary's default ordinal,
    ''' case-sensitive comparison, so a key must be passed exactly as it appears in RawTranslations,
    ''' separators included, as with "Msg,FileNotFOund".
    ''' </summary>
    Public Shared Function T(key As String) As String
        ' An unknown language falls back to Japanese. Because both tables share one key set, a key
        ' missing here is missing in both.
        Dim lang As String = If(Translations.ContainsKey(CurrentLanguage), CurrentLanguage, "ja")
        ' The check guards the indexer on the next line, which would throw KeyNotFoundException
        ' for a missing key. lang itself is always a key of Translations, so the outer lookup
        ' cannot fail.
        If Translations(lang).ContainsKey(key) Then
            ' The stored text is returned as is, with any & characters, leading or trailing
            ' spaces, or line breaks it holds. An example is the vbCrLf in the Japanese text of
            ' EquipmentSettings.lblDescription, so callers that trim or measure text must allow
            ' for these.
            Return Translations(lang)(key)
        End If
        ' A missing key gives Nothing, not the key itself, so callers must check for Nothing or
        ' call HasKey first. key must not be Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' The fallback always picks one of the two tables, and both hold the same keys, so the result
    ''' does not depend on CurrentLanguage: a key present in one language is present in the other.
    ''' </summary>
    Public Shared Function HasKey(key As String) As Boolean
        ' This uses the same fallback as T, so a True result means T returns a String. That String
        ' may be empty, as for MainForm.lblEnSec1 in Japanese.
        Dim lang As String = If(Translations.ContainsKey(CurrentLanguage), CurrentLanguage, "ja")
        ' Like T, the test is case-sensitive, so HasKey("mainform.lblTitle") is False even though
        ' MainForm.lblTitle exists. Because the answer is the same for both languages, a True
        ' result still holds if CurrentLanguage changes between this call and a later call to T.
        Return Translations(lang).ContainsKey(key)
    End Function
End Class
