' Point-of-sale invoice form logic for entering invoice lines. On load it checks the cash register
' state through validarCajaUsuario: it either offers the daily close, sends the user to open the
' register, or fills the header, combos and currency and leaves the form in "add" mode. Adding a
' line parses an optional variable barcode and sends the line to FentabexToolsServiceLocal.
' Clicking a grid row loads that line into the same text boxes and switches to "remove" mode,
' where deletion may first need authorization. After each successful change, traertarifastotales
' and CargarProductos refresh the totals and the grid. The add/remove mode lives only in the
' enabled state of txtcodpro, txtCantidad, btn_agregarPro and btn_quitarPro, which several
' handlers set together.
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Imports AccesoLocalDB

Partial Public Class frmFacturaRomanaLocal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' validarCajaUsuario returns a state string. "CIERRE DIARIO" and "CERRADA" both end with the
    ''' form disposed after their dialog; any other value goes on to the invoice setup.
    ''' </summary>
    Private Sub frmFacturaVenta_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Utils.CentrarFormulario(Me)

        Dim servicioWS = FentabexToolsServiceClientInstance.Instancia

        Dim respuesta As String = validarCajaUsuario()
        If respuesta = "CIERRE DIARIO" Then
            Dim inquiry As MsgBoxResult = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo)
            ' The form is disposed whether or not the user accepts the daily close, so no invoice
            ' can be entered until that happens.
            If inquiry = MsgBoxResult.Yes Then
                Dim frm As New frmCierreCajaUsuario
                frm.ShowDialog()
            End If
            Me.Dispose()
            Exit Sub
        ElseIf respuesta = "CERRADA" Then 'Sino esta abierta la caja

            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Dim Frm As New frmAperturaCaja

            ' The opening dialog is modal; this form is disposed after it returns, whatever the
            ' user did there.
            Frm.ShowDialog()
            Me.Dispose()
        Else
            Dim validacionRegimen As String = ""

            If validacionRegimen = String.Empty Or VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then

                ' The header is loaded before the branch, location and terminal boxes are filled
                ' from the logged-in user's session values.
                CargarEncabezadoFactura()

                txtsucursal.Text = VariablesLocales.UsuarioSucursal.ToString
                txtterminal.Text = VariablesLocales.UsuarioTerminal.ToString
                txtubicacion.Text = VariablesLocales.UsuarioUbicacion.ToString

                ' Credit term, print, email, send and ticket actions start disabled;
                ' txtCondicionVenta_SelectionChangeCommitted is what enables the credit term when
                ' condition "02" is picked.
                txtplazocredito.Enabled = False
                btnImprimir.Enabled = False
                btnenviaremail.Enabled = False
                btEnviarHacienda.Enabled = False
                btnTicketHacienda.Enabled = False

                Utils.CargarComboCondicionVenta(Me.txtCondicionVenta)
                Utils.CargarComboMediosPagos(Me.txtmedioPago)
                Utils.CargarMonedas(Me.txtmondeda)
                Utils.CargarComboTiposActividadesEconomicasClienteWs(Me.CBActividadEconomica)
                Utils.CargarComboPlazoCredito(Me.txtplazocredito)
                ' Role "03" cannot change the economic activity; the same role is the one that may
                ' need authorization to remove lines.
                If VariablesLocales.UsuarioRol = "03" Then
                    Me.CBActividadEconomica.Enabled = False
                End If

                ' The exchange rate is loaded first. Setting SelectedValue from code does not
                ' raise SelectionChangeCommitted, so the handler is called by hand to apply the
                ' default currency.
                TipoCambioGlobla = traertarifasTipoCambioGlobal(VariablesLocales.MonedaGlobal)
                btn_quitarPro.Enabled = False

                Me.txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal
                txtmondeda_SelectionChangeCommitted(sender, e)

                txtcodpro.Focus()
                ' Both combos default to code "01"; only a later user choice of "02" for the sale
                ' condition unlocks the credit term.
                Me.txtCondicionVenta.SelectedValue = "01"

                Me.txtmedioPago.SelectedValue = "01"
                txtcodpro.Select()
            Else
                MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" + Environment.NewLine + Environment.NewLine + validacionRegimen + Environment.NewLine + Environment.NewLine + "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + Environment.NewLine + "Estos cambios solo los puede realizar el administrador del sistema.")
                Me.Dispose()
            End If
            txtcodpro.Select()
        End If
        txtcodpro.Select()

    End Sub

    ''' <summary>
    ''' Enter adds the current line and returns focus to the product code. The key is then still
    ''' filtered below, so its character is suppressed as a non-digit.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        ' Character codes are compared with Keys values: Back is 8, D0 to D9 are 48 to 57 (the
        ' same codes as '0' to '9'), and 46 is '.'. Backspace is always allowed, even when the
        ' text is full.
        If Convert.ToInt16(e.KeyChar).ToString = Keys.Back Then
            e.Handled = False
        Else
            Dim dotExists As Boolean = False
            Dim pCount As Integer = 0
            For i As Integer = 0 To txtCantidad.Text.Length - 1
                If txtCantidad.Text.Chars(i) = "."c Then
                    dotExists = True
                End If
                If dotExists Then
                    ' pCount counts characters from the dot onward, and the expression yields the
                    ' count before this one. The dot gives 0 and the third decimal gives 3. For
                    ' "1.250" the check reaches 3, so any further key except backspace is
                    ' rejected; "1.25" still accepts a digit. The caret position is not
                    ' considered.
                    If Math.Min(System.Threading.Interlocked.Increment(pCount), pCount - 1) >= 3 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString >= Keys.D0 Then
                If Convert.ToInt16(e.KeyChar).ToString <= Keys.D9 Then
                    e.Handled = False
                    Exit Sub
                End If
            End If
            ' A dot is accepted only if the text has none yet; every other character falls through
            ' to be rejected.
            If Convert.ToInt16(e.KeyChar).ToString = 46 Then
                If dotExists Then
                    e.Handled = True
                Else
                    e.Handled = False
                End If
                Exit Sub
            End If
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The search dialog gets the default sale price. After it closes, its selected code, location
    ''' and pre-tax price are written back through BuscarProdutoCallback.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click

        Dim frm As New frmBusquedaProduFactLocal
        frm.precioVentaDefault = ObtenerPrecioVentaDefault()
        frm.ShowDialog()
        BuscarProdutoCallback(frm.valuePro, frm.valueLocali, frm.valpreciosinim)

    End Sub

    ''' <summary>
    ''' Puts the form back into add mode for the chosen product. The location is kept in
    ''' vLocalizacion, while quantity, discount and the exemption checkbox are cleared for the new
    ''' line.
    ''' </summary>
    Private Sub BuscarProdutoCallback(codigoProducto As String, localizacionProducto As String, precioVenta As Decimal)


        txtcodpro.Text = codigoProducto
        vLocalizacion = localizacionProducto
        txtprecio.Text = CStr(precioVenta)

        btn_agregarPro.Enabled = True
        btn_quitarPro.Enabled = False
        txtcodpro.Enabled = True
        txtCantidad.Enabled = True
        txtCantidad.Text = ""
        txtdesccompra.Text = ""
        cbk_exonerarimp.Checked = False
        txtcodpro.Focus()


    End Sub

    ''' <summary>
    ''' Yes with vindFactNueva = "N" deletes the unfinished invoice before disposing; No cancels the
    ''' close. eventoCerrarFacctura repeats the same steps for F9.
    ''' </summary>
    Private Sub frmFacturaVenta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Dim result As DialogResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then

            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()

            Else
                Me.Dispose()

            End If


        End If
        If result = DialogResult.No Then
            e.Cancel = True
        End If


    End Sub

    ''' <summary>
    ''' Only "02" enables the credit term. Any other condition disables it, resets it to "0" and
    ''' reloads its list.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        If Me.txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True

        Else

            txtplazocredito.Enabled = False
            Me.txtplazocredito.SelectedValue = "0"
            Utils.CargarComboPlazoCredito(Me.txtplazocredito)

        End If


    End Sub

    ''' <summary>
    ''' Adds one line: validate fields, resolve the exemption flag and price, optionally split a
    ''' variable barcode, send the line, then refresh totals and grid on "EXITO".
    ''' </summary>
    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click


        Dim ServicioWS = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim servicioLocal As New FentabexToolsServiceLocal

            ' ValidarCamposProducto reports through the validacionPro and RspuestaValidacionPro
            ' fields read right after it. On failure the discount box is set to "0".
            ValidarCamposProducto()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                txtdesccompra.Text = "0"
                Exit Sub
            End If

            Dim clienteExonerado As String
            ' Only an unchecked box sends "0"; checked and indeterminate both send "1".
            If cbk_exonerarimp.CheckState = 0 Then
                clienteExonerado = "0"
            Else
                clienteExonerado = "1"
            End If

            Dim RES As String


            ' An empty price or a lone "." becomes "0" so the CDec conversions in the service call
            ' can parse it.
            If Trim(txtprecio.Text) = "" Or Trim(txtprecio.Text) = "." Then
                txtprecio.Text = "0"
            End If

            ' Unless the "SCV" box is checked, the code must be a 12-character variable barcode.
            ' The first 6 characters are the product and the next 5 are the quantity with 3
            ' decimals; the last character is unused. Example: "012345012500" gives product
            ' "12345" and quantity "01.250", trimmed to "1.250".
            If ck_sinCovar.Checked = False Then
                If Len(Trim(txtcodpro.Text)) = 12 Then
                    Dim CodigoBarra As String = txtcodpro.Text
                    Dim CodigoProducto As String = CodigoBarra.Substring(0, 6)
                    Dim CantidadEntera As String = CodigoBarra.Substring(6, 2)
                    Dim CantidadDecimal As String = CodigoBarra.Substring(8, 3)
                    Dim CantidadeFinal As String = CantidadEntera + "." + CantidadDecimal
                    txtcodpro.Text = CodigoProducto.TrimStart(New Char() {"0"c})
                    txtCantidad.Text = CantidadeFinal.TrimStart(New Char() {"0"c})
                Else
                    MsgBox("EL CODIGO DEL PRODUCTO NO CUMPLE CON EL ESTANDAR DE CODIGO VARIABLE , SI DESEA INCLUIR UN CODIGO NO VARIABLE POR FAVOR MARQUE LA CASILLA 'SCV'")
                    Exit Sub
                End If
            End If

            ' The price box is passed both as the line price and as the last argument. Any reply
            ' other than "EXITO" is shown to the user and leaves the fields as they are.
            RES = servicioLocal.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), CDec(txtdesccompra.Text), CDec(txtprecio.Text), clienteExonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, precioVentaDefault, VariablesLocales.CambioPrecioSinImpuesto, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria, CDec(txtprecio.Text))
            If RES.ToString = "EXITO" Then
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
                CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)
                txtcodpro.Focus()
            Else
                MsgBox("MENSAJE:" & RES.ToString)
            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ServicioWS.Abort()
        Catch ex2 As FaultException
            ' FaultException derives from CommunicationException, so this catch must stay above
            ' the next one or it would never run. Only these three exception types are caught
            ' here; they abort the shared service client instance.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            ServicioWS.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            ServicioWS.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Function keys F1 to F12 trigger the matching buttons. Escape restores add mode after a grid
    ''' row has locked the code and quantity. Alt+P is checked after the Select, so it still runs
    ''' when other keys were handled.
    ''' </summary>
    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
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

            Case Keys.Escape
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False
                txtcodpro.Focus()
        End Select
        'si presionan "Alt  + P"
        If ((e.KeyCode = Keys.P) AndAlso (e.Modifiers = Keys.Alt)) Then
            btn_traerpeso_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Same confirmation and cleanup as the Yes branch of FormClosing, used by F9.
    ''' </summary>
    Private Sub eventoCerrarFacctura()
        Dim result As DialogResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then

            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()

            Else
                Me.Dispose()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Removes the line currently loaded from the grid by product code and quantity. Role "03"
    ''' users may first need another user's authorization.
    ''' </summary>
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click

        Dim servicioWS = FentabexToolsServiceClientInstance.Instancia
        Dim servicioWSEmpresa = FentabexToolsServiceClientInstance.Instancia

        Dim servicioLocal As New FentabexToolsServiceLocal

        Try
            Dim RES As String
            Dim dtServicio As New DataTable
            Dim SolicitarAutorizacion As Boolean = False

            ' When a connection is available, the company settings rows are scanned for the
            ' attribute that requires authorization to delete lines. If several rows match, the
            ' last one wins; offline, no authorization is asked for.
            If VariablesLocales.ModoConexion <> "SINCONEXION" Then
                dtServicio = servicioWSEmpresa.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)


                For Each row As DataRow In dtServicio.Rows
                    If Not IsDBNull(row("atributo")) Then
                        If (row("atributo") = "SolicitarAutorizacionEliminarLineaFactura") Then
                            SolicitarAutorizacion = Convert.ToBoolean(row("valor"))
                        End If
                    End If
                Next
            End If


            ' Utils.SolicitarAutorizacionAccion sets VariablesLocales.UsuarioRolAutorizador, which
            ' is read next. An authorizer who also has role "03" is refused.
            If SolicitarAutorizacion And VariablesLocales.UsuarioRol = "03" Then
                Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                If VariablesLocales.UsuarioRolAutorizador = "03" Then
                    MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                Else
                    ValidarCamposProducto()
                    If validacionPro = False Then
                        MsgBox(RspuestaValidacionPro)
                    Else
                        ' Uses the code and quantity that DGVFACTURA_CellContentClick put into the
                        ' locked text boxes. On success the form returns to add mode and the grid
                        ' is reloaded.
                        RES = servicioLocal.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                        If RES.ToString = "EXITO" Then
                            txtCantidad.Text = ""
                            txtcodpro.Text = ""
                            txtdesccompra.Text = ""
                            txtprecio.Text = ""
                            cbk_exonerarimp.Checked = False
                            traertarifastotales()
                            CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)
                            btn_quitarPro.Enabled = False
                            btn_agregarPro.Enabled = True
                            txtcodpro.Enabled = True
                            txtCantidad.Enabled = True
                            MsgBox("MENSAJE: Procesado Exitosamente")
                        Else
                            MsgBox("MENSAJE:" & RES.ToString)

                        End If

                    End If

                End If

            Else
                ' Users outside role "03", or cases where authorization is not required, go
                ' straight to validation and deletion.
                ValidarCamposProducto()
                If validacionPro = False Then
                    MsgBox(RspuestaValidacionPro)
                Else
                    RES = servicioLocal.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                    If RES.ToString = "EXITO" Then
                        txtCantidad.Text = ""
                        txtcodpro.Text = ""
                        txtdesccompra.Text = ""
                        txtprecio.Text = ""
                        cbk_exonerarimp.Checked = False
                        traertarifastotales()
                        CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)
                        btn_quitarPro.Enabled = False
                        btn_agregarPro.Enabled = True
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True
                        MsgBox("MENSAJE: Procesado Exitosamente")
                    Else
                        MsgBox("MENSAJE:" & RES.ToString)

                    End If
                End If

            End If

        Catch ex As TimeoutException
            ' Unlike the add handler, these handlers also hide the form before aborting the shared
            ' client.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicioWS.Abort()
        Catch ex2 As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()

            servicioWS.Abort()
        Catch ex3 As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()

            servicioWS.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the clicked row into the entry boxes and switches to remove mode. Code and quantity
    ''' stay locked so the removal matches the row exactly.
    ''' </summary>
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick

        Try

            txtcodpro.Enabled = False
            txtCantidad.Enabled = False

            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False
            Dim i As Integer = DGVFACTURA.CurrentCell.RowIndex

            Dim dgrow As DataGridViewRow = DGVFACTURA.Rows(i)

            txtcodpro.Text = dgrow.Cells("Código Producto").Value
            Dim TotalLinea = CDec(dgrow.Cells("Total Linea").Value)
            Dim Cantidad = CDec(dgrow.Cells("Cantidad").Value)
            txtCantidad.Text = Cantidad.ToString
            Dim Porcentaje_desc_fijo As Decimal = 0

            If desc_fijo_cliente <> "" Then
                Porcentaje_desc_fijo = CDec(desc_fijo_cliente)
            End If
            ' Column 11 holds the line discount; the customer's fixed discount is subtracted so
            ' only the extra part is shown, e.g. 15 - 10 = 5. Zero or less clears the discount box.
            Dim Descuento As Decimal = dgrow.Cells(11).Value - Porcentaje_desc_fijo
            Dim PrecioSinDescuento As Decimal
            ' With CambioPrecioSinImpuesto = "1" the price comes from column 4; otherwise it comes
            ' from column 12.
            If VariablesLocales.CambioPrecioSinImpuesto = "1" Then
                PrecioSinDescuento = CDec(dgrow.Cells(4).Value)
            Else
                PrecioSinDescuento = CDec(dgrow.Cells(12).Value)
            End If

            If Descuento > 0 Then
                txtdesccompra.Text = Descuento
            Else
                txtdesccompra.Text = ""
            End If

            ' With a tax exemption active the price box is left empty instead of showing the row
            ' price.
            If exoneracionImpuestoActivo Then
                txtprecio.Text = ""
            Else
                txtprecio.Text = PrecioSinDescuento
            End If


        Catch ex As Exception
            ' Any failure reading the row, such as a missing column or an empty value, returns the
            ' form to add mode with empty fields.
            txtcodpro.Text = ""
            txtCantidad.Text = ""
            txtdesccompra.Text = ""
            txtprecio.Text = ""
            txtcodpro.Enabled = True
            txtCantidad.Enabled = True
            btn_agregarPro.Enabled = True
            btn_quitarPro.Enabled = False
        End Try


    End Sub

End Class
