' Fills the form's lookup combo boxes from web-service calls that each return a DataSet, binding
' the first table and naming the display and value columns. Every loader has the same shape: get
' the client from Instancia, call one Select method, bind the result, and on a timeout, fault or
' communication error show a message, hide the form and abort the client. The location loader
' checks the LocalizacionesActivasAux table first and calls the service only when that table has
' no rows.
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports ValraVo.WSwolkPV

Partial Public Class frmVerProductosES
    Inherits System.Windows.Forms.Form

    Public WithEvents TabControl1 As TabControl

    Public Sub CargarTipoCodigo()
        ' The client is kept in oDatosWS outside the Try so that every Catch block can call Abort
        ' on it.
        Dim oDatosWS = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ' Replacing the empty DataSet from the line above with the service result means that
            ' any table index or row count below is read from the returned data.
            ds = proxy.SelectCodigosProductosServicios()

            ' Any exception other than the three caught types, such as a DataSet with no tables,
            ' goes up to the caller unhandled.
            cbtipoCodigo.DataSource = ds.Tables(0)
            ' These column names must match those in the table the service returns, so renaming a
            ' column on the service side means changing the string here.
            cbtipoCodigo.DisplayMember = "descripcion_tipo_codigo"
            cbtipoCodigo.ValueMember = "id_tipo_codigo"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            ' The form is hidden, not closed, so it still exists and can be shown again. Abort
            ' then drops the client's connection.
            Me.Hide()
            oDatosWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            oDatosWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            oDatosWS.Abort()
        End Try
    End Sub
    Public Sub CargarProveedoresActivos()
        Dim oDatosWS = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ' The id_cliente_ws value is passed to the service with the request. The list of codes
            ' above is loaded without it.
            ds = proxy.SelectProveedoresActivos(id_cliente_ws)

            drpProveedores.DataSource = ds.Tables(0)
            drpProveedores.DisplayMember = "proveedor"
            drpProveedores.ValueMember = "Codigo"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            oDatosWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            oDatosWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            oDatosWS.Abort()
        End Try
    End Sub
    Public Sub CargarCategoriasActivas()
        Dim oDatosWS = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = proxy.SelectCategoriasActivas(id_cliente_ws)

            CBCategoria.DataSource = ds.Tables(0)
            CBCategoria.DisplayMember = "Categoria"
            CBCategoria.ValueMember = "Codigo"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            oDatosWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            oDatosWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema comunicación : " & "commProblem")
            Me.Hide()
            oDatosWS.Abort()
        End Try
    End Sub
    Public Sub CargarLocalizacionPVActivas()
        ' A table with rows is bound directly, with no service call. In that branch the replicate
        ' button keeps its current Enabled state, and service results are never written back into
        ' the table.
        If LocalizacionesActivasAux.Rows.Count = 0 Then
            Dim oDatosWS = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim proxy = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet
                ds = proxy.SelectLocalizacionPVActivas(id_cliente_ws)

                CBUbicacion.DataSource = ds.Tables(0)
                CBUbicacion.DisplayMember = "Localización"
                CBUbicacion.ValueMember = "Codigo"

                ' With 2 rows or fewer the replicate button is disabled, for example 2 rows gives
                ' False. With 3 or more rows it is enabled.
                If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count <= 2 Then
                    btnReplicarProductoEnOtraUbicacion.Enabled = False
                Else
                    btnReplicarProductoEnOtraUbicacion.Enabled = True
                End If

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
                Me.Hide()
                oDatosWS.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema con el Servidor Dase de Datos : " & "StackTrace")
                Me.Hide()
                oDatosWS.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema comunicación : " & "commProblem")
                Me.Hide()
                oDatosWS.Abort()
            End Try
        Else
            CBUbicacion.DataSource = LocalizacionesActivasAux
            CBUbicacion.DisplayMember = "Localización"
            CBUbicacion.ValueMember = "Codigo"
        End If
    End Sub
End Class
