' Loads company settings and selection lists when the form opens, then gives each selection grid a
' "select all" checkbox in its header. ControlaStock is read from the company attributes returned
' by the web service client. Each grid gets a 15x15 CheckBox added as a child control. The grid's
' CellPainting handler keeps that checkbox over the column 0 header. The header checkbox and the
' row checkboxes stay in sync through a per-grid checked counter and a flag. The flag stops
' row-level counting while the header is writing its state to every row. On the store products
' grid the counter also decides whether the send button or the save button is enabled.
Imports ValraVo.WSwolkPV
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports FontAwesome.Sharp
Partial Public Class frmTiendaVirtualProductos

#Region "EVENTOS MODO PRODUCTOS"
    ''' <summary>
    ''' Order on load: settings first, then the location and store lists, then the initial button
    ''' states, and last the header checkboxes, whose Add methods also attach the grid event
    ''' handlers.
    ''' </summary>
    Private Sub frmTiendaVirtualProductos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim control As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim dtValorAtributo As New DataTable
        ' Only the first table of the returned DataSet is read; each row holds an attribute name
        ' and its value for the client id_cliente_ws.
        dtValorAtributo = control.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)

        For Each row As DataRow In dtValorAtributo.Rows
            ' Rows with a null attribute are skipped, so the comparison below never runs against
            ' DBNull.
            If Not IsDBNull(row("atributo")) Then
                If row("atributo") = "ControlarStock" Then
                    ' A value of "0" sets ControlaStock to True and any other value sets it to
                    ' False; if several rows are named ControlarStock, the last one read wins.
                    ControlaStock = IIf(row("valor") = "0", True, False)
                End If
            End If
        Next

        CargarLocalizacionesActivas(cbxLocalizacion, True)
        CargarTiendasVirtuales()

        ' Product search starts enabled, while the four unit buttons for products and clients
        ' start disabled.
        btn_buscarprod.Enabled = True
        btnQuitarUnidad.Enabled = False
        btnDevolverUnidad.Enabled = False
        btnQuitarUnidadCliente.Enabled = False
        btnDevolverUnidadCliente.Enabled = False


        ' Each call creates one header checkbox and attaches its grid's CellValueChanged,
        ' CurrentCellDirtyStateChanged and CellPainting handlers; these grid handlers are attached
        ' nowhere else in this code.
        AddHeaderCheckBoxProductosTienda()
        AddHeaderCheckBoxProductosPadre()
        AddHeaderCheckBoxCategoriasPadre()
        AddHeaderCheckBoxCategoriasTienda()
        AddHeaderCheckBoxClientesPadre()
        AddHeaderCheckBoxClientesTienda()
    End Sub


    ''' <summary>
    ''' While the header is pushing its state to every row, the flag is True and per-row counting is
    ''' skipped; HeaderCheckBoxClickProductosPadre then sets the counter to the total or to zero in
    ''' one step.
    ''' </summary>
    Private Sub DGVProductosPadre_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If IsHeaderCheckBoxClickedProductosPadre = False Then
            RowCheckBoxClickProductosPadre(DirectCast(DGVProductosPadre(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' A clicked checkbox cell stays in edit mode, so CellValueChanged would only fire once focus
    ''' leaves it; committing on the dirty state makes the counter update at the moment of the
    ''' click.
    ''' </summary>
    Private Sub DGVProductosPadre_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf DGVProductosPadre.CurrentCell Is DataGridViewCheckBoxCell Then
            DGVProductosPadre.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' MouseClick fires after the CheckBox has toggled itself, so Checked already holds the new
    ''' state that gets copied to the rows.
    ''' </summary>
    Private Sub HeaderCheckBoxProductosPadre_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        HeaderCheckBoxClickProductosPadre(DirectCast(sender, CheckBox))
    End Sub

    ''' <summary>
    ''' Toggling the focused CheckBox with Space does not raise MouseClick, so KeyUp on Space runs
    ''' the same propagation.
    ''' </summary>
    Private Sub HeaderCheckBoxProductosPadre_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickProductosPadre(DirectCast(sender, CheckBox))
        End If
    End Sub

    ''' <summary>
    ''' RowIndex -1 is the header row, so this runs on every repaint of the column 0 header and
    ''' moves the checkbox along when columns resize or the grid scrolls horizontally.
    ''' </summary>
    Private Sub DGVProductosPadre_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            ResetHeaderCheckBoxLocationProductosPadre(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    Private Sub ResetHeaderCheckBoxLocationProductosPadre(ByVal ColumnIndex As Integer, ByVal RowIndex As Integer)
        Dim oRectangle As Rectangle = DGVProductosPadre.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)

        Dim oPoint As New Point()

        ' The checkbox is centered in the header cell and shifted one pixel. Example: a header at
        ' X 0 with width 45 gives (45 - 15) / 2 = 15, plus 1, so X is 16. An odd difference gives
        ' a .5 result that is rounded when stored in the Integer coordinate.
        oPoint.X = oRectangle.Location.X + (oRectangle.Width - HeaderCheckBoxProductosPadre.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - HeaderCheckBoxProductosPadre.Height) / 2 + 1

        HeaderCheckBoxProductosPadre.Location = oPoint
    End Sub

    Private Sub HeaderCheckBoxClickProductosPadre(ByVal HCheckBox As CheckBox)
        IsHeaderCheckBoxClickedProductosPadre = True

        For Each Row As DataGridViewRow In DGVProductosPadre.Rows
            ' Every row's checkProductoPadre cell takes the header state; each assignment raises
            ' CellValueChanged, which the flag set above turns into a no-op.
            DirectCast(Row.Cells("checkProductoPadre"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next

        ' Redraws the cell currently in edit mode with the value just written, so it does not keep
        ' showing its old state.
        DGVProductosPadre.RefreshEdit()

        TotalCheckedCheckBoxesProductosPadre = If(HCheckBox.Checked, TotalCheckBoxesProductosPadre, 0)
        IsHeaderCheckBoxClickedProductosPadre = False
    End Sub

    ''' <summary>
    ''' Keeps TotalCheckedCheckBoxesProductosPadre between 0 and TotalCheckBoxesProductosPadre and
    ''' mirrors it in the header. Example: with a total of 5 and a count of 4, checking a row gives
    ''' 5 and checks the header; unchecking any row then gives 4 and clears it.
    ''' </summary>
    Private Sub RowCheckBoxClickProductosPadre(ByVal RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then

            If CBool(RCheckBox.Value) = True AndAlso TotalCheckedCheckBoxesProductosPadre < TotalCheckBoxesProductosPadre Then
                TotalCheckedCheckBoxesProductosPadre += 1
            ElseIf TotalCheckedCheckBoxesProductosPadre > 0 Then
                TotalCheckedCheckBoxesProductosPadre -= 1
            End If

            If TotalCheckedCheckBoxesProductosPadre < TotalCheckBoxesProductosPadre Then
                HeaderCheckBoxProductosPadre.Checked = False
            ElseIf TotalCheckedCheckBoxesProductosPadre = TotalCheckBoxesProductosPadre Then
                HeaderCheckBoxProductosPadre.Checked = True
            End If
        End If
    End Sub

    Private Sub AddHeaderCheckBoxProductosPadre()
        ' The checkbox is a child control of the grid, so it draws over the header cell; its
        ' location is only ever set by the CellPainting handler.
        HeaderCheckBoxProductosPadre = New CheckBox

        HeaderCheckBoxProductosPadre.Size = New Size(15, 15)

        DGVProductosPadre.Controls.Add(HeaderCheckBoxProductosPadre)

        AddHandler HeaderCheckBoxProductosPadre.KeyUp, AddressOf HeaderCheckBoxProductosPadre_KeyUp
        AddHandler HeaderCheckBoxProductosPadre.MouseClick, AddressOf HeaderCheckBoxProductosPadre_MouseClick

        AddHandler DGVProductosPadre.CellValueChanged, AddressOf DGVProductosPadre_CellValueChanged
        AddHandler DGVProductosPadre.CurrentCellDirtyStateChanged, AddressOf DGVProductosPadre_CurrentCellDirtyStateChanged
        AddHandler DGVProductosPadre.CellPainting, AddressOf DGVProductosPadre_CellPainting
    End Sub

    ''' <summary>
    ''' Same header checkbox scheme as the parent products grid, applied to DGVProductosTienda and
    ''' its checkProductoTienda column.
    ''' </summary>
    Private Sub DGVProductosTienda_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If IsHeaderCheckBoxClickedProductosTienda = False Then
            RowCheckBoxClickProductosTienda(DirectCast(DGVProductosTienda(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    Private Sub DGVProductosTienda_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf DGVProductosTienda.CurrentCell Is DataGridViewCheckBoxCell Then
            DGVProductosTienda.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub HeaderCheckBoxProductosTienda_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        HeaderCheckBoxClickProductosTienda(DirectCast(sender, CheckBox))
    End Sub

    Private Sub HeaderCheckBoxProductosTienda_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickProductosTienda(DirectCast(sender, CheckBox))
        End If
    End Sub

    Private Sub DGVProductosTienda_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            ResetHeaderCheckBoxLocationProductosTienda(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    Private Sub ResetHeaderCheckBoxLocationProductosTienda(ByVal ColumnIndex As Integer, ByVal RowIndex As Integer)
        Dim oRectangle As Rectangle = DGVProductosTienda.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)

        Dim oPoint As New Point()

        oPoint.X = oRectangle.Location.X + (oRectangle.Width - HeaderCheckBoxProductosTienda.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - HeaderCheckBoxProductosTienda.Height) / 2 + 1

        HeaderCheckBoxProductosTienda.Location = oPoint
    End Sub

    ''' <summary>
    ''' Also recomputes the send/save buttons after the count is reset, because writing the rows
    ''' under the flag skips the row-level button logic.
    ''' </summary>
    Private Sub HeaderCheckBoxClickProductosTienda(ByVal HCheckBox As CheckBox)
        IsHeaderCheckBoxClickedProductosTienda = True

        For Each Row As DataGridViewRow In DGVProductosTienda.Rows
            DirectCast(Row.Cells("checkProductoTienda"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next

        DGVProductosTienda.RefreshEdit()

        TotalCheckedCheckBoxesProductosTienda = If(HCheckBox.Checked, TotalCheckBoxesProductosTienda, 0)
        IsHeaderCheckBoxClickedProductosTienda = False

        ' Send is enabled only when at least one row is checked and DatosCargadosDesdePVIntermedia
        ' is True; otherwise Save is enabled instead, so exactly one of the two buttons is active.
        If (TotalCheckedCheckBoxesProductosTienda >= 1 And DatosCargadosDesdePVIntermedia) Then
            btnEnviarProductosTienda.Enabled = True
            btnGuardarProductosDesdeTienda.Enabled = False
        Else
            btnEnviarProductosTienda.Enabled = False
            btnGuardarProductosDesdeTienda.Enabled = True
        End If
    End Sub

    Private Sub RowCheckBoxClickProductosTienda(ByVal RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then

            If CBool(RCheckBox.Value) = True AndAlso TotalCheckedCheckBoxesProductosTienda < TotalCheckBoxesProductosTienda Then
                TotalCheckedCheckBoxesProductosTienda += 1
            ElseIf TotalCheckedCheckBoxesProductosTienda > 0 Then
                TotalCheckedCheckBoxesProductosTienda -= 1
            End If

            ' The same button rule is applied on every single row change. Example: with data
            ' loaded from the intermediate source, unchecking the only checked row drops the count
            ' to 0, which disables Send and enables Save.
            If (TotalCheckedCheckBoxesProductosTienda >= 1 And DatosCargadosDesdePVIntermedia) Then
                btnEnviarProductosTienda.Enabled = True
                btnGuardarProductosDesdeTienda.Enabled = False
            Else
                btnEnviarProductosTienda.Enabled = False
                btnGuardarProductosDesdeTienda.Enabled = True
            End If
            If TotalCheckedCheckBoxesProductosTienda < TotalCheckBoxesProductosTienda Then
                HeaderCheckBoxProductosTienda.Checked = False
            ElseIf TotalCheckedCheckBoxesProductosTienda = TotalCheckBoxesProductosTienda Then
                HeaderCheckBoxProductosTienda.Checked = True
            End If
        End If
    End Sub

    Private Sub AddHeaderCheckBoxProductosTienda()
        ' Built the same way as the parent products header checkbox; the rows it sets come from
        ' the column named checkProductoTienda.
        HeaderCheckBoxProductosTienda = New CheckBox

        HeaderCheckBoxProductosTienda.Size = New Size(15, 15)

        DGVProductosTienda.Controls.Add(HeaderCheckBoxProductosTienda)

        AddHandler HeaderCheckBoxProductosTienda.KeyUp, AddressOf HeaderCheckBoxProductosTienda_KeyUp
        AddHandler HeaderCheckBoxProductosTienda.MouseClick, AddressOf HeaderCheckBoxProductosTienda_MouseClick

        AddHandler DGVProductosTienda.CellValueChanged, AddressOf DGVProductosTienda_CellValueChanged
        AddHandler DGVProductosTienda.CurrentCellDirtyStateChanged, AddressOf DGVProductosTienda_CurrentCellDirtyStateChanged
        AddHandler DGVProductosTienda.CellPainting, AddressOf DGVProductosTienda_CellPainting
    End Sub

#End Region
#Region "EVENTOS MODO CATEGORIAS"
    ''' <summary>
    ''' Categories mode repeats the products scheme for DGVCategoriasPadre, counting through
    ''' TotalCheckedCheckBoxesCategoriasPadre.
    ''' </summary>
    Private Sub DGVCategoriasPadre_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If IsHeaderCheckBoxClickedCategoriasPadre = False Then
            RowCheckBoxClickCategoriasPadre(DirectCast(DGVCategoriasPadre(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' Commits on the click, so the categories counter updates without waiting for the cell to lose
    ''' focus.
    ''' </summary>
    Private Sub DGVCategoriasPadre_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf DGVCategoriasPadre.CurrentCell Is DataGridViewCheckBoxCell Then
            DGVCategoriasPadre.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub HeaderCheckBoxCategoriasPadre_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        HeaderCheckBoxClickCategoriasPadre(DirectCast(sender, CheckBox))
    End Sub

    Private Sub HeaderCheckBoxCategoriasPadre_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickCategoriasPadre(DirectCast(sender, CheckBox))
        End If
    End Sub

    Private Sub DGVCategoriasPadre_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            ResetHeaderCheckBoxLocationCategoriasPadre(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Centers the 15x15 checkbox over the column 0 header of the categories grid, with the same
    ''' one-pixel shift as the products grids.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationCategoriasPadre(ByVal ColumnIndex As Integer, ByVal RowIndex As Integer)
        Dim oRectangle As Rectangle = DGVCategoriasPadre.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)

        Dim oPoint As New Point()

        oPoint.X = oRectangle.Location.X + (oRectangle.Width - HeaderCheckBoxCategoriasPadre.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - HeaderCheckBoxCategoriasPadre.Height) / 2 + 1

        HeaderCheckBoxCategoriasPadre.Location = oPoint
    End Sub

    ''' <summary>
    ''' Writes the header state into every checkCategoriaPadre cell; unlike the store products grid,
    ''' no buttons depend on this count.
    ''' </summary>
    Private Sub HeaderCheckBoxClickCategoriasPadre(ByVal HCheckBox As CheckBox)
        IsHeaderCheckBoxClickedCategoriasPadre = True

        For Each Row As DataGridViewRow In DGVCategoriasPadre.Rows
            DirectCast(Row.Cells("checkCategoriaPadre"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next

        DGVCategoriasPadre.RefreshEdit()

        ' The count is set directly rather than accumulated, because the row handler ignored every
        ' change made while the flag was True.
        TotalCheckedCheckBoxesCategoriasPadre = If(HCheckBox.Checked, TotalCheckBoxesCategoriasPadre, 0)
        IsHeaderCheckBoxClickedCategoriasPadre = False

    End Sub

    ''' <summary>
    ''' When the count drops below the total the header is cleared, and when it reaches the total
    ''' the header is checked; a null cell is ignored.
    ''' </summary>
    Private Sub RowCheckBoxClickCategoriasPadre(ByVal RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then

            If CBool(RCheckBox.Value) = True AndAlso TotalCheckedCheckBoxesCategoriasPadre < TotalCheckBoxesCategoriasPadre Then
                TotalCheckedCheckBoxesCategoriasPadre += 1
            ElseIf TotalCheckedCheckBoxesCategoriasPadre > 0 Then
                TotalCheckedCheckBoxesCategoriasPadre -= 1
            End If

            If TotalCheckedCheckBoxesCategoriasPadre < TotalCheckBoxesCategoriasPadre Then
                HeaderCheckBoxCategoriasPadre.Checked = False
            ElseIf TotalCheckedCheckBoxesCategoriasPadre = TotalCheckBoxesCategoriasPadre Then
                HeaderCheckBoxCategoriasPadre.Checked = True
            End If
        End If
    End Sub

    Private Sub AddHeaderCheckBoxCategoriasPadre()
        ' Creates the categories parent header checkbox and attaches its key, mouse and grid
        ' handlers, in the same order as the products grids.
        HeaderCheckBoxCategoriasPadre = New CheckBox

        HeaderCheckBoxCategoriasPadre.Size = New Size(15, 15)

        DGVCategoriasPadre.Controls.Add(HeaderCheckBoxCategoriasPadre)

        AddHandler HeaderCheckBoxCategoriasPadre.KeyUp, AddressOf HeaderCheckBoxCategoriasPadre_KeyUp
        AddHandler HeaderCheckBoxCategoriasPadre.MouseClick, AddressOf HeaderCheckBoxCategoriasPadre_MouseClick

        AddHandler DGVCategoriasPadre.CellValueChanged, AddressOf DGVCategoriasPadre_CellValueChanged
        AddHandler DGVCategoriasPadre.CurrentCellDirtyStateChanged, AddressOf DGVCategoriasPadre_CurrentCellDirtyStateChanged
        AddHandler DGVCategoriasPadre.CellPainting, AddressOf DGVCategoriasPadre_CellPainting
    End Sub

    ''' <summary>
    ''' Store categories grid; this handler runs once AddHeaderCheckBoxCategoriasTienda, called from
    ''' Load, attaches it.
    ''' </summary>
    Private Sub DGVCategoriasTienda_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If IsHeaderCheckBoxClickedCategoriasTienda = False Then
            RowCheckBoxClickCategoriasTienda(DirectCast(DGVCategoriasTienda(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' A checkbox cell is committed as soon as it turns dirty, so CellValueChanged fires on the
    ''' click itself.
    ''' </summary>
    Private Sub DGVCategoriasTienda_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf DGVCategoriasTienda.CurrentCell Is DataGridViewCheckBoxCell Then
            DGVCategoriasTienda.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' The header checkbox has already toggled, so its new Checked value is what gets propagated to
    ''' the store categories rows.
    ''' </summary>
    Private Sub HeaderCheckBoxCategoriasTienda_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        HeaderCheckBoxClickCategoriasTienda(DirectCast(sender, CheckBox))
    End Sub

    Private Sub HeaderCheckBoxCategoriasTienda_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Space gives keyboard users the same select-all or clear-all as a mouse click on the
        ' header checkbox.
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickCategoriasTienda(DirectCast(sender, CheckBox))
        End If
    End Sub

#End Region
End Class
