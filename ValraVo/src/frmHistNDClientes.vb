' Shows one customer's history records from the web service in a grid, filtered by sale condition,
' currency, date range and product code. The customer is id_cliente_ws. The two lookup combos are
' filled from the DataSets CondicionVentas and Monedas, which live outside this class, so the
' service is only asked for them while they are empty. On load, the unfiltered grid is filled
' first and the lookups second. The filter button and every keystroke in the product-code box run
' the filtered query, but only once both combos have a selected value. Every service call here
' handles a timeout, fault or communication failure the same way: it shows a message, hides the
' form and aborts the client.
Imports System.Data.SqlClient
Public Class frmHistNDClientes
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hide keeps the form instance, with its bound grid and combos, alive rather than
        ' disposing it.
        Hide()
    End Sub
    Sub CargarCondicionVenta()
        ' A DataSet with no tables means the lookup has not been fetched yet; once it holds a
        ' table, the Else branch rebinds from memory without any service call.
        If CondicionVentas.Tables.Count = 0 Then

            ' This reference is the one aborted in the Catch blocks; it is read from the same
            ' Instancia property as poolToolService below.
            Dim SoapService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try 'contacting web service
                'capture tool service
                Dim poolToolService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim DS As New DataSet
                DS = poolToolService.SelectCondicionVentas


                ' Storing the result before binding is what makes the next call, from this or
                ' another instance, take the cached Else branch.
                CondicionVentas = DS

                CBCondicionVenta.DataSource = DS.Tables(0)
                ' The combo displays condicion_venta text, while SelectedValue yields
                ' id_condicion_venta, which the filter handlers pass to the service as a string.
                CBCondicionVenta.DisplayMember = "condicion_venta"
                CBCondicionVenta.ValueMember = "id_condicion_venta"
            Catch dobleClickEx As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                SoapService.Abort()

            Catch QueryException As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                SoapService.Abort()
            Catch commuEx As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                SoapService.Abort()
            End Try
        Else
            CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub
    Public Sub CargarMonedas()
        ' Mirrors CargarCondicionVenta for currencies: fetched once into Monedas, then rebound
        ' from it on later calls.
        If Monedas.Tables.Count = 0 Then

            Dim SoapService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try 'contacting web service
                'capture tool service
                Dim poolToolService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim DS As New DataSet
                DS = poolToolService.SelectMonedas


                Monedas = DS

                ' SelectedValue becomes id_moneda and the text shown is nombre_moneda; the filter
                ' handlers read SelectedValue as a string.
                CbMoneda.DataSource = DS.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"
            Catch dobleClickEx As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                SoapService.Abort()

            Catch QueryException As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                SoapService.Abort()
            Catch commuEx As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                SoapService.Abort()
            End Try
        Else
            CbMoneda.DataSource = Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"
        End If
    End Sub
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    ''' <summary>
    ''' Loads the initial, unfiltered history for the given customer, sending the current Usuario
    ''' along with the id.
    ''' </summary>
    Sub CargarGrid(id_cliente_ws As Integer)
        Dim SoapService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try 'contacting web service
            'capture tool service
            Dim poolToolService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim DS As New DataSet
            DS = poolToolService.SelecthistoricoNDClientesInicial(id_cliente_ws, Usuario)


            ' Assigning a new DataSource replaces the whole grid, so earlier rows, including
            ' filtered results, are dropped.
            DGVEntradaSalida.DataSource = DS.Tables(0)

            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' colorDGPRI and colorDGSEG alternate row backgrounds; they are reapplied on every
            ' load.
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch dobleClickEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            SoapService.Abort()

        Catch QueryException As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            SoapService.Abort()
        Catch commuEx As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            SoapService.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Dates arrive as dd/MM/yyyy text with day first. For example, day 5 of month 3 becomes
    ''' "05/03/" plus the four-digit year. An empty FiltroCodiPro is passed through unchanged.
    ''' </summary>
    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String)
        Dim SoapService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try 'contacting web service
            'capture tool service
            Dim poolToolService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim DS As New DataSet
            DS = poolToolService.SelecthistoricoNDClientes(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)

            DGVEntradaSalida.DataSource = DS.Tables(0)
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch dobleClickEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            SoapService.Abort()

        Catch QueryException As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            SoapService.Abort()
        Catch commuEx As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            SoapService.Abort()
        End Try
    End Sub
    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid is filled before the lookups, so a lookup failure still leaves the history
        ' visible, although the form is hidden by the error handler.
        CargarGrid(id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()
    End Sub
    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' SelectedValue is Nothing until a combo is bound, for example after a failed lookup.
        ' Exiting here avoids calling ToString on Nothing.
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub
    ''' <summary>
    ''' This runs a full filtered service query on each keystroke, using the current values of the
    ''' date pickers and combos.
    ''' </summary>
    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
    End Sub

    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click
        ' Without this check, an empty grid would leave no current row to read.
        If DGVEntradaSalida.RowCount <> 0 Then

            Dim row As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            ' The row is taken from the current cell, not from the selection, so the focused row
            ' is the one opened.
            Dim DGRowSelected As DataGridViewRow = DGVEntradaSalida.Rows(row)

            Dim ven As New frmNDClienteVer

            ' The cells are read by position: 0 and 1 as integers, 14 as a decimal, and the rest
            ' as strings. A change to the column order returned by the service would shift these
            ' arguments.
            ven.CargarEditar(CInt(DGRowSelected.Cells(0).Value), CInt(DGRowSelected.Cells(1).Value), CStr(DGRowSelected.Cells(2).Value), CStr(DGRowSelected.Cells(3).Value), CStr(DGRowSelected.Cells(4).Value), CStr(DGRowSelected.Cells(5).Value), CStr(DGRowSelected.Cells(23).Value), CDec(DGRowSelected.Cells(14).Value), CStr(DGRowSelected.Cells(20).Value), CStr(DGRowSelected.Cells(24).Value))
            ven.ShowDialog()
            ' After the modal dialog closes, the grid is reloaded unfiltered, which discards any
            ' filter the user had applied.
            CargarGrid(VariablesLocales.id_cliente_ws)
        End If
    End Sub
End Class
