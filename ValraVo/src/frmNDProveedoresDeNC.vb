''' <summary>
''' Lists credit notes for the current `id_cliente_ws` in a grid and lets the user filter them,
''' export them, or open one in `frmNDProveedor`. On load, `CargarGrid` fills the grid unfiltered,
''' then `CargarCondicionVenta` and `CargarMonedas` fill the two combo boxes from the cached
''' `CondicionVentas` and `Monedas` datasets, calling the shared service client only when a cache is
''' still empty. The filter button and each keystroke in `txtCodProd` re-query the service through
''' `CargarGridFiltro` using both dates, both combo values and the typed code. Every service call
''' catches timeout, fault and communication errors the same way: it shows a message, hides the form
''' and aborts the shared client.
''' </summary>
Public Class frmNDProveedoresDeNC

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hiding rather than closing leaves the form object undisposed, so it can be shown again
        ' later.
        Me.Hide()
    End Sub


    Public Sub CargarCondicionVenta()

        ' A `CondicionVentas` with no tables means the lookup has not been fetched yet; it must
        ' already be a `DataSet` instance, because reading `.Tables` on `Nothing` throws.
        If CondicionVentas.Tables.Count = 0 Then
            ' The same shared client as the `With` block is held in a local so that the `Catch`
            ' blocks can abort it.
            Dim WSFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                With FentabexToolsServiceClientInstance.Instancia
                    Dim DTSGetCondicionVenta As DataSet = New DataSet()
                    DTSGetCondicionVenta = .SelectCondicionVentas()
                    ' Storing the result in the shared cache makes later calls take the `Else`
                    ' branch and rebind without a service call.
                    CondicionVentas = DTSGetCondicionVenta

                    ' `Tables(0)` expects the service to return at least one table. `ValueMember`
                    ' supplies the id that `SelectedValue` later passes to the filter.
                    CBCondicionVenta.DataSource = DTSGetCondicionVenta.Tables(0)
                    CBCondicionVenta.DisplayMember = "condicion_venta"
                    CBCondicionVenta.ValueMember = "id_condicion_venta"
                End With

            Catch ex As System.TimeoutException
                ' Only these three exception types are handled; any other exception propagates to
                ' the caller. `Abort` tears down the client channel without a graceful close.
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
                Me.Hide()
                WSFentabex.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
                Me.Hide()
                WSFentabex.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
                Me.Hide()
                WSFentabex.Abort()
            End Try
        Else
            CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"
        End If

    End Sub
    Public Sub CargarMonedas()

        ' Uses the same fetch-once cache pattern as `CargarCondicionVenta`, with the shared
        ' `Monedas` dataset.
        If Monedas.Tables.Count = 0 Then
            Dim WSFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                With FentabexToolsServiceClientInstance.Instancia
                    Dim DTSGetMonedas As DataSet = New DataSet()
                    DTSGetMonedas = .SelectMonedas()
                    Monedas = DTSGetMonedas

                    CbMoneda.DataSource = DTSGetMonedas.Tables(0)
                    CbMoneda.DisplayMember = "nombre_moneda"
                    CbMoneda.ValueMember = "id_moneda"
                End With

            Catch ex As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
                Me.Hide()
                WSFentabex.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
                Me.Hide()
                WSFentabex.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
                Me.Hide()
                WSFentabex.Abort()
            End Try
        Else
            CbMoneda.DataSource = Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"
        End If


    End Sub
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever the grid currently holds, whether that is the unfiltered list or the
        ' last filtered result.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub

    ''' <summary>
    ''' Loads without filters. The service returns a `DataTable` that replaces any previous grid
    ''' data source.
    ''' </summary>
    Sub CargarGrid(ByVal id_cliente_ws As Integer)

        Dim WSFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            With FentabexToolsServiceClientInstance.Instancia

                Dim DTGetFacturas As DataTable = New DataTable()
                DTGetFacturas = .SelectNCSinNotaDebitoAnulacionProvee(id_cliente_ws)
                DGVEntradaSalida.DataSource = DTGetFacturas

            End With

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            WSFentabex.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            WSFentabex.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            WSFentabex.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Every filter reaches the service as a string, and the grid binds to the first table of the
    ''' returned `DataSet`.
    ''' </summary>
    Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String)

        Dim WSFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            With FentabexToolsServiceClientInstance.Instancia

                Dim DSEntradasSalidas As DataSet = New DataSet()

                DSEntradasSalidas = .SelectNCSinNotaDebitoAnulacionProveeFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)

                DGVEntradaSalida.DataSource = DSEntradasSalidas.Tables(0)

            End With

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            WSFentabex.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            WSFentabex.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            WSFentabex.Abort()
        End Try

    End Sub

    Private Sub frmNDProveedoresDeNC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid loads before the combos, so it can show data even if a later lookup fails and
        ' hides the form.
        CargarGrid(id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()

    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' The combos have no selected value when their lookup failed or returned no rows; in that
        ' case the filter is skipped.
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        ' Dates are sent as two-digit day, two-digit month and four-digit year separated by
        ' slashes, in `Value`'s local time.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged


        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        ' Runs the same guarded query as the filter button, so every character typed or deleted
        ' triggers a service round trip.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)

    End Sub

    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click
        ' An empty grid leaves nothing to open, so the click does nothing.
        If DGVEntradaSalida.RowCount = 0 Then
        Else

            Dim index_row As Integer
            ' The row is taken from the focused cell, not the selection, which requires
            ' `CurrentCell` to be set.
            index_row = DGVEntradaSalida.CurrentCell.RowIndex
            Dim row_grid As DataGridViewRow = DGVEntradaSalida.Rows(index_row)
            Dim NotaDebito = New frmNDProveedor
            ' Cells 0, 2, 3, 4 and 5 are passed in that order, then the literal mode, then cell 1
            ' last, so the service's column order must match. The dialog is shown only when
            ' `CargarEditar` returns `True`.
            If NotaDebito.CargarEditar(row_grid.Cells(0).Value, row_grid.Cells(2).Value, row_grid.Cells(3).Value, row_grid.Cells(4).Value, row_grid.Cells(5).Value, "NotaCredito", row_grid.Cells(1).Value) Then
                NotaDebito.Text = "Factura Compra - " & NotaDebito.Text
                NotaDebito.ShowDialog()
                ' Runs after the modal dialog closes, reloading the unfiltered list so changes
                ' made in the dialog appear and any active filter is dropped.
                CargarGrid(id_cliente_ws)
            End If


        End If


    End Sub
End Class
