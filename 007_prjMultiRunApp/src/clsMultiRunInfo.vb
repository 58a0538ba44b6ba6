''' <summary>
''' The multi-run's information, made for the host in loadObject.
''' </summary>
Public Class clsMultiRunInfo
    Private m_vmsObj As Object

    Public Sub New(ByVal vmsObj As Object)
        m_vmsObj = vmsObj
    End Sub
End Class
