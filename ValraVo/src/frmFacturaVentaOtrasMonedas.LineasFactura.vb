' Builds and edits the lines of a sales invoice in another currency, working through a remote
' service client. Load checks the cash-register state and the company data, fills the combos and
' selects the global currency. Products come in through the search dialog or are typed by hand,
' with the quantity kept to three decimals. They are then added or removed by service calls. After
' each successful change the totals and the grid (CargarProductos) are reloaded from the server.
' Every service call shares the same error handling, which shows a message, hides the form and
' aborts the client.
Imports System.Data.SqlClient
Imports AccesoLocalDB
Imports System.ServiceModel

Partial Public Class frmFacturaVentaOtrasMonedas
    Inherits System.Windows.Forms.Form


#Region "FUNCIONES"


    ''' <summary>
    ''' Looks up the exchange rate for the currency selected in txtmondeda and shows the first row's
    ''' "tarifa" value in txttipocambio. If the combo has no items, the rate box is left as it is.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim tablatarifaTipoCambio As New DataSet
            ' With no items there is no SelectedValue to send, so the lookup is skipped rather
            ' than sent with a Nothing code.
            If txtmondeda.Items.Count <> 0 Then
                Dim codigoMoneda As String
                codigoMoneda = txtmondeda.SelectedValue
                tablatarifaTipoCambio = client2.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, codigoMoneda.ToString)
                ' Only row 0 is read. If the service returns an empty table, this line throws, and
                ' that exception is not caught by any of the handlers below.
                txttipocambio.Text = tablatarifaTipoCambio.Tables(0).Rows(0).Item("tarifa").ToString

            End If

        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema con el TIEMPO de espera de la conexión." & " : " & "timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex1 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema con el Servidor Dase de Datos" & " : " & "StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema comunicación" & " : " & "commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Fills DGVFACTURA with the lines saved on the server for invoice txtnunfac at the user's
    ''' location, then applies header alignment and alternating row colours. It is called again
    ''' after every successful add or remove, so the grid always shows the server state rather than
    ''' local edits.
    ''' </summary>
    Public Sub CargarProductos(ByVal id_cliente_ws As Integer, ByVal txtnunfac As Integer)
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim tablaproductos As New DataSet

            tablaproductos = client2.SelectProductosFacturaUbicaGrid(id_cliente_ws, VariablesLocales.UsuarioUbicacion, txtnunfac)
            DGVFACTURA.DataSource = tablaproductos.Tables(0)
            ' In the "1" mode the product discount, invoice discount and entered-price columns are
            ' hidden. The dataset must contain these column names, or Columns(...) returns Nothing
            ' and setting Visible throws.
            If VariablesLocales.CambioPrecioSinImpuesto = "1" Then
                DGVFACTURA.Columns("Descuento Producto").Visible = False
                DGVFACTURA.Columns("Descuento Factura").Visible = False
                DGVFACTURA.Columns("Precio Ingresado").Visible = False

            End If
            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG


        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema con el TIEMPO de espera de la conexión." & " : " & "timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex1 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema con el Servidor Dase de Datos" & " : " & "StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema comunicación" & " : " & "commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The cash-register check decides whether the form may open. Nothing closes it silently.
    ''' "CIERRE DIARIO" offers the closing dialog and then closes. "CERRADA" opens the
    ''' register-opening dialog and then closes. Any other value goes on to the company-data
    ''' validation.
    ''' </summary>
    Private Sub frmFacturaVenta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Application.AddMessageFilter(VariablesLocales._ButtonLogger)
        CentrarFormulario(Me)
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim validacion_cierre_caja As String
        validacion_cierre_caja = ""

        validacion_cierre_caja = validarCajaUsuario()
        If validacion_cierre_caja Is Nothing Then
            Me.Dispose()
            Exit Sub
        End If
        If validacion_cierre_caja = "CIERRE DIARIO" Then
            Dim rspt As DialogResult
            rspt = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo)
            If rspt = DialogResult.Yes Then
                Dim nFormulario As New frmCierreCajaUsuario
                nFormulario.ShowDialog()
            End If
            Me.Dispose()
            Exit Sub
        Else
            If validacion_cierre_caja = "CERRADA" Then
                MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                Dim nFormulario As New frmAperturaCaja
                nFormulario.ShowDialog()
                Me.Dispose()
            Else
                Dim validar_datos_empresa As String
                validar_datos_empresa = client.ValidarDatosEmpresa(VariablesLocales.id_cliente_ws)
                ' An empty validation message means the company data is complete. The
                ' "SimplificadoSinHacienda" regime skips that requirement and opens the form even
                ' when the message is not empty.
                If validar_datos_empresa = String.Empty Or VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then
                    CargarEncabezadoFactura()

                    txtsucursal.Text = VariablesLocales.UsuarioSucursal.ToString
                    txtterminal.Text = VariablesLocales.UsuarioTerminal.ToString
                    txtubicacion.Text = VariablesLocales.UsuarioUbicacion.ToString
                    ' The print, e-mail and tax-authority buttons start disabled because no
                    ' invoice has been issued yet.
                    txtplazocredito.Enabled = False
                    btnImprimir.Enabled = False
                    btnenviaremail.Enabled = False
                    btEnviarHacienda.Enabled = False
                    btnTicketHacienda.Enabled = False

                    ' The combos are loaded before their SelectedValue is set below; assigning a
                    ' value to an empty combo would have nothing to match.
                    CargarComboCondicionVenta(txtCondicionVenta)
                    CargarComboMediosPagos(txtmedioPago)
                    Utils.CargarMonedas(txtmondeda)
                    CargarComboTiposActividadesEconomicasClienteWs(CBActividadEconomica)
                    CargarComboPlazoCredito(txtplazocredito)

                    btn_quitarPro.Enabled = False

                    txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal.ToString
                    ' Setting SelectedValue in code does not raise SelectionChangeCommitted, which
                    ' WinForms raises only for user changes. The handler is therefore called
                    ' directly so the currency-dependent setup runs for the default currency.
                    txtmondeda_SelectionChangeCommitted(sender, e)
                    txtcodpro.Focus()
                    ' "01" is preselected for both the sale condition and the payment method. The
                    ' sale condition does not pass through
                    ' txtCondicionVenta_SelectionChangeCommitted here, so the credit-term combo
                    ' stays in the disabled state set above.
                    txtCondicionVenta.SelectedValue = "01"
                    txtmedioPago.SelectedValue = "01"
                    txtcodpro.Select()
                Else
                    MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine & validar_datos_empresa & Environment.NewLine & Environment.NewLine & "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine & "Estos cambios solo los puede realizar el administrador del sistema.")
                    Me.Dispose()
                End If
                txtcodpro.Select()
            End If
        End If

        txtcodpro.Select()

    End Sub

    ''' <summary>
    ''' Enter adds the current line. Backspace is always allowed. Otherwise only digits and a single
    ''' point pass, with at most three digits after the point. The limit counts the whole text, not
    ''' the caret position, so once it is reached only backspace gets through.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        ' Solo permite ingresar números y puntos.
        If Asc(e.KeyChar) = 13 Then
            ' After the add runs, the Enter key itself falls through to the checks below. It is
            ' neither a digit nor a point, so it is marked handled and no character is inserted.
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        ' The key's character code, turned into text, is compared with the Keys values by numeric
        ' conversion: Back is 8, D0 to D9 are 48 to 57, and 46 is the point.
        If Convert.ToInt16(e.KeyChar).ToString() = Keys.Back Then
            e.Handled = False ' Permite borrar.
        Else
            Dim pointDetected As Boolean = False ' ¿Ya tiene un punto decimal?
            Dim countAfterPoint As Integer = 0   ' ¿Cuántos dígitos tiene después del punto?

            For i As Integer = 0 To txtCantidad.Text.Length - 1
                If txtCantidad.Text(i) = "." Then pointDetected = True

                ' Math.Min of the incremented value and that value minus one yields the count from
                ' before the increment, so counting starts at the point itself. For "1.234": the
                ' point gives 0, '2' gives 1, '3' gives 2, and '4' gives 3, which reaches 3 and
                ' rejects the key.
                If pointDetected AndAlso Math.Min(System.Threading.Interlocked.Increment(countAfterPoint), countAfterPoint - 1) >= 3 Then
                    e.Handled = True ' Ha ingresado 3 dígitos, rechaza más entradas.
                    Return
                End If
            Next

            If Convert.ToInt16(e.KeyChar).ToString() >= Keys.D0 Then
                If Convert.ToInt16(e.KeyChar).ToString() <= Keys.D9 Then
                    e.Handled = False ' Ha ingresado un número.
                    Return
                End If
            End If

            ' A second point is rejected, and the first one is accepted, because Handled is set to
            ' whether a point was already found in the text.
            If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                e.Handled = pointDetected ' True si se ha ingresado ya un punto.
            Else
                e.Handled = True ' No es un dígito o punto. Rechaza la entrada
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the product search modally with the default sale price, then passes the chosen code,
    ''' location and tax-free price to BuscarProdutoCallback. ShowDialog blocks, so the callback
    ''' only runs after the dialog is closed.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        Dim frmBuscarProductos As New frmBusquedaProduFactUbica()
        frmBuscarProductos.precioVentaDefault = ObtenerPrecioVentaDefault()
        frmBuscarProductos.ShowDialog()
        BuscarProdutoCallback(frmBuscarProductos.valuePro, frmBuscarProductos.valueLocali, frmBuscarProductos.valpreciosinim)
    End Sub

    ''' <summary>
    ''' Puts the form into "add" mode for the picked product. It stores the location in
    ''' vLocalizacion and the price in txtprecio, clears quantity, description and exemption,
    ''' enables adding and disables removing.
    ''' </summary>
    Private Sub BuscarProdutoCallback(codigoProducto As String, localizacionProducto As String, precioVenta As Decimal)
        txtcodpro.Text = codigoProducto
        vLocalizacion = localizacionProducto
        txtprecio.Text = precioVenta
        btn_agregarPro.Enabled = True
        btn_quitarPro.Enabled = False
        txtcodpro.Enabled = True
        txtCantidad.Enabled = True
        txtCantidad.Text = ""
        txtdesccompra.Text = ""
        cbk_exonerarimp.Checked = False
        txtcodpro.Focus()
    End Sub

    ''' <summary>
    ''' Confirms the close. On Yes, an invoice flagged "N" in vindFactNueva is deleted on the server
    ''' before the form is disposed. On No, the close is cancelled.
    ''' </summary>
    Private Sub frmFacturaVenta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim opcion As DialogResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If (opcion = DialogResult.Yes) Then
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If

        If (opcion = DialogResult.No) Then
            e.Cancel = True
        End If

    End Sub


    ''' <summary>
    ''' Only sale condition "02" allows a credit term. Any other condition disables the term combo,
    ''' resets it to "0" and calls CargarPlazocredito so the dependent values follow the reset.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        If (txtCondicionVenta.SelectedValue = "02") Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            txtplazocredito.SelectedValue = "0"
            CargarPlazocredito()
        End If
    End Sub

    ''' <summary>
    ''' Validates the typed line, optionally decodes a variable-weight code, and sends the line with
    ''' the exemption data and the default price to the server. "EXITO" resets the entry fields and
    ''' reloads totals and grid; any other reply is shown to the user as it is.
    ''' </summary>
    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' ValidarCamposProducto sets validacionPro and RspuestaValidacionPro, which are read
            ' right after. It runs before the variable-code decoding, so it checks the raw typed
            ' code and quantity.
            ValidarCamposProducto()
            If Not validacionPro Then
                MsgBox(RspuestaValidacionPro)
            Else
                Dim resulproducto As String
                Dim vcoduso As String
                ' The exemption checkbox becomes the use code sent to the server: "0" when
                ' unchecked, "1" otherwise.
                If CInt(cbk_exonerarimp.CheckState) = 0 Then
                    vcoduso = "0"
                Else
                    vcoduso = "1"
                End If
                ' A blank price or a lone point is sent as "0" so the server always receives a
                ' number.
                If Trim(txtprecio.Text) = "" Or Trim(txtprecio.Text) = "." Then
                    txtprecio.Text = "0"
                End If

                If ck_sinCovar.Checked = True Then


                    ' A 12-character code is split into a 6-character product code, 2 integer
                    ' digits and 3 decimal digits of quantity; the last character is not used. For
                    ' "000123015250" the product becomes "123" and the quantity "01.525", trimmed
                    ' to "1.525". Both boxes are overwritten before the call.
                    If Len(Trim(txtcodpro.Text)) = 12 Then
                            Dim txtcodigoProducto As String
                            Dim codigoproducto, codalca, codunidades As String
                            Dim strpedazocodalca As String

                            txtcodigoProducto = txtcodpro.Text
                            codigoproducto = txtcodigoProducto.Substring(0, 6)
                            codalca = txtcodigoProducto.Substring(6, 2)
                            codunidades = txtcodigoProducto.Substring(8, 3)
                            strpedazocodalca = codalca + "." + codunidades


                            txtcodpro.Text = codigoproducto.TrimStart("0")
                            txtCantidad.Text = strpedazocodalca.TrimStart("0")

                    Else
                        ' Any other length stops the add without calling the server.
                        MsgBox("EL CODIGO DEL PRODUCTO NO CUMPLE CON EL ESTANDAR DE CODIGO VARIABLE , SI DESEA INCLUIR UN CODIGO NO VARIABLE POR FAVOR DESMARQUE LA CASILLA 'CCV'")
                        Exit Sub
                    End If

                End If
                resulproducto = client2.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, txtCantidad.Text, txtdesccompra.Text, txtprecio.Text, vcoduso, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, precioVentaDefault, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                If resulproducto.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    ' Totals are refreshed before the grid reload, so both reflect the server
                    ' state after the new line.
                    traertarifastotales()
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)
                    txtcodpro.Focus()

                Else
                    MsgBox("MENSAJE:" + resulproducto.ToString)
                End If

            End If
        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema con el TIEMPO de espera de la conexión." & " : " & "timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex1 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema con el Servidor Dase de Datos" & " : " & "StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema comunicación" & " : " & "commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Maps F1 through F12 to the form's actions, for example search, customer, issue, send, print
    ''' and close. Escape returns to "add" mode, and Alt+P fetches the weight.
    ''' </summary>
    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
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
                btn_cambioprecio_Click(sender, e)
            Case Keys.F11
                btn_newcliente_Click(sender, e)
            Case Keys.F12
                btnAfiliados_Click(sender, e)
            Case Keys.Escape
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False
                txtcodpro.Focus()
        End Select
        If e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Alt Then
            btn_traerpeso_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Runs the same confirm-and-dispose sequence as FormClosing, including the server-side delete
    ''' when vindFactNueva is "N". It is used from the F9 shortcut.
    ''' </summary>
    Private Sub eventoCerrarFacctura()
        Dim opcion As DialogResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If (opcion = DialogResult.Yes) Then
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()

            Else
                Me.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the quantity in txtCantidad of product txtcodpro from the invoice. When the company
    ''' attribute asks for authorization and the user's role is "03", an authorizer must be obtained
    ''' first. Both paths then run the same validation, server delete and refresh.
    ''' </summary>
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim client2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim data_table_dato_empresa As New DataTable
        Dim solicitarAutorizacion As Boolean = False
        Try
            data_table_dato_empresa = client2.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)
            ' Each row whose "atributo" matches sets the flag, so if more than one row matches,
            ' the last one wins. "valor" must hold text that Convert.ToBoolean accepts, or a
            ' FormatException is raised that none of the handlers below catches.
            For Each row As DataRow In data_table_dato_empresa.Rows
                If Not IsDBNull(row.Item("atributo")) Then
                    If row.Item("atributo") = "SolicitarAutorizacionEliminarLineaFactura" Then
                        solicitarAutorizacion = Convert.ToBoolean(row.Item("valor"))
                    End If
                End If
            Next
            If solicitarAutorizacion And VariablesLocales.UsuarioRol = "03" Then
                ' SolicitarAutorizacionAccion is expected to set UsuarioRolAutorizador. An
                ' authorizer who is also role "03" stops the removal before anything is sent.
                SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                If VariablesLocales.UsuarioRolAutorizador = "03" Then
                    MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                    Return
                End If
                ValidarCamposProducto()
                If Not validacionPro Then
                    MsgBox(RspuestaValidacionPro)
                Else
                    Dim resulproducto As String
                    ' The quantity in txtCantidad is sent as the amount to remove. Partial amounts
                    ' are therefore possible, and the server's reply text decides whether it
                    ' succeeded.
                    resulproducto = client2.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, txtCantidad.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                    If resulproducto.ToString = "EXITO" Then
                        txtCantidad.Text = ""
                        txtcodpro.Text = ""
                        txtdesccompra.Text = ""
                        txtprecio.Text = ""
                        cbk_exonerarimp.Checked = False
                        traertarifastotales()
                        CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)
                        btn_quitarPro.Enabled = False
                        btn_agregarPro.Enabled = True
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True
                        MsgBox("MENSAJE: Procesado Exitosamente")
                    Else
                        MsgBox("MENSAJE:" + resulproducto.ToString)
                    End If
                End If
            Else
                ' Without the authorization requirement, or for roles other than "03", the line is
                ' removed directly with the same call and refresh as the authorized path.
                ValidarCamposProducto()
                If Not validacionPro Then
                    MsgBox(RspuestaValidacionPro)
                Else
                    Dim resulproducto As String
                    resulproducto = client2.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, txtCantidad.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                    If resulproducto.ToString = "EXITO" Then
                        txtCantidad.Text = ""
                        txtcodpro.Text = ""
                        txtdesccompra.Text = ""
                        txtprecio.Text = ""
                        cbk_exonerarimp.Checked = False
                        traertarifastotales()
                        CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)
                        btn_quitarPro.Enabled = False
                        btn_agregarPro.Enabled = True
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True
                        MsgBox("MENSAJE: Procesado Exitosamente")
                    Else
                        MsgBox("MENSAJE:" + resulproducto.ToString)
                    End If
                End If
            End If

        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema con el TIEMPO de espera de la conexión." & " : " & "timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex1 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema con el Servidor Dase de Datos" & " : " & "StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema comunicación" & " : " & "commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

End Class
