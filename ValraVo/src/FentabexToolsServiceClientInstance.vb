Imports ValraVo.WSwolkPV


Public Class FentabexToolsServiceClientInstance
    ''' <summary>
    ''' Shared client handed to every caller of Instancia; it is replaced only inside
    ''' AttemptToConnect, under _lock.
    ''' </summary>
    Private Shared _instancia As FentabexToolsServiceClient = Nothing
    Private Shared ReadOnly _lock As New Object()

    ''' <summary>
    ''' Builds the client on first read and rebuilds it when its state is Faulted, Closed or
    ''' Closing, so a caller never gets a client that was in those states when checked.
    ''' </summary>
    Public Shared ReadOnly Property Instancia() As FentabexToolsServiceClient
        Get
            SyncLock _lock
            If _instancia Is Nothing Then
                ' AttemptToConnect takes _lock again; SyncLock is reentrant for the same thread,
                ' so this call does not block.
                AttemptToConnect()

            ElseIf _instancia.State = ServiceModel.CommunicationState.Faulted Or
                _instancia.State = ServiceModel.CommunicationState.Closed Or
                _instancia.State = ServiceModel.CommunicationState.Closing Then
                AttemptToConnect()
            End If
            Return _instancia
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Hooked to each new client's channel Faulted event, so a fault starts a rebuild without
    ''' waiting for the next read of Instancia.
    ''' </summary>
    Private Shared Sub ProxyChannelFaulted(ByVal sender As Object, ByVal e As EventArgs)
        Dim connected = False
        ' Blocks the thread raising Faulted until a client is built. It returns only after
        ' AttemptToConnect reports True.
        While (connected = False)
            connected = AttemptToConnect()
        End While
    End Sub

    ''' <summary>
    ''' Returns True once a new client is built and hooked. Only timeout, fault and communication
    ''' exceptions become False; any other exception passes to the caller.
    ''' </summary>
    Public Shared Function AttemptToConnect() As Boolean
        Dim connected As Boolean
        SyncLock _lock
        Try
            If (_instancia IsNot Nothing) Then
                ' Unhooks the old channel so a later fault on it cannot start another
                ' reconnect loop.
                RemoveHandler _instancia.InnerChannel.Faulted, AddressOf ProxyChannelFaulted
                _instancia.Abort()
            End If
            ' The user name and password are set right after construction, before the client can
            ' be returned to callers.
            _instancia = New FentabexToolsServiceClient
            _instancia.ClientCredentials.UserName.UserName = "YOUR_SERVICE_USERNAME"
            _instancia.ClientCredentials.UserName.Password = "YOUR_SERVICE_PASSWORD"
            AddHandler _instancia.InnerChannel.Faulted, AddressOf ProxyChannelFaulted
            connected = True
        Catch ex As TimeoutException
            connected = False
        Catch ex As ServiceModel.FaultException
            connected = False
        Catch ex As ServiceModel.CommunicationException
            connected = False
        End Try
        End SyncLock
        ' The result describes only this call's attempt.
        Return connected
    End Function
End Class
