' Maintains a product's taxes, discounts and composite-product children, and loads an existing
' product into the form for editing. Saving a tax or discount sends the form values to the web
' service, reloads that grid, then rebuilds the sale price from purchase cost and margin. The
' final price applies the discount step first and the tax step second. CargarEditarPRO fills the
' lookup lists, copies the product's values into the controls, loads its grids and prices, and
' sets frmEditar last. Every service call handles timeout, fault and communication errors the same
' way: message, hide the form, abort the shared client.
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Partial Public Class frmVerProductosES
    Inherits System.Windows.Forms.Form


    Private Sub btnproImpuest_Click(sender As Object, e As EventArgs) Handles btnproImpuest.Click
        ' clienteWs is taken before the Try so the Catch blocks can reach it to call Abort.
        Dim clienteWs As FentabexToolsServiceClient
        clienteWs = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Tools As FentabexToolsServiceClient
            Tools = FentabexToolsServiceClientInstance.Instancia


            ' Validation runs before any service call; its outcome is read from
            ' validacionImpuestos, and RspuestaValidacion holds the text shown when it fails.
            ValidarCamposImpuestos()
            If (validacionImpuestos = False) Then
                MsgBox(RspuestaValidacion)
            ElseIf (Tools.ProcesoImpuestoPV(id_cliente_ws, txtcodigoPro.Text, drpImpuestos.SelectedValue.ToString, CBFactorIVA.SelectedValue.ToString, CInt(Ckb_indImpuestoActivo.CheckState), Usuario, ZonaHoraria) = False) Then
                ' A False return from ProcesoImpuestoPV closes the form. The active flag was sent
                ' as the integer value of its CheckState: 0 unchecked, 1 checked, 2 indeterminate.
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                ' The tax grid is reloaded before the prices are rebuilt.
                CargarImpuestosProductos(id_cliente_ws, txtcodigoPro.Text)
                ' Empty price and margin boxes become 0 so the CDec conversions below do not throw
                ' on an empty string.
                If txtPrecioCompra.Text = "" Then
                    txtPrecioCompra.Text = 0
                End If
                If txtutilidad.Text = "" Then
                    txtutilidad.Text = 0
                End If
                flag = False
                'obteniendo el precio de venta
                txtprecioVenta.Text = CDec(txtPrecioCompra.Text) + (CDec(txtPrecioCompra.Text) * CDec(txtutilidad.Text) / 100)

                'obtiene el precio final ya con impuestos y descuentos
                txtprecioFinal.Text = ObtenerPrecioConDescuentos(txtprecioVenta.Text)

                ' Worked example: purchase 1000 with margin 25 gives a sale price of 1000 +
                ' 1000*25/100 = 1250. That value goes through the discount step, then the tax
                ' step, and is shown with two decimals and group separators of the current
                ' culture.
                txtprecioFinal.Text = CDec(ObtenerPrecioConImpuestos(txtprecioFinal.Text)).ToString("N2")
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort drops the channel outright instead of closing it, since a faulted WCF channel
            ' cannot be closed gracefully. FaultException derives from CommunicationException, so
            ' its Catch must stay above the CommunicationException one or it would never run.
            clienteWs.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()

        End Try


    End Sub


    ''' <summary>
    ''' Replaces the tax grid's binding with the first table of the DataSet the service returns for
    ''' this client and product code; any further tables are ignored.
    ''' </summary>
    Public Sub CargarImpuestosProductos(id_cliente_ws As Integer, codigo_producto As String)
        Dim clienteWs As FentabexToolsServiceClient
        clienteWs = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Tools As FentabexToolsServiceClient
            Tools = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = Tools.SelectImpuestoPV(id_cliente_ws, codigo_producto)
            'inserta todos los datos de la tabla en el DataGridView
            DGVImpuestos.DataSource = ds.Tables(0)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()

        End Try

    End Sub
    ''' <summary>
    ''' Binds the price-change history for one product at one location; CargarEditarPRO passes the
    ''' selected value of CBUbicacion as the location.
    ''' </summary>
    Public Sub CargarHistoricoCambioPrecioProducto(id_cliente_ws As Integer, codigo_producto As String, nom_localizacion As String)
        Dim clienteWs As FentabexToolsServiceClient
        clienteWs = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Tools As FentabexToolsServiceClient
            Tools = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = Tools.SelectHistCambiosPrecioProducto(id_cliente_ws, codigo_producto, nom_localizacion)
            'inserta todos los datos de la tabla en el DataGridView
            DGVHistoricoCam.DataSource = ds.Tables(0)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Copies the selected tax row back into the tax editing controls so it can be changed and
    ''' saved again.
    ''' </summary>
    Private Sub DGVImpuestos_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVImpuestos.CellContentDoubleClick
        ' RowCount is compared with Nothing, which for an Integer is 0, so an empty grid makes the
        ' double-click do nothing.
        If DGVImpuestos.RowCount = Nothing Then

        Else
            Dim indiceFila As Integer
            indiceFila = DGVImpuestos.CurrentCell.RowIndex
            ' traer la fila mediante el indice
            Dim fila As DataGridViewRow
            fila = DGVImpuestos.Rows(indiceFila)

            Dim id_Tarifa_old As Object
            Dim Tarifa_old As Object
            Dim CodigoTipoImp As Object
            Dim NomTipoImp As Object

            ' Cells are read by position: 1 is the tax code, 2 its name, 4 the active flag, 6 the
            ' rate and 7 the rate id. Reordering the columns the service returns would break this
            ' mapping.
            id_Tarifa_old = fila.Cells(7).Value
            Tarifa_old = fila.Cells(6).Value
            CodigoTipoImp = fila.Cells(1).Value ' fill the ID
            NomTipoImp = fila.Cells(2).Value ' fill the related name
            drpImpuestos.Text = NomTipoImp
            ' Setting Text in code does not raise SelectionChangeCommitted, which only fires on
            ' user changes, so the handler is called directly to refresh the controls that depend
            ' on the tax type.
            drpImpuestos_SelectionChangeCommitted(sender, e)
            ' Only codes "07" and "08" with a non-empty stored rate id restore the saved factor
            ' and rate; for other codes CBFactorIVA and txtTarifa keep whatever the handler left.
            If (CodigoTipoImp = "07" Or CodigoTipoImp = "08") And id_Tarifa_old <> String.Empty Then
                CBFactorIVA.SelectedValue = id_Tarifa_old
                txtTarifa.Text = Tarifa_old
            End If
            ' The cell value is converted to a CheckState, so it must hold 0, 1 or 2.
            Ckb_indImpuestoActivo.CheckState = fila.Cells(4).Value


        End If

    End Sub
    ''' <summary>
    ''' Saves a discount the same way the tax button saves a tax: validate, call the service, reload
    ''' the discount grid, then rebuild sale and final prices.
    ''' </summary>
    Private Sub btnProcesarDescu_Click(sender As Object, e As EventArgs) Handles btnProcesarDescu.Click
        Dim clienteWs As FentabexToolsServiceClient
        clienteWs = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Tools As FentabexToolsServiceClient
            Tools = FentabexToolsServiceClientInstance.Instancia

            ' ValidarDescuentos reports through validacionDesc, and shares RspuestaValidacion for
            ' its message with tax validation.
            ValidarDescuentos()
            If (validacionDesc = False) Then
                MsgBox(RspuestaValidacion)
            ElseIf (Tools.ProcesoDescuentoPV(id_cliente_ws, txtcodigoPro.Text, txtdescuento.Text, txttarifadescuento.Text, CInt(ck_inddescuento.CheckState), Usuario, ZonaHoraria) = False) Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                ' After a successful save, the discount grid is reloaded before the prices are
                ' rebuilt.
                CargarDescuentoPV(id_cliente_ws, txtcodigoPro.Text)
                If txtPrecioCompra.Text = "" Then
                    txtPrecioCompra.Text = 0
                End If
                If txtutilidad.Text = "" Then
                    txtutilidad.Text = 0
                End If
                flag = False
                'obteniendo el precio de venta
                txtprecioVenta.Text = CDec(txtPrecioCompra.Text) + (CDec(txtPrecioCompra.Text) * CDec(txtutilidad.Text) / 100)
                'obtiene el precio final ya con impuestos y descuentos
                txtprecioFinal.Text = ObtenerPrecioConDescuentos(txtprecioVenta.Text)

                txtprecioFinal.Text = CDec(ObtenerPrecioConImpuestos(txtprecioFinal.Text)).ToString("N2")

            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()

        End Try


    End Sub
    ''' <summary>
    ''' Binds the first table returned by SelectDescuentoPV for this client and product to the
    ''' discount grid.
    ''' </summary>
    Public Sub CargarDescuentoPV(id_cliente_ws As Integer, codigo_producto As String)
        Dim clienteWs As FentabexToolsServiceClient
        clienteWs = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Tools As FentabexToolsServiceClient
            Tools = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ds = Tools.SelectDescuentoPV(id_cliente_ws, codigo_producto)
            'inserta todos los datos de la tabla en el DataGridView
            DGVDescuento.DataSource = ds.Tables(0)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Copies columns 0, 1 and 2 of the selected discount row into the description, rate and
    ''' active-flag controls. Column 2 must hold a CheckState value.
    ''' </summary>
    Private Sub DGVDescuento_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVDescuento.CellContentDoubleClick
        If DGVDescuento.RowCount = Nothing Then

        Else
            Dim indiceFila As Integer
            indiceFila = DGVDescuento.CurrentCell.RowIndex
            ' traer la fila mediante el indice
            Dim fila As DataGridViewRow
            fila = DGVDescuento.Rows(indiceFila)
            'trae todas las filas de todas las columnas en las cajas correspondientes
            txtdescuento.Text = fila.Cells(0).Value
            txttarifadescuento.Text = fila.Cells(1).Value
            ck_inddescuento.CheckState = fila.Cells(2).Value
        End If
    End Sub

    ''' <summary>
    ''' Called to open an existing product for editing. The lookup lists are loaded first so that
    ''' the SelectedValue and Text assignments below can match existing items.
    ''' </summary>
    Public Sub CargarEditarPRO(txtcodigoPr As String, txtnombre As String,
                               PcbtipoCodigo As String,
                               PdrpProveedores As String,
                               PCBTipoPro As String,
                               PCBCategoria As String,
                               PCBUbicacion As String, PCBUnidadMedida As String,
                               PCBMedidaInternaPro As String, PtxttamanoPro As String, PtxtexistenciaActual As String,
                               PtxtCantMinima As String,
                               PtxtUnidadReponer As String, PtxtPrecioCompra As String,
                               Ptxtutilidad As String,
                               PtxtprecioVenta As String, PtxtprecioVenta2 As String, PtxtprecioVenta3 As String, Pind_UltimoPrecioCompra As String,
                               PtxtdescripPro As String,
                               PCkbIndActivoProducto As String,
                               PCkbIndProductoCompuesto As String,
                               PtxtCodigoCabys As String)

        CargarTipoCodigo()
        CargarProveedoresActivos()
        CargarCategoriasActivas()
        CargarTipoProductoHacienda()
        CargarLocalizacionPVActivas()
        CargarUnidadesMedidaHacienda()
        CargarUnidadMedidasInternasActivas()
        CargarImpuestosHacienda()
        CargarFactoresIVA()

        txtcodigoPro.Text = txtcodigoPr.ToString()
        txtnombreP.Text = txtnombre.ToString()
        cbtipoCodigo.Text = PCBTipoPro.ToString()
        drpProveedores.SelectedValue = PdrpProveedores.ToString()
        CBTipoPro.Text = PcbtipoCodigo.ToString()
        CBCategoria.Text = PCBCategoria.ToString()
        CBUbicacion.Text = PCBUbicacion.ToString()
        CBUnidadMedida.Text = PCBUnidadMedida.ToString()

        ' Keeps a reference to the homologation tab page in tabHomologacion.
        tabHomologacion = TabControl1.TabPages("TabHomologacionProducto")
        ' The box is checked only when the flag is exactly "1", and once checked it is disabled,
        ' so an existing composite product cannot be turned back into a simple one here. Changing
        ' Checked raises the CheckedChanged handler, which zeroes the stock fields. Those fields
        ' are filled only afterwards, so this order keeps the loaded quantities.
        ChkProductoCompuesto.Checked = PCkbIndProductoCompuesto = "1"
        If ChkProductoCompuesto.Checked = True Then
            ChkProductoCompuesto.Enabled = False
        End If
        CBMedidaInternaPro.SelectedValue = PCBMedidaInternaPro.ToString()
        txttamanoPro.Text = PtxttamanoPro.ToString()
        txtexistenciaActual.Text = PtxtexistenciaActual.ToString()
        ' The stock value as loaded is kept in ExistenciaAnterior.
        ExistenciaAnterior = txtexistenciaActual.Text
        txtCantMinima.Text = PtxtCantMinima.ToString()
        txtUnidadReponer.Text = PtxtUnidadReponer.ToString()
        txtPrecioCompra.Text = PtxtPrecioCompra.ToString()
        txtutilidad.Text = Ptxtutilidad.ToString()
        txtprecioVenta.Text = PtxtprecioVenta.ToString()
        txtPrecioVenta2.Text = PtxtprecioVenta2.ToString()
        txtPrecioVenta3.Text = PtxtprecioVenta3.ToString()
        ' Only the string "1" checks the box; any other value leaves it unchecked.
        If Pind_UltimoPrecioCompra.ToString = "1" Then
            ind_UltimoPrecioCompra.Checked = True
        Else
            ind_UltimoPrecioCompra.Checked = False
        End If

        txtdescripPro.Text = PtxtdescripPro.ToString()
        If PCkbIndActivoProducto.ToString = "1" Then
            CkbIndActivoProducto.Checked = True
        Else
            CkbIndActivoProducto.Checked = False
        End If

        ' The tax and discount tabs are enabled only once a product is loaded.
        Tabimpuestos.Enabled = True
        TabdesPro.Enabled = True

        CargarImpuestosProductos(id_cliente_ws, txtcodigoPr.ToString)
        CargarDescuentoPV(id_cliente_ws, txtcodigoPr.ToString)
        CargarTabTiendaVirtual("")
        ' The sale price is recomputed from purchase cost and margin, overwriting the value copied
        ' from PtxtprecioVenta. It is shown with five decimals, so purchase 1000 and margin 25
        ' give 1,250.00000 under a culture that groups with commas.
        If txtPrecioCompra.Text = "" Then
            txtPrecioCompra.Text = 0
        End If
        If txtutilidad.Text = "" Then
            txtutilidad.Text = 0
        End If
        'obteniendo el precio de venta
        txtprecioVenta.Text = (CDec(txtPrecioCompra.Text) + (CDec(txtPrecioCompra.Text) * CDec(txtutilidad.Text) / 100)).ToString("N5")
        'obtiene el precio final ya con impuestos y descuentos
        txtprecioFinal.Text = ObtenerPrecioConDescuentos(txtprecioVenta.Text)
        txtprecioFinal.Text = CDec(ObtenerPrecioConImpuestos(txtprecioFinal.Text)).ToString("N2")

        ' Sale prices 2 and 3 are used as stored, with no margin applied. Each goes through the
        ' discount step, then the tax step, and is shown with two decimals.
        precioVenta2ConIVA.Text = ObtenerPrecioConDescuentos(txtPrecioVenta2.Text)
        'obtiene el precio final ya con impuestos y descuentos
        precioVenta2ConIVA.Text = CDec(ObtenerPrecioConImpuestos(precioVenta2ConIVA.Text)).ToString("N2")

        precioVenta3ConIVA.Text = ObtenerPrecioConDescuentos(txtPrecioVenta3.Text)
        'obtiene el precio final ya con impuestos y descuentos
        precioVenta3ConIVA.Text = CDec(ObtenerPrecioConImpuestos(precioVenta3ConIVA.Text)).ToString("N2")


        CargarGridProductosHomologacion()
        ' The price history is filtered by the value of the location selected above.
        CargarHistoricoCambioPrecioProducto(id_cliente_ws, txtcodigoPr.ToString(), CBUbicacion.SelectedValue)
        tbxCodigoCabys.Text = PtxtCodigoCabys
        ' frmEditar is set only after every control and grid has been loaded.
        frmEditar = True

    End Sub


    ''' <summary>
    ''' A single click on a discount cell's content runs the double-click handler, so either gesture
    ''' loads the row into the editing boxes.
    ''' </summary>
    Private Sub DGVDescuento_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVDescuento.CellContentClick
        Call DGVDescuento_CellContentDoubleClick(sender, e)
    End Sub

    ''' <summary>
    ''' Any change to the composite flag zeroes stock, minimum and reorder quantities. Stock entry
    ''' is disabled for composite products, while the suggested-price controls and the tab at index
    ''' 4 are shown or enabled only for them.
    ''' </summary>
    Private Sub ChkProductoCompuesto_CheckedChanged(sender As Object, e As EventArgs) Handles ChkProductoCompuesto.CheckedChanged
        txtexistenciaActual.Text = 0
        txtCantMinima.Text = 0
        txtUnidadReponer.Text = 0
        txtexistenciaActual.Enabled = Not ChkProductoCompuesto.Checked
        txtPrecioSugerido.Visible = ChkProductoCompuesto.Checked
        lblPrecioSugerido.Visible = ChkProductoCompuesto.Checked
        btnUtilizarPrecioSugerido.Visible = ChkProductoCompuesto.Checked
        ind_UltimoPrecioCompra.Visible = Not ChkProductoCompuesto.Checked
        TabControl1.TabPages.Item(4).Enabled = ChkProductoCompuesto.Checked
    End Sub

    ''' <summary>
    ''' Escape puts the child-product entry back into add mode with both input boxes enabled; F1
    ''' opens the product search.
    ''' </summary>
    Private Sub frmVerProductosES_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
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

    ''' <summary>
    ''' The search dialog is modal, so valuePro is read only after it closes. Picking the product
    ''' being edited is rejected, since a product cannot be its own child.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        Dim miProdBusquedaFac As New frmBusquedaProduFactUbica()
        miProdBusquedaFac.ShowDialog()
        If (miProdBusquedaFac.valuePro = txtcodigoPro.Text) Then
            MsgBox("No se puede asignar el producto actual como hijo de si mismo.")
        Else
            txtcodpro.Text = miProdBusquedaFac.valuePro
            ' The child product's location defaults to the current product's location.
            txtLocalizacionProductoHijo.Text = CBUbicacion.SelectedValue

            btn_prodCompuesto_agregar.Enabled = True
            btn_productoCompuesto_quitar.Enabled = False

            txtcodpro.Enabled = True
            txtCantidad.Enabled = True
            txtCantidad.Text = ""
            txtCantidad.Select()
        End If

    End Sub

    ''' <summary>
    ''' The self-reference check is repeated here because txtcodpro can also be typed directly,
    ''' bypassing the search dialog.
    ''' </summary>
    Private Sub btn_prodCompuesto_agregar_Click(sender As Object, e As EventArgs) Handles btn_prodCompuesto_agregar.Click
        Dim clienteWs As FentabexToolsServiceClient
        clienteWs = FentabexToolsServiceClientInstance.Instancia
        Try
            If txtcodpro.Text = txtcodigoPro.Text Then
                MsgBox("No se puede asignar el producto actual como hijo de si mismo.")
            Else
                Dim Tools As FentabexToolsServiceClient
                Tools = FentabexToolsServiceClientInstance.Instancia

                Dim sResult As String
                'validacion de que los campos no esten vacios 
                ValidarCamposProducto()
                If (validacionPro = False) Then
                    MsgBox(RspuestaValidacionPro)
                Else
                    ' CBUbicacion.Text is sent as both the parent and the child location, and the
                    ' quantity is parsed as a Decimal.
                    sResult = Tools.ProcesoDetalleProductoCompuesto(id_cliente_ws, txtcodigoPro.Text, CBUbicacion.Text, txtcodpro.Text, CBUbicacion.Text, Decimal.Parse(txtCantidad.Text), Usuario, ZonaHoraria)
                    ' Only the exact string "EXITO" counts as success; any other reply is shown to
                    ' the user as the service's message.
                    If sResult.ToString = "EXITO" Then
                        txtCantidad.Text = ""
                        txtcodpro.Text = ""
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True
                        ' After a successful add, the inputs are cleared, the children list is
                        ' reloaded, and focus returns to the code box for the next entry.
                        CargarProductosProductoCompuesto(id_cliente_ws, CBUbicacion.Text, txtcodigoPro.Text)
                        txtcodpro.Focus()
                    Else
                        MsgBox("MENSAJE:" + sResult.ToString)
                    End If
                End If
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWs.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWs.Abort()

        End Try
    End Sub

End Class
