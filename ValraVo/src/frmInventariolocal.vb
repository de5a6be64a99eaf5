' Shows the client's local products in DGVCate with summary labels for stock, approximate purchase
' and sales totals and line count, all read from one DataSet. Load calls CargarListado, while the
' search button, F1 or Enter call CargarGridsFiltro with the text of txtCategorias; both refill
' the same grid and labels and then call CargarEstilosGrids to colour rows. The TextChanged
' handlers of the two total labels recompute lblbalance whenever either total changes. The edit
' menu and a double-click copy the current row into a new frmVerProductosESlocal through
' CargarEditarPRO and show it.
Imports System.ServiceModel
Imports System.Web.Script.Serialization
Imports AccesoLocalDB
Public Class frmInventariolocal
    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirToolStripMenuItem.Click
        ' Both edit paths pass "0" and then fill the new form through CargarEditarPRO; this path
        ' passes "1" and loads nothing into it.
        Dim forma As New frmVerProductosESlocal("1")
        Me.Close()
        forma.Show()

    End Sub


    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub frmInventariolocal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarListado(id_cliente_ws)
        ' Only role "01" keeps the GBOX_INFO totals panel visible; it is hidden after the data has
        ' already loaded.
        If UsuarioRol <> "01" Then
            GBOX_INFO.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' Styling runs only when cantlineas is below 100, so at 100 lines or more the grid keeps its
    ''' default alignment, colours and fonts. A row turns bold red when cell 11 is less than cell
    ''' 12. In the double-click path these cells are passed where the edit menu passes "Existencia
    ''' Actual" and "Existencia Minima", so a stock of 3 against a minimum of 5 is flagged. Both
    ''' cells must hold text that Double.Parse accepts.
    ''' </summary>
    Public Sub CargarEstilosGrids(cantlineas As Integer)
        If cantlineas < 100 Then
            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
            If DGVCate.RowCount <> 0 Then
                Dim COLD1 As Integer = DGVCate.CurrentCell.RowIndex
                Dim fila1 As DataGridViewRow = DGVCate.Rows(COLD1)
                For Each fila As DataGridViewRow In DGVCate.Rows
                    If Double.Parse(fila.Cells(11).Value.ToString()) < Double.Parse(fila.Cells(12).Value.ToString()) Then
                        fila.DefaultCellStyle.ForeColor = Color.Red
                        fila.DefaultCellStyle.Font = New Font("Arial", 8.0F, FontStyle.Bold)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Table 0 feeds the grid; row 0 of tables 1, 2, 3 and 5 supplies Existencia, CompraAprox,
    ''' VentasAprox and lineas; table 4 is not read. FaultException derives from
    ''' CommunicationException, so its Catch must stay above the CommunicationException one or it
    ''' would never run. Other exception types are not caught here.
    ''' </summary>
    Public Sub CargarListado(id_cliente_ws As Integer)
        Dim Wsconsulta = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim accion As FentabexToolsServiceLocal = New FentabexToolsServiceLocal()
            Dim tablad As DataSet = New DataSet()
            ' SELECT
            tablad = accion.SelectProductosPV(id_cliente_ws)

            DGVCate.DataSource = tablad.Tables(0)

            ' Each assignment fires the TextChanged handlers, so lblbalance is recomputed several
            ' times during a load and ends with the last pair of totals. For example, VentasAprox
            ' 1500 and CompraAprox 1000 give "500.00" in green.
            lblcantlineas.Text = 0
            lblcantArticulos.Text = 0
            lblinversion.Text = 0
            lblproyeccionve.Text = 0

            ' "N2" adds group separators and two decimals, so 1234.5 becomes "1,234.50" under a
            ' culture that groups with commas; the balance handlers parse these strings back with
            ' CDec under the same culture.
            lblcantArticulos.Text = CDec(tablad.Tables(1).Rows(0)("Existencia")).ToString("N2")
            lblinversion.Text = CDec(tablad.Tables(2).Rows(0)("CompraAprox")).ToString("N2")
            lblproyeccionve.Text = CDec(tablad.Tables(3).Rows(0)("VentasAprox")).ToString("N2")


            ' The same lineas value from table 5 decides whether rows are styled and is shown as
            ' the line count.
            CargarEstilosGrids(CInt(tablad.Tables(5).Rows(0)("lineas").ToString))
            lblcantlineas.Text = (CInt(tablad.Tables(5).Rows(0)("lineas").ToString))

        Catch timeProblem As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Wsconsulta.Abort()
        Catch unknownProblem As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Wsconsulta.Abort()
        Catch commProblem As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Wsconsulta.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same table layout as CargarListado, but the query also takes the text typed in
    ''' txtCategorias, and id_cliente_ws comes from the enclosing scope rather than a parameter.
    ''' Only FaultException is caught, and the form is neither hidden nor is any client aborted.
    ''' </summary>
    Public Sub CargarGridsFiltro()
        Try
            Dim tablad As DataSet = New DataSet()
            tablad = New FentabexToolsServiceLocal().SelectProductosPVFiltro(id_cliente_ws, txtCategorias.Text)
            DGVCate.DataSource = tablad.Tables(0)

            lblcantlineas.Text = 0
            lblcantArticulos.Text = 0
            lblinversion.Text = 0
            lblproyeccionve.Text = 0

            lblcantArticulos.Text = CDec(tablad.Tables(1).Rows(0)("Existencia")).ToString("N2")
            lblinversion.Text = CDec(tablad.Tables(2).Rows(0)("CompraAprox")).ToString("N2")
            lblproyeccionve.Text = CDec(tablad.Tables(3).Rows(0)("VentasAprox")).ToString("N2")
            CargarEstilosGrids(CInt(tablad.Tables(5).Rows(0)("lineas").ToString))
            lblcantlineas.Text = (CInt(tablad.Tables(5).Rows(0)("lineas").ToString))
        Catch unknownProblem As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : Problema con base datos local, llame a soporte faltan componentes en su maquina local para el correcto uso")
        End Try
    End Sub

    ''' <summary>
    ''' The grid is passed as it is currently displayed, so filtered results export only the
    ''' filtered rows.
    ''' </summary>
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        VariablesLocales.DATAGRIDVIEW_TO_EXCEL(DGVCate)
    End Sub

    ''' <summary>
    ''' Cells are read by header name here, so this path does not depend on the column order
    ''' returned by the query.
    ''' </summary>
    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        Dim forma As New frmVerProductosESlocal("0")
        If DGVCate.RowCount <> 0 Then
            Dim COLD1 As Integer = DGVCate.CurrentCell.RowIndex
            Dim fila1 As DataGridViewRow = DGVCate.Rows(COLD1)
            forma.CargarEditarPRO(CStr(fila1.Cells("Código Producto").Value), CStr(fila1.Cells("Nombre Producto").Value), CStr(fila1.Cells("Tipo Producto").Value), CStr(fila1.Cells("Código Proveedor").Value), CStr(fila1.Cells("Tipo Código").Value), CStr(fila1.Cells("Categoría").Value),
            CStr(fila1.Cells("Localización").Value), CStr(fila1.Cells("Unidad Medida Hacienda").Value), CStr(fila1.Cells("Unidad Medida Interna").Value), CStr(fila1.Cells("Tamaño").Value),
            CStr(fila1.Cells("Existencia Actual").Value), CStr(fila1.Cells("Existencia Minima").Value), CStr(fila1.Cells("Unidades a Reponer").Value),
            CStr(fila1.Cells("Precio de Compra").Value), CStr(fila1.Cells("Utilidad Porcentual").Value), CStr(fila1.Cells("Precio Venta").Value),
            CStr(fila1.Cells("Precio Venta 2").Value), CStr(fila1.Cells("Precio Venta 3").Value),
            CStr(fila1.Cells("Precio por Última compra").Value),
            CStr(fila1.Cells("Observaciones").Value),
            CStr(fila1.Cells("Activo").Value),
            CStr(fila1.Cells("Producto Compuesto").Value),
            CStr(fila1.Cells("Código Cabys").Value))
            ' Unlike the double-click path, this path also closes the list form after opening the
            ' editor.
            Me.Hide()
            Me.Close()
            forma.Show()
        End If
    End Sub

    ''' <summary>
    ''' An empty lblinversion is set to 0 first so CDec can parse it; that assignment fires
    ''' lblinversion_TextChanged, which computes the same balance. A balance of zero or less is
    ''' shown in red.
    ''' </summary>
    Private Sub lblproyeccionve_TextChanged(sender As Object, e As EventArgs) Handles lblproyeccionve.TextChanged
        If lblinversion.Text = "" Then lblinversion.Text = 0
        lblbalance.Text = (CDec(lblproyeccionve.Text) - CDec(lblinversion.Text)).ToString("N2")

        If CDec(lblbalance.Text) > 0 Then
            lblbalance.ForeColor = Color.ForestGreen
        Else
            lblbalance.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the handler above: setting lblproyeccionve to 0 re-enters
    ''' lblproyeccionve_TextChanged before this line continues. For example, 800 projected minus 950
    ''' invested gives "-150.00" in red.
    ''' </summary>
    Private Sub lblinversion_TextChanged(sender As Object, e As EventArgs) Handles lblinversion.TextChanged
        If lblproyeccionve.Text = "" Then lblproyeccionve.Text = 0
        lblbalance.Text = (CDec(lblproyeccionve.Text) - CDec(lblinversion.Text)).ToString("N2")
        If CDec(lblbalance.Text) > 0 Then
            lblbalance.ForeColor = Color.ForestGreen
        Else
            lblbalance.ForeColor = Color.Red
        End If
    End Sub

    Private Sub btn_cerrarf_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click

        ' Disposing on Yes closes the form. Answering No leaves it open unchanged.
        Dim question = MessageBox.Show("Desea Cerrar el Inventario?", "FentabexFacturación",
             MessageBoxButtons.YesNo,
             MessageBoxIcon.Question)
        If (question = DialogResult.Yes) Then
            Me.Dispose()
        End If
    End Sub

    Private Sub frmInventario_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' F1 and Enter run the filtered search, F9 asks to close, and Escape only moves focus back
        ' to the search box.
        Select Case e.KeyCode
            Case Keys.F1
                Call btn_buscar_Click(sender, e)
            Case Keys.F9
                Call btn_cerrarf_Click(sender, e)
            Case Keys.Enter
                Call btn_buscar_Click(sender, e)
            Case Keys.Escape
                txtCategorias.Focus()
        End Select
    End Sub

    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        CargarGridsFiltro()
        ' Focus returns to the search box so another category can be typed straight away.
        txtCategorias.Focus()
    End Sub

    ''' <summary>
    ''' The first sixteen values are read by column index in the query's column order, not the
    ''' parameter order. For example, cell 4 is passed as the name and cell 2 as the code type.
    ''' Reordering the columns the query returns would shift these arguments, while the later named
    ''' cells would still match.
    ''' </summary>
    Private Sub DGVCate_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellDoubleClick
        Dim forma As New frmVerProductosESlocal("0")
        If DGVCate.RowCount <> 0 Then
            Dim COLD1 As Integer = DGVCate.CurrentCell.RowIndex
            Dim fila1 As DataGridViewRow = DGVCate.Rows(COLD1)
            forma.CargarEditarPRO(CStr(fila1.Cells(1).Value), CStr(fila1.Cells(4).Value), CStr(fila1.Cells(3).Value), CStr(fila1.Cells(5).Value), CStr(fila1.Cells(2).Value), CStr(fila1.Cells(6).Value),
             CStr(fila1.Cells(7).Value), CStr(fila1.Cells(8).Value), CStr(fila1.Cells(9).Value), CStr(fila1.Cells(10).Value),
             CStr(fila1.Cells(11).Value), CStr(fila1.Cells(12).Value), CStr(fila1.Cells(13).Value),
             CStr(fila1.Cells(14).Value), CStr(fila1.Cells(15).Value), CStr(fila1.Cells(16).Value),
             CStr(fila1.Cells("Precio Venta 2").Value), CStr(fila1.Cells("Precio Venta 3").Value),
             CStr(fila1.Cells("Precio por Última compra").Value),
             CStr(fila1.Cells("Observaciones").Value),
             CStr(fila1.Cells("Activo").Value),
             CStr(fila1.Cells("Producto Compuesto").Value),
            CStr(fila1.Cells("Código Cabys").Value))
            ' Only hides the list form, so it stays loaded behind the editor.
            Me.Hide()
            forma.Show()
        End If
    End Sub

End Class
