''' <summary>
''' Offers a launch method that ignores all its arguments and always returns 0.
''' </summary>
Public Class ScriptLauncher

    Public Function launch(ByVal op As String, ByVal nTable As Long, ByRef table As Long, ByVal rootPath As String, ByVal CMDPath As String, ByVal infoFile As String) As Long
        Return 0
    End Function

End Class
