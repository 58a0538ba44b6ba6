''' <summary>
''' The server's start: NetworkCheckDLLServer.exe &lt;port name&gt; &lt;object URI&gt;.
''' </summary>
Module modMain
    Sub Main(ByVal args() As String)
        Using server As New IPCServer(args(0), args(1))
            If server.Accept() Then server.MessageLoop()
        End Using
    End Sub
End Module
