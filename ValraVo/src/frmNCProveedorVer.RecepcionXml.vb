' Holds the receipt-confirmation side of the credit-note view form. On load it shows the XML
' receipt panel only for two user regimes. Three loaders fill the message-type, tax-condition and
' percentage combos through the shared service client; on a timeout, fault or communication error
' each one hides the form and aborts that client. The expense checkbox enables the tax-condition
' combo, and condition "02" in turn enables the percentage combo. The confirm button sends the
' receipt to the service in two calls, passing the table from the first into the second, and moves
' a progress bar between them.
Partial Public Class frmNCProveedorVer
    Inherits System.Windows.Forms.Form

    Private Sub frmNCProveedorVer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Registers _ButtonLogger as an application-wide message filter, so it sees window
        ' messages before they are dispatched while the form is in use.
        Application.AddMessageFilter(_ButtonLogger)

        ' Any other regime leaves the receipt group box at its designer visibility.
        If UsuarioRegimen = "Tradicional" Or UsuarioRegimen = "SimplificadoConHacienda" Then
            Me.gpboxRecepcionDocumentoXML.Visible = True
        End If
    End Sub

    Private Sub CargarComboTiposMensaje()
        ' The instance is captured before the call so each Catch aborts the same client that
        ' failed.
        Dim fentabexClient = FentabexToolsServiceClientInstance.Instancia
        Try
            With FentabexToolsServiceClientInstance.Instancia
                ' Setting DisplayMember and ValueMember only works if the returned source has
                ' "mensaje" and "id_mensaje" members.
                Me.cmbTipoMensaje.DataSource = .SelectTiposdeMensajeRecepcion()
                Me.cmbTipoMensaje.DisplayMember = "mensaje"
                Me.cmbTipoMensaje.ValueMember = "id_mensaje"
            End With
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            fentabexClient.Abort()
            Return
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            fentabexClient.Abort()
            Return
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            fentabexClient.Abort()
            Return
        End Try
    End Sub

    Private Sub CargarComboCondicionesImpuesto()
        Dim fentabexClient = FentabexToolsServiceClientInstance.Instancia
        Try
            With FentabexToolsServiceClientInstance.Instancia
                ' Only the first table of the returned set is bound; its "codigo" values are what
                ' the condition handler compares with "02".
                Me.cmbCondicionImpuesto.DataSource = .SelectCondicionesImpuestoRecepcion().Tables(0)
                Me.cmbCondicionImpuesto.DisplayMember = "descripcion"
                Me.cmbCondicionImpuesto.ValueMember = "codigo"
            End With
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            fentabexClient.Abort()
            Return
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            fentabexClient.Abort()
            Return
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            fentabexClient.Abort()
            Return
        End Try
    End Sub

    Private Sub CargarComboPorcentajes()
        Dim fentabexClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Wrapped in the same three catches, so any service error raised inside the helper
            ' gets the same hide-and-abort handling as the other loaders.
            Utils.CargarComboPorcentajesImpuestoAcreditar(Me.cbmPorcentaje)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            fentabexClient.Abort()
            Return
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            fentabexClient.Abort()
            Return
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            fentabexClient.Abort()
            Return
        End Try
    End Sub

    Private Sub checkEsGasto_CheckedChanged(sender As Object, e As EventArgs) Handles checkEsGasto.CheckedChanged
        If checkEsGasto.Checked Then
            Me.cmbCondicionImpuesto.Enabled = True
        Else
            Me.cmbCondicionImpuesto.Enabled = False
        End If
    End Sub

    Private Sub cmbCondicionImpuesto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCondicionImpuesto.SelectedIndexChanged
        ' Code "02" is the only condition that enables the percentage combo and moves focus to it;
        ' every other code disables it, and Refresh only redraws it.
        Select Case Me.cmbCondicionImpuesto.SelectedValue.ToString()
            Case "02"
                Me.cbmPorcentaje.Enabled = True
                Me.cbmPorcentaje.Focus()
            Case Else
                Me.cbmPorcentaje.Refresh()
                Me.cbmPorcentaje.Enabled = False
        End Select
    End Sub

    Private Sub btnConfirmarRecepcionXML_Click(sender As Object, e As EventArgs) Handles btnConfirmarRecepcionXML.Click
        Try
            Dim esGasto As Boolean = Me.checkEsGasto.Checked
            Dim prog As Integer = 0
            Dim condImpuesto As String = ""
            Dim porImpuesto As Double = 0
            ' The value is parsed through Decimal and then Double, so "13" becomes 13.0; a missing
            ' or non-numeric selection throws and ends in the generic error below.
            porImpuesto = Convert.ToDouble(Convert.ToDecimal(Me.cbmPorcentaje.SelectedValue.ToString()))

            ' 13 passes and 13.5 is rejected, before any service call is made.
            If porImpuesto > 13 Then
                MessageBox.Show("El porcentaje no puede ser mayor al 13%", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            ' When the receipt is not an expense, condImpuesto stays empty but the selected
            ' percentage is still sent.
            If esGasto Then
                condImpuesto = Me.cmbCondicionImpuesto.SelectedValue.ToString()
                porImpuesto = porImpuesto
            End If

            Dim firmaXML As New DataTable
            Dim parametros As New Dictionary(Of String, Object)
            Dim vFechaEmision As DateTime = DateTime.Now
            With FentabexToolsServiceClientInstance.Instancia
                ' The emission time is the current local time, formatted by the service client.
                Dim vFechaEmisionString As String = .ToRfc3339String(vFechaEmision)
                Dim vdetalleMensaje As String = Me.txtDetalleMensaje.Text
                ' An empty detail is replaced by a fixed default text before sending.
                If vdetalleMensaje = "" Then
                    vdetalleMensaje = "Recepcion Documento Electronico"
                End If
                ' Sends the credit note number, the message type chosen in the combo and the
                ' expense data; the returned table is the input for the second call below.
                firmaXML = .ProcesoDocumentoRecepcionAutomatica(id_cliente_ws, txt_n_nc.Text, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, WSwolkPV.TipoDocumentoElectronico.NOTACREDITOELECTRONICA, Me.cmbTipoMensaje.SelectedValue, vdetalleMensaje, UsuarioSucursal, UsuarioTerminal, Usuario, vFechaEmisionString, esGasto, condImpuesto, porImpuesto)
                ' The bar reaches 15, 40, 80, 95 and 100, so its Maximum must be at least 100. The
                ' labels' percentages differ from these values, and the two one-second sleeps
                ' block the UI thread after the first call has already returned.
                prog += 15
                Me.ProgressBar1.Value = prog
                Me.lblStatus.Text = "Firmando documento 20% ..."
                Threading.Thread.Sleep(1000)

                prog += 25
                Me.ProgressBar1.Value = prog
                Me.lblStatus.Text = "Enviando documento 45% ..."
                Threading.Thread.Sleep(1000)

                prog += 40
                Me.ProgressBar1.Value = prog
                Me.lblStatus.Text = "Consultando estado del documento 85% ..."
                ' Branch and terminal are zero-padded to 3 and 5 characters, so "7" becomes "007"
                ' and "12" becomes "00012".
                Dim DocumentoEFirmado As Dictionary(Of String, String) = .ProcesarDocumentoHaciendaRecepcion(id_cliente_ws, firmaXML, UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), Usuario, ZonaHoraria)
                prog += 15
                Me.ProgressBar1.Value = prog
                Me.lblStatus.Text = "Finalizando proceso de confirmación de recepción 95% ..."
                ' The result must contain a "Mensaje" key; if it does not, the lookup throws and
                ' the catch below reports a failure.
                MessageBox.Show(DocumentoEFirmado("Mensaje"))
                prog += 5
                Me.ProgressBar1.Value = prog
                Me.lblStatus.Text = "Proceso Finalizado"
            End With
        Catch ex As Exception
            ' Any exception from either call or from the parsing above shows the same message and
            ' resets the bar to 0.
            MessageBox.Show("Ha ocurrido un error enviando el documento a Tributación, por favor intente de nuevo.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.ProgressBar1.Value = 0
            Me.lblStatus.Text = "Ha ocurrido un error en el proceso."
            Return
        End Try
    End Sub

End Class
