''' <summary>
''' Shows the current user's local sales history for a client in a grid, with summary totals in
''' labels, and lets the user filter, export, view or edit a selected sale. On load it fills the
''' grid unfiltered, fills the sale-condition and currency combos, and hides the info group unless
''' the role is "01". Both load methods read a DataSet whose table 0 feeds the grid and whose tables
''' 1 to 6 each hold one total in row 0. After a view or edit dialog closes, the grid reloads
''' unfiltered, so any active filter is dropped. Timeout, fault and communication errors hide the
''' form and abort the shared service client.
''' </summary>
Public Class frmHistVentasLocal

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hiding keeps this instance and its grid alive; WinForms raises Load only on first show,
        ' so showing it again does not reload.
        Me.Hide()
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click

        VariablesLocales.DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)

    End Sub
    ''' <summary>
    ''' Styling applies only below 100 lines. Nothing resets it, so once applied it stays even if a
    ''' later load returns more. The caller passes CantVenta as text, which is implicitly converted
    ''' to Integer, so "12.50" becomes 12.
    ''' </summary>
    Public Sub CargarEstilosGrids(cantlineas As Integer)

        If cantlineas < 100 Then

            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI 'Colorea de un color las lineas pares del grid
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG  'colorea de otro color las linea impares

        End If

    End Sub
    Public Sub CargarGrid(id_cliente_ws As Integer)

        ' The shared client is used here only by the catch handlers to abort it; the query itself
        ' runs through the local database class.
        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient
        client = ValraVo.FentabexToolsServiceClientInstance.Instancia

        Try

            Dim conn_local As New AccesoLocalDB.FentabexToolsServiceLocal
            Dim DS_local As New DataSet

            DS_local = conn_local.SelecthistoricoVentasIni(id_cliente_ws, VariablesLocales.Usuario)

            DGVEntradaSalida.DataSource = DS_local.Tables(0)

            ' Resetting first means that if a later read fails, labels not yet reached show 0
            ' instead of the previous load's totals.
            lblcantArticulos.Text = 0
            lblVVTotalventa.Text = 0
            lblVVTotaldesc.Text = 0
            lblVVTotalVentaNeta.Text = 0
            lblVVTotalImpuesto.Text = 0
            lblVVTOTALTOTAL.Text = 0

            ' Each total sits in row 0 of its own table; an empty table or a DBNull value raises
            ' an exception that none of the handlers below catches. N2 gives two decimals with
            ' culture grouping, so 1234.5 shows as "1,234.50" under an English culture.
            lblcantArticulos.Text = CDec(DS_local.Tables(6).Rows(0).Item("CantVenta")).ToString("N2")
            lblVVTotalventa.Text = CDec(DS_local.Tables(1).Rows(0).Item("TotalVenta")).ToString("N2")
            lblVVTotaldesc.Text = CDec(DS_local.Tables(2).Rows(0).Item("TotalDescuento")).ToString("N2")
            lblVVTotalVentaNeta.Text = CDec(DS_local.Tables(3).Rows(0).Item("TotalVentaNeta")).ToString("N2")
            lblVVTotalImpuesto.Text = CDec(DS_local.Tables(4).Rows(0).Item("TotalImpuestos")).ToString("N2")
            lblVVTOTALTOTAL.Text = CDec(DS_local.Tables(5).Rows(0).Item("TotalComprobante")).ToString("N2")

            CargarEstilosGrids(DS_local.Tables(6).Rows(0).Item("CantVenta").ToString())

        Catch tp As TimeoutException
            ' Each handler shows a message, hides the form and aborts the client; the message ends
            ' with a fixed label, not the exception's details.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            client.Abort()
        Catch fault As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            client.Abort()
        Catch commE As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " & "commProblem")
            Me.Hide()
            client.Abort()

        End Try


    End Sub
    ''' <summary>
    ''' Same flow as CargarGrid, but the query also takes a date range as text, the sale condition,
    ''' the currency and a product-code filter.
    ''' </summary>
    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String)

        Dim client As ValraVo.WSwolkPV.FentabexToolsServiceClient
        client = ValraVo.FentabexToolsServiceClientInstance.Instancia

        Try

            Dim conn_local As New AccesoLocalDB.FentabexToolsServiceLocal
            Dim DS_local As New DataSet

            DS_local = conn_local.SelecthistoricoVentas(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, VariablesLocales.Usuario)

            DGVEntradaSalida.DataSource = DS_local.Tables(0)

            lblcantArticulos.Text = 0
            lblVVTotalventa.Text = 0
            lblVVTotaldesc.Text = 0
            lblVVTotalVentaNeta.Text = 0
            lblVVTotalImpuesto.Text = 0
            lblVVTOTALTOTAL.Text = 0

            lblcantArticulos.Text = CDec(DS_local.Tables(6).Rows(0).Item("CantVenta")).ToString("N2")
            lblVVTotalventa.Text = CDec(DS_local.Tables(1).Rows(0).Item("TotalVenta")).ToString("N2")
            lblVVTotaldesc.Text = CDec(DS_local.Tables(2).Rows(0).Item("TotalDescuento")).ToString("N2")
            lblVVTotalVentaNeta.Text = CDec(DS_local.Tables(3).Rows(0).Item("TotalVentaNeta")).ToString("N2")
            lblVVTotalImpuesto.Text = CDec(DS_local.Tables(4).Rows(0).Item("TotalImpuestos")).ToString("N2")
            lblVVTOTALTOTAL.Text = CDec(DS_local.Tables(5).Rows(0).Item("TotalComprobante")).ToString("N2")

            CargarEstilosGrids(DS_local.Tables(6).Rows(0).Item("CantVenta").ToString())

        Catch tp As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            client.Abort()
        Catch fault As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            client.Abort()
        Catch commE As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " & "commProblem")
            Me.Hide()
            client.Abort()

        End Try

    End Sub
    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid loads before the combos, so the first view is unfiltered whatever the combos
        ' later show.
        CargarGrid(VariablesLocales.id_cliente_ws)
        CargarComboCondicionVenta(CBCondicionVenta)
        CargarMonedas(CbMoneda)

        ' Only role "01" sees the summary group; every other role loads the same data with the
        ' totals hidden.
        If (Not VariablesLocales.UsuarioRol = "01") Then
            GBOX_INFO.Visible = False
        End If

    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' Dates go as dd/MM/yyyy text, so day 5 of month 3 is sent as "05/03/yyyy".
        ' SelectedValue.ToString throws if a combo has no selection.
        CargarGridFiltro(VariablesLocales.id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString(), CbMoneda.SelectedValue.ToString(), txtCodProd.Text)

    End Sub

    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click

        If Not DGVEntradaSalida.RowCount = 0 Then

            ' The row comes from the current cell. Columns 0, 2, 3 and 4 are read by position, so
            ' the column order of table 0 must not change.
            Dim CellidRegistro As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVEntradaSalida.Rows(CellidRegistro)

            Dim frmEditar As New frmFacturaVentaVerLocal

            frmEditar.CargarEditar(row.Cells(0).Value, row.Cells(2).Value, row.Cells(3).Value, row.Cells(4).Value)
            frmEditar.ShowDialog()

            ' Reloads so the grid reflects any change made in the dialog.
            CargarGrid(VariablesLocales.id_cliente_ws)

        End If
    End Sub

    ''' <summary>
    ''' Opens a local sale that still has a balance in the local invoice editor; a paid one can only
    ''' be viewed.
    ''' </summary>
    Private Sub EditarFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarFacturaToolStripMenuItem.Click
        If Not DGVEntradaSalida.RowCount = 0 Then
            Dim row As DataGridViewRow = DGVEntradaSalida.Rows(DGVEntradaSalida.CurrentCell.RowIndex)
            ' A Pendiente of zero or less counts as paid; the column is read by name, unlike the
            ' positional ones.
            If CDec(row.Cells("Pendiente").Value) <= 0 Then
                MsgBox("La factura ya está pagada, solo puede verse.")
                Exit Sub
            End If
            Dim frmEditar As New frmFacturaVentaLocalEditar
            ' Passes the pending balance and a fixed "0" as the last argument.
            frmEditar.CargarEditar(CInt(row.Cells(0).Value), CStr(row.Cells(2).Value), CStr(row.Cells(3).Value), CStr(row.Cells(4).Value), CDec(row.Cells("Pendiente").Value), "0")
            frmEditar.ShowDialog()
            CargarGrid(VariablesLocales.id_cliente_ws)
        End If
    End Sub

    Private Sub txtCodProd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodProd.KeyPress

        ' Character 13 is Enter, which runs the same filter as the search button.
        If Asc(e.KeyChar) = 13 Then

            CargarGridFiltro(VariablesLocales.id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString(), CbMoneda.SelectedValue.ToString(), txtCodProd.Text)
            ' Focus returns to the code box so the user can type another code right away.
            txtCodProd.Focus()

        End If

    End Sub
End Class
