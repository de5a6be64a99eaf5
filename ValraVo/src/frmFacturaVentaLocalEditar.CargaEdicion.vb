' Loads an existing point-of-sale invoice into this edit form and emits it again. CargarEditar
' stores the invoice keys in form-level fields and fills the lookup combos. It then calls
' traerDatosVerFactura, which reads the header from the local database and selects values in those
' combos. After loading the products, it compares the pending amount with the displayed total to
' decide whether line editing stays enabled. btnEmitir_Click validates the form, applies defaults,
' saves the whole invoice and re-reads its payment method.
Imports System.Drawing.Printing
Imports System.Threading.Thread
Imports ValraVo.WSwolkPV
Imports ValraVo.DatosHacienda
Partial Public Class frmFacturaVentaLocalEditar
    Inherits System.Windows.Forms.Form


#Region "extras"

    ''' <summary>
    ''' Asks the remote service about the current user's cash register and returns the
    ''' "respuestacaja" value from the first row of the first table. On a timeout, fault or
    ''' communication error it hides the form, aborts the shared client and returns Nothing.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim respuestacaja As String
        ' WSwolk is the same shared instance used inside the With block, so Abort in each handler
        ' acts on the client that made the call.
        Dim WSwolk As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            With FentabexToolsServiceClientInstance.Instancia
                Dim resultadoCaja As Data.DataSet
                resultadoCaja = New Data.DataSet
                resultadoCaja = .ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)
                respuestacaja = resultadoCaja.Tables(0).Rows(0).Item("respuestacaja").ToString
            End With
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WSwolk.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WSwolk.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WSwolk.Abort()
        End Try
        Return respuestacaja
    End Function
#End Region

    Public Sub CargarEditar(facturaPV As Integer, Sucursal As String, Terminal As String, localizacion As String, montopendiente As Decimal, vclav As String)
        ' These vConsulta fields are the lookup key that traerDatosVerFactura and CargarProductos
        ' read later.
        vConsultaFacturaPV = facturaPV
        vConsultaSucursal = Sucursal
        vConsultaTerminal = Terminal
        vConsultaLocalizacion = localizacion
        txtsucursal.Text = vConsultaSucursal
        txtterminal.Text = vConsultaTerminal
        txtubicacion.Text = vConsultaLocalizacion

        ' The combos must be filled before traerDatosVerFactura runs, because it selects values by
        ' SelectedValue. On an empty combo those selections would not take.
        CargarComboCondicionVenta(txtCondicionVenta)
        CargarComboMediosPagos(txtmedioPago)
        CargarMonedas(txtmondeda)
        CargarComboTiposActividadesEconomicasClienteWs(CBActividadEconomica)
        ' Users with role "03" cannot change the economic activity loaded from the invoice.
        If Usuariorol = "03" Then CBActividadEconomica.Enabled = False
        CargarComboPlazoCredito(txtplazocredito)
        Me.traerDatosVerFactura()
        TipoCambioGlobla = traertarifasTipoCambioGlobal(MonedaGlobal)
        CargarProductos(id_cliente_ws, vConsultaFacturaPV)
        montoPendienteNuevo = montopendiente
        ' An empty total becomes "0.0" so that the CDec conversion below does not throw.
        If lbltotaltotal.Text = "" Then
            lbltotaltotal.Text = "0.0"
        End If
        ' Both amounts are rounded to two decimals. With a pending amount of 1500.004 and a total
        ' of "1500.00", they match and PagoguardadoP is False. With 1000 pending against 1500,
        ' PagoguardadoP is True and the line-entry group is disabled.
        If Math.Round(montoPendienteNuevo, 2) = Math.Round(CDec(lbltotaltotal.Text), 2) Then
            PagoguardadoP = False
        Else
            PagoguardadoP = True
            grbdatoslinea.Enabled = False
        End If
    End Sub

    Private Sub traerDatosVerFactura()
        Dim WSwolk As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            With New AccesoLocalDB.FentabexToolsServiceLocal()
                Dim tblinfoFactura As Data.DataSet
                Dim vmonedaG As String
                tblinfoFactura = New Data.DataSet
                vmonedaG = txtmondeda.SelectedValue
                ' The query uses the five keys stored by CargarEditar. Row 0 of table 0 must
                ' exist; if it does not, the indexing throws an exception that none of these
                ' handlers catch.
                tblinfoFactura = .SelecttraerDatosVerFactura(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
                txtterminal.Text = tblinfoFactura.Tables(0).Rows(0).Item("N° Terminal").ToString
                txtubicacion.Text = tblinfoFactura.Tables(0).Rows(0).Item("Localización").ToString
                txtsucursal.Text = tblinfoFactura.Tables(0).Rows(0).Item("Sucursal").ToString
                txtDocu.Text = tblinfoFactura.Tables(0).Rows(0).Item("N° Factura").ToString
                txtnombreCliente.Text = tblinfoFactura.Tables(0).Rows(0).Item("Clientes").ToString
                txtCondicionVenta.SelectedValue = tblinfoFactura.Tables(0).Rows(0).Item("id_condicion_venta").ToString
                txtplazocredito.SelectedValue = tblinfoFactura.Tables(0).Rows(0).Item("plazo_credito").ToString
                txtmedioPago.SelectedValue = tblinfoFactura.Tables(0).Rows(0).Item("id_medio_pago").ToString
                txtmondeda.SelectedValue = tblinfoFactura.Tables(0).Rows(0).Item("Monedas").ToString
                vcedulaCliente = tblinfoFactura.Tables(0).Rows(0).Item("N° Identificación").ToString
                vcedulaTipo = tblinfoFactura.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString
                txtobservaciones.Text = tblinfoFactura.Tables(0).Rows(0).Item("Observaciones").ToString
                txttipocambio.Text = tblinfoFactura.Tables(0).Rows(0).Item("Tipo de Cambio").ToString
                ' Table 1 holds the client's email address. It may be empty, and then
                ' vCorreoCliente keeps its previous value.
                If Not tblinfoFactura.Tables(1).Rows.Count = 0 Then
                    vCorreoCliente = tblinfoFactura.Tables(1).Rows(0).Item("correo").ToString
                End If

                ' A code of "0" means the invoice has no activity, so the combo keeps the
                ' selection it was loaded with.
                If tblinfoFactura.Tables(0).Rows(0).Item("Código Actividad").ToString <> "0" Then
                    CBActividadEconomica.SelectedValue = tblinfoFactura.Tables(0).Rows(0).Item("Código Actividad").ToString
                End If

                ''aca cargar los totales
                traertarifastotales()

                Dim clave As String = tblinfoFactura.Tables(0).Rows(0).Item("Consecutivo Hacienda").ToString
                If clave <> "0" Then 'Si tiene un número de hr. debe estar en estado 'E'mitida
                    ' The label shows the heading and the key on two lines. It stays hidden when
                    ' the key is "0".
                    lblHacienda.Text = "Clave Tributación:" + Environment.NewLine + clave
                    lblHacienda.Visible = True
                End If
                ' The discount lookup depends on vcedulaCliente, which is read from the header
                ' above.
                TraerDescuentoCliente(vcedulaCliente)
            End With
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WSwolk.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WSwolk.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WSwolk.Abort()
        End Try
    End Sub


    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click
        ValidarCampos()
        If Not validacion Then
            MsgBox(RspuestaValidacion)
            Exit Sub
        End If
        ' A blank or generic name is normalized, and the identification type and number are
        ' cleared, so the invoice is saved without an identified client.
        If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "CLIENTE GENERICO" Then
            txtnombreCliente.Text = "CLIENTE GENERICO"
            vcedulaTipo = ""
            vcedulaCliente = ""
        End If
        If txtobservaciones.Text = "" Then
            txtobservaciones.Text = "SIN OBSERVACIONES"
        End If
        ' Sets the flag "S", which is passed to GuardarFacturaCompleta together with the other
        ' fields.
        vindFactNueva = "S"
        ' The CInt and CDec conversions on the document number, credit term and exchange rate
        ' throw if those values are not numeric.
        GuardarFacturaCompleta(CInt(txtDocu.Text), vverClaveHacienda, vcedulaTipo, vcedulaCliente, txtsucursal.Text, txtterminal.Text, UsuarioUbicacion.ToString, txtnombreCliente.Text, CType(txtCondicionVenta.SelectedValue, String), CInt(txtplazocredito.SelectedValue), CType(txtmedioPago.SelectedValue, String), CType(txtmondeda.SelectedValue, String), CDec(txttipocambio.Text), txtobservaciones.Text, vindFactNueva, CStr(CBActividadEconomica.SelectedValue))
        ' The re-read uses the user's own branch, terminal and location, not the vConsulta keys.
        ' The result is used only when a row exists, and then it refreshes the selected payment
        ' method.
        Dim tblinfoFactura As Data.DataSet = New AccesoLocalDB.FentabexToolsServiceLocal().SelecttraerDatosVerFactura(id_cliente_ws, CInt(txtDocu.Text), UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString)
        If tblinfoFactura.Tables.Count > 0 AndAlso tblinfoFactura.Tables(0).Rows.Count > 0 Then
            txtmedioPago.SelectedValue = tblinfoFactura.Tables(0).Rows(0).Item("id_medio_pago").ToString()
        End If
    End Sub

End Class
