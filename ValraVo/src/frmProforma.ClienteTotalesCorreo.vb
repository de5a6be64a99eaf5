' Runs the proforma screen's totals, shortcut keys, line removal, client selection, other-currency
' totals, printing, emailing and price-change permission. Most service calls go through the shared
' service client instance; on a timeout, server fault or communication failure the handlers show a
' support message, hide the form and abort that client. Totals travel through the label texts:
' traertarifastotalesproforma fills them from the service, and CargarTotalesOtrasMonedas then
' reads them with the exchange rate to fill the converted labels. Form-level fields such as
' desc_fijo_cliente, vCorreoCliente and the identification fields are set by the client search and
' later read by the grid click and the email send.
Imports System.ServiceModel.Channels
Imports ValraVo.WSwolkPV
Imports System.ServiceModel.Dispatcher
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports System.Threading
Imports ValraVo.Utils
Imports ValraVo.FentabexConexion

Partial Public Class frmProforma
    Inherits System.Windows.Forms.Form

#Region "Procedimientos"

    ''' <summary>
    ''' Loads the totals of the document in txtDocu for the current client id and location, then
    ''' refreshes the converted totals from those same labels.
    ''' </summary>
    Private Sub traertarifastotalesproforma()
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WSW1 = FentabexToolsServiceClientInstance.Instancia
            Dim dtresult As New DataSet

            dtresult = WSW1.Selectproformatotales(id_cliente_ws, UsuarioUbicacion, txtDocu.Text)

            ' Only the first row of the first returned table is read, so the service result must
            ' hold at least one row with these five columns.
            lblsubtotal1.Text = dtresult.Tables(0).Rows(0).Item("SUBTOTAL").ToString
            lbldescuentos.Text = dtresult.Tables(0).Rows(0).Item("MONDESCUENTO").ToString
            lblsubtotal2.Text = dtresult.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString
            lblimpuestos.Text = dtresult.Tables(0).Rows(0).Item("MONIMPUESTO").ToString
            ' CargarTotalesOtrasMonedas must run after the five labels are set, because it parses
            ' their text rather than the DataSet.
            lbltotaltotal.Text = dtresult.Tables(0).Rows(0).Item("TOTALFINAL").ToString
            '----- ver totales de tarifas otras monedas 
            CargarTotalesOtrasMonedas()

        Catch exTime As TimeoutException
            ' TimeoutException is not a CommunicationException, so it needs its own catch; the
            ' form is hidden and the client aborted so the faulted channel is not reused.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch fault As System.ServiceModel.FaultException
            ' FaultException derives from CommunicationException, so it has to be caught before
            ' it; in the reverse order server faults would get the generic communication message.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch excepcionesdecomunicacion As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    'Inicio
    Private Sub frmProforma_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Function keys reuse the button handlers directly, passing the KeyEventArgs as the
        ' EventArgs; F4 and F5 are matched but do nothing.
        Select Case e.KeyCode
            Case Keys.F1
                Call btn_buscar_Click(sender, e)
            Case Keys.F2
                Call txtbuscarClientes_Click(sender, e)
            Case Keys.F3
                Call btnEmitir_Click(sender, e)
            Case Keys.F4
            Case Keys.F5
            Case Keys.F6
                Call btnImprimir_Click(sender, e)
            Case Keys.F7
                Call btnenviaremail_Click(sender, e)
            Case Keys.F8
                Call btn_pantallanueva_Click(sender, e)
            Case Keys.F9
                eventoCerrarFacctura()
            Case Keys.F10
                Call btn_cambioprecio_Click(sender, e)
            Case Keys.F11
                Call btn_newcliente_Click(sender, e)
            Case Keys.Escape
                ' Escape returns the editor to add mode, which is the reverse of the state
                ' DGVFACTURA_CellContentClick sets when a grid line is picked.
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False
                txtcodpro.Focus()
        End Select
    End Sub
    'Fin 

    'Inicio

    Private Sub eventoCerrarFacctura()
        ' When vindFactNueva is "N", the unfinished proforma is deleted on the server before the
        ' form is disposed; otherwise the form is only disposed. Unlike btncerrarfac_Click, this
        ' path leaves UsuarioRolAutorizador unchanged.
        If MessageBox.Show("Desea Cerrar la Proforma?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            If vindFactNueva = "N" Then   'la pantalla es una nueva
                EliminarProformaSinTerminar()
                Me.Dispose()
            Else    'la pantalla es una factura abierta que se observare 
                Me.Dispose()
            End If
        End If
    End Sub
    'Fin
    'Inicio 

    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WSW1 = FentabexToolsServiceClientInstance.Instancia
            ' The outcome is read from validacionPro and RspuestaValidacionPro, which this call is
            ' expected to set.
            ValidarCamposProducto()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
            Else
                ' The quantity removed comes from txtCantidad, which the grid click fills from the
                ' selected line; CDec throws on empty or non-numeric text.
                Dim RQ_CANTIDAD = CDec(txtCantidad.Text)
                Dim rspquitar As String
                ' The service returns the text "EXITO" on success; any other text is shown to the
                ' user as the reason.
                rspquitar = WSW1.EliminarLineaProformaPV(id_cliente_ws, txtDocu.Text, txtcodpro.Text, UsuarioUbicacion,
                                                       RQ_CANTIDAD, Usuario, ZonaHoraria)

                If rspquitar.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    ' Totals are reloaded before the grid; CInt needs txtDocu to hold a whole
                    ' number.
                    traertarifastotalesproforma()
                    CargarProductosProforma(id_cliente_ws, CInt(txtDocu.Text))
                    ' Switches the editor back to add mode, matching the Escape key.
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    MsgBox("MENSAJE: Procesado Exitosamente")
                Else
                    MsgBox("MENSAJE:" + rspquitar.ToString)
                End If
            End If
        Catch exTime As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch fault As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch excepcionesdecomunicacion As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the clicked line into the editor and switches to remove mode. Columns used: 1 is the
    ''' code, 3 the quantity, 11 the discount, and 4 or 12 the price.
    ''' </summary>
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        txtcodpro.Enabled = False
        txtCantidad.Enabled = False
        btn_quitarPro.Enabled = True
        btn_agregarPro.Enabled = False
        Dim fila As Integer = DGVFACTURA.CurrentCell.RowIndex
        Dim row As DataGridViewRow = DGVFACTURA.Rows(fila)

        txtcodpro.Text = row.Cells(1).Value
        txtCantidad.Text = row.Cells(3).Value

        Dim descfijo As Decimal = 0

        If desc_fijo_cliente <> "" Then
            ' desc_fijo_cliente is a string and is converted to a decimal number here, so "0.000"
            ' gives 0.
            descfijo = desc_fijo_cliente
        End If

        ' Only the part of the line discount above the client's fixed discount is shown; for
        ' example a line discount of 15 with a fixed discount of 10 gives 5.
        Dim desccorrecto As Decimal = (row.Cells(11).Value) - descfijo

        Dim preciocorrecto As Decimal

        ' Column 4 is used when CambioPrecioSinImpuesto is "1", otherwise column 12.
        If CambioPrecioSinImpuesto = "1" Then
            preciocorrecto = row.Cells(4).Value
        Else
            preciocorrecto = row.Cells(12).Value
        End If

        ' A difference of zero or less leaves txtdesccompra as it was instead of clearing it, so a
        ' value from an earlier pick can remain.
        If desccorrecto > 0 Then
            txtdesccompra.Text = desccorrecto
        End If

        txtprecio.Text = preciocorrecto

    End Sub
    'Fin
    'Inicio

    Private Sub txtbuscarClientes_Click(sender As Object, e As EventArgs) Handles txtbuscarClientes.Click
        ' This check matters because F2 calls the handler directly and would otherwise bypass a
        ' disabled button.
        If txtbuscarClientes.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If

        ' Three cases. With no lines, any client may be picked and its default price applied. With
        ' lines and a fixed discount "0.000", a client may also be picked and the price applied.
        ' With lines and any other discount value, a pick is allowed only if no client name and no
        ' discount are set (and no default price is applied); otherwise the user is offered a
        ' fresh proforma.
        If DGVFACTURA.RowCount <> 0 Then
            If desc_fijo_cliente <> "0.000" Then
                If txtnombreCliente.Text = "" And desc_fijo_cliente = "" Then
                    Dim frmc As New frmBusquedaClienteFactura
                    frmc.ShowDialog()
                    txtnombreCliente.Text = frmc.valueNombreCliente
                    ' When the search form returns no identification type, both identification
                    ' fields are cleared rather than copying Nothing into them.
                    If IsNothing(frmc.valuecoditipocedula) Then
                        vcedulaTipo = ""
                        vcedulaCliente = ""
                    Else
                        vcedulaTipo = frmc.valuecoditipocedula
                        vcedulaCliente = frmc.valuecedulacliente
                    End If
                    desc_fijo_cliente = frmc.desc_cliente
                    vCorreoCliente = frmc.valueCorreoCliente
                    txtcodpro.Focus()

                Else
                    ' Declining keeps the current client; accepting closes this form and opens a
                    ' new empty one, as btn_pantallanueva does.
                    If MessageBox.Show("Desea cambiar el cliente? - ya que el mismo cuenta con un descuento fijo y hay productos en la Proforma", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Me.Close()
                        UsuarioRolAutorizador = "03"
                        Dim mip As New frmProforma
                        mip.Show()
                    End If
                End If
            Else
                Dim frmc As New frmBusquedaClienteFactura
                frmc.ShowDialog()
                txtnombreCliente.Text = frmc.valueNombreCliente
                If IsNothing(frmc.valuecoditipocedula) Then
                    vcedulaTipo = ""
                    vcedulaCliente = ""
                    ' The client's default sale price is stored and then applied through
                    ' AsignarPrecioVentaDefault in both branches.
                    precioVentaDefault = frmc.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                Else
                    vcedulaTipo = frmc.valuecoditipocedula
                    vcedulaCliente = frmc.valuecedulacliente
                    precioVentaDefault = frmc.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                End If
                desc_fijo_cliente = frmc.desc_cliente
                vCorreoCliente = frmc.valueCorreoCliente
                txtcodpro.Focus()
            End If
        Else
            Dim frmc As New frmBusquedaClienteFactura
            frmc.ShowDialog()
            txtnombreCliente.Text = frmc.valueNombreCliente
            If IsNothing(frmc.valuecoditipocedula) Then
                vcedulaTipo = ""
                vcedulaCliente = ""
                precioVentaDefault = frmc.valuePrecioVentaCliente
                AsignarPrecioVentaDefault(precioVentaDefault)
            Else
                vcedulaTipo = frmc.valuecoditipocedula
                vcedulaCliente = frmc.valuecedulacliente
                precioVentaDefault = frmc.valuePrecioVentaCliente
                AsignarPrecioVentaDefault(precioVentaDefault)
            End If
            desc_fijo_cliente = frmc.desc_cliente
            vCorreoCliente = frmc.valueCorreoCliente
            txtcodpro.Focus()
        End If
    End Sub
    'Fin

    'Inicio
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        traertarifasTipoCambio()
    End Sub
    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        ' Any change to the rate text, whether typed or set by code, recomputes the converted
        ' totals.
        CargarTotalesOtrasMonedas()
    End Sub

    ''' <summary>
    ''' The panel shows only when the rate text is not exactly "1.00" (a string comparison, so "1"
    ''' still shows it). If MonedaLocal differs from MonedaGlobal, the totals are multiplied by the
    ''' rate; otherwise they are divided. For example, a subtotal of 1000 at a rate of 2.00 gives
    ''' 2,000.00 in the first branch and 500.00 in the second.
    ''' </summary>
    Sub CargarTotalesOtrasMonedas()
        If txttipocambio.Text <> "1.00" Then
            If MonedaLocal <> MonedaGlobal Then
                Label26.Text = MonedaGlobal
                Label35.Text = MonedaGlobal
                Label36.Text = MonedaGlobal
                Label37.Text = MonedaGlobal
                Label38.Text = MonedaGlobal
                ' Empty labels are set to "0" so the CDec calls below can parse them before the
                ' service has filled the totals.
                If lblsubtotal1.Text = "" Then
                    lblsubtotal1.Text = "0"
                End If
                If lbldescuentos.Text = "" Then
                    lbldescuentos.Text = "0"
                End If
                If lblimpuestos.Text = "" Then
                    lblimpuestos.Text = "0"
                End If
                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = "0"
                End If
                If lbltotaltotal.Text = "" Then
                    lbltotaltotal.Text = "0"
                End If

                Dim MonedaExtranjera As String = Nothing
                ' When the selected currency is the global one, the converted side is labelled
                ' with the local currency instead.
                If txtmondeda.SelectedValue = MonedaGlobal Then
                    MonedaExtranjera = MonedaLocal
                Else
                    MonedaExtranjera = txtmondeda.SelectedValue.ToString
                End If

                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = MonedaExtranjera
                lblmonedaExtrangera1.Text = MonedaExtranjera
                lblmonedaExtrangera5.Text = MonedaExtranjera
                lblmonedaExtrangera3.Text = MonedaExtranjera
                lblmonedaExtrangera4.Text = MonedaExtranjera

                ' CDec and the "N2" format use the current culture, so the label texts and the
                ' rate must parse in that culture; "N2" adds group separators and two decimals.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")
            Else
                If lblsubtotal1.Text = "" Then
                    lblsubtotal1.Text = "0"
                End If
                If lbldescuentos.Text = "" Then
                    lbldescuentos.Text = "0"
                End If
                If lblimpuestos.Text = "" Then
                    lblimpuestos.Text = "0"
                End If
                If lblsubtotal2.Text = "" Then
                    lblsubtotal2.Text = "0"
                End If
                If lbltotaltotal.Text = "" Then
                    lbltotaltotal.Text = "0"
                End If
                gbtotalesmonedext.Visible = True
                lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
                lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString

                ' The rate text must hold a nonzero decimal here, since each total is divided by
                ' it.
                lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
                lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")

            End If
        Else
            gbtotalesmonedext.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter adds the product. After that, keys are filtered: backspace always passes, digits pass,
    ''' a dot passes only if none exists yet, and anything else (Enter included) is suppressed.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesccompra.KeyPress
        If Asc(e.KeyChar) = 13 Then
            Call btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
        Else
            Dim puntos As Boolean = False
            Dim longitudEntera As Integer = 0

            ' Once a dot is found, each character from the dot onward is counted. Math.Min returns
            ' the count before the increment, so the key is blocked when the third such character
            ' is reached. For "12.34" the counts are 0, 1 and 2, so a further key is refused; this
            ' caps the value at two decimals.
            For i = 0 To txtdesccompra.Text.Length - 1
                If txtdesccompra.Text.Chars(i) = "." Then
                    puntos = True
                End If
                If puntos Then
                    If Math.Min(Threading.Interlocked.Increment(longitudEntera), longitudEntera - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                e.Handled = puntos
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Dim client = FentabexToolsServiceClientInstance.Instancia
        ' This check matters because F6 calls the handler directly, even when the button is
        ' disabled.
        If btnImprimir.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If
        Try
            ' The proforma data is fetched from the service by client id and document number and
            ' passed straight to PrintProforma.
            PrintProforma(client.ObtenerInformacionProforma(id_cliente_ws, txtDocu.Text))
        Catch exTime As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch fault As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch excepcionesdecomunicacion As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the recipient list and display name under the keys "Cliente" and "Correos", using the
    ''' same rules as btnenviaremail_Click. The copy field comes first; for a named client the
    ''' stored email is appended after a comma (copy "A" and client email "B" give "A,B"). For
    ''' "CLIENTE GENERICO" only the copy field is used and the name becomes "Cliente".
    ''' </summary>
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)
        Dim correosCl As String = String.Empty
        Dim nombreCl As String
        Dim tieneCorreoAdicional As Boolean
        Dim result As New Dictionary(Of String, String)
        Try

            If txtcopiaCorreo.Text <> String.Empty Then
                correosCl = txtcopiaCorreo.Text
                tieneCorreoAdicional = True
            End If
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombreCl = "Cliente"
            Else
                If tieneCorreoAdicional Then
                    If vCorreoCliente <> String.Empty Then
                        correosCl = correosCl & "," & vCorreoCliente
                    End If
                Else
                    correosCl = vCorreoCliente
                End If
                nombreCl = txtnombreCliente.Text
            End If

            result.Add("Cliente", nombreCl)
            result.Add("Correos", correosCl)

            Return result
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Sends the proforma by email through the service once a recipient list exists. The issuer
    ''' data is fetched first and passed along with the document number (twice), the issue date, the
    ''' client name and the report name.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim client = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim correosCl As String = String.Empty
            Dim nombreCl As String
            Dim tieneCorreoAdicional As Boolean

            If txtcopiaCorreo.Text <> String.Empty Then
                correosCl = txtcopiaCorreo.Text
                tieneCorreoAdicional = True
            End If
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombreCl = "Cliente"
            Else
                If tieneCorreoAdicional Then
                    If vCorreoCliente <> String.Empty Then
                        correosCl = correosCl & "," & vCorreoCliente
                    End If
                Else
                    correosCl = vCorreoCliente
                End If
                nombreCl = txtnombreCliente.Text
            End If
            '-------------------------
            If correosCl = String.Empty Then
                MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim infoEmisor As DataTable = client.ObtenerDatosEmisor(id_cliente_ws)

                'enviar
                If client.NotificationMailProforma("95", correosCl, txtDocu.Text, txtDocu.Text, fechaEmision, infoEmisor, nombreCl, "RPTProforma", id_cliente_ws, Usuario, ZonaHoraria) Then
                    MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5555 0100", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch a As Exception
            ' Every exception here aborts the client before the message is shown, and the form
            ' stays visible, unlike the other handlers.
            client.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 5555 0100." & System.Environment.NewLine & System.Environment.NewLine & "Se ha producido un inconveniente: " & System.Environment.NewLine & a.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    'Inicio
    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        ' Enter in the product code adds the line, then focus returns to the code field for the
        ' next entry.
        If Asc(e.KeyChar) = 13 Then
            Call btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub
    'Inicio

    Private Sub btn_pantallanueva_Click(sender As Object, e As EventArgs) Handles btn_pantallanueva.Click
        ' UsuarioRolAutorizador is reset to "03" so an authorization granted on this screen does
        ' not carry over; btn_cambioprecio_Click treats "03" as not authorized.
        Me.Close()
        UsuarioRolAutorizador = "03"
        Dim mip As New frmProforma
        mip.Show()
    End Sub
    'Fin
    Private Sub btncerrarfac_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click
        ' Same close flow as eventoCerrarFacctura, but it also clears any authorization by
        ' resetting UsuarioRolAutorizador to "03".
        If MessageBox.Show("Desea Cerrar la Proforma?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            UsuarioRolAutorizador = "03"
            If vindFactNueva = "N" Then   'la pantalla es una nueva
                EliminarProformaSinTerminar()
                Me.Dispose()
            Else    'la pantalla es una factura abierta que se observare 
                Me.Dispose()
            End If
        End If

    End Sub

    Private Sub txtcopiaCorreo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcopiaCorreo.KeyPress
        ' Enter in the copy field sends the email at once, so the copy address is read from the
        ' field's current text.
        If Asc(e.KeyChar) = 13 Then
            Call btnenviaremail_Click(sender, e)
            txtcopiaCorreo.Focus()
        End If
    End Sub

    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click

        ' Users with role "03" must get authorization first. SolicitarAutorizacionAccion is
        ' expected to change UsuarioRolAutorizador, and permission is granted only if it is no
        ' longer "03"; every other role is allowed directly.
        If UsuarioRol = "03" Then
            SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
            CambioPrecioCallBack(UsuarioRolAutorizador <> "03")
        Else
            CambioPrecioCallBack(True)
        End If
        txtCantidad.Focus()
    End Sub
    ''' <summary>
    ''' Enables or disables all five price-editing controls together, so they always share one
    ''' state.
    ''' </summary>
    Private Sub CambioPrecioCallBack(permitir As Boolean)
        If permitir Then
            txtdesccompra.Enabled = True
            txtprecio.Enabled = True
            cbk_exonerarimp.Enabled = True
            chkPrecioVenta2.Enabled = True
            chkPrecioVenta3.Enabled = True
        Else
            MsgBox("No tienes los permisos suficientes para realizar esta acción.")
            txtdesccompra.Enabled = False
            txtprecio.Enabled = False
            cbk_exonerarimp.Enabled = False
            chkPrecioVenta2.Enabled = False
            chkPrecioVenta3.Enabled = False
        End If
    End Sub

#End Region

End Class
