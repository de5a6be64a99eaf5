''' <summary>
''' Shows the movement history of composite products, fetched from a web service through the shared
''' client in FentabexToolsServiceClientInstance.Instancia. On load the filter combos for sale
''' condition, currency, location, category and supplier are filled. The Mirar button or Enter in
''' the product-code box then calls CargarGridFiltro, which binds the result grid and the summary
''' labels. The search dialog can fill the product code and location first, and the grid can be
''' exported to Excel. Each service method catches timeout, fault and communication errors the same
''' way: it shows a message, hides the form and aborts the client.
''' </summary>
Public Class frmMoviProductoCompuesto
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' Hides the form rather than closing it, so the instance and its loaded combos stay in
        ' memory.
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Binds the client's locations to CBUbicacLocaliza, using the "Localización" column as both
    ''' the displayed text and the value. A later SelectedValue is therefore the location text
    ''' itself.
    ''' </summary>
    Sub CargarUbicaciones()
        ' Taken before the Try so that every Catch block can reach the client and abort it.
        Dim conect As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim conex = FentabexToolsServiceClientInstance.Instancia
            Dim DTResultado As New DataSet
            DTResultado = conex.SelectUbicacionesClienteWS(id_cliente_ws)
            CBUbicacLocaliza.DataSource = DTResultado.Tables(0)
            CBUbicacLocaliza.DisplayMember = "Localización"
            CBUbicacLocaliza.ValueMember = "Localización"
        Catch Tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' A WCF client that has failed cannot be reused. Abort tears it down without the
            ' graceful close that would itself fail on a faulted channel.
            conect.Abort()
        Catch Fex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            conect.Abort()
        Catch cex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            conect.Abort()
        End Try
    End Sub
    Sub CargarCondicionVenta()
        ' CondicionVentas works as a cache. The service is only queried while the dataset holds no
        ' tables; after a successful load the Else branch rebinds the stored table with no network
        ' call.
        If CondicionVentas.Tables.Count = 0 Then
            Dim conect As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim conex = FentabexToolsServiceClientInstance.Instancia
                Dim DTResultado As New DataSet
                DTResultado = conex.SelectCondicionVentas
                ' Stored before binding, so a later call takes the cached path even if this
                ' binding throws.
                CondicionVentas = DTResultado
                CBCondicionVenta.DataSource = DTResultado.Tables(0)
                CBCondicionVenta.DisplayMember = "condicion_venta"
                CBCondicionVenta.ValueMember = "id_condicion_venta"

            Catch Tex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                conect.Abort()
            Catch Fex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                conect.Abort()
            Catch cex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                conect.Abort()
            End Try
        Else
            ' Same column mapping as the fetched path, so both branches give the same
            ' id_condicion_venta values.
            CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"
        End If

    End Sub
    Sub CargarMonedas()
        ' Same caching rule as CargarCondicionVenta: Monedas is filled once, then reused.
        If Monedas.Tables.Count = 0 Then
            Dim conect As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim conex = FentabexToolsServiceClientInstance.Instancia
                Dim DTResultado As New DataSet
                DTResultado = conex.SelectMonedas()
                Monedas = DTResultado
                CbMoneda.DataSource = DTResultado.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"

            Catch Tex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                conect.Abort()
            Catch Fex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                conect.Abort()
            Catch cex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                conect.Abort()
            End Try
        Else
            CbMoneda.DataSource = Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"
        End If

    End Sub
    Sub CargarCategorias()
        Dim conect As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim conex = FentabexToolsServiceClientInstance.Instancia
            Dim DTResultado As New DataSet
            ' Only active categories for the current client are listed. SelectedValue is the
            ' "Codigo" column, which CargarGridFiltro passes straight to the service.
            DTResultado = conex.SelectCategoriasActivas(id_cliente_ws)
            CBCategoria.DataSource = DTResultado.Tables(0)
            CBCategoria.DisplayMember = "Categoria"
            CBCategoria.ValueMember = "Codigo"
        Catch Tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            conect.Abort()
        Catch Fex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            conect.Abort()
        Catch cex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            conect.Abort()
        End Try
    End Sub
    Sub CargarProveedores()
        Dim conect As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim conex = FentabexToolsServiceClientInstance.Instancia
            Dim DTResultado As New DataSet
            ' SelectedValue is the supplier's "cedula", which is sent to the history query as the
            ' supplier filter.
            DTResultado = conex.SelectProveedoresActivos(id_cliente_ws)
            CBProveedor.DataSource = DTResultado.Tables(0)
            CBProveedor.DisplayMember = "proveedor"
            CBProveedor.ValueMember = "cedula"
        Catch Tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            conect.Abort()
        Catch Fex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            conect.Abort()
        Catch cex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            conect.Abort()
        End Try
    End Sub
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever DGVEntradaSalida currently shows, so it reflects the last filter that
        ' was run.
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub
    Public Sub CargarEstilosGrids(cantlineas As Integer)

        ' Styling applies only when the caller reports fewer than 100 lines. A count of 250 leaves
        ' the grid with its default style.
        If cantlineas < 100 Then
            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        End If
    End Sub
    ''' <summary>
    ''' The id_cliente_ws parameter shadows the outer value of the same name. Location, supplier and
    ''' category are not parameters; they are read directly from the combos' SelectedValue at call
    ''' time.
    ''' </summary>
    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String)

        Dim conect As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim conex = FentabexToolsServiceClientInstance.Instancia
            Dim DTResultado As New DataSet
            ' The service result is read by position. Table 0 is the grid, table 1 holds the
            ' product name and stock, table 2 the outgoing total and table 3 the incoming total.
            ' Fewer than four tables raises an error that none of the Catch blocks below handles.
            DTResultado = conex.SelecthistoricoMoviProductosCompuestos(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, CBUbicacLocaliza.SelectedValue, CBProveedor.SelectedValue, CBCategoria.SelectedValue)
            DGVEntradaSalida.DataSource = DTResultado.Tables(0)
            If DTResultado.Tables(1).Rows.Count <> 0 Then
                lblNombreProducto.Text = "Nombre: " + DTResultado.Tables(1).Rows(0)("nombre").ToString
                ' "N2" gives two decimals with group separators under the current culture; in
                ' en-US, 1234.5 is shown as "1,234.50".
                lblcantactual.Text = "Existencia Actual: " + CDec(DTResultado.Tables(1).Rows(0)("existencia_actual")).ToString("N2")
                Dim a As Decimal = CDec(CDec(DTResultado.Tables(1).Rows(0)("existencia_actual")).ToString("N2"))
            Else
                ' An empty table 1 means the code matched no product, so the name label says so
                ' and the stock label is blanked.
                lblNombreProducto.Text = "NO ENCONTRADO "
                lblcantactual.Text = ""
            End If
            If DTResultado.Tables(2).Rows.Count <> 0 Then
                LBLCANTSALIENTE.Text = "Cantidad Salidas: " + CDec(DTResultado.Tables(2).Rows(0)("CantSaliente")).ToString("N2")
                Dim a As Decimal = CDec(CDec(DTResultado.Tables(2).Rows(0)("CantSaliente")).ToString("N2"))
            Else
                ' An empty totals table is shown as zero rather than left blank.
                LBLCANTSALIENTE.Text = "Cantidad Salidas: 0 "
            End If
            If DTResultado.Tables(3).Rows.Count <> 0 Then
                LBLCANTENTRA.Text = "Cantidad Entradas: " + CDec(DTResultado.Tables(3).Rows(0)("CantEntrante")).ToString("N2")
                Dim a As Decimal = CDec(CDec(DTResultado.Tables(3).Rows(0)("CantEntrante")).ToString("N2"))
            Else
                LBLCANTENTRA.Text = "Cantidad Entradas: 0 "
            End If

            ' The summary labels are hidden when no product code was given, even though their text
            ' was set above.
            If FiltroCodiPro = "" Then
                LBLCANTSALIENTE.Visible = False
                lblcantactual.Visible = False
                LBLCANTENTRA.Visible = False
                lblNombreProducto.Visible = False
            Else
                LBLCANTSALIENTE.Visible = True
                lblcantactual.Visible = True
                LBLCANTENTRA.Visible = True
                lblNombreProducto.Visible = True
            End If
        Catch Tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            conect.Abort()
        Catch Fex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            conect.Abort()
        Catch cex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Ejemplo +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            conect.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' The sale-condition, currency and location combos are filled by shared helpers in other
    ''' modules, not by this class's own Cargar* methods. Categories and suppliers come from the
    ''' local methods.
    ''' </summary>
    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarComboCondicionVenta(CBCondicionVenta)
        Utils.CargarMonedas(CbMoneda)
        CargarLocalizacionesActivas(CBUbicacLocaliza, True)

        CargarCategorias()
        CargarProveedores()
    End Sub

    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click

        ' Cleared first so that a failed query does not leave the previous product's name and
        ' stock on screen.
        lblcantactual.Text = ""
        lblNombreProducto.Text = ""
        ' Dates are sent as dd/MM/yyyy text, so day 5 of month 3 becomes "05/03/" plus the
        ' four-digit year. Both CBCondicionVenta and CbMoneda must have a selection, because
        ' calling ToString on a Nothing SelectedValue throws before the query runs.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)

    End Sub

    Private Sub txtCodProd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodProd.KeyPress
        ' Character code 13 is the Enter key, which runs the same query as the Mirar button.
        If Asc(e.KeyChar) = 13 Then
            CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
            ' Returns focus to the code box so another code can be typed and submitted right away.
            txtCodProd.Focus()
        End If
    End Sub

    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        Dim Busquedaproducto As New frmBusquedaProduCompuesto()
        ' ShowDialog blocks until the search form closes, so valuePro and valueLocali are read
        ' only after the user has chosen.
        Busquedaproducto.ShowDialog()
        txtCodProd.Text = Busquedaproducto.valuePro
        ' When the search returns no location, the combo falls back to the "Seleccionar..." entry
        ' instead of keeping the previous location.
        If String.IsNullOrEmpty(Busquedaproducto.valueLocali) Then
            CBUbicacLocaliza.SelectedValue = "Seleccionar..."
        Else
            CBUbicacLocaliza.SelectedValue = Busquedaproducto.valueLocali
        End If
        ' A form shown with ShowDialog is not disposed when it closes. It is disposed here, after
        ' its values have been read.
        Busquedaproducto.Dispose()

    End Sub
End Class
