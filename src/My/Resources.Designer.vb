Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("AstroNote2.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        ''' <summary>新規データベースのひな形 (ImageData テーブル)</summary>
        Friend ReadOnly Property AstroNote2() As Byte()
            Get
                Return CType(ResourceManager.GetObject("AstroNote2", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property HelpText() As String
            Get
                Return ResourceManager.GetString("HelpText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpText_en() As String
            Get
                Return ResourceManager.GetString("HelpText_en", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property history() As String
            Get
                Return ResourceManager.GetString("history", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property history_en() As String
            Get
                Return ResourceManager.GetString("history_en", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
