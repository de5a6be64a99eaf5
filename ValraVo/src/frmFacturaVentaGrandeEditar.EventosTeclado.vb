' Handles the keyboard and button events of the invoice editing form. These cover sending the
' invoice to Hacienda and refreshing its status, deleting grid lines, gating price edits behind
' authorization, recording a tax exoneration, reading a scale weight, and keeping the two
' alternate-price checkboxes exclusive. The send handler stores the key and status in
' vverClaveHacienda and vverEstadoHacienda. The refresh button is shown only after a send returns
' a non-empty key in a pending state, so the refresh always has a key to work from. Authorization
' requests go through Utils, and their result is read back from
' VariablesLocales.UsuarioRolAutorizador, which closing or replacing the form resets to "03".
Imports ValraVo.Fentabex9

Partial Public Class frmFacturaVentaGrandeEditar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the emitter data first, then the payment rule, and only then asks the service for the
    ''' key and status and starts the asynchronous processing. The screen is locked or left editable
    ''' according to the returned status.
    ''' </summary>
    Private Sub btnTicketHacienda_Click(sender As Object, e As EventArgs) Handles btnTicketHacienda.Click
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            If Not btnTicketHacienda.Enabled Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            Else

            End If

            Dim infoHacienda As Dictionary(Of String, String)
            Dim forzarEnvioHacienda As Boolean = True
            Dim validarExistenciaPagos As Boolean = True
            ' The payment check is skipped only when no payment is saved and credit validations
            ' are active. In that case the send is refused and the user is offered the emit flow
            ' instead. A saved payment, or inactive credit validations, leaves the flag True.
            If Me.PagoguardadoP = False Then
                If Utils.ValidacionesCreditoFacturaActivas() Then
                    validarExistenciaPagos = False
                Else
                    validarExistenciaPagos = True
                End If
            End If
            Dim validacionHaciendaExitosa = False
            Dim validacionReporte = ws.ValidarDatosHacienda(VariablesLocales.id_cliente_ws)
            Dim emisor = ws.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)

            ' An empty report means the emitter data passed validation. Any text is shown to the
            ' user as the list of problems.
            If validacionReporte = String.Empty Then
                validacionHaciendaExitosa = True
            End If

            If validacionHaciendaExitosa = True Then
                If validarExistenciaPagos Then

                    ' Branch and terminal are left-padded to fixed widths, for example branch "1"
                    ' becomes "001" and terminal "2" becomes "00002". The same padded values go to
                    ' both calls so they describe the same document.
                    infoHacienda = ws.ObtenerClaveFacturaYEstado(VariablesLocales.id_cliente_ws, txtDocu.Text, "04", VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, String.Empty, emisor, String.Empty, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                    ' The asynchronous call is not awaited. The status shown below comes from the
                    ' earlier ObtenerClaveFacturaYEstado result, not from this processing.
                    ws.ProcesarDocHaciendaSFAsync(VariablesLocales.id_cliente_ws, Me.txtDocu.Text, "04", VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, String.Empty, String.Empty, infoHacienda.Item("Clave"), VariablesLocales.ZonaHoraria, VariablesLocales.Usuario, forzarEnvioHacienda)
                    vverEstadoHacienda = infoHacienda.Item("Estado")
                    vverClaveHacienda = infoHacienda.Item("Clave")

                    ' Without a key the label stays hidden and the customer and line groups stay
                    ' editable. The button states below are still set from the status.
                    If vverClaveHacienda <> String.Empty Then
                        ' Any status the service has taken in locks the customer and line groups,
                        ' so the invoice can no longer change once it is in Hacienda's hands.
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & vverEstadoHacienda
                                lblHacienda.Visible = True
                                grbClientes.Enabled = False
                                grbdatoslinea.Enabled = False
                        End Select

                        ' Only the statuses still pending get the manual refresh button. Final
                        ' statuses such as ACEPTADO or RECHAZADO leave it as it was.
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select
                    End If


                    Select Case infoHacienda.Item("Estado")
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False

                        ' ENVIANDO and FIRMANDO keep both send buttons enabled without a message,
                        ' so the user can retry. Any unlisted status does the same but also
                        ' reports a failure.
                        Case "ENVIANDO", "FIRMANDO"
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True


                        Case Else
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End Select
                Else


                    If MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' Passes the same sender and event arguments on, so the emit handler runs
                        ' as if its own button had been clicked.
                        btnEmitir_Click(sender, e)

                    End If
                End If
            Else
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine _
                       & validacionReporte & Environment.NewLine & Environment.NewLine _
                       & "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine _
                       & "Estos cambios solo los puede realizar el administrador del sistema.")
            End If


        Catch iexcepcion As System.TimeoutException
            ' Each communication failure is reported and the shared client is aborted so it is not
            ' reused in a faulted state. Other exception types are not caught here.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ws.Abort()
        Catch iexcepcion As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            ws.Abort()
        Catch iexcepcion As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            ws.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Closes this form and opens a fresh invoice form. The authorizer role is set back to "03" so
    ''' an authorization granted here does not carry over.
    ''' </summary>
    Private Sub btn_pantallanueva_Click(sender As Object, e As EventArgs) Handles btn_pantallanueva.Click
        Me.Close()
        VariablesLocales.UsuarioRolAutorizador = "03"
        Dim frmnd As New frmFacturaVentaGrande
        frmnd.Show()
    End Sub

    ''' <summary>
    ''' After confirmation the authorizer role is reset and the form is disposed. Both branches of
    ''' the new-invoice flag dispose it the same way.
    ''' </summary>
    Private Sub btncerrarfac_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click
        If MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            VariablesLocales.UsuarioRolAutorizador = "03"
            If vindFactNueva = "N" Then
                Me.Dispose()
            Else
                Me.Dispose()

            End If
        End If
    End Sub

    Private Sub txtcopiaCorreo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcopiaCorreo.KeyPress
        ' Enter (code 13) in the copy-address box sends the email and puts focus back so more
        ' addresses can be typed.
        If (Asc(e.KeyChar) = 13) Then
            btnenviaremail_Click(sender, e)
            txtcopiaCorreo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only role "03" has to ask for authorization. The request's outcome is read from
    ''' UsuarioRolAutorizador, which allows the change when it is no longer "03". Other roles are
    ''' allowed at once.
    ''' </summary>
    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click
        If VariablesLocales.UsuarioRol = "03" Then
            Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
            CambioPrecioCallBack(VariablesLocales.UsuarioRolAutorizador <> "03")
        Else
            CambioPrecioCallBack(True)
        End If
        txtCantidad.Focus()
    End Sub

    ''' <summary>
    ''' Enables or disables the description, price and exempt controls together. The alternate-price
    ''' checkboxes are only touched when permission is granted.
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
        End If
    End Sub

    ''' <summary>
    ''' Enter adds the product and jumps back to the code box. The rest limits input to digits, one
    ''' decimal point and at most five decimals, with backspace (8) always allowed.
    ''' </summary>
    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress
        If (Asc(e.KeyChar) = 13) Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else
            Dim punto As Boolean = False
            Dim contador As Integer = 0

            ' Counts characters from the decimal point onward, the point included. Because the
            ' comparison uses the count before incrementing, "1.2345" still accepts a digit, but
            ' once the text is "1.23456" every key except backspace is rejected.
            For i As Integer = 0 To txtprecio.Text.Length - 1
                If txtprecio.Text(i) = "." Then
                    punto = True
                End If

                If punto = True Then

                    If System.Math.Min(System.Threading.Interlocked.Increment(contador), contador - 1) >= 5 Then
                        e.Handled = True
                        Return
                    End If
                End If
            Next

            ' Digits 48 to 57 pass. A point (46) is rejected if the text already has one. Anything
            ' else, including the Enter handled above, is swallowed.
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                e.Handled = (punto)
            Else
                e.Handled = True
            End If

        End If

    End Sub

    Private Sub DGVFACTURA_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVFACTURA.KeyDown
        If DGVFACTURA.RowCount <> 0 Then

            ' Delete removes the current line only while no payment is saved. Handled is set first
            ' so the grid does not delete the row itself.
            If e.KeyCode = Keys.Delete And Me.PagoguardadoP = False Then
                e.Handled = True
                Dim i As Integer = DirectCast(sender, DataGridView).CurrentRow.Index

                Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Try
                    Dim ws2 = FentabexToolsServiceClientInstance.Instancia
                    Dim DatosEmpresa As New DataTable
                    Dim solicitarAutorizacionCambios As Boolean = False
                    DatosEmpresa = ws2.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)
                    ' Scans the company attributes for the delete-authorization flag. If the
                    ' attribute appears more than once, the last row wins, and if it is missing no
                    ' authorization is asked for.
                    For Each fila As DataRow In DatosEmpresa.Rows
                        If Not IsDBNull(fila.Item("atributo")) Then

                            If (fila.Item("atributo") = "SolicitarAutorizacionEliminarLineaFactura") Then
                                solicitarAutorizacionCambios = Convert.ToBoolean(fila.Item("valor"))

                            End If

                        End If
                    Next

                    ' Only role "03" is asked for authorization, and only when the company flag is
                    ' on. Every other case goes straight to the deletion in the Else branch.
                    If solicitarAutorizacionCambios And VariablesLocales.UsuarioRol = "03" Then
                        Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                        If VariablesLocales.UsuarioRolAutorizador = "03" Then
                            MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                        Else
                            Me.ValidarCamposProducto()
                            If validacionPro = False Then
                                MsgBox(RspuestaValidacionPro)
                            Else
                                Dim selectedRowIndex As Integer = DGVFACTURA.CurrentCell.RowIndex

                                Dim ordenProductos As DataGridViewRow = DGVFACTURA.Rows(selectedRowIndex)
                                ' Cell 1 holds the product code and cell 3 the quantity. They are
                                ' copied into the entry boxes because EliminarLineaFacturaPV takes
                                ' them from there.
                                txtcodpro.Text = ordenProductos.Cells(1).Value
                                txtCantidad.Text = ordenProductos.Cells(3).Value


                                Dim respuesta As String
                                respuesta = ws2.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, txtCantidad.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                                ' Only the exact string "EXITO" counts as success. On success the
                                ' entry fields are cleared, totals and lines are reloaded from the
                                ' service, and the form returns to add mode. Any other text is
                                ' shown as is.
                                If respuesta.ToString = "EXITO" Then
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
                                    txtcodpro.Focus()
                                Else
                                    MsgBox("MENSAJE:" & respuesta.ToString)
                                End If
                            End If
                        End If
                    Else
                        Me.ValidarCamposProducto()
                        If validacionPro = False Then
                            MsgBox(RspuestaValidacionPro)
                        Else
                            Dim selectedRowIndex As Integer = DGVFACTURA.CurrentCell.RowIndex

                            Dim ordenProductos As DataGridViewRow = DGVFACTURA.Rows(selectedRowIndex)
                            txtcodpro.Text = ordenProductos.Cells(1).Value
                            txtCantidad.Text = ordenProductos.Cells(3).Value


                            Dim respuesta As String
                            respuesta = ws2.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, txtCantidad.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                            If respuesta.ToString = "EXITO" Then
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
                                txtcodpro.Focus()
                            Else
                                MsgBox("MENSAJE:" & respuesta.ToString)
                            End If
                        End If
                    End If

                Catch iexcepcion As System.TimeoutException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                    ' A service failure during deletion hides this form as well as aborting the
                    ' client, unlike the send handler, which leaves it visible.
                    Me.Hide()
                    ws.Abort()

                Catch iexcepcion As System.ServiceModel.FaultException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                    Me.Hide()
                    ws.Abort()

                Catch iexcepcion As System.ServiceModel.CommunicationException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                    Me.Hide()
                    ws.Abort()
                End Try
            End If


        End If
    End Sub
    ''' <summary>
    ''' Opens the customer list modally. This handler reads nothing back from it.
    ''' </summary>
    Private Sub btn_newcliente_Click(sender As Object, e As EventArgs) Handles btn_newcliente.Click
        Dim ReporteFormdialog As New frmVerClientesES
        ReporteFormdialog.ShowDialog()
    End Sub

    ''' <summary>
    ''' Up and Down arrows move focus between the product entry boxes in a fixed order: search,
    ''' code, quantity, description, price.
    ''' </summary>
    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        If e.KeyCode = Keys.Up Then
            btn_buscar.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtCantidad.Focus()
        End If
    End Sub
    Private Sub txtCantidad_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCantidad.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    Private Sub txtdesccompra_KeyDown(sender As Object, e As KeyEventArgs) Handles txtdesccompra.KeyDown
        If e.KeyCode = Keys.Up Then
            txtCantidad.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtprecio.Focus()
        End If
    End Sub

    ''' <summary>
    ''' From price, Up goes to the code box, not to description, and Down goes back to description.
    ''' </summary>
    Private Sub txtprecio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtprecio.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    Private Sub btn_buscar_otras_sucr_Click(sender As Object, e As EventArgs) Handles btn_buscar_otras_sucr.Click
        ' Loads the search window with an empty filter before showing it modally.
        Dim ventanavend As New frmBusquedaProduOrdenesUbicacion
        ventanavend.CargarUsuarios(VariablesLocales.id_cliente_ws, "")
        ventanavend.ShowDialog()
    End Sub


#Region "Exoneraciones"
#End Region

    Private Sub Btn_actualziar_estado_Click(sender As Object, e As EventArgs) Handles Btn_actualziar_estado.Click
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            ' Both Substring calls need a key of at least 41 characters. A shorter or missing key
            ' throws, and the Catch reports it and leaves the label and button unchanged. This local
            ' shadows the field, so the field keeps the status from the last send.
            Dim vverEstadoHacienda = ws.ConsultarEstadoDocumentoHacienda(txtDocu.Text, vverClaveHacienda.Substring(29, 2), vverClaveHacienda, vverClaveHacienda.Substring(21, 20), VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & vverEstadoHacienda.ToUpper
            Select Case vverEstadoHacienda.ToUpper
                Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"

                    Btn_actualziar_estado.Visible = True
                Case Else
                    Btn_actualziar_estado.Visible = False
            End Select
        Catch ex As Exception
            MsgBox("MENSAJE: No se pudo actualizar el estado del documento. " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Exempt and exoneration are exclusive, and a customer ID is needed to check the exoneration
    ''' with Hacienda. Both guards stop before the dialog opens.
    ''' </summary>
    Private Sub btnAgregarExoneracion_Click(sender As Object, e As EventArgs) Handles btnAgregarExoneracion.Click
        If cbk_exonerarimp.Checked Then
            MsgBox("ALERTA: Exento está activo, no se puede exonerar y activar 'EXENTO' a la vez. Desactive 'Exento' y vuelva a intentar.")
            Exit Sub
        End If

        If vcedulaCliente = "" Then
            MessageBox.Show("Debe seleccionar un cliente para verificar la exoneración con hacienda.")
            Exit Sub
        End If

        Dim ventana As New frmExoneracionFactura With {
            .cedula = vcedulaCliente,
            .frmEditar = True
        }

        ventana.ShowDialog()

        ' The dialog's values are copied back however it was closed, so cancelling it can also
        ' clear a previously active exoneration.
        exoneracionImpuestoActivo = ventana.exoneracionImpuestoActivo
        codigoTipoExoneracion = ventana.codigoTipoExoneracion
        codigoAutorizacionExoneracion = ventana.codigoAutorizacionExoneracion
        nombreInstitucionExoneracion = ventana.nombreInstitucionExoneracion
        porcentajeExoneracion = ventana.porcentajeExoneracion
        fechaEmisionExoneracion = ventana.fechaEmisionExoneracion

        ' The label tracks the exoneration flag and is hidden again when the dialog returns it
        ' off.
        If exoneracionImpuestoActivo Then
            lblExoneracionActiva.Visible = True
        Else
            lblExoneracionActiva.Visible = False
        End If

    End Sub

    Private Sub cbk_exonerarimp_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_exonerarimp.CheckedChanged
        ' An active exoneration wins over exempt. Unchecking here fires this handler again, but
        ' the condition is then false, so there is no loop.
        If exoneracionImpuestoActivo And cbk_exonerarimp.Checked Then
            MsgBox("La exoneración está activa, no se puede exonerar y activar 'EXENTO' a la vez. Solo se aplicará la exoneración.")
            cbk_exonerarimp.Checked = False
        End If
    End Sub

    Private Sub btn_traerpeso_Click(sender As Object, e As EventArgs) Handles btn_traerpeso.Click
        ' Reads the scale on port COM3. The text "ERROR" marks an unstable reading and leaves the
        ' quantity unchanged; any other text is taken as the weight.
        Dim peso As String = Utils.TraerPesoRomana("COM3")
        If peso = "ERROR" Then
            MsgBox("ERROR: Peso insteable, vuelva a intentarlo.")
        Else
            txtCantidad.Text = peso
        End If
    End Sub

#Region "Precio Venta default clientes"

    ''' <summary>
    ''' Sets the checkboxes from a customer's default price list. For "2" or "3" only one box is
    ''' checked, and its CheckedChanged handler clears the other and locks the price box. "1" or any
    ''' other value clears both.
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
    ''' A checked box wins over the stored default. The default is used only when it is not empty,
    ''' and "1" is the fallback, so the result is never empty.
    ''' </summary>
    Private Function ObtenerPrecioVentaDefault() As String
        Dim resultado As String
        If chkPrecioVenta2.Checked Then
            resultado = "2"
        ElseIf chkPrecioVenta3.Checked Then
            resultado = "3"
        ElseIf precioVentaDefault <> "" Then
            resultado = precioVentaDefault
        Else
            resultado = "1"
        End If

        Return resultado
    End Function

    ''' <summary>
    ''' Checking this box clears box 3, and that change runs box 3's handler, which enables the
    ''' price and clears the default. The two assignments after it come later, so the price ends up
    ''' locked and the default ends up "2". If box 3 was already unchecked, its handler does not
    ''' run.
    ''' </summary>
    Private Sub chkPrecioVenta2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta2.CheckedChanged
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

    ''' <summary>
    ''' Mirror of the handler for box 2. Box 2 is unchecked first so that the locked price and the
    ''' default "3" set afterwards win over what its handler set.
    ''' </summary>
    Private Sub chkPrecioVenta3_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta3.CheckedChanged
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

#End Region

End Class
