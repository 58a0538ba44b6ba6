''' <summary>
''' Publishes a ProductDongle object over a .NET remoting IPC channel and keeps it alive for as long
''' as another process wants it. Accept opens two named events, "&lt;port&gt;.start" and
''' "&lt;port&gt;.stop", which another process must already have created. It then registers the
''' channel, marshals the object under objectURI, starts listening and signals the start event.
''' MessageLoop must only follow a successful Accept, because it reads m_servObj. It then blocks
''' until the stop event is signalled or the process whose ID a client wrote into AwayProcessID has
''' gone, after which Dispose tears everything down.
''' </summary>
Public Class IPCServer
    Implements IDisposable
    Private Const WAIT_OBJECT_0 As Integer = 0
    Private Const WAIT_ABANDONED As Integer = &H80
    Private Const WAIT_TIMEOUT As Integer = &H102
    Private Const SYNCHRONIZE As Integer = &H100000
    Private Const EVENT_ALL_ACCESS As Integer = &HF0000 Or &H100000 Or &H3
    Private Const EVENT_MODIFY_STATE As Integer = &H2
    Private Const INFINITE As Integer = &HFFFF

    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
    Private Declare Function OpenEvent Lib "kernel32" Alias "OpenEventA" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal lpName As String) As Integer
    Private Declare Function SetEvent Lib "kernel32" (ByVal hEvent As Integer) As Integer
    Private Declare Function ResetEvent Lib "kernel32" (ByVal hEvent As Integer) As Integer
    Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer

    Private m_servChannel As System.Runtime.Remoting.Channels.Ipc.IpcServerChannel
    Private m_servObj As NetworkCheckLib.IProductDongle
    ''' <summary>
    ''' Raw Win32 event handles kept as Integer, where 0 means not opened; Accept sets them and
    ''' Dispose tests and closes them.
    ''' </summary>
    Private m_startEventHandle As Integer
    Private m_stopEventHandle As Integer

    ''' <summary>
    ''' Names the IPC port and also prefixes both event names, so a port "abc" uses the events
    ''' "abc.start" and "abc.stop".
    ''' </summary>
    Private m_portName As String
    Private m_objectURI As String

    Public Sub New(ByVal portName As String, ByVal objectURI As String)
        m_portName = portName
        m_objectURI = objectURI
        m_servChannel = Nothing
        m_servObj = Nothing
        m_startEventHandle = 0
        m_stopEventHandle = 0
    End Sub

    ''' <summary>
    ''' Returns True only when both events opened and the object was marshaled. A start handle
    ''' opened before the stop event fails stays in its field until Dispose closes it.
    ''' </summary>
    Public Function Accept() As Boolean
        Dim result As Boolean = False

        Dim serverData As Collections.Hashtable
        Dim startEventName As String = ""
        Dim stopEventName As String = ""

        serverData = New Collections.Hashtable
        startEventName = String.Format("{0}.start", m_portName)
        ' OpenEvent only opens an existing event and returns 0 when none exists, so the peer
        ' process must create both events before Accept runs.
        m_startEventHandle = OpenEvent(EVENT_ALL_ACCESS, 0, startEventName)
        If m_startEventHandle <> 0 Then
            stopEventName = String.Format("{0}.stop", m_portName)
            m_stopEventHandle = OpenEvent(EVENT_ALL_ACCESS, 0, stopEventName)
            If m_stopEventHandle <> 0 Then
                ' The keys are IpcServerChannel settings: members of the Users group may connect,
                ' and "secure" false turns off authentication on the channel.
                serverData.Add("authorizedGroup", "Users")
                serverData.Add("name", "ipc")
                serverData.Add("portName", m_portName)
                serverData.Add("priority", "20")
                serverData.Add("secure", "false")
                serverData.Add("suppressChannelData", "true")

                m_servChannel = New System.Runtime.Remoting.Channels.Ipc.IpcServerChannel(serverData, Nothing)
                System.Runtime.Remoting.Channels.ChannelServices.RegisterChannel(m_servChannel, True)
                ' The marshaled instance below uses the same URI, and it is the object clients
                ' reach.
                System.Runtime.Remoting.RemotingConfiguration.RegisterWellKnownServiceType(GetType(NetworkCheckLib.IProductDongle), m_objectURI, System.Runtime.Remoting.WellKnownObjectMode.Singleton)

                m_servObj = New ProductDongle
                ' Zero means no client process to watch; MessageLoop looks for a process only once
                ' a client sets a value above 0.
                m_servObj.AwayProcessID = 0
                If System.Runtime.Remoting.RemotingServices.Marshal(m_servObj, m_objectURI) IsNot Nothing Then
                    ' Listening starts and the start event is set only after the object is
                    ' published, so a peer waiting on that event finds the object reachable.
                    m_servChannel.StartListening(Nothing)
                    SetEvent(m_startEventHandle)
                    result = True
                End If
            End If
        End If

        Return result
    End Function

    Public Sub MessageLoop()
        Dim result As Integer
        Dim obj As Process = Nothing

        Do While 1
            ' The 100 ms timeout lets the loop check the client process about ten times a second
            ' between stop checks.
            result = WaitForSingleObject(m_stopEventHandle, 100)
            If result = WAIT_TIMEOUT Then
                If m_servObj.AwayProcessID > 0 Then
                    ' The process is looked up once and then kept in obj, so later changes to
                    ' AwayProcessID are ignored.
                    If obj Is Nothing Then
                        ' A client that has already exited is not found, and the loop ends.
                        Try
                            obj = Process.GetProcessById(m_servObj.AwayProcessID)
                        Catch ex As ArgumentException
                            ' GetProcessById raises ArgumentException when no process has that ID.
                            Exit Do
                        End Try
                    End If
                End If
                If Not obj Is Nothing Then
                    If obj.HasExited Then
                        Exit Do
                    Else
                        'wait upon exiting
                    End If
                Else
                    'wait upon GetProcessID
                End If
            Else
                ' Any result other than a timeout ends the loop, which covers a signalled stop
                ' event, an abandoned wait and a failed wait.
                Exit Do
            End If
        Loop
        ' Only the process object is released here; the channel, the published object and the
        ' handles are left for Dispose.
        If obj IsNot Nothing Then obj.Dispose()
    End Sub

    Private disposedValue As Boolean = False        ' Redundante Aufrufe ermitteln

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The flag makes a second Dispose call do nothing.
        If Not Me.disposedValue Then
            If m_servChannel IsNot Nothing Then
                ' Listening stops before the object is disconnected and the channel unregistered,
                ' so no new call arrives during teardown.
                m_servChannel.StopListening(Nothing)
                System.Runtime.Remoting.RemotingServices.Disconnect(m_servObj)
                m_servObj = Nothing
                System.Runtime.Remoting.Channels.ChannelServices.UnregisterChannel(m_servChannel)
                m_servChannel = Nothing
            End If
            If m_startEventHandle > 0 Then
                CloseHandle(m_startEventHandle)
            End If
            m_startEventHandle = 0
            If m_stopEventHandle > 0 Then
                CloseHandle(m_stopEventHandle)
            End If
            m_stopEventHandle = 0
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie Bereinigungscode in Dispose(ByVal disposing As Boolean) ein.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
