Public Class frmInventarioBode
    ''' <summary>
    ''' Opens the product entry form without loading any product into it, then hides this form
    ''' instead of closing it.
    ''' </summary>
    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirToolStripMenuItem.Click
        Dim info As New frmVerProductosES
        Me.Hide()
        info.Show()
    End Sub


    ''' <summary>
    ''' Only hides the form, so this instance and its loaded grid stay in memory; closing for good
    ''' happens in btn_cerrarf_Click.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub frmInventarioBode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Products load before locations, so the grid and the totals labels are filled first; if
        ' CargarProductos fails, the form is hidden but CargarUbicaciones still runs.
        CargarProductos(id_cliente_ws)
        CargarUbicaciones()

        ' Only users whose role code is exactly "01" keep GBOX_INFO visible; every other role,
        ' including an empty one, has it hidden.
        If UsuarioRol <> "01" Then
            GBOX_INFO.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Binds the service's first table to CBBodegas, showing "Ubicacion" while keeping
    ''' "nom_localizacion" as the value that CargarGridsFiltro later sends as its location filter.
    ''' </summary>
    Sub CargarUbicaciones()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim obj As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim result1 As New DataSet
            result1 = obj.SelectbodegasUbicaciones(id_cliente_ws)
            'la tabla 1 se llena con los datos de las bodegas
            Me.CBBodegas.DataSource = result1.Tables(0)
            Me.CBBodegas.DisplayMember = "Ubicacion"
            Me.CBBodegas.ValueMember = "nom_localizacion"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort tears down the shared client instance held by
            ' FentabexToolsServiceClientInstance, which affects every other form using the same
            ' instance.
            client.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Row colours and centring are applied only when there are fewer than 100 lines, so a result
    ''' of 100 or more keeps the grid's default style.
    ''' </summary>
    Public Sub CargarEstilosGrids(cantlineas As Integer)
        If cantlineas < 100 Then
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        End If
    End Sub
    ''' <summary>
    ''' Expects a fixed table layout from SelectProductosPV: table 0 fills the grid, tables 1, 2 and
    ''' 3 each give one total in their first row, and table 5 gives the line count; table 4 is never
    ''' read.
    ''' </summary>
    Sub CargarProductos(id_cliente_ws As Integer)
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim obj As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim result1 As New DataSet
            result1 = obj.SelectProductosPV(id_cliente_ws)
            DGVCate.DataSource = result1.Tables(0)
            ' Resetting the labels first raises their TextChanged handlers, so lblbalance is
            ' recomputed at every step and ends consistent with the last two values written.
            lblcantlineas.Text = 0
            lblcantArticulos.Text = 0
            lblinversion.Text = 0
            lblproyeccionve.Text = 0
            'cantidad articulos
            lblcantArticulos.Text = CDec(result1.Tables(1).Rows(0)("Existencia")).ToString("N2")
            'inversion--
            lblinversion.Text = CDec(result1.Tables(2).Rows(0)("CompraAprox")).ToString("N2")
            'proyeccion-- comprobando en modulo valor de inventario
            lblproyeccionve.Text = CDec(result1.Tables(3).Rows(0)("VentasAprox")).ToString("N2")
            ' The line count goes in as text and is converted to Integer implicitly, so a
            ' non-numeric value throws an exception that none of the catches below handle.
            CargarEstilosGrids(result1.Tables(5).Rows(0)("lineas").ToString)
            lblcantlineas.Text = CInt(result1.Tables(5).Rows(0)("lineas").ToString)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' Exports whatever rows DGVCate is currently showing, so after a filter only the filtered
        ' products are exported.
        DATAGRIDVIEW_TO_EXCEL(DGVCate)
    End Sub

    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        ' With an empty grid the menu item does nothing, because CurrentCell would have no row to
        ' read.
        If DGVCate.RowCount = 0 Then

        Else
            Dim fila = DGVCate.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVCate.Rows(fila)
            Dim info As frmVerProductosES = New frmVerProductosES With {
                .formularioSender = "frmInventarioBode"
            }
            ' The first sixteen values are read by column position in a non-sequential order, so
            ' any change in the column order returned by the service silently shifts the values
            ' passed; the last seven are read by column header name instead.
            info.CargarEditarPRO(
                row.Cells(1).Value,
                 row.Cells(4).Value,
                 row.Cells(3).Value,
                 row.Cells(5).Value,
                 row.Cells(2).Value,
                 row.Cells(6).Value,
                 row.Cells(7).Value,
                 row.Cells(8).Value,
                 row.Cells(9).Value,
                 row.Cells(10).Value,
                 row.Cells(11).Value,
                 row.Cells(12).Value,
                 row.Cells(13).Value,
                 row.Cells(14).Value,
                 row.Cells(15).Value,
                 row.Cells(16).Value,
                 row.Cells("Precio Venta 2").Value,
                 row.Cells("Precio Venta 3").Value,
                 row.Cells("Precio por Última compra").Value,
                 row.Cells("Observaciones").Value,
                 row.Cells("Activo").Value,
                 row.Cells("Producto Compuesto").Value,
                 row.Cells("Código Cabys").Value
                 )
            Me.Hide()
            info.Show()
        End If

    End Sub
    ''' <summary>
    ''' Same table layout and label logic as CargarProductos, but filtered by the text in
    ''' txtCategorias and by the "nom_localizacion" value selected in CBBodegas.
    ''' </summary>
    Sub CargarGridsFiltro()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim result1 As New DataSet
            ' If no location is selected, SelectedValue is Nothing and is passed on to the service
            ' unchanged.
            result1 = FentabexToolsServiceClientInstance.Instancia.SelectProductosPVFiltroUbicacion(id_cliente_ws, txtCategorias.Text, CBBodegas.SelectedValue)
            DGVCate.DataSource = result1.Tables(0)
            lblcantlineas.Text = 0
            lblcantArticulos.Text = 0
            lblinversion.Text = 0
            lblproyeccionve.Text = 0
            'cantidad articulos
            lblcantArticulos.Text = CDec(result1.Tables(1).Rows(0)("Existencia")).ToString("N2")
            'inversion--
            lblinversion.Text = CDec(result1.Tables(2).Rows(0)("CompraAprox")).ToString("N2")
            'proyeccion--
            lblproyeccionve.Text = CDec(result1.Tables(3).Rows(0)("VentasAprox")).ToString("N2")

            CargarEstilosGrids(result1.Tables(5).Rows(0)("lineas").ToString)
            lblcantlineas.Text = CInt(result1.Tables(5).Rows(0)("lineas").ToString)

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try
    End Sub
    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        CargarGridsFiltro()
    End Sub

    Private Sub lblproyeccionve_TextChanged(sender As Object, e As EventArgs) Handles lblproyeccionve.TextChanged
        ' An empty inversion label is replaced with 0 before the subtraction, because CDec of an
        ' empty string throws.
        If lblinversion.Text = "" Then
            lblinversion.Text = 0
        End If
        ' The balance is projected sales minus investment; it is parsed back from "N2" text, so it
        ' depends on the current culture accepting its own group separators.
        lblbalance.Text = (CDec(lblproyeccionve.Text) - CDec(lblinversion.Text)).ToString("N2")
        ' Only a strictly positive balance is green; zero or a negative balance is red.
        If CDec(lblbalance.Text) > 0 Then
            lblbalance.ForeColor = Color.ForestGreen
        Else
            lblbalance.ForeColor = Color.Red
        End If

    End Sub

    Private Sub lblinversion_TextChanged(sender As Object, e As EventArgs) Handles lblinversion.TextChanged
        ' Mirror of the handler above, guarding the other label so either label can change first
        ' without CDec failing.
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
        Dim result = MessageBox.Show("Desea Cerrar el Inventario?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            ' Dispose runs only after a Yes answer, which ends this instance, unlike the Salir
            ' menu item, which only hides it.
            Me.Dispose()
        End If
    End Sub

    Private Sub frmInventarioBode_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' F1 runs the same filter as the btn_mirar button, and F9 asks for confirmation before
            ' closing.
            Case Keys.F1
                btn_mirar_Click(sender, e)
            Case Keys.F9
                btn_cerrarf_Click(sender, e)
            Case Keys.Escape
                txtCategorias.Focus()
        End Select
    End Sub

    Private Sub txtCategorias_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCategorias.KeyPress
        ' Character code 13 is Enter, so pressing Enter in the text box runs the filter and keeps
        ' focus there for the next search.
        If Asc(e.KeyChar) = 13 Then
            CargarGridsFiltro()
            txtCategorias.Focus()
        End If
    End Sub
End Class
