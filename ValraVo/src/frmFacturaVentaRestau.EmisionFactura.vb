' Issues invoices from the restaurant sale form and prepares the list of lines still to be charged
' when printing, working through a web service client obtained from
' FentabexToolsServiceClientInstance.Instancia. The emit button handler runs a fixed sequence:
' validate fields, fill defaults, save the invoice, save its seller and table links, cache the
' details, then read the stored payment method back into the form. The print helper combines two
' service results. It stores one in the shared field vDetallesFacturaCopyCache and uses it to drop
' or trim the lines of the other.
Imports System.CodeDom
Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ServiceModel
Imports AccesoLocalDB.LocalDB
Imports System.Management
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports Microsoft.WindowsAzure.Storage
Imports Microsoft.WindowsAzure.Storage.Blob
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports ValraVo.imagenesProductosFentabex2

Partial Public Class frmFacturaVentaRestau
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the respuestacaja value from the first row of the first table the service sends
    ''' back. On a timeout, fault or communication error it shows a message, hides the form and
    ''' aborts the client, and the function result is left as Nothing.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim wcfCliente As WSwolkPV.FentabexToolsServiceClient
        wcfCliente = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wcfClienteCaja As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsResultado As New DataSet
            Dim result As String
            ' The check is keyed by the client id, the user and the user's time zone.
            result = wcfClienteCaja.ValidarCajaUsuario(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria).Tables(0).Rows(0).Item("respuestacaja").ToString
            validarCajaUsuario = result
        Catch et As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfCliente.Abort()
        Catch ce As System.ServiceModel.FaultException
            ' FaultException derives from CommunicationException, so it has to be caught before
            ' the more general handler below or that handler would take it.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfCliente.Abort()
        Catch cce As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wcfCliente.Abort()
        End Try
    End Function


    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click
        ValidarCampos()

        If validacion = False Then '--Si la validación es falsa (Hay campos obligatorios faltantes, etc), entonces se levanta el siguiente mensaje y no se envia a hacienda--
            MsgBox(RspuestaValidacion)
            Exit Sub
        End If

        ''--CAMPOS VACIOS--
        If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "CLIENTE GENERICO" Then
            ' A blank name is treated like the generic customer, and the id type and number are
            ' cleared so the invoice carries no customer identification.
            txtnombreCliente.Text = "CLIENTE GENERICO"
            vcedulaTipo = ""
            vcedulaCliente = ""
        End If

        If txtobservaciones.Text = "" Then
            txtobservaciones.Text = "SIN OBSERVACIONES"
        End If

        vindFactNueva = "S"

        '--GUARDAR FACTURA EN ESTADO PENDIENTE --
        GuardarFacturaCompleta(txtDocu.Text, vverClaveHacienda, vcedulaTipo, vcedulaCliente, VariablesLocales.UsuarioSucursal.ToString, VariablesLocales.UsuarioTerminal.ToString, VariablesLocales.UsuarioUbicacion.ToString, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, CInt(txtplazocredito.SelectedValue), txtmedioPago.SelectedValue, VariablesLocales.MonedaGlobal, TipoCambioGlobla, CBActividadEconomica.SelectedValue, txtobservaciones.Text, vindFactNueva)
        ' The controls may have been disposed by the time these calls return, so the check below
        ' stops the handler before it touches them again.
        GuardarRelacionVentaVendedor()
        If IsDisposed Then
            Exit Sub
        End If

        ' The table link is saved only when a table id is set.
        If Not id_mesa = "" Then
            GuardarMesaFactura()
        End If


        SaveDetallesFacturaCache()

        ' After saving, the invoice is read back so the payment method combo shows the value that
        ' was actually stored.
        Dim dsDatosFactura As DataSet = FentabexToolsServiceClientInstance.Instancia.SelecttraerDatosVerFactura(VariablesLocales.id_cliente_ws, txtDocu.Text, VariablesLocales.UsuarioSucursal.ToString, VariablesLocales.UsuarioTerminal.ToString, VariablesLocales.UsuarioUbicacion.ToString)

        If dsDatosFactura.Tables.Count > 0 AndAlso dsDatosFactura.Tables(0).Rows.Count > 0 Then
            txtmedioPago.SelectedValue = dsDatosFactura.Tables(0).Rows(0)("id_medio_pago").ToString
        End If
    End Sub

    ''' <summary>
    ''' Builds the lines to charge for a print type. Table 1 of the print data is matched by
    ''' producto against the per-invoice order rows. Lines fully printed are removed, and partly
    ''' printed lines are reduced to their unprinted quantity and amount.
    ''' </summary>
    Private Function GetCachedDetallesParaImprimir(nombre_tipo_print As String) As DataSet
        Dim wcfCliente As WSwolkPV.FentabexToolsServiceClient

        wcfCliente = FentabexToolsServiceClientInstance.Instancia
        ' Kept in a shared field, so other code reading vDetallesFacturaCopyCache sees the last
        ' invoice and print type requested here.
        vDetallesFacturaCopyCache = wcfCliente.SelectPedidosPorFactura(VariablesLocales.id_cliente_ws, txtDocu.Text, VariablesLocales.UsuarioUbicacion, nombre_tipo_print).Tables(0)

        Dim dsDetallesACobrar As DataSet = wcfCliente.ObtenerInformacionFacturaImprimirPedidos(VariablesLocales.id_cliente_ws, txtDocu.Text, nombre_tipo_print)

        ' The loop walks a copy and edits the original by the same index, which works because no
        ' rows are removed until the loop ends. The clone is an empty table with the same columns
        ' and collects the lines to drop.
        Dim vDetallesFacturaCopyCacheCopy As DataTable = dsDetallesACobrar.Tables(1).Copy()
        Dim defaultTable As DataTable = dsDetallesACobrar.Tables(1).Clone()
        ''--Validando si los detalles ya fueron impresos antes--

        ''--Obteniendo detalles con pedidos --'

        ''''--Obteniendo la lista de productos a cobrar--
        For k = 0 To vDetallesFacturaCopyCacheCopy.Rows.Count - 1
            Dim tmpProductoId = vDetallesFacturaCopyCacheCopy.Rows(k)

            ' Only the first cached row for a product is used, and products with no cached row
            ' stay unchanged.
            Dim qDetallesPreviosImpresos = From detalle In vDetallesFacturaCopyCache
                                           Where detalle.Field(Of String)("producto") = tmpProductoId.Item("producto")
                                           Select detalle

            If qDetallesPreviosImpresos.Count > 0 Then

                If CBool(qDetallesPreviosImpresos.ElementAt(0).Item("impreso")) = CBool("1") Then
                    ''EL PRODUCTO YA SE IMPRIMIÓ
                    '''ESE PRODUCTO HAY QUE METERLO AL FINAL DE LA TABLA OCULTA

                    Dim q2DetallesPreviosImpresos = From detalle In vDetallesFacturaCopyCacheCopy
                                                    Where detalle.Field(Of String)("producto") = tmpProductoId.Item("producto")
                                                    Select detalle

                    ' Only code, quantity and amount are copied, because only codigo_producto is
                    ' used later to find the row to remove.
                    Dim tmpRow = defaultTable.NewRow()
                    tmpRow.Item("codigo_producto") = q2DetallesPreviosImpresos(0).Item("codigo_producto")
                    tmpRow.Item("cantidad") = q2DetallesPreviosImpresos(0).Item("cantidad")
                    tmpRow.Item("monto_total_linea") = q2DetallesPreviosImpresos(0).Item("monto_total_linea")

                    defaultTable.Rows.Add(tmpRow)

                Else


                    ''''--Obteniendo los detalles de la tabla a ocultar que no han sido impresos--''

                    dsDetallesACobrar.Tables(1).Rows(k).Item("cantidad") = qDetallesPreviosImpresos.ElementAt(0).Item("cantidad_no_impresa")
                    ' For example, a line of 5 units whose cached row has cantidad_no_impresa 2
                    ' and monto_total_linea_no_impreso 3000 is printed as 2 units for 3000.
                    dsDetallesACobrar.Tables(1).Rows(k).Item("monto_total_linea") = qDetallesPreviosImpresos.ElementAt(0).Item("monto_total_linea_no_impreso")


                End If
            End If


        Next

        ' Removal waits until after the loop because deleting rows earlier would shift the indexes
        ' used by Rows(k).
        If defaultTable.Rows.Count > 0 Then
            For i As Integer = 0 To defaultTable.Rows.Count - 1

                Dim tmpRows = From detalle In dsDetallesACobrar.Tables(1)
                              Where detalle.Field(Of String)("codigo_producto") = defaultTable.Rows(i).Item("codigo_producto")
                              Select detalle

                ' Only the first row with that code is removed, so a product repeated in several
                ' lines loses just one of them per entry.
                dsDetallesACobrar.Tables(1).Rows.Remove(tmpRows.ElementAt(0))

            Next

        End If


        ' The first line with product code ISW is always taken out of the returned details,
        ' whatever its print state.
        Dim qISW = From detalle In dsDetallesACobrar.Tables(1)
                   Where detalle.Field(Of String)("codigo_producto") = "ISW"
                   Select detalle

        If qISW.Count > 0 Then
            dsDetallesACobrar.Tables(1).Rows.Remove(qISW.ElementAt(0))
        End If

        Return dsDetallesACobrar
    End Function

End Class
