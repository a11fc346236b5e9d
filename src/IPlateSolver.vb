Imports System.Threading.Tasks

''' <summary>
''' 画像ファイルのプレートソルブ（座標解析）を行うためのインターフェース。
''' </summary>
Public Interface IPlateSolver
    ''' <summary>
    ''' 指定された画像ファイルを解析して、天体座標や視野角などの情報を返します。
    ''' </summary>
    ''' <param name="imagePath">解析対象の画像ファイルパス。</param>
    ''' <returns>解析結果を含む PlateSolveResult オブジェクト。失敗時は例外スローまたは Nullを返す実装に委ねる。</returns>
    Function SolveAsync(imagePath As String) As Task(Of PlateSolveResult)
End Interface
