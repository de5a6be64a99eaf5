' Builds a sales proforma (quote) inside the form by talking to a web service client obtained from
' FentabexToolsServiceClientInstance.Instancia. On load it checks the company data, asks the
' service to create the proforma header and keeps the returned document number in txtDocu, fills
' the combo boxes from cached DataSets or tables, and sets the default selections. After that,
' each product added through btn_agregarPro is sent as a detail line for that document number,
' then the totals and the grid are reloaded. Every service method catches timeout, fault and
' communication errors the same way: it shows a message, hides the form and aborts the client.
' Closing the form asks for confirmation and, when vindFactNueva is "N", deletes the unfinished
' proforma on the server.
Partial Public Class frmProforma
    Inherits System.Windows.Forms.Form

    Sub CargarMediosPagos()
        ' MediosPagos acts as a cache: the service is called only while it holds no tables, and
        ' later calls rebind the combo to the table already loaded. MediosPagos must not be
        ' Nothing, or reading Tables fails.
        If MediosPagos.Tables.Count = 0 Then
            Dim proxyCliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim proxy As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim data = New DataSet
                data = proxy.SelectMediosPagos()
                MediosPagos = data
                ' The first table must have the columns medio_pago (shown text) and id_medio_pago
                ' (the value read through SelectedValue, for example "01" on load).
                txtmedioPago.DataSource = data.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"
            Catch exTimeout As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                proxyCliente.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                proxyCliente.Abort()
            Catch excep As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema comunicación : commProblem")
                Me.Hide()
                proxyCliente.Abort()
            End Try
        Else
            txtmedioPago.DataSource = MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"
        End If

    End Sub
    Sub CargarMonedas()
        ' Same caching scheme as the payment methods: Monedas is filled once, and later calls only
        ' rebind txtmondeda.
        If Monedas.Tables.Count = 0 Then
            Dim proxyCliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim proxy As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim data = New DataSet
                data = proxy.SelectMonedas()
                Monedas = data
                ' id_moneda becomes txtmondeda.SelectedValue, which frmProforma_Load sets to
                ' MonedaGlobal and which the exchange-rate lookup sends to the service.
                txtmondeda.DataSource = data.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"
            Catch exTimeout As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                proxyCliente.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                proxyCliente.Abort()
            Catch excep As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema comunicación : commProblem")
                Me.Hide()
                proxyCliente.Abort()
            End Try
        Else
            txtmondeda.DataSource = Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If

    End Sub
    Sub CargarEncabezadoProforma()
        Dim proxyCliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The service creates the proforma header for the user's branch, terminal and location
            ' and returns an integer. Most arguments are passed as zero or empty.
            Dim valor = FentabexToolsServiceClientInstance.Instancia.ProcesoProformasPV(id_cliente_ws, 0, 0, "", "", UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, "", "", 0, "", "", 0, "", vindFactNueva, Nothing, CodigoActividadEconomicaLocal, ZonaHoraria, Usuario)

            ' A negative result is an error and closes the form. Zero only shows a success message
            ' and leaves txtDocu unchanged. A positive value, for example 57, is the new proforma
            ' number and becomes txtDocu "57", which the detail, grid and delete calls all use.
            If (valor < 0) Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf (valor = 0) Then
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                txtDocu.Text = valor.ToString()

            End If
        Catch exTimeout As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxyCliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxyCliente.Abort()
        Catch excep As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema comunicación : commProblem")
            Me.Hide()
            proxyCliente.Abort()
        End Try

    End Sub
    Private Sub CargarPlazocredito()
        ' PlazocreditoAux is a table that is fetched only while it has no rows. Both branches bind
        ' it with Codigo as the value and Descripcion as the text.
        If PlazocreditoAux.Rows.Count = 0 Then
            PlazocreditoAux = FentabexToolsServiceClientInstance.Instancia.SelectPlazoCredito()
            txtplazocredito.DataSource = PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        Else
            txtplazocredito.DataSource = PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        End If
    End Sub
    Sub EliminarProformaSinTerminar()
        Dim proxyCliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' An empty txtDocu means no header number was assigned, so the delete request is not
            ' sent and only a message is shown.
            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema Proforma NO asignada Correctamente")
            Else
                proxy.EliminarProformaTemporalPV(id_cliente_ws, txtDocu.Text, UsuarioSucursal.ToString, UsuarioTerminal.ToString, UsuarioUbicacion.ToString, Usuario, ZonaHoraria)
            End If
        Catch exTimeout As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxyCliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxyCliente.Abort()
        Catch excep As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema comunicación : commProblem")
            Me.Hide()
            proxyCliente.Abort()
        End Try
    End Sub
    Private Sub traertarifasTipoCambio()
        Dim proxyCliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim inString = New DataSet
            ' The lookup runs only when the currency combo has items. The selected id_moneda is
            ' converted to a string and sent with the client id.
            If txtmondeda.Items.Count <> 0 Then
                Dim Y As String = CType(txtmondeda.SelectedValue, String)
                inString = proxy.SelecttarifasTipoCambio(id_cliente_ws, Y.ToString)
                ' Only the tarifa column of the first row of the first table is used, and it is
                ' written as text into txttipocambio.
                txttipocambio.Text = inString.Tables(0).Rows(0).Item("tarifa").ToString

            End If

        Catch exTimeout As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxyCliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxyCliente.Abort()
        Catch excep As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema comunicación : commProblem")
            Me.Hide()
            proxyCliente.Abort()
        End Try
    End Sub

    Sub CargarProductosProforma(id_cliente_ws As Integer, txtnunfac As Integer)
        Dim proxyCliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim data = New DataSet
            ' txtnunfac is the proforma number. Callers pass txtDocu.Text, which is converted
            ' implicitly to Integer. The grid shows the first table returned for that proforma and
            ' the user's location.
            data = proxy.SelectProductosProformaUbicaGrid(id_cliente_ws, UsuarioUbicacion, txtnunfac)
            DGVFACTURA.DataSource = data.Tables(0)

            ' When CambioPrecioSinImpuesto is "1", the product discount, invoice discount and
            ' entered price columns are hidden. The grid must contain columns with exactly these
            ' names.
            If CambioPrecioSinImpuesto = "1" Then
                DGVFACTURA.Columns("Descuento Producto").Visible = False
                DGVFACTURA.Columns("Descuento Factura").Visible = False
                DGVFACTURA.Columns("Precio Ingresado").Visible = False
            End If

            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            ' Rows alternate between lavender and colorDGSEG.
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch exTimeout As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxyCliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxyCliente.Abort()
        Catch excep As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema comunicación : commProblem")
            Me.Hide()
            proxyCliente.Abort()
        End Try
    End Sub

    Private Sub frmProforma_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' _ButtonLogger is registered as an application-wide message filter before any other setup
        ' step.
        Application.AddMessageFilter(_ButtonLogger)
        Dim validacionDatosEmpresa As String = FentabexToolsServiceClientInstance.Instancia.ValidarDatosEmpresa(id_cliente_ws)
        ' ValidarDatosEmpresa returns an empty string when the company data is complete. Any other
        ' text lists the problems, is shown to the user, and the form is disposed without creating
        ' a header.
        If validacionDatosEmpresa = String.Empty Then
            ' The header is created first so that txtDocu holds the proforma number before any
            ' product can be added.
            CargarEncabezadoProforma()
            txtsucursal.Text = UsuarioSucursal.ToString
            txtterminal.Text = UsuarioTerminal.ToString
            txtubicacion.Text = UsuarioUbicacion.ToString
            txtplazocredito.Enabled = False
            btnImprimir.Enabled = False
            btnenviaremail.Enabled = False
            CargarCondicionVenta()
            CargarMediosPagos()
            CargarMonedas()
            CargarComboTiposActividadesEconomicasClienteWs(CBActividadEconomica)
            CargarPlazocredito()
            btn_quitarPro.Enabled = False
            ' The combos must be bound before their SelectedValue is set. Setting SelectedValue in
            ' code does not raise SelectionChangeCommitted, so the currency handler is called
            ' directly to apply the default currency.
            txtmondeda.SelectedValue = MonedaGlobal
            Call txtmondeda_SelectionChangeCommitted(sender, e)
            txtcodpro.Focus()
            ' "01" is the default for both the sale condition and the payment method. The sale
            ' condition is set only here, so the credit-term combo stays disabled as it was set
            ' above.
            txtCondicionVenta.SelectedValue = "01"
            txtmedioPago.SelectedValue = "01"
            txtcodpro.Focus()
        Else
            MsgBox("No se pueden generar proformas, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine & validacionDatosEmpresa & Environment.NewLine & Environment.NewLine & "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine & "Estos cambios solo los puede realizar el administrador del sistema.")
            Dispose()
        End If
        txtcodpro.Focus()

    End Sub

    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress

        ' Enter (code 13) adds the current product right away. Execution then continues, and code
        ' 13 falls into the filter below, where it is marked handled.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        ' Backspace (code 8) is always let through. The character codes are compared as strings
        ' against numbers, which relies on Visual Basic's implicit conversion.
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else
            Dim flag As Boolean = False
            Dim cont As Integer = 0
            ' From the first '.' onward, every character counts, the point included.
            ' Interlocked.Increment runs first, so Min returns the count before this step. For
            ' "5.123", the counts seen are 0, 1, 2, 3, so the key is blocked: at most three
            ' decimals. The check ignores the caret position.
            For i As Integer = 0 To txtCantidad.Text.Length - 1

                If txtCantidad.Text(i) = "."c Then
                    flag = True
                End If
                If flag Then
                    If System.Math.Min(System.Threading.Interlocked.Increment(cont), cont - 1) >= 3 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            ' Digits '0' to '9' (codes 48 to 57) are accepted once the decimal limit check has
            ' passed.
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                    e.Handled = False
                    Exit Sub
                End If
            End If
            ' A '.' (code 46) is accepted only if the text has no point yet, because flag is True
            ' once one was found. Every other key is rejected.
            If Convert.ToInt16(e.KeyChar).ToString = 46 Then
                e.Handled = flag
            Else
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click

        Dim frm As New frmBusquedaProduFactUbica()
        ' The search dialog receives the default sale price before it opens. After it closes, its
        ' selected code, location and price without tax are always passed to the callback,
        ' whatever the dialog result.
        frm.precioVentaDefault = ObtenerPrecioVentaDefault()
        frm.ShowDialog()
        BuscarProdutoCallback(frm.valuePro, frm.valueLocali, frm.valpreciosinim)

    End Sub

    Private Sub BuscarProdutoCallback(codigoProducto As String, localizacionProducto As String, precioVenta As Decimal)
        txtcodpro.Text = codigoProducto
        ' vLocalizacion holds the product location for later use by the form.
        vLocalizacion = localizacionProducto
        txtprecio.Text = precioVenta
        btn_agregarPro.Enabled = True
        btn_quitarPro.Enabled = False
        txtcodpro.Enabled = True
        txtCantidad.Enabled = True
        ' The quantity, discount and exoneration entries are cleared so that values from the
        ' previous product are not carried over.
        txtCantidad.Text = ""
        txtdesccompra.Text = ""
        cbk_exonerarimp.Checked = False
        txtcodpro.Focus()
    End Sub

    Private Sub frmProforma_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim result = MessageBox.Show("Desea Cerrar la proforma?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            ' When vindFactNueva is "N", the temporary proforma is deleted on the server before
            ' the form is disposed. Otherwise the form is only disposed.
            If vindFactNueva = "N" Then
                EliminarProformaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If

        End If
        ' Answering No cancels the close. With YesNo buttons, Yes and No are the only possible
        ' results.
        If result = DialogResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        ' Only sale condition "02" enables the credit-term combo. Any other value disables it and
        ' rebinds the cached terms.
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True

        Else
            txtplazocredito.Enabled = False
            CargarPlazocredito()
        End If
    End Sub

    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim proxyCliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' ValidarCamposProducto sets validacionPro and RspuestaValidacionPro. When validation
            ' fails, that message is shown and nothing is sent.
            ValidarCamposProducto()
            If Not (validacionPro) Then
                MsgBox(RspuestaValidacionPro)
            Else

                Dim Exonerado As String
                ' The exoneration flag is sent as the string "1" when the checkbox is checked or
                ' indeterminate, and as "0" only when it is unchecked.
                If cbk_exonerarimp.CheckState = CheckState.Unchecked Then
                    Exonerado = "0"
                Else
                    Exonerado = "1"
                End If
                ' A blank price is sent as "0".
                If (Trim(txtprecio.Text) = "") Then
                    txtprecio.Text = "0"
                End If

                ' With the variable-code checkbox on, a 12-character code splits into a
                ' 6-character product code, a 2-digit integer part and a 4-digit decimal part. For
                ' example, "000123012500" gives product "123" and quantity "1.2500".
                ' "000123002500" gives ".2500", because the leading zeros are trimmed.
                If ck_sinCovar.Checked = True Then
                    If Len((Trim(txtcodpro.Text))) = 12 Then

                        Dim text As String = txtcodpro.Text

                        Dim codigoprod As String = text.Substring(0, 6)
                        Dim primerosCantidades As String = text.Substring(6, 2)
                        Dim ultimosCantidades As String = text.Substring(8)
                        Dim cantidades As String = primerosCantidades + "." + ultimosCantidades

                        txtcodpro.Text = codigoprod.TrimStart("0"c)
                        txtCantidad.Text = cantidades.TrimStart("0"c)


                    Else
                        ' A code of any other length stops the add and asks the user to uncheck
                        ' the variable-code option.
                        MsgBox("EL CODIGO DEL PRODUCTO NO CUMPLE CON EL ESTANDAR DE CODIGO VARIABLE , SI DESEA INCLUIR UN CODIGO NO VARIABLE POR FAVOR DESMARQUE LA CASILLA 'CCV'")
                        Exit Sub
                    End If
                End If

                ' The detail line is sent with the proforma number, product, location, quantity,
                ' discount, price, and the exoneration settings held by the form. The service
                ' answers "EXITO" on success, or a message that is shown as is.
                Dim valor = proxy.ProcesoDetalleProformasPVConExoneracion(id_cliente_ws, txtDocu.Text, txtcodpro.Text, UsuarioUbicacion, txtCantidad.Text, txtdesccompra.Text, txtprecio.Text, Exonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, Usuario, ZonaHoraria, precioVentaDefault, fechaEmisionExoneracion)
                If valor.ToString() = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False


                    ' After a successful add, the inputs are cleared, the totals are recalculated
                    ' and the grid is reloaded from the server, so the grid shows the stored lines
                    ' rather than local state.
                    Call traertarifastotalesproforma()
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True

                    CargarProductosProforma(id_cliente_ws, txtDocu.Text)
                    txtcodpro.Focus()
                Else
                    MsgBox("MENSAJE:" & valor.ToString())
                End If
            End If
        Catch exTimeout As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            proxyCliente.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            proxyCliente.Abort()
        Catch excep As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0199 : Problema comunicación : commProblem")
            Me.Hide()
            proxyCliente.Abort()
        End Try
    End Sub

End Class
