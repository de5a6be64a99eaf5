''' <summary>
''' Lists invoices per affiliate from a remote service, filtered by affiliate, an optional date
''' range and a search text, and shows credit totals computed from the grid. On load it fills the
''' grid with every invoice, fills the affiliate combo, then computes totals. Every filter change,
''' the Consultar button and closing the invoice viewer reload the grid through CargarGridFiltro
''' using the same four-way choice of filters, then call CalcularTotales, which reads only the rows
''' now in the grid. Service timeouts, faults and communication errors show a message, hide the form
''' and abort the shared client.
''' </summary>
Public Class frmReporteFacturasAfiliado
    Dim vSaldoAfiliado As Decimal
    Dim vLimiteAfiliado As Decimal

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Public Sub CargarAfiliados()
        Dim wcf = FentabexToolsServiceClientInstance.Instancia
        Dim ds As DataSet
        Try
            ds = New DataSet
            ds = wcf.SelectAfiliados(id_cliente_ws)
            ' The items are anonymous objects, so the combo reads their Nombre and Codigo
            ' properties by name for display and value.
            cboAfiliados.DisplayMember = "Nombre"
            cboAfiliados.ValueMember = "Codigo"

            ' Index 0 is a placeholder meaning all affiliates; the handlers test SelectedIndex = 0
            ' and pass Nothing instead of its "000" code.
            cboAfiliados.Items.Add(New With {.Nombre = "Seleccionar afiliado", .Codigo = "000"})
            For Each dr As DataRow In ds.Tables(0).Rows
                ' Shows "code - name" but keeps only the code from the "Código" column as the
                ' value sent to the service.
                cboAfiliados.Items.Add(New With {.Nombre = dr.Item("Código") & " - " & dr.Item("Nombre"), .Codigo = dr.Item("Código")})
            Next
            ' Moving the index from -1 to 0 raises SelectedIndexChanged, which reloads the grid
            ' and totals with the current filters.
            cboAfiliados.SelectedIndex = 0
        Catch timeEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' The client is aborted after the form is hidden, so the form is not left showing a
            ' half-loaded list.
            wcf.Abort()
        Catch opEx As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcf.Abort()
        Catch commEx As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wcf.Abort()
        End Try
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVFacturasAfiliado)
    End Sub

    ''' <summary>
    ''' Callers pass Nothing for pCodigoAfiliado when the placeholder is selected, and Nothing for
    ''' both dates when chkAplicarFecha is off; dates arrive as dd/MM/yyyy strings. Every caller
    ''' passes the shared id_cliente_ws, which this parameter shadows.
    ''' </summary>
    Public Sub CargarGridFiltro(id_cliente_ws As Integer, pCodigoAfiliado As String, Fecha_ini As String, Fecha_fin As String, pBusqueda As String)
        Dim wcf = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dt = New DataTable
            dt = wcf.SelectFacturasAfiliado(id_cliente_ws, pCodigoAfiliado, Fecha_ini, Fecha_fin, pBusqueda)
            ' Binding a new table rebuilds the columns, so the formatting and hiding below are
            ' reapplied after each load.
            DGVFacturasAfiliado.DataSource = dt

            ' N2 gives two decimals with group separators, e.g. 1234.5 shows as 1,234.50 under an
            ' English culture.
            DGVFacturasAfiliado.Columns("Monto Crédito").DefaultCellStyle.Format = "N2"
            DGVFacturasAfiliado.Columns("Monto Pendiente").DefaultCellStyle.Format = "N2"
            ' Hidden rather than removed because CalcularTotales reads both columns from the rows.
            DGVFacturasAfiliado.Columns("limite_credito").Visible = False
            DGVFacturasAfiliado.Columns("saldo_credito").Visible = False

            ' These stay in the grid, hidden, because VerFactura passes them with the invoice
            ' number to open the invoice.
            DGVFacturasAfiliado.Columns("sucursal").Visible = False
            DGVFacturasAfiliado.Columns("nro_terminal").Visible = False
            DGVFacturasAfiliado.Columns("nom_localizacion").Visible = False

            DGVFacturasAfiliado.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFacturasAfiliado.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFacturasAfiliado.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVFacturasAfiliado.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch timeEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcf.Abort()
        Catch opEx As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcf.Abort()
        Catch commEx As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            wcf.Abort()
        End Try
    End Sub

    Private Sub frmReporteFacturasAfiliado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Grid first, then the combo, then totals; filling the combo triggers one more reload
        ' through its index change.
        CargarGridFiltro(id_cliente_ws, Nothing, Nothing, Nothing, String.Empty)
        CargarAfiliados()
        CalcularTotales()
    End Sub

    Private Sub txtBusqueda_TextChanged(sender As Object, e As EventArgs) Handles txtBusqueda.TextChanged

        ' Same branching as the other filter handlers: index 0 sends no affiliate code, and the
        ' checkbox decides whether the date pickers are sent.
        If cboAfiliados.SelectedIndex = 0 Then
            If chkAplicarFecha.Checked Then
                CargarGridFiltro(id_cliente_ws, Nothing, dtpFechaIni.Value.ToString("dd/MM/yyyy"), dtpFechaFin.Value.ToString("dd/MM/yyyy"), txtBusqueda.Text)
            Else
                CargarGridFiltro(id_cliente_ws, Nothing, Nothing, Nothing, txtBusqueda.Text)
            End If
        Else
            If chkAplicarFecha.Checked Then
                ' SelectedItem is an anonymous object, so Codigo is resolved by late binding at
                ' run time.
                CargarGridFiltro(id_cliente_ws, cboAfiliados.SelectedItem.Codigo, dtpFechaIni.Value.ToString("dd/MM/yyyy"), dtpFechaFin.Value.ToString("dd/MM/yyyy"), txtBusqueda.Text)
            Else
                CargarGridFiltro(id_cliente_ws, cboAfiliados.SelectedItem.Codigo, Nothing, Nothing, txtBusqueda.Text)
            End If
        End If

        ' Totals must follow the reload because they are summed from the grid rows.
        CalcularTotales()
    End Sub

    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click
        ' Without rows there is no current cell to read.
        If DGVFacturasAfiliado.RowCount = 0 Then
            Exit Sub
        End If

        Dim iC As Integer = DGVFacturasAfiliado.CurrentCell.RowIndex
        Dim vr As DataGridViewRow = DGVFacturasAfiliado.Rows(iC)
        Dim ver As New frmFacturaVentaVer()
        ' The hidden sucursal, nro_terminal and nom_localizacion cells identify the invoice along
        ' with its number.
        ver.CargarEditar(vr.Cells.Item("Factura").Value, vr.Cells.Item("sucursal").Value, vr.Cells.Item("nro_terminal").Value, vr.Cells.Item("nom_localizacion").Value)
        ' Modal, so the reload below runs only after the viewer closes, keeping the same filters.
        ver.ShowDialog()
        If cboAfiliados.SelectedIndex = 0 Then
            If chkAplicarFecha.Checked Then
                CargarGridFiltro(id_cliente_ws, Nothing, dtpFechaIni.Value.ToString("dd/MM/yyyy"), dtpFechaFin.Value.ToString("dd/MM/yyyy"), txtBusqueda.Text)
            Else
                CargarGridFiltro(id_cliente_ws, Nothing, Nothing, Nothing, txtBusqueda.Text)
            End If
        Else
            If chkAplicarFecha.Checked Then
                CargarGridFiltro(id_cliente_ws, cboAfiliados.SelectedItem.Codigo, dtpFechaIni.Value.ToString("dd/MM/yyyy"), dtpFechaFin.Value.ToString("dd/MM/yyyy"), txtBusqueda.Text)
            Else
                CargarGridFiltro(id_cliente_ws, cboAfiliados.SelectedItem.Codigo, Nothing, Nothing, txtBusqueda.Text)
            End If
        End If

        CalcularTotales()
    End Sub

    ''' <summary>
    ''' Pending amount is summed over every row. With a specific affiliate, limit and balance come
    ''' from the first row; with all affiliates they are summed once per distinct Afiliado. Example:
    ''' rows A(limit 1000, balance 200), A again, B(500, 50) give limit 1500 and balance 250.
    ''' </summary>
    Private Sub CalcularTotales()
        Try
            Dim vSaldoGrid As Decimal = 0
            ' True when a specific affiliate is chosen.
            Dim vDatosPrimerCliente As Boolean = IIf(cboAfiliados.SelectedIndex = 0, False, True)
            Dim vClientes As New List(Of String)
            Dim vLimiteTotal As Decimal = 0
            Dim vSaldoTotal As Decimal = 0
            For Each dg As DataGridViewRow In DGVFacturasAfiliado.Rows
                ' An empty (DBNull) cell makes Convert.ToDecimal throw, which lands in the catch
                ' below.
                vSaldoGrid += Convert.ToDecimal(dg.Cells("Monto Pendiente").Value)
                If Not vDatosPrimerCliente Then
                    ' Deduplicates on the Afiliado cell, because each affiliate's limit and
                    ' balance repeat on each of its invoices.
                    If Not vClientes.Contains(dg.Cells("Afiliado").Value) Then
                        vClientes.Add(dg.Cells("Afiliado").Value)
                        vLimiteTotal += Convert.ToDecimal(dg.Cells("limite_credito").Value)
                        vSaldoTotal += Convert.ToDecimal(dg.Cells("saldo_credito").Value)
                    End If
                End If
            Next
            lblSaldoGrid.Text = vSaldoGrid.ToString("N2")
            If vDatosPrimerCliente Then
                ' With no rows the loop added nothing, so both labels show 0.00.
                If DGVFacturasAfiliado.Rows.Count > 0 Then
                    lblLimiteCredito.Text = Convert.ToDecimal(DGVFacturasAfiliado.Rows(0).Cells("limite_credito").Value).ToString("N2")
                    lblSaldoTotal.Text = Convert.ToDecimal(DGVFacturasAfiliado.Rows(0).Cells("saldo_credito").Value).ToString("N2")
                Else
                    'Vienen vacio
                    lblLimiteCredito.Text = vLimiteTotal.ToString("N2")
                    lblSaldoTotal.Text = vSaldoTotal.ToString("N2")
                End If
            Else
                lblLimiteCredito.Text = vLimiteTotal.ToString("N2")
                lblSaldoTotal.Text = vSaldoTotal.ToString("N2")
            End If
        Catch ex As Exception
            ' lblSaldoGrid may already hold the new value when a later step fails.
            System.Windows.Forms.MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 0000 0000:" + Environment.NewLine +
                                                 "Error al calcular los saldos totales", "Error Crítico", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Also fires when CargarAfiliados sets index 0.
    ''' </summary>
    Private Sub cboAfiliados_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAfiliados.SelectedIndexChanged
        If cboAfiliados.SelectedIndex = 0 Then
            If chkAplicarFecha.Checked Then
                CargarGridFiltro(id_cliente_ws, Nothing, dtpFechaIni.Value.ToString("dd/MM/yyyy"), dtpFechaFin.Value.ToString("dd/MM/yyyy"), txtBusqueda.Text)
            Else
                CargarGridFiltro(id_cliente_ws, Nothing, Nothing, Nothing, txtBusqueda.Text)
            End If
        Else
            If chkAplicarFecha.Checked Then
                CargarGridFiltro(id_cliente_ws, cboAfiliados.SelectedItem.Codigo, dtpFechaIni.Value.ToString("dd/MM/yyyy"), dtpFechaFin.Value.ToString("dd/MM/yyyy"), txtBusqueda.Text)
            Else
                CargarGridFiltro(id_cliente_ws, cboAfiliados.SelectedItem.Codigo, Nothing, Nothing, txtBusqueda.Text)
            End If
        End If

        CalcularTotales()
    End Sub

    ''' <summary>
    ''' Needed after changing dates, since the date pickers have no handler here that reloads.
    ''' </summary>
    Private Sub btnConsultar_Click(sender As Object, e As EventArgs) Handles btnConsultar.Click
        If cboAfiliados.SelectedIndex = 0 Then
            If chkAplicarFecha.Checked Then
                CargarGridFiltro(id_cliente_ws, Nothing, dtpFechaIni.Value.ToString("dd/MM/yyyy"), dtpFechaFin.Value.ToString("dd/MM/yyyy"), txtBusqueda.Text)
            Else
                CargarGridFiltro(id_cliente_ws, Nothing, Nothing, Nothing, txtBusqueda.Text)
            End If
        Else
            If chkAplicarFecha.Checked Then
                CargarGridFiltro(id_cliente_ws, cboAfiliados.SelectedItem.Codigo, dtpFechaIni.Value.ToString("dd/MM/yyyy"), dtpFechaFin.Value.ToString("dd/MM/yyyy"), txtBusqueda.Text)
            Else
                CargarGridFiltro(id_cliente_ws, cboAfiliados.SelectedItem.Codigo, Nothing, Nothing, txtBusqueda.Text)
            End If
        End If

        CalcularTotales()
    End Sub

    ''' <summary>
    ''' Only toggles enablement; the dates take effect at the next reload.
    ''' </summary>
    Private Sub chkAplicarFecha_CheckedChanged(sender As Object, e As EventArgs) Handles chkAplicarFecha.CheckedChanged
        If chkAplicarFecha.Checked Then
            lblFechaIni.Enabled = True
            lblFechaFin.Enabled = True
            dtpFechaIni.Enabled = True
            dtpFechaFin.Enabled = True
        Else
            lblFechaIni.Enabled = False
            lblFechaFin.Enabled = False
            dtpFechaIni.Enabled = False
            dtpFechaFin.Enabled = False
        End If
    End Sub
End Class
