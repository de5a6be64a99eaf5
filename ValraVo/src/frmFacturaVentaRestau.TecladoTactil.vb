' Handles keyboard and touch-keypad input on the restaurant sales-invoice form. It closes the
' invoice, gates price editing and line deletion behind authorization for role "03", filters price
' keystrokes, feeds the on-screen number pad into the quantity box, moves focus with the arrow
' keys, and adds products from touch buttons. Adding and deleting lines go through the service
' client from FentabexToolsServiceClientInstance.Instancia. Each call's "EXITO" reply leads to
' clearing the inputs, recomputing totals with traertarifastotales and reloading the grid with
' CargarProductos. Shared state includes VariablesLocales.UsuarioRolAutorizador, PagoguardadoP and
' the validation flags that ValidarCamposProducto leaves behind.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Security.Cryptography
Imports Microsoft.Win32

Partial Public Class frmFacturaVentaRestau
    Inherits System.Windows.Forms.Form

    'Exoneración

    Private Sub btncerrarfac_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click
        ' Only a Yes answer closes the form. The authorizer role goes back to "03" so that a grant
        ' made during this invoice does not carry over to later checks, which treat "03" as "not
        ' authorized".
        If MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            VariablesLocales.UsuarioRolAutorizador = "03"
            ' When vindFactNueva is "N", the unfinished invoice is deleted before the form is
            ' disposed. Both branches dispose the form.
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If
    End Sub
    'enviar email
    Private Sub txtcopiaCorreo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcopiaCorreo.KeyPress
        ' Asc of the Enter character is 13, which equals Keys.Enter. Enter therefore sends the
        ' email and puts the caret back in the copy box.
        If Asc(e.KeyChar) = Keys.Enter Then
            btnenviaremail_Click(sender, e)
            txtcopiaCorreo.Focus()
        End If
    End Sub
    'fin

    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click

        'Consulta solicitud de autorización
        If VariablesLocales.UsuarioRol = "03" Then
            ' Only role "03" needs authorization. UsuarioRolAutorizador is read after the request,
            ' and permission is granted when it no longer holds "03".
            SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
            CambioPrecioCallBack(VariablesLocales.UsuarioRolAutorizador <> "03")
        Else
            ' Roles other than "03" may always edit prices.
            CambioPrecioCallBack(True)
        End If

        txtCantidad.Focus()
    End Sub

    ''' <summary>
    ''' Enabling unlocks the discount, price, tax-exemption and the two alternative-price boxes.
    ''' Denial disables only the first three and leaves chkPrecioVenta2 and chkPrecioVenta3 in their
    ''' current state.
    ''' </summary>
    Private Sub CambioPrecioCallBack(permitir As Boolean)
        If permitir Then
            txtdesccompra.Enabled = True
            txtprecio.Enabled = True
            cbk_exonerarimp.Enabled = True
            chkPrecioVenta2.Enabled = True
            chkPrecioVenta3.Enabled = True
        Else
            MsgBox("No tienes los permisos suficientes para realizar esta acción.")
            txtdesccompra.Enabled = False
            txtprecio.Enabled = False
            cbk_exonerarimp.Enabled = False
        End If
    End Sub

    'KEYPRESS PRECIO  MAXIMO 5 NUMEROS
    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress
        ' Enter adds the product before any filtering. Because Enter is neither a digit nor a
        ' point, the key is then marked handled at the end.
        If Asc(e.KeyChar) = Keys.Enter Then
            btn_agregarPro_Click(sender, e)
            'AGREGAR EVENTO DE ENTER AL FOCO
            txtcodpro.Focus()
        End If
        'AGREGA SOPORTE PARA RETROCESO
        If Convert.ToInt16(e.KeyChar) = 8 Then
            ' Backspace (code 8) is always let through, even when the decimals are already full.
            e.Handled = False
            Exit Sub
        End If
        'COMPRUEBA SI EDIT ES DECIMAL O ENTERO
        Dim punto As Boolean = False
        ' contP counts the characters from the decimal point onward, with the point itself counted
        ' first.
        Dim contP As Integer = 0
        For i = 0 To txtprecio.Text.Length - 1
            If txtprecio.Text.Chars(i) = "."c Then
                punto = True
            End If
            If punto Then
                ' Math.Min of the incremented value and contP - 1 yields the count before the
                ' increment, as a post-increment would. With "1.2345" the counts run 0 to 4, so
                ' one more key is allowed. With "1.23456" the count reaches 5, and every further
                ' key is blocked, giving at most five decimals.
                If Math.Min(System.Threading.Interlocked.Increment(contP), contP - 1) >= 5 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next
        'EVALUA QUE SOLO SE INGRESEN NUMEROS
        If Convert.ToInt16(e.KeyChar) >= 48 Then
            ' Codes 48 to 57 are the digits '0' to '9', which are accepted.
            If Convert.ToInt16(e.KeyChar) <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        'VALIDA SI INGRESA PUNTO DECIMAL UNA VEZ
        If Convert.ToInt16(e.KeyChar) = 46 Then
            ' Code 46 is '.', which is accepted only when the text has no point yet.
            e.Handled = punto
            Exit Sub
        End If
        ' Any other character is rejected.
        e.Handled = True
    End Sub

    Private Sub DGVFACTURA_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVFACTURA.KeyDown
        ' Deletion applies only when the grid has rows and the payment has not been saved yet.
        If DGVFACTURA.RowCount <> 0 Then
            If e.KeyCode = Keys.Delete And PagoguardadoP = False Then
                e.Handled = True
                Dim fila As Integer = CType(sender, DataGridView).CurrentRow.Index
                Dim Service_Tablas As WSwolkPV.FentabexToolsServiceClient
                ' Service_Tablas is used only to abort the client in the Catch blocks.
                ' Service_Table is taken from the same Instancia property for the calls
                ' themselves.
                Service_Tablas = FentabexToolsServiceClientInstance.Instancia

                Try
                    Dim Service_Table As WSwolkPV.FentabexToolsServiceClient
                    Dim Data_Table As New DataTable
                    Dim solicitarAutorizacion As Boolean = False
                    Service_Table = FentabexToolsServiceClientInstance.Instancia

                    'Obtenemos datos de empresa
                    Data_Table = Service_Table.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)

                    ' The company settings come back as attribute/value rows. If the attribute
                    ' appears more than once, the last row wins, and an absent row leaves
                    ' authorization off.
                    For Each row As DataRow In Data_Table.Rows

                        If Not IsDBNull(row.Item("atributo")) Then
                            Select Case row.Item("atributo")
                                Case "SolicitarAutorizacionEliminarLineaFactura"
                                    solicitarAutorizacion = Convert.ToBoolean(row.Item("valor"))
                            End Select
                        End If

                    Next

                    ' Authorization is requested only when the company setting is on and the user
                    ' has role "03". It is requested with the price-change authorization type, and
                    ' "03" in UsuarioRolAutorizador afterward means it was refused.
                    If solicitarAutorizacion = True And VariablesLocales.UsuarioRol = "03" Then
                        SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                        If VariablesLocales.UsuarioRolAutorizador = "03" Then
                            MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                        Else
                            ValidarCamposProducto()
                            If validacionPro = False Then
                                MsgBox(RspuestaValidacionPro)
                                Exit Sub
                            End If
                            ' The product code is read from cell 1 and the quantity from cell 3 of
                            ' the selected row. They are put in the input boxes so the service
                            ' call can read them back. CDec throws if the quantity cell is not
                            ' numeric.
                            Dim Index As Integer = DGVFACTURA.CurrentCell.RowIndex
                            Dim AmountRow As DataGridViewRow = DGVFACTURA.Rows(Index)
                            txtcodpro.Text = AmountRow.Cells(1).Value
                            txtCantidad.Text = AmountRow.Cells(3).Value
                            Dim cmdSM As String
                            cmdSM = Service_Table.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                            ' Only the exact reply "EXITO" counts as success. Any other text is
                            ' the service's reason and is shown as is.
                            If cmdSM.ToString = "EXITO" Then
                                txtCantidad.Text = ""
                                txtcodpro.Text = ""
                                txtdesccompra.Text = ""
                                txtprecio.Text = ""
                                cbk_exonerarimp.Checked = False
                                ' Totals are refreshed before the grid is reloaded. The form is
                                ' then returned to add mode: remove is disabled and the code and
                                ' quantity boxes are re-enabled.
                                traertarifastotales()
                                'ACTUALIZAR DGV VALIDANDO QUE INDETIFIQUE SI ES VENTA
                                CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)

                                btn_quitarPro.Enabled = False
                                btn_agregarPro.Enabled = True
                                txtcodpro.Enabled = True
                                txtCantidad.Enabled = True
                                MsgBox("MENSAJE: Procesado Exitosamente")
                                txtcodpro.Focus()
                            Else
                                MsgBox("MENSAJE:" + cmdSM.ToString())
                            End If
                        End If
                    Else
                        ' With no authorization needed, the same validate, delete and refresh
                        ' sequence runs directly.
                        ValidarCamposProducto()
                        If validacionPro = False Then
                            MsgBox(RspuestaValidacionPro)
                            Exit Sub
                        End If
                        Dim Index As Integer = DGVFACTURA.CurrentCell.RowIndex
                        Dim AmountRow As DataGridViewRow = DGVFACTURA.Rows(Index)
                        txtcodpro.Text = AmountRow.Cells(1).Value
                        txtCantidad.Text = AmountRow.Cells(3).Value
                        Dim cmdSM As String
                        cmdSM = Service_Table.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                        If cmdSM.ToString = "EXITO" Then
                            txtCantidad.Text = ""
                            txtcodpro.Text = ""
                            txtdesccompra.Text = ""
                            txtprecio.Text = ""
                            cbk_exonerarimp.Checked = False
                            traertarifastotales()
                            'ACTUALIZAR DGV VALIDANDO QUE INDETIFIQUE SI ES VENTA
                            CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)

                            btn_quitarPro.Enabled = False
                            btn_agregarPro.Enabled = True
                            txtcodpro.Enabled = True
                            txtCantidad.Enabled = True
                            MsgBox("MENSAJE: Procesado Exitosamente")
                            txtcodpro.Focus()
                        Else
                            MsgBox("MENSAJE:" + cmdSM.ToString())
                        End If
                    End If

                Catch tOut As TimeoutException
                    ' FaultException is a subclass of CommunicationException, so it must be caught
                    ' before it. After any of these errors the form is hidden and the client is
                    ' aborted instead of closed, because a faulted channel cannot be closed
                    ' normally.
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                    Me.Hide()
                    Service_Tablas.Abort()
                Catch ex As ServiceModel.FaultException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                    Me.Hide()
                    Service_Tablas.Abort()
                Catch cex As ServiceModel.CommunicationException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                    Me.Hide()
                    Service_Tablas.Abort()
                End Try
            End If
        End If
    End Sub

    Private Sub btn_newcliente_Click(sender As Object, e As EventArgs) Handles btn_newcliente.Click
        Dim objfrmcliente As New frmVerClientesES
        objfrmcliente.ShowDialog()
    End Sub

    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        ' The arrow keys step through the fields in order: search button, code, quantity,
        ' discount, price.
        If e.KeyCode = Keys.Up Then
            btn_buscar.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtCantidad.Focus()
        End If
    End Sub

    Private Sub txtCantidad_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCantidad.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    Private Sub txtdesccompra_KeyDown(sender As Object, e As KeyEventArgs) Handles txtdesccompra.KeyDown
        If e.KeyCode = Keys.Up Then
            txtCantidad.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtprecio.Focus()
        End If
    End Sub

    Private Sub txtprecio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtprecio.KeyDown
        If e.KeyCode = Keys.Up Then
            ' From the price box, Up jumps back to the code box and Down returns to the discount
            ' box.
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    Private Sub btn_fc_Click(sender As Object, e As EventArgs) Handles btn_fc.Click
        ' Empties the quantity so the number pad starts a fresh value.
        txtCantidad.Text = ""
        txtCantidad.Focus()
    End Sub

    'numeros
    Private Sub DeterminarConcatenar(ByVal nomtxt As String, ByVal tecla As String)
        ' A point is appended to txtCantidad only if none is there, since InStr returns 0 when it
        ' finds none. "12" becomes "12.", while "12.5" stays "12.5". Digits are always appended.
        If tecla = "." Then
            If (InStr(txtCantidad.Text, ".", CompareMethod.Text) = 0) Then
                txtCantidad.Text &= tecla
            End If
        Else
            txtCantidad.Text &= tecla
        End If
    End Sub

    Private Sub btn_1_Click(sender As Object, e As EventArgs) Handles btn_1.Click
        ' Each pad button appends its own digit through DeterminarConcatenar.
        DeterminarConcatenar("txtCantidad", "1")
    End Sub

    Private Sub btn_2_Click(sender As Object, e As EventArgs) Handles btn_2.Click
        DeterminarConcatenar("txtCantidad", "2")
    End Sub

    Private Sub btn_3_Click(sender As Object, e As EventArgs) Handles btn_3.Click
        DeterminarConcatenar("txtCantidad", "3")
    End Sub

    Private Sub btn_4_Click(sender As Object, e As EventArgs) Handles btn_4.Click
        DeterminarConcatenar("txtCantidad", "4")
    End Sub

    Private Sub btn_5_Click(sender As Object, e As EventArgs) Handles btn_5.Click
        DeterminarConcatenar("txtCantidad", "5")
    End Sub

    Private Sub btn_6_Click(sender As Object, e As EventArgs) Handles btn_6.Click
        DeterminarConcatenar("txtCantidad", "6")
    End Sub

    Private Sub btn_7_Click(sender As Object, e As EventArgs) Handles btn_7.Click
        DeterminarConcatenar("txtCantidad", "7")
    End Sub

    Private Sub btn_8_Click(sender As Object, e As EventArgs) Handles btn_8.Click
        DeterminarConcatenar("txtCantidad", "8")
    End Sub

    Private Sub btn_9_Click(sender As Object, e As EventArgs) Handles btn_9.Click
        DeterminarConcatenar("txtCantidad", "9")
    End Sub

    Private Sub btn_0_Click(sender As Object, e As EventArgs) Handles btn_0.Click
        DeterminarConcatenar("txtCantidad", "0")
    End Sub

    Private Sub btn_punto_Click(sender As Object, e As EventArgs) Handles btn_punto.Click
        ' The point button relies on DeterminarConcatenar to keep a single decimal point.
        DeterminarConcatenar("txtCantidad", ".")
    End Sub

    'ABREN LA CALCULADORA DE WINDOWS
    Private Sub btn_OPEN_CACL_Click(sender As Object, e As EventArgs) Handles btn_OPEN_CACL.Click
        Dim ventana As System.Diagnostics.Process = New System.Diagnostics.Process()
        ' The calculator is started as a separate process, and the form does not wait for it.
        ventana.StartInfo.FileName = "calc.exe"
        ventana.StartInfo.Arguments = ""
        ventana.Start()
    End Sub

    ''' <summary>
    '''   Evento de click en boton para formularios tactiles
    ''' </summary>
    ''' <param name="codigo">Código del producto o categoría que fue oprimido</param>
    ''' <param name="esProducto">Indica si codigo hace referecia al a un producto o una categoría ('1'-producto, '0'-categoría)</param>
    Private Function btnTactilClick(codigo As String, esProducto As String)


        ' Leftover code, quantity and price from a previous entry are cleared before the touched
        ' code is used.
        If txtcodpro.Text.Length > 0 Then
            'Limpia caja de texto para código de producto
            txtcodpro.Clear()
            txtCantidad.Clear()
            txtprecio.Clear()
        End If


        ' Lines can be added only while vverClaveHacienda is "0" and no payment has been saved.
        ' Otherwise the warning at the end is shown.
        If vverClaveHacienda = "0" And PagoguardadoP = False Then

            'Click en categoría
            If esProducto = "0" Then
                ' A category opens a modal product picker, and the product chosen there becomes
                ' the code to add.
                Dim frmProductos As New frmProductosPorCategoriaTactil()

                'Captura el último código de producto que se presionó
                frmProductos.categoriaCodigo = codigo
                frmProductos.ShowDialog()
                codigo = frmProductos.productoCodigoSeleccionado

                ' An empty selection means the picker was closed without a product. The function
                ' then returns Nothing and adds no line.
                If (codigo = String.Empty) Then
                    Return Nothing
                End If

            End If

            txtcodpro.Text = codigo

            'Agrega producto a factura
            Dim Service_Tablas As WSwolkPV.FentabexToolsServiceClient
            Service_Tablas = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim service_Tablas2 As WSwolkPV.FentabexToolsServiceClient
                service_Tablas2 = FentabexToolsServiceClientInstance.Instancia
                'VALIDAR CAMPOS
                ValidarCamposProducto()
                ' This path checks the BOTO variants of the validation flag and message, not the
                ' ones the delete handler uses. A failed check exits and returns Nothing.
                If validacionProBOTO = False Then
                    MsgBox(RspuestaValidacionProBOTO)
                    Exit Function
                End If

                Dim exonerarImp As String

                ' Both Checked and Indeterminate send "1". Only Unchecked sends "0".
                If cbk_exonerarimp.CheckState = CheckState.Unchecked Then
                    exonerarImp = "0"
                Else
                    exonerarImp = "1"
                End If

                ' An empty price is sent as 0 so that CDec does not fail on blank text.
                If Trim(txtprecio.Text) = "" Then txtprecio.Text = "0"

                If ck_sinCovar.Checked = True Then
                    ' A variable-weight code must be exactly 12 characters. The first six are the
                    ' product code, then the quantity: two integer digits and three decimals; the
                    ' last character is ignored. For "000123015000" the boxes get code "123" and
                    ' quantity "1.500". Leading zeros are trimmed, so "00" before the point leaves
                    ' ".500".
                    If Len(Trim(txtcodpro.Text)) = 12 Then
                        Dim miText As String = txtcodpro.Text
                        Dim Prim6, Ult4 As String
                        Dim Secund2, LaCantidad As String
                        Prim6 = miText.Substring(0, 6)
                        Secund2 = miText.Substring(6, 2)
                        Ult4 = miText.Substring(8, 3)
                        LaCantidad = Secund2 + "." + Ult4

                        txtcodpro.Text = Prim6.TrimStart("0"c)
                        txtCantidad.Text = LaCantidad.TrimStart("0"c)
                    Else
                        MsgBox("EL CODIGO DEL PRODUCTO NO CUMPLE CON EL ESTANDAR DE CODIGO VARIABLE , SI DESEA INCLUIR UN CODIGO NO VARIABLE POR FAVOR DESMARQUE LA CASILLA 'CCV'")
                        Return Nothing
                    End If
                End If

                ' The call sends txtcodpro.Text, the touched or category-picked code (the article
                ' code of a weighed barcode), together with the document-level exemption fields.
                ' The service answers "EXITO" on success, and any other text is shown to the user
                ' as the reason.
                Dim comando As String = service_Tablas2.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), CDec(txtdesccompra.Text), CDec(txtprecio.Text), exonerarImp, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, precioVentaDefault, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                ' On "EXITO" the detail cache is saved first. The inputs and the order notes are
                ' then cleared, totals recomputed, add mode restored and the grid reloaded.
                If comando.ToString = "EXITO" Then
                    SaveDetallesFacturaCache()
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    tbxObservacionesPedido.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    traertarifastotales()
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True

                    'ACTUALIZAR DGV VALIDANDO QUE INDETIFIQUE SI ES VENTA
                    CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)
                    txtcodpro.Focus()
                Else
                    ' Any reply other than "EXITO" is shown to the user as the reason the line was
                    ' not added.
                    MsgBox("MENSAJE:" + comando.ToString())
                End If
            Catch tOut As TimeoutException
                ' The error handling matches the delete handler: the form is hidden and the client
                ' from Instancia is aborted.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                Service_Tablas.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                Service_Tablas.Abort()
            Catch cex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                Service_Tablas.Abort()
            End Try
        Else
            ' Shown when the invoice has already been paid or sent, so it accepts no more lines.
            MsgBox("La factura ya fue abonada o enviada a Hacienda. No puede agregarse más detalles.", MsgBoxStyle.Exclamation)
        End If
    End Function


End Class
