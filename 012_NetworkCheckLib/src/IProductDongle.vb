''' <summary>
''' Callers in another process get a proxy to this MarshalByRefObject, so every member call runs in
''' the hosting process.
''' </summary>
Public MustInherit Class IProductDongle
    Inherits MarshalByRefObject

    Public MustOverride Property Password_1() As Short
    Public MustOverride Property Password_2() As Short
    Public MustOverride Property Password_3() As Short
    Public MustOverride Property Password_4() As Short
    Public MustOverride Sub SetPassword(ByRef intPassword_1 As Short, ByRef intPassword_2 As Short, ByRef intPassword_3 As Short, ByRef intPassword_4 As Short)
    Public MustOverride Function Available(ByRef strSerialNo As String, ByRef strPrepare As String) As String

    Public Overrides Function InitializeLifetimeService() As Object
        'Get a lease for infinity so this class won't need to re-register every once in a while
        'Note : once it's register at this time, it never will stop.  If you expected to stop anytime
        'then don't register so that it will automatically expire in 5 minutes

        Return Nothing
    End Function


    Public Function Ping(ByVal pid As Integer) As Integer
        'Ping to the Main Application to make sure that two applications can link up

        AwayProcessID = pid

        ' This Id is the hosting process's, while pid is the caller's, so each side learns the
        ' other's ID.
        Return Process.GetCurrentProcess().Id

    End Function


    'This variable will store the Away Process ID
    Public AwayProcessID As Integer

End Class
