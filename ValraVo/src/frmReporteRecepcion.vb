' Shows received documents in a grid for the current client. On load, the status combo is filled
' with a fixed list and every received document is fetched from the web service. The search button
' reloads the grid using the status, date range and issuer filters. The export button sends
' whatever the grid currently shows to Excel. On timeout, fault or communication errors, each load
' routine shows a message, hides the form and aborts the service client.
Imports System.TimeoutException
Imports System.ServiceModel
Public Class frmReporteRecepcion
    ''' <summary>
    ''' Holds only the unfiltered result from CargarDocumentosRecepcionados; filtered searches bind
    ''' the grid directly and leave it unchanged.
    ''' </summary>
    Dim dsGlobal As DataSet

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Loads all received documents for id_cliente_ws with no filters and binds the first table of
    ''' the returned DataSet.
    ''' </summary>
    Public Sub CargarDocumentosRecepcionados()
        Dim FentabexTools As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            dsGlobal = FentabexTools.SelectDocumentosRecepcionados(id_cliente_ws)
            dgvFacturas.DataSource = dsGlobal.Tables(0)
            dgvFacturas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.RowsDefaultCellStyle.BackColor = colorDGPRI
            dgvFacturas.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ett As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexTools.Abort()
        Catch eft As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexTools.Abort()
        Catch ect As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexTools.Abort()
        End Try
    End Sub

    Public Sub CargarDocumentosRecepcionadosFiltros()
        Dim FentabexTools As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try


            Dim Estado As String = ""
            ' Index 0 is the "Seleccionar ..." placeholder, so Estado stays empty and no status is
            ' chosen.
            If cmbEstados.SelectedIndex <> 0 Then
                Estado = cmbEstados.SelectedValue.ToString()
            End If
            ' CChar keeps only the first character, which matches the one-letter codes such as "A"
            ' or "R". Both dates are sent as short-date strings in the current culture's format.
            dgvFacturas.DataSource = FentabexTools.SelectDocumentosRecepcionadosFiltros(id_cliente_ws, CChar(Estado), dtpFechaIni.Value.ToShortDateString(), dtpFechaFin.Value.ToShortDateString(), txtEmisor.Text)
            dgvFacturas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.RowsDefaultCellStyle.BackColor = colorDGPRI
            dgvFacturas.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ett As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexTools.Abort()
        Catch eft As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexTools.Abort()
        Catch ect As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexTools.Abort()
        End Try
    End Sub

    Private Sub frmReporteRecepcion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarComboEstados()
        CargarDocumentosRecepcionados()
    End Sub


    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        CargarDocumentosRecepcionadosFiltros()
    End Sub
    ''' <summary>
    ''' Builds the status list in code, pairing a one-letter code (the ValueMember) with the text
    ''' that is displayed.
    ''' </summary>
    Private Sub CargarComboEstados()
        Dim dtEstados As New DataTable("Tabla")
        dtEstados.Columns.Add("Codigo")
        dtEstados.Columns.Add("Descripcion")


        Dim rowNew As DataRow
        rowNew = dtEstados.NewRow()
        rowNew("Codigo") = "N"
        rowNew("Descripcion") = "Seleccionar ..."
        dtEstados.Rows.Add(rowNew)

        rowNew = dtEstados.NewRow()
        rowNew("Codigo") = "A"
        rowNew("Descripcion") = "Aceptados"
        dtEstados.Rows.Add(rowNew)

        rowNew = dtEstados.NewRow()
        rowNew("Codigo") = "R"
        rowNew("Descripcion") = "Rechazados"
        dtEstados.Rows.Add(rowNew)


        rowNew = dtEstados.NewRow()
        rowNew("Codigo") = "P"
        rowNew("Descripcion") = "Procesando"
        dtEstados.Rows.Add(rowNew)

        cmbEstados.DataSource = dtEstados
        cmbEstados.ValueMember = "Codigo"
        cmbEstados.DisplayMember = "Descripcion"
        ' Starts on the placeholder, so a search made before any status is picked sends no status
        ' code.
        cmbEstados.SelectedIndex = 0

    End Sub

    Private Sub btn_export_fact_Click(sender As Object, e As EventArgs) Handles btn_export_fact.Click
        ' Exports the grid as it currently stands, which may be the filtered result rather than
        ' the full load.
        DATAGRIDVIEW_TO_EXCEL(dgvFacturas)
    End Sub
End Class
