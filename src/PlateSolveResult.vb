''' <summary>
''' Holds one plate-solve outcome: Success with ErrorMessage on failure, or RA and Dec in degrees
''' with their formatted strings, plus Rotation and Scale.
''' </summary>
Public Class PlateSolveResult
    Public Property RA As Double
    Public Property Dec As Double
    Public Property Angle As Double
    Public Property Scale As Double
    Public Property Success As Boolean
    Public Property ErrorMessage As String
    Public Property JobID As Integer
    Public Property Rotation As Double
    Public Property RAString As String
    Public Property DecString As String
End Class
