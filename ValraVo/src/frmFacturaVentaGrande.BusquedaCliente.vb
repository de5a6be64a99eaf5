Imports System.ServiceModel
Partial Public Class frmFacturaVentaGrande
    Inherits System.Windows.Forms.Form

    'BOTON QUITAR PRODUCTO
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click
        'conexion con el servidor
        Dim ClienteServidor As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim ClienteCodProducto As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim tablaobtenerDatosEmpresaPV As DataTable
        Dim configSolicitaAutorizacionEliminarLineaFactura = False
        Dim resultadoProcesoEliminar As String
        Try
            tablaobtenerDatosEmpresaPV = New DataTable
            ' Only the company row whose "atributo" is "SolicitarAutorizacionEliminarLineaFactura"
            ' matters here. If that row is missing, the flag stays False and no authorization is
            ' asked.
            tablaobtenerDatosEmpresaPV = ClienteCodProducto.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)
            For Each rowDatosEmpresa As DataRow In tablaobtenerDatosEmpresaPV.Rows
                If Not IsDBNull(rowDatosEmpresa("atributo")) Then
                    If rowDatosEmpresa("atributo") = "SolicitarAutorizacionEliminarLineaFactura" Then
                        configSolicitaAutorizacionEliminarLineaFactura = Convert.ToBoolean(rowDatosEmpresa("valor"))
                    End If
                End If
            Next
            ' Authorization is asked only from role "03" users when the company setting is on.
            ' Every other case goes straight to the same validation and deletion in the Else
            ' branch.
            If configSolicitaAutorizacionEliminarLineaFactura And VariablesLocales.UsuarioRol = "03" Then
                Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                ' After the authorization prompt, the authorizer's role is read back from
                ' VariablesLocales. An authorizer who is also role "03" is refused, so only a
                ' different role lets the deletion go on.
                If VariablesLocales.UsuarioRolAutorizador = "03" Then
                    MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                    Exit Sub
                End If
                ' ValidarCamposProducto sets validacionPro and RspuestaValidacionPro, which are
                ' read right after it.
                ValidarCamposProducto()
                If validacionPro = False Then
                    MsgBox(RspuestaValidacionPro)
                Else
                    ' Only the exact text "EXITO" counts as success. Any other returned text is
                    ' shown to the user as the error. The quantity is sent as the raw text of
                    ' txtCantidad.
                    resultadoProcesoEliminar = ClienteCodProducto.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, txtCantidad.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                    '"EXITO" or ERROR..., significa que realizó el proceso o no.
                    If resultadoProcesoEliminar.ToString() = "EXITO" Then
                        ' On success the form goes back to add mode. The fields are cleared,
                        ' totals and grid lines are reloaded from the server for this document,
                        ' and the add/remove buttons are swapped back.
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
                        MsgBox("MENSAJE:" + resultadoProcesoEliminar.ToString())
                    End If
                End If
            Else
                ValidarCamposProducto()
                If validacionPro = False Then
                    MsgBox(RspuestaValidacionPro)
                Else
                    resultadoProcesoEliminar = ClienteCodProducto.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, txtCantidad.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                    '"EXITO" or ERROR..., significa que realizó el proceso o no.
                    If resultadoProcesoEliminar.ToString() = "EXITO" Then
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
                        MsgBox("MENSAJE:" + resultadoProcesoEliminar.ToString())
                    End If
                End If
            End If

        Catch ex As System.TimeoutException
            ' FaultException derives from CommunicationException, so its handler has to stay ahead
            ' of the CommunicationException handler or faults would get the generic message.
            ' TimeoutException is a separate type. In every case the form is hidden and the client
            ' is aborted rather than closed, because a faulted WCF channel cannot be closed
            ' normally.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ClienteServidor.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ClienteServidor.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ClienteServidor.Abort()
        End Try
    End Sub

#Region "EventosEnGrid"
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        ' Once the payment is saved, clicking a line does nothing, so lines of a paid invoice
        ' cannot be loaded for removal.
        If PagoguardadoP = False Then

            ' Declaramos una Row que va a almacenar el objeto de la fila seleccionada.
            'Covertimos a la Row la fila del Grid actualmente seleccionada.
            'Mostramos las cajas de texto con la informacion que queremos editar

            txtcodpro.Enabled = False
            txtCantidad.Enabled = False

            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False

            ' The row comes from the grid's current cell, not from e.RowIndex.
            Dim selectRowIndex = DGVFACTURA.CurrentCell.RowIndex
            Dim prodSelected As DataGridViewRow
            prodSelected = DGVFACTURA.Rows(selectRowIndex)

            'Enviando informacion de la cantidad y el codigo de producto para ser posteriormente analizados en el proceso de eliminacion.

            txtcodpro.Text = prodSelected.Cells(1).Value
            txtCantidad.Text = prodSelected.Cells(3).Value

            Dim desc_numero_cliente As Decimal = 0

            ' An empty fixed discount counts as zero. Otherwise the text is implicitly converted
            ' to a Decimal, so a fractional fixed discount is subtracted as it is.
            If Not desc_fijo_cliente = "" Then
                desc_numero_cliente = desc_fijo_cliente
            End If

            ' Column 11 holds the line discount. The customer's fixed discount is taken off so
            ' only the extra part is shown. For example, 15 in the cell with a fixed discount of
            ' 10 shows 5.
            Dim desc_cliente_temporal As Decimal = prodSelected.Cells(11).Value - desc_numero_cliente

            Dim precioCambio As Decimal

            ' When CambioPrecioSinImpuesto is "1" the price comes from column 4, otherwise from
            ' column 12.
            If VariablesLocales.CambioPrecioSinImpuesto = "1" Then
                precioCambio = prodSelected.Cells(4).Value
            Else
                precioCambio = prodSelected.Cells(12).Value
            End If

            ' A zero or negative result shows 0.
            If desc_cliente_temporal > 0 Then
                txtdesccompra.Text = desc_cliente_temporal
            Else
                txtdesccompra.Text = "0"
            End If

            ' With tax exemption active the price box is left blank instead of showing the line
            ' price.
            If exoneracionImpuestoActivo Then
                txtprecio.Text = ""
            Else
                txtprecio.Text = precioCambio
            End If
        End If
    End Sub
    Private Sub txtbuscarClientes_Click(sender As Object, e As EventArgs) Handles txtbuscarClientes.Click

        If txtbuscarClientes.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If

        ' With no lines on the invoice, the customer can be changed freely (last Else). With lines
        ' present, a customer with a fixed discount cannot simply be swapped.
        If DGVFACTURA.RowCount <> 0 Then

            ' The generic customer carries no fixed discount, so it may be replaced even when
            ' lines exist.
            If txtnombreCliente.Text <> "CLIENTE GENERICO" Then

                ' "0.000" means no fixed discount and goes to the plain search below. Any other
                ' value, including empty, goes through the checks in this branch.
                If desc_fijo_cliente <> "0.000" Then
                    ' A search is allowed only when both the name and the fixed discount are
                    ' empty. Otherwise the user is asked whether to start over.
                    If txtnombreCliente.Text = "" And desc_fijo_cliente = "" Then
                        Dim frmBuscarCliente As New frmBusquedaClienteFactura
                        frmBuscarCliente.ShowDialog()
                        txtnombreCliente.Text = frmBuscarCliente.valueNombreCliente

                        ' A customer without an ID type gets the price list only and skips the
                        ' credit check.
                        If IsNothing(frmBuscarCliente.valuecoditipocedula) Then
                            vcedulaTipo = ""
                            vcedulaCliente = ""
                            precioVentaDefault = frmBuscarCliente.valuePrecioVentaCliente
                            AsignarPrecioVentaDefault(precioVentaDefault)
                        Else
                            vcedulaTipo = frmBuscarCliente.valuecoditipocedula
                            vcedulaCliente = frmBuscarCliente.valuecedulacliente
                            ' Zero available credit still counts as available. Only a negative
                            ' amount, such as -1, starts the credit check.
                            Dim precioVentaAnterior = precioVentaDefault
                            creditoClienteDisponible = IIf(frmBuscarCliente.valueMontoDisponibleCredito >= 0, True, False)
                            precioVentaDefault = frmBuscarCliente.valuePrecioVentaCliente
                            AsignarPrecioVentaDefault(precioVentaDefault)

                            If creditoClienteDisponible = False Then   'Si el cliente no tiene credito disponible solo se va a validar su activa la configuracion de límite crédito en resumenFactura.vb
                                If Utils.ValidacionesCreditoFacturaActivas() AndAlso (((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01") Or ((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02")) Then 'la primera expresion lógica verifica que el rol autorizador existe y /o es el mismo rol de dueño, admin general y empleado, la segunda expresion logica valida que el rol del empleado que se autentique debe ser diferente al dueño y admin general
                                    MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                    Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                    Select Case VariablesLocales.UsuarioRolAutorizador
                                        Case "02"
                                            If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                'Limpiar el nombre y cedula debido al evento lostfocus solo de la caja de texto
                                                txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                        Case "03"
                                            If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                'Limpiar el nombre y cedula debido al evento lostfocus solo de la caja de texto
                                                txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                    End Select
                                End If
                            End If
                        End If
                        ' The fixed discount and email are taken only after the credit check
                        ' passes. Each refusal clears them and puts back the price list first.
                        desc_fijo_cliente = frmBuscarCliente.desc_cliente
                        vCorreoCliente = frmBuscarCliente.valueCorreoCliente
                        txtcodpro.Focus()
                    ElseIf Not (MessageBox.Show("Desea cambiar el cliente? - ya que el mismo cuenta con un descuento fijo y hay productos en la factura", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                    Else
                        ' The form is closed and a fresh, empty invoice form is opened. Resetting
                        ' the authorizer role to "03" means the new form starts with no
                        ' authorization carried over.
                        Me.Close()
                        ' Se solicita autorización del administrador, porque esta activo en la configuración.
                        VariablesLocales.UsuarioRolAutorizador = "03"
                        Dim resumen As New frmFacturaVentaGrande
                        resumen.Show()
                    End If
                    Exit Sub
                Else
                    ' BUSCAR CLIENTE 
                    Dim Buscar_Cliente As New frmBusquedaClienteFactura
                    Buscar_Cliente.ShowDialog()
                    txtnombreCliente.Text = Buscar_Cliente.valueNombreCliente

                    If IsNothing(Buscar_Cliente.valuecoditipocedula) Then
                        vcedulaTipo = ""
                        vcedulaCliente = ""
                        precioVentaDefault = Buscar_Cliente.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                    Else
                        vcedulaTipo = Buscar_Cliente.valuecoditipocedula
                        vcedulaCliente = Buscar_Cliente.valuecedulacliente
                        Dim precioVentaAnterior = precioVentaDefault
                        creditoClienteDisponible = IIf(Buscar_Cliente.valueMontoDisponibleCredito >= 0, True, False)
                        precioVentaDefault = Buscar_Cliente.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)

                        If creditoClienteDisponible = False Then   'Si el cliente no tiene credito disponible solo se va a validar su activa la configuracion de límite crédito en resumenFactura.vb
                            If Utils.ValidacionesCreditoFacturaActivas() AndAlso (((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01") Or ((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02")) Then 'la primera expresion lógica verifica que el rol autorizador existe y /o es el mismo rol de dueño, admin general y empleado, la segunda expresion logica valida que el rol del empleado que se autentique debe ser diferente al dueño y admin general
                                MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                Select Case VariablesLocales.UsuarioRolAutorizador
                                    Case "02"
                                        If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            'Limpiar el nombre y cedula debido al evento lostfocus solo de la caja de texto
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                            Exit Sub
                                        End If
                                    Case "03"
                                        If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            'Limpiar el nombre y cedula debido al evento lostfocus solo de la caja de texto
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                            Exit Sub
                                        End If
                                End Select
                            End If
                        End If
                    End If
                    desc_fijo_cliente = Buscar_Cliente.desc_cliente
                    vCorreoCliente = Buscar_Cliente.valueCorreoCliente
                    txtcodpro.Focus()
                    Exit Sub
                End If
            Else
                Dim Buscar_Cliente As New frmBusquedaClienteFactura
                Buscar_Cliente.ShowDialog()
                txtnombreCliente.Text = Buscar_Cliente.valueNombreCliente

                If IsNothing(Buscar_Cliente.valuecoditipocedula) Then
                    vcedulaTipo = ""
                    vcedulaCliente = ""
                    precioVentaDefault = Buscar_Cliente.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                Else
                    vcedulaTipo = Buscar_Cliente.valuecoditipocedula
                    vcedulaCliente = Buscar_Cliente.valuecedulacliente
                    Dim precioVentaAnterior = precioVentaDefault
                    creditoClienteDisponible = IIf(Buscar_Cliente.valueMontoDisponibleCredito >= 0, True, False)
                    precioVentaDefault = Buscar_Cliente.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)

                    If creditoClienteDisponible = False Then   'Si el cliente no tiene credito disponible solo se va a validar su activa la configuracion de límite crédito en resumenFactura.vb
                        If Utils.ValidacionesCreditoFacturaActivas() AndAlso (((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01") Or ((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02")) Then 'la primera expresion lógica verifica que el rol autorizador existe y /o es el mismo rol de dueño, admin general y empleado, la segunda expresion logica valida que el rol del empleado que se autentique debe ser diferente al dueño y admin general
                            MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                            Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                            Select Case VariablesLocales.UsuarioRolAutorizador
                                Case "02"
                                    If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                        'Limpiar el nombre y cedula debido al evento lostfocus solo de la caja de texto
                                        txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                        Exit Sub
                                    End If
                                Case "03"
                                    If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                        'Limpiar el nombre y cedula debido al evento lostfocus solo de la caja de texto
                                        txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                        Exit Sub
                                    End If
                            End Select
                        End If
                    End If
                End If
                desc_fijo_cliente = Buscar_Cliente.desc_cliente
                vCorreoCliente = Buscar_Cliente.valueCorreoCliente
                txtcodpro.Focus()
                Exit Sub
            End If
        Else 'Ya que no hay productos en la factura lo deja cambiar el cliente
            Dim Buscar_Cliente As New frmBusquedaClienteFactura
            Buscar_Cliente.ShowDialog()
            txtnombreCliente.Text = Buscar_Cliente.valueNombreCliente

            If IsNothing(Buscar_Cliente.valuecoditipocedula) Then
                vcedulaTipo = ""
                vcedulaCliente = ""
                precioVentaDefault = Buscar_Cliente.valuePrecioVentaCliente
                AsignarPrecioVentaDefault(precioVentaDefault)
            Else
                vcedulaTipo = Buscar_Cliente.valuecoditipocedula
                vcedulaCliente = Buscar_Cliente.valuecedulacliente
                Dim precioVentaAnterior = precioVentaDefault
                creditoClienteDisponible = IIf(Buscar_Cliente.valueMontoDisponibleCredito >= 0, True, False)
                precioVentaDefault = Buscar_Cliente.valuePrecioVentaCliente
                AsignarPrecioVentaDefault(precioVentaDefault)

                If creditoClienteDisponible = False Then   'Si el cliente no tiene credito disponible solo se va a validar su activa la configuracion de límite crédito en resumenFactura.vb
                    If Utils.ValidacionesCreditoFacturaActivas() AndAlso (((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "DUENO") And VariablesLocales.UsuarioRol <> "01") Or ((VariablesLocales.RolCambioCreditoCliente = "" Or VariablesLocales.RolCambioCreditoCliente = "DEFAULT" Or VariablesLocales.RolCambioCreditoCliente = "ADMINDUENO") And VariablesLocales.UsuarioRol <> "01" And VariablesLocales.UsuarioRol <> "02")) Then 'la primera expresion lógica verifica que el rol autorizador existe y /o es el mismo rol de dueño, admin general y empleado, la segunda expresion logica valida que el rol del empleado que se autentique debe ser diferente al dueño y admin general
                        MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                        Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                        Select Case VariablesLocales.UsuarioRolAutorizador
                            Case "02"
                                If VariablesLocales.RolCambioCreditoCliente <> "ADMINDUENO" And VariablesLocales.RolCambioCreditoCliente <> "DEFAULT" And VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                    RestablecerClienteNoAutorizado(precioVentaAnterior)
                                    'Limpiar el nombre y cedula debido al evento lostfocus solo de la caja de texto
                                    txtnombreCliente.Text = ""
                                    vcedulaTipo = ""
                                    vcedulaCliente = ""
                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                    Exit Sub
                                End If
                            Case "03"
                                If VariablesLocales.RolCambioCreditoCliente <> "TODOS" Then
                                    RestablecerClienteNoAutorizado(precioVentaAnterior)
                                    'Limpiar el nombre y cedula debido al evento lostfocus solo de la caja de texto
                                    txtnombreCliente.Text = ""
                                    vcedulaTipo = ""
                                    vcedulaCliente = ""
                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", vbOKOnly, "Permisos insuficientes")
                                    Exit Sub
                                End If
                        End Select
                    End If
                End If
            End If
            desc_fijo_cliente = Buscar_Cliente.desc_cliente
            vCorreoCliente = Buscar_Cliente.valueCorreoCliente
            txtcodpro.Focus()
            Exit Sub
        End If

    End Sub

    Private Sub RestablecerClienteNoAutorizado(precioVentaAnterior As Object)
        desc_fijo_cliente = ""
        vCorreoCliente = ""
        precioVentaDefault = precioVentaAnterior
        AsignarPrecioVentaDefault(precioVentaDefault)
    End Sub

    ''' <summary>
    ''' An empty result from VerificarLimiteCreditoCliente means credit is available. When credit
    ''' validations are inactive, creditoClienteDisponible is left as it was. The parameter shadows
    ''' the field of the same name.
    ''' </summary>
    Private Sub validarCreditoCliente(vcedulaCliente As String)
        Dim resCredCliente As String

        If Utils.ValidacionesCreditoFacturaActivas() Then
            resCredCliente = Utils.VerificarLimiteCreditoCliente(1, vcedulaCliente)

            If resCredCliente = "" Then
                creditoClienteDisponible = True
            Else
                creditoClienteDisponible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rates are reloaded only when the user commits a currency choice, not while browsing the
    ''' list.
    ''' </summary>
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        traertarifasTipoCambio()
    End Sub

    ''' <summary>
    ''' This fires on every text change, including each keystroke, so totals in other currencies are
    ''' recomputed each time.
    ''' </summary>
    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub
#End Region

End Class
