' Handles the product-entry side of a sales invoice screen. On load it checks the cash-register
' state and the company data, fills the combos, caches the exchange rate and selects the currency.
' Each product added or picked from the search dialog is posted to the web service as a detail
' line, and the grid is then rebuilt from the service's copy of that invoice. Form-level values
' such as id_cliente_ws, UsuarioUbicacion, vindFactNueva, HabilitarCambioPrecioFacturaClasica and
' TarifaTipoCambioMonedaGlobal are set by one handler and read by others, so Load has to run
' before products are added. Each service method here catches timeout, fault and communication
' exceptions the same way: it shows a message, hides the form and aborts the client.
Partial Public Class frmFacturaVenta
    Inherits System.Windows.Forms.Form


    ' Carga el tipo de cambio para cierta moneda (no es el tipo de cambio global)
    Private Sub traertarifasTipoCambio()
        ' The client is read twice from the same Instancia property. This copy is declared outside
        ' the Try so the Catch blocks can still reach it to call Abort.
        Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim serv As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim moneda As String
            Dim dss As DataSet = New DataSet
            ' With an empty currency combo nothing is requested and txttipocambio keeps whatever
            ' it already held.
            If txtmondeda.Items.Count <> 0 Then
                moneda = txtmondeda.SelectedValue
                dss = serv.SelecttarifasTipoCambio(id_cliente_ws, moneda.ToString)
                ' Only the tarifa column of the first row of the first table is used. Any further
                ' rows are ignored.
                txttipocambio.Text = dss.Tables(0).Rows(0)("tarifa").ToString()

            End If

        Catch msg As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch e As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()

        End Try
    End Sub

    ' Carga el tipo de cambio global para todas las monedas
    Private Function traertarifasTipoCambioGlobal(ByVal moneda As String) As String
        ' An empty TarifaTipoCambioMonedaGlobal means no rate has been cached yet. Once a rate is
        ' stored, every later call returns it whatever moneda is passed. For example, a first call
        ' with currency A caches A's rate, and a later call with currency B still returns A's
        ' rate.
        If TarifaTipoCambioMonedaGlobal = "" Then

            Dim serv As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim serv2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim dss As DataSet = New DataSet
                If txtmondeda.Items.Count <> 0 Then
                    ' The result is assigned through the function name, and the same value is
                    ' saved in the shared cache so the service is asked only once.
                    traertarifasTipoCambioGlobal = serv2.SelecttarifasTipoCambio(id_cliente_ws, moneda.ToString).Tables(0).Rows(0)("tarifa").ToString()
                    TarifaTipoCambioMonedaGlobal = traertarifasTipoCambioGlobal
                Else
                    ' The fallback "1" is returned but not cached, so the next call with a filled
                    ' currency combo will still ask the service.
                    traertarifasTipoCambioGlobal = "1"
                End If


            Catch msg As TimeoutException
                ' After any of these handled exceptions the function name was never assigned, so
                ' the call returns Nothing to the caller, which stores it in TipoCambioGlobla.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                serv.Abort()
            Catch e As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                serv.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                serv.Abort()


            End Try
        Else
            Return TarifaTipoCambioMonedaGlobal
        End If

    End Function


    ''' <summary>
    ''' The parameters shadow the form's own id_cliente_ws. Callers pass txtDocu.Text, which Visual
    ''' Basic converts implicitly to the Integer txtnunfac.
    ''' </summary>
    Public Sub CargarProductos(ByVal id_cliente_ws As Integer, ByVal txtnunfac As Integer)
        Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try


            Dim serv As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dss As DataSet = New DataSet

            ' The service filters the invoice's lines by the user's location. The grid is rebound
            ' to the new table on every call, replacing whatever rows it showed before.
            dss = serv.SelectProductosFacturaUbicaGrid(id_cliente_ws, UsuarioUbicacion, txtnunfac)

            DGVFACTURA.DataSource = dss.Tables(0)

            ' When CambioPrecioSinImpuesto is "1", the two discount columns and the entered-price
            ' column are hidden. The returned table must contain columns with exactly these names.
            If CambioPrecioSinImpuesto = "1" Then
                DGVFACTURA.Columns("Descuento Producto").Visible = False
                DGVFACTURA.Columns("Descuento Factura").Visible = False
                DGVFACTURA.Columns("Precio Ingresado").Visible = False
            End If

            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Rows alternate between the two configured colours, colorDGPRI and colorDGSEG.
            DGVFACTURA.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch msg As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch e As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try

    End Sub

    Private Sub frmFacturaVenta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Se agrega filtro a los mensajes del sistema para el control del mouse en los botones
        Application.AddMessageFilter(_ButtonLogger)
        'Funcion que centra la pantalla en el sistema
        CentrarFormulario(Me)
        Dim VcodVenta As String = ""
        Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        ' validarCajaUsuario's answer chooses the path. Nothing ends the load at once; "CIERRE
        ' DIARIO" and "CERRADA" open the matching cash-register form and then dispose this one;
        ' any other value continues to invoice setup.
        VcodVenta = validarCajaUsuario()
        If VcodVenta Is Nothing Then
            Me.Dispose()
            Exit Sub
        End If

        If VcodVenta = "CIERRE DIARIO" Then
            'Recordar hacer cierre de caja
            Dim resp_cierr As Object
            ' The invoice form is disposed whether the user answers Yes or No. Yes only opens the
            ' closing dialog first.
            resp_cierr = MsgBox($"El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", vbYesNo)
            If resp_cierr = vbYes Then
                Dim form_cierra As frmCierreCajaUsuario = New frmCierreCajaUsuario
                form_cierra.ShowDialog()
            End If
            Me.Dispose()
            Exit Sub
        ElseIf VcodVenta = "CERRADA" Then
            'Caja cerrada
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            ' The opening dialog is modal, so the form is disposed only after that dialog closes.
            Dim form As frmAperturaCaja = New frmAperturaCaja
            form.ShowDialog()
            Me.Dispose()
        Else

            'Validamos los datos de la empresa antes de generar una factura
            Dim MensajeDatos As String = servicio.ValidarDatosEmpresa(id_cliente_ws)

            ' An empty message from ValidarDatosEmpresa means the company data is complete. The
            ' SimplificadoSinHacienda regime skips that check. With Or, both sides are always
            ' evaluated.
            If MensajeDatos = String.Empty Or UsuarioRegimen = "SimplificadoSinHacienda" Then
                CargarEncabezadoFactura()

                txtsucursal.Text = UsuarioSucursal.ToString
                txtterminal.Text = UsuarioTerminal.ToString
                txtubicacion.Text = UsuarioUbicacion.ToString

                ' The credit term stays disabled until credit condition "02" is chosen in
                ' txtCondicionVenta.
                txtplazocredito.Enabled = False

                ' Printing, e-mailing and both tax-authority actions start disabled on a fresh
                ' form.
                btnImprimir.Enabled = False
                btnenviaremail.Enabled = False
                btEnviarHacienda.Enabled = False
                btnTicketHacienda.Enabled = False

                CargarComboCondicionVenta(txtCondicionVenta)

                CargarComboMediosPagos(txtmedioPago)
                Utils.CargarMonedas(txtmondeda)
                CargarComboTiposActividadesEconomicasClienteWs(CBActividadEconomica)
                CargarComboPlazoCredito(txtplazocredito)

                ' Users whose role is "03" cannot change the economic activity.
                If UsuarioRol = "03" Then
                    CBActividadEconomica.Enabled = False
                End If
                ' The global rate is fetched after Utils.CargarMonedas has filled the currency
                ' combo. Otherwise the empty-combo branch would return "1".
                TipoCambioGlobla = traertarifasTipoCambioGlobal(MonedaGlobal)
                btn_quitarPro.Enabled = False
                ' Setting SelectedValue from code does not raise SelectionChangeCommitted, so the
                ' handler is called by hand to apply the currency choice.
                txtmondeda.SelectedValue = (MonedaGlobal)

                txtmondeda_SelectionChangeCommitted(sender, e)

                txtCondicionVenta.SelectedValue = ("01")
                txtmedioPago.SelectedValue = "01"

                txtcodpro.Select()


                ' The setting arrives as a string. An empty value or "False" hides the
                ' price-override controls; any other value shows them and also lets F10 reach
                ' btnCambioPrecio.
                HabilitarCambioPrecioFacturaClasica = ObtenerConfigCliente(id_cliente_ws, "HabilitarCambioPrecioFacturaClasica")

                If HabilitarCambioPrecioFacturaClasica = "" Or HabilitarCambioPrecioFacturaClasica = "False" Then
                    btnCambioPrecio.Visible = False
                    tbxPrecio.Visible = False
                    Label21.Visible = False
                    chkPrecioVenta2.Visible = False
                    chkPrecioVenta3.Visible = False
                Else
                    btnCambioPrecio.Visible = True
                    tbxPrecio.Visible = True
                    Label21.Visible = True
                    chkPrecioVenta2.Visible = True
                    chkPrecioVenta3.Visible = True
                End If

            Else
                ' The message lists every inconsistency the service returned, and then the form is
                ' disposed without loading anything.
                MsgBox($"No se pueden generar facturas, se presentaron las siguientes inconsistencias:{Environment.NewLine}{Environment.NewLine}{MensajeDatos}{Environment.NewLine}{Environment.NewLine}" &
                       $"Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos.{Environment.NewLine}" &
                       $"Estos cambios solo los puede realizar el administrador del sistema.")
                Me.Dispose()
            End If
            txtcodpro.Select()
        End If

        txtcodpro.Select()
    End Sub


    ''' <summary>
    ''' Enter adds the current product and moves focus back to the code box. Execution then carries
    ''' on, and since code 13 is not a digit the key is finally marked handled.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        'VALIDAMOS QUE SOLO SE PUEDAN INTRODUCIR NUMEROS EN EL CAMPO CANTIDAD
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        'asumir como valor válido el backspace
        If Convert.ToInt16(e.KeyChar).ToString = CInt(Keys.Back) Then
            e.Handled = False
            Exit Sub
        End If
        'bandera para determinar si se ha escrito el punto decimal
        Dim puntoPresente As Boolean = False
        'validar tamaño de los decimales
        Dim decimales As Integer = 0
        'se recorre el texto en el objeto
        For i = 0 To txtCantidad.Text.Length - 1
            'si se ha definido el punto presente, se verifica que se esten definiendo los 3 decimales
            If txtCantidad.Text(i) = "."c Then
                puntoPresente = True
            End If
            If puntoPresente Then
                ' Increment returns the new count, and decimales - 1 is read after it, so Math.Min
                ' yields the count before this step. The dot itself is counted. With "1.23" the
                ' checks see 0, 1 and 2, so a third decimal is accepted. With "1.234" the fourth
                ' check sees 3, so any further key is refused. At most three decimals are allowed.
                If Math.Min(System.Threading.Interlocked.Increment(decimales), decimales - 1) >= 3 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next
        'si se presiona algun numero (0-9)
        If Convert.ToInt16(e.KeyChar).ToString >= CInt(Keys.D0) AndAlso Convert.ToInt16(e.KeyChar).ToString <= CInt(Keys.D9) Then
            e.Handled = False
        ElseIf (Convert.ToInt16(e.KeyChar).ToString = CInt(Keys.Delete)) Then
            'punto decimal 3 decimales
            e.Handled = puntoPresente
        Else
            ' Every other character is dropped, including letters, commas and minus signs.
            e.Handled = True
        End If
    End Sub

    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        Dim form_buscar As frmBusquedaProduFactUbica = New frmBusquedaProduFactUbica
        ' The search dialog is modal. When it closes, its chosen code, location and price are read
        ' back, however the dialog was closed.
        form_buscar.precioVentaDefault = ObtenerPrecioVentaDefault()
        form_buscar.ShowDialog()
        BuscarProdutoCallback(form_buscar.valuePro, form_buscar.valueLocali, form_buscar.valpreciosinim)
    End Sub

    Private Sub BuscarProdutoCallback(ByVal codigoProducto As String, ByVal localizacionProducto As String, ByVal precioVenta As Decimal)
        Me.txtcodpro.Text = codigoProducto
        ' vLocalizacion keeps the chosen location at form level for later use. The Decimal price
        ' is shown using the current culture's format.
        vLocalizacion = localizacionProducto
        tbxPrecio.Text = precioVenta

        btn_agregarPro.Enabled = True
        btn_quitarPro.Enabled = False
        txtcodpro.Enabled = True
        txtCantidad.Enabled = True
        ' Quantity and discount are cleared so values from the previous product are not carried
        ' over.
        txtCantidad.Text = ""
        txtdesccompra.Text = ""

        cbk_exonerarimp.Checked = False

        txtcodpro.Focus()

    End Sub

    Private Sub eventoCerrarFacctura()

        If MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' When vindFactNueva is "N", the unfinished invoice is deleted through
            ' EliminarFacturaSinTerminar before the form is disposed. Any other value only
            ' disposes the form.
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()

                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If

    End Sub
    Private Sub frmFacturaVenta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Dim respdialog As DialogResult
        ' This asks the same question as eventoCerrarFacctura. Answering No sets e.Cancel so the
        ' form stays open.
        respdialog = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If respdialog = Windows.Forms.DialogResult.Yes Then
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()

                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If
        If respdialog = Windows.Forms.DialogResult.No Then
            e.Cancel = True
        End If

    End Sub

    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted

        ' Choosing "02" (credit) enables the term combo. Any other condition disables it, resets
        ' it to "0" and reloads it with CargarPlazocredito.
        If txtCondicionVenta.SelectedValue = "02" Then 'CREDITO
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            txtplazocredito.SelectedValue = "0"
            CargarPlazocredito()
        End If
    End Sub

    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim serv As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim respuesta As String
            Dim bloqueoExoneracion As String

            ' ValidarCamposProducto reports through the form fields validacionPro and
            ' RspuestaValidacionPro. On failure the discount box is reset to "0".
            ValidarCamposProducto()

            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                txtdesccompra.Text = "0"
                Exit Sub
            End If

            ' A CheckState of 0 means Unchecked. It is sent as "0", and both Checked and
            ' Indeterminate are sent as "1".
            If cbk_exonerarimp.CheckState = 0 Then
                bloqueoExoneracion = "0"
            Else
                bloqueoExoneracion = "1"
            End If

            ' With the price override turned off, "0" is always sent. With it on, an empty box or
            ' a lone "." also becomes "0", so the service never gets a blank price.
            If HabilitarCambioPrecioFacturaClasica = "" Or HabilitarCambioPrecioFacturaClasica = "False" Then
                tbxPrecio.Text = "0"
            Else
                If Trim(tbxPrecio.Text) = "" Or Trim(tbxPrecio.Text) = "." Then
                    tbxPrecio.Text = "0"
                End If
            End If


            ' Quantity, discount and price go to the service as raw text. The exoneration values
            ' and precioVentaDefault are form fields set elsewhere.
            respuesta = serv.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(id_cliente_ws, txtDocu.Text, txtcodpro.Text, UsuarioUbicacion, txtCantidad.Text, txtdesccompra.Text, tbxPrecio.Text, bloqueoExoneracion, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, precioVentaDefault, Usuario, ZonaHoraria)

            ' Only the exact reply "EXITO" counts as success. Any other text is shown to the user,
            ' and the entry fields keep their values so they can be corrected.
            If respuesta.ToString = "EXITO" Then

                txtCantidad.Text = ""
                txtcodpro.Text = ""
                txtdesccompra.Text = ""
                ' Totals are refreshed first, and then CargarProductos rebuilds the grid.
                ' txtDocu.Text is converted implicitly to the invoice number.
                Call traertarifastotales()

                btn_quitarPro.Enabled = False
                btn_agregarPro.Enabled = True
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True

                CargarProductos(id_cliente_ws, txtDocu.Text)
                txtcodpro.Focus()
            Else
                MsgBox("MENSAJE:" + respuesta.ToString)

            End If
        Catch msg As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch e2 As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()

        End Try

    End Sub

    Private Sub VerificarPreciosExtras()
        ' This does nothing unless one of the two extra-price boxes is checked. The product must
        ' exist at the user's location (reply 1) and return at least one row.
        If chkPrecioVenta2.Checked = True Or chkPrecioVenta3.Checked Then
            Dim idProducto As String = txtcodpro.Text.Trim
            Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try

                Dim respuesta As Integer
                respuesta = servicio.VerificarExistenciaProducto(id_cliente_ws, idProducto, UsuarioUbicacion)

                If respuesta = 1 Then

                    Dim tablaProduc As DataTable
                    Dim dataSet2 As DataSet
                    dataSet2 = servicio.SelectProductosPVFiltroUbicacion(id_cliente_ws, idProducto, UsuarioUbicacion)
                    tablaProduc = dataSet2.Tables(0)

                    If tablaProduc.Rows.Count = 0 Then
                        Exit Sub
                    End If
                    ' Price 2 wins when both boxes are checked and it is not zero. A zero price
                    ' moves on to price 3, and if both are zero tbxPrecio keeps its current value.
                    ' CDec parses the text using the current culture.
                    If chkPrecioVenta2.Checked Then
                        If CDec(tablaProduc.Rows(0)("Precio Venta 2").ToString) <> 0 Then
                            tbxPrecio.Text = tablaProduc.Rows(0)("Precio Venta 2").ToString
                            Exit Sub
                        End If
                    End If
                    If chkPrecioVenta3.Checked Then
                        If CDec(tablaProduc.Rows(0)("Precio Venta 3").ToString) <> 0 Then
                            tbxPrecio.Text = tablaProduc.Rows(0)("Precio Venta 3").ToString
                            Exit Sub
                        End If
                    End If

                End If

            Catch msg As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                servicio.Abort()
            Catch e2 As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                servicio.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                servicio.Abort()

            End Try
        End If

    End Sub

    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F1 to F12 call the same handlers as the matching buttons, so any rule inside those
        ' handlers applies to the shortcut too.
        Select Case (e.KeyCode)
            Case Keys.F1
                btn_buscar_Click(sender, e)
            Case Keys.F2
                txtbuscarClientes_Click(sender, e)
            Case Keys.F3
                btnEmitir_Click(sender, e)
            Case Keys.F4
                btnTicketHacienda_Click(sender, e)
            Case Keys.F5
                btEnviarHacienda_Click(sender, e)
            Case Keys.F6
                btnImprimir_Click(sender, e)
            Case Keys.F7
                btnenviaremail_Click(sender, e)
            Case Keys.F8
                btn_pantallanueva_Click(sender, e)
            Case Keys.F9
                eventoCerrarFacctura()
            Case Keys.F10
                ' F10 works only while the price-override button is visible, which Load decides
                ' from HabilitarCambioPrecioFacturaClasica.
                If btnCambioPrecio.Visible = True Then
                    btnCambioPrecio_Click(sender, e)
                End If
            Case Keys.F11
                btn_newcliente_Click(sender, e)
            Case Keys.F12
                btnAfiliados_Click(sender, e)
            Case Keys.Escape
                ' Escape puts the entry controls back in add mode (remove disabled) and returns
                ' focus to the product code.
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                txtdesccompra.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False
                txtcodpro.Focus()
        End Select

        ' Modifiers must be exactly Alt. Alt+Ctrl+P or Alt+Shift+P does not fetch the weight.
        If e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Alt Then
            btn_traerpeso_Click(sender, e)
        End If
    End Sub
End Class
