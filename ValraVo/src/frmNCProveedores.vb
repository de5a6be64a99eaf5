''' <summary>
''' Lists a client's supplier documents in a grid and lets the user narrow them by date range, sale
''' condition, currency and product code, with each lookup going through the shared web-service
''' client. On load the unfiltered grid is filled first, then the two combo boxes, whose lists are
''' cached in DataSets held outside this form so later forms reuse them. The filter handlers rely on
''' those combos being bound before they query. Every service call handles the same three exception
''' types the same way: a message box, hiding the form and aborting the client. Opening a row shows
''' a modal detail form and then reloads the unfiltered grid.
''' </summary>
Public Class frmNCProveedores

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hide rather than Close keeps this instance and its loaded data alive. Load runs only
        ' before the first show, so showing the form again does not reload anything.
        Me.Hide()
    End Sub

    Public Sub CargarCondicionVenta()
        ' A DataSet with no tables marks the cache as not yet loaded. CondicionVentas must already
        ' hold a DataSet instance, or this check throws.
        If CondicionVentas.Tables.Count = 0 Then
            Dim wt As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim MDA As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim DTCondicionVenta As New DataSet
                DTCondicionVenta = MDA.SelectCondicionVentas()
                ' Storing the result in the shared cache means later calls take the Else branch
                ' and make no service call.
                CondicionVentas = DTCondicionVenta
                Me.CBCondicionVenta.DataSource = DTCondicionVenta.Tables(0)
                Me.CBCondicionVenta.DisplayMember = "condicion_venta"
                Me.CBCondicionVenta.ValueMember = "id_condicion_venta"
            Catch exTimeOut As TimeoutException   'SE ACABO EL TIEMPO DE ESPERA
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wt.Abort()
            Catch ex As ServiceModel.FaultException   'EXCEPCION QUE DEVUELVE EL SERVICIO WCF
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ' Any exception type not listed here propagates to the caller. After a handled one
                ' the combo stays unbound, so the filter handlers exit early.
                wt.Abort()
            Catch ex2 As ServiceModel.CommunicationException  'SI SE CAYO EL SERVIDOR DURANTE EL PROCESO
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wt.Abort()
            End Try
        Else
            ' The cached table is bound again so each form instance gets the same list without a
            ' service call.
            Me.CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
            Me.CBCondicionVenta.DisplayMember = "condicion_venta"
            Me.CBCondicionVenta.ValueMember = "id_condicion_venta"
        End If

    End Sub

    Public Sub CargarMonedas()
        ' Works like CargarCondicionVenta, with Monedas as the shared cache and currency column
        ' names.
        If Monedas.Tables.Count = 0 Then
            Dim wt As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim MDA As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim ConsultaCondicionVenta As New DataSet
                ConsultaCondicionVenta = MDA.SelectMonedas()
                Monedas = ConsultaCondicionVenta
                CbMoneda.DataSource = ConsultaCondicionVenta.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"
            Catch exTimeOut As TimeoutException   'SE ACABO EL TIEMPO DE ESPERA
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wt.Abort()
            Catch ex As ServiceModel.FaultException   'EXCEPCION QUE DEVUELVE EL SERVICIO WCF
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wt.Abort()
            Catch ex2 As ServiceModel.CommunicationException  'SI SE CAYO EL SERVIDOR DURANTE EL PROCESO
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wt.Abort()
            End Try
        Else
            Me.CbMoneda.DataSource = Monedas.Tables(0)
            Me.CbMoneda.DisplayMember = "nombre_moneda"
            Me.CbMoneda.ValueMember = "id_moneda"
        End If
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever the grid is bound to at the moment, so the output matches the last load
        ' or filter.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    ''' <summary>
    ''' This unfiltered query returns a DataTable that is bound directly. The filtered variant
    ''' returns a DataSet and binds its first table.
    ''' </summary>
    Public Sub CargarGrid(ByVal id_cliente_ws As Integer)
        Dim wt As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim MDA As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim dtReporte As New DataTable
            dtReporte = MDA.SelectDocumentosSinNotaCreditoAnulacionProveedores(id_cliente_ws)
            DGVEntradaSalida.DataSource = dtReporte
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' colorDGPRI and colorDGSEG alternate row colours and come from outside this form.
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch exTimeOut As TimeoutException   'SE ACABO EL TIEMPO DE ESPERA
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wt.Abort()
        Catch ex As ServiceModel.FaultException   'EXCEPCION QUE DEVUELVE EL SERVICIO WCF
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wt.Abort()
        Catch ex2 As ServiceModel.CommunicationException  'SI SE CAYO EL SERVIDOR DURANTE EL PROCESO
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wt.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' The dates arrive as already formatted strings, and the sale condition and currency arrive as
    ''' the combo ValueMember ids turned into text.
    ''' </summary>
    Public Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String)
        Dim wt As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim MDA As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsDocumentos As New DataSet
            dsDocumentos = MDA.SelectDocumentosSinNotaCreditoAnulFiltronProve(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
            ' Rebinding replaces the grid contents with only the filtered rows. If the call fails,
            ' the previous rows stay in place.
            DGVEntradaSalida.DataSource = dsDocumentos.Tables(0)
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch exTimeOut As TimeoutException   'SE ACABO EL TIEMPO DE ESPERA
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wt.Abort()
        Catch ex As ServiceModel.FaultException   'EXCEPCION QUE DEVUELVE EL SERVICIO WCF
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wt.Abort()
        Catch ex2 As ServiceModel.CommunicationException  'SI SE CAYO EL SERVIDOR DURANTE EL PROCESO
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wt.Abort()
        End Try
    End Sub

    Private Sub frmNCProveedores_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid is loaded before the combos, so its first contents are always unfiltered
        ' regardless of the combo defaults.
        CargarGrid(id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' SelectedValue is Nothing while a combo is unbound, for example after a failed lookup, so
        ' no filtered query is sent until both lists exist.
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        ' In the custom format the "/" becomes the current culture's date separator. With a slash
        ' separator, day 5 of month 3 gives "05/03/" followed by the four-digit year.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        ' TextChanged can fire before the combos are bound, and this guard keeps such early events
        ' from querying.
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        ' Each keystroke sends a full filtered query, using the current date pickers and combo
        ' values as well as the text.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click
        ' An empty grid has no row to open, so the menu item does nothing.
        If DGVEntradaSalida.RowCount <> 0 Then
            Dim i As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            Dim dr As DataGridViewRow = DGVEntradaSalida.Rows(i)
            Dim FormularioNCPro As New frmNCProveedor
            ' The first five cells are passed in column order. Cell 0 must convert to Integer and
            ' cells 1 to 4 to String, so reordering the service's result columns changes what
            ' CargarEditar receives.
            FormularioNCPro.CargarEditar(CInt(dr.Cells(0).Value), CStr(dr.Cells(1).Value), CStr(dr.Cells(2).Value), CStr(dr.Cells(3).Value), CStr(dr.Cells(4).Value))
            FormularioNCPro.ShowDialog()
            ' Runs after the modal dialog closes and reloads without filters, so any filter the
            ' user applied is dropped from the grid.
            CargarGrid(id_cliente_ws)
        End If
    End Sub
End Class
