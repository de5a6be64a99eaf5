' Asks the remote service to validate the current user's caja and returns its reply text. On a
' timeout, server fault or communication failure, it shows a support message, hides the form and
' aborts the shared client.
Partial Public Class frmNDClienteVer
    Inherits System.Windows.Forms.Form

    Private Function validarCajaUsuario() As String
        Dim Respuesta As String
        Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' Reads the respuestacaja column from the first row of the first returned table.
            Respuesta = ws.ValidarCajaUsuario(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria).Tables(0).Rows(0).Item("respuestacaja").ToString
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try
        ' After any caught failure, Respuesta was never assigned, so Nothing is returned.
        Return Respuesta
    End Function
End Class
