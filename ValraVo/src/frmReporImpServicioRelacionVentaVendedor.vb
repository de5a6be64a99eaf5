''' <summary>
''' Builds a sales-by-seller service-tax report from a web service. On load it fills one combo with
''' active users and another with locations. The view button passes the date range and both selected
''' values to the service, binds the first returned table to the grid and shows a total taken from
''' the second table. Each service call catches timeout, fault and communication errors the same
''' way: it shows a message box, hides the form and aborts the client.
''' </summary>
Public Class frmReporImpServicioRelacionVentaVendedor
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hide, not Close, so the form object and its bound combos and grid stay in memory rather
        ' than being disposed.
        Me.Hide()
    End Sub
    Sub CargarUbicaciones()
        ' The client held here is the one aborted in the catch blocks. Servicio1 makes the actual
        ' call.
        Dim Servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Servicio1 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim oDataSet As New DataSet
            oDataSet = Servicio1.SelectUbicacionesClienteWS(id_cliente_ws)
            ' DataSource is set before the members, and both members use the same column, so
            ' SelectedValue is the location text the report query later receives.
            CBUbicacLocaliza.DataSource = oDataSet.Tables(0)
            CBUbicacLocaliza.DisplayMember = "Localización"
            CBUbicacLocaliza.ValueMember = "Localización"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Servicio.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Servicio.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Servicio.Abort()
        End Try
    End Sub
    Sub CargarUsuarios()
        Dim Servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Servicio1 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim oDataSet As New DataSet
            oDataSet = Servicio1.SelectClientesdeUSUARIOSActivos(id_cliente_ws)
            ' Users appear by NOMBRE, but SelectedValue carries the Usuario column, which is what
            ' the report filter sends.
            CBCondicionVenta.DataSource = oDataSet.Tables(0)
            CBCondicionVenta.DisplayMember = "NOMBRE"
            CBCondicionVenta.ValueMember = "Usuario"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Servicio.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Servicio.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Servicio.Abort()
        End Try
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    Sub CargarEstilosGrids(ByVal cantlineas As Integer)
        ' Styles are applied only below 100 lines; a value of 99 centres and colours the grid,
        ' while 100 leaves the current style untouched.
        If cantlineas < 100 Then
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        End If
    End Sub
    ''' <summary>
    ''' The id_cliente_ws parameter shadows the outer name of the same name inside this method.
    ''' </summary>
    Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal usuario As String, ByVal localizacion As String)
        Dim Servicio As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Servicio1 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim oDataSet As New DataSet
            oDataSet = Servicio1.SelecthistoricoImpServicioRelacionVentaVendedor(id_cliente_ws, Fecha_ini, Fecha_fin, usuario, localizacion)
            DGVEntradaSalida.DataSource = oDataSet.Tables(0)
            ' The code expects a second table for the total; if it has no rows, the labels stay
            ' blank as cleared by the view button.
            If oDataSet.Tables(1).Rows.Count <> 0 Then
                lblNombreProducto.Text = "Impuesto Servicio"
                ' CDec then N2 gives two decimals with culture grouping, so 1234.5 shows as "Monto
                ' Total: 1,234.50" under an English culture.
                lblcantactual.Text = "Monto Total: " & CDec(oDataSet.Tables(1).Rows(0).Item("monto_total_linea")).ToString("N2")
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Servicio.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Servicio.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Servicio.Abort()
        End Try
    End Sub
    Private Sub frmReporImpServicioRelacionVentaVendedor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarUsuarios()
        CargarUbicaciones()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' Labels are cleared first so a total from an earlier query never shows beside a result
        ' that has none.
        lblcantactual.Text = ""
        lblNombreProducto.Text = ""
        ' Without a selection in either combo, such as after a failed or empty load, no query is
        ' sent.
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CBUbicacLocaliza.SelectedValue Is Nothing Then
            Exit Sub
        End If
        ' In the custom format "/" is replaced by the culture's date separator, so day 7 of month
        ' 2 becomes "07/02/" plus the year only where that separator is a slash.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CBUbicacLocaliza.SelectedValue.ToString)
    End Sub
End Class
