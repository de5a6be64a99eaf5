' Toggles a service-tax line on the open invoice and handles several other actions on the
' restaurant sale form: refreshing a document's status, printing pending kitchen orders, choosing
' a table, capturing exemption data, splitting the bill, reading a scale weight and picking a
' price level. Most handlers call the shared web-service client from
' FentabexToolsServiceClientInstance.Instancia, then reload the grid with CargarProductos and the
' totals with traertarifastotales. The handlers share state through form fields such as ISW_is,
' id_mesa, the six exemption fields and precioVentaDefault, which later handlers read back.
Imports System.ServiceModel
Imports System.IO.Ports
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Mail
Imports Microsoft.Win32

Partial Public Class frmFacturaVentaRestau
    Inherits Form


    ''' <summary>
    ''' When ISW_is is False this adds the "ISW" service-tax line. When it is True it deletes that
    ''' line and adds it again, so the amount is recomputed from the current subtotal. ISW_is is set
    ''' to True only on an "EXITO" reply; any other reply is shown and the flag keeps its value.
    ''' </summary>
    Private Sub btn_imp_serv_Click(sender As Object, e As EventArgs) Handles btn_imp_serv.Click

        If ISW_is = False Then


            Dim serviceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim client = FentabexToolsServiceClientInstance.Instancia


                ' Validation must run first because it fills validacionIS and
                ' RspuestaValidacionIS; a failed check leaves before any service call is made.
                ValidarCamposImpuesToServicio()


                If Not validacionIS Then
                    MsgBox(RspuestaValidacionIS)
                    Exit Sub
                End If
                Dim Respuestass As String
                Dim estadoEx As String
                ' CheckState 0 is Unchecked, so both Checked and Indeterminate send "1" and mark
                ' the line as exempt.
                If cbk_exonerarimp.CheckState = 0 Then
                    estadoEx = "0"
                Else
                    estadoEx = "1"
                End If
                ' Blanks become "0" because CDec of an empty string throws an
                ' InvalidCastException, and none of the catches below handle that type.
                If Trim(txtprecio.Text) = "" Then
                    txtprecio.Text = "0"

                End If
                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = "0"

                End If
                ' ISW is a percentage of the subtotal label; for example, a subtotal of 12500 with
                ' ISW "10" gives 12500 * (10 / 100) = 1250.
                Dim montoISW = CDec(lblsubtotal2.Text) * (CDec(ISW) / 100)
                ' The computed tax goes in as the line price. The exemption arguments are whatever
                ' btnAgregarExoneracion_Click last stored on the form.
                Respuestass = client.ProcesoDetalleFacturasPVConExoneracion(id_cliente_ws, txtDocu.Text, "ISW", UsuarioUbicacion, txtCantidad.Text, txtdesccompra.Text, montoISW.ToString(), estadoEx, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)


                ' On success the entry fields and the exempt box are cleared and the add/remove
                ' buttons are reset, leaving the form ready for the next product.
                If Respuestass.ToString = "EXITO" Then
                    ISW_is = True
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    traertarifastotales()
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    CargarProductos(id_cliente_ws, txtDocu.Text)
                    txtcodpro.Focus()
                Else
                    MsgBox("MENSAJE:" & Respuestass.ToString)
                End If


            Catch ex As TimeoutException
                ' Each catch shows the error, hides the form and aborts the client that was
                ' fetched before the Try. Abort drops the WCF channel without a graceful close.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                serviceClient.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                serviceClient.Abort()
            Catch ex As CommunicationException

                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                serviceClient.Abort()

            End Try

        Else ' BORRAR SERVICIO 

            Dim serviceClient = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim Respuestass As String
                ' A successful delete refreshes the totals and the grid before the line is added
                ' again below.
                Respuestass = FentabexToolsServiceClientInstance.Instancia.EliminarLineaFacturaPV(id_cliente_ws, txtDocu.Text, "ISW", UsuarioUbicacion, "0", Usuario, ZonaHoraria)


                If Respuestass.ToString = "EXITO" Then


                    traertarifastotales()
                    CargarProductos(id_cliente_ws, txtDocu.Text)


                Else
                    ' A refusal, such as a service line already removed from the grid, still goes
                    ' on to the add below. A failed call (the catches) hides the form and stops.
                    MsgBox("MENSAJE:" & Respuestass.ToString)
                End If


            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                serviceClient.Abort()
                ' Leaving here keeps a broken connection from going on to the add step.
                Exit Sub
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                serviceClient.Abort()
                Exit Sub
            Catch ex As CommunicationException

                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                serviceClient.Abort()
                Exit Sub

            End Try

            'AGREGAR SERVICIO 

            Dim serviceClientAgregar = FentabexToolsServiceClientInstance.Instancia
            ' The add is repeated with the same validation and the same checks as the first
            ' branch.
            Try
                Dim client = FentabexToolsServiceClientInstance.Instancia


                ValidarCamposImpuesToServicio()


                If Not validacionIS Then
                    MsgBox(RspuestaValidacionIS)
                    Exit Sub
                End If
                Dim Respuestass As String
                Dim estadoEx As String
                If cbk_exonerarimp.CheckState = 0 Then
                    estadoEx = "0"
                Else
                    estadoEx = "1"
                End If
                If Trim(txtprecio.Text) = "" Then
                    txtprecio.Text = "0"
                End If
                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = "0"
                End If
                Dim montoISW = CDec(lblsubtotal2.Text) * (CDec(ISW) / 100)
                ' Unlike the first branch, the quantity sent is "1" rather than txtCantidad.Text,
                ' so the line holds one unit priced at the freshly computed montoISW.
                Respuestass = client.ProcesoDetalleFacturasPVConExoneracion(id_cliente_ws, txtDocu.Text, "ISW", UsuarioUbicacion, "1", txtdesccompra.Text, montoISW.ToString(), estadoEx, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)


                If Respuestass.ToString = "EXITO" Then
                    ISW_is = True
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    traertarifastotales()
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    CargarProductos(id_cliente_ws, txtDocu.Text)
                    txtcodpro.Focus()
                Else
                    MsgBox("MENSAJE:" & Respuestass.ToString)
                End If


            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                serviceClientAgregar.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                serviceClientAgregar.Abort()
            Catch ex As CommunicationException

                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                serviceClientAgregar.Abort()

            End Try

        End If


    End Sub

    ''' <summary>
    ''' Asks the service for the status of the document behind vverClaveHacienda, then shows the key
    ''' and the upper-cased status in lblHacienda.
    ''' </summary>
    Private Sub Btn_actualziar_estado_Click(sender As Object, e As EventArgs) Handles Btn_actualziar_estado.Click

        Dim respuestaPVApi As String
        Dim serviceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            ' vverClaveHacienda must be at least 41 characters long. Substring(21, 20) takes
            ' positions 21 to 40, and Substring(29, 2) takes 29 and 30, inside that slice. A
            ' shorter key throws, and the catch below shows the error and leaves the label and
            ' button as they were.
            respuestaPVApi = serviceClient.ConsultarEstadoDocumentoHacienda(txtDocu.Text, vverClaveHacienda.Substring(29, 2), vverClaveHacienda, vverClaveHacienda.Substring(21, 20), id_cliente_ws, Usuario, ZonaHoraria)
            lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & respuestaPVApi.ToUpper
            ' A reply of "procesando" becomes "PROCESANDO" and keeps the button visible so the
            ' user can query again. Any final or unknown status hides the button.
            Select Case respuestaPVApi.ToUpper
                Case = "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                    Btn_actualziar_estado.Visible = True
                Case Else
                    Btn_actualziar_estado.Visible = False
            End Select
        Catch ex As Exception
            ' This catches every exception, including those from the Substring calls and from the
            ' service.
            MsgBox("MENSAJE:" & ex.Message)
        End Try

    End Sub


    Private Sub btnUsuarioVenta_Click(sender As Object, e As EventArgs) Handles btnUsuarioVenta.Click
        ' The dialog is shown modally, and nothing is read back from it once it closes.
        Dim frm = New frmUsuariosActivosTactil
        frm.ShowDialog()

    End Sub

    Private Sub BTN_Print_Pedido_Click(sender As Object, e As EventArgs) Handles BTN_Print_Pedido.Click
        ' This guards against the handler running while the button is disabled.
        If BTN_Print_Pedido.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If
        ' There is one cached DataSet for each printer group, and the lines to print are read from
        ' its second table.
        Dim detallesParaImprimirCambiosDobleFuncion = GetCachedDetallesParaImprimir("DOBLE-FUNCION")
        Dim detallesParaImprimirCambiosImpresora1 = GetCachedDetallesParaImprimir("IMPRESORA1")
        Dim detallesParaImprimirCambiosImpresora2 = GetCachedDetallesParaImprimir("IMPRESORA2")
        Dim esExpress As Boolean = False

        If cbkEsExpress.Checked = True Then
            esExpress = True

        End If

        ' Groups with no pending rows are skipped, so only printers with changes get a ticket.
        ' Each DataSet must contain a second table, or Tables(1) throws.
        If detallesParaImprimirCambiosDobleFuncion.Tables(1).Rows.Count > 0 Then
            Utils.PrintTicketEnvioPedido(detallesParaImprimirCambiosDobleFuncion, id_mesa, ImpresoraDobleFuncion, "DOBLE-FUNCION", False, esExpress, TamanoImpresionCocina)
        End If

        If detallesParaImprimirCambiosImpresora1.Tables(1).Rows.Count > 0 Then
            Utils.PrintTicketEnvioPedido(detallesParaImprimirCambiosImpresora1, id_mesa, Impresora1, "IMPRESORA1", False, esExpress, TamanoImpresionCocina)
        End If

        If detallesParaImprimirCambiosImpresora2.Tables(1).Rows.Count > 0 Then
            Utils.PrintTicketEnvioPedido(detallesParaImprimirCambiosImpresora2, id_mesa, Impresora2, "IMPRESORA2", False, esExpress, TamanoImpresionCocina)
        End If

        'setea los detallesParaImprimir en vacio para que no se vuelvan a imprimir, pero conserva los detallesCACHE, para poder compararlos con el grid de nuevo. 
        UpdateCachedDetallesParaImprimir("")

    End Sub

    ''' <summary>
    ''' Reloads the document's order lines into vDetallesFacturaCopyCache. Each row's unprinted
    ''' quantity and amount are folded into its printed totals, and the row is written back through
    ''' ProcesoPedidoFactura.
    ''' </summary>
    Private Sub UpdateCachedDetallesParaImprimir(nombre_tipo_print As String)

        Dim serviceClient = FentabexToolsServiceClientInstance.Instancia
        'Cargar los detalles sin ningun filtro
        vDetallesFacturaCopyCache = serviceClient.SelectPedidosPorFactura(id_cliente_ws, txtDocu.Text, UsuarioUbicacion, nombre_tipo_print).Tables(0)

        For i As Integer = 0 To vDetallesFacturaCopyCache.Rows.Count - 1
            Dim detalle = vDetallesFacturaCopyCache.Rows(i)
            'Resetear las cantidades para que la siguiente vez que se presione el boton de imprimir, no imprima los pedidos que ya se enviaron a cpcina anteriormente
            detalle("cantidad") += detalle("cantidad_no_impresa")
            detalle("monto_total_linea") += detalle("monto_total_linea_no_impreso")

            detalle("cantidad_no_impresa") = 0
            detalle("monto_total_linea_no_impreso") = 0
            ' Each row is its own service call, and there is no Try here. A failure partway leaves
            ' the earlier rows saved and the later ones untouched, and the exception leaves the
            ' handler.
            serviceClient.ProcesoPedidoFactura(id_cliente_ws, detalle("id_facturaPV"), detalle("codigo_producto"), detalle("nom_localizacion"), detalle("descripcion_producto"), detalle("id_mesa"), detalle("cantidad"), detalle("cantidad_no_impresa"), detalle("cantidad_preparada"), detalle("cantidad_no_preparada"), detalle("cantidad_para_llevar"), detalle("cantidad_para_no_llevar"), detalle("observaciones"), detalle("estadoPedido"), "1"c, detalle("para_llevar"), detalle("monto_total_linea"), detalle("monto_total_linea_no_impreso"), detalle("nombre_cliente"), Usuario, ZonaHoraria)
        Next

    End Sub

    Private Sub btnSeleccionarMesa_Click(sender As Object, e As EventArgs) Handles btnSeleccionarMesa.Click

        Dim frm = New frmMesasTactil()

        ' Because the handler is attached to FormClosing, id_mesa is set however the picker
        ' closes, including a cancel.
        AddHandler frm.FormClosing, AddressOf AsignarMesaId
        frm.soloSeleccion = True
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Copies the picker's ultimaMesaSeleccionada into id_mesa, which the print and bill-splitting
    ''' handlers pass on. DirectCast throws if the sender is not a frmMesasTactil.
    ''' </summary>
    Private Function AsignarMesaId(sender As Object, e As EventArgs) As FormClosingEventHandler
        Dim serviceClient = FentabexToolsServiceClientInstance.Instancia
        Dim frmMe = DirectCast(sender, frmMesasTactil)
        id_mesa = frmMe.ultimaMesaSeleccionada
    End Function

    Private Sub btnAgregarExoneracion_Click(sender As Object, e As EventArgs) Handles btnAgregarExoneracion.Click
        ' An exemption and the exempt box cannot be used together. This refuses while the box is
        ' checked, and cbk_exonerarimp_CheckedChanged refuses the opposite order.
        If cbk_exonerarimp.Checked Then
            MsgBox("ALERTA: Exento está activo, no se puede exonerar y activar 'EXENTO' a la vez. Desactive 'Exento' y vuelva a intentar.")
            Exit Sub
        End If

        If vcedulaCliente = "" Then
            MessageBox.Show("Debe seleccionar un cliente para verificar la exoneración con hacienda.")

            Exit Sub
        End If

        Dim frm As New frmExoneracionFactura
        frm.cedula = vcedulaCliente
        frm.frmEditar = True
        frm.ShowDialog()

        ' The six fields are copied back however the dialog closed, and they are the values that
        ' btn_imp_serv_Click sends with the service-tax line.
        Me.exoneracionImpuestoActivo = frm.exoneracionImpuestoActivo
        Me.codigoTipoExoneracion = frm.codigoTipoExoneracion
        Me.codigoAutorizacionExoneracion = frm.codigoAutorizacionExoneracion
        Me.nombreInstitucionExoneracion = frm.nombreInstitucionExoneracion
        Me.porcentajeExoneracion = frm.porcentajeExoneracion
        Me.fechaEmisionExoneracion = frm.fechaEmisionExoneracion

        If exoneracionImpuestoActivo Then
            lblExoneracionActiva.Visible = True
        Else
            lblExoneracionActiva.Visible = False
        End If
    End Sub

    Private Sub btnDividirCuenta_Click(sender As Object, e As EventArgs) Handles btnDividirCuenta.Click
        ' Splitting is allowed only while vverClaveHacienda is still "0" and no payment has been
        ' saved.
        If vverClaveHacienda = "0" AndAlso Not PagoguardadoP Then

            Dim dividirCuentaFm = New frmDividirCuentaFactura()
            dividirCuentaFm.id_facturaPVPadre = txtDocu.Text
            dividirCuentaFm.ActividadEconomica = CBActividadEconomica.SelectedValue
            dividirCuentaFm.id_mesa = id_mesa
            dividirCuentaFm.vCodigoAfiliado = vCodigoAfiliado
            dividirCuentaFm.vAfiliado = vAfiliado
            dividirCuentaFm.id_medio_pago = txtmedioPago.SelectedValue
            dividirCuentaFm.id_moneda = txtmondeda.SelectedValue
            dividirCuentaFm.plazo_credito = txtplazocredito.SelectedValue
            dividirCuentaFm.tipo_cambio = txttipocambio.Text
            dividirCuentaFm.id_condicion_venta = txtCondicionVenta.SelectedValue
            dividirCuentaFm.vLimiteAfiliado = vLimiteAfiliado
            dividirCuentaFm.vSaldoAfiliado = vSaldoAfiliado
            dividirCuentaFm.identificacion_cliente = vcedulaCliente
            dividirCuentaFm.id_tipoidentificacion = vcedulaTipo
            dividirCuentaFm.copiaCorreo = txtcopiaCorreo.Text
            dividirCuentaFm.vCorreoCliente = vCorreoCliente
            dividirCuentaFm.nombreCliente = txtnombreCliente.Text
            dividirCuentaFm.desc_fijo_cliente = desc_fijo_cliente

            ' The split dialog can move lines off this invoice, so the grid and the totals are
            ' reloaded once it closes.
            dividirCuentaFm.ShowDialog()

            CargarProductos(id_cliente_ws, txtDocu.Text)
            traertarifastotales()
        Else
            MsgBox("La factura ya fue abonada o enviada a Hacienda. No puede ser dividida.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub cbk_exonerarimp_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_exonerarimp.CheckedChanged
        ' Setting Checked to False raises this handler again, but the condition is then false, so
        ' it stops after one pass.
        If exoneracionImpuestoActivo And cbk_exonerarimp.Checked Then
            MsgBox("La exoneración está activa, no se puede exonerar y activar 'EXENTO' a la vez. Solo se aplicará la exoneración.")
            cbk_exonerarimp.Checked = False
        End If
    End Sub

    Private Sub btn_traerpeso_Click(sender As Object, e As EventArgs) Handles btn_traerpeso.Click
        ' The scale is read on COM3. A return of "ERROR" means the reading was unstable, and any
        ' other text goes into the quantity unchanged.
        Dim peso As String = Utils.TraerPesoRomana("COM3")
        If peso = "ERROR" Then
            MsgBox("ERROR: Peso insteable, vuelva a intentarlo.")
            Exit Sub
        End If
        txtCantidad.Text = peso

    End Sub

    ''' <summary>
    ''' Maps a price-level string onto the checkboxes. "1" or an unknown value clears both boxes,
    ''' while "2" or "3" checks one of them, and its CheckedChanged handler then clears the other.
    ''' </summary>
    Private Sub AsignarPrecioVentaDefault(precio As String)

        Select Case precio
            Case "1"
                chkPrecioVenta2.Checked = False
                chkPrecioVenta3.Checked = False
            Case "2"
                chkPrecioVenta2.Checked = True
            Case "3"
                chkPrecioVenta3.Checked = True
            Case Else
                chkPrecioVenta2.Checked = False
                chkPrecioVenta3.Checked = False
        End Select
    End Sub

    ''' <summary>
    ''' This is the reverse mapping. Level 2 wins if both boxes are checked, and "1" is returned
    ''' when neither is.
    ''' </summary>
    Private Function ObtenerPrecioVentaDefault() As String

        Dim precioVenta As String

        If chkPrecioVenta2.Checked Then
            precioVenta = "2"
        ElseIf chkPrecioVenta3.Checked Then
            precioVenta = "3"
        Else
            precioVenta = "1"

        End If

        Return precioVenta

    End Function

    Private Sub chkPrecioVenta2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta2.CheckedChanged
        ' Choosing level 2 clears and locks the manual price and records precioVentaDefault as
        ' "2". Unchecking re-enables the price and sets precioVentaDefault to "".
        If chkPrecioVenta2.Checked Then
            chkPrecioVenta3.Checked = False
            txtprecio.Text = ""
            txtprecio.Enabled = False
            precioVentaDefault = "2"

        Else
            txtprecio.Enabled = True
            precioVentaDefault = ""
        End If
    End Sub

    Private Sub chkPrecioVenta3_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta3.CheckedChanged
        If chkPrecioVenta3.Checked Then
            ' Switching from 2 to 3 first unchecks level 2, whose handler re-enables the price and
            ' clears precioVentaDefault. The lines below then run, so the final state is a locked
            ' price with precioVentaDefault "3".
            chkPrecioVenta2.Checked = False
            txtprecio.Text = ""
            txtprecio.Enabled = False
            precioVentaDefault = "3"
        Else
            txtprecio.Enabled = True
            precioVentaDefault = ""
        End If
    End Sub


End Class
