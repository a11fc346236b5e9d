''' <summary>
''' バージョンアップ情報
''' </summary>
Public Class cVersion


	''' <summary>
	''' メジャーバージョン
	''' </summary>
	Public majorver As Integer = 0

	''' <summary>
	''' マイナーバージョン
	''' </summary>
	Public minorver As Integer = 0

	''' <summary>
	''' ビルド番号
	''' </summary>
	Public build As Integer = 0

	''' <summary>
	''' バージョンアップ内容
	''' </summary>
	Public description As String = ""

	''' <summary>
	''' ファイル更新日
	''' </summary>
	Public uploadDate As Date = New Date(1970, 1, 1)

	''' <summary>
	''' デフォルトコンストラクタ
	''' </summary>
	Public Sub New()


	End Sub

	''' <summary>
	''' インスタンスを生成する。
	''' </summary>
	''' <param name="versionTextBlock">
	''' バージョン管理ファイルの文字列
	''' </param>
	''' <remarks>
	''' バージョン管理ファイルの１行目にバージョン番号
	''' ２行目以降にバージョンアップ内容
	''' </remarks>
	Sub New(ByVal versionTextBlock As String)

		' The first line is parsed only if it contains a slash and ver, as a date token, the word
		' ver and a dotted number split on single spaces, so a line ending in ver 2.3.4 gives 2, 3
		' and 4. Failing the date or ver check exits before the description is read, and
		' uploadDate is already set when only ver is missing.
		versionTextBlock = versionTextBlock.Trim
		Dim sLines As String() = versionTextBlock.Split(vbLf.ToCharArray)
		If sLines.Length = 0 Then
			Exit Sub

		End If

		If (sLines(0).Contains("/") And sLines(0).Contains("ver")) Then
			Dim sValues As String() = sLines(0).Split(" ".ToCharArray)
			If sValues.Length < 3 OrElse Not IsDate(sValues(0).Trim) Then
				Exit Sub

			End If

			uploadDate = Date.Parse(sValues(0).Trim)
			If (sValues(1).Trim <> "ver") Then
				Exit Sub

			End If

			Dim VersionNumbers As String() = sValues(2).Split(".".ToCharArray)
			If (VersionNumbers.Length > 0) Then
				majorver = IntValue(VersionNumbers(0))

			End If

			If (VersionNumbers.Length > 1) Then
				minorver = IntValue(VersionNumbers(1))

			End If

			If (VersionNumbers.Length > 2) Then
				build = IntValue(VersionNumbers(2))

			End If

		End If

		' 空行はキャンセル
		description = ""
		' The first line is always skipped; leading blank lines are dropped, later ones are kept,
		' and each kept line ends with CRLF.
		For i = 1 To sLines.Length - 1
			Dim sLine As String = sLines(i).Trim
			If description = "" And sLine = "" Then Continue For
			description &= sLine & vbCrLf

		Next

	End Sub

	Private Function IntValue(s As String) As Integer

		Try
			' Any text Integer.Parse rejects, such as 3a or an empty part, yields 0.
			Return Integer.Parse(s)

		Catch ex As Exception
			Return 0

		End Try

	End Function

	''' <summary>
	''' 最新版のURL
	''' </summary>
	''' <returns></returns>
	Public ReadOnly Property msiUrl() As String
		Get
			' Built from setupFileName, so it carries the same version text.
			Return String.Format("http://www.updates.example/AstroNote2/{0}", Me.setupFileName)

		End Get
	End Property

	''' <summary>
	''' バージョン文字列
	''' </summary>
	''' <returns></returns>
	Public Property VersionStr() As String
		Get
			' An all-zero version reads as empty, which leaves setupFileName and updateFileName
			' without a number.
			If majorver = 0 And minorver = 0 And build = 0 Then
				Return ""

			End If

			' Build is padded to two digits, so 2.3.4 reads as 2.3.04, and the setter parses 04
			' back to 4.
			Return majorver.ToString & "." & minorver.ToString & "." & build.ToString("D2")

		End Get
		Set(value As String)
			' Parts missing from the text keep their current values, so setting 1.2 changes major
			' and minor only.
			Dim sSource As String() = value.Split(".".ToCharArray)
			If (sSource.Length > 0) Then
				majorver = IntValue(sSource(0))

			End If

			If (sSource.Length > 1) Then
				minorver = IntValue(sSource(1))

			End If

			If (sSource.Length > 2) Then
				build = IntValue(sSource(2))

			End If

		End Set
	End Property

	''' <summary>
	''' インストーラのファイル名
	''' </summary>
	''' <returns></returns>
	Public ReadOnly Property setupFileName() As String
		Get
			Return "AstroNote2-installer_" & Me.VersionStr & ".msi"

		End Get
	End Property

	''' <summary>
	''' 更新モジュールのファイル名
	''' </summary>
	''' <returns></returns>
	Public ReadOnly Property updateFileName As String
		Get
			Return "AstroNote2-update_" & Me.VersionStr & ".zip"

		End Get
	End Property

	Public ReadOnly Property VersionCompare() As Integer
		Get
			' Compares the running assembly's version with this one, major then minor then build,
			' and ignores revision: 1 means this instance is newer, -1 older and 0 equal. An app
			' at 2.3.4 against 2.4.0 returns 1 at the minor step.
			If My.Application.Info.Version.Major > majorver Then
				Return -1

			End If

			If My.Application.Info.Version.Major < majorver Then
				Return 1

			End If

			If My.Application.Info.Version.Minor > minorver Then
				Return -1

			End If

			If My.Application.Info.Version.Minor < minorver Then
				Return 1

			End If

			If My.Application.Info.Version.Build > build Then
				Return -1

			End If

			If My.Application.Info.Version.Build < build Then
				Return 1

			End If

			Return 0

		End Get
	End Property
End Class
