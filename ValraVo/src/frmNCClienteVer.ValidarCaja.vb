' Asks the remote tools service whether the current user's cash register is valid and returns its
' answer text. On a timeout, server fault or communication failure it shows a message, hides the
' form and aborts the shared client.
Imports System.ServiceModel
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Partial Public Class frmNCClienteVer
    Inherits System.Windows.Forms.Form


    Private Function validarCajaUsuario() As String

        Dim WS = FentabexToolsServiceClientInstance.Instancia

        Dim respuesta As String

        Try

            Dim ds As New DataSet
            ds = FentabexToolsServiceClientInstance.Instancia.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)

            ' Reads only the first row of the first table.
            respuesta = ds.Tables(0).Rows(0).Item("respuestacaja").ToString

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Tiendasoft +506 5555 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' A faulted channel cannot be closed normally, so Abort discards it.
            WS.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Tiendasoft +506 5555 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WS.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Tiendasoft +506 5555 0000 : Problema comunicación : commProblem")
            Me.Hide()
            WS.Abort()

        End Try

        ' After a handled failure, respuesta was never assigned, so Nothing is returned.
        Return respuesta
    End Function

End Class
