' Runs the product-line part of a sales invoice form. On load it checks the user's cash register
' and the company data, fills the combos and fetches the exchange rate. Each product is then
' posted to the web service one line at a time, and after every successful add the grid is
' reloaded from the server. Apart from the Load handler, service calls sit in Try blocks that show
' a message, hide the form and abort the client when a timeout, fault or communication error
' occurs. Function keys call the same handlers as the buttons. Closing asks for confirmation and
' deletes the unfinished invoice when vindFactNueva is "N".
Imports ValraVo.WSwolkPV
Imports System.Drawing
Partial Public Class frmFacturaRomana
    Inherits System.Windows.Forms.Form

    '**************PARA EXONERACION

    Private Sub traertarifasTipoCambio()
        ' The client is read before Try so that every Catch can call Abort on it. The service call
        ' itself goes through a second variable read from the same Instancia property.
        Dim wsFentabexTraerTarifaTipoCambio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsFentabexPuntoVenta As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dts As New DataSet
            ' If the currency combo has no items, nothing is fetched and txttipocambio keeps its
            ' current text.
            If txtmondeda.Items.Count <> 0 Then

                '//Variable moneda
                Dim codigoMoneda As String
                '//Coigo de moneda
                codigoMoneda = txtmondeda.SelectedValue
                dts = wsFentabexPuntoVenta.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, codigoMoneda.ToString)
                ' Only the "tarifa" column of the first row of the first returned table is used.
                txttipocambio.Text = dts.Tables(0).Rows(0).Item("tarifa").ToString
            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsFentabexTraerTarifaTipoCambio.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsFentabexTraerTarifaTipoCambio.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsFentabexTraerTarifaTipoCambio.Abort()

        End Try
    End Sub
    ''' <summary>
    ''' Returns the exchange rate for moneda and caches it in
    ''' VariablesLocales.TarifaTipoCambioMonedaGlobal. The cache holds one value with no currency
    ''' key, so once it is filled every later call returns it, whatever moneda is passed.
    ''' </summary>
    Private Function traertarifasTipoCambioGlobal(ByVal moneda As String) As String
        Dim resultadoMoneda As String
        If VariablesLocales.TarifaTipoCambioMonedaGlobal = "" Then

            Dim wsFentabexTraerTarifaTipoCambio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                ' Stays "1" when the currency combo is empty. In that case nothing is cached, so
                ' the next call asks the service again.
                Dim tarifaTipoCambio As String = "1"
                Dim wsFentabexPuntoVenta As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim dts As New DataSet
                ' The code comes from the parameter, yet the guard checks the combo. Load calls
                ' this only after Utils.CargarMonedas has filled txtmondeda.
                If txtmondeda.Items.Count <> 0 Then

                    '//Variable moneda
                    Dim codigoMoneda As String
                    '//Coigo de moneda
                    codigoMoneda = moneda
                    dts = wsFentabexPuntoVenta.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, codigoMoneda.ToString)
                    tarifaTipoCambio = dts.Tables(0).Rows(0).Item("tarifa").ToString
                    VariablesLocales.TarifaTipoCambioMonedaGlobal = tarifaTipoCambio
                End If
                resultadoMoneda = tarifaTipoCambio
            Catch ex As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wsFentabexTraerTarifaTipoCambio.Abort()
            Catch ex As System.ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wsFentabexTraerTarifaTipoCambio.Abort()
            Catch ex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wsFentabexTraerTarifaTipoCambio.Abort()

            End Try
        Else
            resultadoMoneda = VariablesLocales.TarifaTipoCambioMonedaGlobal
        End If
        ' If one of the Catch blocks ran, resultadoMoneda was never assigned and Nothing is
        ' returned.
        Return resultadoMoneda
    End Function
    ''' <summary>
    ''' Fetches the lines of invoice txtnunfac for the user's location and binds the first table to
    ''' the grid. btn_agregarPro_Click calls it after each successful add, so the grid always shows
    ''' the server's copy.
    ''' </summary>
    Public Sub CargarProductos(ByVal id_cliente_ws As Integer, ByVal txtnunfac As Integer)
        Dim wsFentabexLoadGridProductos As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try


            Dim wsFentabexPuntoVenta As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dts As New DataSet

            dts = wsFentabexPuntoVenta.SelectProductosFacturaUbicaGrid(id_cliente_ws, VariablesLocales.UsuarioUbicacion, txtnunfac)
            DGVFACTURA.DataSource = dts.Tables(0)
            ' When CambioPrecioSinImpuesto is "1", the two discount columns and the entered-price
            ' column are hidden. The names must match the column names in the returned table.
            If VariablesLocales.CambioPrecioSinImpuesto = "1" Then
                DGVFACTURA.Columns("Descuento Producto").Visible = False
                DGVFACTURA.Columns("Descuento Factura").Visible = False

                DGVFACTURA.Columns("Precio Ingresado").Visible = False
            End If
            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            ' Rows alternate between Lavender and the shared colour VariablesLocales.colorDGSEG.
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsFentabexLoadGridProductos.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsFentabexLoadGridProductos.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsFentabexLoadGridProductos.Abort()

        End Try
    End Sub

    ''' <summary>
    ''' The order matters: register the button logger, then validate the register state, then
    ''' validate the company data, and only after that fill the header, the combos and the exchange
    ''' rate.
    ''' </summary>
    Private Sub frmFacturaVenta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Application.AddMessageFilter(VariablesLocales._ButtonLogger)
        Utils.CentrarFormulario(Me)
        Dim statusApertura As String = ""
        Dim wsFentabexValidarAperturaCaja As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' Nothing from validarCajaUsuario ends the load at once.
        statusApertura = validarCajaUsuario()
        If statusApertura Is Nothing Then
            Me.Dispose()
            Return
        End If
        ' With daily closing, the user may open the closing form, but this form is disposed either
        ' way.
        If statusApertura = "CIERRE DIARIO" Then
            If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim frmVa = New frmCierreCajaUsuario
                frmVa.ShowDialog()
            End If

            Me.Dispose()
            Return
        End If
        ' A closed register opens the opening-register dialog modally, then this form is disposed.
        ' The Else below is skipped, so nothing else is loaded.
        If statusApertura = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Dim frmVe = New frmAperturaCaja
            frmVe.ShowDialog()
            Me.Dispose()
        Else
            Dim resultadoValidacion As String
            ' An empty string means the company data is complete; any other text lists what is
            ' missing and is shown to the user.
            resultadoValidacion = wsFentabexValidarAperturaCaja.ValidarDatosEmpresa(VariablesLocales.id_cliente_ws)
            If resultadoValidacion = String.Empty Then
                CargarEncabezadoFactura()


                txtsucursal.Text = VariablesLocales.UsuarioSucursal.ToString
                txtterminal.Text = VariablesLocales.UsuarioTerminal.ToString
                txtubicacion.Text = VariablesLocales.UsuarioUbicacion.ToString

                txtplazocredito.Enabled = False

                btnImprimir.Enabled = False
                btnenviaremail.Enabled = False
                btEnviarHacienda.Enabled = False
                btnTicketHacienda.Enabled = False

                Utils.CargarComboCondicionVenta(txtCondicionVenta)
                Utils.CargarComboMediosPagos(txtmedioPago)
                Utils.CargarMonedas(txtmondeda)
                Utils.CargarComboTiposActividadesEconomicasClienteWs(CBActividadEconomica)

                ' Users whose role is "03" cannot change the economic activity.
                If VariablesLocales.UsuarioRol = "03" Then
                    CBActividadEconomica.Enabled = False
                End If

                CargarPlazocredito()

                ' Sets the cached global rate before the currency is selected, so the commit
                ' handler below can rely on TipoCambioGlobla.
                TipoCambioGlobla = traertarifasTipoCambioGlobal(VariablesLocales.MonedaGlobal)


                btn_quitarPro.Enabled = False
                txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal
                ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so the
                ' handler is called by hand to apply the default currency.
                txtmondeda_SelectionChangeCommitted(sender, e)

                txtcodpro.Focus()
                ' Both the sale condition and the payment method default to code "01".
                txtCondicionVenta.SelectedValue = "01"
                txtmedioPago.SelectedValue = "01"
                txtcodpro.Select()
            Else
                MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" + Environment.NewLine + Environment.NewLine + resultadoValidacion + Environment.NewLine + Environment.NewLine +
                        "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + Environment.NewLine +
                        "Estos cambios solo los puede realizar el administrador del sistema.")
                Me.Dispose()
            End If
            txtcodpro.Select()
        End If
        txtcodpro.Select()
    End Sub

    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        ' Enter (13) adds the product and returns focus to the code box. The checks below still
        ' run, and the final line swallows the Enter character.
        If (Asc(e.KeyChar) = 13) Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        ' The character code is compared as a string with a number, so it works through implicit
        ' conversion. Backspace (8) is always allowed.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Return
        End If
        Dim hasDot As Boolean = False
        Dim digitcount As Integer = 0
        For index As Integer = 0 To txtCantidad.Text.Length - 1
            If txtCantidad.Text(index) = "."c Then
                hasDot = True
            End If
            ' Increment returns the new count and digitcount - 1 gives the old one, so Math.Min
            ' yields the count before this character. From the dot onward, each character adds
            ' one. For "1.23" the counts checked are 0, 1 and 2, so a key is still accepted. For
            ' "1.234" the fourth check reaches 3 and the key is rejected, which limits input to
            ' three decimals.
            If hasDot AndAlso Math.Min(System.Threading.Interlocked.Increment(digitcount), digitcount - 1) >= 3 Then
                e.Handled = True
                Return
            End If
        Next index
        ' Codes 48 to 57 are the digits 0 to 9.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
            e.Handled = False
            Return
        End If
        ' A dot (46) is accepted only if the text has none yet.
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = (If(hasDot, True, False))
            Return
        End If
        ' Any other key is rejected.
        e.Handled = True
    End Sub

    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        Dim frm3 As New frmBusquedaProduFactUbica()
        frm3.ShowDialog()

        ' The dialog's values are read before Dispose. The callback runs however the dialog was
        ' closed.
        BuscarProdutoCallback(frm3.valuePro, frm3.valueLocali, frm3.valpreciosinim)
        frm3.Dispose()
    End Sub
    ''' <summary>
    ''' Loads the chosen product and its price, then clears quantity, discount and exemption so the
    ''' next add starts from a clean line.
    ''' </summary>
    Private Sub BuscarProdutoCallback(ByVal codigoProducto As String, ByVal localizacionProducto As String, ByVal precioVenta As Decimal)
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

    Private Sub frmFacturaVenta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim result3 As DialogResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If (result3 = System.Windows.Forms.DialogResult.Yes) Then
            ' "N" marks an invoice that was started but not issued. The server copy is deleted
            ' before the form goes away.
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If
        If (result3 = System.Windows.Forms.DialogResult.No) Then
            ' Answering No cancels the close and keeps the form open.
            e.Cancel = True
        End If
    End Sub
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        ' Only condition "02" enables the credit term. Any other condition resets the term to "0"
        ' and reloads its list.
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            txtplazocredito.SelectedValue = "0"
            CargarPlazocredito()
        End If

    End Sub

    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim wsFentabexAgregarProductos As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Resulprocesoventa As String
            Dim wsFentabexPuntoVenta As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' ValidarCamposProducto sets validacionPro and RspuestaValidacionPro, which are read
            ' right after.
            ValidarCamposProducto()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                txtdesccompra.Text = "0"
                Return
            End If
            Dim valorCheck As String
            ' CheckState compared with False matches only Unchecked. Checked and Indeterminate
            ' both send "1".
            If (cbk_exonerarimp.CheckState = False) Then
                valorCheck = "0"
            Else
                valorCheck = "1"
            End If

            ' A blank price is sent as 0.
            If Trim(txtprecio.Text) = "" Then
                txtprecio.Text = "0"
            End If
            Dim Cantidad As String
            ' Unless the SCV box is checked, the code must be 12 characters and is split into
            ' parts. Positions 0 to 5 are the product code, 6 and 7 the integer quantity, and 8 to
            ' 10 three decimals; the twelfth character is ignored. For example, "000123015250"
            ' gives code "123" and quantity "01.525", which becomes "1.525".
            If ck_sinCovar.Checked = False Then
                If Len(Trim(txtcodpro.Text)) = 12 Then
                    Dim numero As String
                    Dim codigo As String
                    Dim enteros As String
                    Dim decimales As String
                    numero = txtcodpro.Text
                    codigo = numero.Substring(0, 6)
                    enteros = numero.Substring(6, 2)
                    decimales = numero.Substring(8, 3)
                    Cantidad = enteros + "." + decimales

                    txtcodpro.Text = codigo.TrimStart("0")
                    ' Trimming zeros from "00.500" leaves ".500", which CDec still reads as 0.5.
                    txtCantidad.Text = Cantidad.TrimStart("0")

                Else
                    MsgBox("EL CODIGO DEL PRODUCTO NO CUMPLE CON EL ESTANDAR DE CODIGO VARIABLE , SI DESEA INCLUIR UN CODIGO NO VARIABLE POR FAVOR MARQUE LA CASILLA 'SCV'")
                    Return
                End If
            End If

            ' The exemption values and precioVentaDefault are form fields set elsewhere and are
            ' sent unchanged with each line. The service returns "EXITO" on success or a message
            ' text otherwise.
            Resulprocesoventa = wsFentabexPuntoVenta.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), CDec(txtdesccompra.Text), CDec(txtprecio.Text), valorCheck, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, precioVentaDefault, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            If Resulprocesoventa.ToString = "EXITO" Then
                txtCantidad.Text = ""
                txtcodpro.Text = ""
                txtdesccompra.Text = ""
                txtprecio.Text = ""
                cbk_exonerarimp.Checked = False

                ck_sinCovar.Checked = False
                ' After a successful add, the inputs are cleared, traertarifastotales is called
                ' and the grid is reloaded from the server for the invoice number in txtDocu.
                traertarifastotales()

                btn_quitarPro.Enabled = False
                btn_agregarPro.Enabled = True
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                CargarProductos(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text))
                txtcodpro.Focus()
            Else
                ' On failure the inputs are kept, so the user can correct them and retry.
                MsgBox("MENSAJE:" + Resulprocesoventa.ToString)
            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsFentabexAgregarProductos.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsFentabexAgregarProductos.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsFentabexAgregarProductos.Abort()

        End Try
    End Sub
    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F1 to F12 call the same handlers as the form's buttons, with the same sender and
        ' arguments.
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

            ' Escape puts the entry fields back in add mode: add is enabled and remove is
            ' disabled.
            Case Keys.Escape
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False
                txtcodpro.Focus()

        End Select
        ' Modifiers must be exactly Alt. Ctrl+Alt+P does not trigger it.
        If e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Alt Then
            btn_traerpeso_Click(sender, e)
        End If

    End Sub
    ''' <summary>
    ''' Gives the same confirmation as FormClosing for F9. Answering No simply leaves the form open.
    ''' </summary>
    Private Sub eventoCerrarFacctura()
        Dim result3 As DialogResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If (result3 = System.Windows.Forms.DialogResult.Yes) Then
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If
    End Sub

End Class
