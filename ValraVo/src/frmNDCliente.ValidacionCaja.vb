' Asks the remote service to validate the current user's cash register and returns its
' "respuestacaja" text, while service failures show a message, hide the form and abort the client.
Imports System.ServiceModel
Partial Public Class frmNDCliente
    Inherits System.Windows.Forms.Form

    Private Function validarCajaUsuario() As String
        Dim respuestacaja As String
        Dim tclient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim tc = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = tc.ValidarCajaUsuario(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            ' Only the first row of the first returned table is read, and an empty result raises
            ' an error that none of these handlers catches.
            respuestacaja = ds.Tables(0).Rows(0)("respuestacaja").ToString()
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 555 0100 : " + "Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            tclient.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 555 0100 : " + "Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            tclient.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 555 0100 : " + "Problema comunicación : " + "commProblem")
            Me.Hide()
            tclient.Abort()
        End Try
        ' After a caught failure the variable was never assigned, so Nothing is returned.
        Return respuestacaja
    End Function
End Class
