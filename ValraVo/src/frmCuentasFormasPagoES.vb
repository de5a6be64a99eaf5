''' <summary>
''' Form for entering or editing one account or payment-method entry: it binds a payment-method
''' combo box, sends the name, notes, active flag and chosen payment method to the web service
''' through ProcesoCuentasFormasdePago, and hands control back to a new frmCuentasFormasPago list
''' form when it exits. Callers that edit an existing entry call CargarEditar before the form is
''' shown, so the Load handler finds the combo already filled and skips reloading it. Payment
''' methods are fetched once and cached in VariablesLocales.MediosPagos, so later openings of the
''' form reuse them.
''' </summary>
Public Class frmCuentasFormasPagoES

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click

        ' Hiding this form does not raise FormClosed, so only this handler opens the list form on
        ' this path.
        Dim frm As New ValraVo.frmCuentasFormasPago
        frm.Show()
        Me.Hide()

        Exit Sub


    End Sub

    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click
        Dim ClienteWsFentabex = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim ClienteWs = FentabexToolsServiceClientInstance.Instancia

            ' A name made only of spaces trims to empty and is rejected before any service call.
            If Trim(Me.txtNomCategoria.Text) = "" Then
                MsgBox("El Nombre de la Forma de pago / Cuenta es requerida")
                Exit Sub
            End If
            Dim registroDesdeFentabex As Boolean
            ' CheckState is sent as its enum value: 0 for unchecked and 1 for checked.
            ' SelectedValue is whatever id_medio_pago the combo holds, or Nothing when nothing is
            ' bound.
            registroDesdeFentabex = ClienteWs.ProcesoCuentasFormasdePago(VariablesLocales.id_cliente_ws, Me.txtNomCategoria.Text, Me.txtObservaciones.Text, CkbIndActivo.CheckState,
                                                                    ddlMediosPago.SelectedValue, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            If registroDesdeFentabex = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                ' Closing raises FormClosed, which opens the list form again. On success the form
                ' stays open.
                Me.Close()
                Exit Sub
            End If
            MsgBox("MENSAJE: Procesado Exitosamente")

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Close()
            ClienteWsFentabex.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Close()
            ClienteWsFentabex.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Close()
            ClienteWsFentabex.Abort()
        End Try
    End Sub

    Private Sub LimpiarCampos()

        Me.txtNomCategoria.Text = ""
        Me.txtObservaciones.Text = ""
        ' A cleared form defaults to an active entry.
        Me.CkbIndActivo.Checked = True

    End Sub

    Sub CargarEditar(codigo As String, Observaciones As String, Activo As String, id_medio_pago As String)
        ' The combo is bound first so that the SelectedValue assignment below can match an
        ' existing id_medio_pago.
        CargarMediosPagos()
        ' The name cannot be edited while editing an entry.
        Me.txtNomCategoria.Enabled = False
        Me.txtNomCategoria.Text = codigo.ToString
        Me.txtObservaciones.Text = Observaciones.ToString
        ' Only the exact string "1" marks the entry active. Any other value, for example "0" or
        ' "", leaves it unchecked.
        If Activo.ToString = "1" Then
            Me.CkbIndActivo.Checked = True
        Else
            Me.CkbIndActivo.Checked = False
        End If
        ' An empty value or "-" keeps the combo's default selection.
        If id_medio_pago <> "" AndAlso id_medio_pago <> "-" Then
            Me.ddlMediosPago.SelectedValue = id_medio_pago
        End If


    End Sub

    Private Sub frmCategoriasES_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dim frm As New ValraVo.frmCuentasFormasPago
        frm.Show()
        Me.Hide()
    End Sub

    Private Sub frmCuentasFormasPagoES_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' This skips rebinding when CargarEditar has already filled the combo.
        If ddlMediosPago.Items.Count <= 0 Then
            CargarMediosPagos()

        End If

    End Sub

    Sub CargarMediosPagos()
        ' An empty cache (Tables.Count = 0) triggers the web-service fetch. If the call throws,
        ' the cache is never assigned, so the next call tries the service again.
        If VariablesLocales.MediosPagos.Tables.Count = 0 Then
            Dim ClienteWsFentabex = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ClienteWs = FentabexToolsServiceClientInstance.Instancia ''conexion a Webservice fentabex
                Dim dsMp As New DataSet
                dsMp = ClienteWs.SelectMediosPagos ''call Webservice Fentabex Function
                VariablesLocales.MediosPagos = dsMp 'save medios pagos in Local Variables
                ddlMediosPago.DataSource = dsMp.Tables(0) 'Load Data Combobox
                ddlMediosPago.DisplayMember = "medio_pago"
                ddlMediosPago.ValueMember = "id_medio_pago"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                ' The form is only hidden here, not closed, so FormClosed does not open the list
                ' form.
                Me.Hide()
                ClienteWsFentabex.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ClienteWsFentabex.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                ClienteWsFentabex.Abort()
            End Try
        Else
            ' Later loads bind the cached table directly without calling the service.
            ddlMediosPago.DataSource = VariablesLocales.MediosPagos.Tables(0) 'Load Data Combobox
            ddlMediosPago.DisplayMember = "medio_pago"
            ddlMediosPago.ValueMember = "id_medio_pago"
        End If
    End Sub


End Class
