''' <summary>
''' Shows one client's income and entry history from the web service in a grid, with footer totals
''' and filters for date range, sale condition, currency and product code. Loading goes through
''' CargarGrid (no filters) or CargarGridFiltro (filter values), and both recompute the totals
''' through CargarTotalesUsuario after binding. The sale-condition and currency lists are cached in
''' the shared CondicionVentas and Monedas data sets, so only the first load calls the service. The
''' Load handler fills the grid before the combos, and the filter handlers read the combos'
''' SelectedValue. Adding or reversing an entry opens frmRegistroIngresoDinero modally, then reloads
''' the unfiltered history.
''' </summary>
Public Class frmHistIngresosEntradas

    'Funciones para ayudar
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hides rather than closes, so the instance, its grid and its combos stay available for a
        ' later Show.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Binds the sale-condition combo, calling the service only while the shared CondicionVentas
    ''' set holds no tables; later calls rebind its first table without a round trip.
    ''' </summary>
    Public Sub CargarCondicionVenta()

        If CondicionVentas.Tables.Count = 0 Then
            Dim wselement As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim TablaRep As New DataSet
                TablaRep = ws.SelectCondicionVentas()

                ' Storing the result in the shared set is what sends later calls down the Else
                ' branch.
                CondicionVentas = TablaRep
                CBCondicionVenta.DataSource = TablaRep.Tables(0)
                CBCondicionVenta.DisplayMember = "condicion_venta"
                CBCondicionVenta.ValueMember = "id_condicion_venta"

            Catch projectError As TimeoutException
                ' Each service failure is handled the same way: a message naming the kind of
                ' problem, hiding the form, and aborting the client from Instancia. The cache is
                ' left empty, so the next call tries the service again.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wselement.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wselement.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wselement.Abort()
            End Try
        Else
            CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub
    ''' <summary>
    ''' Same caching pattern as CargarCondicionVenta, for currencies: nombre_moneda is shown and
    ''' id_moneda becomes the SelectedValue passed to the filter.
    ''' </summary>
    Public Sub CargarMonedas()

        If Monedas.Tables.Count = 0 Then
            Dim wselement As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim TablaRep As New DataSet
                TablaRep = ws.SelectMonedas()

                Monedas = TablaRep
                CbMoneda.DataSource = TablaRep.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"

            Catch projectError As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wselement.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wselement.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wselement.Abort()
            End Try
        Else
            CbMoneda.DataSource = Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"
        End If
    End Sub


    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever the grid currently shows, so a filtered load exports only the filtered
        ' rows.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub

    ''' <summary>
    ''' Sets the grid styling and recomputes the four footer labels from every row currently bound
    ''' to the grid.
    ''' </summary>
    Public Sub CargarTotalesUsuario()
        DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
        DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        'Poner en 0 los totales
        lblcantArticulos.Text = 0
        ' The labels are cleared before the row check, so an empty result shows zeros instead of
        ' the previous load's totals.
        lblVVTotalventa.Text = 0
        lblVVTotaldesc.Text = 0
        lblVVTotalVentaNeta.Text = 0

        Dim TotalAplicado As Decimal
        Dim TotalReversado As Decimal
        Dim TotalMontoAplicado As Decimal
        Dim TotalMontoReversado As Decimal

        Dim fila As DataGridViewRow
        If Not (DGVEntradaSalida.RowCount = 0) Then

            Dim seleccionarRow = DGVEntradaSalida.CurrentCell.RowIndex
            fila = DGVEntradaSalida.Rows(seleccionarRow)

            ' Column 0 is the status and column 6 the amount. Any row whose status is not exactly
            ' "Aplicado" counts as reversed. Example: Aplicado 100, Reversado 40, Aplicado 25
            ' gives counts 2 and 1 and amounts 125 and 40.
            For Each row As DataGridViewRow In DGVEntradaSalida.Rows
                If row.Cells(0).Value = "Aplicado" Then
                    TotalAplicado = TotalAplicado + 1
                    TotalMontoAplicado = TotalMontoAplicado + CDec(row.Cells(6).Value)
                Else
                    TotalReversado = TotalReversado + 1
                    TotalMontoReversado = TotalMontoReversado + CDec(row.Cells(6).Value)
                End If

            Next

            'lo cargo a los respectivos lbl
            lblcantArticulos.Text = TotalAplicado.ToString("N2")
            ' The counts are Decimals formatted with N2, so a count of 2 shows as "2.00". The
            ' first two labels get the counts and the last two get the amounts.
            lblVVTotalventa.Text = TotalReversado.ToString("N2")
            lblVVTotaldesc.Text = TotalMontoAplicado.ToString("N2")
            lblVVTotalVentaNeta.Text = TotalMontoReversado.ToString("N2")
        End If
    End Sub
    'Logica principal del proceso
    Public Sub CargarGrid(id_cliente_ws As Integer)
        ' Differs from CargarGridFiltro only in the fixed filter arguments: empty strings for
        ' dates and product code, and "-" for condition and currency.
        Dim wselement As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim TablaRep As New DataSet
            TablaRep = ws.SelecthistoricoIngresosEntradas(id_cliente_ws, "", "", "-", "-", "")
            DGVEntradaSalida.DataSource = TablaRep.Tables(0)
            ' Totals are recomputed after binding so they always match the rows just loaded.
            CargarTotalesUsuario()
        Catch projectError As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wselement.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wselement.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wselement.Abort()
        End Try

    End Sub    'Logica principal del proceso
    ''' <summary>
    ''' Forwards the caller's filter values unchanged. The callers on this form build the dates as
    ''' dd/MM/yyyy strings and pass the combo ids, not their displayed text.
    ''' </summary>
    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String)
        Dim wselement As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim TablaRep As New DataSet
            TablaRep = ws.SelecthistoricoIngresosEntradas(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
            DGVEntradaSalida.DataSource = TablaRep.Tables(0)
            CargarTotalesUsuario()
        Catch projectError As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wselement.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wselement.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wselement.Abort()
        End Try

    End Sub

    'Acciones

    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid is filled first, then both combos, so the filter handlers can read
        ' SelectedValue after load.
        CargarGrid(id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' Sends the selected ids (id_condicion_venta, id_moneda) plus the formatted dates and the
        ' product-code text.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString(), txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        ' Runs on every text change, so each typed character triggers a new filtered service call
        ' with the current dates and combo selections.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString(), txtCodProd.Text)
    End Sub

    Private Sub AgregarGastoSalidaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AgregarGastoSalidaToolStripMenuItem.Click
        ' The form hides while the registration dialog is modal. When the dialog closes, the
        ' history reloads without filters so the new entry appears.
        Dim Registro As New frmRegistroIngresoDinero
        Me.Hide()
        Registro.ShowDialog()
        CargarGrid(id_cliente_ws)
        Me.Show()
    End Sub


    ''' <summary>
    ''' Opens the same registration form in edit mode, seeded from the current row. Cells 1, 5, 6,
    ''' 7, 8, 10, 0 and 12 are passed by position, so they depend on the column order the service
    ''' returns.
    ''' </summary>
    Private Sub ReversarGastoSalidaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReversarGastoSalidaToolStripMenuItem.Click
        If Not (DGVEntradaSalida.RowCount = 0) Then
            Dim seleccionarRow = DGVEntradaSalida.CurrentCell.RowIndex
            Dim fila = DGVEntradaSalida.Rows(seleccionarRow)
            Dim frmEditarDetalleFact As New frmRegistroIngresoDinero
            frmEditarDetalleFact.CargarEditar(fila.Cells(1).Value, fila.Cells(5).Value, fila.Cells(6).Value, fila.Cells(7).Value, fila.Cells(8).Value, fila.Cells(10).Value, fila.Cells(0).Value, fila.Cells(12).Value)

            Me.Hide()
            frmEditarDetalleFact.ShowDialog()
            ' After the dialog closes, the unfiltered history reloads, replacing any filtered view
            ' that was showing before.
            CargarGrid(id_cliente_ws)
            Me.Show()
        End If
    End Sub
End Class
