' Lists the current customer's credit notes returned by SelectNCSinNotaDebitoAnulacion. The user
' can filter them, export the grid, and open one in frmNDCliente. On load the form fills the grid
' for VariablesLocales.id_cliente_ws, then the sale-condition and currency combos, caching each
' lookup DataSet in VariablesLocales so later loads bind from memory instead of calling the
' service. The filter button and each edit of the product-code box rerun a filtered query built
' from both combos, the two date pickers and that text. Every service call shares one handler: on
' timeout, fault or communication failure it shows a message, hides the form and aborts the
' client.
Imports System.ServiceModel

Public Class frmNDClientesDeNC
    Private Sub SalirToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hiding rather than closing keeps this form instance, and its grid contents, alive for
        ' reuse.
        Me.Hide()

    End Sub

    Sub CargarCondicionVenta()
        ' An empty Tables collection means the lookup has never been fetched; once cached, the
        ' Else branch binds the stored table with no service call.
        If VariablesLocales.CondicionVentas.Tables.Count = 0 Then

            Dim consulta = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim consultaI = FentabexToolsServiceClientInstance.Instancia
                Dim DatasetCondicionVentas As New DataSet
                DatasetCondicionVentas = consultaI.SelectCondicionVentas()
                ' The cache is written only after the call returns, so a failed call leaves it
                ' empty and the next load tries again.
                VariablesLocales.CondicionVentas = DatasetCondicionVentas

                CBCondicionVenta.DataSource = DatasetCondicionVentas.Tables(0)
                CBCondicionVenta.DisplayMember = "condicion_venta"
                ' This id, not the displayed text, is what the filter sends to the service,
                ' converted to a string.
                CBCondicionVenta.ValueMember = "id_condicion_venta"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ' Abort uses the reference taken before Try because consultaI is scoped to the Try
                ' block; exceptions other than these three are not caught here.
                consulta.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                consulta.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                consulta.Abort()
            End Try
        Else

            CBCondicionVenta.DataSource = VariablesLocales.CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"

        End If

    End Sub
    Sub CargarMonedas()

        ' Same caching rule as CargarCondicionVenta, keyed on VariablesLocales.Monedas.
        If VariablesLocales.Monedas.Tables.Count = 0 Then
            Dim consulta = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim consultaI = FentabexToolsServiceClientInstance.Instancia
                Dim DatasetMonedas As New DataSet
                DatasetMonedas = consultaI.SelectMonedas()
                VariablesLocales.Monedas = DatasetMonedas
                CbMoneda.DataSource = DatasetMonedas.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                consulta.Abort()

            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                consulta.Abort()

            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                consulta.Abort()

            End Try
        Else
            CbMoneda.DataSource = VariablesLocales.Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"


        End If

    End Sub

    Private Sub ExportarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever is bound at the moment, so a filtered grid is exported filtered.
        VariablesLocales.DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub

    ''' <summary>
    ''' Unfiltered load, used on form load and again after the invoice dialog closes.
    ''' </summary>
    Sub CargarGrid(ByVal id_cliente_ws As Integer)

        Dim consulta = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim consultaI = FentabexToolsServiceClientInstance.Instancia
            Dim DatatableFactura As New DataTable
            DatatableFactura = consultaI.SelectNCSinNotaDebitoAnulacion(id_cliente_ws)
            DGVEntradaSalida.DataSource = DatatableFactura
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            consulta.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            consulta.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            consulta.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Dates, condition and currency all arrive as strings; callers format the dates with
    ''' dd/MM/yyyy, where the slash is the current culture's date separator.
    ''' </summary>
    Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, Moneda As String, ByVal FiltroCodiPro As String)

        Dim consulta = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim consultaI = FentabexToolsServiceClientInstance.Instancia
            Dim DatasetFacturasFiltro As New DataSet
            DatasetFacturasFiltro = consultaI.SelectNCSinNotaDebitoAnulacionFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
            ' Unlike CargarGrid, this call returns a DataSet and only its first table is bound.
            DGVEntradaSalida.DataSource = DatasetFacturasFiltro.Tables(0)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            consulta.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            consulta.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            consulta.Abort()
        End Try
    End Sub
    Private Sub frmNDClientesDeNC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The grid is loaded before the combos, so it starts unfiltered regardless of combo
        ' values.
        CargarGrid(VariablesLocales.id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()
    End Sub

    Private Sub btn_mirar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_mirar.Click
        ' Until both combos are bound, or if their load failed, SelectedValue is Nothing and the
        ' filter is skipped instead of calling ToString on Nothing.
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Return

        CargarGridFiltro(VariablesLocales.id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)

    End Sub

    ''' <summary>
    ''' TextChanged fires on every character, so each keystroke sends a full filtered query to the
    ''' service.
    ''' </summary>
    Private Sub txtCodProd_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCodProd.TextChanged
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Return
        CargarGridFiltro(VariablesLocales.id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)

    End Sub

    Private Sub VerFacturaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles VerFacturaToolStripMenuItem.Click
        ' The RowCount check keeps the row lookup from running on an empty grid.
        If DGVEntradaSalida.RowCount <> 0 Then
            Dim rowIndex As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVEntradaSalida.Rows(rowIndex)


            Dim Nd As New frmNDCliente
            ' Cells are read by position, so the service's column order matters: columns 0 and 1
            ' become integers, 2 through 5 strings, and column 1 is passed last. Reordering the
            ' returned columns would send the wrong values.
            Nd.CargarEditar(CInt(row.Cells(0).Value), CStr(row.Cells(2).Value), CStr(row.Cells(3).Value), CStr(row.Cells(4).Value), CStr(row.Cells(5).Value), "NotaCredito", CInt(row.Cells(1).Value))
            Nd.Text = "Factura Venta - " & Nd.Text
            Nd.ShowDialog()
            ' ShowDialog blocks until the dialog closes; the reload is then unfiltered, so any
            ' active filter is dropped.
            CargarGrid(VariablesLocales.id_cliente_ws)
        End If
    End Sub
End Class
