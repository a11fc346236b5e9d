''' <summary>
''' Holds one record's fields as plain auto-properties with no validation or conversion, so
''' exposures and counts stay strings and any string may be Nothing. Besides identity and
''' descriptive text, it carries five file name slots, a selected index, and two parallel sets of
''' eight filter, exposure and count triples. ThumbnailEventArgs, in the same file, wraps one
''' RecordInfo so an event can hand it to its handlers.
''' </summary>
Public Class RecordInfo
    Public Property ID As Integer
    Public Property DateText As String
    Public Property TargetName As String
    Public Property Memo As String
    Public Property Tags As String
    Public Property TypeName As String
    Public Property Constellation As String
    Public Property place As String
    Public Property telescope As String
    Public Property Camera As String
    Public Property process As String
    Public Property Guide As String
    Public Property Mount As String
    Public Property CoolingTemp As String

    Public Property FileName As String
    Public Property FileNameA As String
    Public Property FileNameB As String
    Public Property FileNameC As String
    Public Property FileNameD As String
    Public Property SelectedImageIndex As Integer

    ''' <summary>
    ''' Triples are grouped by the suffixes 1 to 8, and nothing here keeps the three fields of one
    ''' suffix consistent with each other.
    ''' </summary>
    Public Property Filter1 As String
    Public Property Exposure1 As String
    Public Property Count1 As String
    Public Property Filter2 As String
    Public Property Exposure2 As String
    Public Property Count2 As String
    Public Property Filter3 As String
    Public Property Exposure3 As String
    Public Property Count3 As String
    Public Property Filter4 As String
    Public Property Exposure4 As String
    Public Property Count4 As String
    Public Property Filter5 As String
    Public Property Exposure5 As String
    Public Property Count5 As String
    Public Property Filter6 As String
    Public Property Exposure6 As String
    Public Property Count6 As String
    Public Property Filter7 As String
    Public Property Exposure7 As String
    Public Property Count7 As String
    Public Property Filter8 As String
    Public Property Exposure8 As String
    Public Property Count8 As String

    ''' <summary>
    ''' The B set repeats the same eight-triple layout under a B prefix and is independent of the
    ''' first set.
    ''' </summary>
    Public Property FilterB1 As String
    Public Property ExposureB1 As String
    Public Property CountB1 As String
    Public Property FilterB2 As String
    Public Property ExposureB2 As String
    Public Property CountB2 As String
    Public Property FilterB3 As String
    Public Property ExposureB3 As String
    Public Property CountB3 As String
    Public Property FilterB4 As String
    Public Property ExposureB4 As String
    Public Property CountB4 As String
    Public Property FilterB5 As String
    Public Property ExposureB5 As String
    Public Property CountB5 As String
    Public Property FilterB6 As String
    Public Property ExposureB6 As String
    Public Property CountB6 As String
    Public Property FilterB7 As String
    Public Property ExposureB7 As String
    Public Property CountB7 As String
    Public Property FilterB8 As String
    Public Property ExposureB8 As String
    Public Property CountB8 As String
    Public Property Favorite As Integer

End Class

' ThumbnailEventArgsクラスの定義
Public Class ThumbnailEventArgs
    Inherits EventArgs
    Public ReadOnly Property Record As RecordInfo

    Public Sub New(record As RecordInfo)
        ' The reference is stored as given, with no null check. Because the property is read-only,
        ' it cannot be replaced after construction.
        Me.Record = record
    End Sub
End Class
