' Loads into a grid the documents the web service returns for the current client id, lets the user
' narrow them by date range, sale condition, currency and product code, and opens a debit-note
' editor for the selected row. Every service call follows the same pattern: on a timeout, fault or
' communication error it shows a message, hides the form and aborts the client, without
' rethrowing. The sale-condition and currency lists are kept in the shared DataSets
' CondicionVentas and Monedas, so later loads reuse them. The Load handler fills the unfiltered
' grid first and then both combo boxes, which the filter handlers require before they do anything.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Public Class frmNDClientes
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Binds the sale-condition combo box. It calls the service only while the shared
    ''' CondicionVentas DataSet has no tables, so later loads bind from that cache.
    ''' </summary>
    Public Sub CargarCondicionVenta()

        If (CondicionVentas.Tables.Count = 0) Then

            ' Abort in the handlers below is called on client. Both client and proxy come from
            ' FentabexToolsServiceClientInstance.Instancia.
            Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim proxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim ds1 As New DataSet
                ds1 = proxy.SelectCondicionVentas()
                ' The cache is assigned only after the call succeeds. On a caught failure it keeps
                ' zero tables, so the next call tries the service again.
                CondicionVentas = ds1 'cargar el dataset que consulté
                ' The combo box shows condicion_venta, and SelectedValue yields
                ' id_condicion_venta, which the filter sends to the service as text.
                CBCondicionVenta.DataSource = ds1.Tables(0)
                CBCondicionVenta.DisplayMember = "condicion_venta"
                CBCondicionVenta.ValueMember = "id_condicion_venta"

            Catch ex1 As TimeoutException
                ' The exception is swallowed, so the method returns with the combo box unbound and
                ' SelectedValue left as Nothing.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex2 As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex3 As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                client.Abort()
            End Try

        Else
            ' Cached path with no service call. It expects the DataSet from the earlier successful
            ' load.
            CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"
        End If

    End Sub
    ''' <summary>
    ''' Same cache-or-fetch pattern as CargarCondicionVenta, applied to currencies and the shared
    ''' Monedas DataSet, with nombre_moneda shown and id_moneda as the value.
    ''' </summary>
    Public Sub CargarMonedas()

        If (Monedas.Tables.Count = 0) Then

            Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim proxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim ds1 As New DataSet
                ds1 = proxy.SelectMonedas()
                Monedas = ds1 'cargar el dataset que consulté
                CbMoneda.DataSource = ds1.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"

            Catch ex1 As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                client.Abort()
            Catch ex2 As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
            Catch ex3 As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                client.Abort()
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
    ''' Fills the grid with the client's documents and no filters. It runs on load and again after
    ''' the debit-note editor closes.
    ''' </summary>
    Public Sub CargarGrid(ByVal id_cliente_ws As Integer)
        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds2 As New DataTable
            ' This service call returns a DataTable that binds directly, unlike the filtered call,
            ' which returns a DataSet.
            ds2 = proxy.SelectDocumentosSinNotaCreditoAnulacion(id_cliente_ws)
            DGVEntradaSalida.DataSource = ds2

        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Reloads the grid through the filtered service call. Every filter arrives as text: dates as
    ''' day/month/four-digit year, and condition and currency as their id values converted to
    ''' strings.
    ''' </summary>
    Public Sub CargarGridFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String)
        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds2 As New DataSet
            ds2 = proxy.SelectDocumentosSinNotaCreditoAnulacionFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
            DGVEntradaSalida.DataSource = ds2.Tables(0)

        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the grid before the combo boxes, so documents appear even if a list lookup later fails
    ''' and hides the form.
    ''' </summary>
    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles Me.Load
        CargarGrid(id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        ' The combo boxes have no selection when their load failed or has not bound yet, so
        ' filtering is skipped.
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Return
        ' The "dd/MM/yyyy" format turns a picker value for the fifth day of the third month into
        ' "05/03/" followed by the year.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString(), CbMoneda.SelectedValue.ToString(), txtCodProd.Text)

    End Sub

    ''' <summary>
    ''' Runs on every keystroke, so each character typed makes one filtered service call with the
    ''' current dates and selections.
    ''' </summary>
    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Return
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString(), CbMoneda.SelectedValue.ToString(), txtCodProd.Text)

    End Sub

    ''' <summary>
    ''' Asks the service for the state of the user's cash register and returns the respuestacaja
    ''' field of the first row. If a handled communication error occurs, resp is never assigned and
    ''' the caller receives Nothing.
    ''' </summary>
    Private Function validarCajaUsuario() As String

        Dim resp As String

        Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim proxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds2 As New DataSet
            ds2 = proxy.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)
            resp = ds2.Tables(0).Rows(0)("respuestacaja").ToString()


        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

        Return resp
    End Function

    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click

        ' An empty grid means there is nothing to open.
        If DGVEntradaSalida.RowCount <> 0 Then

            Dim currentRow As Integer = DGVEntradaSalida.CurrentCell.RowIndex
            Dim currentRowData As DataGridViewRow = DGVEntradaSalida.Rows(currentRow)

            Dim Respuesta As String = ""

            Respuesta = validarCajaUsuario()
            ' Nothing means the service call failed and the error was already shown.
            If Respuesta Is Nothing Then Exit Sub

            ' "CIERRE DIARIO" offers the register-closing dialog. The form is disposed whether or
            ' not the user accepts.
            If Respuesta = "CIERRE DIARIO" Then
                If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", vbYesNo) = vbYes Then
                    Dim CierreCaja As New frmCierreCajaUsuario

                    CierreCaja.ShowDialog()
                End If
                Me.Dispose()

            ElseIf Respuesta = "CERRADA" Then
                MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                Dim AperturaCaja As New frmAperturaCaja

                AperturaCaja.ShowDialog()
                Me.Dispose()
            Else

                ' Column 2 must match UsuarioSucursal and column 3 must match UsuarioTerminal. If
                ' either differs, the editor is refused.
                If UsuarioSucursal <> currentRowData.Cells(2).Value Or UsuarioTerminal <> currentRowData.Cells(3).Value Then
                    MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de Débito y enviarla a Hacienda")
                Else

                    Dim Reporte As New frmNDCliente
                    ' Passes columns 0 through 4 of the row, converted to Integer and String,
                    ' along with the fixed document type "Factura" and 0.
                    Reporte.CargarEditar(CInt(currentRowData.Cells(0).Value), CStr(currentRowData.Cells(1).Value), CStr(currentRowData.Cells(2).Value), CStr(currentRowData.Cells(3).Value), CStr(currentRowData.Cells(4).Value), "Factura", 0)
                    Reporte.ShowDialog()
                    ' Reloads the unfiltered grid after the modal editor closes, which discards
                    ' any active filter.
                    CargarGrid(id_cliente_ws)

                End If

            End If
        End If
    End Sub
End Class
