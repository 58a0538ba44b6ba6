' Plain stand-in for the Rockey hardware dongle's call (a device, not rebuilt): no dongle is
' attached here, so every call answers with an error code, as on a machine without the dongle.
Namespace NetworkCheckLib
    Public Module DongleCommon
        ''' <summary>The error code of a call that finds no dongle.</summary>
        Public Const ERR_NO_ROCKEY As Short = 3

        Public Function Rockey(ByVal func As Short, ByRef lp1 As Integer, ByRef handle As Integer, ByRef lp2 As Integer, ByRef p1 As Short, ByRef p2 As Short, ByRef p3 As Short, ByRef p4 As Short, ByRef buffer As String) As Short
            Return ERR_NO_ROCKEY
        End Function
    End Module
End Namespace
