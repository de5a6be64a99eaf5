Option Strict On
Option Explicit On

Namespace WSwolkPV
    
    ''' <summary>
    ''' The session calls MenuPrincipal's timers make: the activity report and the check that the
    ''' session opened at login is still open on the service.
    ''' </summary>
    Partial Public Class FentabexToolsServiceClient
        
        Public Function RegistraInteraccionUsuario(ByVal IdAcceso As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.RegistraInteraccionUsuario
            Return MyBase.Channel.RegistraInteraccionUsuario(IdAcceso)
        End Function
        
        Public Function VerificarSesionActiva(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal IdAcceso As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.VerificarSesionActiva
            Return MyBase.Channel.VerificarSesionActiva(id_cliente_ws, nom_localizacion, IdAcceso)
        End Function
        
        ''' <summary>
        ''' Reports the user's activity on the session IdAcceso through the given client.
        ''' </summary>
        Public Sub RegistraInteraccionUsuario(ByVal IdAcceso As String, ByVal cliente As FentabexToolsServiceClient)
            cliente.RegistraInteraccionUsuario(IdAcceso)
        End Sub
        
        ''' <summary>
        ''' When the service no longer holds the session (it was closed from another terminal),
        ''' IdAcceso is cleared, so MenuPrincipal's next check closes the client and the menu.
        ''' </summary>
        Public Sub VerificarSesionActiva(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal IdAcceso As String, ByVal cliente As FentabexToolsServiceClient)
            If Not cliente.VerificarSesionActiva(id_cliente_ws, nom_localizacion, IdAcceso) Then
                VariablesLocales.IdAcceso = String.Empty
            End If
        End Sub
        
        ''' <summary>
        ''' Closes this client's connection; FentabexToolsServiceClientInstance makes a new one when
        ''' it is next asked.
        ''' </summary>
        Public Sub CerrarSesion()
            Me.Abort()
        End Sub
    End Class
End Namespace
