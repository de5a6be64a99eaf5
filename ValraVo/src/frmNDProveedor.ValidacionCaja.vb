' Asks the web service for the current user's cash register status and returns its answer text,
' hiding the form and aborting the shared client on timeout, fault or communication errors.
Imports Newtonsoft.Json
Imports FontAwesome.Sharp
Imports System.ServiceModel

Partial Public Class frmNDProveedor
    Inherits System.Windows.Forms.Form

    Private Function validarCajaUsuario() As String
        ' Captured before the Try so each Catch block can abort this shared client.
        Dim Instancia = FentabexToolsServiceClientInstance.Instancia
        Dim variable_datos As String

        Try
            With FentabexToolsServiceClientInstance.Instancia

                Dim dts As New DataSet

                dts = .ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)

                ' Reads the respuestacaja column of the first row of the first table.
                variable_datos = dts.Tables(0).Rows(0).Item("respuestacaja").ToString()

            End With

        Catch ex As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Instancia.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Instancia.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            Instancia.Abort()

        End Try

        ' After any caught exception this variable was never assigned, so callers get Nothing.
        Return variable_datos

    End Function

End Class
