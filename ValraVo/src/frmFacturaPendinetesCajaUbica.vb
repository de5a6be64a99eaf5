''' <summary>
''' Lists pending credit invoices fetched from a web service and shows their count and summed
''' totals. Loading and filtering both go through the service call, bind its first table to
''' DGVEntradaSalida, then call CargarTotalesUsuario, which recomputes the labels from the bound
''' rows. On a timeout, fault or communication error, each loader shows a message, hides the form
''' and aborts the shared client. Editing opens a separate dialog for the selected invoice and then
''' reloads the default window.
''' </summary>
Public Class frmFacturaPendinetesCajaUbica

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hides rather than closes, so the instance and its loaded grid stay available to be shown
        ' again.
        Me.Hide()
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub

    Public Sub CargarTotalesUsuario()
        ' Styling is reapplied on each reload, and the labels are reset to zero first so an empty
        ' result never keeps the previous totals.
        DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
        DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        '*******************toatal de grna
        lblcantArticulos.Text = CStr(0)

        lblVVTotalventa.Text = CStr(0)
        lblVVTotaldesc.Text = CStr(0)

        lblVVTotalVentaNeta.Text = CStr(0)

        If DGVEntradaSalida.RowCount <> 0 Then
            Dim indice As Integer
            indice = DGVEntradaSalida.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVEntradaSalida.Rows(indice)

            Dim totalcantidad As Decimal = 0
            Dim totalVenta As Decimal = 0
            Dim totalAbonado As Decimal = 0


            Dim totalPendiente As Decimal = 0

            ' Column 13 is summed into the sale-total label, 14 into lblVVTotaldesc and 15 into
            ' the net label; for example, two rows with column 13 values of 100 and 250 show
            ' 350.00.
            For Each fila As DataGridViewRow In DGVEntradaSalida.Rows
                totalcantidad += 1
                totalVenta += CDec(fila.Cells(13).Value)
                totalAbonado += CDec(fila.Cells(14).Value)
                totalPendiente += CDec(fila.Cells(15).Value)

            Next

            ' The row count is formatted with N2 like the money totals, so three rows display as
            ' 3.00 under the current culture's separators.
            lblcantArticulos.Text = totalcantidad.ToString("N2")
            lblVVTotalventa.Text = totalVenta.ToString("N2")
            lblVVTotaldesc.Text = totalAbonado.ToString("N2")
            lblVVTotalVentaNeta.Text = totalPendiente.ToString("N2")

        End If
    End Sub


    Public Sub CargarGrid(id_cliente_ws As Integer)
        Dim WsclientObj As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim result As New DataSet
            Dim fec As Date
            fec = Date.Now
            ' The window runs from fifteen days before today through tomorrow, passed as
            ' dd/MM/yyyy strings, with "-" as the currency argument and UsuarioUbicacion in the
            ' FiltroCodiPro position.
            result = clienteWs.SelectfacturascreditoFiltro(id_cliente_ws, fec.AddDays(-15).ToString("dd/MM/yyyy"), fec.AddDays(1).ToString("dd/MM/yyyy"), "-", UsuarioUbicacion)
            DGVEntradaSalida.DataSource = result.Tables(0)
            CargarTotalesUsuario()
        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WsclientObj.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WsclientObj.Abort()
        Catch exc As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            WsclientObj.Abort()
        End Try
    End Sub

    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, Moneda As String,
                                FiltroCodiPro As String)

        Dim WsclientObj As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim clienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim result As New DataSet
            ' Arguments are passed through unchanged, so callers must already supply dates in the
            ' string format the service expects.
            result = clienteWs.SelectfacturascreditoFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, Moneda, FiltroCodiPro)
            DGVEntradaSalida.DataSource = result.Tables(0)
            CargarTotalesUsuario()
        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WsclientObj.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WsclientObj.Abort()
        Catch exc As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            WsclientObj.Abort()
        End Try
    End Sub

    Private Sub frmFacturaPendinetesCajaUbica_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Loading uses the fifteen-day default window rather than the narrower one used by
        ' btn_mirar.
        CargarGrid(id_cliente_ws)
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        Dim FecDate As Date
        FecDate = Date.Now
        ' Restricts the view to today and tomorrow, using the same currency and location arguments
        ' as the default load.
        CargarGridFiltro(id_cliente_ws, FecDate.ToString("dd/MM/yyyy"), FecDate.AddDays(1).ToString("dd/MM/yyyy"), "-",
                         UsuarioUbicacion)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs)
        Dim FecDate As Date
        FecDate = Date.Now
        CargarGridFiltro(id_cliente_ws, FecDate.ToString("dd/MM/yyyy"), FecDate.AddDays(1).ToString("dd/MM/yyyy"), "-",
                         UsuarioUbicacion)
    End Sub

    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        If DGVEntradaSalida.RowCount <> 0 Then
            Dim indice As Integer
            indice = DGVEntradaSalida.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVEntradaSalida.Rows(indice)

            Dim SouForm As New frmFacturaVentaGrandeEditar
            ' A non-zero value in column 1 blocks editing and only shows a message; the unused
            ' dialog instance is disposed either way.
            If row.Cells(1).Value <> 0 Then
                MsgBox("La factura ya fue enviada a Hacienda, si desea realizar un abono dirigirse a la sesion de | Clientes | Facturas Pendientes ")
                SouForm.Dispose()
            Else

                ' Column 15, the same one summed as the pending total, is passed as the amount,
                ' and column 1 is passed as a string.
                SouForm.CargarEditar(CInt(row.Cells(0).Value), CStr(row.Cells(2).Value), CStr(row.Cells(3).Value),
                                     CStr(row.Cells(4).Value), CDec(row.Cells(15).Value), CStr(row.Cells(1).Value))
                SouForm.ShowDialog()
                SouForm.Dispose()

                ' Reloads after the dialog closes so totals reflect any change, which also resets
                ' the grid to the fifteen-day window.
                CargarGrid(id_cliente_ws)
            End If
        End If

    End Sub

    Private Sub frmFacturaPendinetesCajaUbica_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Dim Tecla As Keys = e.KeyCode
        Select Case Tecla
            Case Keys.F1
                ' F1 runs the same today-only filter as the button, passing the key event
                ' arguments through as plain EventArgs.
                btn_mirar_Click(sender, e)

        End Select
    End Sub
End Class
