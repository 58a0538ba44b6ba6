' Plain stand-in for the host program: `Host.exe <entry class> show|run [input table file ...]`
' runs one plug-in as the host does and prints what it does.
Module Program
    <STAThread()>
    Sub Main(ByVal args() As String)
        Dim host As New HostObject(args.Skip(2).ToArray())
        Console.WriteLine("work folder: " & host.systemRoot)
        Dim plugin As Object = CreateObject(args(0))
        plugin.initSet(host)
        Console.WriteLine("loadObject: " & plugin.loadObject(host))
        Dim result As Boolean = If(args(1) = "show", plugin.show(), plugin.run())
        Console.WriteLine(args(1) & ": " & result)
        Console.WriteLine("paramFormCancelIsPushed: " & plugin.paramFormCancelIsPushed())
    End Sub
End Module
