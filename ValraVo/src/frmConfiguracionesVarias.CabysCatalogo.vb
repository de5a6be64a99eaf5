' Drives the tab that assigns Cabys codes to products and the section that syncs products with a
' social-network catalog. The grid dgvProductosSinCabys is filled by CargarProductosSinCabys,
' which is run again after every filter change and after every bulk run or edit, so the grid
' reflects what the service now holds. Each bulk button walks every grid row and makes one call
' per product to the shared service client from FentabexToolsServiceClientInstance.Instancia,
' counting successes and failures on labels. The catalog add and delete buttons both pass
' ValidacionessincronizarProductosCatalogo first. Only the exact success string from the service
' makes them reset the virtual-store fields and reload that tab.
Imports System.ServiceModel

Partial Public Class frmConfiguracionesVarias
    Inherits System.Windows.Forms.Form

    Private Sub txt_localizacion_virtual_Leave(sender As Object, e As EventArgs) Handles txt_localizacion_virtual.Leave
        ' All spaces are removed, not only the ones at the ends, because this value becomes a path
        ' segment of the store URL built when syncing.
        txt_localizacion_virtual.Text = txt_localizacion_virtual.Text.Replace(" ", "")
    End Sub

    Private Sub btnActualizarListadoCabys_Click(sender As Object, e As EventArgs) Handles btnActualizarListadoCabys.Click
        CargarProductosSinCabys()
    End Sub

    Private Sub btnActualizarCodigosCabys_Click(sender As Object, e As EventArgs) Handles btnActualizarCodigosCabys.Click
        Dim UpdateCabysProducto As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' Only the not-found label is reset here. lblCantidadActualizada keeps a running total
        ' across clicks, while conta counts only this run and is what the closing message reports.
        lblNoEncontrados.Text = 0
        Dim conta As Integer = 0
        For Each dr As DataGridViewRow In dgvProductosSinCabys.Rows
            ' Column 1 holds the product code and column 4 the description; the same positions are
            ' read by the other bulk loop.
            Dim codigo_producto As String = dr.Cells(1).Value.ToString
            Dim descripcion As String = dr.Cells(4).Value.ToString
            Dim palabrasBusqueda As Object
            ' When the search box is empty, each product is searched by its own description;
            ' otherwise the same typed words are used for every row. For example, with the box
            ' empty, a row described "Arroz blanco 1kg" is searched as "Arroz blanco 1kg".
            palabrasBusqueda = IIf(tbxPalabrasBusqCabys.Text = "", descripcion, tbxPalabrasBusqCabys.Text)
            ' The service returns True only when it found and assigned a code for this product;
            ' False goes to the not-found count.
            Dim result As Boolean = UpdateCabysProducto.AsignacionAutomaticaCabys(VariablesLocales.id_cliente_ws, codigo_producto, palabrasBusqueda, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            If result Then
                ' Late binding turns the label text into a number before adding, so a label
                ' showing "3" becomes 4.
                lblCantidadActualizada.Text = lblCantidadActualizada.Text + 1
                conta = conta + 1
            Else
                lblNoEncontrados.Text = lblNoEncontrados.Text + 1
            End If
        Next
        MsgBox("Proceso realizado correctamente. Productos actualizados: " + conta.ToString + ". Productos no encontrados: " + lblNoEncontrados.Text)
        ' Reloading drops the products that just received a code from the listing.
        CargarProductosSinCabys()
    End Sub

    Private Sub chkSoloActivos_CheckedChanged(sender As Object, e As EventArgs) Handles chkSoloActivos.CheckedChanged
        ' The reload runs first so the filter is applied to a fresh table. DirectCast needs the
        ' DataSource that the reload sets to be a DataTable.
        CargarProductosSinCabys()
        Dim dv As DataView = New DataView(DirectCast(dgvProductosSinCabys.DataSource, DataTable))
        If chkSoloActivos.Checked Then
            ' When unchecked, the DataView has no filter and shows every row; the count label is
            ' then set from whichever view is bound.
            dv.RowFilter = "Activo = 1"
        End If
        dgvProductosSinCabys.DataSource = dv
        lblCantidadActualizar.Text = dgvProductosSinCabys.Rows.Count

    End Sub

    Private Sub btnBuscarCabysManual_Click(sender As Object, e As EventArgs) Handles btnBuscarCabysManual.Click
        Dim vistaFPrecio As New frmVerProductosES
        ' This guard is needed because CurrentCell would be Nothing on an empty grid.
        If dgvProductosSinCabys.RowCount <> 0 Then
            Dim indice As Integer = dgvProductosSinCabys.CurrentCell.RowIndex
            Dim objDataRow As DataGridViewRow

            objDataRow = dgvProductosSinCabys.Rows.Item(indice)
            ' The first sixteen values are passed by column position and the rest by header text.
            ' Their order must match the parameter order of CargarEditarPRO, so reordering grid
            ' columns shifts every positional argument.
            vistaFPrecio.CargarEditarPRO(objDataRow.Cells(1).Value, objDataRow.Cells(4).Value, objDataRow.Cells(3).Value, objDataRow.Cells(5).Value, objDataRow.Cells(2).Value, objDataRow.Cells(6).Value, objDataRow.Cells(7).Value, objDataRow.Cells(8).Value, objDataRow.Cells(9).Value, objDataRow.Cells(10).Value, objDataRow.Cells(11).Value, objDataRow.Cells(12).Value, objDataRow.Cells(13).Value, objDataRow.Cells(14).Value, objDataRow.Cells(15).Value, objDataRow.Cells(16).Value, objDataRow.Cells("Precio Venta 2").Value, objDataRow.Cells("Precio Venta 3").Value, objDataRow.Cells("Precio por Última compra").Value, objDataRow.Cells("Observaciones").Value, objDataRow.Cells("Activo").Value, objDataRow.Cells("Producto Compuesto").Value, objDataRow.Cells("Código Cabys").Value)
            ' The product form opens on its eighth tab when it has at least eight, and otherwise
            ' on its seventh.
            If vistaFPrecio.TabControl1.TabCount >= 8 Then
                vistaFPrecio.TabControl1.SelectedIndex = 7
                vistaFPrecio.TabControl1.SelectedTab = vistaFPrecio.TabControl1.TabPages(7)
            Else
                vistaFPrecio.TabControl1.SelectedIndex = 6
                vistaFPrecio.TabControl1.SelectedTab = vistaFPrecio.TabControl1.TabPages(6)
            End If
            ' ShowDialog is modal, so the reload below runs only after the product form is
            ' closed.
            vistaFPrecio.ShowDialog()
            ' This reload reflects any code the user assigned in the product form.
            CargarProductosSinCabys()
        End If
    End Sub

    Private Sub chbxTodasCategorias_CheckedChanged(sender As Object, e As EventArgs) Handles chbxTodasCategorias.CheckedChanged
        If chbxTodasCategorias.Checked Then
            ' Clearing the selected value and disabling the combo leaves no category chosen while
            ' the box is checked.
            CBCategorias.SelectedValue = ""
            CBCategorias.Enabled = False
        Else
            CBCategorias.Enabled = True
        End If
    End Sub

    Private Sub CBCategorias_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBCategorias.SelectedIndexChanged
        CargarProductosSinCabys()
    End Sub

    Private Sub chbxConCabys_CheckedChanged(sender As Object, e As EventArgs) Handles chbxConCabys.CheckedChanged
        ' The form-level flag is set before reloading so the loader reads the new state.
        filtrarConCabys = chbxConCabys.Checked
        CargarProductosSinCabys()
    End Sub

    Private Sub btnAsignarCabysListado_Click(sender As Object, e As EventArgs) Handles btnAsignarCabysListado.Click
        ' Only Yes proceeds; No and Cancel both leave the listing untouched.
        If MsgBox("Se actualizarán todos los productos del listado con el código: " + tbxCodigoCabys.Text + ". El impuesto de los productos debe concordar con el del cabys elegido. ¿Desea continuar?", vbYesNoCancel, "Actualizar Cabys") = MsgBoxResult.Yes Then
            Dim UpdateCabysProducto As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            lblNoEncontrados.Text = 0
            Dim conta As Integer = 0
            For Each dr As DataGridViewRow In dgvProductosSinCabys.Rows
                Dim codigo_producto As String = dr.Cells(1).Value.ToString
                Dim descripcion As String = dr.Cells(4).Value.ToString
                Dim codigoCabys As String = tbxCodigoCabys.Text
                ' The empty-code check runs inside the loop, so it stops at the first row before
                ' any service call. With an empty grid there is no call and no warning.
                If codigoCabys = "" Then
                    MsgBox("El código Cabys no puede ser vacío. Verifique ingresar un código correcto antes de actualizar.")
                    Exit Sub
                End If
                Dim result As DataSet = UpdateCabysProducto.UpdateCodigoCabysProducto(VariablesLocales.id_cliente_ws, codigo_producto, codigoCabys, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                ' A row counts as updated only when the first cell of the first table reads
                ' "EXITO", and any other text counts as not updated. A result with no tables or no
                ' rows is counted in neither label.
                If result.Tables.Count > 0 Then
                    If result.Tables(0).Rows.Count > 0 Then
                        If result.Tables(0).Rows(0).Item(0).ToString = "EXITO" Then
                            lblCantidadActualizada.Text = lblCantidadActualizada.Text + 1
                            conta = conta + 1
                        Else
                            lblNoEncontrados.Text = lblNoEncontrados.Text + 1
                        End If
                    End If
                End If
            Next
            MsgBox("Proceso realizado correctamente. Productos actualizados: " + conta.ToString + ". Productos no actualizados: " + lblNoEncontrados.Text)
            CargarProductosSinCabys()
        End If
    End Sub

    Private Sub btnBuscarCabys_Click(sender As Object, e As EventArgs) Handles btnBuscarCabys.Click
        ' The search dialog starts with the typed search words and is shown modally. Its chosen
        ' code is copied into tbxCodigoCabys after it closes, so the list-wide assignment can use
        ' it.
        Dim frmBusqueda As New frmCodigosCabysBusqueda
        frmBusqueda.busqueda = tbxPalabrasBusqCabys.Text
        frmBusqueda.ShowDialog()
        tbxCodigoCabys.Text = frmBusqueda.valueCodigoCabys
    End Sub

    Private Sub cbk_CambioPrecioSinImpuesto_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_CambioPrecioSinImpuesto.CheckedChanged
        ' The two options exclude each other: checking this one also unchecks and locks the
        ' discount-included option.
        If cbk_CambioPrecioSinImpuesto.Checked Then
            cbk_PrecioFinalDescuentoIncluido.Enabled = False
            cbk_PrecioFinalDescuentoIncluido.Checked = False
        Else
            cbk_PrecioFinalDescuentoIncluido.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Fields are checked in a fixed order, and only the first empty one is reported. Trim makes a
    ''' field holding only spaces count as empty.
    ''' </summary>
    Private Function ValidacionessincronizarProductosCatalogo() As Boolean
        If Trim(txtcatalogoID.Text) = "" Then
            MessageBox.Show("Por favor ingrese un identificador de catálogo, para continuar.")
            Return False
        ElseIf Trim(txttokenFacebook.Text) = "" Then
            MessageBox.Show("Por favor ingrese un token de acceso, para continuar.")
            Return False
        ElseIf Trim(txtidentificadorApp.Text) = "" Then
            MessageBox.Show("Por favor ingrese su identificador de app, para continuar.")
            Return False
        ElseIf Trim(txtclaveSecretaApp.Text) = "" Then
            MessageBox.Show("Por favor ingrese su clave secreta de app, para continuar.")
            Return False
        ElseIf cblocalizacionTienda.SelectedItem = "" Then
            MessageBox.Show("Por favor seleccione una localización de su tienda, para continuar.")
            Return False
        End If

        Return True
    End Function

    Private Sub btnsincronizarProductosCatalogo_Click(sender As Object, e As EventArgs) Handles btnsincronizarProductosCatalogo.Click
        Dim actRedesSociales As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            'VALIDAR LOS CAMPOS
            If ValidacionessincronizarProductosCatalogo() = False Then
                Exit Sub
            End If

            ' The "AGREGAR" action sends a product URL made of the base URL,
            ' "TiendaVirtual/Productos/", the virtual location and the store location. For
            ' example, location "mitienda" with store "Central" gives base +
            ' "TiendaVirtual/Productos/mitienda/Central". Only the first space-separated word of
            ' txtmondeda is sent, so "CRC Colones" sends "CRC".
            Dim resultadoSincronizacion = FentabexToolsServiceClientInstance.Instancia.SincronizarPrductosTiendasEnRedes(VariablesLocales.id_cliente_ws, txt_localizacion_virtual.Text, txtcatalogoID.Text, txttokenFacebook.Text, txtidentificadorApp.Text, txtclaveSecretaApp.Text, fechavencetoken, "AGREGAR", urlBaseWebTiendaVirtual + "TiendaVirtual/Productos/" + txt_localizacion_virtual.Text + "/" + cblocalizacionTienda.Text, cblocalizacionTienda.Text, Split(txtmondeda.Text, " ")(0), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            ' Success is recognised only by this exact text; any other reply is shown to the user
            ' as the error.
            If resultadoSincronizacion <> "Transacción Exitosa DB" Then
                MsgBox("ERROR: " + resultadoSincronizacion)
            Else
                MsgBox("MENSAJE: Procesado Exitosamente")
                ' After success, the virtual-store and catalog fields return to their defaults and
                ' the combo is emptied before CargarTabTiendasVirtuales repopulates the tab.
                txt_localizacion_virtual.Text = ""
                txt_url_tienda.Text = ""
                txt_clave_cliente_api.Text = ""
                txt_clave_secreta_api.Text = ""

                cbk_activ_tiendas_web.Checked = True
                txt_localizacion_virtual.Enabled = True

                cbk_Sync_automatica.Checked = True
                cbk_precio_con_imp.Checked = True
                TXT_gancia_fija_X_venta.Text = 0
                TXT_gancia_percentual_X_venta.Text = 0
                TXT_percentual_aumento_anual_X_venta.Text = 0
                txtmondeda.Enabled = True
                cbkhabilitarCatalogoRedes.Checked = False
                gbconfigRedesSociales.Enabled = False
                txtcatalogoID.Text = ""
                txttokenFacebook.Text = ""
                txtidentificadorApp.Text = ""
                txtclaveSecretaApp.Text = ""
                fechavencetoken = ""
                cblocalizacionTienda.Items.Clear()
                CargarTabTiendasVirtuales()
            End If
        Catch ex12 As System.TimeoutException
            MsgBox("The service operation timed out. " & ex12.Message)
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            actRedesSociales.Abort()
        Catch ex1 As System.ServiceModel.FaultException
            MsgBox("An unknown exception was received. " & ex1.Message & ex1.StackTrace)
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            actRedesSociales.Abort()
        Catch ex3 As System.ServiceModel.CommunicationException
            MsgBox("There was a communication problem. " & ex3.Message & ex3.StackTrace)
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            actRedesSociales.Abort()
        End Try
    End Sub

    Private Sub cbkhabilitarCatalogoRedes_CheckedChanged(sender As Object, e As EventArgs) Handles cbkhabilitarCatalogoRedes.CheckedChanged
        ' Any state other than Unchecked, including Indeterminate, enables the settings group.
        If cbkhabilitarCatalogoRedes.CheckState <> CheckState.Unchecked Then
            gbconfigRedesSociales.Enabled = True
        Else
            gbconfigRedesSociales.Enabled = False
        End If
        ' The sync button is disabled on every toggle, whichever way the box changes.
        btnsincronizarProductosCatalogo.Enabled = False
    End Sub

    Private Sub btneliminarProductosCatalogo_Click(sender As Object, e As EventArgs) Handles btneliminarProductosCatalogo.Click
        Dim actRedesSociales As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            'VALIDAR LOS CAMPOS
            If ValidacionessincronizarProductosCatalogo() = False Then
                Exit Sub
            End If

            ' The delete call differs from the add call: it uses "ELIMINAR", sends the stored
            ' store URL as typed, sends an empty store location, and sends the full currency text
            ' instead of only its first word.
            Dim resultadoSincronizacion = FentabexToolsServiceClientInstance.Instancia.SincronizarPrductosTiendasEnRedes(VariablesLocales.id_cliente_ws, txt_localizacion_virtual.Text, txtcatalogoID.Text, txttokenFacebook.Text, txtidentificadorApp.Text, txtclaveSecretaApp.Text, fechavencetoken, "ELIMINAR", txt_url_tienda.Text, "", txtmondeda.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            If resultadoSincronizacion <> "Transacción Exitosa DB" Then
                MsgBox("ERROR: " + resultadoSincronizacion)
            Else
                MsgBox("MENSAJE: Procesado Exitosamente")
                ' On success the same reset as after adding is applied, so both paths leave the
                ' tab in the same state.
                txt_localizacion_virtual.Text = ""
                txt_url_tienda.Text = ""
                txt_clave_cliente_api.Text = ""
                txt_clave_secreta_api.Text = ""

                cbk_activ_tiendas_web.Checked = True
                txt_localizacion_virtual.Enabled = True

                cbk_Sync_automatica.Checked = True
                cbk_precio_con_imp.Checked = True
                TXT_gancia_fija_X_venta.Text = 0
                TXT_gancia_percentual_X_venta.Text = 0
                TXT_percentual_aumento_anual_X_venta.Text = 0
                txtmondeda.Enabled = True
                cbkhabilitarCatalogoRedes.Checked = False
                gbconfigRedesSociales.Enabled = False
                txtcatalogoID.Text = ""
                txttokenFacebook.Text = ""
                txtidentificadorApp.Text = ""
                txtclaveSecretaApp.Text = ""
                fechavencetoken = ""
                cblocalizacionTienda.Items.Clear()
                CargarTabTiendasVirtuales()
            End If
        Catch ex12 As System.TimeoutException
            MsgBox("The service operation timed out. " & ex12.Message)
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            actRedesSociales.Abort()
        Catch ex1 As System.ServiceModel.FaultException
            MsgBox("An unknown exception was received. " & ex1.Message & ex1.StackTrace)
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            actRedesSociales.Abort()
        Catch ex3 As System.ServiceModel.CommunicationException
            MsgBox("There was a communication problem. " & ex3.Message & ex3.StackTrace)
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            actRedesSociales.Abort()
        End Try
    End Sub

End Class
