Imports System.Runtime.InteropServices

Public Module KnownFolders
    ''' <summary>
    ''' Shell known-folder ID of the user's Downloads folder.
    ''' </summary>
    Private ReadOnly FOLDERID_Downloads As New Guid("374DE290-123F-4565-9164-39C4925E467B")

    <DllImport("shell32.dll")>
    Private Function SHGetKnownFolderPath(ByRef rfid As Guid,
                                          ByVal dwFlags As UInteger,
                                          ByVal hToken As IntPtr,
                                          <Out> ByRef pszPath As IntPtr) As Integer
    End Function

    Public Function GetDownloadsPath() As String
        Dim pszPath As IntPtr = IntPtr.Zero
        Dim hr As Integer
        ' Flags 0 and a null token ask for the current user's path. Any nonzero HRESULT becomes an
        ' ExternalException carrying that code.
        hr = SHGetKnownFolderPath(FOLDERID_Downloads, 0, IntPtr.Zero, pszPath)
        If hr <> 0 Then Throw New ExternalException("SHGetKnownFolderPath failed", hr)

        Dim path As String = Marshal.PtrToStringUni(pszPath)
        ' The shell allocates the string with the COM task allocator, so it is freed here once it
        ' has been copied into a managed string.
        Marshal.FreeCoTaskMem(pszPath)
        Return path
    End Function
End Module
