' A partial class of the large sales-invoice edit form that handles adding and removing product
' lines on an open invoice through a WCF service client, and refreshes the grid and totals after
' each change. On load it checks the cash-register state and the company data, and it disposes the
' form if either blocks invoicing. Each add or remove runs ValidarCamposProducto first, and the
' remote call only happens if the form fields validacionPro and RspuestaValidacionPro report
' success. After a reply of "EXITO", traertarifastotales and then CargarProductos re-read the
' server state. Every service call catches timeout, fault and communication errors the same way:
' show a message, hide the form and abort the shared client.
Imports System.ServiceModel
Imports System.Net.Mail
Imports System.IO.Path
Imports System.Drawing.Printing
Imports ValraVo.utilidades
Imports System.Data

Partial Public Class frmFacturaVentaGrandeEditar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the exchange rate of the currency selected in txtmondeda into txttipocambio, read from
    ''' the "tarifa" column of the first row the service returns.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim serviceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wcfClient = FentabexToolsServiceClientInstance.Instancia

            Dim ds1b As New DataSet
            ' An empty currency combo skips the lookup, so txttipocambio keeps whatever it held
            ' before.
            If txtmondeda.Items.Count = 0 Then
            Else
                Dim codigoMoneda As String = txtmondeda.SelectedValue
                ds1b = wcfClient.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, codigoMoneda.ToString)
                ' Only row 0 is read, so the service must return at least one row for the selected
                ' currency.
                txttipocambio.Text = ds1b.Tables(0).Rows(0).Item("tarifa").ToString

            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            serviceClient.Abort()
            Exit Sub
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this handler must stay above
            ' the CommunicationException one or it could never be reached. TimeoutException is not
            ' in that hierarchy and may sit anywhere.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            serviceClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            serviceClient.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the exchange rate as text and caches it in
    ''' VariablesLocales.TarifaTipoCambioMonedaGlobal. Once the cache is filled, it is returned for
    ''' any moneda argument without calling the service again.
    ''' </summary>
    Private Function traertarifasTipoCambioGlobal(moneda As String) As String
        Dim tarifaMoneda As String
        ' An empty string means nothing is cached yet.
        If VariablesLocales.TarifaTipoCambioMonedaGlobal = "" Then
            Dim serviceClient = FentabexToolsServiceClientInstance.Instancia
            Try

                ' If the currency combo has no items, "1" is returned and nothing is cached, so
                ' the next call will try the service again.
                Dim tarifas As String = "1"
                Dim wcfClient = FentabexToolsServiceClientInstance.Instancia

                Dim ds1b As New DataSet

                If txtmondeda.Items.Count = 0 Then
                Else
                    tarifas = wcfClient.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, moneda.ToString).Tables(0).Rows(0).Item("tarifa").ToString
                    VariablesLocales.TarifaTipoCambioMonedaGlobal = tarifas
                End If
                tarifaMoneda = tarifas
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                serviceClient.Abort()
                ' When an exception is caught, tarifaMoneda is never assigned, so the function
                ' returns Nothing, either here or through the final Return.
                Exit Function
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                serviceClient.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                serviceClient.Abort()
            End Try
        Else
            tarifaMoneda = VariablesLocales.TarifaTipoCambioMonedaGlobal
        End If
        Return tarifaMoneda
    End Function

    ''' <summary>
    ''' Binds the grid directly to the first table of the invoice's product lines, filtered by the
    ''' user's location. Because the data is re-read from the service each time, calling this after
    ''' an add or remove is what makes the grid match the server.
    ''' </summary>
    Sub CargarProductos(id_cliente_ws As Integer, txtnunfac As Integer)

        Dim serviceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wcfClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds1b As New DataSet
            ds1b = wcfClient.SelectProductosFacturaUbicaGrid(id_cliente_ws, VariablesLocales.UsuarioUbicacion, txtnunfac)
            DGVFACTURA.DataSource = ds1b.Tables(0)

            ' In the mode where prices are changed without tax, the three discount and
            ' entered-price columns are hidden. The returned table must contain columns with
            ' exactly these names.
            If VariablesLocales.CambioPrecioSinImpuesto = "1" Then
                DGVFACTURA.Columns("Descuento Producto").Visible = False
                DGVFACTURA.Columns("Descuento Factura").Visible = False
                DGVFACTURA.Columns("Precio Ingresado").Visible = False
            End If

            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            'And we repeat this for the cell style of the datagridview.
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Rows alternate between lavender and the shared colour in
            ' VariablesLocales.colorDGSEG.
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            serviceClient.Abort()
            Exit Sub
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            serviceClient.Abort()
            Exit Sub
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            serviceClient.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The form is only usable when the register is open and the company data passes validation.
    ''' Each blocking case disposes the form before the user can enter lines.
    ''' </summary>
    Private Sub frmFacturaVenta_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Registers the shared button logger as an application-wide message filter for as long as
        ' the application runs.
        Application.AddMessageFilter(VariablesLocales._ButtonLogger)
        Utils.CentrarFormulario(Me)

        Dim serviceClient = FentabexToolsServiceClientInstance.Instancia
        Dim valida = ""
        valida = validarCajaUsuario()
        ' Nothing from validarCajaUsuario closes the form at once, with no message.
        If valida Is Nothing Then
            Me.Dispose()
            Exit Sub
        End If
        ' Under daily closing, the form always closes, whether or not the user chooses to run the
        ' closing dialog first.
        If valida = "CIERRE DIARIO" Then
            If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = vbYes Then
                Dim frmCierreCajaUsuario As New frmCierreCajaUsuario()
                frmCierreCajaUsuario.ShowDialog()
            End If
            Me.Dispose()
            Exit Sub
        ElseIf valida = "CERRADA" Then
            ' With the register closed, the opening dialog is shown modally and the invoice form
            ' is then disposed.
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Dim frmAperturaCaja As New frmAperturaCaja()
            frmAperturaCaja.ShowDialog()
            Me.Dispose()
        Else
            Dim validar As String = serviceClient.ValidarDatosEmpresa(VariablesLocales.id_cliente_ws)
            ' An empty result from ValidarDatosEmpresa means there are no inconsistencies. The
            ' simplified regime without tax-authority submission is also let through, whatever
            ' that result is. In both cases the form opens with the output and remove buttons
            ' disabled.
            If validar = String.Empty Or VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then
                txtplazocredito.Enabled = False
                btnImprimir.Enabled = False
                btnenviaremail.Enabled = False
                btEnviarHacienda.Enabled = False
                btnTicketHacienda.Enabled = False
                btn_quitarPro.Enabled = False
                txtcodpro.Select()
            Else
                ' Any other result is the list of inconsistencies, shown to the user before the
                ' form is disposed.
                MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" + Environment.NewLine + Environment.NewLine +
                        validar + Environment.NewLine + Environment.NewLine +
                        "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + Environment.NewLine +
                        "Estos cambios solo los puede realizar el administrador del sistema.")
                Me.Dispose()
            End If
            txtcodpro.Select()
        End If

        txtcodpro.Select()

    End Sub

    ''' <summary>
    ''' Filters keystrokes in the quantity box: digits, backspace and a single decimal point are
    ''' allowed, with at most three decimals. Enter adds the product first.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCantidad.KeyPress
        ' Permitir solo números del 0 al 9 y el carácter punto (.)
        If Asc(e.KeyChar) = Keys.Enter Then
            ' Enter adds the line right away. Carriage return is not a digit or a point, so it
            ' then falls through to e.Handled = True and is not inserted.
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        ' Backspace is allowed before the decimal check, so the user can still delete text when
        ' the limit has been reached.
        If Convert.ToInt16(e.KeyChar).ToString() = Keys.Back Then
            e.Handled = False
            Exit Sub
        End If

        Dim punto As Boolean = False
        Dim decimales As Integer = 0

        ' Verificar si ya hay un punto en el texto y contar los caracteres desde el punto
        For i As Integer = 0 To txtCantidad.Text.Length - 1
            ' The count starts at the point itself, so "1.234" gives 4 (the point plus three
            ' digits) and blocks any further key. "1.23" gives 3 and still accepts one more digit.
            If txtCantidad.Text(i) = "." Then
                punto = True
            End If
            ' The check uses the existing text, not the caret position, so once three decimals
            ' exist, digits typed before the point are also rejected.
            If punto Then
                decimales += 1
                ' Si ya hay 3 decimales, no permitir más entrada
                If decimales > 3 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        ' Keys.D0 through Keys.D9 have the same numeric codes as the characters '0' through '9'.
        If Convert.ToInt16(e.KeyChar).ToString() >= Keys.D0 Then
            If Convert.ToInt16(e.KeyChar).ToString() <= Keys.D9 Then
                e.Handled = False
                Exit Sub
            End If
        End If

        ' Keys.Delete has the same code as the '.' character. It is accepted only while the text
        ' has no point yet.
        If Convert.ToInt16(e.KeyChar).ToString() = Keys.Delete Then
            ' Solo permitir el primer punto ingresado
            e.Handled = punto
            Exit Sub
        End If

        ' Any other character is rejected.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Opens the product search modally with the default sale price. The callback runs after the
    ''' dialog closes, using whatever values the dialog exposes.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        Dim formulario As New frmBusquedaProduFactUbica
        formulario.precioVentaDefault = ObtenerPrecioVentaDefault()
        formulario.ShowDialog()
        BuscarProdutoCallback(formulario.valuePro, formulario.valueLocali, formulario.valpreciosinim)
    End Sub

    ''' <summary>
    ''' Loads the chosen product into the input fields and stores its location in the form field
    ''' vLocalizacion. Quantity, discount and exemption are cleared, and the form is put back into
    ''' add mode with remove disabled.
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
    ''' Asks for confirmation on every close. Yes disposes the form, and No cancels the close.
    ''' </summary>
    Private Sub frmFacturaVenta_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim DialogResult As DialogResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If DialogResult = Windows.Forms.DialogResult.Yes Then
            Me.Dispose()
        End If
        If DialogResult = Windows.Forms.DialogResult.No Then e.Cancel = True
    End Sub

    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        ' Condition "02" is the only one that enables the credit-term selector. Any other
        ' condition resets the term to "0" and reloads the term list.
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            txtplazocredito.SelectedValue = "0"
            CargarPlazocredito()
        End If
    End Sub

    ''' <summary>
    ''' Adds the current product line to the invoice through the service, sending the exemption data
    ''' and default price held in form fields. On "EXITO" it clears the inputs and refreshes totals
    ''' and the grid.
    ''' </summary>
    Private Sub btn_agregarPro_Click(sender As System.Object, e As System.EventArgs) Handles btn_agregarPro.Click

        Dim serviceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wcfClient = FentabexToolsServiceClientInstance.Instancia

            ' ValidarCamposProducto must run first, because it sets validacionPro and
            ' RspuestaValidacionPro, which are read on the next line.
            ValidarCamposProducto()

            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                ' After a failed validation the discount is reset to "0" instead of being cleared.
                txtdesccompra.Text = "0"
            Else

                Dim respuesta As String

                Dim cbkExonerar As String
                ' The exemption checkbox is sent as the text flag "0" or "1".
                If cbk_exonerarimp.CheckState = CheckState.Unchecked Then
                    cbkExonerar = "0"
                Else
                    cbkExonerar = "1"
                End If

                ' An empty price, or one that is only ".", is normalised to "0" before it is sent.
                If Trim(txtprecio.Text) = "" Or Trim(txtprecio.Text) = "." Then
                    txtprecio.Text = "0"
                End If

                If ck_sinCovar.Checked = True Then
                    ' A 12-character variable (weighed) code packs the product code and the
                    ' quantity together. For "000123012500": chars 0-5 "000123" become code "123",
                    ' and chars 6-7 "01" plus chars 8-10 "250" become quantity "1.250". The 12th
                    ' character is not used.
                    If Len(Trim(txtcodpro.Text)) = 12 Then
                        Dim codigo As String = txtcodpro.Text
                        Dim rest As String = codigo.Substring(0, 6)
                        Dim ent1 As String = codigo.Substring(6, 2)
                        Dim ent2 As String = codigo.Substring(8, 3)
                        Dim rest1 As String = ent1 + "." + ent2
                        txtcodpro.Text = rest.TrimStart("0")
                        txtCantidad.Text = rest1.TrimStart("0")
                    Else
                        ' With the variable-code box checked, codes of any other length stop the
                        ' add without calling the service.
                        MsgBox("EL CODIGO DEL PRODUCTO NO CUMPLE CON EL ESTANDAR DE CODIGO VARIABLE , SI DESEA INCLUIR UN CODIGO NO VARIABLE POR FAVOR DESMARQUE LA CASILLA 'CCV'")
                        Exit Sub
                    End If
                End If


                ' Quantity, discount and price go to the service as the raw textbox strings, and
                ' it is the service that interprets them. txtDocu must hold an integer invoice
                ' number, or CInt throws.
                respuesta = wcfClient.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(
                    VariablesLocales.id_cliente_ws,
                    CInt(txtDocu.Text), txtcodpro.Text,
                    VariablesLocales.UsuarioUbicacion,
                    txtCantidad.Text,
                    txtdesccompra.Text,
                    txtprecio.Text,
                    cbkExonerar,
                    exoneracionImpuestoActivo,
                    codigoTipoExoneracion,
                    codigoAutorizacionExoneracion,
                    nombreInstitucionExoneracion,
                    porcentajeExoneracion,
                    fechaEmisionExoneracion,
                    precioVentaDefault,
                    VariablesLocales.Usuario,
                    VariablesLocales.ZonaHoraria)

                ' Any reply other than "EXITO" is shown to the user as the service's message, and
                ' the inputs are kept for correction.
                If respuesta.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    ' Totals are refreshed before the grid is reloaded, and both read the updated
                    ' invoice from the service.
                    Call traertarifastotales()
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    CargarProductos(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text))
                    txtcodpro.Focus()
                Else
                    MsgBox("MENSAJE:" & respuesta.ToString)
                End If
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            serviceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            serviceClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            serviceClient.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Maps F1–F12 to the form's actions as keyboard shortcuts. Escape returns the inputs to add
    ''' mode.
    ''' </summary>
    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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

            ' Escape undoes the state left by selecting a line for removal: the inputs are enabled
            ' again and remove is disabled.
            Case Keys.Escape
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False
                txtcodpro.Focus()

        End Select

        ' The modifier must be exactly Alt, so Ctrl+Alt+P does not read the weight.
        If e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Alt Then
            btn_traerpeso_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' F9 close path: the same confirmation as FormClosing, and it disposes the form directly on
    ''' Yes.
    ''' </summary>
    Private Sub eventoCerrarFacctura()

        Dim DialogResult As DialogResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If DialogResult = Windows.Forms.DialogResult.Yes Then
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected quantity of the current product from the invoice. When the company
    ''' setting requires authorization and the user's role is "03", the removal first needs approval
    ''' from an authorizer whose role is not "03".
    ''' </summary>
    Private Sub btn_quitarPro_Click(sender As System.Object, e As System.EventArgs) Handles btn_quitarPro.Click

        Dim serviceClient = FentabexToolsServiceClientInstance.Instancia
        Dim wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim resp As String
            Dim DT_DatosEmpresa As New DataTable
            Dim _SolicitarAutorizacionEliminarLineaFactura As Boolean = False

            ' Company settings arrive as attribute/value rows. If the attribute appears more than
            ' once, the last row wins, and if it is absent the flag stays False.
            DT_DatosEmpresa = wcfClient.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)

            For Each DR_Fila As DataRow In DT_DatosEmpresa.Rows

                ' Rows with a null attribute are skipped so the comparison below never sees
                ' DBNull.
                If IsDBNull(DR_Fila.Item("atributo")) Then Continue For

                If DR_Fila.Item("atributo") = "SolicitarAutorizacionEliminarLineaFactura" Then

                    ' The value is converted with Convert.ToBoolean, so it has to be text such as
                    ' "True" or "False".
                    _SolicitarAutorizacionEliminarLineaFactura = Convert.ToBoolean(DR_Fila.Item("valor"))

                End If
            Next

            If _SolicitarAutorizacionEliminarLineaFactura And VariablesLocales.UsuarioRol = "03" Then
                ' Authorization is requested under the type "TipoAutorizacionCambioPrecioFactura",
                ' and the outcome is read back from VariablesLocales.UsuarioRolAutorizador.
                Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                ' An authorizer whose role is still "03" does not count as approval, and the
                ' removal is refused.
                If VariablesLocales.UsuarioRolAutorizador = "03" Then
                    MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                    Exit Sub
                Else
                    ValidarCamposProducto()
                    If validacionPro = False Then
                        MsgBox(RspuestaValidacionPro)
                        Exit Sub
                    End If
                    ' CDec on the quantity throws if the text is not numeric. Removal is by
                    ' product code and quantity, not by grid row.
                    resp = wcfClient.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                    If resp.ToString = "EXITO" Then
                        txtCantidad.Text = ""
                        txtcodpro.Text = ""
                        txtdesccompra.Text = ""
                        txtprecio.Text = ""
                        cbk_exonerarimp.Checked = False
                        Call traertarifastotales()
                        CargarProductos(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text))
                        btn_quitarPro.Enabled = False
                        btn_agregarPro.Enabled = True
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True
                        MsgBox("MENSAJE: Procesado Exitosamente")
                    Else
                        MsgBox("MENSAJE:" & resp.ToString)
                    End If
                End If
            Else
                ' Without the authorization requirement, or for roles other than "03", the same
                ' validate-remove-refresh sequence runs directly.
                ValidarCamposProducto()
                If validacionPro = False Then
                    MsgBox(RspuestaValidacionPro)
                    Exit Sub
                End If
                ' On "EXITO" the inputs are cleared, and totals and grid are reloaded from the
                ' service before the confirmation message is shown.
                resp = wcfClient.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                If resp.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    Call traertarifastotales()
                    CargarProductos(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text))
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    MsgBox("MENSAJE: Procesado Exitosamente")
                Else
                    MsgBox("MENSAJE:" & resp.ToString)
                End If
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            serviceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            serviceClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            serviceClient.Abort()
        End Try
    End Sub

End Class
