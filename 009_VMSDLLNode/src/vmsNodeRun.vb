Option Strict Off
Option Explicit On
''' <summary>
''' The node's entry class: the temp folder, work memory size and server window that modForDLL's
''' calls read.
''' </summary>
Public Class vmsNodeRun
    Public systemTemp As String
    Public max_work_memory_size As Integer
    Public serverHwnd As Integer
End Class
