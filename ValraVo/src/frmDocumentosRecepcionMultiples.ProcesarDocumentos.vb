' Drives a form with fifteen identical rows, each holding a file path, a message type, a detail
' message, an expense flag, a tax condition and a percentage, and sends every filled row to
' ProcesarMasivo when the Procesar menu item is clicked. On load, unless frmEditar is set, the
' form fills the message-type combos from a service client, presets every detail box to
' "ACEPTADA", and loads the tax-condition and percentage combos. Processing reads those combos'
' SelectedValue, so the lists must be bound first. Each row's result goes into its own label, and
' a row's detail box is cleared only when the result does not end in " - Error". The combo loaders
' share one pattern: bind the service list, or on a timeout, fault or communication failure show a
' message, hide the form and abort the client.
Imports ValraVo.WSwolkPV

Partial Public Class frmDocumentosRecepcionMultiples
    Inherits System.Windows.Forms.Form

#Region "EVENTOS"
    ''' <summary>
    ''' Closing here ends the form without processing, so rows that were filled in but not yet sent
    ''' are simply dropped.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rows are handled strictly from 1 to 15 in one pass, and each row runs only if both its file
    ''' box and its detail box hold text. Any row left blank is skipped without touching its label.
    ''' </summary>
    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click
        ' One Try wraps all fifteen rows. An exception in row k stops rows k+1 to 15, but the
        ' labels already written for rows 1 to k-1 keep their results.
        Try
            ' A non-empty detail box is part of the gate. Clearing it after a success is what
            ' stops the same file from being sent again on the next click, while the file path
            ' stays on screen.
            If txtArchivo.Text <> "" And txtDetalleMensaje.Text <> "" Then
                ' SelectedValue.ToString throws if the tax-condition or percentage combo has no
                ' selection. Convert.ToDecimal parses the percentage text with the current
                ' culture, so a value such as "13.5" can fail or read differently under a
                ' comma-decimal culture. Either failure lands in the Catch below, and none of the
                ' later rows run.
                lblRespuesta.Text = ProcesarMasivo(txtArchivo.Text, cmbTipoMensaje.SelectedValue, txtDetalleMensaje.Text, checkEsGasto.Checked, cmbCondicionImpuesto.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje.SelectedValue.ToString))
                ' Success is judged only by the returned text's suffix. For example, a result of
                ' "... - Error" leaves "ACEPTADA" in place so the row is retried on the next
                ' click, while any other text empties the box and the row is skipped from then on.
                If Not lblRespuesta.Text.EndsWith(" - Error") Then txtDetalleMensaje.Text = ""
            End If
            ' Rows 2 to 15 repeat row 1 with their own numbered controls. A new row needs its own
            ' file box, detail box, both combos, checkbox and label wired in the same way.
            If txtArchivo2.Text <> "" And txtDetalleMensaje2.Text <> "" Then
                lblRespuesta2.Text = ProcesarMasivo(txtArchivo2.Text, cmbTipoMensaje2.SelectedValue, txtDetalleMensaje2.Text, checkEsGasto2.Checked, cmbCondicionImpuesto2.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje2.SelectedValue.ToString))
                If Not lblRespuesta2.Text.EndsWith(" - Error") Then txtDetalleMensaje2.Text = ""
            End If
            If txtArchivo3.Text <> "" And txtDetalleMensaje3.Text <> "" Then
                lblRespuesta3.Text = ProcesarMasivo(txtArchivo3.Text, cmbTipoMensaje3.SelectedValue, txtDetalleMensaje3.Text, checkEsGasto3.Checked, cmbCondicionImpuesto3.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje3.SelectedValue.ToString))
                If Not lblRespuesta3.Text.EndsWith(" - Error") Then txtDetalleMensaje3.Text = ""
            End If
            If txtArchivo4.Text <> "" And txtDetalleMensaje4.Text <> "" Then
                lblRespuesta4.Text = ProcesarMasivo(txtArchivo4.Text, cmbTipoMensaje4.SelectedValue, txtDetalleMensaje4.Text, checkEsGasto4.Checked, cmbCondicionImpuesto4.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje4.SelectedValue.ToString))
                If Not lblRespuesta4.Text.EndsWith(" - Error") Then txtDetalleMensaje4.Text = ""
            End If


            If txtArchivo5.Text <> "" And txtDetalleMensaje5.Text <> "" Then
                lblRespuesta5.Text = ProcesarMasivo(txtArchivo5.Text, cmbTipoMensaje5.SelectedValue, txtDetalleMensaje5.Text, checkEsGasto5.Checked, cmbCondicionImpuesto5.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje5.SelectedValue.ToString))
                If Not lblRespuesta5.Text.EndsWith(" - Error") Then txtDetalleMensaje5.Text = ""
            End If
            If txtArchivo6.Text <> "" And txtDetalleMensaje6.Text <> "" Then
                lblRespuesta6.Text = ProcesarMasivo(txtArchivo6.Text, cmbTipoMensaje6.SelectedValue, txtDetalleMensaje6.Text, checkEsGasto6.Checked, cmbCondicionImpuesto6.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje6.SelectedValue.ToString))
                If Not lblRespuesta6.Text.EndsWith(" - Error") Then txtDetalleMensaje6.Text = ""
            End If
            If txtArchivo7.Text <> "" And txtDetalleMensaje7.Text <> "" Then
                lblRespuesta7.Text = ProcesarMasivo(txtArchivo7.Text, cmbTipoMensaje7.SelectedValue, txtDetalleMensaje7.Text, checkEsGasto7.Checked, cmbCondicionImpuesto7.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje7.SelectedValue.ToString))
                If Not lblRespuesta7.Text.EndsWith(" - Error") Then txtDetalleMensaje7.Text = ""
            End If
            If txtArchivo8.Text <> "" And txtDetalleMensaje8.Text <> "" Then
                lblRespuesta8.Text = ProcesarMasivo(txtArchivo8.Text, cmbTipoMensaje8.SelectedValue, txtDetalleMensaje8.Text, checkEsGasto8.Checked, cmbCondicionImpuesto8.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje8.SelectedValue.ToString))
                If Not lblRespuesta8.Text.EndsWith(" - Error") Then txtDetalleMensaje8.Text = ""
            End If
            If txtArchivo9.Text <> "" And txtDetalleMensaje9.Text <> "" Then
                lblRespuesta9.Text = ProcesarMasivo(txtArchivo9.Text, cmbTipoMensaje9.SelectedValue, txtDetalleMensaje9.Text, checkEsGasto9.Checked, cmbCondicionImpuesto9.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje9.SelectedValue.ToString))
                If Not lblRespuesta9.Text.EndsWith(" - Error") Then txtDetalleMensaje9.Text = ""
            End If


            If txtArchivo10.Text <> "" And txtDetalleMensaje10.Text <> "" Then
                lblRespuesta10.Text = ProcesarMasivo(txtArchivo10.Text, cmbTipoMensaje10.SelectedValue, txtDetalleMensaje10.Text, checkEsGasto10.Checked, cmbCondicionImpuesto10.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje10.SelectedValue.ToString))
                If Not lblRespuesta10.Text.EndsWith(" - Error") Then txtDetalleMensaje10.Text = ""
            End If
            If txtArchivo11.Text <> "" And txtDetalleMensaje11.Text <> "" Then
                lblRespuesta11.Text = ProcesarMasivo(txtArchivo11.Text, cmbTipoMensaje11.SelectedValue, txtDetalleMensaje11.Text, checkEsGasto11.Checked, cmbCondicionImpuesto11.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje11.SelectedValue.ToString))
                If Not lblRespuesta11.Text.EndsWith(" - Error") Then txtDetalleMensaje11.Text = ""
            End If
            If txtArchivo12.Text <> "" And txtDetalleMensaje12.Text <> "" Then
                lblRespuesta12.Text = ProcesarMasivo(txtArchivo12.Text, cmbTipoMensaje12.SelectedValue, txtDetalleMensaje12.Text, checkEsGasto12.Checked, cmbCondicionImpuesto12.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje12.SelectedValue.ToString))
                If Not lblRespuesta12.Text.EndsWith(" - Error") Then txtDetalleMensaje12.Text = ""
            End If
            If txtArchivo13.Text <> "" And txtDetalleMensaje13.Text <> "" Then
                lblRespuesta13.Text = ProcesarMasivo(txtArchivo13.Text, cmbTipoMensaje13.SelectedValue, txtDetalleMensaje13.Text, checkEsGasto13.Checked, cmbCondicionImpuesto13.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje13.SelectedValue.ToString))
                If Not lblRespuesta13.Text.EndsWith(" - Error") Then txtDetalleMensaje13.Text = ""
            End If
            If txtArchivo14.Text <> "" And txtDetalleMensaje14.Text <> "" Then
                lblRespuesta14.Text = ProcesarMasivo(txtArchivo14.Text, cmbTipoMensaje14.SelectedValue, txtDetalleMensaje14.Text, checkEsGasto14.Checked, cmbCondicionImpuesto14.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje14.SelectedValue.ToString))
                If Not lblRespuesta14.Text.EndsWith(" - Error") Then txtDetalleMensaje14.Text = ""
            End If


            If txtArchivo15.Text <> "" And txtDetalleMensaje15.Text <> "" Then
                lblRespuesta15.Text = ProcesarMasivo(txtArchivo15.Text, cmbTipoMensaje15.SelectedValue, txtDetalleMensaje15.Text, checkEsGasto15.Checked, cmbCondicionImpuesto15.SelectedValue.ToString, Convert.ToDecimal(cbmPorcentaje15.SelectedValue.ToString))
                If Not lblRespuesta15.Text.EndsWith(" - Error") Then txtDetalleMensaje15.Text = ""
            End If

        Catch ex As Exception
            ' The message names no row. The labels of the rows that finished before the failure
            ' are the only record of how far the pass got.
            MessageBox.Show("Ha ocurrido un error enviando alguno de los documentos a Tributación, por favor intente de nuevo.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The Load handler runs once. It does nothing when frmEditar is True, which leaves the combos
    ''' unbound and the detail boxes empty.
    ''' </summary>
    Private Sub frmDocumentosRecepcion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If frmEditar = False Then
            ' These calls run in sequence. A loader that hides the form after a service error does
            ' not stop the ones after it, so one outage can raise a separate message box for each
            ' remaining combo.
            CargarComboTiposMensaje1()
            CargarComboTiposMensaje2()
            CargarComboTiposMensaje3()
            CargarComboTiposMensaje4()
            CargarComboTiposMensaje5()

            CargarComboTiposMensaje6()
            CargarComboTiposMensaje7()
            CargarComboTiposMensaje8()
            CargarComboTiposMensaje9()
            CargarComboTiposMensaje10()


            CargarComboTiposMensaje11()
            CargarComboTiposMensaje12()
            CargarComboTiposMensaje13()
            CargarComboTiposMensaje14()
            CargarComboTiposMensaje15()

            ' Presetting the detail text satisfies half of the processing gate. On the first
            ' click, any row with a chosen file is sent with "ACEPTADA" unless the user edits it.
            txtDetalleMensaje.Text = "ACEPTADA"
            txtDetalleMensaje2.Text = "ACEPTADA"
            txtDetalleMensaje3.Text = "ACEPTADA"
            txtDetalleMensaje4.Text = "ACEPTADA"
            txtDetalleMensaje5.Text = "ACEPTADA"

            txtDetalleMensaje6.Text = "ACEPTADA"
            txtDetalleMensaje7.Text = "ACEPTADA"
            txtDetalleMensaje8.Text = "ACEPTADA"
            txtDetalleMensaje9.Text = "ACEPTADA"
            txtDetalleMensaje10.Text = "ACEPTADA"


            txtDetalleMensaje11.Text = "ACEPTADA"
            txtDetalleMensaje12.Text = "ACEPTADA"
            txtDetalleMensaje13.Text = "ACEPTADA"
            txtDetalleMensaje14.Text = "ACEPTADA"
            txtDetalleMensaje15.Text = "ACEPTADA"


            ' Only one loader is called for the tax-condition combos and one for the percentage
            ' combos, even though every row reads its own copy of each. How all fifteen rows get
            ' their lists depends on those two routines.
            CargarComboCondicionesImpuesto()
            CargarComboPorcentajes()
        End If
    End Sub


#End Region


#Region "RUTINAS"
    ''' <summary>
    ''' The binding makes the combo display each item's "mensaje" while SelectedValue returns its
    ''' "id_mensaje". That id is what the processing handler passes to ProcesarMasivo as the message
    ''' type.
    ''' </summary>
    Private Sub CargarComboTiposMensaje1()
        ' This reference is taken outside the Try so the Catch blocks can call Abort on it. The
        ' call itself goes through a second reference fetched inside the Try.
        Dim SR = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim SRClosable = FentabexToolsServiceClientInstance.Instancia
            ' Assigning DataSource replaces any earlier list on this combo, so calling the loader
            ' again rebinds it rather than adding items.
            cmbTipoMensaje.DataSource = SRClosable.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje.DisplayMember = "mensaje"
            cmbTipoMensaje.ValueMember = "id_mensaje"
        Catch toutEx As TimeoutException
            ' A TimeoutException is not a CommunicationException, so it needs its own Catch. Any
            ' exception type not listed here propagates up to the Load handler.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Hide leaves the form alive and its handlers attached. Execution continues back in
            ' the Load handler after this Catch.
            Me.Hide()
            ' Abort is used in every failure path instead of a normal close, because a WCF channel
            ' that has faulted cannot be closed gracefully.
            SR.Abort()
        Catch ex_falta As System.ServiceModel.FaultException
            ' FaultException derives from CommunicationException, so this Catch must come before
            ' the next one. If the order were swapped, a service fault would be reported as a
            ' communication problem.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            SR.Abort()
        Catch exCommunication As ServiceModel.CommunicationException
            ' This branch handles transport-level failures that are neither timeouts nor service
            ' faults, for example an unreachable endpoint.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            SR.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Same as the first loader, but it binds row 2's combo. Each row needs its own bound list,
    ''' because combos that share one DataSource would also share their selection.
    ''' </summary>
    Private Sub CargarComboTiposMensaje2()
        Dim SR = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim SRClosable = FentabexToolsServiceClientInstance.Instancia
            cmbTipoMensaje2.DataSource = SRClosable.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje2.DisplayMember = "mensaje"
            cmbTipoMensaje2.ValueMember = "id_mensaje"
        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            SR.Abort()
        Catch ex_falta As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            SR.Abort()
        Catch exCommunication As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            SR.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Row 3's loader makes its own service call, so each row costs one round trip during load.
    ''' </summary>
    Private Sub CargarComboTiposMensaje3()
        Dim SR = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim SRClosable = FentabexToolsServiceClientInstance.Instancia
            cmbTipoMensaje3.DataSource = SRClosable.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje3.DisplayMember = "mensaje"
            cmbTipoMensaje3.ValueMember = "id_mensaje"
        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            SR.Abort()
        Catch ex_falta As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            SR.Abort()
        Catch exCommunication As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            SR.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Row 4's loader follows the same binding and error handling. A change to the display or value
    ''' member must be repeated in every copy, or ProcesarMasivo would get a different kind of value
    ''' for this row.
    ''' </summary>
    Private Sub CargarComboTiposMensaje4()
        Dim SR = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim SRClosable = FentabexToolsServiceClientInstance.Instancia
            cmbTipoMensaje4.DataSource = SRClosable.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje4.DisplayMember = "mensaje"
            cmbTipoMensaje4.ValueMember = "id_mensaje"
        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            SR.Abort()
        Catch ex_falta As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            SR.Abort()
        Catch exCommunication As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            SR.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Row 5's loader repeats the pattern. A failure here still leaves rows 1 to 4 bound, since
    ''' each loader catches its own errors.
    ''' </summary>
    Private Sub CargarComboTiposMensaje5()
        Dim SR = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim SRClosable = FentabexToolsServiceClientInstance.Instancia
            cmbTipoMensaje5.DataSource = SRClosable.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje5.DisplayMember = "mensaje"
            cmbTipoMensaje5.ValueMember = "id_mensaje"
        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            SR.Abort()
        Catch ex_falta As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            SR.Abort()
        Catch exCommunication As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            SR.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Row 6's loader binds the same "mensaje" and "id_mensaje" fields as the others.
    ''' </summary>
    Private Sub CargarComboTiposMensaje6()
        Dim SR = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim SRClosable = FentabexToolsServiceClientInstance.Instancia
            cmbTipoMensaje6.DataSource = SRClosable.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje6.DisplayMember = "mensaje"
            cmbTipoMensaje6.ValueMember = "id_mensaje"
        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            SR.Abort()
        Catch ex_falta As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            SR.Abort()
        Catch exCommunication As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            SR.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Row 7's loader. After a failure here the form is hidden, but the Load handler still goes on
    ''' to the later loaders and the detail presets.
    ''' </summary>
    Private Sub CargarComboTiposMensaje7()
        Dim SR = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim SRClosable = FentabexToolsServiceClientInstance.Instancia
            cmbTipoMensaje7.DataSource = SRClosable.SelectTiposdeMensajeRecepcion()
            cmbTipoMensaje7.DisplayMember = "mensaje"
            cmbTipoMensaje7.ValueMember = "id_mensaje"
        Catch toutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            SR.Abort()
        Catch ex_falta As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            SR.Abort()
        Catch exCommunication As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            SR.Abort()
        End Try
    End Sub
#End Region

End Class
