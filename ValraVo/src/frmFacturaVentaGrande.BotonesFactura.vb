' Drives the large sales-invoice form's buttons and keys: sending the document to Hacienda and
' refreshing its state, closing or reopening the form, price-change and line-deletion permissions,
' and arrow-key navigation. It also filters price-field input, keeps tax exemption and exoneration
' apart, reads a scale weight and switches between price lists. Handlers share form-level state
' from the rest of the partial class, such as id_cliente_ws, txtDocu, PagoguardadoP,
' UsuarioRolAutorizador, vverClaveHacienda and the exoneration fields. The key stored by
' btnTicketHacienda_Click is what Btn_actualziar_estado_Click later queries, so the send must
' happen first.
Imports System.Data
Imports ValraVo.WSwolkPV
Imports System.Drawing

Partial Public Class frmFacturaVentaGrande
    Inherits System.Windows.Forms.Form


#Region "Botones"

    ''' <summary>
    ''' Validates the issuer data, gets a key and state for the document, starts processing and sets
    ''' labels and buttons from that state. Service calls go through the client returned by
    ''' Instancia. Any of the three caught service exceptions shows a message and aborts that
    ''' client.
    ''' </summary>
    Private Sub btnTicketHacienda_Click(sender As Object, e As EventArgs) Handles btnTicketHacienda.Click
        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            ' The handler is also reachable by a direct call, so a disabled button is checked here
            ' and not only by the control.
            If (Not btnTicketHacienda.Enabled) Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If

            ' Payment counts as done unless it has not been saved and credit validations are
            ' active. Only in that case is sending blocked.
            Dim pagoRealizado As Boolean = True
            If Not PagoguardadoP Then
                If Utils.ValidacionesCreditoFacturaActivas Then
                    pagoRealizado = False
                End If
            End If
            Dim resultadoValidacion As String
            ' An empty string means the issuer data passed validation. Any other text is the list
            ' of problems shown at the bottom of this method.
            resultadoValidacion = client.ValidarDatosHacienda(id_cliente_ws)
            Dim dtEmisor As DataTable
            dtEmisor = client.ObtenerDatosEmisor(id_cliente_ws)
            If resultadoValidacion = String.Empty Then
                If pagoRealizado Then
                    ' Branch and terminal are left-padded with zeros, so branch "1" becomes "001"
                    ' and terminal "2" becomes "00002". The returned dictionary is read for its
                    ' "Clave" and "Estado" entries.
                    Dim resultadoClave As Dictionary(Of String, String) = client.ObtenerClaveFacturaYEstado(id_cliente_ws, Me.txtDocu.Text, "04", UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, String.Empty, dtEmisor, String.Empty, ZonaHoraria, Usuario)
                    ' Processing starts asynchronously with the key just obtained. The state shown
                    ' below is the one returned by the previous call, not a result of this
                    ' processing.
                    client.ProcesarDocHaciendaSFAsync(id_cliente_ws, Me.txtDocu.Text, "04", UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, String.Empty, String.Empty, resultadoClave("Clave"), ZonaHoraria, Usuario, True)
                    ' The key is kept on the form so the state-refresh button can query it later.
                    vverClaveHacienda = resultadoClave("Clave")
                    vverEstadoHacienda = resultadoClave("Estado")
                    ' With a key present, any of the six listed states shows key and state and
                    ' locks the client and line groups, so the invoice can no longer be edited.
                    If vverClaveHacienda <> String.Empty Then
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " + vverClaveHacienda + Environment.NewLine + "Estado: " + vverEstadoHacienda
                                lblHacienda.Visible = True
                                grbClientes.Enabled = False
                                grbdatoslinea.Enabled = False
                        End Select
                        ' Only the three non-final states show the refresh button. ACEPTADO,
                        ' RECHAZADO and ERROR are treated as settled.
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select
                    End If
                    ' The six known states disable both send buttons to prevent a second
                    ' submission. ENVIANDO, FIRMANDO and unknown states re-enable them, and an
                    ' unknown state also shows an error.
                    Select Case resultadoClave("Estado")
                        Case "RECIBIDO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "PROCESANDO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "ACEPTADO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "RECHAZADO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "ERROR"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "CONSULTANDO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "ENVIANDO"
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                        Case "FIRMANDO"
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                        Case Else
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select
                Else
                    ' Answering Yes runs the emit/payment handler with the same arguments. The
                    ' send is not retried afterwards, so the user must press this button again.
                    If MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        btnEmitir_Click(sender, e)
                    End If
                End If
            Else
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" + Environment.NewLine + Environment.NewLine + resultadoValidacion + Environment.NewLine + Environment.NewLine + "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + Environment.NewLine + "Estos cambios solo los puede realizar el administrador del sistema.")
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            client.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            client.Abort()
        Catch ex_commProblem As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            client.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Closes this form and opens a fresh instance. Resetting UsuarioRolAutorizador to "03" means a
    ''' permission granted on this screen does not carry over, since the checks treat "03" as not
    ''' authorized.
    ''' </summary>
    Private Sub btn_pantallanueva_Click(sender As Object, e As EventArgs) Handles btn_pantallanueva.Click
        Me.Close()
        UsuarioRolAutorizador = "03"
        Dim crear As frmFacturaVentaGrande = New frmFacturaVentaGrande
        crear.Show()
    End Sub

    ''' <summary>
    ''' Asks for confirmation first. On Yes it resets the authorizer role, and an invoice marked "N"
    ''' is deleted as unfinished before the form is disposed. Both paths dispose the form.
    ''' </summary>
    Private Sub btncerrarfac_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click
        Dim opcion As Integer
        opcion = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If opcion = DialogResult.Yes Then
            UsuarioRolAutorizador = "03"
        Else
            Exit Sub
        End If

        If vindFactNueva = "N" Then
            EliminarFacturaSinTerminar()
            Me.Dispose()
        Else
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the copy-address box sends the e-mail and then returns focus to the box for another
    ''' address.
    ''' </summary>
    Private Sub txtcopiaCorreo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcopiaCorreo.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btnenviaremail_Click(sender, e)
            txtcopiaCorreo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Users with role "03" must request authorization. SolicitarAutorizacionAccion is expected to
    ''' leave UsuarioRolAutorizador different from "03" when authorization is granted. Other roles
    ''' are allowed directly.
    ''' </summary>
    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click
        If UsuarioRol = "03" Then
            SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
            CambioPrecioCallBack(UsuarioRolAutorizador <> "03")
        Else
            CambioPrecioCallBack(True)
        End If

        txtCantidad.Focus()
    End Sub

    ''' <summary>
    ''' Enables or disables, as one group, every control that can change a line's price or tax:
    ''' description, price, exempt flag and the two price-list options.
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

    ''' <summary>
    ''' Enter adds the product. Backspace is always let through. Any other key is refused once the
    ''' text already holds a dot followed by five characters, so "1.2345" still accepts a fifth
    ''' decimal but "1.23456" accepts nothing more. Digits pass, and a dot passes only if none
    ''' exists yet.
    ''' </summary>
    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else
            Dim existPunto As Boolean = False
            Dim countDecimal As Integer = 0
            For i As Integer = 0 To txtprecio.Text.Length - 1
                If txtprecio.Text(i) = "." Then
                    existPunto = True
                End If

                If existPunto Then
                    ' Interlocked.Increment returns the new count, and the Min picks the value
                    ' before the increment. The dot itself is counted as 0, so the fifth character
                    ' after the dot reaches 5 and blocks the key.
                    If Math.Min(System.Threading.Interlocked.Increment(countDecimal), countDecimal - 1) >= 5 Then
                        e.Handled = True
                        Return
                    End If
                End If

            Next
            ' Key codes 48 to 57 are the digits 0 to 9, and 46 is the dot. Enter (13) falls into
            ' the final block, which marks it handled after the add has already run.
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                    e.Handled = False
                Else
                    If Convert.ToInt16(e.KeyChar).ToString() = 46 Then 'Cuando es punto
                        e.Handled = existPunto
                    Else
                        e.Handled = True
                    End If
                End If
            Else
                If Convert.ToInt16(e.KeyChar).ToString() = 46 Then 'Cuando es punto
                    e.Handled = existPunto
                Else
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Delete removes the selected line through the service, but only while the payment is unsaved.
    ''' Handled is set so the grid does not remove the row on its own.
    ''' </summary>
    Private Sub DGVFACTURA_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVFACTURA.KeyDown
        If DGVFACTURA.RowCount = 0 Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Delete And PagoguardadoP = False Then
            e.Handled = True
            Dim index As Integer = CType(sender, DataGridView).CurrentRow.Index
            Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Objetos As String

            Try
                Dim objWs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim dtConfiguracion As New DataTable
                Dim SolicitarAutorizacionEliminarLineaFactura As Boolean = False
                dtConfiguracion = objWs.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)

                ' The company settings are attribute/value rows. Only a row named
                ' SolicitarAutorizacionEliminarLineaFactura turns on authorization, and its value
                ' must convert to Boolean.
                For Each row As DataRow In dtConfiguracion.Rows
                    If Not IsDBNull(row.Item("atributo")) Then
                        If row.Item("atributo") = "SolicitarAutorizacionEliminarLineaFactura" Then
                            SolicitarAutorizacionEliminarLineaFactura = Convert.ToBoolean(row.Item("valor"))
                        End If
                    End If
                Next

                ' When that setting is on, role "03" must obtain authorization first. The
                ' authorization type requested is the same one used for price changes.
                If SolicitarAutorizacionEliminarLineaFactura And UsuarioRol = "03" Then
                    SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                    If UsuarioRolAutorizador = "03" Then
                        MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                    Else
                        ' Validation runs on the text boxes as they are, before they are filled
                        ' from the selected row.
                        Call ValidarCamposProducto()
                        If validacionPro = True Then
                            Dim columnindex As Integer = Me.DGVFACTURA.CurrentCell.RowIndex
                            Dim row As DataGridViewRow = Me.DGVFACTURA.Rows(columnindex) ' en caso de que necesites referencia la fila
                            ' Cell 1 supplies the product code and cell 3 the quantity. The
                            ' service receives them through the text boxes, which are then cleared
                            ' on success.
                            Me.txtcodpro.Text = row.Cells(1).Value
                            Me.txtCantidad.Text = row.Cells(3).Value
                            Objetos = objWs.EliminarLineaFacturaPV(id_cliente_ws, txtDocu.Text, txtcodpro.Text, UsuarioUbicacion, Me.txtCantidad.Text, Usuario, ZonaHoraria)

                            ' Only the exact text "EXITO" counts as success. Then the inputs are
                            ' cleared, totals recalculated and grid lines reloaded from the
                            ' service, and the form is set back to adding products.
                            If (Objetos.ToString = "EXITO") Then

                                txtCantidad.Text = ""
                                txtcodpro.Text = ""
                                txtdesccompra.Text = ""
                                txtprecio.Text = ""
                                cbk_exonerarimp.Checked = False
                                traertarifastotales()
                                CargarProductos(id_cliente_ws, txtDocu.Text)
                                btn_quitarPro.Enabled = False
                                btn_agregarPro.Enabled = True
                                txtcodpro.Enabled = True
                                txtCantidad.Enabled = True
                                MsgBox("MENSAJE: Procesado Exitosamente")
                                txtcodpro.Focus()
                            Else
                                MsgBox("MENSAJE:" + Objetos.ToString)
                            End If
                        Else
                            MsgBox(RspuestaValidacionPro)
                        End If
                    End If
                Else
                    ' Without the authorization setting, or for roles other than "03", the
                    ' deletion runs directly with the same steps as the authorized path.
                    Call ValidarCamposProducto()
                    If validacionPro = True Then
                        Dim columnindex As Integer = Me.DGVFACTURA.CurrentCell.RowIndex
                        Dim row As DataGridViewRow = Me.DGVFACTURA.Rows(columnindex) ' en caso de que necesites referencia la fila
                        Me.txtcodpro.Text = row.Cells(1).Value
                        Me.txtCantidad.Text = row.Cells(3).Value
                        Objetos = objWs.EliminarLineaFacturaPV(id_cliente_ws, txtDocu.Text, txtcodpro.Text, UsuarioUbicacion, Me.txtCantidad.Text, Usuario, ZonaHoraria)

                        If (Objetos.ToString = "EXITO") Then

                            txtCantidad.Text = ""
                            txtcodpro.Text = ""
                            txtdesccompra.Text = ""
                            txtprecio.Text = ""
                            cbk_exonerarimp.Checked = False
                            traertarifastotales()
                            CargarProductos(id_cliente_ws, txtDocu.Text)
                            btn_quitarPro.Enabled = False
                            btn_agregarPro.Enabled = True
                            txtcodpro.Enabled = True
                            txtCantidad.Enabled = True
                            MsgBox("MENSAJE: Procesado Exitosamente")
                            txtcodpro.Focus()
                        Else
                            MsgBox("MENSAJE:" + Objetos.ToString)
                        End If
                    Else
                        MsgBox(RspuestaValidacionPro)
                    End If
                End If
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                client.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                client.Abort()
            Catch ex_commProblem As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                client.Abort()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Opens the client maintenance form modally. Nothing from it is read back here.
    ''' </summary>
    Private Sub btn_newcliente_Click(sender As Object, e As EventArgs) Handles btn_newcliente.Click
        Dim clienteform As frmVerClientesES
        clienteform = New frmVerClientesES
        clienteform.ShowDialog()
    End Sub

    ''' <summary>
    ''' Up and Down move between the line-entry fields: search button, code, quantity, description
    ''' and price.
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
    ''' From the price field, Up goes back to the code field rather than the description.
    ''' </summary>
    Private Sub txtprecio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtprecio.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Queries Hacienda for the current state of the stored key and updates the label. Any
    ''' exception is shown as a message.
    ''' </summary>
    Private Sub Btn_actualziar_estado_Click(sender As Object, e As EventArgs) Handles Btn_actualziar_estado.Click

        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim resultadoEstado As String

            ' The key must be at least 41 characters for these Substring calls. Any exception,
            ' including a missing or short key, is reported and leaves the label unchanged.
            resultadoEstado = client.ConsultarEstadoDocumentoHacienda(Me.txtDocu.Text, vverClaveHacienda.Substring(29, 2), vverClaveHacienda, vverClaveHacienda.Substring(21, 20), id_cliente_ws, Usuario, ZonaHoraria)

            ' The state is upper-cased before display and comparison, so a lowercase reply such as
            ' "aceptado" still matches.
            lblHacienda.Text = "Clave: " + vverClaveHacienda + Environment.NewLine + "Estado: " + resultadoEstado.ToUpper
            Select Case resultadoEstado.ToUpper
                ' The refresh button stays visible only while the document is in one of the three
                ' non-final states.
                Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                    Btn_actualziar_estado.Visible = True
                Case Else
                    Btn_actualziar_estado.Visible = False
            End Select

        Catch ex As Exception
            MsgBox("MENSAJE: No se pudo actualizar el estado del documento. " + ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Opens the search across locations modally, loaded with an empty filter.
    ''' </summary>
    Private Sub btn_buscar_otras_sucr_Click(sender As Object, e As EventArgs) Handles btn_buscar_otras_sucr.Click
        Dim buscaProducSucurForm = New frmBusquedaProduOrdenesUbicacion
        buscaProducSucurForm.CargarUsuarios(id_cliente_ws, "")
        buscaProducSucurForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Exoneration and the exempt flag cannot both apply, and a client ID is needed to check the
    ''' exoneration. The modal dialog blocks, so its six exoneration values are copied back only
    ''' after it closes.
    ''' </summary>
    Private Sub btnAgregarExoneracion_Click(sender As Object, e As EventArgs) Handles btnAgregarExoneracion.Click
        If cbk_exonerarimp.Checked Then
            MsgBox("ALERTA: Exento está activo, no se puede exonerar y activar 'EXENTO' a la vez. Desactive 'Exento' y vuelva a intentar.")
            Return
        End If

        If vcedulaCliente = "" Then
            MessageBox.Show("Debe seleccionar un cliente para verificar la exoneración con hacienda.")
            Return
        End If

        Dim formExo = New frmExoneracionFactura
        formExo.cedula = vcedulaCliente
        formExo.frmEditar = True
        formExo.ShowDialog()

        exoneracionImpuestoActivo = formExo.exoneracionImpuestoActivo
        codigoTipoExoneracion = formExo.codigoTipoExoneracion
        codigoAutorizacionExoneracion = formExo.codigoAutorizacionExoneracion
        nombreInstitucionExoneracion = formExo.nombreInstitucionExoneracion
        porcentajeExoneracion = formExo.porcentajeExoneracion
        fechaEmisionExoneracion = formExo.fechaEmisionExoneracion


        ' The label shows only when the dialog reports an active exoneration, and clearing it
        ' there hides the label again.
        If exoneracionImpuestoActivo Then
            lblExoneracionActiva.Visible = True
        Else
            lblExoneracionActiva.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Checking exempt while an exoneration is active is undone at once. That uncheck raises this
    ''' event again with Checked False, which does nothing.
    ''' </summary>
    Private Sub cbk_exonerarimp_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_exonerarimp.CheckedChanged
        If exoneracionImpuestoActivo And cbk_exonerarimp.Checked Then
            MsgBox("La exoneración está activa, no se puede exonerar y activar 'EXENTO' a la vez. Solo se aplicará la exoneración.")
            cbk_exonerarimp.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Reads the weight from the scale on port COM3. The text "ERROR" means an unstable reading.
    ''' Any other text is placed in the quantity field as it was returned.
    ''' </summary>
    Private Sub btn_traerpeso_Click(sender As Object, e As EventArgs) Handles btn_traerpeso.Click
        Dim peso As String

        peso = TraerPesoRomana("COM3")

        If peso = "ERROR" Then
            MsgBox("ERROR: Peso insteable, vuelva a intentarlo.")
            Exit Sub
        End If

        txtCantidad.Text = peso
    End Sub

    ''' <summary>
    ''' Sets the price-list options from a code. "2" or "3" checks one option, and that option's
    ''' handler clears the other. "1" or any other code clears both.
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
    ''' Reverse of AsignarPrecioVentaDefault: an unchecked pair maps to "1". Option 2 is tested
    ''' first, though the handlers below keep the two exclusive.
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

#End Region

    ''' <summary>
    ''' Unchecking option 3 first may run its handler, which re-enables the price field and clears
    ''' precioVentaDefault. The following lines then run and win, so the final state is a disabled,
    ''' empty price with "2".
    ''' </summary>
    Private Sub chkPrecioVenta2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta2.CheckedChanged
        If chkPrecioVenta2.Checked Then
            chkPrecioVenta3.Checked = False
            txtprecio.Text = ""
            txtprecio.Enabled = False
            precioVentaDefault = "2"
        Else
            txtprecio.Enabled = True
            ' Unchecking leaves precioVentaDefault empty rather than "1" and re-enables manual
            ' price entry.
            precioVentaDefault = ""

        End If
    End Sub

    ''' <summary>
    ''' Mirrors option 2: choosing list 3 clears list 2 first, and the lines after it override that
    ''' handler's side effects, leaving the price disabled and "3".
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
End Class
