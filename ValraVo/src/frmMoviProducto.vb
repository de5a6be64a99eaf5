' Queries the movement history of products over a date range and shows the rows in a grid, with
' summary labels for one product. The query can be narrowed by sale condition, currency, product
' code, location, supplier and category. On load the filter combo boxes are filled, some through
' shared helpers and categories and suppliers through the service client. The search button, or
' Enter in the code box, passes the filters to CargarGridFiltro. That method makes one service
' call whose DataSet holds the movement rows, the product header and the outgoing and incoming
' totals. Service failures show a message, hide the form and abort the client.
Imports ValraVo.WSwolkPV
Public Class frmMoviProducto


    ''' <summary>
    ''' Hides instead of closing, so the form object and its current filter selections stay alive
    ''' and can be shown again.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Binds the location combo to the first table returned for the current id_cliente_ws. Display
    ''' and value both use the "Localización" column, so SelectedValue is the location text that
    ''' CargarGridFiltro later sends to the service.
    ''' </summary>
    Public Sub CargarUbicaciones()
        Dim svc = FentabexToolsServiceClientInstance.Instancia 'Creamos instancia singleton
        Try
            Dim cliente = FentabexToolsServiceClientInstance.Instancia
            'Obtener ubicaciones
            Dim dts As New DataSet
            dts = cliente.SelectUbicacionesClienteWS(id_cliente_ws)
            CBUbicacLocaliza.DataSource = dts.Tables(0)
            CBUbicacLocaliza.DisplayMember = "Localización"
            CBUbicacLocaliza.ValueMember = "Localización"

        Catch tex As TimeoutException
            'No responde el servidor o hay muchos usuarios
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' svc is taken before the Try so it is still in scope here. Each loader repeats the
            ' same three handlers: a message, hiding the form, then aborting the client.
            Hide()
            svc.Abort()
        Catch ex As ServiceModel.FaultException
            'Se cae el servidor o la Base
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Hide()
            svc.Abort()
        Catch ex As ServiceModel.CommunicationException
            'No hay comunicacion con el servidor
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Hide()
            svc.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Caches sale conditions in the global CondicionVentas. On the first call Tables.Count is 0,
    ''' so the service is queried. Once the DataSet is stored, later calls see Count 1 and rebind
    ''' Tables(0) without a network call.
    ''' </summary>
    Public Sub CargarCondicionVenta()
        If CondicionVentas.Tables.Count() = 0 Then
            Dim svc = FentabexToolsServiceClientInstance.Instancia 'Creamos instancia singleton
            Try
                Dim cliente = FentabexToolsServiceClientInstance.Instancia
                Dim dts As New DataSet
                dts = cliente.SelectCondicionVentas()
                ' Storing the DataSet here is what makes the Tables.Count check above skip the
                ' service on later calls.
                CondicionVentas = dts 'variable global
                CBCondicionVenta.DataSource = dts.Tables(0)
                CBCondicionVenta.DisplayMember = "condicion_venta"
                CBCondicionVenta.ValueMember = "id_condicion_venta"
            Catch tex As TimeoutException
                'No responde el servidor o hay muchos usuarios
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Hide()
                svc.Abort()
            Catch ex As ServiceModel.FaultException
                'Se cae el servidor o la Base
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Hide()
                svc.Abort()
            Catch ex As ServiceModel.CommunicationException
                'No hay comunicacion con el servidor
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Hide()
                svc.Abort()
            End Try
        Else
            CBCondicionVenta.DataSource = CondicionVentas.Tables(0)
            CBCondicionVenta.DisplayMember = "condicion_venta"
            CBCondicionVenta.ValueMember = "id_condicion_venta"
        End If
    End Sub

    ''' <summary>
    ''' Uses the same caching pattern with the global Monedas. The value member is id_moneda, so the
    ''' search handlers send the currency id, converted with ToString, to the query.
    ''' </summary>
    Public Sub CargarMonedas()
        If Monedas.Tables.Count() = 0 Then
            Dim svc = FentabexToolsServiceClientInstance.Instancia 'Creamos instancia singleton
            Try
                Dim cliente = FentabexToolsServiceClientInstance.Instancia
                Dim dts As New DataSet
                dts = cliente.SelectMonedas()
                Monedas = dts 'variable global
                CbMoneda.DataSource = dts.Tables(0)
                CbMoneda.DisplayMember = "nombre_moneda"
                CbMoneda.ValueMember = "id_moneda"
            Catch tex As TimeoutException
                'No responde el servidor o hay muchos usuarios
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Hide()
                svc.Abort()
            Catch ex As ServiceModel.FaultException
                'Se cae el servidor o la Base
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Hide()
                svc.Abort()
            Catch ex As ServiceModel.CommunicationException
                'No hay comunicacion con el servidor
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Hide()
                svc.Abort()
            End Try
        Else
            CbMoneda.DataSource = Monedas.Tables(0)
            CbMoneda.DisplayMember = "nombre_moneda"
            CbMoneda.ValueMember = "id_moneda"
        End If
    End Sub

    ''' <summary>
    ''' Loads only the active categories for the current id_cliente_ws. SelectedValue becomes the
    ''' "Codigo" column, which CargarGridFiltro reads directly from the combo.
    ''' </summary>
    Public Sub CargarCategorias()
        Dim svc = FentabexToolsServiceClientInstance.Instancia 'Creamos instancia singleton
        Try
            Dim cliente = FentabexToolsServiceClientInstance.Instancia
            Dim dts As New DataSet
            dts = cliente.SelectCategoriasActivas(id_cliente_ws)
            CBCategoria.DataSource = dts.Tables(0)
            CBCategoria.DisplayMember = "Categoria"
            CBCategoria.ValueMember = "Codigo"
        Catch tex As TimeoutException
            'No responde el servidor o hay muchos usuarios
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Hide()
            svc.Abort()
        Catch ex As ServiceModel.FaultException
            'Se cae el servidor o la Base
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Hide()
            svc.Abort()
        Catch ex As ServiceModel.CommunicationException
            'No hay comunicacion con el servidor
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Hide()
            svc.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the active suppliers. SelectedValue is the "cedula" column, passed unchanged to the
    ''' history query.
    ''' </summary>
    Public Sub CargarProveedores()
        Dim svc = FentabexToolsServiceClientInstance.Instancia 'Creamos instancia singleton
        Try
            Dim cliente = FentabexToolsServiceClientInstance.Instancia
            Dim dts As New DataSet
            dts = cliente.SelectProveedoresActivos(id_cliente_ws)
            CBProveedor.DataSource = dts.Tables(0)
            CBProveedor.DisplayMember = "proveedor"
            CBProveedor.ValueMember = "cedula"
        Catch tex As TimeoutException
            'No responde el servidor o hay muchos usuarios
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Hide()
            svc.Abort()
        Catch ex As ServiceModel.FaultException
            'Se cae el servidor o la Base
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Hide()
            svc.Abort()
        Catch ex As ServiceModel.CommunicationException
            'No hay comunicacion con el servidor
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Hide()
            svc.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Hands the grid to the shared DATAGRIDVIEW_TO_EXCEL helper, so the export holds whatever the
    ''' last query bound to DGVEntradaSalida.
    ''' </summary>
    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        DATAGRIDVIEW_TO_EXCEL(DGVEntradaSalida)
    End Sub

    ''' <summary>
    ''' Styling applies only below 100 lines. With 99 lines the cells are centred and rows alternate
    ''' colorDGPRI and colorDGSEG; with 100 or more the grid is left untouched.
    ''' </summary>
    Public Sub CargarEstilosGrids(ByVal cantlineas As Integer)

        If cantlineas < 100 Then

            DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'Sentido nombre columnas
            DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'Sentido de la informacion

            DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        End If

    End Sub

    ''' <summary>
    ''' Location, supplier and category are not parameters. They are read from the combos'
    ''' SelectedValue at call time, so those combos must already be bound when a search runs.
    ''' </summary>
    Public Sub CargarGridFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String,
                                Moneda As String, FiltroCodiPro As String)
        Dim svc = FentabexToolsServiceClientInstance.Instancia 'Creamos instancia singleton

        Try

            Dim cliente = FentabexToolsServiceClientInstance.Instancia
            Dim dtsEntrantes As New DataSet
            ' The result is read by index and must hold at least four tables. Table 0 holds the
            ' movement rows, 1 the product name and stock, 2 the outgoing total and 3 the incoming
            ' total.
            dtsEntrantes = cliente.SelecthistoricoMoviProductos(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro,
                                                            CBUbicacLocaliza.SelectedValue, CBProveedor.SelectedValue, CBCategoria.SelectedValue)

            'Settear grid
            DGVEntradaSalida.DataSource = dtsEntrantes.Tables(0)

            Dim cantactual As Decimal = 0


            If dtsEntrantes.Tables(1).Rows.Count <> 0 Then

                lblNombreProducto.Text = "Nombre: " & dtsEntrantes.Tables(1).Rows(0).Item("nombre").ToString()
                ' Only the first row of table 1 is used; "N2" shows two decimals with group
                ' separators.
                lblcantactual.Text = "Existencia Actual: " & CDec(dtsEntrantes.Tables(1).Rows(0).Item("existencia_actual")).ToString("N2")

                ' Formatting with "N2" and converting back rounds the stock to two decimals, so
                ' 7.456 becomes 7.46.
                cantactual = CDec(CDec(dtsEntrantes.Tables(1).Rows(0).Item("existencia_actual")).ToString("N2"))

            Else

                ' An empty product table is reported as not found, and the stock label is cleared.
                lblNombreProducto.Text = "NO ENCONTRADO "
                lblcantactual.Text = ""

            End If

            'informacion cantidad salidas
            If dtsEntrantes.Tables(2).Rows.Count <> 0 Then

                LBLCANTSALIENTE.Text = "Cantidad Salidas: " & CDec(dtsEntrantes.Tables(2).Rows(0).Item("CantSaliente")).ToString("N2")
                Dim clicl As Decimal = CDec(CDec(dtsEntrantes.Tables(2).Rows(0).Item("CantSaliente")).ToString("N2"))

            Else

                ' No outgoing row is shown as a zero quantity rather than leaving the previous
                ' value.
                LBLCANTSALIENTE.Text = "Cantidad Salidas: 0 "

            End If

            'informacion cantidad entradas
            If dtsEntrantes.Tables(3).Rows.Count <> 0 Then

                LBLCANTENTRA.Text = "Cantidad Entradas: " & CDec(dtsEntrantes.Tables(3).Rows(0).Item("CantEntrante")).ToString("N2")
                Dim clicl As Decimal = CDec(CDec(dtsEntrantes.Tables(3).Rows(0).Item("CantEntrante")).ToString("N2"))

            Else

                ' No incoming row is treated the same way, showing zero.
                LBLCANTENTRA.Text = "Cantidad Entradas: 0 "

            End If

            ' With an empty code the labels are still filled above but hidden. Any non-empty code,
            ' even one that is not found, makes them visible, so "NO ENCONTRADO" can appear.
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

        Catch tex As TimeoutException
            'No responde el servidor o hay muchos usuarios
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Hide()
            svc.Abort()
        Catch ex As ServiceModel.FaultException
            'Se cae el servidor o la Base
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Hide()
            svc.Abort()
        Catch ex As ServiceModel.CommunicationException
            'No hay comunicacion con el servidor
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Hide()
            svc.Abort()
        End Try


    End Sub

    ''' <summary>
    ''' The condition, currency and location combos are filled through shared helpers that receive
    ''' the combo itself. Categories and suppliers use this form's own loaders. The search handlers
    ''' call SelectedValue.ToString on the condition and currency combos, so both need a selection
    ''' before a query.
    ''' </summary>
    Private Sub frmReportES_Load(sender As Object, e As EventArgs) Handles Me.Load

        CargarComboCondicionVenta(CBCondicionVenta)
        Utils.CargarMonedas(CbMoneda)
        CargarLocalizacionesActivas(CBUbicacLocaliza, True)
        CargarCategorias()
        CargarProveedores()

    End Sub


    ''' <summary>
    ''' The labels are cleared before the call, so a failed call does not leave the previous
    ''' product's name and stock on screen.
    ''' </summary>
    Private Sub btn_mirar_Click(sender As Object, e As EventArgs) Handles btn_mirar.Click
        lblcantactual.Text = ""
        lblNombreProducto.Text = ""

        ' Dates are sent as dd/MM/yyyy text, and only the date part of each picker is included.
        CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)

    End Sub

    Private Sub txtCodProd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodProd.KeyPress

        ' Character 13 is Enter, which runs the same query as the button. Unlike the button, it
        ' does not clear the labels first.
        If (Asc(e.KeyChar) = 13) Then

            CargarGridFiltro(id_cliente_ws, DTPFechaIni.Value.ToString("dd/MM/yyyy"), DTPFechaFin.Value.ToString("dd/MM/yyyy"), CBCondicionVenta.SelectedValue.ToString, CbMoneda.SelectedValue.ToString, txtCodProd.Text)
            ' Focus goes back to the code box so another code can be typed and submitted with
            ' Enter.
            txtCodProd.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Opens the product search modally, then copies the chosen code and location from its valuePro
    ''' and valueLocali properties into the filters.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click

        Dim FRM As frmBusquedaProdu
        FRM = New frmBusquedaProdu
        FRM.ShowDialog()

        txtCodProd.Text = FRM.valuePro

        ' When the dialog returns no location, an empty string is assigned instead of Nothing.
        If String.IsNullOrEmpty(FRM.valueLocali) Then
            CBUbicacLocaliza.SelectedValue = ""
        Else
            CBUbicacLocaliza.SelectedValue = FRM.valueLocali
        End If
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here after its
        ' values are read.
        FRM.Dispose()

    End Sub
End Class
