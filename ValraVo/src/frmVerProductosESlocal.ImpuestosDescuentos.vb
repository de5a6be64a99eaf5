' Loads a product's taxes, price-change history and discounts into grids, copies a clicked grid
' row back into the edit controls, saves discounts and composite-product child lines, and fills
' the whole edit view for an existing product. CargarEditarPRO is the entry point: it fills the
' lookup lists, sets the controls from its string arguments, loads the tax and discount grids,
' then derives the sale price from cost and margin and the final prices through
' ObtenerPrecioConDescuentos followed by ObtenerPrecioConImpuestos. Service calls share one error
' pattern: timeout, fault or communication errors show a message and hide the form, and most
' handlers also abort the shared client instance. Form-level state such as id_cliente_ws, Usuario,
' ZonaHoraria, flag, frmEditar and ExistenciaAnterior is read or set here and shared with the rest
' of the class.
Imports System.ServiceModel


Partial Public Class frmVerProductosESlocal
    Inherits System.Windows.Forms.Form

    'validaciones

    'validacion producto


    'carga de los impuestos del producto
    Public Sub CargarImpuestosProductos(id_cliente_ws As Integer, codigo_producto As String)

        ' Taxes are read through the local data access class; exceptions other than the three
        ' caught types reach the caller, and these handlers hide the form without aborting any
        ' client.
        Try
            Dim ServicioFentabex As New AccesoLocalDB.FentabexToolsServiceLocal

            Dim DS As New DataSet
            DS = ServicioFentabex.SelectImpuestoPV(id_cliente_ws, codigo_producto)

            ' Only the first table of the returned DataSet is bound, so an empty result leaves an
            ' empty grid.
            DGVImpuestos.DataSource = DS.Tables(0)

        Catch eTimeOut As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
        End Try

    End Sub
    'carga de los historicos de cambios de precio por producto (catalogo)
    Public Sub CargarHistoricoCambioPrecioProducto(id_cliente_ws As Integer, codigo_producto As String, nom_localizacion As String)

        ' The client is taken outside the Try so that every catch block below can reach it and
        ' abort it.
        Dim ServicioInstancia = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ServicioFentabex = FentabexToolsServiceClientInstance.Instancia

            Dim DS As New DataSet
            ' History rows are filtered by location name as well as by product code.
            DS = ServicioFentabex.SelectHistCambiosPrecioProducto(id_cliente_ws, codigo_producto, nom_localizacion)

            DGVHistoricoCam.DataSource = DS.Tables(0)

        Catch eTimeOut As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ServicioInstancia.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ServicioInstancia.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ServicioInstancia.Abort()
        End Try

    End Sub
    ''' <summary>
    ''' Copies the double-clicked tax row into the tax editor, relying on fixed column positions: 1
    ''' the code compared with "07" and "08", 2 the text shown in drpImpuestos, 4 the active flag, 6
    ''' the rate percentage and 7 the rate code. Reordering the columns returned by SelectImpuestoPV
    ''' would break this mapping.
    ''' </summary>
    Private Sub DGVImpuestos_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVImpuestos.CellContentDoubleClick

        ' Skips the copy when the grid has no rows.
        If DGVImpuestos.RowCount() <> 0 Then

            Dim Row As Integer
            Dim value1, value2
            Dim selectedRow As DataGridViewRow
            Row = DGVImpuestos.CurrentCell.RowIndex
            selectedRow = DGVImpuestos.Rows(Row)

            Dim codigoTarifa, TarifaPorcen

            codigoTarifa = selectedRow.Cells(7).Value
            TarifaPorcen = selectedRow.Cells(6).Value
            value1 = selectedRow.Cells(1).Value
            value2 = selectedRow.Cells(2).Value

            drpImpuestos.Text = value2

            ' Setting Text in code does not raise SelectionChangeCommitted, so the handler is
            ' called directly, and it must run before the rate controls are filled below.
            drpImpuestos_SelectionChangeCommitted(sender, e)

            ' Only codes "07" and "08" with a non-empty rate code restore the IVA factor and rate;
            ' for every other tax those two controls are left untouched.
            If (value1 = "07" Or value1 = "08") And codigoTarifa <> String.Empty Then
                CBFactorIVA.SelectedValue = codigoTarifa
                txtTarifa.Text = TarifaPorcen
            End If

            ' The cell value is assigned to CheckState, so it must convert to 0, 1 or 2
            ' (Unchecked, Checked, Indeterminate).
            Ckb_indImpuestoActivo.CheckState = selectedRow.Cells(4).Value


        End If

    End Sub
    'boton que llama el procedimiento de descuentos
    Private Sub btnProcesarDescu_Click(sender As Object, e As EventArgs) Handles btnProcesarDescu.Click
        'instancia del servicio 
        Dim servicioInstancia = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim ServicioFentabex As New AccesoLocalDB.FentabexToolsServiceLocal

            ' ValidarDescuentos sets validacionDesc and RspuestaValidacion, which are read right
            ' after it; a failed validation stops before any service call.
            ValidarDescuentos()
            If validacionDesc = False Then
                MsgBox(RspuestaValidacion)
                Exit Sub
            End If
            ' The discount fields go as text, with the check state and the selected location
            ' value; a False result closes the form rather than hiding it.
            If ServicioFentabex.ProcesoDescuentoPV(id_cliente_ws, txtcodigoPro.Text, txtdescuento.Text, txttarifadescuento.Text, ck_inddescuento.CheckState, CBUbicacion.SelectedValue.ToString, Usuario, ZonaHoraria) = False Then

                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()

            Else
                ' After a save the grid is reloaded and prices recomputed: sale price = cost +
                ' cost × margin / 100, so cost 1000 with margin 25 gives 1250, then discounts and
                ' taxes are applied and the result is shown with two decimals.
                CargarDescuentoPV(id_cliente_ws, txtcodigoPro.Text)
                ' Empty cost or margin are written back as 0 so the CDec calls below do not fail
                ' on an empty string.
                If txtPrecioCompra.Text = "" Then
                    txtPrecioCompra.Text = 0
                End If
                If txtutilidad.Text = "" Then
                    txtutilidad.Text = 0
                End If
                flag = False
                ' Unlike CargarEditarPRO, this sale price is not formatted with N5, so it keeps
                ' whatever scale the Decimal division produces.
                txtprecioVenta.Text = CDec(txtPrecioCompra.Text) + (CDec(txtPrecioCompra.Text) * CDec(txtutilidad.Text) / 100)
                txtprecioFinal.Text = ObtenerPrecioConDescuentos(txtprecioVenta.Text)
                txtprecioFinal.Text = CDec(ObtenerPrecioConImpuestos(txtprecioFinal.Text)).ToString("N2")
            End If

        Catch eTimeOut As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            servicioInstancia.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            servicioInstancia.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            servicioInstancia.Abort()
        End Try


    End Sub

    'SOLO MYSQL
    Public Sub CargarDescuentoPV(id_cliente_ws As Integer, codigo_producto As String)

        ' Discounts are read through the local data access class, while the shared client is only
        ' used by the catch blocks.
        Dim servicioInstancia = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim ServicioFentabex As New AccesoLocalDB.FentabexToolsServiceLocal

            Dim DS As New DataSet
            DS = ServicioFentabex.SelectDescuentoPV(id_cliente_ws, codigo_producto)
            DGVDescuento.DataSource = DS.Tables(0)

        Catch eTimeOut As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            servicioInstancia.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            servicioInstancia.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            servicioInstancia.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Copies the double-clicked discount row into the editor: column 0 is the discount, 1 the
    ''' rate, 2 the active flag as a CheckState value.
    ''' </summary>
    Private Sub DGVDescuento_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVDescuento.CellContentDoubleClick

        If DGVDescuento.RowCount() <> 0 Then
            Dim Row As Integer
            Dim value1, value2
            Dim selectedRow As DataGridViewRow
            Row = DGVDescuento.CurrentCell.RowIndex
            selectedRow = DGVDescuento.Rows.Item(Row)
            value1 = selectedRow.Cells(0).Value
            value2 = selectedRow.Cells(1).Value

            txtdescuento.Text = value1
            txttarifadescuento.Text = value2
            ck_inddescuento.CheckState = selectedRow.Cells(2).Value

        End If
    End Sub
    ''' <summary>
    ''' The lookup lists are filled first because assigning SelectedValue to a bound combo only
    ''' selects an item once its list is loaded.
    ''' </summary>
    Public Sub CargarEditarPRO(txtcodigoPr As String, txtnombre As String, PcbtipoCodigo As String, PdrpProveedores As String, PCBTipoPro As String, PCBCategoria As String, PCBUbicacion As String, PCBUnidadMedida As String, PCBMedidaInternaPro As String, PtxttamanoPro As String, PtxtexistenciaActual As String, PtxtCantMinima As String, PtxtUnidadReponer As String, PtxtPrecioCompra As String, Ptxtutilidad As String, PtxtprecioVenta As String, PtxtprecioVenta2 As String, PtxtprecioVenta3 As String, Pind_UltimoPrecioCompra As String, PtxtdescripPro As String, PCkbIndActivoProducto As String, PCkbIndProductoCompuesto As String, PtxtCodigoCabys As String)

        Call CargarTipoCodigo()
        Call CargarProveedoresActivos()
        Call CargarCategoriasActivas()
        Call CargarTipoProductoHacienda()
        Call CargarLocalizacionPVActivas()
        Call CargarUnidadesMedidaHacienda()
        Call CargarUnidadMedidasInternasActivas()
        Call CargarImpuestosHacienda()
        CargarFactoresIVA()


        txtcodigoPro.Text = txtcodigoPr.ToString
        txtnombreP.Text = txtnombre.ToString
        cbtipoCodigo.SelectedValue = PCBTipoPro
        drpProveedores.SelectedValue = PdrpProveedores.ToString
        CBTipoPro.SelectedValue = PcbtipoCodigo
        CBCategoria.SelectedValue = PCBCategoria
        CBUbicacion.Text = PCBUbicacion.ToString
        ' The unit's id goes as a number: Mono's ComboBox, unlike Windows', does not convert "9" to the list's 9.
        CBUnidadMedida.SelectedValue = CInt(PCBUnidadMedida)

        'HOMOLOGACION
        tabHomologacion = Me.TabControl1.TabPages("TabHomologacionProducto")

        ' "1" marks a composite product, which is then locked. Changing Checked raises
        ' ChkProductoCompuesto_CheckedChanged, which zeroes stock, minimum and reorder quantity,
        ' so this must stay before those fields are loaded below or the loaded values would be
        ' overwritten.
        ChkProductoCompuesto.Checked = PCkbIndProductoCompuesto = "1"
        If ChkProductoCompuesto.Checked Then
            ChkProductoCompuesto.Enabled = False
        End If

        CBMedidaInternaPro.SelectedValue = PCBMedidaInternaPro.ToString
        txttamanoPro.Text = PtxttamanoPro.ToString
        txtexistenciaActual.Text = PtxtexistenciaActual.ToString
        ' Keeps the stock value as loaded, before any edit by the user.
        ExistenciaAnterior = txtexistenciaActual.Text
        txtCantMinima.Text = PtxtCantMinima.ToString
        txtUnidadReponer.Text = PtxtUnidadReponer.ToString
        txtPrecioCompra.Text = PtxtPrecioCompra.ToString
        txtutilidad.Text = Ptxtutilidad.ToString
        txtprecioVenta.Text = PtxtprecioVenta.ToString
        txtPrecioVenta2.Text = PtxtprecioVenta2.ToString
        txtPrecioVenta3.Text = PtxtprecioVenta3.ToString
        If Pind_UltimoPrecioCompra.ToString = "1" Then
            ind_UltimoPrecioCompra.Checked = True
        Else
            ind_UltimoPrecioCompra.Checked = False
        End If
        txtdescripPro.Text = PtxtdescripPro.ToString
        If PCkbIndActivoProducto.ToString = "1" Then
            CkbIndActivoProducto.Checked = True
        Else
            CkbIndActivoProducto.Checked = False
        End If

        ' Both tabs are enabled only once a product is being edited, just before their grids are
        ' loaded.
        Tabimpuestos.Enabled = True
        TabdesPro.Enabled = True
        CargarImpuestosProductos(id_cliente_ws, txtcodigoPr.ToString)
        CargarDescuentoPV(id_cliente_ws, txtcodigoPr.ToString)
        ' The store tab is loaded only when the connection mode is not "SINCONEXION".
        If ModoConexion <> "SINCONEXION" Then
            CargarTabTiendaVirtual("")
        End If

        'mostrar precio final aso principal
        If txtPrecioCompra.Text = "" Then
            txtPrecioCompra.Text = 0
        End If
        If txtutilidad.Text = "" Then
            txtutilidad.Text = 0
        End If
        ' N5 uses the current culture, so cost 1000 with margin 12.5 shows as "1,125.00000" under
        ' an en-US culture; CDec in the price helpers parses it back with the same culture.
        txtprecioVenta.Text = (CDec(txtPrecioCompra.Text) + (CDec(txtPrecioCompra.Text) * CDec(txtutilidad.Text) / 100)).ToString("N5")
        txtprecioFinal.Text = ObtenerPrecioConDescuentos(txtprecioVenta.Text)
        txtprecioFinal.Text = CDec(ObtenerPrecioConImpuestos(txtprecioFinal.Text)).ToString("N2")


        'sacar precios con impuestos
        precioVenta2ConIVA.Text = ObtenerPrecioConDescuentos(txtPrecioVenta2.Text)
        ' Prices 2 and 3 go through the same discount-then-tax chain as the main price, but start
        ' from their loaded values rather than from cost and margin.
        precioVenta2ConIVA.Text = CDec(ObtenerPrecioConImpuestos(precioVenta2ConIVA.Text)).ToString("N2")
        precioVenta3ConIVA.Text = ObtenerPrecioConDescuentos(txtPrecioVenta3.Text)
        precioVenta3ConIVA.Text = CDec(ObtenerPrecioConImpuestos(precioVenta3ConIVA.Text)).ToString("N2")

        tbxCodigoCabys.Text = PtxtCodigoCabys

        ' Set last, after every control and grid has been filled.
        frmEditar = True


    End Sub

    ''' <summary>
    ''' Carga datos para editar en la pestaña de Descuentos 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DGVDescuento_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVDescuento.CellContentClick
        ' A single click reuses the double-click handler, so one click is enough to load a
        ' discount row.
        DGVDescuento_CellContentDoubleClick(sender, e)
    End Sub
    ''' <summary>
    ''' Every toggle, including the one raised from CargarEditarPRO, resets the three quantities to
    ''' 0; a composite product shows the suggested-price controls and hides the last-purchase-price
    ''' option.
    ''' </summary>
    Private Sub ChkProductoCompuesto_CheckedChanged(sender As Object, e As EventArgs) Handles ChkProductoCompuesto.CheckedChanged
        txtexistenciaActual.Text = 0
        txtCantMinima.Text = 0
        txtUnidadReponer.Text = 0
        'habilitar/deshabilitar controles cuando estado de productoCompuesto es nuevo
        txtexistenciaActual.Enabled = Not ChkProductoCompuesto.Checked
        txtPrecioSugerido.Visible = ChkProductoCompuesto.Checked
        lblPrecioSugerido.Visible = ChkProductoCompuesto.Checked
        btnUtilizarPrecioSugerido.Visible = ChkProductoCompuesto.Checked
        ind_UltimoPrecioCompra.Visible = Not ChkProductoCompuesto.Checked
    End Sub
    ''' <summary>
    ''' Escape reopens child entry for a new line, and F1 runs the same search as the search button.
    ''' </summary>
    Private Sub frmVerProductosESlocal_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.Escape
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                btn_productoCompuesto_quitar.Enabled = False
                btn_prodCompuesto_agregar.Enabled = True
            Case Keys.F1
                btn_buscar_Click(sender, e)
        End Select
    End Sub

    'Comportamiento al presionar el boton buscar
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        ' The modal search returns valuePro, which is compared with the current product to block
        ' making it a child of itself.
        Dim frmBusquedaProduFactUbicacion As frmBusquedaProduFactUbica = New frmBusquedaProduFactUbica
        '' Generar select de productos que posean ubicacion
        'Buscar mediante el campo descripcion nombre o codigo, 

        frmBusquedaProduFactUbicacion.ShowDialog()
        If frmBusquedaProduFactUbicacion.valuePro = txtcodigoPro.Text Then
            MsgBox("No se puede asignar el producto actual como hijo de si mismo.")
        Else
            txtcodpro.Text = frmBusquedaProduFactUbicacion.valuePro
            ' The child line takes the parent's selected location.
            txtLocalizacionProductoHijo.Text = CBUbicacion.SelectedValue
            btn_prodCompuesto_agregar.Enabled = True
            btn_productoCompuesto_quitar.Enabled = False
            txtcodpro.Enabled = True
            txtCantidad.Enabled = True
            txtCantidad.Text = ""
            txtCantidad.Select()
        End If

    End Sub
    'SOLO MYSQL
    Private Sub btn_prodCompuesto_agregar_Click(sender As Object, e As EventArgs) Handles btn_prodCompuesto_agregar.Click

        Dim ServicioFentabex = FentabexToolsServiceClientInstance.Instancia

        Try
            ' The self-reference check is repeated because txtcodpro can also be typed by hand.
            If txtcodpro.Text = txtcodigoPro.Text Then
                MsgBox("No se puede asignar el producto actual como hijo de si mismo.")
            Else

                Dim ServicioFentabexWS = FentabexToolsServiceClientInstance.Instancia
                ValidarCamposProducto()
                If validacionPro = False Then
                    MsgBox(RspuestaValidacionPro)
                    Exit Sub
                End If

                ' Parent and child are both sent with the location text of CBUbicacion, and the
                ' quantity is parsed as Decimal from the text box.
                Dim ResultadoTransaccion = ServicioFentabexWS.ProcesoDetalleProductoCompuesto(id_cliente_ws, txtcodigoPro.Text, CBUbicacion.Text, txtcodpro.Text, CBUbicacion.Text, Decimal.Parse(txtCantidad.Text), Usuario, ZonaHoraria)

                ' Only the exact text "EXITO" counts as success; any other result is shown to the
                ' user as the message.
                If ResultadoTransaccion.ToString = "EXITO" Then

                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    ' On success the child list is reloaded and focus returns to the code box for
                    ' the next entry.
                    CargarProductosProductoCompuesto(id_cliente_ws, CBUbicacion.Text, txtcodigoPro.Text)
                    txtcodpro.Focus()

                Else
                    MsgBox("MENSAJE:" + ResultadoTransaccion.ToString())
                End If
            End If

        Catch eTimeOut As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            ServicioFentabex.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            ServicioFentabex.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            ServicioFentabex.Abort()
        End Try
    End Sub

End Class
