' Handles the supplier debit-note form: header creation, line entry, totals, final save and e-mail
' delivery, all through calls on the web-service client returned by
' `FentabexToolsServiceClientInstance.Instancia`. `PrepararPantallaNotaDebito` checks the company
' data and the user's branch and terminal, then `CargarEncabezadoNC` creates the note header and
' stores its number in `txt_n_nc`. Lines are added through `btn_agregarPro_Click`, and totals are
' refreshed after each one. `GuardarFacturaCompleta` then sets `vIdNotaCredito`, which the e-mail
' handler uses to find the tax-authority record. State moves between steps through form fields
' such as `vISNCNueva`, `validacionPro` and `RspuestaValidacionPro`.
Imports System.ServiceModel
Imports FontAwesome.Sharp
Imports Newtonsoft.Json
Imports Formatting = Newtonsoft.Json.Formatting

Partial Public Class frmNDProveedor
    Inherits System.Windows.Forms.Form

    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim objetoWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim copiaCorreo As String = String.Empty
            Dim estadoEvioCorreo As Boolean
            Dim existeCopiaCorreo As Boolean

            ' Table 7 of the ticket data set supplies the customer's main address (`correo`) and
            ' extra addresses (`correos_copia`); a missing row, a DBNull or a blank value counts
            ' as no address.
            Dim vDatosTicket As DataSet = objetoWS.ProcesoImprimirTicket(id_cliente_ws, txtDocu.Text)

            If vDatosTicket.Tables(7).Rows.Count > 0 AndAlso Not IsDBNull(vDatosTicket.Tables(7).Rows(0)("correo")) AndAlso vDatosTicket.Tables(7).Rows(0)("correo") <> "" Then
                vCorreoCliente = vDatosTicket.Tables(7).Rows(0)("correo")
            Else
                vCorreoCliente = String.Empty
            End If

            If vDatosTicket.Tables(7).Rows.Count > 0 AndAlso Not IsDBNull(vDatosTicket.Tables(7).Rows(0)("correos_copia")) AndAlso vDatosTicket.Tables(7).Rows(0)("correos_copia") <> "" Then
                If vCorreoCliente = String.Empty Then
                    vCorreoCliente = vDatosTicket.Tables(7).Rows(0)("correos_copia")
                Else
                    vCorreoCliente = vCorreoCliente & "," & vDatosTicket.Tables(7).Rows(0)("correos_copia")
                End If
            End If

            If txtcopiaCorreo.Text <> String.Empty Then
                copiaCorreo = txtcopiaCorreo.Text
                existeCopiaCorreo = True
            End If

            Dim nombreCliente As String

            ' For the generic customer, the stored customer addresses are ignored and only the
            ' manually typed copy address is used. The greeting name also becomes "Cliente".
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombreCliente = "Cliente"
            Else
                If existeCopiaCorreo Then
                    If vCorreoCliente <> String.Empty Then
                        copiaCorreo = copiaCorreo & "," & vCorreoCliente
                    End If
                Else
                    copiaCorreo = vCorreoCliente
                End If

                nombreCliente = txtnombreCliente.Text
            End If

            If copiaCorreo = String.Empty Then
                MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The merged recipient list is saved on the document before the tax status is checked,
            ' so it is stored even when sending is refused below.
            objetoWS.ActualizaCorreoDocumento(id_cliente_ws, txtDocu.Text, copiaCorreo, "04", Usuario, ZonaHoraria)

            Dim docHacienda As DataTable = objetoWS.SelectDocumentoHacienda(id_cliente_ws, vIdNotaCredito)

            Dim datosEmisor As DataTable = objetoWS.ObtenerDatosEmisor(id_cliente_ws)

            ' The simplified regime sends without any tax-authority record. Every other regime
            ' needs an existing record that is not "RECHAZADO", and its XML documents, consecutive
            ' number, key and state go into the mail.
            If UsuarioRegimen = "SimplificadoSinHacienda" Then
                estadoEvioCorreo = objetoWS.NotificationMailSimplificado(ConstNotaDebito, copiaCorreo, vIdNotaCredito, vIdNotaCredito, Date.Now.ToString, datosEmisor, nombreCliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
            ElseIf docHacienda.Rows.Count = 0 Then
                MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf docHacienda.Rows(0)("estado") = "RECHAZADO" Then
                MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                estadoEvioCorreo = objetoWS.NotificationMail(ConstNotaDebito, copiaCorreo, vIdNotaCredito, docHacienda.Rows(0)("xml_documento"), docHacienda.Rows(0)("xml_respuesta_hacienda"), docHacienda.Rows(0)("num_consecutivo"), docHacienda.Rows(0)("fecha_envio"), docHacienda.Rows(0)("estado"), docHacienda.Rows(0)("clave"), datosEmisor, nombreCliente, "RPTNotaDebito", id_cliente_ws, Usuario, ZonaHoraria)
            End If


            If estadoEvioCorreo Then
                MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5550 0100", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            ' Any exception aborts the service client's channel before the message is shown.
            objetoWS.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 5550 0100." & Environment.NewLine & Environment.NewLine & "Se ha producido un inconveniente: " & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True once the screen is ready. It returns False when the branch or terminal check
    ''' fails or company data is incomplete. When `vISNCNueva` is already True, no Return is reached
    ''' and the Boolean default False comes back.
    ''' </summary>
    Public Function PrepararPantallaNotaDebito() As Boolean
        Dim objetoWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        If vISNCNueva = False Then
            If IIf(pantallaOrigen = "Factura", True, False) Then

                ' The returned text lists company-data inconsistencies; only an empty result lets
                ' the note proceed.
                Dim DatosEmpresa As String = objetoWS.ValidarDatosEmpresa(id_cliente_ws)
                If DatosEmpresa = "" Then


                    ' The form's branch and terminal must both match the logged-in user's before a
                    ' header is created.
                    If Not (txtsucursal.Text = UsuarioSucursal) Or Not (txtterminal.Text = UsuarioTerminal) Then
                        MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de Débito y enviarla a Hacienda")
                        Return False
                    Else
                        CargarEncabezadoNC()
                    End If

                Else
                    MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine &
                           DatosEmpresa & Environment.NewLine & Environment.NewLine &
                           "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine &
                           "Estos cambios solo los puede realizar el administrador del sistema.")
                    Return False
                End If
                txtcodpro.Focus()
                txtcodpro.Focus()
            Else
                ' When the screen was not opened from an invoice, the line-entry group stays
                ' disabled and no header is created.
                grbdatoslinea.Enabled = False
            End If
            Return True
        End If
    End Function

    ''' <summary>
    ''' Asks the service to start a debit note for the document in `txtDocu`, using placeholder
    ''' values for fields that are only known when saving. A positive result is the new note number.
    ''' Zero or a negative value ends with a message, and the form may close.
    ''' </summary>
    Public Sub CargarEncabezadoNC()

        Dim objetoWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim id_facturaPV As Integer = objetoWS.ProcesoNDParcialesProveedores(id_cliente_ws, txtDocu.Text, 0, "0", "", "",
                                                                 UsuarioSucursal, UsuarioTerminal, UsuarioUbicacion, "",
                                       txtFormaPago.SelectedValue, CBMotivosNC.SelectedValue, "", 0, "", "", 0, txtobservacionNC.Text,
                                       vindFactNueva, Nothing, ZonaHoraria, Usuario)
            ' Zero while `vISNCNueva` is False means the invoice already has an annulment debit
            ' note. Zero with `vISNCNueva` True is treated as success.
            If id_facturaPV = 0 And vISNCNueva = False Then
                MsgBox("MENSAJE: Factura ya tiene ND de anulación")
                Me.Close()

            ElseIf id_facturaPV < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()

            ElseIf id_facturaPV = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else

                grbdatoslinea.Enabled = True
                txt_n_nc.Text = id_facturaPV.ToString()
                txtsucursal.Text = UsuarioSucursal
                txtterminal.Text = UsuarioTerminal
                txtubicacion.Text = UsuarioUbicacion
                ' Print, e-mail and send stay disabled until the note is saved. Lines and totals
                ' are loaded for the new number, and `vISNCNueva` is set so this branch is not
                ' repeated.
                txtplazocredito.Enabled = False
                btnImprimir.Enabled = False
                btnenviaremail.Enabled = False
                btEnviarHacienda.Enabled = False
                CargarProductosND(id_cliente_ws, txt_n_nc.Text)
                traertarifastotalesND()
                vISNCNueva = True
                btnEmitir.Text = ("GUARDAR | EMITIR")
                txtcodpro.Focus()
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objetoWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objetoWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            objetoWS.Abort()
        End Try
    End Sub

    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click

        If btn_buscar.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
        Else
            ' The modal search dialog returns the chosen product code, location and purchase
            ' price. The line fields are then reset for a new entry, and removal is disabled.
            Dim varjson As frmBusquedaProdu = New frmBusquedaProdu()

            varjson.ShowDialog()
            txtcodpro.Text = varjson.valuePro
            vLocalizacion = varjson.valueLocali
            txtprecio.Text = CType(varjson.valuePrecioCompra, String)
            btn_agregarPro.Enabled = True
            btn_quitarPro.Enabled = False
            txtcodpro.Enabled = True
            txtCantidad.Enabled = True
            txtCantidad.Text = ""
            txtdesccompra.Text = ""
            cbk_exonerarimp.Checked = False
            txtcodpro.Focus()
        End If

    End Sub

    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click
        If btn_cambioprecio.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
        Else
            ' Role "03" needs another user's authorization. `UsuarioRolAutorizador` is preset to
            ' "03`, so if the login dialog leaves it unchanged, permission is denied and discount,
            ' price and exoneration stay locked.
            If UsuarioRol = "03" Then
                Dim vFormAutoLogin As LoginAutorizacion = New LoginAutorizacion()
                UsuarioRolAutorizador = "03"
                vFormAutoLogin.ShowDialog()
                If UsuarioRolAutorizador = "03" Then
                    MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                    txtdesccompra.Enabled = False
                    txtprecio.Enabled = False
                    cbk_exonerarimp.Enabled = False
                Else
                    txtdesccompra.Enabled = True
                    txtprecio.Enabled = True
                    cbk_exonerarimp.Enabled = True
                End If
            Else
                txtdesccompra.Enabled = True
                txtprecio.Enabled = True
                cbk_exonerarimp.Enabled = True
            End If
            txtCantidad.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fills the subtotal, discount, tax and total labels from the first row of table 0 returned
    ''' for the current note and document. That row must exist: an empty table raises an exception
    ''' these handlers do not catch. Totals in other currencies are loaded afterwards.
    ''' </summary>
    Private Sub traertarifastotalesND()
        Dim objetoWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim WS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim return_Dataset As New DataSet

            return_Dataset = WS.SelectNDTotalesProveedores(id_cliente_ws, UsuarioUbicacion, txt_n_nc.Text, txtDocu.Text)

            lblsubtotal1.Text = return_Dataset.Tables(0).Rows(0).Item("SUBTOTAL").ToString()
            lbldescuentos.Text = return_Dataset.Tables(0).Rows(0).Item("MONDESCUENTO").ToString()
            lblsubtotal2.Text = return_Dataset.Tables(0).Rows(0).Item("SUBTOTALDESC").ToString()
            lblimpuestos.Text = return_Dataset.Tables(0).Rows(0).Item("MONIMPUESTO").ToString()
            lbltotaltotal.Text = return_Dataset.Tables(0).Rows(0).Item("TOTALFINAL").ToString()

            'cargar totales de otras monedas
            CargarTotalesOtrasMonedas()

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objetoWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objetoWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            objetoWS.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Saves the note with its full header data through the same service call used to create the
    ''' header, now passing the existing note number from `txt_n_nc`. Here a result of zero means
    ''' success.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String,
                                      ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String,
                                      ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer,
                                      ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal,
                                      ByVal observaciones As String, ByVal isguardado As String)
        Dim objetoWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim WS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim consecutivo As String = String.Empty

            Dim id_actualizacion As Integer
            id_actualizacion = WS.ProcesoNDParcialesProveedores(id_cliente_ws, id_facturaPV, txt_n_nc.Text, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal,
                           nro_terminal, nom_localizacion, cliente, txtFormaPago.SelectedValue, CBMotivosNC.SelectedValue, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio,
                           observaciones, isguardado, Nothing, ZonaHoraria, Usuario)

            ' A negative result closes the form. A positive result changes nothing on screen.
            If id_actualizacion < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf id_actualizacion = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")

                ' `vIdNotaCredito` is what the e-mail handler later uses to look up the
                ' tax-authority record, so it is only set after a successful save. Editing
                ' controls are then locked.
                vIdNotaCredito = txt_n_nc.Text
                HistoricoPagosFactura()
                btnEmitir.Enabled = False
                grdatosventas.Enabled = False
                CBMotivosNC.Enabled = False
                txtFormaPago.Enabled = False
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objetoWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objetoWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            objetoWS.Abort()
        End Try
    End Sub

    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim objetoWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim WS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim exo As String
            Dim MensajeInsertNDe As String

            ' Validation may also write defaults into the form: discount "0" and quantity 1 when
            ' blank.
            ValidarCamposProducto()
            If Not validacionPro Then
                MsgBox(RspuestaValidacionPro)
            Else
                ' The exoneration checkbox is sent as the text flag "0" or "1". The form-level
                ' exoneration details are passed along with it.
                If cbk_exonerarimp.CheckState = CheckState.Unchecked Then
                    exo = "0"
                Else
                    exo = "1"
                End If

                ' A blank price is sent as zero.
                If Trim(txtprecio.Text) = "" Then
                    txtprecio.Text = "0"
                End If



                ' Quantity, discount and price are converted from text with `CType`. Non-numeric
                ' input throws `InvalidCastException`, which is caught below.
                MensajeInsertNDe = WS.ProcesoDetalleNDProveedores(id_cliente_ws, txt_n_nc.Text, txtcodpro.Text, UsuarioUbicacion,
                                              CType(txtCantidad.Text, Decimal), CType(txtdesccompra.Text, Decimal), CType(txtprecio.Text, Decimal), exo,
                                               exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)

                ' Only the exact reply "EXITO" counts as success. Any other reply is shown to the
                ' user as the reason the line was rejected.
                If MensajeInsertNDe.ToString() = "EXITO" Then

                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    ' Totals and the line list are reloaded from the service after each insert, so
                    ' the screen reflects the stored note.
                    traertarifastotalesND()
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    CargarProductosND(id_cliente_ws, txt_n_nc.Text)
                    txtcodpro.Focus()

                Else

                    MsgBox("MENSAJE:" & MensajeInsertNDe.ToString())


                End If
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            objetoWS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            objetoWS.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            objetoWS.Abort()
        Catch ex As InvalidCastException
            MsgBox("Cantidad, descuento y precio deben ser valores numéricos.")
        End Try

    End Sub

    ''' <summary>
    ''' Resets `validacionPro` and `RspuestaValidacionPro`, then checks each field. A later failure
    ''' overwrites an earlier message, so a missing document hides a missing product code.
    ''' </summary>
    Private Sub ValidarCamposProducto()
        validacionPro = True
        RspuestaValidacionPro = ""

        If Trim(txtdesccompra.Text) = "" Then
            txtdesccompra.Text = "0"
        End If

        If Trim(txtcodpro.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If

        If Trim(txtCantidad.Text) = "" Then
            ' A blank quantity defaults to 1 through implicit conversion to text.
            txtCantidad.Text = 1
        End If

        If Trim(txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If
    End Sub

End Class
