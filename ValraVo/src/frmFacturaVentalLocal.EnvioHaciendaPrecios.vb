' Runs the invoice form's actions after items are entered: it queues the document with the local
' sync service as an invoice, a ticket or an email-only notice, edits and deletes lines, and picks
' an affiliate or tax exoneration. It also handles keyboard navigation and price entry. The send
' handlers share one gate: with no saved payment (PagoguardadoP False),
' ValidacionesCreditoFacturaActivas can block sending, and the user is offered btnEmitir_Click
' instead. Form fields such as enviarNotificacionEmailSimplificado, precioVentaDefault, the
' exoneration values and UsuarioRolAutorizador are written here and read by later calls on the
' same form.
Imports System.Data.SqlClient
Imports AccesoLocalDB
Imports Newtonsoft.Json

Partial Public Class frmFacturaVentalLocal
    Inherits System.Windows.Forms.Form

    'DATOS CLIENTE


#Region "Exoneraciones"
#End Region

#Region "Precio"
#End Region

#Region "notificaciones"
#End Region

    ''' <summary>
    ''' Queues the document with type code "01" for Hacienda during the next sync. Unlike the email
    ''' button, it sends even when no address is found, passing an empty recipient string.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        Dim verificacionCorrecta As Boolean = True

        ' The credit check runs only when no payment was saved; a True result from
        ' ValidacionesCreditoFacturaActivas means the sale cannot go out yet.
        If PagoguardadoP = False Then 'Validar Credito
            Dim validacionCreditoFactura = ValidacionesCreditoFacturaActivas()
            If validacionCreditoFactura = True Then
                verificacionCorrecta = False
            End If
        End If

        Dim correos As String = String.Empty
        Dim existeCorreoCopia As Boolean
        If verificacionCorrecta = True Then
            If txtcopiaCorreo.Text <> String.Empty Then
                correos = txtcopiaCorreo.Text
                existeCorreoCopia = True
            End If

            Dim nombreCliente As String
            ' The generic client never receives the client's stored address: if the copy field is
            ' empty, correos stays empty and the name sent is just "Cliente".
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombreCliente = "Cliente"
            Else
                ' A typed copy address replaces vCorreoCliente rather than adding to it.
                If existeCorreoCopia = False Then
                    correos = vCorreoCliente
                End If
                nombreCliente = txtnombreCliente.Text
            End If

            '         S       ID  CONSE SUC  TER UBI TIPO_DOCU EMAIL 
            Dim procesoServicio As New FentabexToolsServiceLocal
            procesoServicio.UpdateDatosParaSincronizarFactura(id_cliente_ws, txtDocu.Text, txtsucursal.Text, txtterminal.Text, txtubicacion.Text, "01", enviarNotificacionEmailSimplificado, correos, nombreCliente, Usuario, ZonaHoraria)
            MessageBox.Show("El documento será enviado durante el proceso de sincronización.", "Enviar Factura Electrónica", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            If MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                btnEmitir_Click(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the same recipient and name pair as the send buttons and returns it under the keys
    ''' "Cliente" and "Correos". If an exception is thrown, the empty Catch swallows it and the
    ''' function falls through, returning Nothing, so callers must handle a missing dictionary.
    ''' </summary>
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)

        Dim correos As String = String.Empty
        Dim existeCorreoCopia As Boolean
        Dim listaRetornada As New Dictionary(Of String, String)

        Try
            'if para validar si hay un correo escrito en la copia'
            If txtcopiaCorreo.Text <> String.Empty Then
                correos = txtcopiaCorreo.Text
                existeCorreoCopia = True
            End If

            Dim nombreCliente As String
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombreCliente = "Cliente"
            Else
                If existeCorreoCopia = False Then
                    correos = vCorreoCliente
                End If

                nombreCliente = txtnombreCliente.Text
            End If


            listaRetornada.Add("Cliente", nombreCliente)
            listaRetornada.Add("Correos", correos)

            Return listaRetornada

        Catch ex As Exception

        End Try


    End Function

    ''' <summary>
    ''' Opens the affiliate search with the current total and, for credit sales, the chosen term,
    ''' then copies the selection back into the form's affiliate fields.
    ''' </summary>
    Private Sub btnAfiliados_Click(sender As Object, e As EventArgs) Handles btnAfiliados.Click
        If btnAfiliados.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
        Else

            Dim c As New frmBusquedaAfiliados
            ' "No aplica" marks a cash sale, so the term passed is 0. An empty total label is sent
            ' as 0 rather than being parsed.
            If txtplazocredito.Text = "No aplica" Then
                If lbltotaltotal.Text <> String.Empty Then
                    c.SetTotal(Convert.ToDecimal(lbltotaltotal.Text), 0)
                Else
                    c.SetTotal(0, 0)
                End If

            Else
                ' For credit sales, SelectedValue must convert to Int16; a missing selection makes
                ' Convert.ToInt16 fail here.
                c.SetTotal(If(lbltotaltotal.Text <> String.Empty, Convert.ToDecimal(lbltotaltotal.Text), 0D), Convert.ToInt16(txtplazocredito.SelectedValue)) 'No esta permitiendo hacer manual la factura porque no selecciona un plazo de crédito, no debe tener depósitos ya seleccionado, usar el que seleccione el vendedor'
            End If
            c.ShowDialog()

            ' The label is written before the selection is checked; the Else branch below blanks
            ' it again when no affiliate was chosen.
            lblAfiliado.Text = "AFILIADO: " & c.valueCodigoAfiliado & " - " & c.valueNombreCliente
            'AQUI SE TOMAN LOS CAMBIOS
            If c.valueCodigoAfiliado <> String.Empty Then
                lblAfiliado.Visible = True
                lblAfiliado.Enabled = True
                vLimiteAfiliado = c.valueLimiteAfiliado
                vSaldoAfiliado = c.valueSaldoeAfiliado
                vDiasAfiliado = c.valueDiasAfiliado
                vCodigoAfiliado = c.valueCodigoAfiliado
                vAfiliado = True
            Else
                lblAfiliado.Visible = False
                lblAfiliado.Enabled = False
                lblAfiliado.Text = String.Empty
                vCodigoAfiliado = String.Empty
                vAfiliado = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Queues an email of the document and requires a recipient, unlike btEnviarHacienda. Any
    ''' exception is shown to the user instead of propagating, since the whole body is inside Try.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Try

            Dim servicio As New FentabexToolsServiceLocal
            Dim verificacionCorrecta As Boolean = True

            If PagoguardadoP = False Then 'Validar Credito
                Dim validacionCreditoFactura = ValidacionesCreditoFacturaActivas()
                If validacionCreditoFactura = True Then
                    verificacionCorrecta = False
                End If
            End If

            If verificacionCorrecta = True Then

                Dim correos As String = String.Empty
                Dim existeCorreoCopia As Boolean

                If txtcopiaCorreo.Text <> String.Empty Then

                    correos = txtcopiaCorreo.Text
                    existeCorreoCopia = True
                End If

                Dim nombreCliente As String = ""

                If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    nombreCliente = "Cliente"
                Else

                    If existeCorreoCopia = False Then
                        correos = vCorreoCliente
                    End If

                    nombreCliente = txtnombreCliente.Text

                End If

                ' Stops here when neither the copy field nor the client record gives an address,
                ' which is always the case for the generic client with an empty copy field.
                If correos = String.Empty Then
                    MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Under this regime the invoice is queued as "00", never for Hacienda, with the
                    ' flag set to "1", and it stays on the form for every later call that passes
                    ' enviarNotificacionEmailSimplificado.
                    If (UsuarioRegimen = "SimplificadoSinHacienda") Then
                        enviarNotificacionEmailSimplificado = "1"
                        servicio.UpdateDatosParaSincronizarFactura(id_cliente_ws, txtDocu.Text, txtsucursal.Text, txtterminal.Text, txtubicacion.Text, "00", enviarNotificacionEmailSimplificado, correos, nombreCliente, Usuario, ZonaHoraria)
                        MessageBox.Show("El email será enviado a los corres correspondientes durante el proceso de sincronización.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else

                        '         S       ID  CONSE SUC  TER UBI TIPO_DOCU EMAIL
                        servicio.UpdateDatosParaSincronizarFactura(id_cliente_ws, txtDocu.Text, txtsucursal.Text, txtterminal.Text, txtubicacion.Text, "01", enviarNotificacionEmailSimplificado, correos, nombreCliente, Usuario, ZonaHoraria)
                        MessageBox.Show("El email será enviado a los corres correspondientes durante el proceso de sincronización.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    End If
                End If
            Else


                If MessageBox.Show("Debe realizar algún pago antes de enviar el mail. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    btnEmitir_Click(sender, e)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 5550 0100." + Environment.NewLine + Environment.NewLine +
                "Se ha producido un inconveniente: " + Environment.NewLine + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter in the product code field adds the line at once and puts the cursor back for the next
    ''' code.
    ''' </summary>
    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress

        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Queues the document as a ticket (type code "04") with an empty recipient and name, so no
    ''' copy address or client name is sent with it.
    ''' </summary>
    Private Sub btnTicketHacienda_Click(sender As Object, e As EventArgs) Handles btnTicketHacienda.Click
        If btnTicketHacienda.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
        Else
            Dim verificacionCorrecta As Boolean = True

            If PagoguardadoP = False Then 'Validar Credito
                Dim validacionCreditoFactura = ValidacionesCreditoFacturaActivas()
                If validacionCreditoFactura = True Then
                    verificacionCorrecta = False
                End If
            End If

            If verificacionCorrecta = True Then

                '         S       ID  CONSE SUC  TER UBI TIPO_DOCU
                Dim proceso As New FentabexToolsServiceLocal
                proceso.UpdateDatosParaSincronizarFactura(id_cliente_ws, txtDocu.Text, txtsucursal.Text, txtterminal.Text, txtubicacion.Text,
                            "04", enviarNotificacionEmailSimplificado, "", "", Usuario, ZonaHoraria)


                MessageBox.Show("El documento será enviado durante el proceso de sincronización.", "Enviar Tiquete", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else


                If MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    btnEmitir_Click(sender, e)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The authorizer role is reset to "03" so the new form starts without a price-change
    ''' authorization granted on this one.
    ''' </summary>
    Private Sub btn_pantallanueva_Click(sender As Object, e As EventArgs) Handles btn_pantallanueva.Click
        Me.Close()
        UsuarioRolAutorizador = "03"

        Dim pantalla As New frmFacturaVentalLocal
        pantalla.Show()
    End Sub

    ''' <summary>
    ''' An unfinished invoice (vindFactNueva "N") has its saved lines removed through
    ''' EliminarFacturaSinTerminar before the form is disposed. Other invoices are only disposed.
    ''' </summary>
    Private Sub btncerrarfac_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click
        'BORRA LOS DATOS AGREGADOS NO EMITIDOS Y CIERRA LA FACTURA'
        If MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Resetting to "03" withdraws any authorization granted while this invoice was open.
            UsuarioRolAutorizador = "03"
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in the copy-address field starts the email send, with the same checks as the button.
    ''' </summary>
    Private Sub txtcopiaCorreo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcopiaCorreo.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btnenviaremail_Click(sender, e)
            txtcopiaCorreo.Focus()
        End If
    End Sub

    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click
        ' Role "03" needs approval first. After SolicitarAutorizacionAccion returns,
        ' UsuarioRolAutorizador is read, and any value other than "03" counts as granted. Every
        ' other role is allowed directly.
        If VariablesLocales.UsuarioRol = "03" Then
            SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
            CambioPrecioCallBack(UsuarioRolAutorizador <> "03") 'Permite realizar el cambio de precio
        Else
            CambioPrecioCallBack(True)
        End If

        txtCantidad.Focus()
    End Sub

    ''' <summary>
    ''' Turns on or off, as one group, the five controls that change a line's price: description,
    ''' manual price, exempt box and the two alternate price lists.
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
    ''' Lets only digits, one decimal point and backspace into the price, with at most five
    ''' decimals. Enter adds the line first and then falls through, where it is marked handled
    ''' because it is neither a digit nor a point.
    ''' </summary>
    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress

        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        ' Backspace is accepted before the decimal limit is checked, so a price already at five
        ' decimals can still be shortened.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then 'Estas linea permiten que se pueda borrar, no las quitE
            e.Handled = False
            Exit Sub
        End If

        'DESDE AQUI COMIENZA EL CONTROL DE NUMEROS DECIMALES.
        Dim tienepunto As Boolean = False
        Dim numerodecimales As Integer = 0

        ' The count starts at the point itself, so it equals the digits after the point plus one.
        ' For "12.34567" the count reaches 6 at the last digit, 6-1 >= 5 holds, and the key is
        ' refused.
        For i As Integer = 0 To txtprecio.Text.Length - 1
            If txtprecio.Text(i) = "." Then tienepunto = True
            If tienepunto Then
                numerodecimales += 1
            End If
            ' Once the limit is reached, every further key is refused, including digits meant for
            ' the integer part, until something is deleted.
            If numerodecimales - 1 >= 5 Then
                e.Handled = True
                Exit Sub
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then 'Validacion de solo numeros.
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then 'Validacion de solo numeros.
                e.Handled = False
                Exit Sub
            End If
        End If
        ' Code 46 is the point: it is accepted only while the text has no point yet.
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then

            e.Handled = tienepunto
            Exit Sub
        End If

        e.Handled = True
    End Sub

    ''' <summary>
    ''' Delete removes the current grid line through the service and then reloads totals and lines.
    ''' The grid's own Delete handling is suppressed so the row is not removed locally.
    ''' </summary>
    Private Sub DGVFACTURA_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVFACTURA.KeyDown
        If DGVFACTURA.RowCount = 0 Then Exit Sub

        'Verificamos si lo que se presiona es la tecla suprimir.
        If e.KeyCode = Keys.Delete Then
            e.Handled = True 'evita la funcion normal de la tecla suprimir
            Dim index As Integer = DirectCast(sender, DataGridView).CurrentRow.Index 'obtiene la posicion de la fila

            Try
                Dim c As New FentabexToolsServiceLocal
                Dim CONTADOR As Integer
                CONTADOR = DGVFACTURA.CurrentCell.RowIndex

                ' The code is taken from cell 1 and the quantity from cell 3 and put into the text
                ' boxes, because the service call below reads its arguments from those boxes.
                With DGVFACTURA.Rows(CONTADOR)
                    txtcodpro.Text = .Cells(1).Value
                    txtCantidad.Text = .Cells(3).Value
                End With

                Dim comprobacion As String

                '*************** INVOCAR AL SERVICIO ******************  
                comprobacion = c.EliminarLineaFacturaPV(id_cliente_ws, txtDocu.Text, txtcodpro.Text,
                                        UsuarioUbicacion, txtCantidad.Text, Usuario, ZonaHoraria)

                ' Only the exact reply "EXITO" counts as success; any other text is shown to the
                ' user, and the fields keep the copied code and quantity.
                If comprobacion.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False

                    ' Totals are recomputed before the lines are reloaded, and the entry fields
                    ' are reset to add mode.
                    traertarifastotales()
                    CargarProductos(id_cliente_ws, txtDocu.Text)

                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    MsgBox("MENSAJE: Procesado Exitosamente")
                    txtcodpro.Focus()
                Else
                    MsgBox("MENSAJE:" + comprobacion.ToString)
                End If
            Catch ex As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")

            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            End Try
            
        End If
    End Sub

    Private Sub btn_newcliente_Click(sender As Object, e As EventArgs) Handles btn_newcliente.Click

        Dim c As New frmVerClientesESlocal
        c.ShowDialog()
    End Sub

    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        If e.KeyCode = Keys.Up Then
            btn_buscar.Focus()
        ElseIf e.KeyCode = Keys.Down Then
            txtCantidad.Focus()
        End If
    End Sub

    Private Sub txtCantidad_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCantidad.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        ElseIf e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    Private Sub txtdesccompra_KeyDown(sender As Object, e As KeyEventArgs) Handles txtdesccompra.KeyDown
        If e.KeyCode = Keys.Up Then
            txtCantidad.Focus()
        ElseIf e.KeyCode = Keys.Down Then
            txtprecio.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Up jumps back to the product code, skipping quantity and description, and Down goes to the
    ''' description.
    ''' </summary>
    Private Sub txtprecio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtprecio.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        ElseIf e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    Private Sub btn_buscar_otras_sucr_Click(sender As Object, e As EventArgs) Handles btn_buscar_otras_sucr.Click
        Dim consultaotrasucr = New frmBusquedaProduOrdenesUbicacion
        consultaotrasucr.CargarUsuarios(id_cliente_ws, "")
        consultaotrasucr.ShowDialog()
    End Sub

    ''' <summary>
    ''' An exoneration and the "Exento" box are mutually exclusive, and the exoneration needs a
    ''' client ID to be checked with Hacienda.
    ''' </summary>
    Private Sub btnAgregarExoneracion_Click(sender As Object, e As EventArgs) Handles btnAgregarExoneracion.Click

        If cbk_exonerarimp.Checked = True Then
            MsgBox("ALERTA: Exento está activo, no se puede exonerar y activar 'EXENTO' a la vez. Desactive 'Exento' y vuelva a intentar.")
            Exit Sub
        End If

        If vcedulaCliente = "" Then
            MessageBox.Show("Debe seleccionar un cliente para verificar la exoneración con hacienda.")
            Exit Sub
        End If

        Dim c = New frmExoneracionFacturaLocal
        c.cedula = vcedulaCliente
        c.frmEditar = True

        c.ShowDialog()

        ' All six values are copied back however the dialog was closed, so the dialog's state
        ' replaces the form's previous exoneration.
        exoneracionImpuestoActivo = c.exoneracionImpuestoActivo
        codigoTipoExoneracion = c.codigoTipoExoneracion
        codigoAutorizacionExoneracion = c.codigoAutorizacionExoneracion
        nombreInstitucionExoneracion = c.nombreInstitucionExoneracion
        porcentajeExoneracion = c.porcentajeExoneracion
        fechaEmisionExoneracion = c.fechaEmisionExoneracion

        If exoneracionImpuestoActivo = True Then
            lblExoneracionActiva.Visible = True
        Else
            lblExoneracionActiva.Visible = False
        End If

    End Sub

    Private Sub cbk_exonerarimp_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_exonerarimp.CheckedChanged
        ' When an exoneration is active, checking "Exento" is undone. The reset fires this handler
        ' again with Checked False, which does nothing, so there is no loop.
        If exoneracionImpuestoActivo And cbk_exonerarimp.Checked = True Then
            MsgBox("La exoneración está activa, no se puede exonerar y activar 'EXENTO' a la vez. Solo se aplicará la exoneración.")
            cbk_exonerarimp.Checked = False
        End If
    End Sub

    Private Sub btn_traerpeso_Click(sender As Object, e As EventArgs) Handles btn_traerpeso.Click
        ' Reads the scale on port "COM3"; the string "ERROR" is the failure signal, and any other
        ' reply is taken as the quantity as it stands.
        Dim peso As String = TraerPesoRomana("COM3")
        If peso = "ERROR" Then
            MsgBox("ERROR: Peso insteable, vuelva a intentarlo.")
            Exit Sub
        End If

        txtCantidad.Text = peso
    End Sub

#Region "Manejo de precios"

    ''' <summary>
    ''' Sets the price-list boxes from a code. Checking one box unchecks the other through its
    ''' CheckedChanged handler, so "2" or "3" leaves exactly one box checked, and "1" or any other
    ''' value clears both.
    ''' </summary>
    Private Sub AsignarPrecioVentaDefault(precio As String)
        Select Case (precio)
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
    ''' List 2 is checked before list 3; the handlers below keep at most one of them checked, and no
    ''' box checked means list "1".
    ''' </summary>
    Private Function ObtenerPrecioVentaDefault() As String
        If chkPrecioVenta2.Checked = True Then
            Return "2"
        ElseIf (chkPrecioVenta3.Checked = True) Then
            Return "3"
        Else
            Return "1"
        End If

    End Function

    Private Sub chkPrecioVenta2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta2.CheckedChanged

        ' The other box is unchecked first. If it was checked, its handler sets precioVentaDefault
        ' to "" and enables the price, and the lines below then overwrite both. Reversing the
        ' order would leave the default empty.
        If (chkPrecioVenta2.Checked) Then
            chkPrecioVenta3.Checked = False
            txtprecio.Text = ""
            txtprecio.Enabled = False
            precioVentaDefault = "2"
        Else
            txtprecio.Enabled = True
            ' Unchecking leaves precioVentaDefault empty, not "1", while ObtenerPrecioVentaDefault
            ' still reports "1".
            precioVentaDefault = ""
        End If

    End Sub

    Private Sub chkPrecioVenta3_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta3.CheckedChanged
        ' Mirrors the list 2 handler. The unchecking of list 2 must also come first here so its
        ' reset is overwritten by "3".
        If (chkPrecioVenta3.Checked) Then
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
