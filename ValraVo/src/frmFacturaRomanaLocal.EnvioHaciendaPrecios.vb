' Code-behind for the local invoice screen. It queues the current document for later
' synchronization, gathers the customer's email data, attaches an affiliate or a tax exoneration,
' deletes grid lines, filters price keystrokes and moves focus with the arrow keys. The send
' buttons share one gate: when no payment is saved and Utils.ValidacionesCreditoFacturaActivas is
' true, nothing is queued and the user is offered btnEmitir_Click instead. All queueing goes
' through UpdateDatosParaSincronizarFactura with a document code of "01", "00" or "04". Form
' fields carry state between handlers: enviarNotificacionEmailSimplificado, the exoneration and
' affiliate values, precioVentaDefault, and VariablesLocales.UsuarioRolAutorizador, which is reset
' to "03" on close or new screen.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports Microsoft.Win32
Imports AccesoLocalDB

Partial Public Class frmFacturaRomanaLocal
    Inherits System.Windows.Forms.Form

    'AFILIADO DATOS
    'Variables para guardar los datos de la exoneracion

    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        ' Queueing is blocked only when both conditions below hold: no payment is saved and the
        ' credit validations are active. With either one false, the document is queued.
        Dim permitirGenerarElectronico = True

        If PagoguardadoP = False Then
            If Utils.ValidacionesCreditoFacturaActivas Then
                permitirGenerarElectronico = False
            End If
        End If

        ' Recipient rule, shared with ObtenerDatosCorreo and btnenviaremail_Click: a typed copy
        ' address wins; otherwise a named customer falls back to vCorreoCliente. For a "CLIENTE
        ' GENERICO" sale with an empty copy box, no address is sent.
        Dim correoscopia As String = String.Empty
        Dim existenEmailsCliente As Boolean

        If permitirGenerarElectronico Then
            If Not txtcopiaCorreo.Text = String.Empty Then
                correoscopia = txtcopiaCorreo.Text
                existenEmailsCliente = True
            End If

            Dim nombreCliente As String

            ' The generic customer is sent with the name "Cliente" rather than the placeholder
            ' text shown in the box.
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombreCliente = "Cliente"
            Else
                If existenEmailsCliente Then
                    If Not vCorreoCliente = String.Empty Then
                    End If
                Else
                    correoscopia = vCorreoCliente
                End If
                nombreCliente = txtnombreCliente.Text
            End If

            ' The document is only recorded for the sync process to pick up, so the message says
            ' it will be sent later. The current value of enviarNotificacionEmailSimplificado is
            ' passed as it stands.
            Dim servicioLocal = New FentabexToolsServiceLocal
            servicioLocal.UpdateDatosParaSincronizarFactura(id_cliente_ws, CInt(txtDocu.Text), txtsucursal.Text, txtterminal.Text, txtubicacion.Text, "01",
                                                            enviarNotificacionEmailSimplificado, correoscopia, nombreCliente, Usuario, ZonaHoraria)

            MessageBox.Show("El documento será enviado durante el proceso de sincronización.", "Enviar Factura Electrónica",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' On Yes the emission/payment handler is run directly with the same sender and event
            ' args.
            Dim resultado = MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?",
                                            "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If resultado = DialogResult.Yes Then
                Me.btnEmitir_Click(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the same name and recipient pair as the send buttons, under the keys "Cliente" and
    ''' "Correos". If an exception occurs, the Catch is empty and the function ends without a
    ''' Return, so VB returns Nothing.
    ''' </summary>
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)
        Dim diccionarioDatosCorreo As New Dictionary(Of String, String)

        Try
            Dim correoCopia As String = String.Empty
            Dim existenEmailsCliente As Boolean
            If Not txtcopiaCorreo.Text = String.Empty Then
                correoCopia = txtcopiaCorreo.Text
                existenEmailsCliente = True
            End If

            Dim nombreCliente As String
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombreCliente = "Cliente" 'por defecto
            Else

                If existenEmailsCliente Then
                    If Not vCorreoCliente = String.Empty Then
                    End If
                Else
                    correoCopia = vCorreoCliente
                End If

                nombreCliente = txtnombreCliente.Text
            End If

            diccionarioDatosCorreo.Add("Cliente", nombreCliente)
            diccionarioDatosCorreo.Add("Correos", correoCopia)

            Return diccionarioDatosCorreo
        Catch ex As Exception

        End Try
    End Function

    Private Sub btnAfiliados_Click(sender As Object, e As EventArgs) Handles btnAfiliados.Click
        ' Refuses to run when the button is disabled, because the handler can also be reached by a
        ' direct call.
        If btnAfiliados.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Return
        End If
        ' The search dialog receives the invoice total and a credit term in days, so it can check
        ' them against the affiliate's limit data.
        Dim afiliarClientes As New frmBusquedaAfiliados

        'Manda el Total a la Busqueda
        If txtplazocredito.Text = "No aplica" Then

            ' With no credit term ("No aplica") the term passed is 0, and an empty total label is
            ' passed as 0. A non-numeric label text would make Convert.ToDecimal throw.
            If lbltotaltotal.Text <> String.Empty Then
                afiliarClientes.SetTotal(Convert.ToDecimal(lbltotaltotal.Text), 0)
            Else
                afiliarClientes.SetTotal(New Decimal(0.0), 0)
            End If
        Else
            ' With a credit term, an empty total is passed as 0 too. SelectedValue gives the term
            ' in days.
            afiliarClientes.SetTotal(If(lbltotaltotal.Text <> String.Empty, Convert.ToDecimal(lbltotaltotal.Text), 0D), Convert.ToInt16(txtplazocredito.SelectedValue))
        End If

        ' Modal, so the value* properties read below are already set when it returns.
        afiliarClientes.ShowDialog()

        ' The label text is built before the check, so on a cancelled search it reads "AFILIADO:
        ' - " briefly, until the Else branch clears it.
        lblAfiliado.Text = "AFILIADO: " & afiliarClientes.valueCodigoAfiliado & " - " & afiliarClientes.valueNombreCliente

        ' An empty affiliate code means nothing was chosen: the label is hidden and vAfiliado is
        ' cleared. Otherwise the limit, balance, days and code are copied into the form fields
        ' that the rest of the invoice uses.
        If Not afiliarClientes.valueCodigoAfiliado = String.Empty Then
            lblAfiliado.Visible = True
            lblAfiliado.Enabled = True
            vLimiteAfiliado = afiliarClientes.valueLimiteAfiliado
            vSaldoAfiliado = afiliarClientes.valueSaldoeAfiliado
            vDiasAfiliado = afiliarClientes.valueDiasAfiliado
            vCodigoAfiliado = afiliarClientes.valueCodigoAfiliado

            vAfiliado = True
        Else
            lblAfiliado.Visible = False
            lblAfiliado.Enabled = False
            lblAfiliado.Text = String.Empty
            vCodigoAfiliado = String.Empty
            vAfiliado = False
        End If

    End Sub

    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Try
            Dim serviceToolsLocal = New FentabexToolsServiceLocal
            Dim permitirEnviarEmail = True


            ' Same payment/credit gate as btEnviarHacienda_Click.
            If PagoguardadoP = False Then
                If Utils.ValidacionesCreditoFacturaActivas Then
                    permitirEnviarEmail = False
                End If
            End If

            If permitirEnviarEmail Then
                Dim correoscopia As String = String.Empty
                Dim existenEmailsCliente As Boolean
                If Not txtcopiaCorreo.Text = String.Empty Then
                    correoscopia = txtcopiaCorreo.Text
                    existenEmailsCliente = True
                End If

                Dim nombreCliente As String
                If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    nombreCliente = "Cliente" 'por defecto
                Else

                    If existenEmailsCliente Then
                        If Not vCorreoCliente = String.Empty Then
                        End If
                    Else
                        correoscopia = vCorreoCliente
                    End If

                    nombreCliente = txtnombreCliente.Text
                End If

                ' Sending needs an address. After the recipient rule above, this branch is reached
                ' when the copy box is empty and the customer is generic, or when vCorreoCliente
                ' is empty.
                If correoscopia = String.Empty Then
                    MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK,
                                    MessageBoxIcon.Information)
                Else
                    ' Under this regime the invoice is queued as "00", never for Hacienda, with the
                    ' flag set. The flag stays "1" and goes with every later queueing call from this
                    ' screen.
                    If UsuarioRegimen = "SimplificadoSinHacienda" Then 'Para que el servidor genere un PDF simplificado
                        enviarNotificacionEmailSimplificado = "1"
                        serviceToolsLocal.UpdateDatosParaSincronizarFactura(id_cliente_ws, CInt(Me.txtDocu.Text), txtsucursal.Text, txtterminal.Text, txtubicacion.Text, "00",
                                                                            enviarNotificacionEmailSimplificado, correoscopia, nombreCliente, Usuario, ZonaHoraria)
                        MessageBox.Show("El email será enviado a los corres correspondientes durante el proceso de sincronización.", "Información", MessageBoxButtons.OK,
                                        MessageBoxIcon.Information)
                    Else

                        ' Outside the simplified regime, the email request reuses the same "01"
                        ' queueing call as btEnviarHacienda_Click.
                        serviceToolsLocal.UpdateDatosParaSincronizarFactura(id_cliente_ws, CInt(Me.txtDocu.Text), txtsucursal.Text, txtterminal.Text, txtubicacion.Text, "01",
                                                                            enviarNotificacionEmailSimplificado, correoscopia, nombreCliente, Usuario, ZonaHoraria)

                        MessageBox.Show("El email será enviado a los corres correspondientes durante el proceso de sincronización.", "Información", MessageBoxButtons.OK,
                                        MessageBoxIcon.Information)
                    End If
                End If
            Else
                Dim resultado = MessageBox.Show("Debe realizar algún pago antes de enviar el mail. ¿Desea hacerlo ahora?", "FentabexFacturación",
                                                MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If resultado = DialogResult.Yes Then
                    Me.btnEmitir_Click(sender, e)
                End If
            End If

        Catch ex As Exception
            ' Any exception from the queueing or the UI is shown with its message instead of
            ' escaping the click handler.
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 0000 0000." & Environment.NewLine & Environment.NewLine & "Se ha producido un inconveniente: " &
                                           Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        ' Enter (character code 13) adds the product and returns focus to the code box for the
        ' next scan or entry.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub

    Private Sub btnTicketHacienda_Click(sender As Object, e As EventArgs) Handles btnTicketHacienda.Click

        ' Guard against direct calls while the button is disabled.
        If btnTicketHacienda.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Return
        End If

        Dim permitirGenerarElectronico = True

        If PagoguardadoP = False Then
            If Utils.ValidacionesCreditoFacturaActivas Then
                permitirGenerarElectronico = False
            End If
        End If

        If permitirGenerarElectronico Then
            Dim servicioLocal = New FentabexToolsServiceLocal
            ' Same gate and queueing as btEnviarHacienda_Click, but with code "04" and an empty
            ' recipient and name, so no customer email data is recorded.
            servicioLocal.UpdateDatosParaSincronizarFactura(id_cliente_ws, CInt(Me.txtDocu.Text), txtsucursal.Text, txtterminal.Text, txtubicacion.Text, "04",
                                                            enviarNotificacionEmailSimplificado, "", "", Usuario, ZonaHoraria)

            MessageBox.Show("El documento será enviado durante el proceso de sincronización.", "Enviar Tiquete",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim resultado = MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?",
                                            "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If resultado = DialogResult.Yes Then
                Me.btnEmitir_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub btn_pantallanueva_Click(sender As Object, e As EventArgs) Handles btn_pantallanueva.Click
        ' The form closes first, and then the authorizer role is reset to "03" so a previous price
        ' authorization does not carry over into the new screen opened next.
        Me.Close()

        VariablesLocales.UsuarioRolAutorizador = "03"

        Dim Doc As New frmFacturaRomanaLocal
        Doc.Show()
    End Sub

    Private Sub btncerrarfac_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click
        Dim respuestamsg As MsgBoxResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' On Yes the authorizer role is reset for the same reason as in btn_pantallanueva_Click.
        If respuestamsg = MsgBoxResult.Yes Then
            VariablesLocales.UsuarioRolAutorizador = "03"
            ' When vindFactNueva is "N", the unfinished invoice is deleted before the form is
            ' disposed. Otherwise the form is only disposed.
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If

        End If
    End Sub

    Private Sub txtcopiaCorreo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcopiaCorreo.KeyPress
        ' Enter in the copy box runs the email send, so a typed address can be sent without
        ' clicking.
        If Asc(e.KeyChar) = 13 Then
            btnenviaremail_Click(sender, e)
            txtcopiaCorreo.Focus()
        End If
    End Sub

    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click
        ' Role "03" must ask for authorization. The check below treats any authorizer value other
        ' than "03" as granted, so the close and new-screen handlers must keep resetting that
        ' value to "03".
        If VariablesLocales.UsuarioRol = "03" Then
            Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
            CambioPrecioCallBack((VariablesLocales.UsuarioRolAutorizador) <> "03")
        Else
            CambioPrecioCallBack(True)
        End If
        txtCantidad.Focus()
    End Sub

    ''' <summary>
    ''' Enables or disables, as one group, the fields that can change the price: description, price,
    ''' exempt check and the alternate price checks.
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

    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress
        ' Enter adds the product first. The filter below then runs as well, and because 13 is
        ' neither a digit nor a period, the character itself is suppressed.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        Dim caratercodigo As String
        ' The key's character code, as text. The comparisons below convert it back to a number.
        caratercodigo = Convert.ToInt16(e.KeyChar).ToString
        ' Backspace (8) is always allowed, even when the decimal limit below is reached.
        If caratercodigo = 8 Then
            e.Handled = False
            Return
        End If

        Dim punto As Boolean = False
        Dim contador As Integer = 0

        ' Counts the characters from the first period to the end of the text, period included.
        ' Example: "1.2345" counts 5 and keys are still accepted; "1.23456" counts 6, so every key
        ' except backspace is rejected. This allows at most five decimals.
        For i As Integer = 0 To txtprecio.Text.Length - 1
            If txtprecio.Text(i) = "."c Then
                punto = True
            End If

            If punto Then
                contador = contador + 1
                'MAX DECIMALES
                If contador > 5 Then
                    e.Handled = True
                    Return
                End If
            End If
        Next

        ' Digits 0–9 (codes 48–57) pass. Every other key goes to the check for the decimal point.
        If caratercodigo >= 48 Then
            If caratercodigo <= 57 Then
                e.Handled = False
            Else
                GoTo validardiferente
            End If
        Else
            GoTo validardiferente
        End If

        Return

validardiferente:
        '46 punto decimal

        If caratercodigo = 46 Then
            ' A period is accepted only when the text has none yet, so "1.2" cannot become "1.2.".
            e.Handled = If(punto, True, False)
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub DGVFACTURA_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVFACTURA.KeyDown
        If DGVFACTURA.RowCount = 0 Then
            Return
        End If

        ' Delete removes the current line on the server, keyed by the product code in cell 1 and
        ' the quantity in cell 3. Both are first copied into the entry boxes, which is where the
        ' call reads them from.
        If e.KeyCode = Keys.Delete Then
            e.Handled = True 'Hace que el doble click de la fila no aplique
            Dim rowIndex As Integer = CType(sender, DataGridView).CurrentRow.Index
            Try

                Dim WS = New FentabexToolsServiceLocal
                Dim resultado As String

                Dim indice As Integer = DGVFACTURA.CurrentCell.RowIndex
                Dim Fila As DataGridViewRow = DGVFACTURA.Rows(indice)

                txtcodpro.Text = CStr(Fila.Cells(1).Value)
                txtCantidad.Text = CStr(Fila.Cells(3).Value)

                resultado = WS.EliminarLineaFacturaPV(id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, UsuarioUbicacion, CDec(txtCantidad.Text), Usuario, ZonaHoraria)

                ' Only the literal "EXITO" counts as success. Any other text is the server's
                ' message and is shown as it is, leaving the deleted line's code and quantity in
                ' the boxes.
                If resultado.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False

                    ' Totals are recalculated before the grid is reloaded from the server, so both
                    ' reflect the removed line.
                    traertarifastotales()
                    CargarProductos(id_cliente_ws, CInt(txtDocu.Text))

                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True


                    MsgBox("MENSAJE: Procesado Exitosamente")
                    txtcodpro.Focus()
                Else
                    MsgBox("MENSAJE:" & resultado.ToString)
                End If
            Catch ex1 As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Catch ex2 As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Catch ex3 As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            End Try
        End If
    End Sub

    'Cargar un nuevo cliente sin salir de la factura
    Private Sub btn_newcliente_Click(sender As Object, e As EventArgs) Handles btn_newcliente.Click
        Dim registra As New frmVerClientesESlocal
        registra.ShowDialog()
    End Sub

    'eventos de flechas de teclado, hacia los demás inputs
    '---------------CODIGO DEL PRODUCTO
    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        ' Up and Down move focus through the entry boxes: search button, code, quantity,
        ' description, price. From price, Up goes back to the code box.
        If e.KeyCode = Keys.Up Then
            btn_buscar.Focus()
        ElseIf e.KeyCode = Keys.Down Then
            txtCantidad.Focus()
        End If
    End Sub

    '---------------CANTIDAD
    Private Sub txtCantidad_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCantidad.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        ElseIf e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    '---------------DESCRIPCION DEL PRODUCTO
    Private Sub txtdesccompra_KeyDown(sender As Object, e As KeyEventArgs) Handles txtdesccompra.KeyDown
        If e.KeyCode = Keys.Up Then
            txtCantidad.Focus()
        ElseIf e.KeyCode = Keys.Down Then
            txtprecio.Focus()
        End If
    End Sub

    '---------------PRECIO DEL PRODUCTO
    Private Sub txtprecio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtprecio.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        ElseIf e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    Private Sub btn_buscar_otras_sucr_Click(sender As Object, e As EventArgs) Handles btn_buscar_otras_sucr.Click
        Dim otrasSucursales As New frmBusquedaProduOrdenesUbicacion
        ' The product search across locations is loaded with the client id and an empty second
        ' argument before it is shown.
        otrasSucursales.CargarUsuarios(id_cliente_ws, "")
        otrasSucursales.ShowDialog()
    End Sub

    Private Sub btnAgregarExoneracion_Click(sender As Object, e As EventArgs) Handles btnAgregarExoneracion.Click
        ' Exempt and exoneration exclude each other. Here an active exempt check blocks opening
        ' the exoneration dialog; cbk_exonerarimp_CheckedChanged enforces the reverse.
        If cbk_exonerarimp.Checked Then
            MsgBox("ALERTA: Exento está activo, no se puede exonerar y activar 'EXENTO' a la vez. Desactive 'Exento' y vuelva a intentar.")
        Else
            ' A customer ID number is needed because the dialog verifies the exoneration with
            ' Hacienda for that number.
            If vcedulaCliente = "" Then
                MessageBox.Show("Debe seleccionar un cliente para verificar la exoneración con hacienda.")
            Else
                Dim exonerarI As New frmExoneracionFacturaLocal

                exonerarI.cedula = vcedulaCliente
                exonerarI.frmEditar = True
                exonerarI.ShowDialog()


                ' After the modal dialog closes, its six exoneration values are copied into form
                ' fields for later use. They are overwritten even when the dialog ends with no
                ' active exoneration.
                exoneracionImpuestoActivo = exonerarI.exoneracionImpuestoActivo
                codigoTipoExoneracion = exonerarI.codigoTipoExoneracion
                codigoAutorizacionExoneracion = exonerarI.codigoAutorizacionExoneracion
                nombreInstitucionExoneracion = exonerarI.nombreInstitucionExoneracion
                porcentajeExoneracion = exonerarI.porcentajeExoneracion
                fechaEmisionExoneracion = exonerarI.fechaEmisionExoneracion


                If exoneracionImpuestoActivo Then
                    lblExoneracionActiva.Visible = True
                Else
                    lblExoneracionActiva.Visible = False
                End If

            End If
        End If
    End Sub

    Private Sub cbk_exonerarimp_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_exonerarimp.CheckedChanged
        ' When an exoneration is active, checking exempt is undone at once. Setting Checked to
        ' False raises this event again, but the condition is then false, so it does not loop.
        If exoneracionImpuestoActivo And cbk_exonerarimp.Checked Then
            MsgBox("La exoneración está activa, no se puede exonerar y activar 'EXENTO' a la vez. Solo se aplicará la exoneración.")
            cbk_exonerarimp.Checked = False
        End If
    End Sub

    Private Sub btn_traerpeso_Click(sender As Object, e As EventArgs) Handles btn_traerpeso.Click
        ' Reads the scale on serial port COM3. The text "ERROR" marks an unstable reading. Any
        ' other result is taken as the quantity as it is.
        Dim resultado As String = Utils.TraerPesoRomana("COM3")

        If resultado = "ERROR" Then
            MsgBox("ERROR: Peso insteable, vuelva a intentarlo.")
        Else
            txtCantidad.Text = resultado
        End If
    End Sub

    ''' <summary>
    ''' Sets the alternate price checks from a price level. Checking one of them makes its
    ''' CheckedChanged handler uncheck the other, so "2" or "3" leaves exactly that one checked. "1"
    ''' and any other value leave both unchecked.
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
    ''' Inverse of AsignarPrecioVentaDefault. The check order matters only in theory, because the
    ''' handlers keep the two boxes from being checked together.
    ''' </summary>
    Private Function ObtenerPrecioVentaDefault() As String
        If chkPrecioVenta2.Checked Then
            Return "2"
        ElseIf chkPrecioVenta3.Checked Then
            Return "3"
        Else
            Return "1"
        End If
    End Function

    Private Sub chkPrecioVenta2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta2.CheckedChanged
        ' The other box is unchecked first. Its handler runs at that moment, re-enabling the price
        ' box and setting precioVentaDefault to "". The lines after it then set the final state.
        ' Example: going from 3 to 2 ends with the price box disabled and precioVentaDefault =
        ' "2". Moving the uncheck to the end would leave the price box enabled and the default
        ' empty.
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
        ' Mirror of chkPrecioVenta2_CheckedChanged. The other box must be unchecked before this
        ' one's own assignments, for the same reason.
        If chkPrecioVenta3.Checked Then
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
