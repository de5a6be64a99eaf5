' Asks the remote tools service for the current user's cash-register status and hands its text
' answer back to the form. Any timeout, fault or communication error shows a support message,
' hides the form and aborts the service client.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports AccesoLocalDB
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Partial Public Class frmNCProveedor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the respuestacaja column of the first row of the first table. After a handled
    ''' service error it returns Nothing.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim dtres As DataSet
        Dim respuestaCaja As String

        Dim proxy = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy2 = FentabexToolsServiceClientInstance.Instancia
            dtres = New DataSet()
            dtres = proxy2.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)
            ' An empty result raises an exception that no Catch here handles, so it reaches the
            ' caller.
            respuestaCaja = dtres.Tables(0).Rows(0).Item("respuestacaja").ToString()
        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Hiding keeps the form loaded, and execution continues to the Return.
            Me.Hide()
            proxy.Abort()
        Catch fex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxy.Abort()
        Catch cex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            proxy.Abort()
        End Try
        Return respuestaCaja
    End Function
End Class
