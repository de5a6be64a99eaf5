''' <summary>
''' A form that lists payment records on supplier invoices and lets the user filter them, fetching
''' everything as DataSets from the shared service client in
''' FentabexToolsServiceClientInstance.Instancia. On load it fills the grid with the unfiltered
''' history, then binds the payment-method and currency combos; the currency table is cached in the
''' shared Monedas DataSet. The filter button and each edit of the product-code box rebuild the grid
''' from the combos' selected values, the two date pickers and the code text. Every loader handles
''' timeout, fault and communication errors the same way: show a support message, hide the form,
''' abort the client.
''' </summary>
Public Class frmAboProveedoresFactCredito

    ''' <summary>
    ''' Hide keeps the form instance and its bound data alive for reuse, where Close would dispose a
    ''' non-modal form.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub
    ''' <summary>
    ''' The combo's SelectedValue comes from the "Codigo" column and is later sent as the
    ''' CondicionVenta filter, so these column names must match the table the service returns.
    ''' </summary>
    Public Sub CargarComboCuentasFormasPago()

        Dim bd As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim bd2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Ds As DataSet = New DataSet()
            ' Only the three exception types below are caught; any other exception, such as a
            ' result with no tables making Tables(0) fail, reaches the caller.
            Ds = bd2.SelectCuentasFormasdePagoActivas(id_cliente_ws)
            txtFormaPago.DataSource = Ds.Tables(0)
            txtFormaPago.DisplayMember = "Forma de pago"
            txtFormaPago.ValueMember = "Codigo"

        Catch tout As TimeoutException
            ' The message is shown before the form hides, and the client is then aborted, which
            ' drops its channel at once instead of closing it gracefully.
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            bd.Abort()
        Catch sefaul As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            bd.Abort()
        Catch scomerro As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            bd.Abort()
        End Try

    End Sub
    Public Sub CargarMonedas()
        ' Monedas serves as a cache: with no tables it is fetched once, and later loads bind the
        ' stored table without a service call.
        If Monedas.Tables.Count = 0 Then
            Dim bd As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim bd2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim Ds As DataSet = New DataSet()
                Ds = bd2.SelectMonedas()
                ' The cache is assigned only after SelectMonedas returns, so a failed call leaves
                ' Monedas empty and the next load retries.
                Monedas = Ds
                CbMoneda.DataSource = Ds.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"
            Catch tout As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                bd.Abort()
            Catch sefaul As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                bd.Abort()
            Catch scomerro As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                bd.Abort()
            End Try
        Else
            CbMoneda.DataSource = Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"
        End If
    End Sub
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever table is currently bound, so the file holds the filtered rows when a
        ' filter has been applied.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    ''' <summary>
    ''' The parameter shadows the outer id_cliente_ws; the Load handler passes that outer value in.
    ''' </summary>
    Public Sub CargarGrid(ByVal id_cliente_ws As Integer)
        Dim bd As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim bd2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Ds As DataSet = New DataSet()
            Ds = bd2.SelecthistoricoAbonosFactProveedores(id_cliente_ws)
            ' Rebinding replaces the previous table, so the styling below is reapplied on every
            ' load.
            DGVEntradaSalida.DataSource = Ds.Tables(0)
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch tout As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            bd.Abort()
        Catch sefaul As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            bd.Abort()
        Catch scomerro As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            bd.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Every filter goes to the service as a string, dates included, so date parsing and matching
    ''' depend on the service.
    ''' </summary>
    Public Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String)
        Dim bd As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim bd2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Ds As DataSet = New DataSet()
            Ds = bd2.SelecthistoricoAbonosFactProveedoresFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
            DGVEntradaSalida.DataSource = Ds.Tables(0)
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch tout As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            bd.Abort()
        Catch sefaul As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            bd.Abort()
        Catch scomerro As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            bd.Abort()
        End Try
    End Sub

    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid loads before the combos; filtering stays blocked until both combos have a
        ' selected value.
        CargarGrid(id_cliente_ws)
        CargarComboCuentasFormasPago()
        CargarMonedas()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' A combo with no selection, as after a failed or empty load, skips filtering instead of
        ' calling ToString on Nothing.
        If txtFormaPago.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Return
        ' In a custom format "/" is replaced by the current culture's date separator, so the exact
        ' string sent depends on the machine's culture.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), txtFormaPago.SelectedValue.ToString(), CbMoneda.SelectedValue.ToString(), txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        ' Runs on every keystroke, so each character typed or deleted, including clearing the box
        ' to empty text, triggers a full service call.
        If txtFormaPago.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Return
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), txtFormaPago.SelectedValue.ToString(), CbMoneda.SelectedValue.ToString(), txtCodProd.Text)
    End Sub
End Class
