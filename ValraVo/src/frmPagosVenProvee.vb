' Shows a grid of records fetched from a web service for the client in id_cliente_ws, with a row
' count and three column totals beneath it. On load the grid is filled by an unfiltered query,
' then the currency combo is bound from a DataSet cached in the shared Monedas variable. Choosing
' dates, a currency and a product code re-queries through CargarGridFiltro, from the button or on
' each keystroke. Each successful load recomputes the totals after binding. On timeout, fault or
' communication errors the form shows a message, hides itself and aborts the client.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.ServiceModel
Public Class frmPagosVenProvee

    ''' <summary>
    ''' Hiding instead of closing keeps this form instance and its bound data alive for reuse.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Public Sub CargarMonedas()
        ' Monedas lives outside this form, so only the first call, while it has no tables, queries
        ' the service; later calls just rebind its first table.
        If Monedas.Tables.Count() = 0 Then
            ' Servidor and PServidor are both read from Instancia; the catch blocks abort through
            ' Servidor.
            Dim Servidor As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim PServidor As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

                Dim Ds As New DataSet

                Ds = PServidor.SelectMonedas

                ' Caching before binding means that even if binding fails, the next call takes the
                ' Else branch.
                Monedas = Ds

                Me.CbMoneda.DataSource = Ds.Tables(0)
                Me.CbMoneda.DisplayMember = "nombre_moneda"
                Me.CbMoneda.ValueMember = "id_moneda"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
                Me.Hide()
                Servidor.Abort()
            Catch ex As FaultException
                ' FaultException is a kind of CommunicationException, so this handler must stay
                ' above the general one or it would never be reached.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : " + "StackTrace")
                Me.Hide()
                Servidor.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : " + "commProblem")
                Me.Hide()
                Servidor.Abort()
            End Try
        Else

            Me.CbMoneda.DataSource = Monedas.Tables(0)
            Me.CbMoneda.DisplayMember = "nombre_moneda"
            Me.CbMoneda.ValueMember = "id_moneda"

        End If

    End Sub
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    ''' <summary>
    ''' Resets the labels and grid colours, then walks every row, counting rows and summing the
    ''' cells at positions 14, 15 and 16. For example, two rows with 100 and 50.5 in column 14 give
    ''' lblVVTotalventa "150.50" and lblcantArticulos "2.00". When the grid is empty, the labels
    ''' stay at 0.
    ''' </summary>
    Public Sub CargarTotalesUsuario()

        Me.lblcantArticulos.Text = 0
        Me.lblVVTotalventa.Text = 0
        Me.lblVVTotaldesc.Text = 0
        Me.lblVVTotalVentaNeta.Text = 0
        Me.DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
        Me.DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Dim articulos = 0D
        Dim secion = 0D
        Dim totalImp = 0D
        Dim totalant = 0D
        Dim index As Integer
        If DGVEntradaSalida.RowCount <> 0 Then
            index = DGVEntradaSalida.CurrentCell.RowIndex()
            Dim row As DataGridViewRow = DGVEntradaSalida.Rows(index)
            ' Cells are read by position, so the service result must keep numeric values in
            ' columns 14 to 16.
            For Each row In DGVEntradaSalida.Rows
                articulos = articulos + 1
                secion = secion + CDec(row.Cells(14).Value)
                totalImp = totalImp + CDec(row.Cells(15).Value)
                totalant = totalant + CDec(row.Cells(16).Value)
            Next
            ' The N2 format also applies to the count, so three rows display with two decimals;
            ' separators follow the current culture.
            Me.lblcantArticulos.Text = articulos.ToString("N2")
            Me.lblVVTotalventa.Text = secion.ToString("N2")
            Me.lblVVTotaldesc.Text = totalImp.ToString("N2")
            Me.lblVVTotalVentaNeta.Text = totalant.ToString("N2")

        End If


    End Sub
    ''' <summary>
    ''' Replaces the grid's DataSource with the unfiltered result, discarding any earlier filtered
    ''' view.
    ''' </summary>
    Public Sub CargarGrid(id_cliente_ws As Integer)

        Dim Servidor As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim PServidor As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim Ds As New DataSet

            Ds = PServidor.SelectfacturascreditoVencidasIniCompras(id_cliente_ws)

            Me.DGVEntradaSalida.DataSource = Ds.Tables(0)

            ' Totals must run after binding because CargarTotalesUsuario reads the grid's rows.
            CargarTotalesUsuario()

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            Servidor.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            Servidor.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : " + "commProblem")
            Me.Hide()
            Servidor.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Dates arrive as dd/MM/yyyy strings and the currency as its id in text form. The product code
    ''' is passed as typed, including empty.
    ''' </summary>
    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, Moneda As String, FiltroCodiPro As String)

        Dim Servidor As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim PServidor As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim Ds As New DataSet

            Ds = PServidor.SelectfacturascreditoVencidasProveedoresFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, Moneda, FiltroCodiPro)

            Me.DGVEntradaSalida.DataSource = Ds.Tables(0)

            CargarTotalesUsuario()

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            Servidor.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            Servidor.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : " + "commProblem")
            Me.Hide()
            Servidor.Abort()
        End Try
    End Sub
    Private Sub frmPagosVenProvee_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' The grid loads before the currency combo is bound, so a failure here hides the form
        ' before currencies are requested.
        CargarGrid(id_cliente_ws)
        CargarMonedas()

    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' SelectedValue is Nothing until the combo is bound with at least one currency; filtering
        ' is skipped until then.
        If CbMoneda.SelectedValue Is Nothing Then Exit Sub
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CbMoneda.SelectedValue.ToString(), txtCodProd.Text)

    End Sub

    ''' <summary>
    ''' Every keystroke in the code box sends a new filtered query with the current dates and
    ''' currency.
    ''' </summary>
    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        If CbMoneda.SelectedValue Is Nothing Then Exit Sub
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CbMoneda.SelectedValue.ToString(), txtCodProd.Text)
    End Sub

    ''' <summary>
    ''' Passes cells 1, 3, 4 and 5 of the current row to the other form. It reloads without filters
    ''' afterward, so any active filter is lost.
    ''' </summary>
    Private Sub AñadirAbonoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirAbonoToolStripMenuItem.Click

        If DGVEntradaSalida.RowCount <> 0 Then
            Dim index As Integer
            index = DGVEntradaSalida.CurrentCell.RowIndex()

            Dim row As DataGridViewRow = DGVEntradaSalida.Rows(index)

            Dim Form As New frmFacturaCompraVer
            Form.CargarEditar(row.Cells(1).Value, row.Cells(3).Value, row.Cells(4).Value, row.Cells(5).Value)
            ' ShowDialog blocks until that form closes, so Dispose and the reload run only
            ' afterward.
            Form.ShowDialog()
            Form.Dispose()

            CargarGrid(id_cliente_ws)
        End If

    End Sub
End Class
