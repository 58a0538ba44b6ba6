''' <summary>
''' Starts a plug-in as the host does: creates it, then initSet and loadObject with the host.
''' </summary>
Friend Module PluginHost
    Function StartPlugin(ByVal plugin As Object, ByVal host As Object, ByRef loaded As Boolean) As Object
        plugin.initSet(host)
        loaded = plugin.loadObject(host)
        Return plugin
    End Function
End Module
