' Declares two private structures inside MainForm: one holds filter, exposure and count text with
' a binning flag, and one pairs an ID with a date and a target.
Imports System.Drawing.Imaging
Imports System.Net.Http


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Structure FrameData
        Public Filter As String
        Public Exposure As String
        Public Count As String
        Public Binning As Boolean
    End Structure

    Private Structure IDDateTimeInfo
        Public ID As Integer
        Public DateValue As DateTime
        Public Target As String
    End Structure

End Class
