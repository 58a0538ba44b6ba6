''' <summary>
''' Strips one leading and one trailing double quote from the raw command line, then passes it to
''' clsRun.launchReal.
''' </summary>
Module Module1

    <STAThread()>
    Sub Main()
        Dim S As String
        S = Command()
        ' Each end is checked separately, so an unmatched quote is also removed.
        If Left$(S, 1) = Chr(34) Then
            S = Mid$(S, 2)
        End If
        If Right$(S, 1) = Chr(34) Then
            S = Left$(S, Len(S) - 1)
        End If
        Dim d As New ScriptCom.clsRun
        d.launchReal(S)
    End Sub

End Module
