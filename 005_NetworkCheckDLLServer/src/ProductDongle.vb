Imports NetworkCheckLib.DongleCommon

Public Class ProductDongle
    Inherits NetworkCheckLib.IProductDongle

    ''' <summary>
    ''' These four values are the first four arguments of three of the four Rockey calls in
    ''' Available. The constructor sets them, and the properties or SetPassword can replace them.
    ''' </summary>
    Private m_Password_1 As Short
    Private m_Password_2 As Short
    Private m_Password_3 As Short
    Private m_Password_4 As Short

    ''' <summary>
    ''' Runs from the constructor; an error is shown in a message box instead of being raised to the
    ''' caller.
    ''' </summary>
    Public Sub Class_Initialize_Renamed()
        On Error GoTo Class_Initialize_Err
        m_Password_1 = &HC44CS
        m_Password_2 = &HC8F8S
        m_Password_3 = &H799S
        m_Password_4 = &HC43BS
        On Error GoTo 0
        Exit Sub
Class_Initialize_Err:
        MsgBox("NetworkCheck/ProductDongle/Initialize" & vbCr & Err.Description)
    End Sub

    Public Sub New()
        Call Class_Initialize_Renamed()
    End Sub

    Public Overrides Property Password_1() As Short
        Get
            Return m_Password_1
        End Get
        Set(ByVal Value As Short)
            m_Password_1 = Value
        End Set
    End Property

    Public Overrides Property Password_2() As Short
        Get
            Return m_Password_2
        End Get
        Set(ByVal Value As Short)
            m_Password_2 = Value
        End Set
    End Property

    Public Overrides Property Password_3() As Short
        Get
            Return m_Password_3
        End Get
        Set(ByVal Value As Short)
            m_Password_3 = Value
        End Set
    End Property

    Public Overrides Property Password_4() As Short
        Get
            Return m_Password_4
        End Get
        Set(ByVal Value As Short)
            m_Password_4 = Value
        End Set
    End Property

    ''' <summary>
    ''' The parameters are ByRef but only read, so the caller's variables stay unchanged.
    ''' </summary>
    Public Overrides Sub SetPassword(ByRef intPassword_1 As Short, ByRef intPassword_2 As Short, ByRef intPassword_3 As Short, ByRef intPassword_4 As Short)
        On Error GoTo SetPassword_Err
        m_Password_1 = intPassword_1
        m_Password_2 = intPassword_2
        m_Password_3 = intPassword_3
        m_Password_4 = intPassword_4
        On Error GoTo 0
        Exit Sub
SetPassword_Err:
        MsgBox("NetworkCheck/ProductDongle/SetPassword" & vbCr & Err.Description)
    End Sub

    ' Dongle belegen
    Public Overrides Function Available(ByRef strSerialNo As String, ByRef strPrepare As String) As String
        ' Returns "OK" when the value read from the device equals strSerialNo and "Error Code:
        ' 100" when it differs. Any nonzero Rockey result n becomes "Error Code: n". strPrepare is
        ' never read.
        Dim sRes As Short
        Dim iHandle, iEvent As Integer
        Dim strResult, strBuffer As String
        ' The same intBuffer(0), iHandle and iEvent are passed to each of the four Rockey calls.
        Dim intBuffer(15) As Integer
        strBuffer = Space(128)
        On Error GoTo Available_Err

        sRes = Rockey(1, intBuffer(0), iHandle, iEvent, Password_1, Password_2, Password_3, Password_4, strBuffer)
        ' A failure returns at once, so a result of 3 yields "Error Code: 3" and none of the later
        ' calls run.
        If sRes <> 0 Then
            Available = "Error Code: " & sRes
            Exit Function
        End If

        sRes = Rockey(3, intBuffer(0), iHandle, iEvent, Password_1, Password_2, Password_3, Password_4, strBuffer)
        If sRes <> 0 Then
            Available = "Error Code: " & sRes
            Exit Function
        End If

        ' Seriennummer lesen
        strBuffer = Space(23)
        ' Here 501 and 23 take the first two password positions, with a buffer of 23 spaces;
        ' whatever the buffer holds after the call becomes strResult.
        sRes = Rockey(5, intBuffer(0), iHandle, iEvent, 501, 23, Password_3, Password_4, strBuffer)
        If sRes <> 0 Then
            Available = "Error Code: " & sRes      ' Security-Code auslesen fehlgeschlagen
            Exit Function
        End If
        strResult = strBuffer

        sRes = Rockey(4, intBuffer(0), iHandle, iEvent, Password_1, Password_2, Password_3, Password_4, strBuffer)
        If sRes <> 0 Then
            Available = "Error Code: " & sRes
            Exit Function
        End If

        ' Strings of different lengths never compare equal, so strSerialNo must match the buffer's
        ' full length, padding included.
        If strSerialNo = strResult Then
            Available = "OK"
        Else
            Available = "Error Code: 100"
        End If

        Exit Function
Available_Err:
        ' If no result was assigned before the error, the caller receives Nothing after the
        ' message box closes.
        MsgBox("NetworkCheck/ProductDongle/Available" & vbCr & Err.Description)
    End Function

End Class
