' Handles the invoice form's line entry: closing the invoice, price-change permission, keystroke
' filtering for the price box, deleting a grid line through the web service, arrow-key navigation,
' the tax authority status query, exemption selection, scale reading and price-level checkboxes.
' Permission checks share VariablesLocales.UsuarioRol and UsuarioRolAutorizador: a cashier role
' "03" triggers an authorization request, and the action goes ahead only if the authorizer role is
' no longer "03" afterwards. Deleting a line sends the code and quantity of the selected grid row
' to the service, then recomputes totals and reloads the products. The exempt checkbox and the
' exemption dialog exclude each other, and the two alternative price-level checkboxes exclude each
' other and lock the manual price box.
Partial Public Class frmFacturaVentaOtrasMonedas
    Inherits System.Windows.Forms.Form

    Private Sub btncerrarfac_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click
        ' Nothing happens unless the user answers Yes; after that the form is disposed in both
        ' branches.
        If MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Resets the authorizer role to the cashier value, so checks that compare
            ' UsuarioRolAutorizador with "03" read as refused until it is set again.
            VariablesLocales.UsuarioRolAutorizador = "03"
            ' An unfinished new invoice ("N") is removed through EliminarFacturaSinTerminar before
            ' the form goes away; any other value keeps the invoice.
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If
    End Sub
    Private Sub txtcopiaCorreo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcopiaCorreo.KeyPress
        ' Enter (code 13) sends the e-mail as if the send button had been clicked, then puts focus
        ' back here so another copy address can be typed.
        If Asc(e.KeyChar) = 13 Then
            btnenviaremail_Click(sender, e)
            Me.txtcopiaCorreo.Focus()
        End If
    End Sub
    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click
        If VariablesLocales.UsuarioRol = "03" Then 'Solicitar autorización sólo a cajeros para cambiar el precio
            ' The outcome is read from UsuarioRolAutorizador after the request returns, where "03"
            ' still means refused.
            Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
            'Consulta si el proceso de autorización fue aprobado.
            CambioPrecioCallBack(If(VariablesLocales.UsuarioRolAutorizador = "03", False, True)) 'Actualiza función dependiendo del tipo de proceso
        Else
            CambioPrecioCallBack(True) 'Actualiza la función que necesitan autorización según el rol del autorizador.
        End If
        ' Focus returns to the quantity box whether permission was granted or not.
        txtCantidad.Focus()
    End Sub
    ''' <summary>
    ''' Granting enables the description, manual price, exempt checkbox and both price-level
    ''' checkboxes. Refusing shows a message and disables only the first three, leaving the
    ''' price-level checkboxes as they are.
    ''' </summary>
    Private Sub CambioPrecioCallBack(permitir As Boolean)
        If permitir Then
            Me.txtdesccompra.Enabled = True
            Me.txtprecio.Enabled = True
            Me.cbk_exonerarimp.Enabled = True
            Me.chkPrecioVenta2.Enabled = True
            Me.chkPrecioVenta3.Enabled = True
        Else
            MsgBox("No tienes los permisos suficientes para realizar esta acción.")
            Me.txtdesccompra.Enabled = False
            Me.txtprecio.Enabled = False
            Me.cbk_exonerarimp.Enabled = False
        End If
    End Sub
    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress
        'Codigo para saltarse pagar 
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            Me.txtcodpro.Focus()
        End If
        'Para saltarse borrar
        If Convert.ToInt16(e.KeyChar).ToString() = CInt(Keys.Back) Then
            e.Handled = False
            Return
        End If
        'Para limitar los digitos despues del punto
        Dim punto As Boolean = False
        Dim contadorPos As Integer = 0
        For i As Integer = 0 To txtprecio.Text.Length - 1
            If txtprecio.Text(i) = "." Then
                punto = True
            End If
            ' Math.Min of the incremented counter and that counter minus one yields the value
            ' before incrementing, a post-increment inside one expression.
            If punto AndAlso Math.Min(Threading.Interlocked.Increment(contadorPos), contadorPos - 1) >= 5 Then
                e.Handled = True
                Return
            End If
        Next
        'Para solo permitir numeros que vengan del Cero al 9
        If Convert.ToInt16(e.KeyChar).ToString() >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
            e.Handled = False
            'Permtir un solo punto
        ElseIf Convert.ToInt16(e.KeyChar).ToString() = 46 Then
            e.Handled = punto
        Else
            ' Every other key, letters and minus included, is discarded.
            e.Handled = True
        End If
    End Sub
    Private Sub DGVFACTURA_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVFACTURA.KeyDown
        ' Deleting needs a non-empty grid, the Delete key and an invoice whose payment is not yet
        ' saved (PagoguardadoP False).
        If DGVFACTURA.RowCount <> 0 Then
            If e.KeyCode = Keys.Delete And PagoguardadoP = False Then
                ' Marking the key handled keeps the grid's own Delete processing from running. The
                ' line is removed only through the service call below.
                e.Handled = True
                Dim rowIndex As Integer = CType(sender, DataGridView).CurrentRow.Index

                Dim servicio = FentabexToolsServiceClientInstance.Instancia
                Try
                    'consulta el rol del usuario para saber si podra eliminar productos a la factura
                    Dim oServicio = FentabexToolsServiceClientInstance.Instancia
                    Dim dtEmpresa As New DataTable
                    Dim SolicitarAutorizacionEliminarLineaFactura As Boolean = False
                    ' Company settings come back as atributo/valor rows. Rows with a null atributo
                    ' are skipped, and if the setting appears more than once the last row wins.
                    ' Without the row the flag stays False and no authorization is asked.
                    dtEmpresa = oServicio.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)
                    For Each rEmpresa As DataRow In dtEmpresa.Rows
                        If Not IsDBNull(rEmpresa.Item("atributo")) Then
                            If rEmpresa.Item("atributo") = "SolicitarAutorizacionEliminarLineaFactura" Then
                                SolicitarAutorizacionEliminarLineaFactura = Convert.ToBoolean(rEmpresa.Item("valor"))
                            End If
                        End If
                    Next

                    ' Authorization is requested only when the company setting is on and the user
                    ' is a cashier, using the price-change authorization type. Apart from this
                    ' check, both branches run the same deletion steps.
                    If SolicitarAutorizacionEliminarLineaFactura And VariablesLocales.UsuarioRol = "03" Then 'Solicitar autorización sólo a cajeros del punto de venta 
                        Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                        If VariablesLocales.UsuarioRolAutorizador = "03" Then
                            MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                            Return
                        End If

                        ' Validation comes before the row is read, so a failure aborts the
                        ' deletion and shows the message ValidarCamposProducto left in
                        ' RspuestaValidacionPro.
                        ValidarCamposProducto() 'Se manda a validar todos los campos
                        If validacionPro = False Then 'Si en la validacion existe algun error no te va a dejar guardar
                            MsgBox(RspuestaValidacionPro)
                            Exit Sub
                        End If

                        '---------------------------------------------------------------------------------
                        'Trayendo codigo de la fila que se marca para enviar al procedimiento almacenado
                        '---------------------------------------------------------------------------------
                        Dim fila As Integer = DGVFACTURA.CurrentCell.RowIndex
                        ' The product code (column 1) and quantity (column 3) of the current row
                        ' are copied into the entry boxes, because the service call reads them
                        ' from there. CDec on the quantity and CInt on txtDocu throw if either is
                        ' not numeric.
                        Dim row As DataGridViewRow = DGVFACTURA.Rows(fila)
                        Me.txtcodpro.Text = row.Cells(1).Value
                        Me.txtCantidad.Text = row.Cells(3).Value
                        '-------------------------
                        'Fin traer datos gridview
                        '-------------------------
                        Dim result As String
                        'Elimine la fila del datagridview   
                        result = oServicio.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, CInt(Me.txtDocu.Text), Me.txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(Me.txtCantidad.Text), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                        ' The service signals success with the text "EXITO", and any other text is
                        ' shown as the message. On success the boxes are cleared, the totals
                        ' recomputed and the products reloaded for the invoice number in txtDocu.
                        If result.ToString() = "EXITO" Then
                            'Para limpiar las cajas de texto
                            txtCantidad.Text = ""
                            txtcodpro.Text = ""
                            txtdesccompra.Text = ""
                            txtprecio.Text = ""
                            cbk_exonerarimp.Checked = False
                            traertarifastotales()
                            'Se recargan los productos 
                            CargarProductos(VariablesLocales.id_cliente_ws, CInt(Me.txtDocu.Text))
                            ' The entry controls go back to adding mode: removal off, and adding
                            ' plus code and quantity editing on.
                            btn_quitarPro.Enabled = False
                            btn_agregarPro.Enabled = True
                            txtcodpro.Enabled = True
                            txtCantidad.Enabled = True
                            MsgBox("MENSAJE: Procesado Exitosamente")
                            txtcodpro.Focus()
                        Else
                            MsgBox("MENSAJE:" + result.ToString)
                        End If

                    Else
                        ValidarCamposProducto() 'Se manda a validar todos los campos
                        If validacionPro = False Then 'Si en la validacion existe algun error no te va a dejar guardar
                            MsgBox(RspuestaValidacionPro)
                            Exit Sub
                        End If

                        '---------------------------------------------------------------------------------
                        'Trayendo codigo de la fila que se marca para enviar al procedimiento almacenado
                        '---------------------------------------------------------------------------------
                        Dim filaG As Integer = DGVFACTURA.CurrentCell.RowIndex
                        ' Same row extraction and service call as the authorized branch.
                        Dim rowG As DataGridViewRow = DGVFACTURA.Rows(filaG)
                        Me.txtcodpro.Text = rowG.Cells(1).Value
                        Me.txtCantidad.Text = rowG.Cells(3).Value
                        '-------------------------
                        'Fin traer datos gridview
                        '-------------------------
                        Dim result As String
                        'Elimine la fila del datagridview   
                        result = oServicio.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, CInt(Me.txtDocu.Text), Me.txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(Me.txtCantidad.Text), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                        If result.ToString() = "EXITO" Then
                            'Para limpiar las cajas de texto
                            txtCantidad.Text = ""
                            txtcodpro.Text = ""
                            txtdesccompra.Text = ""
                            txtprecio.Text = ""
                            cbk_exonerarimp.Checked = False
                            traertarifastotales()
                            'Se recargan los productos 
                            CargarProductos(VariablesLocales.id_cliente_ws, CInt(Me.txtDocu.Text))
                            btn_quitarPro.Enabled = False
                            btn_agregarPro.Enabled = True
                            txtcodpro.Enabled = True
                            txtCantidad.Enabled = True
                            MsgBox("MENSAJE: Procesado Exitosamente")
                            txtcodpro.Focus()
                        Else
                            MsgBox("MENSAJE:" + result.ToString)
                        End If
                    End If
                Catch ex As TimeoutException
                    ' Only timeout, fault and communication errors are caught. Each hides the form
                    ' and aborts the service client; other exception types propagate.
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                    Me.Hide()
                    servicio.Abort()
                Catch ex As ServiceModel.FaultException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                    Me.Hide()
                    servicio.Abort()
                Catch ex As ServiceModel.CommunicationException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                    Me.Hide()
                    servicio.Abort()
                End Try
            End If
        End If
    End Sub
    Private Sub btn_newcliente_Click(sender As Object, e As EventArgs) Handles btn_newcliente.Click
        Dim nClientes As New frmVerClientesES
        nClientes.ShowDialog()
    End Sub
    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        ' Up and Down walk the boxes in the order code, quantity, description, price.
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
    Private Sub txtprecio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtprecio.KeyDown
        ' From the price box, Up jumps back to the code box rather than the description box above
        ' it, and Down returns to description.
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub
    Private Sub Btn_actualziar_estado_Click(sender As Object, e As EventArgs) Handles Btn_actualziar_estado.Click
        Dim servicio = FentabexToolsServiceClientInstance.Instancia
        Try
            ' vverClaveHacienda must hold at least 41 characters, because the call takes 2
            ' characters from index 29 and 20 from index 21 besides the whole key. A shorter or
            ' unset key throws, and the catch shows the error and leaves the label as it was.
            Dim vestado = servicio.ConsultarEstadoDocumentoHacienda(txtDocu.Text, vverClaveHacienda.Substring(29, 2), vverClaveHacienda, vverClaveHacienda.Substring(21, 20), VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & vestado.ToUpper
            ' Only these three states keep the button visible so the status can be queried again;
            ' any other answer hides it.
            Select Case vestado.ToUpper
                Case "RECIBIDO"
                    Btn_actualziar_estado.Visible = True
                Case "PROCESANDO"
                    Btn_actualziar_estado.Visible = True
                Case "CONSULTANDO"
                    Btn_actualziar_estado.Visible = True
                Case Else
                    Btn_actualziar_estado.Visible = False
            End Select
        Catch ex As Exception
            ' fallo
            MsgBox("ERROR: No se pudo consultar el estado del documento. " & ex.Message)
        End Try
    End Sub
    Private Sub btn_buscar_otras_sucr_Click(sender As Object, e As EventArgs) Handles btn_buscar_otras_sucr.Click
        Dim nBusquedaPro As New frmBusquedaProduOrdenesUbicacion
        ' The search form is loaded with an empty filter before it is shown modally.
        nBusquedaPro.CargarUsuarios(VariablesLocales.id_cliente_ws, "")
        nBusquedaPro.ShowDialog()
    End Sub
    Private Sub btnAgregarExoneracion_Click(sender As Object, e As EventArgs) Handles btnAgregarExoneracion.Click
        ' The exemption and the exempt checkbox exclude each other, so the exempt checkbox must be
        ' cleared first.
        If Me.cbk_exonerarimp.Checked = True Then
            MsgBox("ALERTA: Exento está activo, no se puede exonerar y activar 'EXENTO' a la vez. Desactive 'Exento' y vuelva a intentar.")
            Exit Sub
        End If
        ' A client ID is required because the dialog receives it to look up the exemption.
        If Me.vcedulaCliente = "" Then
            MessageBox.Show("Debe seleccionar un cliente para verificar la exoneración con hacienda.")
            Exit Sub
        Else
            Dim exoneracionList As New frmExoneracionFactura
            exoneracionList.cedula = Me.vcedulaCliente
            exoneracionList.frmEditar = True
            exoneracionList.ShowDialog()
            ' After the modal dialog closes, all six exemption fields are copied back however it
            ' was closed, so they hold the dialog's values at that moment.
            Me.exoneracionImpuestoActivo = exoneracionList.exoneracionImpuestoActivo
            Me.codigoTipoExoneracion = exoneracionList.codigoTipoExoneracion
            Me.codigoAutorizacionExoneracion = exoneracionList.codigoAutorizacionExoneracion
            Me.nombreInstitucionExoneracion = exoneracionList.nombreInstitucionExoneracion
            Me.porcentajeExoneracion = exoneracionList.porcentajeExoneracion
            Me.fechaEmisionExoneracion = exoneracionList.fechaEmisionExoneracion
            ' The label just mirrors the copied flag.
            If Me.exoneracionImpuestoActivo = True Then
                Me.lblExoneracionActiva.Visible = True
            Else
                Me.lblExoneracionActiva.Visible = False
            End If
        End If
    End Sub
    Private Sub cbk_exonerarimp_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_exonerarimp.CheckedChanged
        ' Checking exempt while an exemption is active is undone. Setting Checked to False raises
        ' this handler again, but the condition then fails, so it does not loop.
        If Me.exoneracionImpuestoActivo = True And Me.cbk_exonerarimp.Checked = True Then
            MsgBox("La exoneración está activa, no se puede exonerar y activar 'EXENTO' a la vez. Solo se aplicará la exoneración.")
            Me.cbk_exonerarimp.Checked = False
            Exit Sub
        End If
    End Sub
    Private Sub btn_traerpeso_Click(sender As Object, e As EventArgs) Handles btn_traerpeso.Click
        ' The scale reading comes back as text. "ERROR" leaves the quantity unchanged; any other
        ' text becomes the quantity without further checks.
        Dim peso = Utils.TraerPesoRomana("COM3")
        If peso = "ERROR" Then
            MsgBox("ERROR: Peso insteable, vuelva a intentarlo.")
            Exit Sub
        End If

        txtCantidad.Text = peso
    End Sub
    ''' <summary>
    ''' "2" or "3" checks one box, and the CheckedChanged handlers uncheck the other and lock the
    ''' price box. "1" or any other value clears both, which re-enables the price box if one was
    ''' checked. This pairs with ObtenerPrecioVentaDefault.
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
    Private Function ObtenerPrecioVentaDefault() As String
        Dim precio As String
        ' Level 2 is tested first, so it wins if both boxes are checked. With neither checked the
        ' result is "1", while precioVentaDefault holds "" in that case.
        If chkPrecioVenta2.Checked = True Then
            precio = "2"
        Else
            If chkPrecioVenta3.Checked = True Then
                precio = "3"
            Else
                precio = "1"
            End If
        End If
        Return precio
    End Function
    Private Sub chkPrecioVenta2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta2.CheckedChanged
        If chkPrecioVenta2.Checked = True Then
            ' The other box is unchecked first. Its handler re-enables the price box and clears
            ' precioVentaDefault, and the lines below then overwrite that with a disabled box and
            ' "2". Placing this uncheck after them would leave the price box enabled with
            ' precioVentaDefault empty.
            chkPrecioVenta3.Checked = False
            txtprecio.Text = ""
            txtprecio.Enabled = False
            precioVentaDefault = "2"
        Else
            ' Unchecking re-enables manual price entry and clears the stored level instead of
            ' setting it to "1".
            txtprecio.Enabled = True
            precioVentaDefault = ""
        End If
    End Sub

    Private Sub chkPrecioVenta3_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta3.CheckedChanged
        If chkPrecioVenta3.Checked = True Then
            ' Mirrors the level-2 handler and depends on the same ordering.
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
