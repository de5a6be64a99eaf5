' Loads the virtual store's products, categories and clients into this form's grids from a remote
' service, either as the store reports them or as the records reserved for the store on the
' point-of-sale side. Two button handlers pick a loader from TabControlActual, then record in
' DatosCargadosDesdeTienda and DatosCargadosDesdePVIntermedia which source the grids now show. The
' reserved-record loaders copy the service table into an all-string table and rewrite True/False
' as "1"/"0", so later code and the row colouring compare against those strings. Each loader
' handles timeout, fault and communication errors from the service the same way: it shows a
' message, hides the form and aborts the client instance. A selection handler on the product
' parent grid decides which unit buttons are allowed for the chosen product.
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports FontAwesome.Sharp
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports AccesoLocalDB.ModuloPuntoVenta
Imports System.Web.UI.WebControls.Expressions

Partial Public Class frmTiendaVirtualProductos
    Inherits System.Windows.Forms.Form

#Region "Traer Productos/Categorias/Clientes TV"

    ''' <summary>
    ''' Shows the clients as the store itself reports them. The service table is bound directly,
    ''' with no string conversion, so cell values keep the types the service returns.
    ''' </summary>
    Private Sub TraerClientesTiendaVirtual()
        ' This instance is read before the Try so that every Catch can call Abort on it.
        Dim ClientServiceGOG = ValraVo.FentabexToolsServiceClientInstance.Instancia
        ' In this view, editing parameters and returning units are turned off, and saving clients
        ' into the point of sale is turned on. TraerClientesReservadosOSincronizados sets the
        ' reverse.
        btnEditarParametrosClientes.Enabled = False
        btnDevolverUnidadCliente.Enabled = False
        btnGuardarClientesPV.Enabled = True
        Try
            Dim ClientServicePro = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim ClientesTiendaDataSet As New DataSet
            ClientesTiendaDataSet = ClientServicePro.TiendaVirtualGetClientes(VariablesLocales.id_cliente_ws, cbxTiendaDestino.Text)
            DGVClientesTienda.DataSource = ClientesTiendaDataSet.Tables(0)
            ' Resets the checkbox counters for the new data: the total is the number of rows
            ' returned, and none are checked yet.
            TotalCheckBoxesClientesTienda = ClientesTiendaDataSet.Tables(0).Rows.Count
            TotalCheckedCheckBoxesClientesTienda = 0
            DGVClientesTienda.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            ' Row colouring is skipped when more than 100 rows come back, so large lists keep the
            ' default style. Rows where existe_en_pv is "0" are painted red, and any other
            ' non-null value is painted green.
            If ClientesTiendaDataSet.Tables(0).Rows.Count <= 100 Then
                For i As Integer = 0 To ClientesTiendaDataSet.Tables(0).Rows.Count - 1
                    If Not IsDBNull(DGVClientesTienda.Rows(i).Cells("existe_en_pv").Value) Then
                        If DGVClientesTienda.Rows(i).Cells("existe_en_pv").Value.ToString() = "0" Then
                            DGVClientesTienda.Rows(i).DefaultCellStyle.BackColor = Color.IndianRed
                            DGVClientesTienda.Rows(i).DefaultCellStyle.ForeColor = Color.White
                        Else
                            DGVClientesTienda.Rows(i).DefaultCellStyle.BackColor = Color.DarkOliveGreen
                            DGVClientesTienda.Rows(i).DefaultCellStyle.ForeColor = Color.White
                        End If
                    End If
                Next
            End If
            ' Clears the selection in the point-of-sale client grid and its label, so no stale
            ' client stays highlighted against the new store data.
            DGVClientesPadre.ClearSelection()
            lblClienteSeleccionadoPV.Text = ""
        Catch tex As TimeoutException
            ' The three handlers differ only in their message. None of them rethrows, so the
            ' calling button handler goes on and still sets its source flags. Exceptions of any
            ' other type are not caught here.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ClientServiceGOG.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ClientServiceGOG.Abort()
        Catch ex_comServer As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ClientServiceGOG.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the active tab from the store. For products and clients, it also refreshes the
    ''' point-of-sale grid so the two sides can be compared.
    ''' </summary>
    Private Sub btnCargarDatosTienda_Click(sender As Object, e As EventArgs) Handles btnCargarDatosTienda.Click
        MostrarLoading()
        lblDatosDesde.Text = "Viendo Datos desde la Tienda Virtual."
        lblCategoriasDatosDesde.Text = "Viendo Datos desde la Tienda Virtual."
        lblClientesDatosDesde.Text = "Viendo Datos desde la Tienda Virtual."
        ' Repaints the form so the loading indicator and the new labels show before the blocking
        ' service call.
        Me.Refresh()
        If TabControlActual = "Productos" Then
            TraerProductosTiendaVirtual()
            CargarProductosPV()
        ElseIf TabControlActual = "Categorias" Then
            TraerCategoriasTiendaVirtual()
        ElseIf TabControlActual = "Clientes" Then
            TraerClientesTiendaVirtual()
            CargarClientesPV()
        End If
        ' The two flags are always set as a pair and exclude each other. They record that the
        ' grids now show store data, even if the loader failed and returned early.
        DatosCargadosDesdePVIntermedia = False
        DatosCargadosDesdeTienda = True
        OcultarLoading()
    End Sub

    ''' <summary>
    ''' Reloads the active tab with the records reserved for the store on the point-of-sale side. It
    ''' then sets the source flags the opposite way from btnCargarDatosTienda_Click.
    ''' </summary>
    Private Sub btnCargarDatosPVTienda_Click(sender As Object, e As EventArgs) Handles btnCargarDatosPVTienda.Click
        MostrarLoading()
        lblDatosDesde.Text = "Viendo Datos en PV Reservados para la Tienda."
        lblClientesDatosDesde.Text = "Viendo Datos en PV Reservados para la Tienda."
        Me.Refresh()
        If TabControlActual = "Productos" Then
            TraerProductosReservadosOSincronizados()
            CargarProductosPV()
        ElseIf TabControlActual = "Categorias" Then
            TraerCategoriasReservadosOSincronizados()
            ' The flag is read only after the loader has run, so the remove-unit button follows
            ' whatever state the point-of-sale grid is left in.
            btnQuitarUnidadCategoria.Enabled = CategoriasPVCargadosEnGrilla
        ElseIf TabControlActual = "Clientes" Then
            TraerClientesReservadosOSincronizados()
            btnQuitarUnidadCliente.Enabled = ClientesPVCargadosEnGrilla
        End If
        DatosCargadosDesdePVIntermedia = True
        DatosCargadosDesdeTienda = False
        OcultarLoading()
    End Sub

    ''' <summary>
    ''' Loads reserved products and applies two filters in turn. First comes a status filter chosen
    ''' by filtrosBase. Then an optional filter on the origin location removes rows whose location
    ''' does not match cbxLocalizacion.
    ''' </summary>
    Private Sub TraerProductosReservadosOSincronizados()
        btnEliminarProductos.Enabled = True
        btnGuardarProductosDesdeTienda.Enabled = False
        btnDevolverUnidad.Enabled = True
        ' The "not reserved" filter does not apply to reserved records, so it is unchecked and
        ' locked. The other status filters and the origin filter are unlocked.
        chkNoReservados.Checked = False
        chkNoReservados.Enabled = False
        chkReservadosNoExistentePV.Enabled = True
        chkReservadosNoSincronizados.Enabled = True
        chkReservadosSincronizados.Enabled = True
        chkSoloOrigen.Enabled = True
        Dim ClientServiceGOG = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ClientServicePro = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim ProductosTiendaDataSet As New DataSet
            ' Empty text and two Nothing arguments are passed, and the rows are then filtered on
            ' the client side.
            ProductosTiendaDataSet = ClientServicePro.SelectTiendaVirtualProductos(VariablesLocales.id_cliente_ws, cbxTiendaDestino.Text, "", Nothing, Nothing)
            btnEditarOtrosDatos.Enabled = True
            ' dt2 copies the column names but types every column as String, which lets the grid
            ' show "1"/"0" in place of boolean checkboxes.
            Dim dt2 As New DataTable
            For Each dc As DataColumn In ProductosTiendaDataSet.Tables(0).Columns
                dt2.Columns.Add(dc.ColumnName, GetType(String))
            Next
            Dim dr As DataRow
            For Each dr1 As DataRow In ProductosTiendaDataSet.Tables(0).Rows
                dr = dt2.NewRow()
                ' Only the first true flag in filtrosBase is applied, in this order: missing in
                ' point of sale, synchronized, not synchronized. When none is set, every row is
                ' kept. For example, with only ReservadosSincronizadosEnTienda set, rows whose
                ' sincronizado is True and False are read, and only the first one is added, with
                ' "1" in that cell.
                If filtrosBase.ReservadosNoExistentesPV Then
                    'Traer Los Reservados para la Tienda que No Existan en el PV
                    If dr1.Item("codigo_producto_origen").ToString = "" Or dr1.Item("nombre").ToString = "" Then
                        For i As Integer = 0 To dt2.Columns.Count - 1
                            ' Each value is copied by position. Boolean True becomes "1" and False
                            ' becomes "0", other values keep their ToString text, and DBNull
                            ' becomes an empty string. So a value of 12.5 becomes "12.5".
                            dr(i) = IIf(dr1.ItemArray(i).ToString() = "True", "1", IIf(dr1.ItemArray(i).ToString() = "False", "0", dr1.ItemArray(i).ToString()))
                        Next
                        dt2.Rows.Add(dr)
                    End If
                ElseIf filtrosBase.ReservadosSincronizadosEnTienda Then
                    'Traer Los Reservados para la Tienda que ya fueron recibidos en la tienda
                    If dr1.Item("sincronizado").ToString = "True" Then
                        For i As Integer = 0 To dt2.Columns.Count - 1
                            dr(i) = IIf(dr1.ItemArray(i).ToString() = "True", "1", IIf(dr1.ItemArray(i).ToString() = "False", "0", dr1.ItemArray(i).ToString()))
                        Next
                        dt2.Rows.Add(dr)
                    End If
                ElseIf filtrosBase.ReservadosNoSincronizadosEnTienda Then
                    'Traer Los Reservados para la Tienda que Todavia no han sido Recibidos en la Tienda
                    If dr1.Item("sincronizado").ToString = "False" Then
                        For i As Integer = 0 To dt2.Columns.Count - 1
                            dr(i) = IIf(dr1.ItemArray(i).ToString() = "True", "1", IIf(dr1.ItemArray(i).ToString() = "False", "0", dr1.ItemArray(i).ToString()))
                        Next
                        dt2.Rows.Add(dr)
                    End If
                Else
                    'Viendo Todos los Productos Reservados
                    For i As Integer = 0 To dt2.Columns.Count - 1
                        dr(i) = IIf(dr1.ItemArray(i).ToString() = "True", "1", IIf(dr1.ItemArray(i).ToString() = "False", "0", dr1.ItemArray(i).ToString()))
                    Next
                    dt2.Rows.Add(dr)
                End If
                'Filtar por Localizacion de Origen
                If chkSoloOrigen.Checked Then
                    ' The origin filter only runs when ValidarCombos passes. Otherwise the box is
                    ' unchecked and the method returns before any binding, so the grid keeps its
                    ' earlier contents.
                    If ValidarCombos() Then
                        If dr1.Item("nom_localizacion_origen").ToString = cbxLocalizacion.Text Then
                            'No hago nada
                        Else
                            Try
                                ' The row is removed after it was added. The empty Catch absorbs
                                ' the failure raised when the status filter never added this row.
                                dt2.Rows.Remove(dr)
                            Catch ex As Exception
                            End Try
                        End If
                    Else
                        chkSoloOrigen.Checked = False
                        Exit Sub
                    End If
                End If
            Next
            ' The source table is no longer needed, because dt2 holds string copies of every kept
            ' row.
            ProductosTiendaDataSet.Tables(0).Dispose()
            DGVProductosTienda.DataSource = dt2
            TotalCheckBoxesProductosTienda = DGVProductosTienda.RowCount
            TotalCheckedCheckBoxesProductosTienda = 0
            ' Moves sincronizado and nombre to fixed display positions and hides id_cliente_ws.
            ' The returned table must contain these column names, or the lookup yields Nothing and
            ' the exception is not one of the three caught below.
            DGVProductosTienda.Columns("sincronizado").DisplayIndex = 1
            DGVProductosTienda.Columns("nombre").DisplayIndex = 3
            DGVProductosTienda.Columns("id_cliente_ws").Visible = False

            DGVProductosTienda.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            ' Colours rows only when the grid has between 1 and 100 rows. Because of the
            ' conversion above, "0" means not yet synchronized (yellow), and any other value is
            ' painted green.
            If DGVProductosTienda.Rows.Count <= 100 And DGVProductosTienda.Rows.Count > 0 Then
                For i As Integer = 0 To DGVProductosTienda.Rows.Count - 1
                    If Not IsDBNull(DGVProductosTienda.Rows(i).Cells("sincronizado").Value) Then
                        If DGVProductosTienda.Rows(i).Cells("sincronizado").Value.ToString() = "0" Then
                            DGVProductosTienda.Rows(i).DefaultCellStyle.BackColor = Color.Yellow
                            DGVProductosTienda.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                        Else
                            DGVProductosTienda.Rows(i).DefaultCellStyle.BackColor = Color.DarkOliveGreen
                            DGVProductosTienda.Rows(i).DefaultCellStyle.ForeColor = Color.White
                        End If
                    End If
                Next
            End If
            ' Clears the point-of-sale product selection and its name label, so unit buttons are
            ' not left acting on a product chosen against the old grid.
            DGVProductosPadre.ClearSelection()
            lblNombreProductoSeleccionado.Text = ""
        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ClientServiceGOG.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ClientServiceGOG.Abort()
        Catch ex_comServer As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ClientServiceGOG.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads all reserved categories with no status or location filtering, using the same string
    ''' conversion and colouring as the product loader.
    ''' </summary>
    Private Sub TraerCategoriasReservadosOSincronizados()
        btnGuardarCategoriasDesdeTienda.Enabled = False
        btnDevolverUnidadCategoria.Enabled = True
        btnEliminarCategorias.Enabled = True
        Dim ClientServiceGOG = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ClientServicePro = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim CategoriasTiendaDataSet As New DataSet
            CategoriasTiendaDataSet = ClientServicePro.SelectTiendaVirtualCategorias(VariablesLocales.id_cliente_ws, cbxTiendaDestino.Text, "", Nothing, Nothing)
            Dim dt2 As New DataTable
            For Each dc As DataColumn In CategoriasTiendaDataSet.Tables(0).Columns
                dt2.Columns.Add(dc.ColumnName, GetType(String))
            Next
            Dim dr As DataRow
            For Each dr1 As DataRow In CategoriasTiendaDataSet.Tables(0).Rows
                dr = dt2.NewRow()
                For i As Integer = 0 To dt2.Columns.Count - 1
                    ' The conversion works the same way as for products: True becomes "1", False
                    ' becomes "0", and DBNull becomes an empty string.
                    dr(i) = IIf(dr1.ItemArray(i).ToString() = "True", "1", IIf(dr1.ItemArray(i).ToString() = "False", "0", dr1.ItemArray(i).ToString()))
                Next
                dt2.Rows.Add(dr)
            Next
            CategoriasTiendaDataSet.Tables(0).Dispose()
            DGVCategoriasTienda.DataSource = dt2
            ' The count comes from the source table after Dispose. With no filtering, it matches
            ' the number of rows in dt2.
            TotalCheckBoxesCategoriasTienda = CategoriasTiendaDataSet.Tables(0).Rows.Count
            TotalCheckedCheckBoxesCategoriasTienda = 0
            DGVCategoriasTienda.Columns("sincronizado").DisplayIndex = 1
            DGVCategoriasTienda.Columns("nombre").DisplayIndex = 3
            DGVCategoriasTienda.Columns("id_cliente_ws").Visible = False

            DGVCategoriasTienda.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            ' The 100-row limit is checked against the source row count, which here equals the
            ' number of grid rows. Yellow means sincronizado is "0", and any other value is
            ' painted green.
            If CategoriasTiendaDataSet.Tables(0).Rows.Count <= 100 Then
                For i As Integer = 0 To CategoriasTiendaDataSet.Tables(0).Rows.Count - 1
                    If Not IsDBNull(DGVCategoriasTienda.Rows(i).Cells("sincronizado").Value) Then
                        If DGVCategoriasTienda.Rows(i).Cells("sincronizado").Value.ToString() = "0" Then
                            DGVCategoriasTienda.Rows(i).DefaultCellStyle.BackColor = Color.Yellow
                            DGVCategoriasTienda.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                        Else
                            DGVCategoriasTienda.Rows(i).DefaultCellStyle.BackColor = Color.DarkOliveGreen
                            DGVCategoriasTienda.Rows(i).DefaultCellStyle.ForeColor = Color.White
                        End If
                    End If
                Next
            End If
            DGVCategoriasPadre.ClearSelection()
            lblNombreCategoriaSeleccionado.Text = ""
        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ClientServiceGOG.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ClientServiceGOG.Abort()
        Catch ex_comServer As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ClientServiceGOG.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads all reserved clients, converted to strings like the other reserved loaders. In this
    ''' view, editing and returning units are on, and saving into the point of sale is off.
    ''' </summary>
    Private Sub TraerClientesReservadosOSincronizados()
        btnEditarParametrosClientes.Enabled = True
        btnDevolverUnidadCliente.Enabled = True
        btnGuardarClientesPV.Enabled = False
        Dim ClientServiceGOG = ValraVo.FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ClientServicePro = ValraVo.FentabexToolsServiceClientInstance.Instancia
            Dim ClientesTiendaDataSet As New DataSet
            ClientesTiendaDataSet = ClientServicePro.SelectTiendaVirtualClientes(VariablesLocales.id_cliente_ws, cbxTiendaDestino.Text, "", Nothing, Nothing)
            Dim dt2 As New DataTable
            Dim dr As DataRow
            For Each dc As DataColumn In ClientesTiendaDataSet.Tables(0).Columns
                dt2.Columns.Add(dc.ColumnName, GetType(String))
            Next
            For Each dr1 As DataRow In ClientesTiendaDataSet.Tables(0).Rows
                dr = dt2.NewRow()
                For i As Integer = 0 To dt2.Columns.Count - 1
                    ' Booleans become "1"/"0" here too, so the sincronizado check below compares
                    ' against "0" and not "False".
                    dr(i) = IIf(dr1.ItemArray(i).ToString() = "True", "1", IIf(dr1.ItemArray(i).ToString() = "False", "0", dr1.ItemArray(i).ToString()))
                Next
                dt2.Rows.Add(dr)
            Next
            ClientesTiendaDataSet.Tables(0).Dispose()
            DGVClientesTienda.DataSource = dt2
            TotalCheckBoxesClientesTienda = ClientesTiendaDataSet.Tables(0).Rows.Count
            TotalCheckedCheckBoxesClientesTienda = 0
            ' Only sincronizado is repositioned and id_cliente_ws hidden, because this client
            ' table has no nombre column to move.
            DGVClientesTienda.Columns("sincronizado").DisplayIndex = 1
            DGVClientesTienda.Columns("id_cliente_ws").Visible = False
            DGVClientesTienda.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            ' Colouring is skipped when more than 100 rows are returned. Unsynchronized rows are
            ' painted yellow, and the rest green.
            If ClientesTiendaDataSet.Tables(0).Rows.Count <= 100 Then
                For i As Integer = 0 To ClientesTiendaDataSet.Tables(0).Rows.Count - 1
                    If Not IsDBNull(DGVClientesTienda.Rows(i).Cells("sincronizado").Value) Then
                        If DGVClientesTienda.Rows(i).Cells("sincronizado").Value.ToString() = "0" Then
                            DGVClientesTienda.Rows(i).DefaultCellStyle.BackColor = Color.Yellow
                            DGVClientesTienda.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                        Else
                            DGVClientesTienda.Rows(i).DefaultCellStyle.BackColor = Color.DarkOliveGreen
                            DGVClientesTienda.Rows(i).DefaultCellStyle.ForeColor = Color.White
                        End If
                    End If
                Next
            End If
            DGVClientesPadre.ClearSelection()
            lblClienteSeleccionadoPV.Text = ""
        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ClientServiceGOG.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ClientServiceGOG.Abort()
        Catch ex_comServer As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ClientServiceGOG.Abort()
        End Try
    End Sub

#Region "Eventos Productos"

#Region "RadioButtons Carga de Datos DGVProductosTienda"
    ''' <summary>
    ''' Runs whenever the point-of-sale product selection changes. It clears the store-side
    ''' selection and enables the remove and return unit buttons based on the stock of the selected
    ''' product.
    ''' </summary>
    Private Sub DGVProductosPadre_SelectionChanged(sender As Object, e As EventArgs) Handles DGVProductosPadre.SelectionChanged
        DGVProductosTienda.ClearSelection()
        btnDevolverUnidad.Enabled = False
        ' Resets the edit flag, because any pending edit belonged to the previously selected row.
        EditoDatosDeFila = False
        Dim selectedRows As System.Windows.Forms.DataGridViewSelectedRowCollection = DGVProductosPadre.SelectedRows
        If selectedRows.Count > 0 Then
            ' The stock cell's text is converted implicitly to Decimal, so the comparison below
            ' works on the numeric value.
            Dim ExistenciaProductoSeleccionado As Decimal = selectedRows(0).Cells("Existencia").Value.ToString
            ' The remove-unit button is blocked only when stock control is on and stock is below
            ' 1. For example, stock 0.5 with ControlaStock True disables it, while the same stock
            ' with ControlaStock False leaves it enabled.
            If ExistenciaProductoSeleccionado < 1 AndAlso ControlaStock Then
                btnQuitarUnidad.Enabled = False
            Else
                btnQuitarUnidad.Enabled = True
            End If
            lblNombreProductoSeleccionado.Text = selectedRows(0).Cells("Nombre Producto").Value.ToString
            tbxCantidadTienda.Text = ""
            ' When the second cell holds "ISW", both unit buttons are disabled, overriding the
            ' stock check above.
            If selectedRows(0).Cells(1).Value.ToString = "ISW" Then
                btnDevolverUnidad.Enabled = False
                btnQuitarUnidad.Enabled = False
            End If
        End If
    End Sub

#End Region

#End Region

#End Region

End Class
