' Shows the current client's suppliers in the DGVCate grid, filled from the web service client
' returned by FentabexToolsServiceClientInstance.Instancia. The grid is loaded when the form opens
' and re-queried on every change to the filter text. The add and edit actions both open
' frmVerProveedoresES and hide this form; edit first passes it the selected row through
' CargarEditar. CargarGrid also records the last saved supplier code in
' UltimoCodProveedorGuardado.
Imports System.ServiceModel

Public Class frmVerProveedores
    ''' <summary>
    ''' Stays "" until CargarGrid succeeds, then holds UltimoCodigoGuardado from the first row of
    ''' the service's second table. Filtering does not refresh it.
    ''' </summary>
    Public UltimoCodProveedorGuardado As String = ""
    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirToolStripMenuItem.Click

        ' CargarEditar is not called, so the entry form opens empty. Hiding rather than closing
        ' keeps this form and its grid alive.
        Dim frmAñadir As New frmVerProveedoresES
        Me.Hide()
        frmAñadir.Show()
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    Private Sub frmVerProveedores_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Uses the same id_cliente_ws value that the filter handler passes to
        ' SelectProveedoresFiltro.
        CargarGrid(id_cliente_ws)


    End Sub
    Public Sub CargarGrid(id_cliente_ws As Integer)
        'variable para el instance
        Dim WSclient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' FaultException derives from CommunicationException, so its Catch must stay above the
        ' CommunicationException one or it would never be reached. Exceptions of other types are
        ' not caught here.
        Try
            Dim WSclient2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim DS_PROVEEDORES As New DataSet
            ' The service result replaces the empty DataSet created on the line above. Table 0 is
            ' the supplier list and table 1 carries the last saved code.
            DS_PROVEEDORES = WSclient2.SelectProveedores(id_cliente_ws)

            DGVCate.DataSource = DS_PROVEEDORES.Tables(0)

            ' Throws an uncaught exception if table 1 has no rows.
            UltimoCodProveedorGuardado = DS_PROVEEDORES.Tables(1).Rows(0)("UltimoCodigoGuardado")

            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Rows alternate between the two shared colours colorDGPRI and colorDGSEG.
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Aborts the client fetched before the Try, after the form is hidden.
            WSclient.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            WSclient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            WSclient.Abort()            'abort the connection 
        End Try

    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click

        DATAGRIDVIEW_TO_EXCEL(DGVCate)

    End Sub

    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        ' With no rows there is nothing to edit, and CurrentCell would have no row to read.
        If DGVCate.RowCount = 0 Then
            Exit Sub
        End If
        Dim fila As Integer
        'Recupera el número de fila seleccionado por el usuario
        fila = DGVCate.CurrentCell.RowIndex
        'Obtiene la fila del DataGridView
        Dim row As DataGridViewRow = DGVCate.Rows(fila)


        Dim frmEditar As New frmVerProveedoresES

        ' Arguments follow CargarEditar's parameter order, not the column order. For example,
        ' column 4 (telefono) is passed seventh and column 5 (dirreccion) fifth. Columns 8 and 22
        ' are not passed. The last three columns are read by header text, so renaming them in the
        ' service breaks this lookup. Cells that may be DBNull are turned into "" with IIf; the
        ' other cells are passed as they are.
        frmEditar.CargarEditar(row.Cells(0).Value, '. id_proveedor
                               row.Cells(1).Value, '. codigo_proveedor
                               row.Cells(2).Value, '. nombre_proveedor
                               row.Cells(3).Value, '. razon_social
                               IIf(IsDBNull(row.Cells(5).Value), "", row.Cells(5).Value), '. dirreccion
                               IIf(IsDBNull(row.Cells(6).Value), "", row.Cells(6).Value), '. identificacion
                               IIf(IsDBNull(row.Cells(4).Value), "", row.Cells(4).Value), '. telefono
                               row.Cells(10).Value, '. correo
                               row.Cells(11).Value, '. contacto
                               row.Cells(12).Value, '. telefono_contacto
                               IIf(IsDBNull(row.Cells(13).Value), "", row.Cells(13).Value), ' tipo_identificacion
                               row.Cells(14).Value, '. estado
                               IIf(IsDBNull(row.Cells(15).Value), "", row.Cells(15).Value), '. condicion_compra
                               row.Cells(16).Value, '. RegimenTributario
                               row.Cells(17).Value, '. CodigoActividadEconomica
                               row.Cells(18).Value, '. ubicacion_provincia
                               row.Cells(19).Value, '. ubicacion_canton
                               row.Cells(20).Value, '. ubicacion_distrito
                               IIf(IsDBNull(row.Cells(7).Value), "", row.Cells(7).Value), '. ubicacion_barrio
                               IIf(IsDBNull(row.Cells(9).Value), "", row.Cells(9).Value), '. notas
                               row.Cells(21).Value, '. IdUbicacionOTROS
                               row.Cells(23).Value, '. PDF_Contribuyente
                               row.Cells(24).Value, '. PDF_ConstanciaRegimen
                               row.Cells(25).Value, '. PDF_Cedula
                               row.Cells("Tipos Documentos Recepción").Value, '. Codigo del tipo, factura, tk etc
                               row.Cells("Recepción Gasto Cond. Imp.").Value, 'TipoCondicion impuesto
                               row.Cells("Recepción Gasto Porc. Acreditación IVA").Value, 'PorcentajeAcreditacionIVA
                               False)

        ' The edit form is shown only after CargarEditar has filled it.
        Me.Hide()
        frmEditar.Show()

    End Sub
    ''' <summary>
    ''' Each keystroke sends a new SelectProveedoresFiltro request with the full text and rebinds
    ''' the grid to table 0. Errors are handled the same way as in CargarGrid.
    ''' </summary>
    Public Sub txtCategorias_TextChanged(sender As Object, e As EventArgs) Handles txtCategorias.TextChanged
        'variable para el instance
        Dim WSclient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim DS_PROVEEDORES As New DataSet
            ' Calls Instancia again rather than using WSclient.
            DS_PROVEEDORES = FentabexToolsServiceClientInstance.Instancia.SelectProveedoresFiltro(id_cliente_ws, txtCategorias.Text)
            DGVCate.DataSource = DS_PROVEEDORES.Tables(0)

            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WSclient.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : " + "StackTrace")
            Me.Hide()
            WSclient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " + "commProblem")
            Me.Hide()
            WSclient.Abort()            'abort the connection 
        End Try
    End Sub


End Class
