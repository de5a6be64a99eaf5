' Opens the screen that splits a point-of-sale invoice into a new one. On load it checks the
' user's cash register state, validates the company data, creates a new invoice header and loads
' the parent invoice's products into a grid. It then gives a second grid the same columns for the
' new invoice. Each step calls the tools web service in turn. The load stops and closes the form
' as soon as a step reports failure, through a Nothing return, errorCargaServicio or
' totalesCargados.
Imports ValraVo.WSwolkPV

Partial Public Class frmDividirCuentaFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True by CargarEncabezadoFactura and CargarProductosFacturaPadre when a timeout, fault
    ''' or communication exception is caught. The load handler checks it after each of those calls.
    ''' Nothing shown sets it back to False, so it stays True for the rest of this form instance.
    ''' </summary>
    Private errorCargaServicio As Boolean

    Private Sub frmDividirCuentaFactura_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim WSToolsSvcProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Dim salidaCajaUsuario As String = ""

        ' If the service call fails, validarCajaUsuario returns Nothing and the form closes.
        salidaCajaUsuario = validarCajaUsuario()
        If salidaCajaUsuario Is Nothing Then
            Me.Close()
            Exit Sub
        End If

        ' The service answer is compared against exact uppercase strings. Any other value falls
        ' through to the company-data check, and the split is allowed to continue.
        If salidaCajaUsuario = "CIERRE DIARIO" Then
            Dim respuesta As MsgBoxResult = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", vbYesNo)
            If respuesta = vbYes Then
                Dim CierreCaja As New frmCierreCajaUsuario()
                CierreCaja.ShowDialog()
            End If
            ' The form is closed whether or not the daily close was done, so the cashier has to
            ' open the screen again.
            Me.Close()
            Exit Sub
        End If
        ' A closed register blocks access. The opening form is shown modally, and this form then
        ' closes whether or not the register was opened.
        If salidaCajaUsuario = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Dim AbrirCaja As New frmAperturaCaja()
            AbrirCaja.ShowDialog()
            Me.Close()
            Exit Sub
        End If

        ' Users under the SimplificadoSinHacienda regime skip this check even when the answer is
        ' not empty. For everyone else, a non-empty answer is the list of problems shown in the
        ' Else branch.
        Dim RespuestavalidacionDatosEmpresa As String = WSToolsSvcProxy.ValidarDatosEmpresa(VariablesLocales.id_cliente_ws)

        'Si la varible está vacía, los datos están agregados.
        If RespuestavalidacionDatosEmpresa = String.Empty Or VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then

            ' Order matters here. The header call creates the new invoice and sets
            ' id_facturaPVNueva before the products are loaded. The flag is checked after each
            ' call so that a failed step stops the rest of the load.
            CargarEncabezadoFactura()
            If errorCargaServicio Then
                Me.Close()
                Exit Sub
            End If
            CargarProductosFacturaPadre()
            If errorCargaServicio Then
                Me.Close()
                Exit Sub
            End If

            'BOTONES DESABILITADOS 
            btnImprimir.Enabled = False
            btnenviaremail.Enabled = False
            btEnviarHacienda.Enabled = False
            btnTicketHacienda.Enabled = False
            btnNuevaDivision.Enabled = False

            ' The new invoice's sale settings are seeded from the same values that were just sent
            ' with the header call. Customer identification and type start cleared.
            id_condicion_venta_nueva = id_condicion_venta
            plazo_credito_nueva = plazo_credito


            id_medio_pago_nueva = id_medio_pago
            id_moneda_nueva = id_moneda
            tipo_cambio_nueva = tipo_cambio
            ActividadEconomica_nueva = ActividadEconomica

            identificacion_cliente_nueva = ""
            id_tipoidentificacion_nueva = ""
            desc_fijo_cliente_nueva = desc_fijo_cliente_nueva

            ' traertarifastotales signals failure through totalesCargados rather than
            ' errorCargaServicio, so it needs its own check.
            traertarifastotales()
            If Not totalesCargados Then
                Me.Close()
                Exit Sub
            End If

            ' This must run after CargarProductosFacturaPadre binds the parent grid. If that load
            ' failed, the form closes before reaching this point.
            For Each columna As DataGridViewColumn In DGVFacturaPadre.Columns
                ' Clone copies each column's definition, including its Visible setting, but not
                ' its data. The new-invoice grid therefore gets the parent grid's layout, with the
                ' same hidden columns.
                DGVFacturaNueva.Columns.Add(columna.Clone)
            Next

            txtnombreCliente.Text = ""


            ' The move and return buttons start disabled. No product is selected yet, because the
            ' parent grid selection was cleared during loading.
            btn_quitarPro.Enabled = False
            btn_agregarPro.Enabled = False
            btnQuitarUnidad.Enabled = False
            btnQuitarTotal.Enabled = False
            btnDevolverUnidad.Enabled = False
            btnDevolverTotal.Enabled = False

            Dim dtresultado As New DataTable
            ' Takes the first table of the company data returned for this client.
            Dim dsresultado As DataSet = WSToolsSvcProxy.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws)
            dtresultado = dsresultado.Tables(0)

        Else
            MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" & Environment.NewLine &
                   Environment.NewLine & RespuestavalidacionDatosEmpresa & Environment.NewLine & Environment.NewLine &
                   "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine &
                   "Estos cambios solo los puede realizar el administrador del sistema.")
            ' The form is disposed right after the message, so none of the invoice setup above
            ' runs on this path.
            Me.Dispose()
            Exit Sub
        End If

    End Sub

    Public Sub CargarProductosFacturaPadre()

        Dim WSToolsSvcProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            'Traer Todos lo productos de la Factura

            Dim proxyProductos As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsProductos As New DataSet
            ' Fetches the products of the parent invoice, filtered by client, the user's location
            ' and the parent invoice id.
            dsProductos = proxyProductos.SelectProductosFacturaParaDividir(VariablesLocales.id_cliente_ws, VariablesLocales.UsuarioUbicacion, id_facturaPVPadre)

            DTFacturaPadre = dsProductos.Tables(0)
            ' Clone copies only the schema. DTFacturaNueva gets the parent table's columns and
            ' starts with no rows.
            DTFacturaNueva = DTFacturaPadre.Clone

            ' The grid is bound to the same DataTable object that DTFacturaPadre refers to.
            ' Changes made through either one are seen by the other.
            DGVFacturaPadre.DataSource = dsProductos.Tables(0)
            DGVFacturaPadre.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFacturaPadre.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            For i As Integer = 0 To DGVFacturaPadre.Columns.Count - 1
                ' Only columns at index 1 through 3 stay visible. For example, with six columns,
                ' indexes 0, 4 and 5 are hidden. This depends on the column order the service
                ' returns.
                If i < 1 Or i > 3 Then
                    DGVFacturaPadre.Columns(i).Visible = False
                End If
            Next
            ' With no row selected, the blank product-name label set next matches the grid state.
            DGVFacturaPadre.ClearSelection()
            lblNombreProductoSeleccionado.Text = ""

        Catch ex As TimeoutException
            ' Each handler shows a message, hides the form and aborts the proxy so that a faulted
            ' channel is not reused. It also sets errorCargaServicio so the load handler closes
            ' the form.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WSToolsSvcProxy.Abort()
            errorCargaServicio = True
        Catch ex As System.ServiceModel.FaultException
            ' FaultException derives from CommunicationException. It must be caught before the
            ' general communication handler, or it would get that handler's message instead.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WSToolsSvcProxy.Abort()
            errorCargaServicio = True
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WSToolsSvcProxy.Abort()
            errorCargaServicio = True
        End Try
    End Sub
    ''' <summary>
    ''' Links the new invoice to the salesperson stored in UsuarioVenta, and does nothing when that
    ''' value is empty. A False answer from the service shows an error and closes the form.
    ''' </summary>
    Private Sub GuardarRelacionVentaVendedor()

        If VariablesLocales.UsuarioVenta <> String.Empty Then
            Dim WSToolsSvcProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim procesarRelacionVentaVendedor As Boolean
            procesarRelacionVentaVendedor = WSToolsSvcProxy.ProcesoRelacionVentaVendedor(VariablesLocales.id_cliente_ws,
                                                                                        id_facturaPVNueva, VariablesLocales.UsuarioVenta,
                                                                                        VariablesLocales.UsuarioUbicacion,
                                                                                        VariablesLocales.Usuario,
                                                                                        VariablesLocales.ZonaHoraria)
            ' The service's Boolean becomes 1 or 0, and 0 is treated as failure.
            Dim resultadoRelacionVentaVendedor As Integer = If(procesarRelacionVentaVendedor, 1, 0)
            If resultadoRelacionVentaVendedor = 0 Then
                MsgBox("ERROR: Ha ocurrido un error al guardar la venta para el vendedor seleccionado. Favor comunicarse con el area de Tecnología")
                Me.Close()
            End If
        End If
    End Sub


    Public Sub CargarEncabezadoFactura()
        Dim WSToolsSvcProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        ' The header is created with invoice id 0 and empty text fields. It is sent the sale
        ' condition, term, payment method, currency, exchange rate and economic activity that the
        ' load handler later copies into the _nueva fields.
        Try
            'Guardamos el encabezado de la factura
            Dim numerofactura As Integer = FentabexToolsServiceClientInstance.Instancia.ProcesoFacturasPV(VariablesLocales.id_cliente_ws, 0, "0", "", "", VariablesLocales.UsuarioSucursal,
                                                                                                      VariablesLocales.UsuarioTerminal,
                                                                                                      VariablesLocales.UsuarioUbicacion, "", id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, "", vIndFacturaDividida,
                                                                                                      vCodigoAfiliado, ActividadEconomica, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
            ' A negative result is an error and closes the form. Zero shows a success message but
            ' leaves id_facturaPVNueva unchanged. A positive result is the new invoice number; for
            ' example, 1052 makes the label read "N° Factura Nueva: 1052".
            If numerofactura < 0 Then

                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf numerofactura = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else

                id_facturaPVNueva = numerofactura.ToString()
                lblFacturaNueva.Text = $"N° Factura Nueva: {id_facturaPVNueva}"
                lblFacturaPadre.Text = $"N° Factura Principal: {id_facturaPVPadre}"
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WSToolsSvcProxy.Abort()
            errorCargaServicio = True
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WSToolsSvcProxy.Abort()
            errorCargaServicio = True
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WSToolsSvcProxy.Abort()
            errorCargaServicio = True
        End Try
    End Sub
    ''' <summary>
    ''' Asks the service for the user's register state and returns the respuestacaja value from the
    ''' first row of the first table, such as CERRADA or CIERRE DIARIO. On any of the three caught
    ''' exceptions it shows a message, hides the form and aborts the proxy. Unlike the other
    ''' loaders, it does not set errorCargaServicio.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim WSToolsSvcProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim salidaCajaUsuario As String
            Dim proxyCaja As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim respuestacaja As New DataSet
            respuestacaja = proxyCaja.ValidarCajaUsuario(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            ' ToString turns the column value into text, and the load handler compares that text
            ' against the known states.
            salidaCajaUsuario = respuestacaja.Tables(0).Rows(0)("respuestacaja").ToString

            Return salidaCajaUsuario
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WSToolsSvcProxy.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WSToolsSvcProxy.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WSToolsSvcProxy.Abort()
        End Try
    End Function

End Class
