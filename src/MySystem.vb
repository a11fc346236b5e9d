' Provides shared read-only properties for the version text, well-known folders and
' per-application registry keys. The AppData properties all go through GetFileSystemPath, which
' builds folder\CompanyName\ProductName and creates that folder. The registry properties go
' through GetRegistryPath, which opens or creates Software\CompanyName\ProductName under the given
' hive. DownloadsPath tries KnownFolders first and falls back to a folder under Documents.
Imports System
Imports System.CodeDom
Imports System.IO
Imports System.Resources
Imports Microsoft.Win32

Public Class MySystem

    ''' <summary>
    ''' バージョンを文字列で返します。
    ''' </summary>
    Public Shared ReadOnly Property VersionStr() As String
        Get
            ' The build number is padded to two digits, so version 1.2.3 gives 1.2.03.
            Return My.Application.Info.Version.Major.ToString() + "." + My.Application.Info.Version.Minor.ToString() + "." + My.Application.Info.Version.Build.ToString("D2")
        End Get
    End Property

    Public Shared ReadOnly Property MyDocumentsPath() As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End Get
    End Property
    ''' <summary>
    ''' ダウンロードフォルダを返します。
    ''' </summary>
    ''' <value>ダウンロードフォルダ</value>
    ''' <remarks>
    ''' KnownFoldersで取得できない場合はドキュメントフォルダにダウンロードフォルダを作成する
    ''' </remarks>
    Public Shared ReadOnly Property DownloadsPath() As String
        Get
            Try
                ' Any exception from KnownFolders is swallowed, and the fallback below is used
                ' instead.
                Return KnownFolders.GetDownloadsPath
            Catch ex As Exception
            End Try
            ' This fallback folder is created if absent, so callers can write to it straight away.
            Dim strPath As String = MyDocumentsPath + "\Downloads"
            If Not Directory.Exists(strPath) Then
                Directory.CreateDirectory(strPath)
            End If
            Return strPath
        End Get
    End Property

    ''' <summary>
    ''' 現在のユーザー用 ApplicationDataフォルダのパスを返します。
    ''' </summary>
    ''' <value>C:\Users\(ユーザー名)\AppData\Roaming\(カンパニー名)\(製品名)</value>
    Public Shared ReadOnly Property UserAppDataPath() As String
        Get
            Return GetFileSystemPath(Environment.SpecialFolder.ApplicationData)
        End Get
    End Property

    ''' <summary>
    ''' すべてのユーザー用 ApplicationDataフォルダのパスを返します。
    ''' </summary>
    ''' <value>C:\Documents and Settings\All Users\Application Data\(カンパニー名)\(製品名)</value>
    Public Shared ReadOnly Property CommonAppDataPath() As String
        Get
            Return GetFileSystemPath(Environment.SpecialFolder.CommonApplicationData)
        End Get
    End Property

    ''' <summary>
    ''' 現在のユーザー用 LocalApplicationDataフォルダのパスを返します。
    ''' </summary>
    ''' <value>C:\Users\(ユーザー名)\AppData\Local\(カンパニー名)\(製品名)</value>
    Public Shared ReadOnly Property LocalUserAppDataPath() As String
        Get
            Return GetFileSystemPath(Environment.SpecialFolder.LocalApplicationData)
        End Get
    End Property

    ''' <summary>
    ''' すべてのユーザー用 ApplicationDataレジストリのパスを返します。
    ''' </summary>
    ''' <value>HKEY_LOCAL_MACHINE\SOFTWARE\(カンパニー名)\(製品名)</value>
    Public Shared ReadOnly Property CommonAppDataRegistry() As RegistryKey
        Get
            Return GetRegistryPath(Registry.LocalMachine)
        End Get
    End Property

    ''' <summary>
    ''' 現在のユーザー用 ApplicationDataレジストリのパスを返します。
    ''' </summary>
    ''' <value>HKEY_CURRENT_USER\Software\(カンパニー名)\(製品名)</value>
    Public Shared ReadOnly Property UserAppDataRegistry() As RegistryKey
        Get
            Return GetRegistryPath(Registry.CurrentUser)
        End Get
    End Property

    ''' <summary>
    ''' NorlazoZのドキュメントフォルダのパスを返します。
    ''' </summary>
    ''' <value>C:\Users\(ユーザー名)\Documents\IxleTix\</value>
    Public Shared ReadOnly Property IxleTixDocumentsPath() As String
        Get
            ' Neither this property nor NVDataPath creates its folder, unlike the AppData
            ' properties.
            Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\IxleTix"
        End Get
    End Property
    ''' <summary>
    ''' NightView Proのデータフォルダのパスを返します。
    ''' </summary>
    ''' <value>C:\Users\(ユーザー名)\Documents\sample-user\data</value>
    Public Shared ReadOnly Property NVDataPath() As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\sample-user\data"
        End Get
    End Property
    ''' <summary>
    ''' ファイルシステムのパスを返します。
    ''' </summary>
    ''' <param name="folder">Environment.SpecialFolder: ConmmonApplicationData/ApplicationData/LocalApplicationData</param>
    ''' <returns>ファイルシステムのパス</returns>
    Private Shared Function GetFileSystemPath(ByVal folder As System.Environment.SpecialFolder) As String
        ' Application.CompanyName and ProductName come from the assembly attributes, so each
        ' application gets its own subfolder under the special folder.
        Dim path As String = String.Format("{0}\{1}\{2}", _
            Environment.GetFolderPath(folder), Application.CompanyName, Application.ProductName)

        ' フォルダの作成
        SyncLock GetType(Application)
            If Not Directory.Exists(path) Then
                Directory.CreateDirectory(path)
            End If
        End SyncLock

        Return path
    End Function

    ''' <summary>
    ''' レジストリのパスを返します。
    ''' </summary>
    ''' <param name="key">RegistryKey: CurrentUser/LocalMachine</param>
    ''' <returns>レジストリのサブキー</returns>
    Private Shared Function GetRegistryPath(ByVal key As RegistryKey) As RegistryKey
        Dim subKey As String
        ' Only the LocalMachine hive gets upper-case SOFTWARE; every other hive gets Software.
        If key Is Registry.LocalMachine Then
            subKey = "SOFTWARE"
        Else
            subKey = "Software"
        End If
        subKey += String.Format("\{0}\{1}", Application.CompanyName, Application.ProductName)
        ' CreateSubKey returns the existing key or a new one, opened for writing; each call hands
        ' back a fresh RegistryKey that the caller owns and should dispose.
        Return key.CreateSubKey(subKey)
    End Function
End Class
