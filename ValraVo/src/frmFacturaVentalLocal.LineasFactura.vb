' Drives a point-of-sale invoice form backed by a local database service: on load it checks the
' user's cash-register state and either hands off to the closing or opening form or prepares the
' combos and defaults for entry. Lines are added through btn_agregarPro_Click and removed through
' btn_quitarPro_Click, and both rely on ValidarCamposProducto setting the shared fields
' validacionPro and RspuestaValidacionPro. Clicking a grid row switches the form into removal mode
' by locking the code and quantity boxes, and Escape or a successful add or remove switches it
' back. Function keys map to the form's button handlers, and closing the form can delete an
' unfinished invoice.
Imports System.ServiceModel
Imports AccesoLocalDB

Partial Public Class frmFacturaVentalLocal
    Inherits System.Windows.Forms.Form

    Private Sub frmFacturaVenta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centres the form, then branches on the register status returned by validarCajaUsuario.
        ' Only the Case Else path builds the invoice screen.
        CentrarFormulario(Me)
        Dim wsSQLite = FentabexToolsServiceClientInstance.Instancia
        Dim resultadoCierreCajaDiario As String = validarCajaUsuario()

        Select Case resultadoCierreCajaDiario
            Case "CIERRE DIARIO"
                ' With a daily closing policy, no invoice can be opened here. The form disposes
                ' itself whether or not the user runs the closing dialog.
                Dim resultadoMsgBox As MsgBoxResult = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo)
                If resultadoMsgBox = MsgBoxResult.Yes Then
                    Dim cierreCajaUsuario As New frmCierreCajaUsuario
                    cierreCajaUsuario.ShowDialog()
                End If

                Me.Dispose()
                Exit Sub

            Case "CERRADA"

                ' A closed register sends the user to the opening dialog, and this form is then
                ' disposed.
                MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'", MsgBoxStyle.OkOnly)
                Dim aperturaCaja As New frmAperturaCaja
                aperturaCaja.ShowDialog()

                Me.Dispose()

            Case Else

                Dim msjErrParametros As String = ""

                ' msjErrParametros is set to an empty string just above, so this condition is true
                ' and the setup path runs.
                If msjErrParametros = String.Empty Or UsuarioRegimen = "SimplificadoSinHacienda" Then

                    CargarEncabezadoFactura()

                    txtsucursal.Text = UsuarioSucursal.ToString
                    txtterminal.Text = UsuarioTerminal.ToString
                    txtubicacion.Text = UsuarioUbicacion.ToString

                    ' Output and sending actions start disabled because no invoice has been
                    ' emitted yet. The credit term combo stays off until the "02" sale condition
                    ' is chosen.
                    txtplazocredito.Enabled = False
                    btnImprimir.Enabled = False
                    btnenviaremail.Enabled = False
                    btEnviarHacienda.Enabled = False
                    btnTicketHacienda.Enabled = False

                    CargarComboCondicionVenta(txtCondicionVenta)
                    CargarComboMediosPagos(txtmedioPago)
                    CargarMonedas(txtmondeda)
                    CargarComboTiposActividadesEconomicasClienteWs(CBActividadEconomica)
                    CargarComboPlazoCredito(txtplazocredito)

                    ' Users with role "03" cannot change the economic activity combo.
                    If UsuarioRol = "03" Then
                        CBActividadEconomica.Enabled = False
                    End If

                    ' The exchange rate is fetched before the currency is selected, so it is
                    ' already set when the currency handler below runs.
                    TipoCambioGlobla = traertarifasTipoCambioGlobal(MonedaGlobal)


                    btn_quitarPro.Enabled = False
                    ' Setting SelectedValue in code does not raise SelectionChangeCommitted, which
                    ' fires only on user changes. The handler is therefore called by hand so the
                    ' form applies the default currency.
                    txtmondeda.SelectedValue = MonedaGlobal
                    txtmondeda_SelectionChangeCommitted(sender, e)
                    txtcodpro.Focus()

                    ' Preselects code "01" in both the sale condition combo and the payment method
                    ' combo.
                    txtCondicionVenta.SelectedValue = "01"
                    txtmedioPago.SelectedValue = "01"

                    txtcodpro.Select()
                Else
                    MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" & Environment.NewLine &
                           Environment.NewLine &
                           msjErrParametros &
                           Environment.NewLine &
                           Environment.NewLine &
                           "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." &
                           Environment.NewLine &
                           "Estos cambios solo los puede realizar el administrador del sistema.")

                    Me.Dispose()
                End If

                txtcodpro.Select()

        End Select
        txtcodpro.Select()


    End Sub

    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        ' Enter (char 13) adds the line right away. Execution then continues, and because 13 is
        ' neither a digit nor a dot the key is swallowed at the end.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        ' The string form of the char code is compared with numbers, so VB converts it back to a
        ' number. Backspace (8) is always let through, even past the decimal limit.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            ' <Backspace>
            e.Handled = False
            Return
        End If

        Dim separadorDecimal As Boolean = False
        Dim cantidadesPostDecimal As Integer = 0

        ' Buscar separador decimal
        For i As Integer = 0 To txtCantidad.Text.Length - 1
            If txtCantidad.Text(i) = "."c Then
                separadorDecimal = True
            End If

            ' Si ya hay separador decimal, evitar colocar mas de 2 numeros despues del punto
            If separadorDecimal AndAlso Math.Min(System.Threading.Interlocked.Increment(cantidadesPostDecimal), cantidadesPostDecimal - 1) >= 3 Then
                e.Handled = True
                Return
            End If
        Next

        ' Digits are recognised by char code, 48 to 57.
        If Convert.ToInt16(e.KeyChar).ToString >= Asc("0") AndAlso Convert.ToInt16(e.KeyChar).ToString <= Asc("9") Then
            e.Handled = False
            Return
        End If


        ' A dot is accepted only if the text has no dot yet. Any other character is rejected
        ' below.
        If Convert.ToInt16(e.KeyChar).ToString = Asc(".") Then
            e.Handled = separadorDecimal
            Return
        End If

        e.Handled = True

    End Sub

    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        ' The search dialog gets the default sale price before it opens. After the modal dialog
        ' closes, its selected code, location and price are passed to the callback.
        Dim frmBusquedaProductos As New frmBusquedaProduFactLocal
        frmBusquedaProductos.precioVentaDefault = ObtenerPrecioVentaDefault()
        frmBusquedaProductos.ShowDialog()
        BuscarProdutoCallback(frmBusquedaProductos.valuePro, frmBusquedaProductos.valueLocali, frmBusquedaProductos.valpreciosinim)
    End Sub

    Private Sub BuscarProdutoCallback(ByVal codigoProducto As String, ByVal localizacionProducto As String, ByVal precioVenta As Decimal)

        ' Fills the entry fields from the search result and resets the form to add mode, with
        ' quantity, discount and exemption cleared for the user to fill in.
        txtcodpro.Text = codigoProducto
        vLocalizacion = localizacionProducto
        txtprecio.Text = precioVenta
        btn_agregarPro.Enabled = True
        btn_quitarPro.Enabled = False
        txtcodpro.Enabled = True
        txtCantidad.Enabled = True
        txtCantidad.Text = ""
        txtdesccompra.Text = ""
        cbk_exonerarimp.Checked = False
        txtcodpro.Focus()

    End Sub


    Private Sub frmFacturaVenta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' On Yes, an invoice flagged "N" in vindFactNueva is deleted as unfinished before the form
        ' is disposed. On No the close is cancelled, so the form stays open.
        Dim resultado As DialogResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If resultado = DialogResult.Yes Then
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If

        If resultado = DialogResult.No Then
            e.Cancel = True
        End If

    End Sub

    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        ' Only sale condition "02" enables the term combo. Any other condition resets the term to
        ' "0" and reloads the combo.
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            txtplazocredito.SelectedValue = "0"
            CargarComboPlazoCredito(txtplazocredito)
        End If
    End Sub

    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsSQLite As New FentabexToolsServiceLocal

            ' ValidarCamposProducto reports through the shared fields validacionPro and
            ' RspuestaValidacionPro, which are read straight after it.
            ValidarCamposProducto()

            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                txtdesccompra.Text = "0"
            Else

                Dim respuesta As String
                Dim xexo As String
                ' The exemption flag goes to the service as a string: "1" when the checkbox is in
                ' any state other than unchecked, "0" otherwise.
                If cbk_exonerarimp.CheckState = 0 Then
                    xexo = "0"
                Else
                    xexo = "1"
                End If

                ' A blank price or a lone dot becomes "0" so the service receives a numeric text.
                If (Trim(txtprecio.Text) = "") Or (Trim(txtprecio.Text) = ".") Then
                    txtprecio.Text = "0"
                End If

                ' With the variable-weight option, a 12-character code is split into characters
                ' 0–5 for the product code, 6–7 for the whole weight and 8–10 for the three
                ' decimals; character 11 is not used. For example, "000123012500" gives code "123"
                ' and quantity "1.250". An all-zero product part becomes an empty code.
                If ck_sinCovar.Checked = True Then
                    If Len(Trim(txtcodpro.Text)) = 12 Then
                        Dim codigoPeso As String = txtcodpro.Text
                        Dim parte1 As String = codigoPeso.Substring(0, 6)
                        Dim parte2 As String = codigoPeso.Substring(6, 2)
                        Dim parte3 As String = codigoPeso.Substring(8, 3)

                        ' Agrega un punto después del segundo grupo de números
                        Dim pesoConPunto As String = parte2 & "." & parte3
                        txtcodpro.Text = parte1.TrimStart("0")
                        txtCantidad.Text = pesoConPunto.TrimStart("0")

                    Else
                        MsgBox("EL CODIGO DEL PRODUCTO NO CUMPLE CON EL ESTANDAR DE CODIGO VARIABLE , SI DESEA INCLUIR UN CODIGO NO VARIABLE POR FAVOR DESMARQUE LA CASILLA 'CCV'")
                        Exit Sub
                    End If

                End If

                ' The price text is passed twice, once as the unit price and once as the last
                ' argument, together with the exemption data and the session values.
                respuesta = wsSQLite.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(id_cliente_ws, txtDocu.Text, txtcodpro.Text, UsuarioUbicacion, txtCantidad.Text, txtdesccompra.Text, txtprecio.Text, xexo, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, precioVentaDefault, CambioPrecioSinImpuesto, Usuario, ZonaHoraria, txtprecio.Text)

                ' Only the exact reply "EXITO" counts as success. It clears the entry fields, then
                ' refreshes the totals and reloads the invoice grid for this document. Any other
                ' reply is shown to the user.
                If respuesta.ToString = "EXITO" Then

                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    traertarifastotales()
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    CargarProductos(id_cliente_ws, txtDocu.Text)
                    txtcodpro.Focus()

                Else
                    MsgBox("MENSAJE:" & respuesta.ToString)
                End If
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Abort resets the shared service client after a failed exchange so the next call does
            ' not use a faulted channel.
            wsFentabex.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            wsFentabex.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            wsFentabex.Abort()

        End Try
    End Sub


    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Each function key calls the matching button handler with the KeyDown arguments.
        Select Case e.KeyCode
            Case Keys.F1
                btn_buscar_Click(sender, e)
            Case Keys.F2
                txtbuscarClientes_Click(sender, e)
            Case Keys.F3
                btnEmitir_Click(sender, e)
            Case Keys.F4
                btnTicketHacienda_Click(sender, e)
            Case Keys.F5
                btEnviarHacienda_Click(sender, e)
            Case Keys.F6
                btnImprimir_Click(sender, e)
            Case Keys.F7
                btnenviaremail_Click(sender, e)

            Case Keys.F8
                btn_pantallanueva_Click(sender, e)
            Case Keys.F9
                eventoCerrarFacctura()
            Case Keys.F10
                btn_cambioprecio_Click(sender, e)
            Case Keys.F11
                btn_newcliente_Click(sender, e)
            Case Keys.F12
                btnAfiliados_Click(sender, e)
            ' Escape leaves the removal mode set by a grid click and returns to entering a new
            ' line.
            Case Keys.Escape
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False
                txtcodpro.Focus()

        End Select

        ' Alt+P reads the weight.
        If e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Alt Then btn_traerpeso_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Does the same as the close confirmation in FormClosing, but for F9. Answering No here simply
    ''' leaves the form open.
    ''' </summary>
    Private Sub eventoCerrarFacctura()
        Dim resultado As DialogResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If resultado = DialogResult.Yes Then
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If
    End Sub

    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click

        Dim wsFentabex = FentabexToolsServiceClientInstance.Instancia
        Dim wsFentabexServicioInterno = FentabexToolsServiceClientInstance.Instancia
        Dim wsSQLite As New FentabexToolsServiceLocal

        Try

            Dim respuesta As String
            Dim infoEmpresa As DataTable = New DataTable
            Dim modSolAutorELFact As Boolean = False

            ' The company setting that requires authorization to delete a line is read only when
            ' the mode is not "SINCONEXION". Without a connection the flag stays False and the
            ' line is deleted directly.
            If Not ModoConexion = "SINCONEXION" Then
                infoEmpresa = wsFentabexServicioInterno.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)
                For Each row As DataRow In infoEmpresa.Rows
                    ' The setting is the row whose "atributo" matches. If several rows match, the
                    ' last one read wins, and its "valor" must convert to Boolean.
                    If Not IsDBNull(row("atributo")) AndAlso row("atributo") = "SolicitarAutorizacionEliminarLineaFactura" Then
                        modSolAutorELFact = Convert.ToBoolean(row("valor"))
                    End If
                Next
            End If

            ' The authorization request applies only to role "03" users, and only when the setting
            ' is on. If the authorizing user is also role "03", the deletion is refused.
            If modSolAutorELFact And (UsuarioRol = "03") Then
                SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")

                If (UsuarioRolAutorizador = "03") Then
                    MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                Else
                    ValidarCamposProducto()
                    If validacionPro = False Then
                        MsgBox(RspuestaValidacionPro)
                    Else
                        ' Deletes the quantity in the locked quantity box for the selected
                        ' product. On "EXITO" the form refreshes and returns to add mode, just
                        ' like a successful add.
                        respuesta = wsSQLite.EliminarLineaFacturaPV(id_cliente_ws, txtDocu.Text, txtcodpro.Text, UsuarioUbicacion, txtCantidad.Text, Usuario, ZonaHoraria)
                        If respuesta.ToString = "EXITO" Then
                            txtCantidad.Text = ""
                            txtcodpro.Text = ""
                            txtdesccompra.Text = ""
                            txtprecio.Text = ""
                            cbk_exonerarimp.Checked = False
                            traertarifastotales()
                            CargarProductos(id_cliente_ws, txtDocu.Text)
                            btn_quitarPro.Enabled = False
                            btn_agregarPro.Enabled = True
                            txtcodpro.Enabled = True
                            txtCantidad.Enabled = True
                            MsgBox("MENSAJE: Procesado Exitosamente", MsgBoxStyle.OkOnly)

                        Else
                            MsgBox("MENSAJE:" & respuesta.ToString)
                        End If
                    End If

                End If
            Else
                ' Users who need no authorization follow the same validate, delete and refresh
                ' sequence.
                ValidarCamposProducto()
                If validacionPro = False Then
                    MsgBox(RspuestaValidacionPro)
                Else

                    respuesta = wsSQLite.EliminarLineaFacturaPV(id_cliente_ws, txtDocu.Text, txtcodpro.Text, UsuarioUbicacion, txtCantidad.Text, Usuario, ZonaHoraria)
                    If respuesta.ToString = "EXITO" Then
                        txtCantidad.Text = ""
                        txtcodpro.Text = ""
                        txtdesccompra.Text = ""
                        txtprecio.Text = ""
                        cbk_exonerarimp.Checked = False
                        traertarifastotales()
                        CargarProductos(id_cliente_ws, txtDocu.Text)
                        btn_quitarPro.Enabled = False
                        btn_agregarPro.Enabled = True
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True
                        MsgBox("MENSAJE: Procesado Exitosamente", MsgBoxStyle.OkOnly)

                    Else
                        MsgBox("MENSAJE:" & respuesta.ToString)
                    End If
                End If

            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Unlike the add handler, each of these failures also hides the form before the client
            ' is aborted.
            Hide()
            wsFentabex.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Hide()
            wsFentabex.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Hide()
            wsFentabex.Abort()
        End Try
    End Sub

    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        Try
            ' Locks the code and quantity boxes and enables only removal, so a deletion acts on
            ' the row picked here.
            txtcodpro.Enabled = False
            txtCantidad.Enabled = False
            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False
            Dim irow As Integer = DGVFACTURA.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVFACTURA.Rows(irow)
            txtcodpro.Text = CStr(row.Cells("Código Producto").Value)

            Dim totalLine As Decimal = row.Cells("Total Linea").Value

            Dim cantidades As Decimal = row.Cells("Cantidad").Value
            txtCantidad.Text = cantidades.ToString

            Dim VariableDescuentoFijoClienteFact As Decimal = 0

            If desc_fijo_cliente <> "" Then
                VariableDescuentoFijoClienteFact = CDec(desc_fijo_cliente)
            End If

            ' The discount column (index 11) includes the client's fixed discount, which is
            ' subtracted to show only the line's own discount. For example, 15 minus a fixed 10
            ' shows 5, while 10 minus 10 shows "0".
            Dim DescuentoCorrecto As Decimal = row.Cells(11).Value - VariableDescuentoFijoClienteFact


            Dim precio As Decimal

            ' With the flag set to "1", the price comes from column 4; otherwise it comes from
            ' column 12.
            If CambioPrecioSinImpuesto = "1" Then
                precio = row.Cells(4).Value
            Else
                precio = row.Cells(12).Value
            End If


            ' A zero or negative discount shows 0.
            If DescuentoCorrecto > 0 Then
                txtdesccompra.Text = DescuentoCorrecto
            Else
                txtdesccompra.Text = "0"
            End If

            ' When a tax exemption is active, the price box is left blank instead of showing the
            ' row price.
            If exoneracionImpuestoActivo Then
                txtprecio.Text = ""
            Else
                txtprecio.Text = precio
            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
