' Shows entry and exit movements fetched as a DataSet from a WCF service client: unfiltered for
' the current client id on load, then filtered by date range, movement type and product code. Both
' loaders bind the DataSet's first table to the grid. On a timeout, fault or communication error
' they show a message, hide the form and abort the client. The filter handlers read the value of
' the movement-type combo, which is bound after the first load.
Imports System.ServiceModel

Public Class frmReportES
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hiding rather than closing keeps this form instance and its grid contents alive for
        ' reuse.
        Me.Hide()
    End Sub

    Private Sub CargarTipoMovimiento()

        ' Builds a lookup table: Codigo supplies the value the filter sends, and Descripcion is
        ' the text the user sees.
        Dim _dt As New DataTable("Tabla")
        Dim _dr As DataRow

        _dt.Columns.Add("Codigo")
        _dt.Columns.Add("Descripcion")

        _dr = _dt.NewRow()
        _dr("Codigo") = ""
        _dr("Descripcion") = "Todas"
        _dt.Rows.Add(_dr)

        _dr = _dt.NewRow()
        _dr("Codigo") = "S"
        _dr("Descripcion") = "Salida"
        _dt.Rows.Add(_dr)

        _dr = _dt.NewRow()
        _dr("Codigo") = "E"
        _dr("Descripcion") = "Entrada"
        _dt.Rows.Add(_dr)

        ' Binding to a DataTable makes its first row the initial selection, so the combo opens on
        ' the Todas entry.
        Me.CBTipoDocumento.DataSource = _dt
        Me.CBTipoDocumento.ValueMember = "Codigo"
        Me.CBTipoDocumento.DisplayMember = "Descripcion"

    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        VariablesLocales.DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub

    Public Sub CargarGrid(ByVal id_cliente_ws As Integer)
        Dim WSwolkTool As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim proxy As WSwolkPV.FentabexToolsServiceClient
            proxy = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = proxy.SelectOrdenesESIniProducto(id_cliente_ws)

            Me.DGVEntradaSalida.DataSource = ds.Tables(0)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")

            Me.Hide()
            ' Abort tears the channel down at once instead of closing it gracefully, as Close
            ' throws on a faulted channel.
            WSwolkTool.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            Me.Hide()
            WSwolkTool.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")

            Me.Hide()
            WSwolkTool.Abort()
        End Try
    End Sub

    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, TipoMovimiento As String, FiltroCodiPro As String)
        Dim WSwolkTool As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim proxy As WSwolkPV.FentabexToolsServiceClient
            proxy = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = proxy.SelectOrdenesESFiltroProducto(id_cliente_ws, Fecha_ini, Fecha_fin, TipoMovimiento, FiltroCodiPro)

            Me.DGVEntradaSalida.DataSource = ds.Tables(0)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")

            Me.Hide()
            WSwolkTool.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            Me.Hide()
            WSwolkTool.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")

            Me.Hide()
            WSwolkTool.Abort()
        End Try
    End Sub

    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrid(VariablesLocales.id_cliente_ws)

        CargarTipoMovimiento()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' The "/" in the format is replaced by the current culture's date separator, so the text
        ' sent depends on regional settings.
        CargarGridFiltro(VariablesLocales.id_cliente_ws, Me.DTPFechaIni.Value.ToString("dd/MM/yyyy"), Me.DTPFechaFin.Value.ToString("dd/MM/yyyy"), Me.CBTipoDocumento.SelectedValue.ToString, Me.txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        ' Runs the same filtered query as the button on every change to the product code, so each
        ' keystroke makes a service call.
        CargarGridFiltro(VariablesLocales.id_cliente_ws, Me.DTPFechaIni.Value.ToString("dd/MM/yyyy"), Me.DTPFechaFin.Value.ToString("dd/MM/yyyy"), Me.CBTipoDocumento.SelectedValue.ToString, Me.txtCodProd.Text)
    End Sub
End Class
