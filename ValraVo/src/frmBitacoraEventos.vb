' Shows an event log in a grid and lets the user filter it by date range, user and product code,
' with all data fetched through a WCF service client. On load the grid gets the unfiltered log for
' id_cliente_ws and the user combo is filled. After that, the filter button and every edit of the
' product code box call CargarGridFiltro with the current control values. Each loading method
' handles timeout, fault and communication errors the same way: it shows a support message, hides
' the form and aborts the client.
Imports System.ServiceModel
Public Class frmBitacoraEventos


    ''' <summary>
    ''' Hides instead of closing, so the form and its loaded grid stay in memory for the next Show.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Fills the user combo from the service using the id_cliente_ws in scope and an empty filter.
    ''' Usuario is both display and value, so SelectedValue later hands the user name text to the
    ''' filter query.
    ''' </summary>
    Public Sub CargarUsuarios()
        Dim cliente = FentabexToolsServiceClientInstance.Instancia
        ' Only the three WCF-related exceptions below are caught, and any other error propagates
        ' to the caller. FaultException must stay before CommunicationException, its base type, or
        ' faults would fall into the generic branch.
        Try

            Dim data = FentabexToolsServiceClientInstance.Instancia
            Dim DS As DataSet
            DS = New DataSet
            DS = data.SelectClientesdeUSUARIOSWSFiltro(id_cliente_ws, "")
            CBCondicionVenta.DataSource = DS.Tables(0)
            CBCondicionVenta.DisplayMember = "Usuario"
            CBCondicionVenta.ValueMember = "Usuario"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort tears the channel down without a graceful close, which a faulted WCF channel
            ' requires.
            cliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Exports whatever rows the grid currently shows, whether filtered or not.
    ''' </summary>
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub

    ''' <summary>
    ''' The parameter shadows any outer id_cliente_ws, so the service sees the caller's value.
    ''' </summary>
    Public Sub CargarGrid(id_cliente_ws As Integer)
        Dim cliente = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim data = FentabexToolsServiceClientInstance.Instancia
            Dim DS As DataSet
            DS = New DataSet
            DS = data.SelectBitacoraEventosIni(id_cliente_ws)
            ' Binding Tables(0) replaces the previous rows, and the alignment and row colours are
            ' reapplied after each bind.
            DGVEntradaSalida.DataSource = DS.Tables(0)
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            'Colores altertantes filas
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as CargarGrid, but the service applies the filters. Dates arrive as dd/MM/yyyy
    ''' text, and empty user or product strings are passed through unchanged.
    ''' </summary>
    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, UsuarioFiltro As String, FiltroCodiPro As String)
        Dim cliente = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim data = FentabexToolsServiceClientInstance.Instancia
            Dim DS As DataSet
            DS = New DataSet
            DS = data.SelectBitacoraEventos(id_cliente_ws, Fecha_ini, Fecha_fin, UsuarioFiltro, FiltroCodiPro)
            DGVEntradaSalida.DataSource = DS.Tables(0)
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            'Colores altertantes filas
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The grid loads before the combo. If CargarGrid hits a service error, the form is hidden but
    ''' CargarUsuarios still runs.
    ''' </summary>
    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrid(id_cliente_ws)
        CargarUsuarios()

    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' With an empty list SelectedValue is Nothing and an empty user text is sent.
        ' Dates go to the service as day-first text, for example 05/03/2024.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), Convert.ToString(CBCondicionVenta.SelectedValue), txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        ' Runs a full service query on every keystroke with the current dates and user, so typing
        ' a five-character code sends five requests.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), Convert.ToString(CBCondicionVenta.SelectedValue), txtCodProd.Text)
    End Sub
End Class
