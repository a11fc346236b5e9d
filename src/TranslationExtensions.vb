''' <summary>
''' Holds a reflection check that reports whether a control's runtime type exposes a public property
''' with the given name.
''' </summary>
Public Module TranslationExtensions

    ''' <summary>指定されたコントロールが指定されたプロパティを持っているかを調べる</summary>
    ''' <param name="ctrl">評価するコントロール</param>
    ''' <param name="propName">プロパティ名</param>
    ''' <returns>プロパティを持っていればTrue</returns>
    Public Function HasProperty(ctrl As Control, propName As String) As Boolean
        Return ctrl.GetType().GetProperty(propName) IsNot Nothing
    End Function


End Module
