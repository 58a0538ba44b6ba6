''' <summary>
''' Serializable record of one launch call: the op, target name, slot index and ten string
''' arguments, one field each.
''' </summary>
<System.Serializable()> _
Public Class clsWork
    Public op As String
    Public objName As String
    Public objIdx As Integer
    Public Arg0 As String
    Public Arg1 As String
    Public Arg2 As String
    Public Arg3 As String
    Public Arg4 As String
    Public Arg5 As String
    Public Arg6 As String
    Public Arg7 As String
    Public Arg8 As String
    Public Arg9 As String
End Class
