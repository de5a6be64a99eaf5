' Lists a client's supplier documents that can still receive a debit note, filters that list, and
' opens the chosen document in the debit note form. Loading fills the grid and the sale condition
' and currency combos; the combo data is kept in CondicionVentas and Monedas, so the service is
' asked only while these hold no tables. Opening a document first checks the user's cash register
' state, which can close this form, and then requires the user's branch and terminal to match the
' document's. Every service call handles timeouts, faults and communication failures by showing a
' message, hiding the form and aborting the client.
Imports ValraVo.WSwolkPV
Imports System.ServiceModel

Public Class frmNDProveedores

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Binds the sale conditions to CBCondicionVenta, showing condicion_venta and using
    ''' id_condicion_venta as the value. CondicionVentas must already reference a DataSet. The first
    ''' successful call stores the result there, and later calls reuse its first table without
    ''' asking the service.
    ''' </summary>
    Sub CargarCondicionVenta()

        If CondicionVentas.Tables.Count = 0 Then
            Dim wspv = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim fentabexClient = FentabexToolsServiceClientInstance.Instancia
                Dim dataSet As DataSet = New DataSet()
                dataSet = fentabexClient.SelectCondicionVentas()
                CondicionVentas = dataSet
                CBCondicionVenta.DataSource = dataSet.Tables(0)
                CBCondicionVenta.DisplayMember = "condicion_venta"
                CBCondicionVenta.ValueMember = "id_condicion_venta"
            Catch ex1 As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wspv.Abort()
            Catch ex2 As System.ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wspv.Abort()
            Catch ex3 As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wspv.Abort()
            End Try

        Else
            CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"
        End If

    End Sub
    ''' <summary>
    ''' Uses the same caching for currencies in Monedas, showing nombre_moneda with id_moneda as the
    ''' value.
    ''' </summary>
    Sub CargarMonedas()

        If Monedas.Tables.Count = 0 Then
            Dim wspv = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim fentabexClient = FentabexToolsServiceClientInstance.Instancia
                Dim dataSet As DataSet = New DataSet()
                dataSet = fentabexClient.SelectMonedas()
                Monedas = dataSet
                CbMoneda.DataSource = dataSet.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"
            Catch ex1 As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wspv.Abort()
            Catch ex2 As System.ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wspv.Abort()
            Catch ex3 As System.ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wspv.Abort()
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
    ''' Fills the grid with every eligible document of the client. This call returns a DataTable
    ''' directly, while the filtered call returns a DataSet.
    ''' </summary>
    Sub CargarGrid(id_cliente_ws As Integer)

        Dim wspv = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim fentabexClient = FentabexToolsServiceClientInstance.Instancia
            Dim dataTalbe As DataTable = New DataTable()

            dataTalbe = fentabexClient.SelectDocumentosSinNotaCreditoAnulacionProveedores(id_cliente_ws)
            DGVEntradaSalida.DataSource = dataTalbe

        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wspv.Abort()
        Catch ex2 As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wspv.Abort()
        Catch ex3 As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wspv.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the grid with documents filtered by date range, sale condition id, currency id and
    ''' product code, all passed as strings. The first table of the result replaces the grid's
    ''' source.
    ''' </summary>
    Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String)

        Dim wspv = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim fentabexClient = FentabexToolsServiceClientInstance.Instancia
            Dim dataSet As DataSet = New DataSet()

            dataSet = fentabexClient.SelectDocumentosSinNotaCreditoAnulFiltronProve(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
            DGVEntradaSalida.DataSource = dataSet.Tables(0)

        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wspv.Abort()
        Catch ex2 As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wspv.Abort()
        Catch ex3 As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wspv.Abort()
        End Try
    End Sub
    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The grid is filled first, then the combos. Until both combos hold a selection, the
        ' filter handlers below do nothing.
        CargarGrid(id_cliente_ws)
        CargarCondicionVenta()
        CargarMonedas()

    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        ' Dates are sent as day, month and four-digit year; the "/" in a custom format is the
        ' current culture's date separator.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString(), txtCodProd.Text)
    End Sub

    Private Sub txtCodProd_TextChanged(sender As Object, e As EventArgs) Handles txtCodProd.TextChanged
        If CBCondicionVenta.SelectedValue Is Nothing OrElse CbMoneda.SelectedValue Is Nothing Then Exit Sub
        ' Every change to the product code reruns the filtered query, so each keystroke makes a
        ' service call.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString(), txtCodProd.Text)
    End Sub
    ''' <summary>
    ''' Returns the respuestacaja field of the first row as the user's cash register state. If a
    ''' service exception is caught, the variable is never set and Nothing is returned, which the
    ''' caller treats as a reason to stop.
    ''' </summary>
    Private Function validarCajaUsuario() As String

        Dim respuestaCierreCaja As String

        Dim wspv = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim fentabexClient = FentabexToolsServiceClientInstance.Instancia
            Dim dataTalbe As DataSet = New DataSet()
            dataTalbe = fentabexClient.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)
            respuestaCierreCaja = dataTalbe.Tables(0).Rows(0).Item("respuestacaja").ToString()

        Catch ex1 As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wspv.Abort()
        Catch ex2 As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wspv.Abort()
        Catch ex3 As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wspv.Abort()
        End Try

        Return respuestaCierreCaja

    End Function
    Private Sub VerFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerFacturaToolStripMenuItem.Click
        ' Works only when the grid has rows, and uses the row of the current cell.
        If DGVEntradaSalida.RowCount <> 0 Then
            Dim seleccion As Integer = DGVEntradaSalida.CurrentCell.RowIndex()
            Dim selectFactura As DataGridViewRow = DGVEntradaSalida.Rows(seleccion)

            Dim AperturaCaja As String

            AperturaCaja = ""
            AperturaCaja = validarCajaUsuario()
            If AperturaCaja Is Nothing Then Exit Sub
            ' "CIERRE DIARIO" offers the register closing and "CERRADA" sends the user to open the
            ' register. In both cases this form is disposed, so the list has to be opened again
            ' afterwards.
            If AperturaCaja = "CIERRE DIARIO" Then

                If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim cierre As New frmCierreCajaUsuario()
                    cierre.ShowDialog()
                End If
                MyBase.Dispose()
            ElseIf AperturaCaja = "CERRADA" Then
                MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                Dim apertura As New frmAperturaCaja()
                apertura.ShowDialog()
                MyBase.Dispose()
            Else
                ' Cells 2 and 3 hold the document's branch and terminal, so a user on a different
                ' branch or terminal cannot create the note.
                If (UsuarioSucursal <> selectFactura.Cells(2).Value) Or (UsuarioTerminal <> selectFactura.Cells(3).Value) Then
                    MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de Débito y enviarla a Hacienda")
                    Exit Sub
                End If
                Dim frmEditarFactura As New frmNDProveedor
                ' Cells 0 to 4 go to CargarEditar together with "Factura" and 0. The note form is
                ' shown only when that call returns True, and the grid is reloaded afterwards so
                ' it reflects what the note form changed.
                If frmEditarFactura.CargarEditar(selectFactura.Cells(0).Value, selectFactura.Cells(1).Value, selectFactura.Cells(2).Value, selectFactura.Cells(3).Value, selectFactura.Cells(4).Value, "Factura", 0) = True Then
                    frmEditarFactura.ShowDialog()
                    CargarGrid(id_cliente_ws)
                End If
            End If
        End If
    End Sub
End Class
