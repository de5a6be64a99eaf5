' Checks price entry and moves focus with the arrow keys between the line-item fields of a
' debit-note form. It also asks before a new debit note is closed and sends the acceptance of a
' received electronic document. The reception options are loaded into combo boxes from the service
' client. A checkbox and the tax-condition combo decide which of those options can be edited. The
' confirm button reads the combos and shared session values, has the service build the acceptance
' as a table, passes that table back to the service for submission, and shows the returned
' message.
Partial Public Class frmNDProveedoresVer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Up and Down move focus through txtCantidad, txtdesccompra, txtprecio and txtcodpro, so this
    ''' handler and txtprecio_KeyDown form one chain.
    ''' </summary>
    Private Sub txtdesccompra_KeyDown(sender As Object, e As KeyEventArgs) Handles txtdesccompra.KeyDown
        If e.KeyCode = Keys.Up Then
            txtCantidad.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtprecio.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Allows digits, one point and backspace, with at most two decimals. Enter first adds the item
    ''' through the add-button handler and returns focus to the code box. It then falls through and
    ''' is itself discarded by the last branch.
    ''' </summary>
    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        ' The character code becomes a string, which VB turns back into a number when comparing it
        ' with Keys values. Keys.Back is 8, the backspace code.
        If Convert.ToInt16(e.KeyChar).ToString = Keys.Back Then 'Permitir borrar
            e.Handled = False
            Exit Sub
        Else
            Dim llevaPunto As Boolean = False
            Dim contador As Integer = 0

            ' The scan covers the text that remains once the selection is replaced, and the limit
            ' applies only when the new key would go after the point.
            Dim restante As String = Me.txtprecio.Text.Remove(Me.txtprecio.SelectionStart, Me.txtprecio.SelectionLength)
            For i = 0 To restante.Length - 1 'Recorrer caracter por caracter el texto de la cajita del monto
                If restante(i) = "." Then
                    llevaPunto = True
                End If
                ' Only characters from the point onward are counted, and only when the caret is
                ' after the point, so digits can still be typed before it.
                If llevaPunto AndAlso Me.txtprecio.SelectionStart > restante.IndexOf(".") Then 'Si detecta el punto, se asegura no ingresar más de dos decimales después del punto.
                    ' Interlocked.Increment returns the new count, and contador - 1 then reads the
                    ' old one, so the minimum is the count before this character. For "12.34" with
                    ' the caret at the end, the point, 3 and 4 give 0, 1 and 2, so every further
                    ' key is refused.
                    If Math.Min(System.Threading.Interlocked.Increment(contador), contador - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            ' Digits pass when their code lies between Keys.D0 (48) and Keys.D9 (57), the codes of
            ' '0' to '9'.
            If Convert.ToInt16(e.KeyChar).ToString >= Keys.D0 Then
                If Convert.ToInt16(e.KeyChar).ToString <= Keys.D9 Then
                    e.Handled = False
                    Exit Sub
                End If
            End If
            ' Keys.Delete is 46, the code of '.', so this branch handles a typed point: it is
            ' refused if the remaining text already has one.
            If Convert.ToInt16(e.KeyChar).ToString = Keys.Delete Then
                e.Handled = llevaPunto
                Exit Sub
            Else
                e.Handled = True
                Exit Sub
            End If
        End If
    End Sub

    Private Sub txtprecio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtprecio.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A new debit note needs Yes to close. No cancels the close, and Yes disposes the form, first
    ''' deleting the unfinished note when vindFactNueva is "N". Other notes close without asking.
    ''' </summary>
    Private Sub frmNCCliente_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If vISNCNueva = True Then
            Dim vResultado As DialogResult = MessageBox.Show("Desea Cerrar la Nota de Débito?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If vResultado = DialogResult.Yes Then

                If vindFactNueva = "N" Then
                    EliminarNCSinTerminar()
                    Me.Dispose()
                Else
                    Me.Dispose()
                End If

            End If

            If vResultado = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        Else
            Me.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' The message filter is added on every load. The reception group stays hidden unless
    ''' UsuarioRegimen is one of the two listed values.
    ''' </summary>
    Private Sub frmNDClienteVer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Application.AddMessageFilter(_ButtonLogger)

        If UsuarioRegimen = "Tradicional" Or UsuarioRegimen = "SimplificadoConHacienda" Then
            Me.gpboxRecepcionDocumentoXML.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' "id_mensaje" becomes the SelectedValue that the confirmation sends to the service as the
    ''' message type.
    ''' </summary>
    Private Sub CargarComboTiposMensaje()
        Dim fentabexClient = FentabexToolsServiceClientInstance.Instancia
        Try
            With FentabexToolsServiceClientInstance.Instancia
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
                ' Only the first table of the returned DataSet is bound. "codigo" is the value
                ' that the percentage switch and the confirmation read.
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
        ' Only "02" unlocks the percentage combo. Any other value locks it but keeps its
        ' selection, which the confirmation still reads.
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
            ' The percentage is read and sent to the service whether or not the expense box is
            ' ticked. A null SelectedValue throws and ends in the catch below.
            porImpuesto = Convert.ToDouble(Convert.ToDecimal(Me.cbmPorcentaje.SelectedValue.ToString()))

            ' A value above 13 stops before any service call. 13 itself passes.
            If porImpuesto > 13 Then
                MessageBox.Show("El porcentaje no puede ser mayor al 13%", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            If esGasto Then
                condImpuesto = Me.cmbCondicionImpuesto.SelectedValue.ToString()
                porImpuesto = porImpuesto
            End If

            Dim firmaXML As New DataTable
            Dim parametros As New Dictionary(Of String, Object)
            Dim vFechaEmision As DateTime = DateTime.Now
            With FentabexToolsServiceClientInstance.Instancia
                Dim vFechaEmisionString As String = .ToRfc3339String(vFechaEmision)
                Dim vdetalleMensaje As String = Me.txtDetalleMensaje.Text
                If vdetalleMensaje = "" Then
                    vdetalleMensaje = "Recepcion Documento Electronico"
                End If
                ' Builds the acceptance for the note number in txt_n_nc. The returned table is the
                ' only result of this call that the submission below uses.
                firmaXML = .ProcesoDocumentoRecepcionAutomatica(id_cliente_ws, txt_n_nc.Text, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, WSwolkPV.TipoDocumentoElectronico.NOTADEBITOELECTRONICA, Me.cmbTipoMensaje.SelectedValue, vdetalleMensaje, UsuarioSucursal, UsuarioTerminal, Usuario, vFechaEmisionString, esGasto, condImpuesto, porImpuesto)
                ' The bar steps 15, 25, 40, 15 and 5 add up to exactly 100, the default
                ' ProgressBar maximum. A higher total would throw and end in the catch.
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
                ' Branch and terminal are left-padded with zeros, so "1" becomes "001" and
                ' "00001".
                Dim DocumentoEFirmado As Dictionary(Of String, String) = .ProcesarDocumentoHaciendaRecepcion(id_cliente_ws, firmaXML, UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"), Usuario, ZonaHoraria)
                prog += 15
                Me.ProgressBar1.Value = prog
                Me.lblStatus.Text = "Finalizando proceso de confirmación de recepción 95% ..."
                ' The reply must contain a "Mensaje" key. If it is missing, the lookup throws and
                ' the error is reported as a failed send.
                MessageBox.Show(DocumentoEFirmado("Mensaje"))
                prog += 5
                Me.ProgressBar1.Value = prog
                Me.lblStatus.Text = "Proceso Finalizado"
            End With
        Catch ex As Exception
            MessageBox.Show("Ha ocurrido un error enviando el documento a Tributación, por favor intente de nuevo.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.ProgressBar1.Value = 0
            Me.lblStatus.Text = "Ha ocurrido un error en el proceso."
            Return
        End Try
    End Sub

End Class
