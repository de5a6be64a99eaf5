' Loads and drives the large sales-invoice form. On load it checks the cash register state and the
' company data, fills the combos and applies the cached exchange rate, then lets the user add
' products one line at a time. Each add goes through ValidarCamposProducto, an optional split of a
' 12-character variable code and one service call. When the service answers "EXITO", totals and
' the bound grid are refreshed. Every service call catches timeout, fault and communication
' errors, shows a message and aborts the service proxy. Closing, by the window or by F9, asks for
' confirmation and removes the unfinished invoice when vindFactNueva is "N".
Imports System.ServiceModel
Partial Public Class frmFacturaVentaGrande
    Inherits System.Windows.Forms.Form


    'Variables para parametros de exoneraciones de impuesto


    Private Sub traertarifasTipoCambio()


        ' Reads the rate for the currency selected in txtmondeda and shows it in txttipocambio.
        ' When the combo holds no items, nothing is requested and the text box keeps its value.
        ' The proxy is fetched before the Try so the Catch blocks can abort it.
        Dim proxyTipoCambio = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim proxy = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            If txtmondeda.Items.Count <> 0 Then
                Dim cadena As String = CStr(txtmondeda.SelectedValue)
                ds = proxy.SelecttarifasTipoCambio(id_cliente_ws, cadena.ToString)
                ' Only the first row of the first returned table is read; its "tarifa" column is
                ' shown as text.
                txttipocambio.Text = ds.Tables(0).Rows(0).Item("tarifa").ToString
            End If

        Catch ex1 As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' After any of the three caught errors the form is hidden, not disposed. The proxy is
            ' aborted because Close on a faulted WCF channel throws.
            proxyTipoCambio.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxyTipoCambio.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            proxyTipoCambio.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the exchange rate as text and caches it in TarifaTipoCambioMonedaGlobal. Once the
    ''' cache is non-empty, every call returns it whatever moneda is passed. If txtmondeda has no
    ''' items, "1" is returned uncached, so the next call asks the service again. After a caught
    ''' service error the function reaches its end without a Return, and the caller receives
    ''' Nothing.
    ''' </summary>
    Private Function traertarifasTipoCambioGlobal(moneda As String) As String

        If TarifaTipoCambioMonedaGlobal = "" Then
            Dim proxyTipoCambio = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim tarifa As String = "1"
                Dim proxy = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet
                If txtmondeda.Items.Count <> 0 Then
                    ds = proxy.SelecttarifasTipoCambio(id_cliente_ws, moneda.ToString)
                    tarifa = ds.Tables(0).Rows(0).Item("tarifa").ToString
                    TarifaTipoCambioMonedaGlobal = tarifa
                End If

                Return tarifa

            Catch ex1 As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                proxyTipoCambio.Abort()
            Catch ex2 As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                proxyTipoCambio.Abort()
            Catch ex3 As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                proxyTipoCambio.Abort()
            End Try
        Else
            Return TarifaTipoCambioMonedaGlobal
        End If


    End Function


    ''' <summary>
    ''' Rebinds DGVFACTURA to the invoice's lines for the user's location; the add handler calls it
    ''' again after each successful add. The id_cliente_ws parameter hides any member of that name
    ''' inside this method. Unlike the rate methods, errors here leave the form visible.
    ''' </summary>
    Public Sub CargarProductos(ByVal id_cliente_ws As Integer, ByVal txtnunfac As Integer)
        Dim proxyPro = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim proxy = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = proxy.SelectProductosFacturaUbicaGrid(id_cliente_ws, UsuarioUbicacion, txtnunfac)
            DGVFACTURA.DataSource = ds.Tables(0)

            ' The column hiding is reapplied on every call, right after the new table is bound.
            If CambioPrecioSinImpuesto = "1" Then
                DGVFACTURA.Columns("Descuento Producto").Visible = False
                DGVFACTURA.Columns("Descuento Factura").Visible = False
                DGVFACTURA.Columns("Precio Ingresado").Visible = False
            End If


            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex1 As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            proxyPro.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            proxyPro.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            proxyPro.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Gatekeeping runs before any data loads. If validarCajaUsuario returns Nothing, the form is
    ''' disposed at once. "CIERRE DIARIO" offers the closing dialog and "CERRADA" opens the opening
    ''' dialog; both then dispose the form. Any other value goes on to the company-data check.
    ''' </summary>
    Private Sub frmFacturaVenta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' AddMessageFilter is application-wide, so _ButtonLogger sees messages for every form from
        ' here on, not only this one.
        Application.AddMessageFilter(_ButtonLogger)

        CentrarFormulario(Me)

        Dim proxy = FentabexToolsServiceClientInstance.Instancia
        Dim validacion As String = ""

        validacion = validarCajaUsuario()
        If validacion Is Nothing Then
            Me.Dispose()
            Exit Sub
        End If

        'SE procede con la validacion del cierre de caja
        If validacion = "CIERRE DIARIO" Then
            If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim nuevocierre As New frmCierreCajaUsuario
                nuevocierre.ShowDialog()
            End If
            Me.Dispose()
            Exit Sub

        ElseIf validacion = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Dim nuevacaja As New frmAperturaCaja
            nuevacaja.ShowDialog()
            Me.Dispose()
        Else


            ' An empty reply means the company data is complete; any other text is the list of
            ' problems shown below. Users under the "SimplificadoSinHacienda" regime skip this
            ' requirement.
            Dim validarEmisionDoc = proxy.ValidarDatosEmpresa(id_cliente_ws)

            If validarEmisionDoc = String.Empty Or UsuarioRegimen = "SimplificadoSinHacienda" Then

                CargarEncabezadoFactura()

                txtsucursal.Text = UsuarioSucursal.ToString
                txtterminal.Text = UsuarioTerminal.ToString
                txtubicacion.Text = UsuarioUbicacion.ToString


                ' The credit term and the print, email and tax-submission actions all start
                ' disabled on a new form.
                txtplazocredito.Enabled = False
                btnImprimir.Enabled = False
                btnenviaremail.Enabled = False
                btEnviarHacienda.Enabled = False
                btnTicketHacienda.Enabled = False

                ' These combos must be filled before their SelectedValue is set further down.
                CargarComboCondicionVenta(txtCondicionVenta)
                CargarComboMediosPagos(txtmedioPago)
                Utils.CargarMonedas(txtmondeda)
                CargarComboTiposActividadesEconomicasClienteWs(CBActividadEconomica)
                ' Role "03" cannot change the economic activity.
                If UsuarioRol = "03" Then
                    CBActividadEconomica.Enabled = False
                End If

                CargarComboPlazoCredito(txtplazocredito)

                'metodo para traer tabla tipo cambio
                TipoCambioGlobla = traertarifasTipoCambioGlobal(MonedaGlobal)


                btn_quitarPro.Enabled = False

                ' Setting SelectedValue in code does not raise SelectionChangeCommitted, which
                ' fires only for user changes. The handler is therefore called directly to apply
                ' MonedaGlobal. TipoCambioGlobla was filled from the cached rate just above.
                txtmondeda.SelectedValue = MonedaGlobal
                txtmondeda_SelectionChangeCommitted(sender, e)

                txtcodpro.Focus()

                ' Because this is a code assignment, txtCondicionVenta_SelectionChangeCommitted
                ' does not run, so the credit-term combo stays disabled.
                txtCondicionVenta.SelectedValue = "01"
                txtmedioPago.SelectedValue = "01"
                txtcodpro.Select()

            Else
                ' Shows the inconsistencies returned by the service and disposes the form, so no
                ' invoice can be started.
                MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" + System.Environment.NewLine + System.Environment.NewLine +
                       validarEmisionDoc + System.Environment.NewLine + System.Environment.NewLine +
                       "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + System.Environment.NewLine +
                       "Estos cambios solo los puede realizar el administrador del sistema.")
                Me.Dispose()
            End If
            txtcodpro.Select()
        End If
        txtcodpro.Select()
    End Sub

    ''' <summary>
    ''' Filters keys in the quantity box. Enter adds the product and then still passes through the
    ''' checks below. Backspace always passes. Once three decimals exist, every other key is
    ''' blocked. Otherwise digits pass and a decimal point passes only once; anything else is
    ''' dropped.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        ' Character codes are turned into strings and compared with numbers, relying on VB
        ' converting them back; 8 is Backspace.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            ' Si se presiona la tecla retroceso le permitimos borrar
            e.Handled = False
            Return
        End If

        Dim punto As Boolean = False
        Dim cantidadDecinmales As Integer = 0

        ' Counts characters from the decimal point onward, the point included. For "1.234" the
        ' point counts 0, "2" 1, "3" 2, and "4" reaches 3, so the key is rejected. "1.23" never
        ' reaches 3.
        For i As Integer = 0 To txtCantidad.Text.Length - 1
            If txtCantidad.Text(i) = "."c Then
                punto = True
            End If
            ' Min(Increment(n), n - 1) yields n's value before the increment, so the old count is
            ' tested against 3 while n still advances.
            If punto AndAlso System.Math.Min(System.Threading.Interlocked.Increment(cantidadDecinmales), cantidadDecinmales - 1) >= 3 Then
                e.Handled = True
                Return
            End If
        Next

        ' 48 to 57 are the codes of the digits "0" to "9".
        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                ' Es un número
                e.Handled = False
                Return
            End If
        End If

        ' 46 is the decimal point; it is blocked when the text already holds one.
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = punto
            Return
        End If


        e.Handled = True
    End Sub

    ''' <summary>
    ''' Opens the product search modally with the default price. When the dialog closes, its code,
    ''' location and price always go to BuscarProdutoCallback.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        Dim buscarproudopifa As New frmBusquedaProduFactUbica
        buscarproudopifa.precioVentaDefault = ObtenerPrecioVentaDefault()
        buscarproudopifa.ShowDialog()

        BuscarProdutoCallback(buscarproudopifa.valuePro, buscarproudopifa.valueLocali, buscarproudopifa.valpreciosinim)
    End Sub

    ''' <summary>
    ''' Readies the entry line for the picked product and keeps the location in vLocalizacion.
    ''' Quantity, discount and exemption are cleared so the previous product's values do not carry
    ''' into the next add.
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

    'cerrar factura
    Private Sub frmFacturaVenta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Yes with vindFactNueva "N" removes the unfinished invoice through
        ' EliminarFacturaSinTerminar before disposing; No cancels the close.
        Dim result As DialogResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result = System.Windows.Forms.DialogResult.Yes Then
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If

        If result = System.Windows.Forms.DialogResult.No Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Sale condition "02" unlocks the credit term. Any other condition locks it, resets it to "0"
    ''' and calls CargarPlazocredito, so an earlier term does not remain on a non-credit sale.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            txtplazocredito.SelectedValue = "0"
            CargarPlazocredito()
        End If
    End Sub

    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim proxyagre = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim proxy = FentabexToolsServiceClientInstance.Instancia

            ' validacionPro and RspuestaValidacionPro are read right after this call to decide
            ' whether to continue.
            ValidarCamposProducto()

            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                txtdesccompra.Text = "0"
            Else
                Dim consulta As String
                Dim vtipoexonerado As String

                ' Checked and Indeterminate both send "1"; only Unchecked sends "0".
                Select Case cbk_exonerarimp.CheckState
                    Case CheckState.Unchecked
                        vtipoexonerado = "0"

                    Case Else
                        vtipoexonerado = "1"
                End Select

                ' An empty price or a lone point becomes "0" so CDec below gets a number.
                If Trim(txtprecio.Text) = "" Or Trim(txtprecio.Text) = "." Then
                    txtprecio.Text = "0"
                End If

                'Proceso para remover el codigo interno del producto cuando su transaccion es de CCV
                If ck_sinCovar.Checked = True Then

                    ' A variable code is 12 characters: 6 for the product, 2 for whole units and 3
                    ' for decimals; the twelfth is not read. "000123015250" gives code "123" and
                    ' quantity "1.525". "000123005000" gives ".500" after TrimStart, which CDec
                    ' reads as 0.5.
                    If Len(Trim(txtcodpro.Text)) = 12 Then
                        Dim concodigoproCCV As String
                        Dim codigoSinCCV As String
                        Dim CodigoUnidadesEnterasCCV As String
                        Dim CodigoDecimalesCCV As String
                        Dim CantidadSacarCCV As String

                        concodigoproCCV = txtcodpro.Text
                        codigoSinCCV = concodigoproCCV.Substring(0, 6)
                        CodigoUnidadesEnterasCCV = concodigoproCCV.Substring(6, 2)
                        CodigoDecimalesCCV = concodigoproCCV.Substring(8, 3)
                        CantidadSacarCCV = CodigoUnidadesEnterasCCV & "." & CodigoDecimalesCCV

                        ' The quantity typed by the user is overwritten by the one carried in the
                        ' code.
                        txtcodpro.Text = codigoSinCCV.TrimStart("0"c)
                        txtCantidad.Text = CantidadSacarCCV.TrimStart("0"c)

                    Else

                        ' A code of any other length stops here without calling the service.
                        MsgBox("EL CODIGO DEL PRODUCTO NO CUMPLE CON EL ESTANDAR DE CODIGO VARIABLE , SI DESEA INCLUIR UN CODIGO NO VARIABLE POR FAVOR DESMARQUE LA CASILLA 'CCV'")
                        Exit Sub
                    End If
                End If
                ' One call sends the line together with the exemption data held in the form's
                ' fields, the default price and the time zone. The reply is either "EXITO" or a
                ' message to show.
                consulta = proxy.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, UsuarioUbicacion, CDec(txtCantidad.Text), CDec(txtdesccompra.Text), CDec(txtprecio.Text),
                                                                                   vtipoexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, precioVentaDefault, Usuario, ZonaHoraria)

                If consulta.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False

                    ' Totals are recalculated before the grid is rebound.
                    traertarifastotales()

                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    CargarProductos(id_cliente_ws, CInt(txtDocu.Text))

                    txtcodpro.Focus()

                Else
                    MsgBox("MENSAJE:" + consulta.ToString)
                End If
            End If
        Catch ex1 As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            proxyagre.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            proxyagre.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            proxyagre.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Function keys F1 to F12 run the same handlers as the form's buttons. Escape returns the
    ''' entry line to product input.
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
        ' Checked apart from the Select; Modifiers must equal Alt exactly, so Ctrl+Alt+P does not
        ' match.
        If e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Alt Then
            btn_traerpeso_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Same confirmation as FormClosing, reached through F9; No leaves the form open.
    ''' </summary>
    Private Sub eventoCerrarFacctura()

        Dim result As DialogResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result = System.Windows.Forms.DialogResult.Yes Then
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If

    End Sub


End Class
