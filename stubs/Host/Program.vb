' Plain stand-in for the host program: `Host.exe <entry class> show|run [key=value ...] [input table file ...]`
' runs one plug-in as the host does and prints what it does; key=value are the icon's info.
Module Program
    <STAThread()>
    Sub Main(ByVal args() As String)
        Dim host As New HostObject(args.Skip(2).Where(Function(a) Not a.Contains("=")).ToArray())
        For Each a As String In args.Skip(2).Where(Function(a2) a2.Contains("="))
            host.Info(a.Substring(0, a.IndexOf("="))) = a.Substring(a.IndexOf("=") + 1)
        Next
        Console.WriteLine("work folder: " & host.systemRoot)
        Dim plugin As Object = CreateObject(args(0))
        plugin.initSet(host)
        Console.WriteLine("loadObject: " & plugin.loadObject(host))
        Dim result As Boolean = If(args(1) = "show", plugin.show(), plugin.run())
        Console.WriteLine(args(1) & ": " & result)
        Console.WriteLine("paramFormCancelIsPushed: " & plugin.paramFormCancelIsPushed())
    End Sub
End Module
