' Manages the product lines and totals of a debit note issued against an existing invoice, doing
' every read and write through the shared service client instance. Adding or removing a line runs
' ValidarCamposProducto, then the service call, then refreshes the totals (traertarifastotalesND)
' and the line grid (CargarProductosNC). Clicking a grid row copies that row into the edit boxes
' and switches the form into remove mode. GuardarFacturaCompleta submits the whole note; on
' success it reloads the invoice's payment history, may email the note and locks the editing
' controls. State passes between methods through form fields such as validacionPro,
' RspuestaValidacionPro, vCorreoCliente and vIdNotaCredito.
Imports ValraVo.ComprobanteElectronicoFacElec
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Web
Imports FontAwesome.Sharp
Imports ValraVo.WSwolkPV

Partial Public Class frmNDCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the totals for this note number and invoice and copies the first row of the first
    ''' table into the five total labels, then recomputes the totals shown in other currencies. Only
    ''' the three service error types are caught here, so an empty result set raises an exception to
    ''' the caller.
    ''' </summary>
    Private Sub traertarifastotalesND()
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim pcs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet
            dt = pcs.SelectNDTotales(id_cliente_ws, UsuarioUbicacion, txt_n_nc.Text, txtDocu.Text)
            lblsubtotal1.Text = dt.Tables(0).Rows(0)("SUBTOTAL").ToString()

            lbldescuentos.Text = dt.Tables(0).Rows(0)("MONDESCUENTO").ToString()
            lblsubtotal2.Text = dt.Tables(0).Rows(0)("SUBTOTALDESC").ToString()
            lblimpuestos.Text = dt.Tables(0).Rows(0)("MONIMPUESTO").ToString()
            lbltotaltotal.Text = dt.Tables(0).Rows(0)("TOTALFINAL").ToString()

            CargarTotalesOtrasMonedas()
        Catch ex As TimeoutException
            ' Every service method handles timeout, fault and communication errors the same way: a
            ' message, hiding the form and aborting the client, because a faulted WCF channel
            ' cannot be closed normally.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The parameters describe the invoice the note belongs to. The note number, payment form and
    ''' reason come from the form's own controls. The service returns an integer code: a negative
    ''' value is an error and zero is success. A positive value matches neither branch, so no
    ''' message appears and the controls stay enabled.
    ''' </summary>
    Public Sub GuardarFacturaCompleta(id_facturaPV As Integer, consecutivoMH As String,
                                      id_tipo_identificacion As String, identificacion_cliente As String, sucursal As String,
                                      nro_terminal As String, nom_localizacion As String,
                                      cliente As String, id_condicion_venta As String, plazo_credito As Integer,
                                      id_medio_pago As String, id_moneda As String, tipo_cambio As Decimal, observaciones As String, isguardado As String)
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim pcs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim vRestultado As String = String.Empty
            'ENvia los Datos al Sistema de POS SERVICE
            Dim resultado As Integer
            resultado = pcs.ProcesoNDParciales(id_cliente_ws, id_facturaPV, Me.txt_n_nc.Text, consecutivoMH, id_tipo_identificacion,
                                               identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, txtFormaPago.SelectedValue,
                                               CBMotivosNC.SelectedValue, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, Nothing, ZonaHoraria, Usuario)


            If resultado < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                ' On error the form is closed, so any lines entered so far are no longer editable
                ' here.
                Me.Close()

            ElseIf resultado = 0 Then
                'Termina de procesar la ND
                MsgBox("MENSAJE: Procesado Exitosamente")
                ' The note number is kept in vIdNotaCredito and used below as both identifiers of
                ' the emailed document.
                vIdNotaCredito = Me.txt_n_nc.Text
                ' HistoricoPagosFactura also refreshes vCorreoCliente from the invoice's contact
                ' table, and the email block below reads that value, so this call must come first.
                HistoricoPagosFactura()
                If UsuarioRegimen <> "SimplificadoSinHacienda" Then
                    btEnviarHacienda.Enabled = True
                End If

                ' Both simplified regimes enable the email button. Automatic sending happens only
                ' when the configured mode for the "EnvioTiqueteHacienda" key is "Auto" and the
                ' regime is "SimplificadoSinHacienda".
                If UsuarioRegimen = "SimplificadoSinHacienda" Or UsuarioRegimen = "SimplificadoConHacienda" Then
                    'Verifica si la factura se esta enviando automaticamente para llenar el CC con el correo del Emisor
                    Dim ModoEnvio As String
                    ModoEnvio = pcs.SelectFormaEnvioHacienda(id_cliente_ws, "EnvioTiqueteHacienda")
                    If ModoEnvio = "Auto" And UsuarioRegimen = "SimplificadoSinHacienda" Then
                        Dim dtClienteCorreo As New DataTable
                        dtClienteCorreo = pcs.ObtenerInformacionFactura(id_cliente_ws, txtDocu.Text).Tables(0)
                        'enviar NC si la factura es automatica 
                        Dim vCorreos As String = ""
                        ' Builds a comma-separated recipient list from up to three sources in a
                        ' fixed order: vCorreoCliente, the invoice's stored email, then the copy
                        ' box. For example, vCorreoCliente "a@x", no stored email and copy "c@x"
                        ' give "a@x,c@x"; only a copy address gives "c@x". If all three are empty,
                        ' no mail is sent. Rows(0) assumes the invoice query returned at least one
                        ' row.
                        If vCorreoCliente <> String.Empty Or dtClienteCorreo.Rows(0)("correo").ToString <> String.Empty Or Me.txtcopiaCorreo.Text <> String.Empty Then
                            vCorreos = vCorreoCliente
                            'valida si tiene correo extraido del pedido si existe se concatena con el ; y si hay correo en el cliente en la base se va concatenando en el correo
                            If vCorreoCliente <> String.Empty Then
                                If dtClienteCorreo.Rows(0)("correo").ToString <> String.Empty Then
                                    vCorreos = vCorreoCliente & "," & dtClienteCorreo.Rows(0)("correo").ToString
                                End If

                                If txtcopiaCorreo.Text <> String.Empty Then
                                    vCorreos = vCorreos & "," & txtcopiaCorreo.Text
                                End If
                            Else
                                If dtClienteCorreo.Rows(0)("correo").ToString <> String.Empty Then
                                    vCorreos = dtClienteCorreo.Rows(0)("correo").ToString
                                    If txtcopiaCorreo.Text <> String.Empty Then
                                        vCorreos = vCorreos & "," & txtcopiaCorreo.Text
                                    End If
                                Else
                                    If txtcopiaCorreo.Text <> String.Empty Then
                                        vCorreos = txtcopiaCorreo.Text
                                    End If

                                End If
                            End If
                            Dim dtosEm As DataTable = pcs.ObtenerDatosEmisor(id_cliente_ws)
                            ' Sends the current time in round-trip ("o") format, the issuer data
                            ' and the report name "RPTDocumento" along with the recipients.
                            pcs.NotificationMailSimplificado(ConstNotaDebito, vCorreos, vIdNotaCredito,
                                vIdNotaCredito, DateTime.Now.ToString("o"), dtosEm,
                                txtnombreCliente.Text, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)

                        End If


                    End If
                    btnenviaremail.Enabled = True
                End If

                ' After success, the emit button, sales grid, reason and payment form are locked.
                ' This runs after HistoricoPagosFactura, which may have re-enabled btnEmitir, so
                ' the final state is disabled.
                btnEmitir.Enabled = False
                grdatosventas.Enabled = False
                CBMotivosNC.Enabled = False
                txtFormaPago.Enabled = False


            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Adds one product line to the note. An empty price is sent as "0". The exemption checkbox is
    ''' mapped to "0"/"1" and sent together with the exemption details held in form fields. The
    ''' service returns "EXITO" on success; any other string is shown to the user as the reason.
    ''' </summary>
    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim pcs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ValidarCamposProducto()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                Exit Sub
            End If
            Dim resultado As String
            Dim vexoneracionImp As String

            ' Only Unchecked maps to "0", so an indeterminate checkbox counts as exempt.
            If cbk_exonerarimp.CheckState = CheckState.Unchecked Then
                vexoneracionImp = "0"
            Else
                vexoneracionImp = "1"
            End If
            If Trim(txtprecio.Text) = "" Then
                txtprecio.Text = "0"
            End If
            resultado = pcs.ProcesoDetalleNDClientes(id_cliente_ws, txt_n_nc.Text, txtcodpro.Text, UsuarioUbicacion, txtCantidad.Text, txtdesccompra.Text, txtprecio.Text, vexoneracionImp, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)
            ' On success the inputs are cleared, the totals and then the grid are reloaded, and
            ' the form returns to add mode with focus on the product code.
            If resultado.ToString = "EXITO" Then
                txtCantidad.Text = ""
                txtcodpro.Text = ""
                txtdesccompra.Text = ""
                txtprecio.Text = ""
                cbk_exonerarimp.Checked = False
                traertarifastotalesND()
                btn_quitarPro.Enabled = False
                btn_agregarPro.Enabled = True
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                CargarProductosNC(id_cliente_ws, txt_n_nc.Text)
                txtcodpro.Focus()
            Else
                MsgBox("MENSAJE:" & resultado.ToString)

            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As InvalidCastException
            ' Visual Basic's implicit String conversions raise this when a text box such as
            ' quantity does not hold a number, for example "abc". Only a message is shown, and the
            ' form stays open for correction.
            MsgBox("Cantidad, descuento y precio deben ser valores numéricos.")
        End Try
    End Sub
    ''' <summary>
    ''' Sets validacionPro and RspuestaValidacionPro, which both button handlers read right after
    ''' calling this. An empty description becomes "0" and an empty quantity becomes 1. If both the
    ''' product code and the invoice are missing, the invoice message is the one shown because it is
    ''' assigned last.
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
            ' The Integer 1 is converted to the text "1" on assignment.
            txtCantidad.Text = 1
        End If

        If Trim(txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If

    End Sub


    ''' <summary>
    ''' The note number is declared Integer, while callers pass txt_n_nc.Text, so non-numeric text
    ''' raises InvalidCastException in the caller. The first table is bound to the grid with
    ''' centered cells and alternating Lavender and colorDGSEG rows.
    ''' </summary>
    Public Sub CargarProductosNC(ByVal id_cliente_ws As Integer, ByVal txtnunfac As Integer)
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim pmv As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dt As New DataSet
            dt = pmv.SelectProductosNDCLIENTESUbicaGrid(id_cliente_ws, UsuarioUbicacion, txtnunfac)
            DGVFACTURA.DataSource = dt.Tables(0)

            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        ' Only for a new note does a click enter remove mode. The code and quantity boxes are
        ' locked, so the removal uses exactly the values of the clicked row.
        If vISNCNueva = True Then
            txtcodpro.Enabled = False
            txtCantidad.Enabled = False
            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False
            Dim RowSelect As Integer = DGVFACTURA.CurrentCell.RowIndex
            Dim row As DataGridViewRow = Me.DGVFACTURA.Rows(RowSelect)
            ' Cells are read by position: column 1 is the product code, 3 the quantity and 4 the
            ' price. Changing the column order of the grid query changes what is loaded here.
            txtcodpro.Text = row.Cells(1).Value
            txtCantidad.Text = row.Cells(3).Value
            txtprecio.Text = row.Cells(4).Value
        End If

    End Sub

    ''' <summary>
    ''' Removes the line identified by invoice, note number, product code and quantity, with the
    ''' same validation and "EXITO" contract as adding. On success it resets to add mode and
    ''' confirms with a message.
    ''' </summary>
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim pcs As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ValidarCamposProducto()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                Exit Sub
            End If
            Dim resultado As String
            resultado = pcs.EliminarLineaNDCliente(id_cliente_ws, txtDocu.Text, txt_n_nc.Text, txtcodpro.Text, UsuarioUbicacion, txtCantidad.Text, Usuario, ZonaHoraria)
            If resultado.ToString = "EXITO" Then
                txtCantidad.Text = ""
                txtcodpro.Text = ""
                txtdesccompra.Text = ""
                txtprecio.Text = ""
                cbk_exonerarimp.Checked = False
                traertarifastotalesND()
                CargarProductosNC(id_cliente_ws, txt_n_nc.Text)
                btn_quitarPro.Enabled = False
                btn_agregarPro.Enabled = True
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                MsgBox("MENSAJE:" & resultado.ToString)

            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the invoice selected by the vConsulta fields. Table 0 holds the invoice summary, table
    ''' 1 the contact emails and table 2 the payment aggregates. Amounts are shown with two
    ''' decimals.
    ''' </summary>
    Private Sub HistoricoPagosFactura()
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim psc As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim moneda As String
            Dim dt As New DataSet
            moneda = txtmondeda.SelectedValue
            dt = psc.SelecttraerDatosVerFactura(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)

            lblmontoFac.Text = CDec(dt.Tables(0).Rows(0)("Total de Comprobante")).ToString("N2")

            lblmontoPE.Text = CDec(dt.Tables(2).Rows(0)("totalpendiente")).ToString("N2")
            lblmontoPa.Text = CDec(dt.Tables(2).Rows(0)("totalabono")).ToString("N2")
            lblbalance.Text = CDec(dt.Tables(2).Rows(0)("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(dt.Tables(2).Rows(0)("ultimoabono")).ToString("N2")

            lbltotaldeNC.Text = CDec(dt.Tables(2).Rows(0)("conNC")).ToString("N2")
            lblcantNC.Text = CDec(dt.Tables(2).Rows(0)("cantNCs")).ToString("N2")
            lblcantND.Text = CDec(dt.Tables(2).Rows(0)("cantNDs")).ToString("N2")

            'Corre CLiente de si hay otros correos
            If dt.Tables(1).Rows.Count > 0 Then
                ' Only the first email row is used. If there are none, vCorreoCliente keeps its
                ' previous value.
                vCorreoCliente = dt.Tables(1).Rows(0)("correo").ToString
            End If
            ' A negative day count shows "Sin Atraso". For example, -3 shows "Sin Atraso" and 5
            ' shows "5".
            If CInt(dt.Tables(0).Rows(0)("Dias de Atraso.").ToString()) >= 0 Then

                lbldias.Text = dt.Tables(0).Rows(0)("Dias de Atraso.").ToString()
            Else
                lbldias.Text = "Sin Atraso"
            End If

            ' The formatted string is compared with 0, so a pending amount of "0.00" converts to
            ' zero and disables emitting. Any nonzero balance enables it and keeps the overdue
            ' text computed above.
            If CDec(dt.Tables(0).Rows(0)("Total Pendiente de Pago")).ToString("N2") = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If

            'Carga Totales
            traertarifastotalesND()

            ' The order is note totals first, then the payment history, then current exchange
            ' rates.
            CargarHistoricoPagos()

            'verificar tipos de cambio
            traertarifasTipoCambioActual()
            'solo si la facura no es en colones

            If dt.Tables(0).Rows(0)("Monedas").ToString <> "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = dt.Tables(0).Rows(0)("Monedas").ToString
            Else
                GBTipoCambio.Visible = False
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        ' The Up and Down arrows move focus to the search button and the quantity box.
        If e.KeyCode = Keys.Up Then
            btn_buscar.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtCantidad.Focus()
        End If
    End Sub

    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        ' Enter (character 13) runs the add handler as if the button were clicked, then returns
        ' focus to the code box for the next entry.
        If (Asc(e.KeyChar) = 13) Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub

End Class
