''' <summary>
''' Shows a client's history of payments against credit invoices in a grid, lets the user filter it
''' by date range, payment form, currency and product code, exports it, and opens the selected
''' invoice in a dialog. On load it first fills the grid with the unfiltered history for
''' id_cliente_ws, then binds the payment-form and currency combos. The filter handlers run only
''' once both combos have a selected value. Each of the four service calls uses the same shared
''' client and the same error handling: show a message, hide the form, and abort the client.
''' </summary>
Public Class frmAboClientesFactCredito



    ''' <summary>
    ''' Hiding rather than closing keeps this instance and its bound data, so it can be shown again
    ''' without reloading.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The "Codigo" column bound here becomes txtFormaPago.SelectedValue, which the filter handlers
    ''' send to the service as CondicionVenta.
    ''' </summary>
    Sub CargarComboCuentasFormasPago()

        Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim svc As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds_Cuentas As New DataSet

            ds_Cuentas = svc.SelectCuentasFormasdePagoActivas(id_cliente_ws)

            Me.txtFormaPago.DataSource = ds_Cuentas.Tables(0)
            ' These names must match the columns returned by the service exactly, or the combo
            ' shows and returns the wrong field.
            Me.txtFormaPago.DisplayMember = "Forma de pago"
            Me.txtFormaPago.ValueMember = "Codigo"


        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort drops the channel at once, where a graceful Close would throw on a channel
            ' that has already faulted.
            servicio.Abort()

        Catch ex As System.ServiceModel.FaultException
            ' FaultException derives from CommunicationException, so this catch must stay before
            ' that one or it would never be reached.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()

        End Try

    End Sub
    Sub CargarMonedas()
        ' Tables.Count = 0 means the currencies were never loaded. The first load stores the
        ' DataSet in VariablesLocales.Monedas, so later calls bind from the cache without a
        ' service call. Monedas must already hold a DataSet for this check to run.
        If VariablesLocales.Monedas.Tables.Count = 0 Then
            Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim svc As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim ds_Monetario As New DataSet
                ds_Monetario = svc.SelectMonedas()
                VariablesLocales.Monedas = ds_Monetario

                Me.CbMoneda.DataSource = ds_Monetario.Tables(0)
                Me.CbMoneda.DisplayMember = "nombre_moneda"
                Me.CbMoneda.ValueMember = "id_moneda"

            Catch ex As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                servicio.Abort()
            Catch ex As System.ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                servicio.Abort()
            Catch ex As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                servicio.Abort()
            End Try
        Else
            ' The cache path binds the same columns as the service path, so the SelectedValue read
            ' by the filters is the same either way.
            Me.CbMoneda.DataSource = VariablesLocales.Monedas.Tables(0)
            Me.CbMoneda.DisplayMember = "nombre_moneda"
            Me.CbMoneda.ValueMember = "id_moneda"
        End If
    End Sub


    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever the grid holds at that moment, so after a filter the export holds only
        ' the filtered rows.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub

    ''' <summary>
    ''' The parameter shadows the id_cliente_ws used by the other methods, so callers pass it in
    ''' explicitly. The grid styling is set again on each load.
    ''' </summary>
    Sub CargarGrid(ByVal id_cliente_ws As Integer)
        Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim svc As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim listaDatos As New DataSet

            listaDatos = svc.SelecthistoricoAbonosFactClientes(id_cliente_ws)

            Me.DGVEntradaSalida.DataSource = listaDatos.Tables(0)

            'cambio la propiedad de centrar el texto en el gridview
            Me.DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' The row colour and the alternating colour come from shared settings, giving a
            ' striped look.
            Me.DGVEntradaSalida.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            Me.DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG


        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' All filter values reach the service as strings, and the callers have already formatted the
    ''' dates.
    ''' </summary>
    Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String)
        Dim servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim svc As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim listaDatos As New DataSet

            listaDatos = svc.SelecthistoricoAbonosFactClientesFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)

            Me.DGVEntradaSalida.DataSource = listaDatos.Tables(0)

            'cambio la propiedad de centrar el texto en el gridview
            Me.DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            Me.DGVEntradaSalida.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            Me.DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' The grid is filled before the combos. Until the combos are bound, their SelectedValue is
    ''' Nothing, so the filter handlers exit early.
    ''' </summary>
    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrid(id_cliente_ws)
        CargarComboCuentasFormasPago()
        CargarMonedas()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' SelectedValue is Nothing when a combo has no items, for example after a failed load.
        ' Skipping the query here avoids calling ToString on Nothing.
        If txtFormaPago.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        ' In a .NET custom format, "/" is the current culture's date separator. The text is day,
        ' month, four-digit year, but the separator can vary by culture, and the service must
        ' parse that order.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), txtFormaPago.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub


    ''' <summary>
    ''' Runs the filtered query again on every change to the text, so typing a five-character code
    ''' makes five service round trips.
    ''' </summary>
    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        If txtFormaPago.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), txtFormaPago.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub


    ''' <summary>
    ''' This method has no Handles clause, so it runs only if an event is attached to it with
    ''' AddHandler.
    ''' </summary>
    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs)


        If DGVEntradaSalida.RowCount <> 0 Then

            Dim indexRow As Integer
            Dim filaSeleccionada As DataGridViewRow

            indexRow = DGVEntradaSalida.CurrentCell.RowIndex
            filaSeleccionada = DGVEntradaSalida.Rows(indexRow)

            Dim frm As New frmFacturaVentaVer

            ' Cells are read by position (0, 2, 3 and 4), so the column order returned by the
            ' history query decides which values reach CargarEditar.
            frm.CargarEditar(filaSeleccionada.Cells(0).Value, filaSeleccionada.Cells(2).Value, filaSeleccionada.Cells(3).Value, filaSeleccionada.Cells(4).Value)

            frm.ShowDialog()

            ' Reloads the unfiltered history after the dialog closes, which discards any filter
            ' that was applied.
            CargarGrid(id_cliente_ws)
        End If

    End Sub
End Class
