' Loads data from a remote service into the form's client, store-product and store-category grids,
' and reserves checked source products for the selected virtual store. Each loader fetches a
' DataSet, binds it to a grid, resets that grid's checked-box counters and, for clients, sets the
' flag that the search button uses to enable the matching remove button. The reservation handler
' reads the store's tax and currency settings, then sends one DatosProductoTienda per checked row
' of DGVProductosPadre and finally reloads both product grids. Every service call uses the shared
' client instance. On a timeout, fault or communication error the caller shows a message, hides
' the form and aborts that client.
Imports AccesoLogica
Imports System.Drawing.Imaging
Imports System.ServiceModel
Partial Public Class frmTiendaVirtualProductos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills DGVClientesPadre with clients matching the filter text, the selected location and the
    ''' target store, then resets the selection label and the client counters.
    ''' </summary>
    Public Sub CargarClientesPV()
        Dim myService As WSwolkPV.FentabexToolsServiceClient
        ' Fetched before the Try so the Catch handlers can abort it.
        myService = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim clienteService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsClientes As New DataSet()
            dsClientes = clienteService.SelectClientesPVFiltroUbicacionParaTienda(id_cliente_ws, filterClientesPV.Text, cbxLocalizacion.Text, cbxTiendaDestino.Text)

            Dim NewRow As DataRow
            Dim dt As New DataTable

            ' Every column is recreated as String so that any column can hold the "1"/"0" text
            ' that replaces Boolean values.
            For Each dc As DataColumn In dsClientes.Tables(0).Columns
                dt.Columns.Add(dc.ColumnName, GetType(String))
            Next
            For Each dr As DataRow In dsClientes.Tables(0).Rows
                NewRow = dt.NewRow

                For i As Integer = 0 To dt.Columns.Count - 1
                    ' Columns were added in source order, so column i matches ItemArray(i). "True"
                    ' becomes "1", "False" becomes "0", and everything else keeps its text, with
                    ' DBNull becoming an empty string. IIf evaluates all three arguments every
                    ' time.
                    NewRow(i) = IIf(dr.ItemArray(i).ToString() = "True", "1", IIf(dr.ItemArray(i).ToString() = "False", "0", dr.ItemArray(i).ToString()))
                Next
                dt.Rows.Add(NewRow)
            Next
            dsClientes.Tables(0).Dispose()
            ' The grid binds to the string copy, not to the service table.
            DGVClientesPadre.DataSource = dt
            TotalCheckBoxesClientesPadre = DGVClientesPadre.RowCount
            ' New data means no box is checked yet. Checked counters like this are what the action
            ' handlers test before doing anything.
            TotalCheckedCheckBoxesClientesPadre = 0
            DGVClientesPadre.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVClientesPadre.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Read by btn_buscarprod_Click to enable btnQuitarUnidadCliente, so an empty result
            ' leaves that button disabled.
            If dsClientes.Tables(0).Rows.Count > 0 Then
                ClientesPVCargadosEnGrilla = True
            Else
                ClientesPVCargadosEnGrilla = False
            End If

            DGVClientesPadre.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DGVClientesPadre.ClearSelection()

            lblClienteSeleccionadoPV.Text = ""
        Catch ex As TimeoutException
            ' The form is hidden rather than closed. Abort discards the client's channel, since a
            ' faulted channel cannot be closed normally.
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
    ''' Reloads only the grid of the current tab, and then enables that tab's remove button only if
    ''' the reload returned rows.
    ''' </summary>
    Private Sub btn_buscarprod_Click(sender As Object, e As EventArgs) Handles btn_buscarprod.Click
        ' When the combo validation fails, nothing is loaded and the loading indicator is never
        ' shown.
        If ValidarCombos() Then
            MostrarLoading()
            ' Forces a repaint so the indicator appears before the synchronous service call blocks
            ' the UI thread.
            Me.Refresh()
            ' Any other TabControlActual value just shows and hides the indicator.
            If TabControlActual = "Productos" Then
                CargarProductosPV()
                btnQuitarUnidad.Enabled = ProductosPVCargadosEnGrilla
            ElseIf TabControlActual = "Categorias" Then
                CargarCategoriasPV()
                btnQuitarUnidadCategoria.Enabled = CategoriasPVCargadosEnGrilla
            ElseIf TabControlActual = "Clientes" Then
                CargarClientesPV()
                btnQuitarUnidadCliente.Enabled = ClientesPVCargadosEnGrilla
            End If
            OcultarLoading()
        End If
    End Sub

    Private Sub MostrarLoading()
        lblCargando.Visible = True
        pbLoading.Visible = True
    End Sub

    Private Sub OcultarLoading()
        lblCargando.Visible = False
        pbLoading.Visible = False
    End Sub
    ''' <summary>
    ''' Reserves each checked source product in the selected virtual store, with quantities and
    ''' prices taken from the row. It then reports failed products and reloads both product grids.
    ''' </summary>
    Private Sub btnQuitarUnidad_Click(sender As Object, e As EventArgs) Handles btnQuitarUnidad.Click
        Dim ErrorEnTransaccionDB As String = ""
        ' Relies on the counter kept by the grid's checkbox handling, not on a scan of the rows.
        If TotalCheckedCheckBoxesProductosPadre = 0 Then
            MsgBox("Debe seleccionar al menos un producto para reservar.", MsgBoxStyle.Exclamation)
            Return
        End If
        Dim myService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' The store is looked up by its name in cbxTiendaDestino, and only the first returned row
        ' is used.
        Dim ds As DataSet = myService.SelectDatosTiendaVirtualPorNombreVirtual(id_cliente_ws, cbxTiendaDestino.Text)
        ' Decides which price columns are sent: "Precio Final" columns when the store's prices
        ' include taxes, "Precio Venta" columns otherwise.
        Dim consideraImpuestos As Boolean = CBool(ds.Tables(0).Rows(0)("is_precio_final_con_impuestos").ToString())
        ' Stored in the form field so that the details dialog below can show the store currency
        ' next to MonedaGlobal.
        MonedaTiendaSeleccionada = ds.Tables(0).Rows(0)("id_moneda").ToString()
        For Each fila As DataGridViewRow In DGVProductosPadre.Rows
            ' A checkbox cell that was never clicked can hold Nothing, which converts to False, so
            ' that row is skipped.
            If DirectCast(fila.Cells("checkProductoPadre"), DataGridViewCheckBoxCell).Value Then
                'Valido la existencia para considerar hacer el descuento de la tienda
                'Debo buscar la fila en productos del localizacion original para poder usar esa existencia

                Dim filaPadre As DataGridViewRow = fila
                Dim Existencia As Integer = 0
                ' Parsed as Decimal first so text like "4.00" is accepted. Convert.ToInt32 then
                ' rounds half to even, so 2.5 becomes 2 and 3.7 becomes 4.
                Existencia = Convert.ToInt32(CDec(filaPadre.Cells("Existencia").Value.ToString()))


                Dim cantidadReservadaEnTienda As Integer = 0
                cantidadReservadaEnTienda = CInt(filaPadre.Cells("Cantidad Reservada").Value.ToString())


                ' With stock control on, one checked product below one unit ends the whole loop.
                ' Products already sent earlier in this loop stay reserved, and the grids are then
                ' reloaded.
                If Existencia < 1 And ControlaStock Then
                    MsgBox("La cantidad no supera la unidad para poder realizar el movimiento", MsgBoxStyle.Exclamation)
                    Exit For
                End If


                ' One quantity from the text box applies to every checked row. An empty, non-numeric,
                ' zero or negative entry counts as 1. The amount already reserved is added, so the service
                ' receives the new total: typing 3 with 2 already reserved sends 5, and with
                ' Existencia 4 the stock check rejects it.
                Dim cantidadIngresada As Double
                Dim cantidadPasaTiendaVirtual = IIf(Double.TryParse(tbxCantidadTienda.Text, cantidadIngresada) AndAlso cantidadIngresada > 0, tbxCantidadTienda.Text, 1)
                'sumar lo ya reservado
                cantidadPasaTiendaVirtual += cantidadReservadaEnTienda
                ' When ControlaStock is False, both stock checks are skipped and any quantity is
                ' sent.
                If ControlaStock AndAlso Existencia < cantidadPasaTiendaVirtual Then
                    MsgBox("La cantidad a añadir a la reserva para la tienda, supera la cantidad disponible en la localización seleccionada.", MsgBoxStyle.Exclamation)
                    Exit For
                End If

                Dim codigoProductoOrigen = filaPadre.Cells("Código Producto").Value.ToString()
                ' Every reservation from this button is sent with id 0 and sincronizado False.
                Dim tvp As New DatosProductoTienda
                tvp.id = 0
                tvp.codigo_producto_origen = codigoProductoOrigen
                tvp.id_cliente_ws = id_cliente_ws
                tvp.nombre = filaPadre.Cells("Nombre Producto").Value.ToString()
                tvp.nom_localizacion_origen = filaPadre.Cells("Localización").Value.ToString()
                tvp.nom_localizacion_virtual = cbxTiendaDestino.Text
                tvp.codigo_categoria_origen = filaPadre.Cells("Categoria").Value.ToString
                ' Only the exact text "Servicio" turns stock management off. Any other type,
                ' including an empty one, turns it on.
                tvp.gestionarstock = IIf(filaPadre.Cells("Tipo Producto").Value.ToString() = "Servicio", False, True)
                tvp.enstock = True
                tvp.sincronizado = False
                tvp.Usuario = Usuario
                tvp.ZonaHoraria = ZonaHoraria

                ' The regular and reduced prices start out equal for both the store and the
                ' origin. Only the details dialog below can change the reduced store price.
                If consideraImpuestos Then
                    tvp.precio_tienda_virtual = CDec(filaPadre.Cells("Precio Final Tienda").Value.ToString())
                    tvp.precio_tienda_rebajado = CDec(filaPadre.Cells("Precio Final Tienda").Value.ToString())
                    tvp.precio_origen = CDec(filaPadre.Cells("Precio Final").Value.ToString())
                    tvp.precio_origen_rebajado = CDec(filaPadre.Cells("Precio Final").Value.ToString())
                Else
                    tvp.precio_tienda_virtual = CDec(filaPadre.Cells("Precio Venta Tienda").Value.ToString())
                    tvp.precio_tienda_rebajado = CDec(filaPadre.Cells("Precio Venta Tienda").Value.ToString())
                    tvp.precio_origen = CDec(filaPadre.Cells("Precio Venta").Value.ToString())
                    tvp.precio_origen_rebajado = CDec(filaPadre.Cells("Precio Venta").Value.ToString())
                End If

                tvp.tipo_cambio_aplicado = CDec(filaPadre.Cells("Tipo Cambio Aplicado").Value.ToString())
                tvp.tipo_cambio_referencia = CDec(filaPadre.Cells("Tipo Cambio Referencia").Value.ToString())
                tvp.cantidad = cantidadPasaTiendaVirtual
                tvp.visibilidad = True
                tvp.imagen_url = filaPadre.Cells("Imagen").Value.ToString()
                tvp.id_imagen_virtual = CInt(filaPadre.Cells("Id Imagen Virtual").Value.ToString())
                ' A DBNull description also reads as an empty string, so it falls back to
                ' Observaciones as well.
                tvp.descripcion = IIf(filaPadre.Cells("Descripcion").Value.ToString() = "", filaPadre.Cells("Observaciones").Value.ToString(), filaPadre.Cells("Descripcion").Value.ToString()) 'cambiar por observaciones si viene vacío
                tvp.descripcion_corta = filaPadre.Cells("Descripcion Corta").Value.ToString()
                tvp.id_producto_virtual = CInt(filaPadre.Cells("Id Producto Virtual").Value.ToString())
                tvp.tipo_producto = filaPadre.Cells("Tipo Producto").Value.ToString()

                'Si no ha editado nada...y si no ha presionado el botón de editar otros datos antes de pasarlo, pregunto si quiere venir hacerlo
                If (Not EditoDatosDeFila And TotalCheckedCheckBoxesProductosPadre = 1) Then
                    Dim customMsgBoxResult As MsgBoxResult = MsgBox("¿Desea agregar datos adicionales al producto antes de pasarlo?",
                                                                     MsgBoxStyle.YesNoCancel,
                                                                     "Cargar Otros Datos?")

                    ' Yes opens the dialog, and No sends the product unchanged. Cancel returns
                    ' before anything is sent and without reloading the grids, because the single
                    ' checked row is the only one.
                    Select Case customMsgBoxResult
                        Case MsgBoxResult.Yes
                            ' Values are copied into the modal dialog and seven of them are read
                            ' back however it closes. Price, origin price, exchange rates and
                            ' currencies are only passed in for display or calculation there and
                            ' are not read back.
                            Dim otrosDatosProductoTienda As New frmTiendaVirtualProductosOtrosDatos
                            otrosDatosProductoTienda.Id = tvp.id
                            otrosDatosProductoTienda.precioRebajado = tvp.precio_tienda_rebajado
                            otrosDatosProductoTienda.descripcion = tvp.descripcion
                            otrosDatosProductoTienda.descripcionCorta = tvp.descripcion_corta
                            otrosDatosProductoTienda.enStock = tvp.enstock
                            otrosDatosProductoTienda.visibilidad = tvp.visibilidad
                            otrosDatosProductoTienda.gestionarStock = tvp.gestionarstock
                            otrosDatosProductoTienda.urlImagen = tvp.imagen_url
                            otrosDatosProductoTienda.precioOrigen = tvp.precio_origen
                            otrosDatosProductoTienda.precio = tvp.precio_tienda_virtual
                            otrosDatosProductoTienda.tipoCambio = tvp.tipo_cambio_aplicado
                            otrosDatosProductoTienda.tipoCambioReferencia = tvp.tipo_cambio_referencia
                            otrosDatosProductoTienda.monedaPV = MonedaGlobal
                            otrosDatosProductoTienda.monedaTienda = MonedaTiendaSeleccionada
                            otrosDatosProductoTienda.ShowDialog()
                            tvp.precio_tienda_rebajado = otrosDatosProductoTienda.precioRebajado
                            tvp.descripcion = otrosDatosProductoTienda.descripcion
                            tvp.descripcion_corta = otrosDatosProductoTienda.descripcionCorta
                            tvp.enstock = otrosDatosProductoTienda.enStock
                            tvp.visibilidad = otrosDatosProductoTienda.visibilidad
                            tvp.gestionarstock = otrosDatosProductoTienda.gestionarStock
                            tvp.imagen_url = otrosDatosProductoTienda.urlImagen
                        Case MsgBoxResult.Cancel
                            MsgBox("Operación cancelada")
                            Return
                    End Select
                End If

                Try
                ' Any reply other than the exact success text counts as a failure. The product
                ' name is appended and the loop goes on, so with two failures the message reads
                ' "El producto A no se pudo reservar.El producto B no se pudo reservar."
                If myService.ProcesoTiendaVirtualProductos(tvp.id, id_cliente_ws, tvp.codigo_producto_origen, tvp.nom_localizacion_virtual, tvp.nom_localizacion_origen, tvp.cantidad, tvp.sincronizado, tvp.id_producto_virtual,
                  tvp.precio_tienda_virtual, tvp.precio_tienda_rebajado, tvp.precio_origen, tvp.precio_origen_rebajado, tvp.tipo_cambio_aplicado, tvp.imagen_url, tvp.id_imagen_virtual, tvp.nombre, tvp.descripcion, tvp.descripcion_corta, tvp.codigo_categoria_origen,
                  tvp.visibilidad, tvp.gestionarstock, tvp.enstock, tvp.tipo_producto, tvp.Usuario, tvp.ZonaHoraria) <> "Transacción Exitosa DB" Then
                    ErrorEnTransaccionDB += $"El producto {tvp.nombre} no se pudo reservar."
                End If
                Catch ex As TimeoutException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                    Me.Hide()
                    myService.Abort()
                    Return
                Catch ex As FaultException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                    Me.Hide()
                    myService.Abort()
                    Return
                Catch ex As CommunicationException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                    Me.Hide()
                    myService.Abort()
                    Return
                End Try
            End If
        Next
        If ErrorEnTransaccionDB <> "" Then
            MsgBox(ErrorEnTransaccionDB & ". Intentelo nuevamente seleccionando dichos productos.", MsgBoxStyle.Information, "Error Reserva Producto")
        End If
        ' Both grids are reloaded after any exit from the loop, including the stock-check exits,
        ' so reserved quantities and existences are shown again from the server.
        TraerProductosReservadosOSincronizados()
        CargarProductosPV()

    End Sub

    ''' <summary>
    ''' Switches the form to the store-product view, loads the store's products filtered by
    ''' filtrosBase, and colors rows by whether the product exists in the point of sale.
    ''' </summary>
    Private Sub TraerProductosTiendaVirtual()

        ' In this view products can be deleted or saved from the store, but not sent to it or
        ' returned.
        btnEliminarProductos.Enabled = True
        btnEnviarProductosTienda.Enabled = False
        btnGuardarProductosDesdeTienda.Enabled = True
        btnDevolverUnidad.Enabled = False

        chkNoReservados.Enabled = True
        chkReservadosSincronizados.Enabled = True

        ' These three filters do not apply to store products, so they are disabled and also
        ' unchecked so they cannot affect a later load.
        chkReservadosNoSincronizados.Enabled = False
        chkReservadosNoSincronizados.Checked = False

        chkReservadosNoExistentePV.Enabled = False
        chkReservadosNoExistentePV.Checked = False

        chkSoloOrigen.Enabled = False
        chkSoloOrigen.Checked = False

        Dim myService As WSwolkPV.FentabexToolsServiceClient
        myService = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim serviceTiendaVirtual As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsProductos As New DataSet()

            'Recorro el conjunto de datos según los filtros del usuario...
            dsProductos = serviceTiendaVirtual.TiendaVirtualGetProductos(id_cliente_ws, cbxTiendaDestino.Text)

            btnEditarOtrosDatos.Enabled = False
            'I remove unwanted rows.
            Dim NewRow As DataRow
            Dim dt As New DataTable

            For Each dc As DataColumn In dsProductos.Tables(0).Columns
                dt.Columns.Add(dc.ColumnName, GetType(String))
            Next
            For Each dr As DataRow In dsProductos.Tables(0).Rows

                ' A new row is created for every source row, but it is only added when the filter
                ' keeps it. Rows that are not added are discarded.
                NewRow = dt.NewRow

                ' ReservadosSincronizadosEnTienda takes precedence and keeps rows whose
                ' existe_en_pv text is "1". Otherwise NoReservados keeps rows with "0", and when
                ' neither filter is on, all rows are kept.
                If filtrosBase.ReservadosSincronizadosEnTienda = True Then
                    If dr("existe_en_pv").ToString() = "1" Then
                        For i As Integer = 0 To dt.Columns.Count - 1
                            NewRow(i) = IIf(dr.ItemArray(i).ToString() = "True", "1", IIf(dr.ItemArray(i).ToString() = "False", "0", dr.ItemArray(i).ToString()))
                        Next
                        dt.Rows.Add(NewRow)
                    End If
                Else
                    If filtrosBase.NoReservados = True Then
                        If dr("existe_en_pv").ToString() = "0" Then
                            For i As Integer = 0 To dt.Columns.Count - 1
                                NewRow(i) = IIf(dr.ItemArray(i).ToString() = "True", "1", IIf(dr.ItemArray(i).ToString() = "False", "0", dr.ItemArray(i).ToString()))
                            Next
                            dt.Rows.Add(NewRow)
                        End If
                    Else
                        For i As Integer = 0 To dt.Columns.Count - 1
                            NewRow(i) = IIf(dr.ItemArray(i).ToString() = "True", "1", IIf(dr.ItemArray(i).ToString() = "False", "0", dr.ItemArray(i).ToString()))
                        Next
                        dt.Rows.Add(NewRow)
                    End If
                End If
            Next

            dsProductos.Tables(0).Dispose()
            DGVProductosTienda.DataSource = dt
            ' Counted from the grid, unlike the category loader, which counts the table rows.
            TotalCheckBoxesProductosTienda = DGVProductosTienda.RowCount
            TotalCheckedCheckBoxesProductosTienda = 0

            DGVProductosTienda.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

            ' Coloring is applied only for 1 to 100 rows, and larger results keep the default
            ' style. Grid row i is styled from the same position as dt row i.
            If dt.Rows.Count <= 100 And dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    ' Because dt holds strings, a null from the service arrives as an empty
                    ' string, not as DBNull. It passes this test, is not "0", and is colored
                    ' green.
                    If Not IsDBNull(DGVProductosTienda.Rows(i).Cells("existe_en_pv").Value) Then
                        If DGVProductosTienda.Rows(i).Cells("existe_en_pv").Value.ToString() = "0" Then
                            DGVProductosTienda.Rows(i).DefaultCellStyle.BackColor = Color.IndianRed
                            DGVProductosTienda.Rows(i).DefaultCellStyle.ForeColor = Color.White
                        Else
                            DGVProductosTienda.Rows(i).DefaultCellStyle.BackColor = Color.DarkOliveGreen
                            DGVProductosTienda.Rows(i).DefaultCellStyle.ForeColor = Color.White
                        End If
                    End If
                Next
            End If

            ' Clears the source product grid, not the store grid, together with the
            ' selected-product label.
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
    ''' Switches the form to the store-category view and loads the store's categories. It colors
    ''' each category by its existe_en_pv value.
    ''' </summary>
    Private Sub TraerCategoriasTiendaVirtual()
        btnEliminarCategorias.Enabled = True
        btnEnviarCategoriasTienda.Enabled = False
        btnGuardarCategoriasDesdeTienda.Enabled = True
        btnDevolverUnidadCategoria.Enabled = False
        Dim myService As WSwolkPV.FentabexToolsServiceClient
        myService = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim serviceTiendaVirtual = FentabexToolsServiceClientInstance.Instancia
            Dim dsCategorias As New DataSet()
            dsCategorias = serviceTiendaVirtual.TiendaVirtualGetCategorias(id_cliente_ws, cbxTiendaDestino.Text)
            ' The service table is bound as it is, with no string conversion, so existe_en_pv is
            ' compared through ToString of its original type.
            DGVCategoriasTienda.DataSource = dsCategorias.Tables(0)
            TotalCheckBoxesCategoriasTienda = dsCategorias.Tables(0).Rows.Count()
            TotalCheckedCheckBoxesCategoriasTienda = 0

            DGVCategoriasTienda.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

            ' Unlike the product loader, there is no lower bound here. With zero rows the loop
            ' simply does not run, and more than 100 rows keeps the default style.
            If dsCategorias.Tables(0).Rows.Count <= 100 Then
                For i As Integer = 0 To dsCategorias.Tables(0).Rows.Count - 1
                    ' Here the check for DBNull matters, since nulls from the bound table reach
                    ' the grid unchanged and are left uncolored.
                    If Not IsDBNull(DGVCategoriasTienda.Rows(i).Cells("existe_en_pv").Value) Then
                        If DGVCategoriasTienda.Rows(i).Cells("existe_en_pv").Value.ToString() = "0" Then
                            DGVCategoriasTienda.Rows(i).DefaultCellStyle.BackColor = Color.IndianRed
                            DGVCategoriasTienda.Rows(i).DefaultCellStyle.ForeColor = Color.White
                        Else
                            DGVCategoriasTienda.Rows(i).DefaultCellStyle.BackColor = Color.DarkOliveGreen
                            DGVCategoriasTienda.Rows(i).DefaultCellStyle.ForeColor = Color.White
                        End If
                    End If
                Next
            End If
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

End Class
