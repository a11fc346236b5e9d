''' <summary>
''' Integer categories numbered by declaration order: FlatAidePRO 0, AstroNote2 1.
''' </summary>
Public Enum eCategory As Integer
    FlatAidePRO
    AstroNote2
    '↑を追加してください
End Enum
