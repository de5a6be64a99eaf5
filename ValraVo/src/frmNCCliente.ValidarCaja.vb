' Asks a remote service to check the current user's caja for the customer and returns the
' service's answer as text. On timeout, fault or communication errors it shows a support message,
' hides the form and aborts the client.
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.ServiceModel
Partial Public Class frmNCCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The result is the "respuestacaja" column of the first row of the first table in the returned
    ''' DataSet. After any of the three caught exceptions, the function returns Nothing.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim ws = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws2 = FentabexToolsServiceClientInstance.Instancia

            Dim res As New DataSet

            res = ws2.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)
            Return res.Tables(0).Rows(0)("respuestacaja").ToString()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Function

End Class
