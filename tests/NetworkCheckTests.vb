Imports NetworkCheckDLLServer

''' <summary>
''' Checks ProductDongle on three separate points: its four password fields start at fixed values
''' that SetPassword overwrites in argument order, Available returns the no-dongle error code when
''' run without the device, and Ping returns the current process id while storing the caller's id in
''' AwayProcessID.
''' </summary>
Public Class NetworkCheckTests
    <Fact>
    Public Sub PasswordsAreSetUpAndReplacedBySetPassword()
        Dim d As New ProductDongle
        Assert.Equal({&HC44CS, &HC8F8S, &H799S, &HC43BS}, {d.Password_1, d.Password_2, d.Password_3, d.Password_4})
        d.SetPassword(1, 2, 3, 4)
        Assert.Equal({1S, 2S, 3S, 4S}, {d.Password_1, d.Password_2, d.Password_3, d.Password_4})
    End Sub

    <Fact>
    Public Sub AvailableRefusesWithoutTheDongle()
        Dim d As New ProductDongle
        Assert.Equal("Error Code: " & NetworkCheckLib.DongleCommon.ERR_NO_ROCKEY, d.Available("12345", ""))
    End Sub

    <Fact>
    Public Sub PingReturnsThisProcessIdAndKeepsTheCallers()
        Dim d As NetworkCheckLib.IProductDongle = New ProductDongle
        Assert.Equal(Process.GetCurrentProcess().Id, d.Ping(4242))
        Assert.Equal(4242, d.AwayProcessID)
    End Sub
End Class
