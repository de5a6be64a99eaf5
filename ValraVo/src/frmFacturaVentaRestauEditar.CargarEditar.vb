' Shows an existing restaurant sales invoice for editing and handles its service-tax line, its
' status check, its seller change and its kitchen and bar order tickets. CargarEditar must run
' first: it stores the invoice keys in the vConsulta fields, fills the combos, loads the header
' through traerDatosVerFactura and primes the order-detail table in vDetallesFacturaCopyCache.
' Each remote call uses the tools service client and shares the same handling: on timeout, fault
' or communication failure it shows a message, hides the form and aborts the client. The ISW_is
' flag records whether the invoice already holds an "ISW" line, and the tax button reads it to
' choose between adding the line and replacing it.
Imports System.ServiceModel
Imports System.Web
Imports System.Web.Caching
Imports ValraVo.Utils


Partial Public Class frmFacturaVentaRestauEditar
    Inherits System.Windows.Forms.Form

    Private Sub btn_imp_serv_Click(sender As Object, e As EventArgs) Handles btn_imp_serv.Click
        ' When the invoice has no "ISW" line yet, it is inserted with the entered quantity.
        ' Otherwise the old line is deleted and a new one is inserted with a fixed quantity of
        ' "1", so the line is rebuilt against the current subtotal.
        If ISW_is = False Then
            Dim cliente_tools = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim cliente = FentabexToolsServiceClientInstance.Instancia
                ' ValidarCamposImpuesToServicio fills validacionIS and RspuestaValidacionIS, which
                ' are read right after it. Nothing is sent while validation fails.
                ValidarCamposImpuesToServicio()
                If validacionIS = False Then
                    MsgBox(RspuestaValidacionIS)
                    Exit Sub
                End If

                Dim resultadoInsert As String

                Dim ConExo As String

                ' The exemption flag goes to the service as the text "0" or "1". Any state other
                ' than Unchecked, including Indeterminate, counts as exempt.
                If cbk_exonerarimp.CheckState = CheckState.Unchecked Then
                    ConExo = "0"
                Else
                    ConExo = "1"
                End If


                ' Blank inputs become "0" so the CDec conversion below does not fail on an empty
                ' string.
                If Trim(txtprecio.Text) = "" Then
                    txtprecio.Text = "0"
                End If

                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = "0"
                End If

                ' The tax is a percentage of the displayed subtotal. For example, a subtotal of
                ' 10000 with ISW at 13 gives 10000 * 0.13 = 1300.
                Dim vmonto As Decimal = CDec(lblsubtotal2.Text) * (CDec(ISW) / 100)

                resultadoInsert = cliente.ProcesoDetalleFacturasPVConExoneracion(id_cliente_ws, CInt(txtDocu.Text), "ISW", UsuarioUbicacion, txtCantidad.Text, txtdesccompra.Text, vmonto.ToString(),
                                                    ConExo, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion,
                                                    nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)
                ' Only the exact reply "EXITO" counts as success. Any other text is shown to the
                ' user, and ISW_is and the inputs stay unchanged.
                If resultadoInsert.ToString = "EXITO" Then

                    ' Once the line exists, later clicks take the delete-and-reinsert branch. The
                    ' totals and the product grid are reloaded so they show the new line.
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
                    MsgBox("MENSAJE:" & resultadoInsert.ToString())
                End If

            Catch tex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                cliente_tools.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                cliente_tools.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                cliente_tools.Abort()
            End Try
        Else
            Dim CONSULTAR = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim resultadoEliminar As String
                ' The old line is removed with the same "ISW" code that is used for the insert.
                ' Any failure of the call ends the handler before a new line can be inserted.
                resultadoEliminar = FentabexToolsServiceClientInstance.Instancia.EliminarLineaFacturaPV(id_cliente_ws, CInt(txtDocu.Text), "ISW", UsuarioUbicacion, "0", Usuario, ZonaHoraria)
                If resultadoEliminar.ToString = "EXITO" Then
                    traertarifastotales()
                    CargarProductos(id_cliente_ws, txtDocu.Text)

                Else
                    ' A refusal, such as a service line already removed from the grid, still goes on
                    ' to the insert below. A failed call (the catches) hides the form and stops.
                    MsgBox("MENSAJE:" & resultadoEliminar.ToString())
                End If
            Catch tex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                CONSULTAR.Abort()
                Exit Sub
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                CONSULTAR.Abort()
                Exit Sub
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                CONSULTAR.Abort()
                Exit Sub
            End Try

            Dim cliente_tools = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim cliente = FentabexToolsServiceClientInstance.Instancia
                ValidarCamposImpuesToServicio()
                If validacionIS = False Then
                    MsgBox(RspuestaValidacionIS)
                    Exit Sub
                End If

                Dim resultadoInsert As String

                Dim ConExo As String

                If cbk_exonerarimp.CheckState = CheckState.Unchecked Then
                    ConExo = "0"
                Else
                    ConExo = "1"
                End If


                If Trim(txtprecio.Text) = "" Then
                    txtprecio.Text = "0"
                End If

                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = "0"
                End If

                Dim vmonto As Decimal = CDec(lblsubtotal2.Text) * (CDec(ISW) / 100)

                ' Unlike the first branch, the quantity is fixed at "1" and the quantity box is
                ' ignored.
                resultadoInsert = cliente.ProcesoDetalleFacturasPVConExoneracion(id_cliente_ws, CInt(txtDocu.Text), "ISW", UsuarioUbicacion, "1", txtdesccompra.Text, vmonto.ToString(),
                                                    ConExo, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion,
                                                    nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)
                If resultadoInsert.ToString = "EXITO" Then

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
                    MsgBox("MENSAJE:" & resultadoInsert.ToString())
                End If

            Catch tex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                cliente_tools.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                cliente_tools.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                cliente_tools.Abort()
            End Try
        End If
    End Sub

    Private Sub Btn_actualziar_estado_Click(sender As Object, e As EventArgs) Handles Btn_actualziar_estado.Click
        Dim request = FentabexToolsServiceClientInstance.Instancia

        Try
            ' The key must be at least 41 characters long. For a 50-character key, Substring(21,
            ' 20) takes characters 21 to 40 and Substring(29, 2) takes characters 29 and 30. A
            ' shorter key raises an exception, which the general catch below shows as a message.
            Dim respuesta_hacienda As String = request.ConsultarEstadoDocumentoHacienda(txtDocu.Text, vverClaveHacienda.Substring(29, 2),
                                vverClaveHacienda, vverClaveHacienda.Substring(21, 20), id_cliente_ws, Usuario, ZonaHoraria)
            lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & respuesta_hacienda.ToUpper()
            ' The button stays visible only while the reply is one of the three in-progress
            ' states, so the user can ask again. Any final state hides it.
            Select Case respuesta_hacienda.ToUpper()
                Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                    Btn_actualziar_estado.Visible = True
                Case Else
                    Btn_actualziar_estado.Visible = False
            End Select
        Catch ex As Exception
            MsgBox("MENSAJE:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Call order matters. The combos are filled before traerDatosVerFactura, because that method
    ''' sets them through SelectedValue, which only matches items that are already loaded. The
    ''' products are loaded after it, once txtDocu holds the invoice number.
    ''' </summary>
    Public Sub CargarEditar(ByVal facturaPV As Integer, ByVal Sucursal As String, ByVal Terminal As String, ByVal localizacion As String, ByVal montopendiente As Decimal, ByVal vclav As String, ByVal usuarioCreacion As String,
                            _UsuarioVentaGuardado As String, _NombreUsuarioVentaGuardado As String)

        vConsultaFacturaPV = facturaPV
        vConsultaSucursal = Sucursal
        vConsultaTerminal = Terminal
        vConsultaLocalizacion = localizacion
        txtsucursal.Text = vConsultaSucursal
        txtterminal.Text = vConsultaTerminal
        txtubicacion.Text = vConsultaLocalizacion

        Utils.CargarComboCondicionVenta(txtCondicionVenta)
        Utils.CargarComboMediosPagos(txtmedioPago)
        Utils.CargarMonedas(txtmondeda)
        Utils.CargarComboTiposActividadesEconomicasClienteWs(CBActividadEconomica)

        ' Users with role "03" cannot change the economic activity on this invoice.
        If UsuarioRol = "03" Then
            CBActividadEconomica.Enabled = False
        End If

        Utils.CargarComboPlazoCredito(txtplazocredito)
        traerDatosVerFactura()

        TipoCambioGlobla = traertarifasTipoCambioGlobal(MonedaGlobal)
        UsuarioVentaGuardado = _UsuarioVentaGuardado
        NombreUsuarioVentaGuardado = _NombreUsuarioVentaGuardado

        ' When details cannot be loaded, searching, line entry and the service-tax button are
        ' locked, and PagoguardadoP is set to True. Otherwise PagoguardadoP is cleared.
        If PermitirCargarDetalles = False Then
            btn_buscar.Enabled = False
            grbdatoslinea.Enabled = False
            btn_imp_serv.Enabled = False
            PagoguardadoP = True
        Else
            PagoguardadoP = False
        End If

        CargarProductos(id_cliente_ws, vConsultaFacturaPV)
        montoPendienteNuevo = montopendiente

        ' GetCached already fills vDetallesFacturaCopyCache as a side effect.
        ' SaveDetallesFacturaCache runs only when the invoice has no order rows yet.
        If Not GetCached() Then
            SaveDetallesFacturaCache()
        End If
    End Sub

    ''' <summary>
    ''' Fills the header from row 0 of the first returned table, so that table must hold at least
    ''' one row. Table 1 is optional. When it is empty, vCorreoCliente keeps whatever value it had
    ''' before.
    ''' </summary>
    Private Sub traerDatosVerFactura()
        Dim CONSULTAR = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim request = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = New DataSet

            Dim vmoneda As String
            vmoneda = Me.txtmondeda.SelectedValue

            'BUSCAR FACURAS CON PRODUCTOS EXISTENTES 
            ds = request.SelecttraerDatosVerFactura(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
            txtterminal.Text = ds.Tables(0).Rows(0).Item("N° Terminal").ToString
            txtubicacion.Text = ds.Tables(0).Rows(0).Item("Localización").ToString
            txtsucursal.Text = ds.Tables(0).Rows(0).Item("Sucursal").ToString

            txtDocu.Text = ds.Tables(0).Rows(0).Item("N° Factura").ToString
            txtnombreCliente.Text = ds.Tables(0).Rows(0).Item("Clientes").ToString

            txtCondicionVenta.SelectedValue = ds.Tables(0).Rows(0).Item("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = ds.Tables(0).Rows(0).Item("plazo_credito").ToString
            txtmedioPago.SelectedValue = ds.Tables(0).Rows(0).Item("id_medio_pago").ToString
            txtmondeda.SelectedValue = ds.Tables(0).Rows(0).Item("Monedas").ToString
            vcedulaCliente = ds.Tables(0).Rows(0).Item("N° Identificación").ToString
            vcedulaTipo = ds.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString

            txtobservaciones.Text = ds.Tables(0).Rows(0).Item("Observaciones").ToString

            txttipocambio.Text = ds.Tables(0).Rows(0).Item("Tipo de Cambio").ToString

            If ds.Tables(1).Rows.Count <> 0 Then
                vCorreoCliente = ds.Tables(1).Rows(0).Item("correo").ToString
            End If

            ' A value of "0" means no activity code was stored. In that case the combo keeps its
            ' current selection.
            If ds.Tables(0).Rows(0).Item("Código Actividad").ToString <> "0" Then
                CBActividadEconomica.SelectedValue = ds.Tables(0).Rows(0).Item("Código Actividad").ToString
            End If
            traertarifastotales()

            ' A value of "0" means no tax key exists yet. In that case lblHacienda is not shown
            ' and vverClaveHacienda is not set, and Btn_actualziar_estado_Click depends on that
            ' key.
            Dim cons = ds.Tables(0).Rows(0).Item("Consecutivo Hacienda").ToString
            If cons <> "0" Then
                lblHacienda.Text = "Clave Tributación:" + Environment.NewLine + cons
                lblHacienda.Visible = True
                vverClaveHacienda = cons
            End If
            ' The client's fixed discount is looked up only when an identification number was
            ' returned.
            If vcedulaCliente <> "" Then
                TraerDescuentoCliente(vcedulaCliente)
            End If

        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            CONSULTAR.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            CONSULTAR.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            CONSULTAR.Abort()
        End Try
    End Sub

    Private Sub TraerDescuentoCliente(ByVal identificacioncliente As String)

        Dim CONSULTAR = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim ds As DataSet = New DataSet
            ds = FentabexToolsServiceClientInstance.Instancia.SelectClientesdeClientesActivosFiltro(id_cliente_ws, identificacioncliente)
            ' The discount is set only when CondicionVentas has tables and the lookup found the
            ' client. Otherwise desc_fijo_cliente keeps its earlier value.
            If CondicionVentas.Tables.Count <> 0 AndAlso ds.Tables(0).Rows.Count <> 0 Then
                ' The value is stored as text with three decimals. For example, 5 becomes "5.000"
                ' in a culture that uses a point as the decimal separator.
                desc_fijo_cliente = CDec(ds.Tables(0).Rows(0).Item("% Desc Fijo")).ToString("N3")

            End If

        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            CONSULTAR.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            CONSULTAR.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            CONSULTAR.Abort()
        End Try

    End Sub

    Private Sub btnUsuarioVenta_Click(sender As Object, e As EventArgs) Handles btnUsuarioVenta.Click
        Dim form = New frmUsuariosActivosTactil
        Dim UsuarioVentaAntesDeAbrirForm As String = UsuarioVenta

        ' Role "03" needs an authorizer. UsuarioRolAutorizador is preset to "03" before the login
        ' dialog, so the change is refused unless that dialog replaces the value.
        If UsuarioRol = "03" Then
            Dim formLogin = New LoginAutorizacion
            UsuarioRolAutorizador = "03"
            formLogin.ShowDialog()

            If UsuarioRolAutorizador = "03" Then
                MsgBox("No tienes los permisos suficientes para cambiar el usuario de la venta")
            Else
                form.ShowDialog()
            End If
        Else
            form.ShowDialog()
        End If

        ' The saved seller and the form title are updated only when UsuarioVenta actually changed
        ' while the dialogs were open.
        If UsuarioVentaAntesDeAbrirForm <> UsuarioVenta Then
            UsuarioVentaGuardado = UsuarioVenta
            NombreUsuarioVentaGuardado = UsuarioVentaNombre
            ActualizarTituloFormulario()
        End If
    End Sub

    ' ====================   IMPRESIONES   
    Private Function GetCached() As Boolean
        Dim CONSULTAR = FentabexToolsServiceClientInstance.Instancia
        vDetallesFacturaCopyCache = CONSULTAR.SelectPedidosPorFactura(id_cliente_ws, txtDocu.Text, UsuarioUbicacion, "").Tables(0)
        If vDetallesFacturaCopyCache.Rows.Count = 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Its signature matches CacheItemRemovedCallback from System.Web.Caching. When a cache entry
    ''' is removed, it drops the in-memory detail table and asks the form to repaint.
    ''' </summary>
    Public Sub RemovedCallback(ByVal k As String, ByVal v As Object, ByVal r As CacheItemRemovedReason)
        Me.Invalidate()
        vDetallesFacturaCopyCache = Nothing
    End Sub

    Private Sub BTN_Print_Pedido_Click(sender As Object, e As EventArgs) Handles BTN_Print_Pedido.Click

        ' This guard covers direct calls to the handler while the button is disabled.
        If BTN_Print_Pedido.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If

        ' The lines are split into three printer groups. Each result is expected to hold its lines
        ' in table 1, and a ticket is printed only for a group that has lines.
        Dim dsDobleFuncion = GetCachedDetallesParaImprimir("DOBLE-FUNCION")
        Dim dsImpresoraCocina = GetCachedDetallesParaImprimir("IMPRESORA1")
        Dim dsImpresoraBar = GetCachedDetallesParaImprimir("IMPRESORA2")

        Dim printExpress As Boolean = False
        If cbkEsExpress.Checked Then
            printExpress = True
        End If

        If dsDobleFuncion.Tables(1).Rows.Count > 0 Then
            Utils.PrintTicketEnvioPedido(dsDobleFuncion, id_mesa, ImpresoraDobleFuncion, "DOBLE-FUNCION", False, printExpress, TamanoImpresionCocina)
        End If
        If dsImpresoraCocina.Tables(1).Rows.Count > 0 Then
            Utils.PrintTicketEnvioPedido(dsImpresoraCocina, id_mesa, Impresora1, "IMPRESORA1", False, printExpress, TamanoImpresionCocina)
        End If
        If dsImpresoraBar.Tables(1).Rows.Count > 0 Then
            Utils.PrintTicketEnvioPedido(dsImpresoraBar, id_mesa, Impresora2, "IMPRESORA2", False, printExpress, TamanoImpresionCocina)
        End If

        ' Once printed, every order line for the invoice, whatever its printer, is marked as
        ' printed on the server.
        UpdateCachedDetallesParaImprimir("")
    End Sub

    ''' <summary>
    ''' Reloads the order rows for the given printer filter, where an empty name selects all of
    ''' them. Each row's pending amounts are folded into its printed totals, and the row is sent
    ''' back to the server.
    ''' </summary>
    Private Sub UpdateCachedDetallesParaImprimir(nombre_tipo_print As String)
        Dim CONSULTAR = FentabexToolsServiceClientInstance.Instancia
        vDetallesFacturaCopyCache = CONSULTAR.SelectPedidosPorFactura(id_cliente_ws, txtDocu.Text, UsuarioUbicacion, nombre_tipo_print).Tables(0)

        For i As Integer = 0 To vDetallesFacturaCopyCache.Rows.Count - 1
            Dim row As DataRow = vDetallesFacturaCopyCache.Rows(i)
            ' The addition must come before the reset. For example, a quantity of 2 with 3 pending
            ' becomes 5 with 0 pending, and the amounts are handled the same way.
            row("cantidad") += row("cantidad_no_impresa")
            row("monto_total_linea") += row("monto_total_linea_no_impreso")
            row("cantidad_no_impresa") = 0
            row("monto_total_linea_no_impreso") = 0

            ' The row is sent with the pending fields already zeroed and with the "1"c flag. The
            ' other fields go back exactly as they were read.
            CONSULTAR.ProcesoPedidoFactura(id_cliente_ws, CInt(row("id_facturaPV")), CStr(row("codigo_producto")), CStr(row("nom_localizacion")), CStr(row("descripcion_producto")),
                                      CStr(row("id_mesa")), CDec(row("cantidad")), CDec(row("cantidad_no_impresa")), CDec(row("cantidad_preparada")), CDec(row("cantidad_no_preparada")),
                                      CDec(row("cantidad_para_llevar")), CDec(row("cantidad_para_no_llevar")), CStr(row("observaciones")), CStr(row("estadoPedido")), "1"c,
                                      CChar(row("para_llevar")), CDec(row("monto_total_linea")), CDec(row("monto_total_linea_no_impreso")), CStr(row("nombre_cliente")),
                                      Usuario, ZonaHoraria)
        Next
    End Sub

End Class
