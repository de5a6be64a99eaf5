' Runs three actions on a purchase invoice, each through the shared service client from
' FentabexToolsServiceClientInstance.Instancia: submitting it to Hacienda as document type "08",
' reversing a payment chosen in the payment history grid, and sending a reception confirmation for
' a received electronic invoice. The grid click handler stores the chosen payment's id, amount and
' method in form fields, and the reverse button reads them later, so a row must be clicked before
' reversing. Supplier and invoice identity come from form fields such as vcedulaCliente,
' vCorreoCliente and vConsultaFacturaPV, which are filled outside these handlers. On timeout,
' fault or communication errors, the send and reverse handlers show a support message and abort
' the shared client.
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Imports System.Threading
Imports System.ServiceModel.Description
Imports System.Data.SqlClient

Partial Public Class frmFacturaCompraVer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks the user to confirm, then validates the emitter data through the service and builds the
    ''' e-mail recipient list. It then obtains the document key and state, starts asynchronous
    ''' processing, and updates the label and buttons from the returned state.
    ''' ProcesarDocHaciendaSFAsync is started without being awaited, so everything shown afterwards
    ''' comes from the dictionary returned by ObtenerClaveFacturaYEstado.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        Dim enviopormail As Boolean
        Dim clienteWSPV As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim resultAskSendBill As MsgBoxResult = MsgBox($"La factura de compra se envia a hacienda, solo cuando su proveedor es de regimen simplificado, y el mismo esta inscrito en el ministerio de hacienda como contribuyente.{ vbNewLine }¿ Desea enviar la factura de compra a hacienda?", MsgBoxStyle.YesNo, "Enviar a hacienda Factura de compra")
            If resultAskSendBill = MsgBoxResult.No Then
                Exit Sub
            End If

            If btEnviarHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If


            Dim claveYEstado As Dictionary(Of String, String)
            ' An empty validation message means the emitter configuration is complete. Any other
            ' text is shown to the user in the Else branch, and nothing is sent.
            Dim mensajeValidacion = clienteWSPV.ValidarDatosHacienda(VariablesLocales.id_cliente_ws)
            Dim tablaDatosEmisor As DataTable
            Dim listacorreos As String = String.Empty

            tablaDatosEmisor = clienteWSPV.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)

            If mensajeValidacion = String.Empty Then

                If txtcopiaCorreo.Text <> String.Empty Then
                    listacorreos = txtcopiaCorreo.Text
                    enviopormail = True
                End If

                ' Or evaluates all three conditions, and any single empty value blocks the send
                ' before any document call is made.
                If (txtnombreCliente.Text = "" Or vcedulaCliente = "" Or vcedulaTipo = "") Then
                    MsgBox("DEBE de seleccionar un PROVEEDOR Registrado [F2] ")
                    Exit Sub
                End If


                If enviopormail Then
                    If vCorreoCliente <> String.Empty Then
                        listacorreos = listacorreos + "," + vCorreoCliente
                    End If
                Else
                    listacorreos = vCorreoCliente
                End If


                Dim vnombreCliente As String = txtnombreCliente.Text
                ' The branch is padded to 3 digits and the terminal to 5, so "1" becomes "001" and
                ' "2" becomes "00002". The same padded values, document number and type "08" go to
                ' ProcesarDocHaciendaSFAsync, so both calls describe the same document.
                claveYEstado = clienteWSPV.ObtenerClaveFacturaYEstado(VariablesLocales.id_cliente_ws,
                                                                    txtDocu.Text,
                                                                    "08",
                                                                    VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c),
                                                                    VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c),
                                                                    String.Empty,
                                                                    String.Empty,
                                                                    listacorreos,
                                                                    tablaDatosEmisor,
                                                                    vnombreCliente,
                                                                    VariablesLocales.ZonaHoraria,
                                                                    VariablesLocales.Usuario
                                                                    )

                ' The key obtained by the previous call is passed here, tying the asynchronous
                ' processing to that key.
                clienteWSPV.ProcesarDocHaciendaSFAsync(VariablesLocales.id_cliente_ws, txtDocu.Text,
                                                  "08",
                                                  VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c),
                                                  VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c),
                                                  String.Empty, String.Empty, listacorreos,
                                                  vnombreCliente, claveYEstado("Clave"), VariablesLocales.ZonaHoraria, VariablesLocales.Usuario, True)

                vverEstadoHacienda = claveYEstado("Estado")
                vverClaveHacienda = claveYEstado("Clave")

                ' The label appears only when a key exists and the state is one of the six listed.
                ' Any other state leaves the label as it was.
                If vverClaveHacienda <> String.Empty Then
                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                            lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & vverEstadoHacienda
                            lblHacienda.Visible = True
                    End Select

                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                    End Select
                End If

                ' Only "ENVIANDO", "FIRMANDO" and unrecognised states leave the send button
                ' enabled for a retry. Only "ACEPTADO" enables the e-mail button. An unrecognised
                ' state, including an empty one, also shows an error message.
                Select Case claveYEstado("Estado")
                    Case "RECIBIDO", "PROCESANDO"
                        btEnviarHacienda.Enabled = False
                        btnenviaremail.Enabled = False
                    Case "ACEPTADO"
                        btEnviarHacienda.Enabled = False
                        btnenviaremail.Enabled = True
                    Case "RECHAZADO", "ERROR"
                        btEnviarHacienda.Enabled = False
                        btnenviaremail.Enabled = False
                    Case "CONSULTANDO"
                        btEnviarHacienda.Enabled = False
                        btnenviaremail.Enabled = False
                    Case "ENVIANDO"
                        btEnviarHacienda.Enabled = True
                        btnenviaremail.Enabled = False
                    Case "FIRMANDO"
                        btEnviarHacienda.Enabled = True
                        btnenviaremail.Enabled = False
                    Case Else
                        btEnviarHacienda.Enabled = True
                        btnenviaremail.Enabled = False
                        MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select


            Else
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine &
                mensajeValidacion & Environment.NewLine & Environment.NewLine & "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine & "Estos cambios solo los puede realizar el administrador del sistema.")
            End If

        Catch ex As TimeoutException
            ' Abort discards the shared client's channel after a failure.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            clienteWSPV.Abort()
        Catch ex As System.ServiceModel.FaultException
            ' FaultException derives from CommunicationException, so this handler must stay before
            ' the CommunicationException handler or it would never run.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            clienteWSPV.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            clienteWSPV.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the row of the grid's current cell. Rows with an "Id Pago" of 0 leave the previous
    ''' selection and the button state unchanged. The reverse button is enabled only when the stored
    ''' amount is greater than zero.
    ''' </summary>
    Private Sub DGVHistorypagos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVHistorypagos.CellClick
        Dim NumeroLinea = DGVHistorypagos.CurrentCell.RowIndex
        Dim Registro As DataGridViewRow
        Registro = DGVHistorypagos.Rows(NumeroLinea)

        If DGVHistorypagos.Columns.Contains("Id Pago") Then
            If Registro.Cells("Id Pago").Value <> 0 Then
                id_pago = Registro.Cells("Id Pago").Value
                montoPagoLineaSeleccionada = Registro.Cells("Monto Abono / Pago").Value
                formaPagoNombre = Registro.Cells("Medio Pago").Value
                btnReversarPago.Enabled = montoPagoLineaSeleccionada > 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Users with role "03" must go through Utils.SolicitarAutorizacionAccion first. The action is
    ''' refused if VariablesLocales.UsuarioRolAutorizador is still "03" afterwards, and every other
    ''' role proceeds directly.
    ''' </summary>
    Private Sub btnReversarPago_Click(sender As Object, e As EventArgs) Handles btnReversarPago.Click
        Dim clienteWSPV As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim bPuedeAcreditarQuitarPromocion As Boolean = False

        Try
            If VariablesLocales.UsuarioRol = "03" Then
                Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                If VariablesLocales.UsuarioRolAutorizador = "03" Then
                    MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                    bPuedeAcreditarQuitarPromocion = False
                Else
                    bPuedeAcreditarQuitarPromocion = True
                End If
            Else
                bPuedeAcreditarQuitarPromocion = True
            End If

            If bPuedeAcreditarQuitarPromocion Then
                ' The payment amount is sent negated, so a payment of 5000 goes as -5000, with a
                ' description carrying the payment id.
                Dim restulReverso = clienteWSPV.ProcesoReversarPagoFacturaProveedor(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, id_pago, vcedulaTipo, vcedulaCliente, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, formaPagoNombre, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmondeda.SelectedValue, TipoCambioActual, lbltotaltotal.Text, lblmontoPE.Text, Decimal.Negate(montoPagoLineaSeleccionada), "REVERSO PAGO NRO: " & id_pago, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

                ' A non-empty ErrorMessage in the first row of the first table is shown, and the
                ' handler stops without refreshing the form. Without that column, the reversal is
                ' treated as successful.
                If restulReverso.Tables(0).Columns.Contains("ErrorMessage") Then
                    If restulReverso.Tables(0).Rows(0)("ErrorMessage") <> "" Then
                        MsgBox(restulReverso.Tables(0).Rows(0)("ErrorMessage"))
                        Exit Sub
                    End If
                End If

                MsgBox("Procesado Correctamente")
                ' Reloads the invoice and payment history so that the totals reflect the reversal.
                ' Disabling the button then forces a new row click before another reversal.
                traerDatosVerFactura()
                CargarHistoricoPagos()

                btnReversarPago.Enabled = False

            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Unlike the send handler, service errors here also hide the form.
            Me.Hide()
            clienteWSPV.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWSPV.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWSPV.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' btnConfirmarRecepcionXML_Click reads the tax condition only when this box is checked, so
    ''' enabling the combo here matches what is actually sent.
    ''' </summary>
    Private Sub checkEsGasto_CheckedChanged(sender As Object, e As EventArgs) Handles checkEsGasto.CheckedChanged
        ' Si marca que es gasto
        If checkEsGasto.Checked Then
            ' Activar el combobox de condicion de impuesto
            cmbCondicionImpuesto.Enabled = True
        Else
            ' Desactivar el combobox de condicion de impuesto
            cmbCondicionImpuesto.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The percentage combo's value is read by btnConfirmarRecepcionXML_Click even while it is
    ''' disabled, so its current selection is still validated and sent.
    ''' </summary>
    Private Sub cmbCondicionImpuesto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCondicionImpuesto.SelectedIndexChanged
        ' Si selecciona la opcion 02 entonces habilitar el control de porcentaje o cmbPorcentaje
        If cmbCondicionImpuesto.SelectedValue.ToString() = "02" Then
            ' Activar el control de porcentaje
            cbmPorcentaje.Enabled = True
            cbmPorcentaje.Focus()
        Else
            ' Desactivar el combo box de porcentaje
            cbmPorcentaje.Refresh()
            cbmPorcentaje.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a reception document with ProcesoDocumentoRecepcionAutomatica, then submits it with
    ''' ProcesarDocumentoHaciendaRecepcion, passing the returned table straight in. Any exception in
    ''' either step ends in the same generic error message, and the progress bar stays wherever it
    ''' had reached.
    ''' </summary>
    Private Sub btnConfirmarRecepcionXML_Click(sender As Object, e As EventArgs) Handles btnConfirmarRecepcionXML.Click
        Try
            ' Verificar si es gasto
            Dim esGasto As Boolean = checkEsGasto.Checked
            Dim progresoActual As Integer = 0
            ' Condicion de impuesto
            Dim condicionImpuesto As String = ""
            Dim porcentaje = 0.00
            porcentaje = Convert.ToDouble(Convert.ToDecimal(cbmPorcentaje.SelectedValue.ToString()))
            ' The text goes through Decimal and then Double, using the current culture. For
            ' example, "13" passes and "13.5" is rejected before any service call.
            If porcentaje > 13 Then
                MessageBox.Show("El porcentaje no puede ser mayor al 13%", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' When the box is not checked, the condition stays "" but the percentage read above is
            ' still sent.
            If esGasto Then
                condicionImpuesto = cmbCondicionImpuesto.SelectedValue.ToString()
                porcentaje = porcentaje
            End If

            Dim proformaActual As New DataTable()
            Dim opcionesDocumento As New Dictionary(Of String, Object)
            Dim fechadeEmision As DateTime = DateTime.Now
            Dim clienteWSPV As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' The emission time is the local current time, formatted by the service's
            ' ToRfc3339String.
            Dim fechaDocFormateada = clienteWSPV.ToRfc3339String(fechadeEmision)
            Dim detalleMensaje As String = txtDetalleMensaje.Text
            ' An empty detail falls back to a default text, so the service never receives an empty
            ' message detail.
            If detalleMensaje = "" Then
                detalleMensaje = "Recepcion Documento Electronico"
            End If

            proformaActual = clienteWSPV.ProcesoDocumentoRecepcionAutomatica(
                VariablesLocales.id_cliente_ws,
                vConsultaFacturaPV,
                vConsultaSucursal,
                vConsultaTerminal,
                vConsultaLocalizacion,
                TipoDocumentoElectronico.FACTURAELECTRONICA,
                cmbTipoMensaje.SelectedValue,
                detalleMensaje,
                VariablesLocales.UsuarioSucursal,
                VariablesLocales.UsuarioTerminal,
                VariablesLocales.Usuario,
                fechaDocFormateada,
                esGasto,
                condicionImpuesto,
                porcentaje
            )

            ' The bar values run 15, 40, 80, 95 and 100. Any changed steps must keep the total
            ' within the ProgressBar's Maximum, otherwise the assignment throws
            ' ArgumentOutOfRangeException.
            progresoActual = progresoActual + 15
            ProgressBar1.Value = progresoActual
            lblStatus.Text = "Firmando documento 20% ..."
            Thread.Sleep(1000)

            ' Enviando documento
            progresoActual = progresoActual + 25
            ProgressBar1.Value = progresoActual
            lblStatus.Text = "Enviando documento 45% ..."
            Thread.Sleep(1000)

            ' consultando estado del documento
            progresoActual = progresoActual + 40
            ProgressBar1.Value = progresoActual
            lblStatus.Text = "Consultando estado del documento 85% ..."

            ' The returned dictionary must contain "Mensaje", which is shown as the final result
            ' to the user.
            Dim resultadoProceso As Dictionary(Of String, String) = clienteWSPV.ProcesarDocumentoHaciendaRecepcion(
                VariablesLocales.id_cliente_ws,
                proformaActual,
                VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c),
                VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c),
                VariablesLocales.Usuario,
                VariablesLocales.ZonaHoraria
            )

            progresoActual = progresoActual + 15
            ProgressBar1.Value = progresoActual
            lblStatus.Text = "Finalizando proceso de confirmación de recepción 95% ..."

            ' Terminar proceso de confirmacion de recepcion
            MessageBox.Show(resultadoProceso("Mensaje"))
            progresoActual = progresoActual + 5
            ProgressBar1.Value = progresoActual
            lblStatus.Text = "Proceso Finalizado"

        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error enviando el documento a Tributación, por favor intente de nuevo.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
