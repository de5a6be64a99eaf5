' Shows a customer's sales history in a grid, with totals in labels and filters for date range,
' sale condition, currency and product code, all fetched through the shared web-service client. On
' load the unfiltered history is fetched first, then both combo boxes are filled from the
' CondicionVentas and Monedas datasets, which act as caches that are fetched only while empty. The
' filter button and the Enter key in the product-code box run the filtered query with the current
' control values. Every service call catches the same three exceptions, shows a message, hides the
' form and aborts the client.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Public Class frmHistVentas

    ''control de boton cerrar
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hide keeps the form instance and its loaded grid and combos, instead of disposing them
        ' as Close would.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Fills the sale-condition combo, contacting the service only when the CondicionVentas cache
    ''' holds no tables, so later calls reuse the first download.
    ''' </summary>
    Public Sub CargarCondicionVenta()
        If CondicionVentas.Tables.Count = 0 Then
            Dim wsConexion = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim Cliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim dsCondicionVenta As New DataSet
                dsCondicionVenta = Cliente.SelectCondicionVentas

                ' Storing the dataset in the cache before binding means the next call skips the
                ' service and takes the Else branch.
                CondicionVentas = dsCondicionVenta

                ' The combo shows condicion_venta and returns id_condicion_venta as SelectedValue,
                ' which the filter query receives as a string.
                CBCondicionVenta.DataSource = dsCondicionVenta.Tables(0)
                CBCondicionVenta.DisplayMember = "condicion_venta"
                CBCondicionVenta.ValueMember = "id_condicion_venta"

            Catch eTimeOut As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wsConexion.Abort()
            Catch eFault As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wsConexion.Abort()
            Catch eComm As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wsConexion.Abort()
            End Try


        Else

            CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"

        End If

    End Sub
    ''' <summary>
    ''' Same cache-or-fetch pattern as CargarCondicionVenta, using the Monedas dataset and showing
    ''' nombre_moneda while returning id_moneda.
    ''' </summary>
    Public Sub CargarMonedas()
        If Monedas.Tables.Count = 0 Then
            Dim wsConexion = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim Cliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim dsMonedas As New DataSet

                dsMonedas = Cliente.SelectMonedas()

                Monedas = dsMonedas

                CbMoneda.DataSource = dsMonedas.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"


            Catch eTimeOut As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wsConexion.Abort()
            Catch eFault As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wsConexion.Abort()
            Catch eComm As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wsConexion.Abort()
            End Try


        Else
            CbMoneda.DataSource = Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"
        End If
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Passes the grid itself, so the export covers whatever the last query bound, filtered or
        ' not.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub


    ''' <summary>
    ''' Alignment and alternating row colours are applied only when the row count is below 100: a
    ''' count of 42 gets styled, 150 does not. There is no Else, so styles set by an earlier small
    ''' result stay on the grid.
    ''' </summary>
    Public Sub CargarEstilosGrids(cantlineas As Integer)
        If cantlineas < 100 Then
            Me.DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            Me.DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        End If
    End Sub

    ''' <summary>
    ''' Runs the unfiltered history query for the customer and current user. The returned dataset is
    ''' read by position: table 0 holds the grid rows, and tables 1 to 6 each supply one value from
    ''' row 0 (total sale, discount, net sale, taxes, invoice total, quantity sold).
    ''' </summary>
    Public Sub CargarGrid(id_cliente_ws As Integer)
        Dim wsConexion = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim Cliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim LD As New DataSet


            LD = Cliente.SelecthistoricoVentasIni(id_cliente_ws, Usuario)
            DGVEntradaSalida.DataSource = LD.Tables(0)

            ' Zeroing the labels first means any total not reached keeps 0 instead of the previous
            ' query's figure.
            lblcantArticulos.Text = 0
            lblVVTotalventa.Text = 0
            lblVVTotaldesc.Text = 0
            lblVVTotalVentaNeta.Text = 0
            lblVVTotalImpuesto.Text = 0
            lblVVTOTALTOTAL.Text = 0


            ' Each value goes through CDec and then "N2", so 1234.5 shows as "1,234.50" under an
            ' en-US culture; separators follow the current culture.
            lblcantArticulos.Text = CDec(LD.Tables(6).Rows(0).Item("CantVenta")).ToString("N2")
            lblVVTotalventa.Text = CDec(LD.Tables(1).Rows(0).Item("TotalVenta")).ToString("N2")
            lblVVTotaldesc.Text = CDec(LD.Tables(2).Rows(0).Item("TotalDescuento")).ToString("N2")
            lblVVTotalVentaNeta.Text = CDec(LD.Tables(3).Rows(0).Item("TotalVentaNeta")).ToString("N2")
            lblVVTotalImpuesto.Text = CDec(LD.Tables(4).Rows(0).Item("TotalImpuestos")).ToString("N2")
            lblVVTOTALTOTAL.Text = CDec(LD.Tables(5).Rows(0).Item("TotalComprobante")).ToString("N2")

            ' The quantity is passed as text and converted implicitly to the Integer parameter,
            ' which decides whether row styling is applied.
            CargarEstilosGrids(LD.Tables(6).Rows(0).Item("CantVenta").ToString)
        Catch eTimeOut As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsConexion.Abort()
        Catch eFault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsConexion.Abort()
        Catch eComm As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsConexion.Abort()
        End Try


    End Sub
    ''' <summary>
    ''' Same flow and dataset layout as CargarGrid, but the service applies the date range,
    ''' condition id, currency id and product-code filters. Dates arrive as day-first strings with
    ''' two-digit day and month and a four-digit year.
    ''' </summary>
    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String)
        Dim wsConexion = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim Cliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim LD As New DataSet


            LD = Cliente.SelecthistoricoVentas(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
            DGVEntradaSalida.DataSource = LD.Tables(0)

            lblcantArticulos.Text = 0
            lblVVTotalventa.Text = 0
            lblVVTotaldesc.Text = 0
            lblVVTotalVentaNeta.Text = 0
            lblVVTotalImpuesto.Text = 0
            lblVVTOTALTOTAL.Text = 0


            lblcantArticulos.Text = CDec(LD.Tables(6).Rows(0).Item("CantVenta")).ToString("N2")
            lblVVTotalventa.Text = CDec(LD.Tables(1).Rows(0).Item("TotalVenta")).ToString("N2")
            lblVVTotaldesc.Text = CDec(LD.Tables(2).Rows(0).Item("TotalDescuento")).ToString("N2")
            lblVVTotalVentaNeta.Text = CDec(LD.Tables(3).Rows(0).Item("TotalVentaNeta")).ToString("N2")
            lblVVTotalImpuesto.Text = CDec(LD.Tables(4).Rows(0).Item("TotalImpuestos")).ToString("N2")
            lblVVTOTALTOTAL.Text = CDec(LD.Tables(5).Rows(0).Item("TotalComprobante")).ToString("N2")

            CargarEstilosGrids(LD.Tables(6).Rows(0).Item("CantVenta").ToString)
        Catch eTimeOut As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsConexion.Abort()
        Catch eFault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsConexion.Abort()
        Catch eComm As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsConexion.Abort()
        End Try


    End Sub

    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid loads before the combos, so the initial view is always unfiltered whatever the
        ' combos show.
        CargarGrid(id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()
        ' Only role "01" sees GBOX_INFO; every other role has it hidden.
        If UsuarioRol <> "01" Then
            GBOX_INFO.Visible = False
        End If
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' The date pickers are formatted day-first, and the combos pass their ValueMember ids
        ' rather than the displayed text.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click
        If DGVEntradaSalida.RowCount <> 0 Then
            ' Uses the row of the current cell, not the selection, to choose the invoice.
            Dim RowIndex As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            Dim moddataRow As DataGridViewRow = DGVEntradaSalida.Rows(RowIndex)

            Dim frmProdMod As New frmFacturaVentaVer
            ' Cells 0, 2, 3 and 4 are passed by column position, so reordering the query's columns
            ' changes what the invoice form receives.
            frmProdMod.CargarEditar(moddataRow.Cells(0).Value, moddataRow.Cells(2).Value, moddataRow.Cells(3).Value, moddataRow.Cells(4).Value)
            frmProdMod.ShowDialog()
            ' After the modal dialog closes, the grid reloads with the unfiltered query, replacing
            ' any filtered view.
            CargarGrid(id_cliente_ws)
        End If
    End Sub


    Private Sub txtCodProd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodProd.KeyPress
        ' Keys.Enter has the value 13, the same as the carriage return that KeyPress reports, so
        ' pressing Enter runs the same filter as the button.
        If Asc(e.KeyChar) = Keys.Enter Then
            CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
            ' Puts the cursor back in the product-code box so the user can type another code
            ' straight away.
            txtCodProd.Focus()
        End If

    End Sub
End Class
