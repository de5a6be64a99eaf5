''' <summary>
''' Shows one client's product inventory in a grid loaded from a web service, with totals for stock,
''' purchase cost, projected sales and a balance label. Load calls CargarListado for the full list,
''' while the search button, F1 and Enter call CargarGridsFiltro with the text in txtCategorias.
''' Both loaders read one multi-table DataSet: table 0 fills the grid, tables 1, 2, 3 and 5 fill the
''' totals and line count, and CargarEstilosGrids then highlights rows. Editing, from the menu or a
''' double-click, copies the current row into a new frmVerProductosES and hides this form.
''' </summary>
Public Class frmInventario

    ''' <summary>
    ''' Add opens an empty frmVerProductosES, unlike Edit, which fills it through CargarEditarPRO
    ''' before showing it.
    ''' </summary>
    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirToolStripMenuItem.Click
        Dim FrmProductosInsertar As New frmVerProductosES
        Me.Close()

        FrmProductosInsertar.Show()
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub frmInventario_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarListado(id_cliente_ws)


        ' Only role "01" sees the GBOX_INFO group box; every other role value has it hidden.
        If UsuarioRol = "01" Then
        Else
            GBOX_INFO.Visible = False
        End If

    End Sub

    'SECCION DEDICADA A LOS PROCEDIMIENTOS Y FUNCIONES
    Sub CargarEstilosGrids(cantlineas As Integer)

        ' Styling and the red highlight apply only below 100 lines, so 99 lines are styled and 100
        ' or more keep the grid's default look.
        If cantlineas < 100 Then
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            'Cargo los colores en el datagridview
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

            Dim indexRow As Integer
            ' A nonzero RowCount converts to True, so rows are only walked when the grid has at
            ' least one row.
            If DGVCate.RowCount Then
                indexRow = DGVCate.CurrentCell.RowIndex 'Get your selected row index

                Dim row As DataGridViewRow = DGVCate.Rows(indexRow)
                For Each row In DGVCate.Rows
                    ' A row turns red and bold when column 11 is less than column 12, e.g. 3 < 5
                    ' is highlighted while 5 and 5 is not; both cells need numeric text, since
                    ' Double.Parse throws otherwise.
                    If Double.Parse(row.Cells(11).Value.ToString) < Double.Parse(row.Cells(12).Value.ToString) Then
                        row.DefaultCellStyle.ForeColor = Color.Red
                        row.DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Bold)
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Expects the service DataSet to hold at least six tables, with a first row in tables 1, 2, 3
    ''' and 5; table 4 is not read.
    ''' </summary>
    Sub CargarListado(id_cliente_ws As Integer)

        Dim wsv = FentabexToolsServiceClientInstance.Instancia
        Try


            Dim FENTABEX = FentabexToolsServiceClientInstance.Instancia

            Dim dsdatos As New DataSet

            dsdatos = FENTABEX.SelectProductosPV(id_cliente_ws)
            DGVCate.DataSource = dsdatos.Tables(0)
            ' Setting the money labels raises their TextChanged handlers, so the balance is
            ' recomputed after each assignment; zero is written first, so those handlers never see
            ' empty text.
            lblcantlineas.Text = 0
            lblcantArticulos.Text = 0
            lblinversion.Text = 0
            lblproyeccionve.Text = 0
            ' N2 gives thousands separators and two decimals, e.g. 1234.5 becomes "1,234.50" under
            ' an English culture; the TextChanged handlers parse this text back with CDec.
            lblcantArticulos.Text = CDec(dsdatos.Tables(1).Rows(0).Item("Existencia")).ToString("N2")

            lblinversion.Text = CDec(dsdatos.Tables(2).Rows(0).Item("CompraAprox")).ToString("N2")
            lblproyeccionve.Text = CDec(dsdatos.Tables(3).Rows(0).Item("VentasAprox")).ToString("N2")

            ' The line count is passed as text and converted implicitly to the Integer parameter.
            CargarEstilosGrids(dsdatos.Tables(5).Rows(0).Item("lineas").ToString)

            lblcantlineas.Text = CInt(dsdatos.Tables(5).Rows(0).Item("lineas").ToString)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Aborts the client returned by Instancia after hiding the form; exceptions other than
            ' these three are not caught here.
            wsv.Abort()
        Catch ex As ServiceModel.FaultException
            ' FaultException must be caught before CommunicationException because it derives from
            ' it; reversing the order would send server faults to the communication message.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsv.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsv.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Works like CargarListado, but calls SelectProductosPVFiltro with the shared id_cliente_ws
    ''' and the search text, so an empty box still reaches the service.
    ''' </summary>
    Sub CargarGridsFiltro()

        Dim wsv = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim dsdatos As New DataSet

            dsdatos = FentabexToolsServiceClientInstance.Instancia.SelectProductosPVFiltro(id_cliente_ws, txtCategorias.Text)
            DGVCate.DataSource = dsdatos.Tables(0)
            lblcantlineas.Text = 0
            lblcantArticulos.Text = 0
            lblinversion.Text = 0
            lblproyeccionve.Text = 0
            lblcantArticulos.Text = CDec(dsdatos.Tables(1).Rows(0).Item("Existencia")).ToString("N2")

            lblinversion.Text = CDec(dsdatos.Tables(2).Rows(0).Item("CompraAprox")).ToString("N2")
            lblproyeccionve.Text = CDec(dsdatos.Tables(3).Rows(0).Item("VentasAprox")).ToString("N2")

            CargarEstilosGrids(dsdatos.Tables(5).Rows(0).Item("lineas").ToString)

            lblcantlineas.Text = CInt(dsdatos.Tables(5).Rows(0).Item("lineas").ToString)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsv.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsv.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsv.Abort()
        End Try
    End Sub


    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click


        ' Exports the grid as currently shown, so a filtered search exports only the filtered
        ' rows.
        DATAGRIDVIEW_TO_EXCEL(DGVCate)
    End Sub


    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        Dim FrmProductosInsertar As New frmVerProductosES
        Dim indexRow As Integer

        ' With no rows nothing happens, which avoids reading CurrentCell on an empty grid.
        If DGVCate.RowCount = 0 Then
        Else

            indexRow = DGVCate.CurrentCell.RowIndex 'Get your selected row index


            Dim row As DataGridViewRow = DGVCate.Rows(indexRow)

            ' The first sixteen arguments are taken by column position in a non-sequential order
            ' (1, 4, 3, 5, 2, then 6 to 16), and the rest by column header text, so renaming or
            ' reordering the service's columns changes what the edit form receives.
            FrmProductosInsertar.CargarEditarPRO(row.Cells(1).Value, row.Cells(4).Value, row.Cells(3).Value, row.Cells(5).Value, row.Cells(2).Value, row.Cells(6).Value, row.Cells(7).Value, row.Cells(8).Value, row.Cells(9).Value, row.Cells(10).Value, row.Cells(11).Value, row.Cells(12).Value, row.Cells(13).Value, row.Cells(14).Value, row.Cells(15).Value, row.Cells(16).Value, row.Cells("Precio Venta 2").Value, row.Cells("Precio Venta 3").Value, row.Cells("Precio por Última compra").Value, row.Cells("Observaciones").Value, row.Cells("Activo").Value, row.Cells("Producto Compuesto").Value, row.Cells("Código Cabys").Value)
            Me.Hide()

            FrmProductosInsertar.Show()
        End If

    End Sub


    ''' <summary>
    ''' Balance is projection minus investment, e.g. 1,500.00 − 2,000.00 = -500.00 shown in red;
    ''' zero is also red, and only a strictly positive balance is green.
    ''' </summary>
    Private Sub lblproyeccionve_TextChanged(sender As Object, e As EventArgs) Handles lblproyeccionve.TextChanged
        ' Writing 0 here raises lblinversion_TextChanged, which recomputes the balance before this
        ' handler does.
        If lblinversion.Text = "" Then
            lblinversion.Text = 0
        End If
        lblbalance.Text = (CDec(lblproyeccionve.Text) - CDec(lblinversion.Text)).ToString("N2")
        If CDec(lblbalance.Text) > 0 Then
            lblbalance.ForeColor = Color.ForestGreen
        Else
            lblbalance.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Mirrors lblproyeccionve_TextChanged, so a change to either label refreshes the balance.
    ''' </summary>
    Private Sub lblinversion_TextChanged(sender As Object, e As EventArgs) Handles lblinversion.TextChanged
        If lblproyeccionve.Text = "" Then
            lblproyeccionve.Text = 0
        End If
        lblbalance.Text = (CDec(lblproyeccionve.Text) - CDec(lblinversion.Text)).ToString("N2")
        If CDec(lblbalance.Text) > 0 Then
            lblbalance.ForeColor = Color.ForestGreen
        Else
            lblbalance.ForeColor = Color.Red
        End If
    End Sub


    Private Sub btn_cerrarf_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click
        Dim result = System.Windows.Forms.MessageBox.Show("Desea Cerrar el Inventario?", "FentabexFacturación", Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question)


        If result = System.Windows.Forms.DialogResult.Yes Then
            ' Only Yes disposes the form; No leaves it open unchanged.
            Me.Dispose()
        End If
    End Sub

    Private Sub frmInventario_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' F1 and Enter both run the search, F9 asks to close, and Escape returns focus to the
        ' search box.
        Select Case e.KeyCode
            Case Keys.F1
                btn_buscar_Click(sender, e)
            Case Keys.F9
                btn_cerrarf_Click(sender, e)
            Case Keys.Enter
                btn_buscar_Click(sender, e)
            Case Keys.Escape
                txtCategorias.Focus()
        End Select
    End Sub

    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        CargarGridsFiltro()
        ' Focus goes back to the search box so the next search can be typed directly.
        txtCategorias.Focus()
    End Sub

    Private Sub DGVCate_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellDoubleClick
        Dim frmProductosInsertar As New frmVerProductosES
        Dim indexRow As Integer
        If DGVCate.RowCount = 0 Then
        Else

            ' Uses the current cell's row rather than the clicked row from e, matching the Editar
            ' menu's behaviour.
            indexRow = DGVCate.CurrentCell.RowIndex 'Get your selected row index


            Dim row As DataGridViewRow = DGVCate.Rows(indexRow)

            frmProductosInsertar.CargarEditarPRO(row.Cells(1).Value, row.Cells(4).Value, row.Cells(3).Value, row.Cells(5).Value, row.Cells(2).Value, row.Cells(6).Value, row.Cells(7).Value, row.Cells(8).Value, row.Cells(9).Value, row.Cells(10).Value, row.Cells(11).Value, row.Cells(12).Value, row.Cells(13).Value, row.Cells(14).Value, row.Cells(15).Value, row.Cells(16).Value, row.Cells("Precio Venta 2").Value, row.Cells("Precio Venta 3").Value, row.Cells("Precio por Última compra").Value, row.Cells("Observaciones").Value, row.Cells("Activo").Value, row.Cells("Producto Compuesto").Value, row.Cells("Código Cabys").Value)
            Me.Hide()

            frmProductosInsertar.Show()
        End If
    End Sub
End Class
