' Gathers machine details at startup into shared values, and on shutdown or a thread or unhandled
' exception while SessionCerradaConExito is False, calls the service's
' ProcesoCERRARLoginPVFentabex with the shared client, user, access id and time zone.
Imports System.ServiceModel
Namespace My
    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup

            ' Only ApplicationException is caught here; any other exception from these calls
            ' leaves the startup handler.
            Try
                GetPublicIp()

                MachineName = Environment.MachineName
                MachineDescription = Environment.OSVersion.VersionString & " Mac Address: " & getMacAddress()

            Catch ex As ApplicationException

            End Try
        End Sub

        Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown

            If SessionCerradaConExito = False Then
                ' Shutdown skips the remote close when IdAcceso is empty; the exception handlers
                ' below make no such check.
                If IdAcceso <> String.Empty Then
                    FentabexToolsServiceClientInstance.Instancia.ProcesoCERRARLoginPVFentabex(id_cliente_ws, Usuario, IdAcceso, ZonaHoraria)
                End If
            End If
        End Sub

        Private Shared Sub Application_ThreadException(sender As Object, e As System.Threading.ThreadExceptionEventArgs)
            If SessionCerradaConExito = False Then
                FentabexToolsServiceClientInstance.Instancia.ProcesoCERRARLoginPVFentabex(id_cliente_ws, Usuario, IdAcceso, ZonaHoraria)
            End If
        End Sub

        Private Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs)
            If SessionCerradaConExito = False Then
                FentabexToolsServiceClientInstance.Instancia.ProcesoCERRARLoginPVFentabex(id_cliente_ws, Usuario, IdAcceso, ZonaHoraria)
            End If
        End Sub

    End Class
End Namespace
