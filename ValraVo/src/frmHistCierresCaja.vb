''' <summary>
''' Shows the history of cash-register closings in a grid and sums its rows into summary labels. The
''' data comes from the web service, either unfiltered when the form loads or filtered by a date
''' range and search text. Both loaders bind the first table of the returned DataSet to the grid and
''' then call CargarTotalesUsuario, which reads columns 8, 9 and 10 by position. ultimoFiltro
''' records which kind of load ran last, so the grid is reloaded the same way after the detail
''' dialog closes. A timeout, fault or communication error shows a message and hides the form.
''' </summary>
Public Class frmHistCierresCaja
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports the grid as it stands, so the rows from the last load, filtered or not, are what
        ' goes out.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    ''' <summary>
    ''' Recomputes every summary label from all rows of the grid, so it must run after DataSource is
    ''' set, since it reads cells by column position.
    ''' </summary>
    Sub CargarTotalesUsuario()
        DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
        DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        ' Resets the labels to zero first, so an empty result shows zeros instead of the totals
        ' from the previous load.
        lblcantArticulos.Text = 0
        lblinversion.Text = 0
        lblproyeccionve.Text = 0
        lblcajasdifere.Text = 0
        lblbalance.Text = 0

        Dim total_cant As Decimal
        Dim monto_fisicocaja As Decimal
        Dim monto_fisctotalcajas As Decimal
        Dim total_cajasdifere As Decimal
        Dim total_balace As Decimal
        ' RowCount is converted to Boolean here, so any nonzero row count enters the loop.
        If DGVEntradaSalida.RowCount Then 'SI EXISTEN FILAS QUE RECORRA
            Dim selectedRowIndex As Integer = DGVEntradaSalida.CurrentCell.RowIndex ' CAPTURO EL VALOR DE LA FILA SELECCIONADA
            Dim selectedRow As DataGridViewRow = DGVEntradaSalida.Rows(selectedRowIndex)
            For Each row As DataGridViewRow In DGVEntradaSalida.Rows
                ' Each row counts as one closed register, so 3 rows give 3, shown as 3.00 by the
                ' N2 format.
                total_cant = total_cant + 1 'me da la cantidad de registros, cajas cerradas
                monto_fisicocaja = monto_fisicocaja + row.Cells(8).Value 'MONTO FISICO DE LA CAJA  
                monto_fisctotalcajas = monto_fisctotalcajas + row.Cells(9).Value 'SUMO MONTO FISICO TOTAL CAJAS CERRRADAS
                total_balace = total_balace + row.Cells(10).Value

                'MONTO VALOR DIFERENCIA DE CAJAS SIN CUADRAR
                If Not row.Cells(10).Value = 0 Then
                    ' A nonzero column 10 marks a closing whose balance did not match; with
                    ' balances 0, -500 and 200 this count becomes 2 and total_balace becomes -300.
                    total_cajasdifere = total_cajasdifere + 1 'cajas con diferencia

                    ' Rows with a difference are drawn in bold red so they stand out among the
                    ' alternating row colours.
                    row.DefaultCellStyle.ForeColor = Color.Red
                    row.DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Bold)
                End If
            Next
            lblcantArticulos.Text = total_cant.ToString("N2") ' cant cajas cerradas
            lblcajasdifere.Text = total_cajasdifere.ToString("N2") ' cant cajas con diferecia
            lblinversion.Text = monto_fisicocaja.ToString("N2") ' monto en efectivo
            lblproyeccionve.Text = monto_fisctotalcajas.ToString("N2") 'monto fisico total cajas cerradas
            lblbalance.Text = total_balace.ToString("N2")
        End If 'fin SI EXISTEN FILAS QUE RECORRA
    End Sub
    ''' <summary>
    ''' Holds Nothing after an unfiltered load, otherwise the start date, end date and search text
    ''' of the last filtered load, in that order.
    ''' </summary>
    Private ultimoFiltro As String() = Nothing

    Public Sub CargarGrid()
        ' Clearing it makes the reload after the detail dialog use the unfiltered query again.
        ultimoFiltro = Nothing
        Dim WSwolkPV = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim WSwolkPV2 = FentabexToolsServiceClientInstance.Instancia
            Dim tablas_origen As DataSet
            tablas_origen = New DataSet
            ' Empty strings for both dates and the search text ask for the client's whole history.
            tablas_origen = WSwolkPV2.SelecthistoricocierresCajas(id_cliente_ws, "", "", "")  ' tabla banco
            DGVEntradaSalida.DataSource = tablas_origen.Tables(0)

            CargarTotalesUsuario()
        Catch toex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' The client is aborted rather than closed, since a faulted WCF channel cannot be
            ' closed normally.
            WSwolkPV.Abort()

        Catch facex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WSwolkPV.Abort()

        Catch comEx As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WSwolkPV.Abort()

        End Try
    End Sub

    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, FiltroCodiPro As String)
        ' Stored before the service call, so even a failed load leaves these values for the next
        ' reload.
        ultimoFiltro = {Fecha_ini, Fecha_fin, FiltroCodiPro}
        Dim WSwolkPV = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim WSwolkPV2 = FentabexToolsServiceClientInstance.Instancia
            Dim tablas_origen As DataSet
            tablas_origen = New DataSet
            tablas_origen = WSwolkPV2.SelecthistoricocierresCajas(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro)  ' tabla banco
            DGVEntradaSalida.DataSource = tablas_origen.Tables(0)

            CargarTotalesUsuario()
        Catch toex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WSwolkPV.Abort()

        Catch facex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WSwolkPV.Abort()

        Catch comEx As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WSwolkPV.Abort()

        End Try
    End Sub
    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrid()

    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' Both dates are sent as text with the day first and two digits each for day and month,
        ' the format the service call receives as strings.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        ' Every change to the search text runs a full filtered query, so the grid follows the text
        ' as it is typed.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), txtCodProd.Text)
    End Sub

    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click
        ' With an empty grid there is no current row, so nothing is opened.
        If DGVEntradaSalida.RowCount = 0 Then
        Else
            Dim selectedRowIndex As Integer = DGVEntradaSalida.CurrentCell.RowIndex ' CAPTURO EL VALOR DE LA FILA SELECCIONADA
            Dim selectedRow As DataGridViewRow = DGVEntradaSalida.Rows(selectedRowIndex)
            Dim frmEditarcierrecaja As New frmCierreCajaUsuarioVer
            ' Cells are passed by position: 0, 2 through 11, then 13, skipping 1 and 12, so the
            ' argument order must match the column order of the returned table.
            frmEditarcierrecaja.CargarEditar(selectedRow.Cells(0).Value, selectedRow.Cells(2).Value, selectedRow.Cells(3).Value, selectedRow.Cells(4).Value, selectedRow.Cells(5).Value, selectedRow.Cells(6).Value, selectedRow.Cells(7).Value, selectedRow.Cells(8).Value, selectedRow.Cells(9).Value, selectedRow.Cells(10).Value, selectedRow.Cells(11).Value, selectedRow.Cells(13).Value)
            ' ShowDialog blocks until the dialog closes, so the reload below runs only afterwards
            ' and picks up any change it made.
            frmEditarcierrecaja.ShowDialog()
            ' Reloads with the last filters used, so the current date range and search text are kept
            ' after the dialog closes.
            If ultimoFiltro Is Nothing Then
                CargarGrid()
            Else
                CargarGridFiltro(id_cliente_ws, ultimoFiltro(0), ultimoFiltro(1), ultimoFiltro(2))
            End If
        End If
    End Sub
End Class
