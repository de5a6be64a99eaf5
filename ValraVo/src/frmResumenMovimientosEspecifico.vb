' Shows a summary of account movements for one selected user, fetched from a WCF service. On load
' it fills the user combo box, then requests movements for the chosen date range and user, binding
' table 0 of the returned DataSet to the grid and copying totals from later tables into labels.
' Each service call catches timeout, fault and communication errors the same way: it shows a
' message, hides the form and aborts the client. A separate routine can recompute totals locally
' from the grid rows, reading column 0 as the row label, column 2 as incoming and column 3 as
' outgoing.
Imports System.ServiceModel

Public Class frmResumenMovimientosEspecifico


    ''' <summary>
    ''' Hiding rather than closing keeps this form instance and its loaded data for the next time it
    ''' is shown.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()

    End Sub
    ''' <summary>
    ''' Rebuilds the totals from the grid rows already loaded, and overwrites the same labels that
    ''' the service-based loaders fill.
    ''' </summary>
    Sub CargarTotalesUsuario()
        DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
        DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Dim Totalentrada As Decimal
        Dim Totalsalidas As Decimal
        Dim TotalCXC As Decimal
        Dim TotalCXP As Decimal
        ' Nothing compared with an Integer means 0, so the loop runs only when the grid has rows.
        If DGVEntradaSalida.RowCount <> Nothing Then
            Dim indiceGrilla As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            Dim fila As DataGridViewRow = DGVEntradaSalida.Rows(indiceGrilla)
            For Each Fila1 As DataGridViewRow In DGVEntradaSalida.Rows
                TotalCXC = TotalCXC + CDec(Fila1.Cells(2).Value)
                TotalCXP = TotalCXP + CDec(Fila1.Cells(3).Value)
                ' The "Ventas | CXC" row is kept out of the incoming total and shown on its own,
                ' but it still counts in TotalCXC. For example, rows of 100 (CXC) and 40 give
                ' Totalentrada 40, TotalCXC 140 and LBLCXC 100.00.
                If Fila1.Cells(0).Value <> "Ventas | CXC" Then
                    Totalentrada = Totalentrada + CDec(Fila1.Cells(2).Value)
                Else
                    LBLCXC.Text = CDec(Fila1.Cells(2).Value).ToString("N2")
                End If
                ' The "Proveedor | CXP" row works the same way for the outgoing column.
                If Fila1.Cells(0).Value <> "Proveedor | CXP" Then
                    Totalsalidas = Totalsalidas + CDec(Fila1.Cells(3).Value)
                Else
                    LBLCXP.Text = CDec(Fila1.Cells(3).Value).ToString("N2")

                End If


                ' Outgoing amounts are shown in red and incoming amounts in green, both in bold
                ' 8-point Arial, with the style set on each cell.
                Fila1.Cells(3).Style.ForeColor = Color.Red
                Fila1.Cells(2).Style.ForeColor = Color.Green
                Fila1.Cells(3).Style.Font = New Font("Arial", 8, FontStyle.Bold)
                Fila1.Cells(2).Style.Font = New Font("Arial", 8, FontStyle.Bold)
            Next

            lblentrada.Text = Totalentrada.ToString("N2")
            txtsalida.Text = Totalsalidas.ToString("N2")
            lbltotalentrada.Text = TotalCXC.ToString("N2")
            lbltotalsalida.Text = TotalCXP.ToString("N2")


        End If
    End Sub
    Sub CargarUsuarios()
        ' The first reference is the one aborted in the handlers below.
        Dim WcfServicePV = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wcfServicioPvmulti1 = FentabexToolsServiceClientInstance.Instancia
            Dim _dataset As DataSet = New DataSet()
            _dataset = wcfServicioPvmulti1.SelectClientesdeUSUARIOSActivos(id_cliente_ws)
            ' Binding shows NOMBRE in the list, and SelectedValue returns the Usuario column that
            ' the filter calls pass on.
            CBCondicionVenta.DataSource = _dataset.Tables(0)
            CBCondicionVenta.DisplayMember = "NOMBRE"
            CBCondicionVenta.ValueMember = "Usuario"


        Catch e1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 555 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            WcfServicePV.Abort()
        Catch e2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 555 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            WcfServicePV.Abort()
        Catch e3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 555 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            WcfServicePV.Abort()
        End Try
    End Sub
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    ''' <summary>
    ''' The parameter has the same name as the value used elsewhere, so inside this method the
    ''' argument is the one used.
    ''' </summary>
    Public Sub CargarGrid(id_cliente_ws As Integer)
        Dim WcfServicePV = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wcfServicioPvmulti1 = FentabexToolsServiceClientInstance.Instancia
            Dim _dataset As DataSet = New DataSet()
            _dataset = wcfServicioPvmulti1.SelectMovimientoEspecificosCuentasIni(id_cliente_ws)
            DGVEntradaSalida.DataSource = _dataset.Tables(0)
            ' The labels are set to zero through implicit Integer-to-String conversion before the
            ' service totals are written.
            lbltotalentrada.Text = 0
            lbltotalsalida.Text = 0
            LBLCXC.Text = 0
            LBLCXP.Text = 0
            lblentrada.Text = 0
            txtsalida.Text = 0

            ' The DataSet is read by position: tables 1 to 6 each give row 0 of one named total.
            ' An empty table or a DBNull value throws an exception that none of these handlers
            ' catches.
            lbltotalentrada.Text = CDec(_dataset.Tables(1).Rows(0).Item("TOTALENTRADAS")).ToString("N2")
            lbltotalsalida.Text = CDec(_dataset.Tables(2).Rows(0).Item("TOTALSALIDAS")).ToString("N2")

            LBLCXC.Text = CDec(_dataset.Tables(3).Rows(0).Item("TOTALCXC")).ToString("N2")
            LBLCXP.Text = CDec(_dataset.Tables(4).Rows(0).Item("TOTALCXP")).ToString("N2")

            lblentrada.Text = CDec(_dataset.Tables(5).Rows(0).Item("TOTALCUENTASENTRADAS")).ToString("N2")
            txtsalida.Text = CDec(_dataset.Tables(6).Rows(0).Item("TOTALCUENTASSALIDAS")).ToString("N2")


            ' The balance is found by parsing the two formatted labels back into numbers, so
            ' 1,250.50 minus 300.00 gives 950.50. It is assigned as the Decimal's default text,
            ' without the N2 format.
            lblbalanceTotal.Text = CDec(lbltotalentrada.Text) - CDec(lbltotalsalida.Text)


            ' The stored balance comes from table 9 of the same DataSet.
            lblbalance.Text = CDec(_dataset.Tables(9).Rows(0).Item("BALANCE")).ToString("N2")

        Catch e1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 555 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            WcfServicePV.Abort()
        Catch e2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 555 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            WcfServicePV.Abort()
        Catch e3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 555 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            WcfServicePV.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Both dates are passed as strings, and the literal fifth argument is sent unchanged to the
    ''' service.
    ''' </summary>
    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, UsuarioFiltro As String)
        Dim WcfServicePV = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wcfServicioPvmulti1 = FentabexToolsServiceClientInstance.Instancia
            Dim _dataset As DataSet = New DataSet()
            _dataset = wcfServicioPvmulti1.SelectCuentasEspecificosUsuarios(id_cliente_ws, Fecha_ini, Fecha_fin, UsuarioFiltro, "ESPECIFICO")
            DGVEntradaSalida.DataSource = _dataset.Tables(0)
            lbltotalentrada.Text = 0
            lbltotalsalida.Text = 0
            LBLCXC.Text = 0
            LBLCXP.Text = 0
            lblentrada.Text = 0
            txtsalida.Text = 0

            lbltotalentrada.Text = CDec(_dataset.Tables(1).Rows(0).Item("TOTALENTRADAS")).ToString("N2")
            lbltotalsalida.Text = CDec(_dataset.Tables(2).Rows(0).Item("TOTALSALIDAS")).ToString("N2")

            LBLCXC.Text = CDec(_dataset.Tables(3).Rows(0).Item("TOTALCXC")).ToString("N2")
            LBLCXP.Text = CDec(_dataset.Tables(4).Rows(0).Item("TOTALCXP")).ToString("N2")

            lblentrada.Text = CDec(_dataset.Tables(5).Rows(0).Item("TOTALCUENTASENTRADAS")).ToString("N2")
            txtsalida.Text = CDec(_dataset.Tables(6).Rows(0).Item("TOTALCUENTASSALIDAS")).ToString("N2")
            ' The same derived balance as in CargarGrid, here formatted with N2, so 950.5 shows as
            ' 950.50.
            lblbalanceTotal.Text = (CDec(lbltotalentrada.Text) - CDec(lbltotalsalida.Text)).ToString("N2")
            lblbalance.Text = CDec(_dataset.Tables(9).Rows(0).Item("BALANCE")).ToString("N2")
        Catch e1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 555 0100 : Problema con el TIEMPO de espera de la conexión. : " + "timeProblem")
            Me.Hide()
            WcfServicePV.Abort()
        Catch e2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 555 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            WcfServicePV.Abort()
        Catch e3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 555 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            WcfServicePV.Abort()
        End Try

    End Sub
    Private Sub frmResumenMovimientosEspecifico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarUsuarios()
        ' This must run after CargarUsuarios. If the user list is empty or failed to load,
        ' SelectedValue is Nothing and Load stops here.
        If CBCondicionVenta.SelectedValue Is Nothing Then Exit Sub
        ' The dates are formatted day first. In a .NET custom format, "/" is the current culture's
        ' date separator.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString)
        ' If the load failed before binding, there are no columns, so the SortMode changes are
        ' skipped. Otherwise the bound table must have at least four columns.
        If DGVEntradaSalida.DataSource Is Nothing Then Exit Sub
        DGVEntradaSalida.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        DGVEntradaSalida.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
        DGVEntradaSalida.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable

    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click

        ' Unlike Load, this path does not check for Nothing first. CStr accepts a Nothing
        ' SelectedValue, whereas ToString would throw.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CStr(CBCondicionVenta.SelectedValue))

    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs)
        ' ToString throws NullReferenceException here if no user is selected.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString)
    End Sub
End Class
