Partial Public Class frmTiendaVirtualProductos
    Inherits System.Windows.Forms.Form

#Region "Carga de combos y grillas PV"
    ''' <summary>
    ''' Every action on the store needs an origin location and a destination store chosen.
    ''' </summary>
    Private Function ValidarCombos() As Boolean
        ' Both checks are needed because SelectedIndex can be set while the text is empty, and the
        ' text can be typed while no item is selected; the origin is checked first, so only one
        ' message is shown per attempt.
        If cbxLocalizacion.SelectedIndex < 0 OrElse cbxLocalizacion.Text = "" Then
            MsgBox("Debe seleccionar la localización de origen.", MsgBoxStyle.Exclamation, "Tienda Virtual")
            Return False
        End If
        If cbxTiendaDestino.SelectedIndex < 0 OrElse cbxTiendaDestino.Text = "" Then
            MsgBox("Debe seleccionar la tienda virtual destino.", MsgBoxStyle.Exclamation, "Tienda Virtual")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The stores configured for the company (Configuraciones Varias, tab Tiendas Virtuales). The
    ''' store name is both shown and used as value.
    ''' </summary>
    Private Sub CargarTiendasVirtuales()
        ' The client is the shared instance that every service call in this form uses, so the
        ' Abort calls below affect later calls as well.
        Dim myService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Only the first table of the returned DataSet is used; any further tables are
            ' ignored.
            Dim ds As DataSet = myService.SelectTiendasvirtualesconfiguradas(id_cliente_ws)
            cbxTiendaDestino.DataSource = ds.Tables(0)
            cbxTiendaDestino.DisplayMember = "nombrevirtual"
            ' The display and value members are the same column, so cbxTiendaDestino.Text is the
            ' store name that the other service calls receive.
            cbxTiendaDestino.ValueMember = "nombrevirtual"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            myService.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            myService.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            myService.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the products of the origin location, filtered by filterProductosPV, with their prices
    ''' converted to the destination store's currency, into DGVProductosPadre.
    ''' </summary>
    Public Sub CargarProductosPV()
        Dim myService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The filter text, both currency settings, the origin location and the destination
            ' store all go to the server, which does the filtering and the price conversion; an
            ' empty filter text is passed as is.
            Dim ds As DataSet = myService.SelectProductosPVFiltroUbicacionParaTienda(id_cliente_ws, filterProductosPV.Text, MonedaLocal, MonedaGlobal, cbxLocalizacion.Text, cbxTiendaDestino.Text)
            ' Binding a text copy rather than the raw table makes every column a String column in
            ' the grid.
            DGVProductosPadre.DataSource = TablaComoTexto(ds.Tables(0))
            ' The row counters and the header box are reset with each load, because the old
            ' checked count has no meaning for the new rows; the per-row handlers then count up
            ' from zero.
            TotalCheckBoxesProductosPadre = DGVProductosPadre.RowCount
            TotalCheckedCheckBoxesProductosPadre = 0
            If HeaderCheckBoxProductosPadre IsNot Nothing Then HeaderCheckBoxProductosPadre.Checked = False
            ' The flag records whether the load returned any row; an empty result binds an empty
            ' grid and leaves the flag False.
            ProductosPVCargadosEnGrilla = ds.Tables(0).Rows.Count > 0
            ' Column 0 is sized to its content; this step needs the returned table to have at
            ' least one column.
            DGVProductosPadre.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DGVProductosPadre.ClearSelection()
            lblNombreProductoSeleccionado.Text = ""
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            myService.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            myService.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            myService.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the PV categories used by the origin location into DGVCategoriasPadre.
    ''' </summary>
    Public Sub CargarCategoriasPV()
        Dim myService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' An empty string is sent as the filter, so every category of the origin location for
            ' the chosen store comes back; there is no text filter for this grid.
            Dim ds As DataSet = myService.SelectCategoriasPVFiltroUbicacionParaTienda(id_cliente_ws, "", cbxLocalizacion.Text, cbxTiendaDestino.Text)
            DGVCategoriasPadre.DataSource = TablaComoTexto(ds.Tables(0))
            ' Same reset as for products: total rows taken from the new grid, checked count back
            ' to zero, header unchecked.
            TotalCheckBoxesCategoriasPadre = DGVCategoriasPadre.RowCount
            TotalCheckedCheckBoxesCategoriasPadre = 0
            If HeaderCheckBoxCategoriasPadre IsNot Nothing Then HeaderCheckBoxCategoriasPadre.Checked = False
            CategoriasPVCargadosEnGrilla = ds.Tables(0).Rows.Count > 0
            DGVCategoriasPadre.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DGVCategoriasPadre.ClearSelection()
            lblNombreCategoriaSeleccionado.Text = ""
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            myService.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            myService.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            myService.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same text copy the other loads make: every cell as String, booleans as "1"/"0".
    ''' </summary>
    Private Function TablaComoTexto(origen As DataTable) As DataTable
        ' The copy keeps the column names and order but makes each column a String column.
        Dim dt As New DataTable
        For Each dc As DataColumn In origen.Columns
            dt.Columns.Add(dc.ColumnName, GetType(String))
        Next
        ' Rows are copied one by one, so the copy has the same row count and order as the source.
        For Each dr As DataRow In origen.Rows
            Dim NewRow As DataRow = dt.NewRow
            For i As Integer = 0 To dt.Columns.Count - 1
                ' Cells are matched by their text form: a Boolean True becomes "1", False becomes
                ' "0", a DBNull becomes "" and anything else keeps its ToString text. A string
                ' cell holding the word "True" is also turned into "1".
                NewRow(i) = IIf(dr.ItemArray(i).ToString() = "True", "1", IIf(dr.ItemArray(i).ToString() = "False", "0", dr.ItemArray(i).ToString()))
            Next
            dt.Rows.Add(NewRow)
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Reloads the view the grids were showing: the store's own data or the PV reservations.
    ''' </summary>
    Private Sub RecargarGrillaPVoTienda(sender As Object, e As EventArgs)
        ' DatosCargadosDesdeTienda chooses between the two loads; when it is False the PV
        ' reservation view is reloaded, even if neither view had been loaded before.
        If CBool(DatosCargadosDesdeTienda) Then
            btnCargarDatosTienda_Click(sender, e)
        Else
            btnCargarDatosPVTienda_Click(sender, e)
        End If
    End Sub
#End Region

#Region "Header checkbox Categorias Tienda"
    ''' <summary>
    ''' Runs for every painted cell but only acts on the header cell of column 0 (RowIndex -1),
    ''' where it keeps the header checkbox centred as the grid scrolls or resizes.
    ''' </summary>
    Private Sub DGVCategoriasTienda_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            Dim oRectangle As Rectangle = DGVCategoriasTienda.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
            ' Centring formula: for a header cell 40 wide at X 0 and the 15-pixel box, X = (40 -
            ' 15) / 2 + 1 = 13.5, which becomes an Integer when the Point is built; Y is worked
            ' out the same way from the height.
            HeaderCheckBoxCategoriasTienda.Location = New Point(oRectangle.Location.X + (oRectangle.Width - HeaderCheckBoxCategoriasTienda.Width) / 2 + 1, oRectangle.Location.Y + (oRectangle.Height - HeaderCheckBoxCategoriasTienda.Height) / 2 + 1)
        End If
    End Sub

    ''' <summary>
    ''' Copies the header box state to the checkCategoriaTienda cell of every row, then sets the
    ''' checked count directly instead of counting row by row.
    ''' </summary>
    Private Sub HeaderCheckBoxClickCategoriasTienda(ByVal HCheckBox As CheckBox)
        ' While this flag is True the per-row value handler skips its counting, so the loop below
        ' does not move the checked count once per row.
        IsHeaderCheckBoxClickedCategoriasTienda = True
        For Each Row As DataGridViewRow In DGVCategoriasTienda.Rows
            DirectCast(Row.Cells("checkCategoriaTienda"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next
        ' RefreshEdit redraws a cell that is being edited, so it shows the new value instead of
        ' the one typed earlier.
        DGVCategoriasTienda.RefreshEdit()
        ' After a header click the count is either all rows or zero, e.g. 7 rows checked from the
        ' header gives TotalCheckedCheckBoxesCategoriasTienda = 7.
        TotalCheckedCheckBoxesCategoriasTienda = If(HCheckBox.Checked, TotalCheckBoxesCategoriasTienda, 0)
        IsHeaderCheckBoxClickedCategoriasTienda = False
    End Sub

    ''' <summary>
    ''' Keeps the checked count in step with one row's checkbox and checks the header only when all
    ''' rows are checked; a Nothing cell is ignored.
    ''' </summary>
    Private Sub RowCheckBoxClickCategoriasTienda(ByVal RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then
            ' The count rises for a newly checked row and falls for an unchecked one, and is held
            ' between 0 and the total; e.g. total 3, count 2, third row checked gives 3, which
            ' checks the header.
            If CBool(RCheckBox.Value) = True AndAlso TotalCheckedCheckBoxesCategoriasTienda < TotalCheckBoxesCategoriasTienda Then
                TotalCheckedCheckBoxesCategoriasTienda += 1
            ElseIf TotalCheckedCheckBoxesCategoriasTienda > 0 Then
                TotalCheckedCheckBoxesCategoriasTienda -= 1
            End If
            ' Setting Checked here updates only the header box; it does not change the rows.
            HeaderCheckBoxCategoriasTienda.Checked = (TotalCheckedCheckBoxesCategoriasTienda = TotalCheckBoxesCategoriasTienda)
        End If
    End Sub

    ''' <summary>
    ''' Creates the 15x15 header box as a child control of the grid, so it is drawn over the header
    ''' cell, and wires the grid events that keep it and the counters in step. A second call would
    ''' add a second box and run every handler twice per event.
    ''' </summary>
    Private Sub AddHeaderCheckBoxCategoriasTienda()
        HeaderCheckBoxCategoriasTienda = New CheckBox
        HeaderCheckBoxCategoriasTienda.Size = New Size(15, 15)
        DGVCategoriasTienda.Controls.Add(HeaderCheckBoxCategoriasTienda)
        AddHandler HeaderCheckBoxCategoriasTienda.KeyUp, AddressOf HeaderCheckBoxCategoriasTienda_KeyUp
        AddHandler HeaderCheckBoxCategoriasTienda.MouseClick, AddressOf HeaderCheckBoxCategoriasTienda_MouseClick
        AddHandler DGVCategoriasTienda.CellValueChanged, AddressOf DGVCategoriasTienda_CellValueChanged
        AddHandler DGVCategoriasTienda.CurrentCellDirtyStateChanged, AddressOf DGVCategoriasTienda_CurrentCellDirtyStateChanged
        AddHandler DGVCategoriasTienda.CellPainting, AddressOf DGVCategoriasTienda_CellPainting
    End Sub
#End Region

#Region "Header checkbox Clientes Padre"
    ''' <summary>
    ''' Counts a user change to one checkbox in column 0 of the PV customers grid; header-driven
    ''' changes and header cells are skipped by the guard.
    ''' </summary>
    Private Sub DGVClientesPadre_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If IsHeaderCheckBoxClickedClientesPadre = False AndAlso e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            ' The cell is cast to a checkbox cell, so column 0 of this grid must be a checkbox
            ' column.
            Dim RCheckBox = DirectCast(DGVClientesPadre(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell)
            If CBool(RCheckBox.Value) = True AndAlso TotalCheckedCheckBoxesClientesPadre < TotalCheckBoxesClientesPadre Then
                TotalCheckedCheckBoxesClientesPadre += 1
            ElseIf TotalCheckedCheckBoxesClientesPadre > 0 Then
                TotalCheckedCheckBoxesClientesPadre -= 1
            End If
            ' The header is checked only when every row is, e.g. 4 of 5 checked leaves it
            ' unchecked.
            HeaderCheckBoxClientesPadre.Checked = (TotalCheckedCheckBoxesClientesPadre = TotalCheckBoxesClientesPadre)
        End If
    End Sub

    ''' <summary>
    ''' A checkbox cell is committed as soon as it becomes dirty, so CellValueChanged fires on the
    ''' click itself instead of only when the cell loses focus; without this the counters would lag
    ''' one change behind.
    ''' </summary>
    Private Sub DGVClientesPadre_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf DGVClientesPadre.CurrentCell Is DataGridViewCheckBoxCell Then
            DGVClientesPadre.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Same header positioning as for the store categories grid, applied to the PV customers grid.
    ''' </summary>
    Private Sub DGVClientesPadre_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            Dim oRectangle As Rectangle = DGVClientesPadre.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
            HeaderCheckBoxClientesPadre.Location = New Point(oRectangle.Location.X + (oRectangle.Width - HeaderCheckBoxClientesPadre.Width) / 2 + 1, oRectangle.Location.Y + (oRectangle.Height - HeaderCheckBoxClientesPadre.Height) / 2 + 1)
        End If
    End Sub

    ''' <summary>
    ''' MouseClick, or Space on KeyUp, spreads the header state to every customer row.
    ''' </summary>
    Private Sub HeaderCheckBoxClientesPadre_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Both KeyUp and MouseClick reach this handler; a key event other than Space returns at
        ' once, while a mouse event is not a KeyEventArgs and always goes on.
        If TypeOf e Is KeyEventArgs AndAlso DirectCast(e, KeyEventArgs).KeyCode <> Keys.Space Then Return
        IsHeaderCheckBoxClickedClientesPadre = True
        For Each Row As DataGridViewRow In DGVClientesPadre.Rows
            ' Every row gets the header state, including rows that already had it.
            DirectCast(Row.Cells("checkClientePadre"), DataGridViewCheckBoxCell).Value = HeaderCheckBoxClientesPadre.Checked
        Next
        DGVClientesPadre.RefreshEdit()
        ' The count is set to all or none directly, matching what the loop just wrote to the rows.
        TotalCheckedCheckBoxesClientesPadre = If(HeaderCheckBoxClientesPadre.Checked, TotalCheckBoxesClientesPadre, 0)
        IsHeaderCheckBoxClickedClientesPadre = False
    End Sub

    ''' <summary>
    ''' One handler serves both the mouse and the Space key on the header box; the grid events keep
    ''' the count and the box position in step.
    ''' </summary>
    Private Sub AddHeaderCheckBoxClientesPadre()
        HeaderCheckBoxClientesPadre = New CheckBox
        HeaderCheckBoxClientesPadre.Size = New Size(15, 15)
        DGVClientesPadre.Controls.Add(HeaderCheckBoxClientesPadre)
        AddHandler HeaderCheckBoxClientesPadre.KeyUp, AddressOf HeaderCheckBoxClientesPadre_Click
        AddHandler HeaderCheckBoxClientesPadre.MouseClick, AddressOf HeaderCheckBoxClientesPadre_Click
        AddHandler DGVClientesPadre.CellValueChanged, AddressOf DGVClientesPadre_CellValueChanged
        AddHandler DGVClientesPadre.CurrentCellDirtyStateChanged, AddressOf DGVClientesPadre_CurrentCellDirtyStateChanged
        AddHandler DGVClientesPadre.CellPainting, AddressOf DGVClientesPadre_CellPainting
    End Sub
#End Region

#Region "Header checkbox Clientes Tienda"
    ''' <summary>
    ''' Counts single-row changes in column 0 of the store customers grid, with the same limits and
    ''' header rule as the PV customers grid.
    ''' </summary>
    Private Sub DGVClientesTienda_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If IsHeaderCheckBoxClickedClientesTienda = False AndAlso e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            Dim RCheckBox = DirectCast(DGVClientesTienda(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell)
            If CBool(RCheckBox.Value) = True AndAlso TotalCheckedCheckBoxesClientesTienda < TotalCheckBoxesClientesTienda Then
                TotalCheckedCheckBoxesClientesTienda += 1
            ElseIf TotalCheckedCheckBoxesClientesTienda > 0 Then
                TotalCheckedCheckBoxesClientesTienda -= 1
            End If
            ' The edit and send buttons read TotalCheckedCheckBoxesClientesTienda, so this count
            ' decides whether they accept the selection.
            HeaderCheckBoxClientesTienda.Checked = (TotalCheckedCheckBoxesClientesTienda = TotalCheckBoxesClientesTienda)
        End If
    End Sub

    ''' <summary>
    ''' Commits checkbox edits at once so the value change, and with it the count, is seen
    ''' immediately.
    ''' </summary>
    Private Sub DGVClientesTienda_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf DGVClientesTienda.CurrentCell Is DataGridViewCheckBoxCell Then
            DGVClientesTienda.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the store customers header box centred on the header cell of column 0.
    ''' </summary>
    Private Sub DGVClientesTienda_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            Dim oRectangle As Rectangle = DGVClientesTienda.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
            HeaderCheckBoxClientesTienda.Location = New Point(oRectangle.Location.X + (oRectangle.Width - HeaderCheckBoxClientesTienda.Width) / 2 + 1, oRectangle.Location.Y + (oRectangle.Height - HeaderCheckBoxClientesTienda.Height) / 2 + 1)
        End If
    End Sub

    Private Sub HeaderCheckBoxClientesTienda_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Key events other than Space are ignored here, as in the PV customers header handler.
        If TypeOf e Is KeyEventArgs AndAlso DirectCast(e, KeyEventArgs).KeyCode <> Keys.Space Then Return
        IsHeaderCheckBoxClickedClientesTienda = True
        For Each Row As DataGridViewRow In DGVClientesTienda.Rows
            DirectCast(Row.Cells("checkClienteTienda"), DataGridViewCheckBoxCell).Value = HeaderCheckBoxClientesTienda.Checked
        Next
        DGVClientesTienda.RefreshEdit()
        ' Sets the count from the header box: all rows when checked, zero when not.
        TotalCheckedCheckBoxesClientesTienda = If(HeaderCheckBoxClientesTienda.Checked, TotalCheckBoxesClientesTienda, 0)
        IsHeaderCheckBoxClickedClientesTienda = False
    End Sub

    ''' <summary>
    ''' Wires the store customers header box and grid events, as for the PV customers grid.
    ''' </summary>
    Private Sub AddHeaderCheckBoxClientesTienda()
        HeaderCheckBoxClientesTienda = New CheckBox
        HeaderCheckBoxClientesTienda.Size = New Size(15, 15)
        DGVClientesTienda.Controls.Add(HeaderCheckBoxClientesTienda)
        AddHandler HeaderCheckBoxClientesTienda.KeyUp, AddressOf HeaderCheckBoxClientesTienda_Click
        AddHandler HeaderCheckBoxClientesTienda.MouseClick, AddressOf HeaderCheckBoxClientesTienda_Click
        AddHandler DGVClientesTienda.CellValueChanged, AddressOf DGVClientesTienda_CellValueChanged
        AddHandler DGVClientesTienda.CurrentCellDirtyStateChanged, AddressOf DGVClientesTienda_CurrentCellDirtyStateChanged
        AddHandler DGVClientesTienda.CellPainting, AddressOf DGVClientesTienda_CellPainting
    End Sub
#End Region

#Region "Filtros, listado y recarga"
    ''' <summary>
    ''' The product filters only change which rows of the current view are listed, so the view the
    ''' grid shows (store or PV reservations) is loaded again with them.
    ''' </summary>
    Private Sub FiltrosProductos_CheckedChanged(sender As Object, e As EventArgs) Handles chkNoReservados.CheckedChanged, chkReservadosSincronizados.CheckedChanged, chkReservadosNoSincronizados.CheckedChanged, chkReservadosNoExistentePV.CheckedChanged, chkSoloOrigen.CheckedChanged
        ' All five filter boxes are copied together whenever any of them changes, so filtrosBase
        ' always matches the full set of boxes.
        filtrosBase.NoReservados = chkNoReservados.Checked
        filtrosBase.ReservadosSincronizadosEnTienda = chkReservadosSincronizados.Checked
        filtrosBase.ReservadosNoSincronizadosEnTienda = chkReservadosNoSincronizados.Checked
        filtrosBase.ReservadosNoExistentesPV = chkReservadosNoExistentePV.Checked
        filtrosBase.SoloOrigen = chkSoloOrigen.Checked
        ' With neither view flag set nothing is reloaded; the filters stay in filtrosBase for the
        ' next load.
        If CBool(DatosCargadosDesdeTienda) Then
            TraerProductosTiendaVirtual()
        ElseIf CBool(DatosCargadosDesdePVIntermedia) Then
            TraerProductosReservadosOSincronizados()
        End If
    End Sub

    Private Sub btnListadoProductos_Click(sender As Object, e As EventArgs) Handles btnListadoProductos.Click
        ' The export takes the store products grid as it is shown, so the current view and filters
        ' decide what is listed.
        DATAGRIDVIEW_TO_EXCEL(DGVProductosTienda)
    End Sub

    ''' <summary>
    ''' Shared failure path for the service loops: the message depends on the exception type, then
    ''' the form is hidden and the shared client is aborted.
    ''' </summary>
    Private Sub ErrorServicio(ex As Exception)
        If TypeOf ex Is TimeoutException Then
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
        ElseIf TypeOf ex Is FaultException Then
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
        Else
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
        End If
        Me.Hide()
        FentabexToolsServiceClientInstance.Instancia.Abort()
    End Sub
#End Region

#Region "Categorias y clientes desde la tienda"
    ''' <summary>
    ''' Keeps in PV a synchronised copy of the checked store categories (store view).
    ''' </summary>
    Private Sub btnGuardarCategoriasDesdeTienda_Click(sender As Object, e As EventArgs) Handles btnGuardarCategoriasDesdeTienda.Click
        ' The combos are checked before the selection; both must pass before the user is asked to
        ' confirm.
        If Not ValidarCombos() Then Return
        If TotalCheckedCheckBoxesCategoriasTienda = 0 Then
            MsgBox("Para guardar las categorías en PV debe seleccionar al menos 1 categoría de la grilla.", MsgBoxStyle.OkOnly, "Guardar categorías de la tienda")
            Return
        End If
        ' With YesNoCancel, both No and Cancel stop here; only Yes goes on.
        If MsgBox("Este proceso guardará una copia en PV de las categorías de la Tienda para su posterior sincronización con las categorías de PV. ¿Desea continuar?", MsgBoxStyle.YesNoCancel, "Guardar categorías de la tienda") <> MsgBoxResult.Yes Then Return
        Dim MensajeError As String = ""
        ' The loop runs inside one Try, so a timeout or communication failure stops it part way;
        ' categories sent before the failure stay saved and the reload below is skipped by the
        ' Return.
        Try
            Dim ws = FentabexToolsServiceClientInstance.Instancia
            For Each r As DataGridViewRow In DGVCategoriasTienda.Rows
                If CBool(DirectCast(r.Cells("checkCategoriaTienda"), DataGridViewCheckBoxCell).Value) Then
                    ' Each checked category is sent on its own call; success is the exact reply
                    ' "Transacción Exitosa DB", and any other reply adds that category to the
                    ' error text while the loop goes on.
                    If ws.ProcesoTiendaVirtualCategorias(id_cliente_ws, Convert.ToString(r.Cells("codigo_categoria_origen").Value), cbxTiendaDestino.Text, cbxLocalizacion.Text, True, Convert.ToString(r.Cells("Nombre Categoria Tienda").Value), Convert.ToInt32(r.Cells("Id Categoria Virtual").Value), Usuario, ZonaHoraria) <> "Transacción Exitosa DB" Then
                        MensajeError &= String.Format("La categoría {0} no se pudo guardar en PV. ", r.Cells("Nombre Categoria Tienda").Value)
                    End If
                End If
            Next
        Catch ex As TimeoutException
            ErrorServicio(ex)
            Return
        Catch ex As CommunicationException
            ErrorServicio(ex)
            Return
        End Try
        ' An empty error text means every checked category was saved, e.g. 3 checked and 3
        ' successful replies.
        If MensajeError = "" Then
            MsgBox("Se han guardado las categorías seleccionadas.", MsgBoxStyle.OkOnly, "Guardar categorías de la tienda")
        Else
            MsgBox(MensajeError, MsgBoxStyle.OkOnly, "Error al guardar categorías de la tienda")
        End If
        ' Only the categories label and grid switch to the reservation view here; the customer
        ' view flags are not changed.
        lblCategoriasDatosDesde.Text = "Viendo Datos en PV Reservados para la Tienda."
        TraerCategoriasReservadosOSincronizados()
    End Sub

    ''' <summary>
    ''' Keeps in PV a synchronised copy of the checked store customers (store view).
    ''' </summary>
    Private Sub btnGuardarClientesPV_Click(sender As Object, e As EventArgs) Handles btnGuardarClientesPV.Click
        If Not ValidarCombos() Then Return
        ' Saving needs the store view loaded, because the column names read below belong to that
        ' grid.
        If Not CBool(DatosCargadosDesdeTienda) OrElse TotalCheckedCheckBoxesClientesTienda = 0 Then
            MsgBox("Para guardar los clientes en PV debe ver los datos de la tienda y seleccionar al menos 1 cliente de la grilla.", MsgBoxStyle.OkOnly, "Guardar clientes de la tienda")
            Return
        End If
        ' Only Yes continues; No and Cancel leave without calling the service.
        If MsgBox("Este proceso guardará una copia en PV de los clientes de la Tienda para su posterior sincronización con los clientes de PV. ¿Desea continuar?", MsgBoxStyle.YesNoCancel, "Guardar clientes de la tienda") <> MsgBoxResult.Yes Then Return
        Dim MensajeError As String = ""
        Try
            Dim ws = FentabexToolsServiceClientInstance.Instancia
            For Each r As DataGridViewRow In DGVClientesTienda.Rows
                If CBool(DirectCast(r.Cells("checkClienteTienda"), DataGridViewCheckBoxCell).Value) Then
                    ' The password is sent as an empty string and the flag before Usuario as True;
                    ' the reservation and edit paths send False there.
                    If ws.ProcesoTiendaVirtualClientes(id_cliente_ws, cbxTiendaDestino.Text, cbxLocalizacion.Text, Convert.ToString(r.Cells("Identificacion Cliente").Value), Convert.ToInt32(r.Cells("Id Cliente Virtual").Value), Convert.ToString(r.Cells("Nombre").Value), Convert.ToString(r.Cells("Apellido").Value), Convert.ToString(r.Cells("Empresa").Value), Convert.ToString(r.Cells("Email").Value), "", Convert.ToString(r.Cells("Telefono").Value), Convert.ToString(r.Cells("Pais").Value), Convert.ToString(r.Cells("Codigo Postal").Value), Convert.ToString(r.Cells("Direccion").Value), Convert.ToString(r.Cells("Ciudad").Value), Convert.ToString(r.Cells("Estado").Value), True, Usuario, ZonaHoraria) <> "Transacción Exitosa DB" Then
                        ' Failures are collected by first name and the loop goes on to the next
                        ' row.
                        MensajeError &= String.Format("El cliente {0} no se pudo guardar en PV. ", r.Cells("Nombre").Value)
                    End If
                End If
            Next
        Catch ex As TimeoutException
            ErrorServicio(ex)
            Return
        Catch ex As CommunicationException
            ErrorServicio(ex)
            Return
        End Try
        If MensajeError = "" Then
            MsgBox("Se han guardado los clientes seleccionados.", MsgBoxStyle.OkOnly, "Guardar clientes de la tienda")
        Else
            MsgBox(MensajeError, MsgBoxStyle.OkOnly, "Error al guardar clientes de la tienda")
        End If
        lblClientesDatosDesde.Text = "Viendo Datos en PV Reservados para la Tienda."
        ' After saving, the view flags switch to the PV reservation view so that later actions and
        ' filters work on what is now shown.
        DatosCargadosDesdePVIntermedia = True
        DatosCargadosDesdeTienda = False
        TraerClientesReservadosOSincronizados()
    End Sub
#End Region

#Region "Clientes PV hacia la tienda"
    ''' <summary>
    ''' The extra-data dialog filled from a customer row of either grid (PV list or reservations).
    ''' </summary>
    Private Function OtrosDatosCliente(fila As DataGridViewRow, identificacion As String, contrasena As String) As frmTiendaVirtualClientesOtrosDatos
        ' The row's own grid tells which naming applies: the PV customers grid uses capitalised
        ' headers with spaces, the reservation grid uses lower-case column names.
        Dim padre As Boolean = fila.DataGridView Is DGVClientesPadre
        ' The dialog is only created and filled here; the caller decides whether to show it and
        ' reads its fields afterwards.
        Return New frmTiendaVirtualClientesOtrosDatos With {
            .identificacion_cliente = identificacion, .contrasena = contrasena,
            .nombre = Convert.ToString(fila.Cells(If(padre, "Nombre", "nombre")).Value),
            .apellido = Convert.ToString(fila.Cells(If(padre, "Apellido", "apellido")).Value),
            .empresa = Convert.ToString(fila.Cells(If(padre, "Empresa", "empresa")).Value),
            .email = Convert.ToString(fila.Cells(If(padre, "Email", "email")).Value),
            .telefono = Convert.ToString(fila.Cells(If(padre, "Telefono", "telefono")).Value),
            .pais = Convert.ToString(fila.Cells(If(padre, "Pais", "pais")).Value),
            .codigo_postal = Convert.ToString(fila.Cells(If(padre, "Codigo Postal", "codigo_postal")).Value),
            .direccion = Convert.ToString(fila.Cells(If(padre, "Direccion", "direccion")).Value),
            .ciudad = Convert.ToString(fila.Cells(If(padre, "Ciudad", "ciudad")).Value),
            .estado = Convert.ToString(fila.Cells(If(padre, "Estado", "estado")).Value)}
    End Function

    ''' <summary>
    ''' Reserves the checked PV customers for the store. The store needs an e-mail and a password,
    ''' so the extra-data dialog opens when the customer has no e-mail or is the only one checked; a
    ''' customer still without e-mail is not reserved.
    ''' </summary>
    Private Sub btnQuitarUnidadCliente_Click(sender As Object, e As EventArgs) Handles btnQuitarUnidadCliente.Click
        ' The selection is checked before the combos, unlike the other actions, so an empty
        ' selection is reported even when the combos are empty.
        If TotalCheckedCheckBoxesClientesPadre = 0 Then
            MsgBox("Debe seleccionar al menos un cliente para reservar.", MsgBoxStyle.Exclamation)
            Return
        End If
        If Not ValidarCombos() Then Return
        Dim ClientesNoReservados As String = ""
        Try
            Dim ws = FentabexToolsServiceClientInstance.Instancia
            For Each r As DataGridViewRow In DGVClientesPadre.Rows
                If CBool(DirectCast(r.Cells("checkClientePadre"), DataGridViewCheckBoxCell).Value) Then
                    ' The password starts empty; only the dialog can supply one.
                    Dim datos = OtrosDatosCliente(r, Convert.ToString(r.Cells("Identificacion").Value), "")
                    ' e.g. 3 rows checked, one without e-mail: the dialog opens for that row only;
                    ' with a single row checked it always opens.
                    If datos.email = "" OrElse TotalCheckedCheckBoxesClientesPadre = 1 Then
                        datos.ShowDialog()
                    End If
                    ' The e-mail is read again after the dialog, so a customer completed in the
                    ' dialog is reserved and one left empty is skipped without calling the
                    ' service.
                    If datos.email = "" Then
                        ClientesNoReservados &= String.Format("El cliente {0} no tiene correo y no se reservó. ", datos.nombre & " " & datos.apellido)
                    ElseIf ws.ProcesoTiendaVirtualClientes(id_cliente_ws, cbxTiendaDestino.Text, cbxLocalizacion.Text, datos.identificacion_cliente, Convert.ToInt32(r.Cells("Id Cliente Virtual").Value), datos.nombre, datos.apellido, datos.empresa, datos.email, datos.contrasena, datos.telefono, datos.pais, datos.codigo_postal, datos.direccion, datos.ciudad, datos.estado, False, Usuario, ZonaHoraria) <> "Transacción Exitosa DB" Then
                        ClientesNoReservados &= String.Format("El cliente {0} no se pudo reservar. ", datos.nombre & " " & datos.apellido)
                    End If
                End If
            Next
        Catch ex As TimeoutException
            ErrorServicio(ex)
            Return
        Catch ex As CommunicationException
            ErrorServicio(ex)
            Return
        End Try
        ' Nothing is shown when every customer was reserved; partial failures are listed with a
        ' request to select those customers again.
        If ClientesNoReservados <> "" Then
            MsgBox(ClientesNoReservados & "Inténtelo nuevamente seleccionando dichos clientes.", MsgBoxStyle.Information, "Error Reserva Cliente")
        End If
        lblClientesDatosDesde.Text = "Viendo Datos en PV Reservados para la Tienda."
        DatosCargadosDesdePVIntermedia = True
        DatosCargadosDesdeTienda = False
        ' Both grids are reloaded, the reservations and the PV list, so each shows the new
        ' reservations.
        TraerClientesReservadosOSincronizados()
        CargarClientesPV()
    End Sub

    ''' <summary>
    ''' Edits the store data of one reserved customer; the edit leaves it unsynchronised until it is
    ''' sent, which the user may do at once.
    ''' </summary>
    Private Sub btnEditarParametrosClientes_Click(sender As Object, e As EventArgs) Handles btnEditarParametrosClientes.Click
        If Not ValidarCombos() Then Return
        ' Exactly one checked customer is required, because the dialog and the send step below
        ' handle one customer.
        If TotalCheckedCheckBoxesClientesTienda <> 1 Then
            MsgBox("Para Editar los parámetros debe seleccionar 1 (solo) cliente de la grilla.", MsgBoxStyle.OkOnly, "Editar Parámetros")
            Return
        End If
        Try
            Dim ws = FentabexToolsServiceClientInstance.Instancia
            For Each r As DataGridViewRow In DGVClientesTienda.Rows
                If CBool(DirectCast(r.Cells("checkClienteTienda"), DataGridViewCheckBoxCell).Value) Then
                    ' The dialog starts from the row's stored identification and store password,
                    ' so closing it unchanged sends the same data back.
                    Dim datos = OtrosDatosCliente(r, Convert.ToString(r.Cells("identificacion_cliente_origen").Value), Convert.ToString(r.Cells("contrasena_tienda").Value))
                    datos.ShowDialog()
                    ' The row's own origin location is sent instead of the combo text, so the edit
                    ' is saved for the location the customer was reserved from.
                    If ws.ProcesoTiendaVirtualClientes(id_cliente_ws, cbxTiendaDestino.Text, Convert.ToString(r.Cells("nom_localizacion_origen").Value), datos.identificacion_cliente, Convert.ToInt32(r.Cells("id_cliente_virtual").Value), datos.nombre, datos.apellido, datos.empresa, datos.email, datos.contrasena, datos.telefono, datos.pais, datos.codigo_postal, datos.direccion, datos.ciudad, datos.estado, False, Usuario, ZonaHoraria) <> "Transacción Exitosa DB" Then
                        MsgBox(String.Format("El cliente {0} no se pudo editar.", datos.nombre & " " & datos.apellido))
                    ElseIf MsgBox("Se sincronizará los datos modificados con la tienda virtual elegida ¿Desea continuar?", MsgBoxStyle.YesNo, "Sincronizar parámetros clientes con la tienda") = MsgBoxResult.Yes Then
                        Dim ds = ws.TiendaVirtualAgregarEditarClientes(id_cliente_ws, cbxTiendaDestino.Text, Convert.ToString(r.Cells("nom_localizacion_origen").Value), datos.identificacion_cliente, Convert.ToInt32(r.Cells("id_cliente_virtual").Value), datos.nombre, datos.apellido, datos.empresa, datos.email, datos.contrasena, datos.telefono, datos.pais, datos.codigo_postal, datos.direccion, datos.ciudad, datos.estado, Usuario, ZonaHoraria)
                        ' The store call counts as successful only when it returns at least one
                        ' table with at least one row.
                        MsgBox(If(ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0, "Procesado correctamente", String.Format("El cliente {0} no se pudo sincronizar con la tienda.", datos.nombre & " " & datos.apellido)))
                    Else
                        MsgBox("Procesado correctamente")
                    End If
                    ' Only the first checked row is processed; the count check above makes it the
                    ' only one.
                    Exit For
                End If
            Next
        Catch ex As TimeoutException
            ErrorServicio(ex)
            Return
        Catch ex As FaultException
            ' The store refuses a customer without e-mail; its reason is shown as the store gave it.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Sincronizar parámetros clientes con la tienda")
        Catch ex As CommunicationException
            ErrorServicio(ex)
            Return
        End Try
        ' The reservation grid is reloaded after a FaultException as well, so the saved edit shows
        ' even when the store refused it.
        TraerClientesReservadosOSincronizados()
    End Sub

    ''' <summary>
    ''' Sends the checked reserved customers to the store; each one the store refuses is reported with
    ''' the store's reason and the rest are still sent.
    ''' </summary>
    Private Sub btnEnviarClientesTienda_Click(sender As Object, e As EventArgs) Handles btnEnviarClientesTienda.Click
        If Not ValidarCombos() Then Return
        ' Sending needs the reservation view, because the lower-case column names read below
        ' belong to that grid.
        If Not CBool(DatosCargadosDesdePVIntermedia) OrElse TotalCheckedCheckBoxesClientesTienda = 0 Then
            MsgBox("Para sincronizar debe ver los clientes reservados en PV y seleccionar al menos 1 cliente de la grilla.", MsgBoxStyle.OkOnly, "Sincronizar clientes con la tienda")
            Return
        End If
        ' Only Yes starts the sending; No and Cancel leave it.
        If MsgBox("Este proceso sincronizará todos los clientes seleccionados en la tienda virtual elegida ¿Desea continuar?", MsgBoxStyle.YesNoCancel, "Sincronizar clientes con la tienda") <> MsgBoxResult.Yes Then Return
        Dim MensajeError As String = ""
        ' Each row has its own Try, so one customer's failure does not stop the others, unless it
        ' ends in ErrorServicio.
        For Each r As DataGridViewRow In DGVClientesTienda.Rows
            If CBool(DirectCast(r.Cells("checkClienteTienda"), DataGridViewCheckBoxCell).Value) Then
                Try
                    Dim ds = FentabexToolsServiceClientInstance.Instancia.TiendaVirtualAgregarEditarClientes(id_cliente_ws, cbxTiendaDestino.Text, Convert.ToString(r.Cells("nom_localizacion_origen").Value), Convert.ToString(r.Cells("identificacion_cliente_origen").Value), Convert.ToInt32(r.Cells("id_cliente_virtual").Value), Convert.ToString(r.Cells("nombre").Value), Convert.ToString(r.Cells("apellido").Value), Convert.ToString(r.Cells("empresa").Value), Convert.ToString(r.Cells("email").Value), Convert.ToString(r.Cells("contrasena_tienda").Value), Convert.ToString(r.Cells("telefono").Value), Convert.ToString(r.Cells("pais").Value), Convert.ToString(r.Cells("codigo_postal").Value), Convert.ToString(r.Cells("direccion").Value), Convert.ToString(r.Cells("ciudad").Value), Convert.ToString(r.Cells("estado").Value), Usuario, ZonaHoraria)
                    ' An empty reply, no table or no row, is counted as a failure for that
                    ' customer.
                    If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then
                        MensajeError &= String.Format("El cliente {0} no se pudo sincronizar con la tienda. ", r.Cells("nombre").Value)
                    End If
                Catch ex As TimeoutException
                    ' A timeout or communication failure hides the form and returns, so later rows
                    ' are not sent and the grid is not reloaded.
                    ErrorServicio(ex)
                    Return
                Catch ex As FaultException
                    MensajeError &= String.Format("El cliente {0} no se pudo sincronizar con la tienda ({1}). ", r.Cells("nombre").Value, ex.Message)
                Catch ex As CommunicationException
                    ErrorServicio(ex)
                    Return
                End Try
            End If
        Next
        ' The grid is reloaded before the error list is shown, so the list appears over the
        ' updated data.
        TraerClientesReservadosOSincronizados()
        If MensajeError <> "" Then
            MsgBox(MensajeError, MsgBoxStyle.Critical, "Error al intentar sincronizar algunos clientes.")
        End If
    End Sub
#End Region

End Class
