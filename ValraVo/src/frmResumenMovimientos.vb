' Shows a cash movement summary: movement rows come from a web service into a grid, and labels
' show entry, exit, receivable and payable totals with two balances. On load, CargarUsuarios binds
' the user filter combo, then CargarGridFiltro fetches rows and server-computed totals for the
' chosen date range and user. CargarGrid instead loads unfiltered rows and totals them locally
' through CargarTotalesUsuario. The total labels' TextChanged handlers recompute and color the
' balances, so totals are written as N2 text and read back with CDec.
Imports System.ServiceModel
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Data

Imports ValraVo.WSwolkPV


Public Class frmResumenMovimientos
    ''''BOTON SALIR''''

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hides rather than closes, so the form instance and its loaded grid stay available to be
        ' shown again.
        Me.Hide()
    End Sub


    ''' <summary>
    ''' Totals the grid's entry (column 1) and exit (column 2) columns. Grand totals include every
    ''' row, while the account totals leave out the CXC row's entry and the CXP row's exit, which go
    ''' to their own labels instead. Example: rows Caja 100/20, "Ventas | CXC" 50/0 and "Proveedor |
    ''' CXP" 0/30 give 150.00 and 50.00 in total, 100.00 and 20.00 for accounts, CXC 50.00 and CXP
    ''' 30.00.
    ''' </summary>
    Public Sub CargarTotalesUsuario()
        Dim ttEntradas As Decimal = 0
        Dim ttSalidas As Decimal = 0
        Dim nt1 As Decimal = 0
        Dim nt2 As Decimal = 0
        'DISEÑO  DE LAS COLUMNAS DEL GRID

        DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
        DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG
        ' With no rows, every total label is set to 0.00 in the Else branch.
        If DGVEntradaSalida.RowCount <> 0 Then

            Dim rowIndex = DGVEntradaSalida.CurrentCell.RowIndex
            Dim fila As DataGridViewRow = DGVEntradaSalida.Rows.Item(rowIndex)

            For Each r As DataGridViewRow In DGVEntradaSalida.Rows

                nt1 = nt1 + CDec(r.Cells(1).Value)
                nt2 = nt2 + CDec(r.Cells(2).Value)
                'cargo las entradas
                If r.Cells(0).Value <> "Ventas | CXC" Then
                    ttEntradas = ttEntradas + CDec(r.Cells(1).Value)
                Else
                    LBLCXC.Text = CDec(r.Cells(1).Value).ToString("N2")
                End If
                ' cargo las salidas 
                If r.Cells(0).Value <> "Proveedor | CXP" Then
                    ttSalidas = ttSalidas + CDec(r.Cells(2).Value)
                Else
                    LBLCXP.Text = CDec(r.Cells(2).Value).ToString("N2")
                End If
                ' Exits are shown in red and entries in green, both in bold, on every row.
                r.Cells(2).Style.ForeColor = Color.Red
                r.Cells(1).Style.ForeColor = Color.Green
                r.Cells(2).Style.Font = New Font("Arial", 8, FontStyle.Bold)
                r.Cells(1).Style.Font = New Font("Arial", 8, FontStyle.Bold)

            Next

            lblentrada.Text = ttEntradas.ToString("N2")
            txtsalida.Text = ttSalidas.ToString("N2")
            ' The entry total is written first, so its handler briefly computes against the old
            ' exit total. The next assignment triggers a second recomputation with both new
            ' values.
            lbltotalentrada.Text = nt1.ToString("N2")
            lbltotalsalida.Text = nt2.ToString("N2")
        Else
            Dim sumas As Integer = 0
            LBLCXC.Text = sumas.ToString("N2")
            LBLCXP.Text = sumas.ToString("N2")
            lblentrada.Text = sumas.ToString("N2")
            txtsalida.Text = sumas.ToString("N2")
            lbltotalentrada.Text = sumas.ToString("N2")
            lbltotalsalida.Text = sumas.ToString("N2")
        End If


    End Sub

    ''' <summary>
    ''' Recomputes the overall balance as entries minus exits. A balance of exactly zero is shown in
    ''' red, like a negative one.
    ''' </summary>
    Private Sub lbltotalsalida_TextChanged(sender As Object, e As EventArgs) Handles lbltotalsalida.TextChanged
        ' An empty entry label is set to 0 first, so CDec has a number to parse. That assignment
        ' fires lbltotalentrada_TextChanged too.
        If lbltotalentrada.Text = "" Then lbltotalentrada.Text = 0

        lblbalanceTotal.Text = (CDec(lbltotalentrada.Text) - CDec(lbltotalsalida.Text)).ToString("N2")
        If CDec(lblbalanceTotal.Text) > 0 Then
            lblbalanceTotal.ForeColor = Color.ForestGreen
        Else
            lblbalanceTotal.ForeColor = Color.Red
        End If

    End Sub

    Private Sub lbltotalentrada_TextChanged(sender As Object, e As EventArgs) Handles lbltotalentrada.TextChanged

        If lbltotalsalida.Text = "" Then lbltotalsalida.Text = 0

        lblbalanceTotal.Text = (CDec(lbltotalentrada.Text) - CDec(lbltotalsalida.Text)).ToString("N2")
        If CDec(lblbalanceTotal.Text) > 0 Then
            lblbalanceTotal.ForeColor = Color.ForestGreen
        Else
            lblbalanceTotal.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Binds the user combo to the first table returned for id_cliente_ws. The combo displays
    ''' NOMBRE and yields Usuario as SelectedValue, which the grid filters pass to the service.
    ''' </summary>
    Public Sub CargarUsuarios()
        Dim WSVentas = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim FentabexClient = FentabexToolsServiceClientInstance.Instancia
            Dim DTCUSTOMER = New DataSet
            DTCUSTOMER = FentabexClient.SelectClientesdeUSUARIOSActivos(id_cliente_ws)

            CBCondicionVenta.DataSource = DTCUSTOMER.Tables(0)
            CBCondicionVenta.DisplayMember = "NOMBRE"
            CBCondicionVenta.ValueMember = "Usuario"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            ' Abort tears the client down at once, without the graceful close a faulted channel
            ' could not complete.
            WSVentas.Abort()
        Catch ex2 As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            WSVentas.Abort()
        Catch ex3 As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            WSVentas.Abort()
        End Try
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Passes the grid control itself, so the export reflects the rows currently bound to it.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub

    ''' <summary>
    ''' The parameter shadows any id_cliente_ws in outer scope. Totals here come from the grid rows
    ''' rather than from the service.
    ''' </summary>
    Public Sub CargarGrid(ByVal id_cliente_ws As Integer)

        Dim WSVentas = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim FentabexClient = FentabexToolsServiceClientInstance.Instancia
            Dim DsCuentas As DataSet = New DataSet
            DsCuentas = FentabexClient.SelectMovimientoCajasIni(id_cliente_ws)
            DGVEntradaSalida.DataSource = DsCuentas.Tables(0)
            CargarTotalesUsuario()

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            WSVentas.Abort()
        Catch ex2 As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            WSVentas.Abort()
        Catch ex3 As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            WSVentas.Abort()
        End Try


    End Sub

    ''' <summary>
    ''' Dates are sent as dd/MM/yyyy text and the last argument is always "GENERAL". The returned
    ''' DataSet holds the rows in table 0 and single-row totals in tables 1 to 6 and 9, each read
    ''' from its first row.
    ''' </summary>
    Public Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal UsuarioFiltro As String)

        Dim WSVentas = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim FentabexClient = FentabexToolsServiceClientInstance.Instancia
            Dim DsCuentas As DataSet = New DataSet
            DsCuentas = FentabexClient.SelectCuentasEspecificosUsuarios(id_cliente_ws, Fecha_ini, Fecha_fin, UsuarioFiltro, "GENERAL")
            DGVEntradaSalida.DataSource = DsCuentas.Tables(0)

            ' Zeroing the labels fires their TextChanged handlers, so both balances are recomputed
            ' from zero before the real totals arrive.
            lbltotalentrada.Text = 0
            lbltotalsalida.Text = 0
            LBLCXC.Text = 0
            LBLCXP.Text = 0
            lblentrada.Text = 0
            txtsalida.Text = 0

            lbltotalentrada.Text = CDec(DsCuentas.Tables(1).Rows(0)("TOTALENTRADAS")).ToString("N2")
            lbltotalsalida.Text = CDec(DsCuentas.Tables(2).Rows(0)("TOTALSALIDAS")).ToString("N2")
            LBLCXC.Text = CDec(DsCuentas.Tables(3).Rows(0)("TOTALCXC")).ToString("N2")
            LBLCXP.Text = CDec(DsCuentas.Tables(4).Rows(0)("TOTALCXP")).ToString("N2")

            lblentrada.Text = CDec(DsCuentas.Tables(5).Rows(0)("TOTALCUENTASENTRADAS")).ToString("N2")
            txtsalida.Text = CDec(DsCuentas.Tables(6).Rows(0)("TOTALCUENTASSALIDAS")).ToString("N2")

            ' Assigned directly as well as by the handlers, so this value is final even if the
            ' entry or exit text did not change.
            lblbalanceTotal.Text = (CDec(lbltotalentrada.Text) - CDec(lbltotalsalida.Text)).ToString("N2")

            ' The account balance is taken from the server's BALANCE rather than the value the
            ' txtsalida and lblentrada handlers just computed, and it overwrites that value.
            lblbalance.Text = CDec(DsCuentas.Tables(9).Rows(0)("BALANCE")).ToString("N2")

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            WSVentas.Abort()
        Catch ex2 As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            WSVentas.Abort()
        Catch ex3 As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            WSVentas.Abort()
        End Try


    End Sub

    Private Sub frmResumenMovimientos_Load(sender As Object, e As EventArgs) Handles Me.Load
        CargarUsuarios()
        ' Must follow CargarUsuarios so the combo is bound before its SelectedValue is read.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue)

    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' CStr turns a Nothing SelectedValue into an empty string.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CStr(CBCondicionVenta.SelectedValue))

    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs)
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString)

    End Sub

    ''' <summary>
    ''' Mirrors the overall balance handlers for the account totals, writing entries minus exits to
    ''' lblbalance and coloring it green only when positive.
    ''' </summary>
    Private Sub txtsalida_TextChanged(sender As Object, e As EventArgs) Handles txtsalida.TextChanged
        If lblentrada.Text = "" Then lblentrada.Text = 0
        lblbalance.Text = (CDec(lblentrada.Text) - CDec(txtsalida.Text)).ToString("N2")
        If CDec(lblbalance.Text) > 0 Then
            lblbalance.ForeColor = Color.ForestGreen
        Else
            lblbalance.ForeColor = Color.Red
        End If
    End Sub

    Private Sub lblentrada_TextChanged(sender As Object, e As EventArgs) Handles lblentrada.TextChanged
        If txtsalida.Text = "" Then txtsalida.Text = 0
        lblbalance.Text = (CDec(lblentrada.Text) - CDec(txtsalida.Text)).ToString("N2")
        If CDec(lblbalance.Text) > 0 Then
            lblbalance.ForeColor = Color.ForestGreen
        Else
            lblbalance.ForeColor = Color.Red
        End If
    End Sub

End Class
