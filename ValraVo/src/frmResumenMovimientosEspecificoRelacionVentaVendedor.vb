''' <summary>
''' Shows a movements summary with a combo of active users, a grid of movement rows and several
''' total and balance labels, all loaded through a web service client. On load, CargarUsuarios binds
''' the combo, and then CargarGridFiltro fetches a multi-table DataSet. Its first table feeds the
''' grid and its later tables fill the totals. Writing the entry and exit labels fires their
''' TextChanged handlers, which keep the balance labels equal to entries minus exits and colour them
''' green only when positive. Service timeouts, faults and communication errors show a message, hide
''' the form and abort the client.
''' </summary>
Public Class frmResumenMovimientosEspecificoRelacionVentaVendedor
    ''' <summary>
    ''' Hides instead of closing, so the form instance and its loaded data remain for the next Show.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Recomputes the totals from the grid rows instead of from the service tables, with column 2
    ''' as entries and column 3 as exits. Example: rows ("Ventas | CXC", 100, 0) and ("Caja", 50,
    ''' 20) give acumcxc 150, acumentrada 50, LBLCXC 100.00, acumcxp 20 and acumsalida 20.
    ''' </summary>
    Public Sub CargarTotalesUsuario()
        DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
        DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Dim acumentrada As Decimal
        Dim acumcxc As Decimal
        Dim acumcxp As Decimal
        Dim acumsalida As Decimal

        ' With no rows, every label keeps its previous text.
        If DGVEntradaSalida.RowCount <> 0 Then

            Dim i As Integer
            Dim row As DataGridViewRow

            i = DGVEntradaSalida.CurrentCell.RowIndex
            row = DGVEntradaSalida.Rows(i)
            For Each row In DGVEntradaSalida.Rows
                acumcxc = acumcxc + CDec(row.Cells(2).Value)
                acumcxp = acumcxp + CDec(row.Cells(3).Value)

                ' Value is an Object, so this is a late-bound text comparison. Only the row
                ' labelled exactly this way is kept out of the entry-account sum, and it still
                ' counts toward acumcxc.
                If row.Cells(0).Value <> "Ventas | CXC" Then
                    acumentrada = acumentrada + CDec(row.Cells(2).Value)
                Else
                    LBLCXC.Text = CDec(row.Cells(2).Value).ToString("N2")
                End If

                If row.Cells(0).Value <> "Proveedor | CXP" Then
                    acumsalida = acumsalida + CDec(row.Cells(3).Value)
                Else
                    LBLCXP.Text = CDec(row.Cells(3).Value).ToString("N2")
                End If

                row.Cells(3).Style.ForeColor = Color.Red
                row.Cells(2).Style.ForeColor = Color.Green

                row.Cells(3).Style.Font = New Font("Arial", 8, FontStyle.Bold)
                row.Cells(2).Style.Font = New Font("Arial", 8, FontStyle.Bold)

            Next

            ' lblentrada is set before txtsalida. Its handler first computes the balance against
            ' the old exit text, and then txtsalida's handler recomputes it with both new values.
            lblentrada.Text = acumentrada.ToString("N2")
            txtsalida.Text = acumsalida.ToString("N2")

            lbltotalentrada.Text = acumcxc.ToString("N2")
            lbltotalsalida.Text = acumcxp.ToString("N2")

        End If
    End Sub

    Public Sub CargarUsuarios()
        ' This is the client that every Catch below aborts. ws2 is read from the same Instancia
        ' property for the call itself.
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim usuariosActivos As New DataSet

            ' Only the first table is used. Its rows need NOMBRE for display and Usuario as the
            ' value later passed as the user filter.
            usuariosActivos = ws2.SelectClientesdeUSUARIOSActivos(id_cliente_ws)

            CBCondicionVenta.DataSource = usuariosActivos.Tables(0)
            CBCondicionVenta.DisplayMember = "NOMBRE"
            CBCondicionVenta.ValueMember = "Usuario"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Exports the grid as it is currently shown.
    ''' </summary>
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub

    ''' <summary>
    ''' Unfiltered load. The parameter shadows the shared id_cliente_ws. The reply needs at least
    ''' seven tables, and tables 1 to 6 must each have a first row holding one named total.
    ''' </summary>
    Public Sub CargarGrid(ByVal id_cliente_ws As Integer)
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim ds As New DataSet

            ds = ws2.SelectMovimientoEspecificosCuentasRelacionVentaVendedorIni(id_cliente_ws)
            DGVEntradaSalida.DataSource = ds.Tables(0)

            ' Zeroing every label first keeps their text numeric. That way each balance handler
            ' fired while the totals are written one by one can parse both sides.
            lbltotalentrada.Text = 0
            lbltotalsalida.Text = 0

            LBLCXC.Text = 0
            LBLCXP.Text = 0

            lblentrada.Text = 0
            txtsalida.Text = 0

            ' N2 output uses group separators of the current culture. The balance handlers parse
            ' it back with CDec in that same culture, so 1,250.00 round-trips.
            lbltotalentrada.Text = CDec(ds.Tables(1).Rows(0)("TOTALENTRADAS")).ToString("N2")
            lbltotalsalida.Text = CDec(ds.Tables(2).Rows(0)("TOTALSALIDAS")).ToString("N2")

            LBLCXC.Text = CDec(ds.Tables(3).Rows(0)("TOTALCXC")).ToString("N2")
            LBLCXP.Text = CDec(ds.Tables(4).Rows(0)("TOTALCXP")).ToString("N2")

            lblentrada.Text = CDec(ds.Tables(5).Rows(0)("TOTALCUENTASENTRADAS")).ToString("N2")
            txtsalida.Text = CDec(ds.Tables(6).Rows(0)("TOTALCUENTASSALIDAS")).ToString("N2")


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Dates arrive as dd/MM/yyyy strings, and the fixed "VENTAVENDEDOR" argument is passed along
    ''' with the user filter. Tables 0 to 6 are read as in CargarGrid, and table 9 also supplies the
    ''' account balance.
    ''' </summary>
    Public Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal UsuarioFiltro As String)
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim ds As New DataSet

            ds = ws2.SelectCuentasEspecificosUsuarios(id_cliente_ws, Fecha_ini, Fecha_fin, UsuarioFiltro, "VENTAVENDEDOR")
            DGVEntradaSalida.DataSource = ds.Tables(0)

            lbltotalentrada.Text = 0
            lbltotalsalida.Text = 0

            LBLCXC.Text = 0
            LBLCXP.Text = 0

            lblentrada.Text = 0
            txtsalida.Text = 0

            lbltotalentrada.Text = CDec(ds.Tables(1).Rows(0)("TOTALENTRADAS")).ToString("N2")
            lbltotalsalida.Text = CDec(ds.Tables(2).Rows(0)("TOTALSALIDAS")).ToString("N2")

            LBLCXC.Text = CDec(ds.Tables(3).Rows(0)("TOTALCXC")).ToString("N2")
            LBLCXP.Text = CDec(ds.Tables(4).Rows(0)("TOTALCXP")).ToString("N2")

            lblentrada.Text = CDec(ds.Tables(5).Rows(0)("TOTALCUENTASENTRADAS")).ToString("N2")
            ' At this point the handlers have set lblbalance to entries minus exits. Below, the
            ' table 9 BALANCE replaces that text, while the colour stays the one the handlers
            ' chose.
            txtsalida.Text = CDec(ds.Tables(6).Rows(0)("TOTALCUENTASSALIDAS")).ToString("N2")

            'ACTUALIZAR TOTAL MOVIMIENTO
            'calcular balance
            lblbalanceTotal.Text = (CDec(lbltotalentrada.Text) - CDec(lbltotalsalida.Text)).ToString("N2")

            'Saldo en cuentas
            lblbalance.Text = CDec(ds.Tables(9).Rows(0)("BALANCE")).ToString("N2")

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The grid loads only when the combo has a selected value. An empty user table, or a
    ''' CargarUsuarios call that failed, therefore leaves the grid unloaded.
    ''' </summary>
    Private Sub frmResumenMovimientosEspecificoRelacionVentaVendedor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarUsuarios()
        If CBCondicionVenta.SelectedValue Is Nothing Then
            Exit Sub
        End If
        ' This reads SelectedValue right after CargarUsuarios, so the combo must already be
        ' bound when this line runs.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString())

        ' Protects the column indexes below when the grid has fewer than four columns.
        If DGVEntradaSalida.Columns.Count < 4 Then
            Exit Sub
        End If
        DGVEntradaSalida.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        DGVEntradaSalida.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
        DGVEntradaSalida.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' CStr turns a missing selection into an empty string instead of throwing.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CStr(CBCondicionVenta.SelectedValue))
    End Sub

    ''' <summary>
    ''' Reloads the filtered view from the current dates and selected user, like btn_mirar.
    ''' </summary>
    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs)
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString())
    End Sub

    ''' <summary>
    ''' An empty entry label is treated as 0 so CDec can parse it. A zero balance is not positive
    ''' and shows red. Example: 1,250.00 minus 300.00 gives 950.00 in green.
    ''' </summary>
    Private Sub txtsalida_TextChanged(sender As Object, e As EventArgs) Handles txtsalida.TextChanged
        If lblentrada.Text = "" Then
            lblentrada.Text = 0
        End If
        lblbalance.Text = (CDec(lblentrada.Text) - CDec(txtsalida.Text)).ToString("N2")
        If CDec(lblbalance.Text) > 0 Then
            lblbalance.ForeColor = Color.ForestGreen
        Else
            lblbalance.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Mirrors txtsalida_TextChanged, so a change to either label refreshes lblbalance. TxtSalida
    ''' and txtsalida name the same control because identifiers ignore case.
    ''' </summary>
    Private Sub lblentrada_TextChanged(sender As Object, e As EventArgs) Handles lblentrada.TextChanged
        If TxtSalida.Text = "" Then
            TxtSalida.Text = 0
        End If
        lblbalance.Text = (CDec(lblentrada.Text) - CDec(txtsalida.Text)).ToString("N2")
        If CDec(lblbalance.Text) > 0 Then
            lblbalance.ForeColor = Color.ForestGreen
        Else
            lblbalance.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule to the overall totals: lblbalanceTotal is lbltotalentrada minus
    ''' lbltotalsalida, green only above zero.
    ''' </summary>
    Private Sub lbltotalsalida_TextChanged(sender As Object, e As EventArgs) Handles lbltotalsalida.TextChanged
        If lbltotalentrada.Text = "" Then
            lbltotalentrada.Text = 0
        End If
        lblbalanceTotal.Text = (CDec(lbltotalentrada.Text) - CDec(lbltotalsalida.Text)).ToString("N2")
        If CDec(lblbalanceTotal.Text) > 0 Then
            lblbalanceTotal.ForeColor = Color.ForestGreen
        Else
            lblbalanceTotal.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Mirrors lbltotalsalida_TextChanged, so a change to either total label refreshes
    ''' lblbalanceTotal.
    ''' </summary>
    Private Sub lbltotalentrada_TextChanged(sender As Object, e As EventArgs) Handles lbltotalentrada.TextChanged
        If lbltotalsalida.Text = "" Then
            lbltotalsalida.Text = 0
        End If
        lblbalanceTotal.Text = (CDec(lbltotalentrada.Text) - CDec(lbltotalsalida.Text)).ToString("N2")
        If CDec(lblbalanceTotal.Text) > 0 Then
            lblbalanceTotal.ForeColor = Color.ForestGreen
        Else
            lblbalanceTotal.ForeColor = Color.Red
        End If
    End Sub
End Class
