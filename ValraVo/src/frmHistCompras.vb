''' <summary>
''' Shows a customer's purchase history in a grid, with totals in labels, and lets the user filter
''' it, export it, and open a selected invoice. On load it fetches the unfiltered history for
''' id_cliente_ws, then fills the sale-condition and currency combo boxes from caches held outside
''' the class, so the service is called only when a cache is empty. The filter button and the
''' product-code box both reload the grid with the current filters. Every service call handles
''' timeout, fault and communication errors the same way: it shows a message, hides the form, aborts
''' the client and returns.
''' </summary>
Public Class frmHistCompras

    ''' <summary>
    ''' Hiding rather than closing keeps the instance and its grid alive, and Load does not run
    ''' again when the same instance is shown later.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Binds CBCondicionVenta with condicion_venta as the text and id_condicion_venta as the value;
    ''' that value is what the filter search sends.
    ''' </summary>
    Sub CargarCondicionVenta()
        ' CondicionVentas acts as a cache: an empty DataSet means nothing has been fetched yet,
        ' and after one successful call, later loads rebind table 0 without contacting the
        ' service.
        If CondicionVentas.Tables.Count = 0 Then
            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ws2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim DSTraer As DataSet = New DataSet
                DSTraer = ws2.SelectCondicionVentas()

                CondicionVentas = DSTraer

                CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
                CBCondicionVenta.DisplayMember = "condicion_venta"
                CBCondicionVenta.ValueMember = "id_condicion_venta"
            Catch ex As TimeoutException
                ' FaultException derives from CommunicationException, so its handler must stay
                ' before the CommunicationException one or it would never be reached.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ws.Abort()
                Exit Sub
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ws.Abort()
                Exit Sub
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                ws.Abort()
                Exit Sub
            End Try
        Else
            CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub
    Sub CargarMonedas()
        ' Same caching scheme as the sale conditions: Monedas is filled from the service only
        ' while it has no tables, and CbMoneda shows nombre_moneda with id_moneda as the value.
        If Monedas.Tables.Count = 0 Then
            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim ws2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim DSTraer As DataSet = New DataSet
                DSTraer = ws2.SelectMonedas()

                Monedas = DSTraer

                CbMoneda.DataSource = Monedas.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ws.Abort()
                Exit Sub
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ws.Abort()
                Exit Sub
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                ws.Abort()
                Exit Sub
            End Try
        Else
            CbMoneda.DataSource = Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"
        End If
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    Sub CargarEstilosGrids(cantlineas As Integer)
        ' Centering and alternating row colours are applied only to small results: 99 rows get the
        ' styling, 100 or more keep the current grid style.
        If cantlineas < 100 Then
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        End If

    End Sub
    ''' <summary>
    ''' Expects the service DataSet in a fixed layout: table 0 holds the grid rows, tables 1 to 5
    ''' each hold one total row, and table 6 holds the row count in CantVenta.
    ''' </summary>
    Sub CargarGrid(id_cliente_ws As Integer)
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim DSTraer As DataSet = New DataSet
            DSTraer = ws2.SelecthistoricoComprasIni(id_cliente_ws, Usuario)
            DGVEntradaSalida.DataSource = DSTraer.Tables(0)
            ' The labels are first cleared to 0 and then overwritten below with the totals from
            ' the first row of each summary table.
            lblcantArticulos.Text = 0
            lblVVTotalventa.Text = 0
            lblVVTotaldesc.Text = 0
            lblVVTotalVentaNeta.Text = 0
            lblVVTotalImpuesto.Text = 0
            lblVVTOTALTOTAL.Text = 0

            ' N2 uses the current culture with two decimals, so a CantVenta of 1234.5 appears as
            ' 1,234.50 in a culture that groups with commas.
            lblcantArticulos.Text = CDec(DSTraer.Tables(6).Rows(0)("CantVenta")).ToString("N2")
            lblVVTotalventa.Text = CDec(DSTraer.Tables(1).Rows(0)("TotalVenta")).ToString("N2")
            lblVVTotaldesc.Text = CDec(DSTraer.Tables(2).Rows(0)("TotalDescuento")).ToString("N2")
            lblVVTotalVentaNeta.Text = CDec(DSTraer.Tables(3).Rows(0)("TotalVentaNeta")).ToString("N2")
            lblVVTotalImpuesto.Text = CDec(DSTraer.Tables(4).Rows(0)("TotalImpuestos")).ToString("N2")
            lblVVTOTALTOTAL.Text = CDec(DSTraer.Tables(5).Rows(0)("TotalComprobante")).ToString("N2")

            ' The row count from table 6 decides whether styling is applied; for example, a
            ' CantVenta of 12 is below 100, so the styles are set.
            CargarEstilosGrids(CInt(DSTraer.Tables(6).Rows(0)("CantVenta").ToString))
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
            Exit Sub
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
            Exit Sub
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Takes the same DataSet layout as CargarGrid, but asks the filtered service query using
    ''' dates, condition id, currency id and product-code text, all as strings.
    ''' </summary>
    Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String)
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim DSTraer As DataSet = New DataSet
            ' Usuario comes from outside this class and is sent with every history request.
            DSTraer = ws2.SelecthistoricoCompras(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
            DGVEntradaSalida.DataSource = DSTraer.Tables(0)
            lblcantArticulos.Text = 0
            lblVVTotalventa.Text = 0
            lblVVTotaldesc.Text = 0
            lblVVTotalVentaNeta.Text = 0
            lblVVTotalImpuesto.Text = 0
            lblVVTOTALTOTAL.Text = 0
            lblcantArticulos.Text = CDec(DSTraer.Tables(6).Rows(0)("CantVenta")).ToString("N2")
            lblVVTotalventa.Text = CDec(DSTraer.Tables(1).Rows(0)("TotalVenta")).ToString("N2")
            lblVVTotaldesc.Text = CDec(DSTraer.Tables(2).Rows(0)("TotalDescuento")).ToString("N2")
            lblVVTotalVentaNeta.Text = CDec(DSTraer.Tables(3).Rows(0)("TotalVentaNeta")).ToString("N2")
            lblVVTotalImpuesto.Text = CDec(DSTraer.Tables(4).Rows(0)("TotalImpuestos")).ToString("N2")
            lblVVTOTALTOTAL.Text = CDec(DSTraer.Tables(5).Rows(0)("TotalComprobante")).ToString("N2")
            CargarEstilosGrids(CInt(DSTraer.Tables(6).Rows(0)("CantVenta").ToString))
        Catch ex As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
            Exit Sub
        Catch ex As ServiceModel.FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
            Exit Sub
        Catch ex As ServiceModel.CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
            ws.Close()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' The unfiltered history loads before the combos are bound, so the grid fills even before any
    ''' filter values exist.
    ''' </summary>
    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrid(id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' Dates are sent as dd/MM/yyyy text, and both combos must have a selected value, because
        ' SelectedValue.ToString is called on each.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        ' Runs on every change to the product-code box, so each typed or deleted character
        ' triggers a full filtered service query.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click
        ' Acts only when the grid has rows; the invoice opened is the one in the current cell's
        ' row.
        If DGVEntradaSalida.RowCount <> 0 Then
            Dim idx As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            ' Tomas el valor del ID dentro de la Tabla Factura
            Dim selectedRowfac As DataGridViewRow = DGVEntradaSalida.Rows(idx)
            Dim Factura As New frmFacturaCompraVer
            ' Cells 0, 2, 3 and 4 of the row are passed by position, so reordering the columns
            ' returned in table 0 changes what frmFacturaCompraVer receives.
            Factura.CargarEditar(selectedRowfac.Cells(0).Value, selectedRowfac.Cells(2).Value, selectedRowfac.Cells(3).Value, selectedRowfac.Cells(4).Value)
            Factura.ShowDialog()
            ' After the modal invoice window closes, the grid reloads with the unfiltered query,
            ' so any filter set earlier is no longer shown.
            CargarGrid(id_cliente_ws)
        End If
    End Sub
End Class
