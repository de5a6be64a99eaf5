' Handles three invoice actions: removing a product line through the web service, loading a
' clicked grid line into the entry boxes, and choosing the invoice's client with credit checks. A
' row click fills txtcodpro and txtCantidad and enables the remove button, and the remove handler
' then sends those values to the service. The remove handler then refreshes totals and the grid.
' Form-level fields are shared across these handlers: the client's fixed discount, price list, id
' and email are written by the client picker and read by the row click.
' SolicitarAutorizacionAccion is expected to leave its result in UsuarioRolAutorizador, which both
' the remove and client-picking paths read right after calling it.
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.Management
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.ServiceModel
Imports FontAwesome.Sharp
Imports Microsoft
Imports Microsoft.WindowsAzure.Storage
Imports Microsoft.WindowsAzure.Storage.Table
Imports Newtonsoft.Json

Partial Public Class frmFacturaVenta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the line loaded in txtcodpro and txtCantidad from the invoice numbered in txtDocu.
    ''' Both branches run the same validate, send and refresh sequence, and they differ only in
    ''' whether an authorization step comes first.
    ''' </summary>
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click

        ' Both variables come from FentabexToolsServiceClientInstance.Instancia. Calls go through
        ' clienteWS, while the Catch blocks abort clienteWS2.
        Dim clienteWS2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim clienteWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim rspServer As String
            Dim DTconfiguracion As New DataTable
            Dim solicitarAutorizacionEliminar As Boolean = False

            ' Company settings come back as attribute/valor rows and all rows are scanned. If the
            ' attribute appears more than once the last row wins; if it is absent the flag stays
            ' False and no authorization is asked.
            DTconfiguracion = clienteWS.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)
            For Each r As DataRow In DTconfiguracion.Rows
                If Not IsDBNull(r.Item("atributo")) Then
                    If r.Item("atributo") = "SolicitarAutorizacionEliminarLineaFactura" Then
                        ' Convert.ToBoolean reads text such as "True" or "False", so the stored
                        ' valor must be in a Boolean form.
                        solicitarAutorizacionEliminar = Convert.ToBoolean(r.Item("valor"))
                    End If
                End If
            Next

            ' Authorization is only asked when the company setting is on and the user's role code
            ' is "03". For example, with the setting True and role "02", the Else branch removes
            ' the line without a prompt.
            If solicitarAutorizacionEliminar = True And UsuarioRol = "03" Then
                ' Whatever SolicitarAutorizacionAccion leaves in UsuarioRolAutorizador decides the
                ' next step: "03" is refused, and any other code proceeds.
                SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")

                If UsuarioRolAutorizador = "03" Then
                    MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                Else

                    ' validarCamposProducto reports through validacionPro and
                    ' RspuestaValidacionPro rather than a return value, so it must run right
                    ' before those two are read.
                    validarCamposProducto()
                    If validacionPro = False Then
                        MsgBox(RspuestaValidacionPro)
                    Else

                        ' The service receives the invoice number, product code, user location,
                        ' quantity to remove, user and time zone. CInt and CDec need numeric text
                        ' in txtDocu and txtCantidad by this point.
                        rspServer = clienteWS.EliminarLineaFacturaPV(id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, UsuarioUbicacion, CDec(txtCantidad.Text),
                                              Usuario, ZonaHoraria)

                        ' Only the exact reply "EXITO" counts as success. Any other text is the
                        ' server's own message; it is shown as is, and the form keeps its current
                        ' values.
                        If rspServer.ToString = "EXITO" Then
                            txtCantidad.Text = ""
                            txtcodpro.Text = ""
                            txtdesccompra.Text = ""
                            cbk_exonerarimp.Checked = False

                            ' Totals are recomputed and the grid reloaded from the server. The
                            ' buttons then return to add mode, so another row click is needed
                            ' before a further removal.
                            traertarifastotales()
                            cargarProductos(id_cliente_ws, CInt(txtDocu.Text))

                            btn_quitarPro.Enabled = False
                            btn_agregarPro.Enabled = True
                            txtcodpro.Enabled = True
                            txtCantidad.Enabled = True

                            MsgBox("MENSAJE: " & "Procesado Exitosamente")
                        Else
                            MsgBox("MENSAJE:" & rspServer.ToString)
                        End If
                    End If
                End If

            Else
                ' Without the setting, or for any other role, the same validate, remove and
                ' refresh steps run directly.
                validarCamposProducto()
                If validacionPro = False Then
                    MsgBox(RspuestaValidacionPro)
                Else

                    rspServer = clienteWS.EliminarLineaFacturaPV(id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, UsuarioUbicacion, CDec(txtCantidad.Text),
                                              Usuario, ZonaHoraria)

                    If rspServer.ToString = "EXITO" Then
                        txtCantidad.Text = ""
                        txtcodpro.Text = ""
                        txtdesccompra.Text = ""
                        cbk_exonerarimp.Checked = False

                        traertarifastotales()
                        cargarProductos(id_cliente_ws, CInt(txtDocu.Text))

                        btn_quitarPro.Enabled = False
                        btn_agregarPro.Enabled = True
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True

                        MsgBox("MENSAJE: " & "Procesado Exitosamente")
                    Else
                        MsgBox("MENSAJE:" & rspServer.ToString)
                    End If
                End If
            End If

        Catch ex As System.TimeoutException
            'COMENTARIO:1 ESTA EXCEPTION SE ACTIVA PARA EL PRIMER COMPORTAMINETO PREVISTO _ WEBSERVICE CAIDO
            'Mensaje a mostrar al operador de Fentabex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Each failure hides the form and aborts the channel. TimeoutException and
            ' FaultException are caught before CommunicationException, which in WCF is the base
            ' class of FaultException, so each case reaches its own message.
            Me.Hide()
            ' Abort tears the channel down without the close handshake, which a timed-out or
            ' faulted channel cannot complete.
            clienteWS2.Abort()
        Catch ex As FaultException
            'COMENTARIO:2 ESTA EXCEPTION SE ACTIVA PARA EL SEGUNDO COMPORTAMINETO PREVISTO- HARDWARE CAIDO SIN CONROL O DAÑADO QUE NO DEJA DE RETORNAR INFORMACUON INVALIDA Y CIERRE DE COMUNICACION DE SERVICIO WEB
            'Mensaje a mostrar al operador de Fentabex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clienteWS2.Abort()
        Catch ex As CommunicationException
            'COMENTARIO:3 ESTA EXCEPTION SE ACTIVA PARA EL TERCER COMPORTAMINETO ESPERADO QUE NO PASO EN NINGUNA OCACION PERO DEJAMOS EL MANEJO :) 
            'Mensaje a mostrar al operador de Fentabex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clienteWS2.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Does nothing once PagoguardadoP is True. Otherwise it copies the selected grid line into the
    ''' entry boxes and switches the buttons to remove mode. The row comes from CurrentCell, not
    ''' from e.RowIndex.
    ''' </summary>
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        If PagoguardadoP = False Then
            ' An empty or "False" setting means price editing is off: the description box is
            ' locked too and tbxPrecio is left untouched. Any other value takes the Else branch,
            ' which also fills the price box.
            If HabilitarCambioPrecioFacturaClasica = "" Or HabilitarCambioPrecioFacturaClasica = "False" Then
                txtcodpro.Enabled = False
                txtCantidad.Enabled = False
                txtdesccompra.Enabled = False
                btn_quitarPro.Enabled = True
                btn_agregarPro.Enabled = False

                Dim indice As Integer
                Dim filas As DataGridViewRow
                Dim desc_clienteX As Decimal = 0

                indice = DGVFACTURA.CurrentCell.RowIndex
                filas = DGVFACTURA.Rows.Item(indice)

                If desc_fijo_cliente <> "" Then
                    desc_clienteX = CDec(desc_fijo_cliente)
                End If

                ' The fixed discount is kept as text, and "" counts as 0. Example: column 11
                ' holding 15 with desc_fijo_cliente "10" gives 5; with "20" the result is -5.
                Dim monto_sin_descuento_fijo As Decimal = (filas.Cells(11).Value - desc_clienteX)

                ' Column 1 holds the product code and column 3 the quantity, the two values
                ' btn_quitarPro_Click later sends to the service.
                txtcodpro.Text = filas.Cells(1).Value
                txtCantidad.Text = filas.Cells(3).Value

                ' At zero or below, txtdesccompra shows 0.
                If monto_sin_descuento_fijo > 0 Then
                    txtdesccompra.Text = monto_sin_descuento_fijo
                Else
                    txtdesccompra.Text = "0"
                End If
            Else

                ' Unlike the first branch, txtdesccompra keeps whatever enabled state it already
                ' had.
                txtcodpro.Enabled = False
                txtCantidad.Enabled = False
                btn_quitarPro.Enabled = True
                btn_agregarPro.Enabled = False

                Dim indice As Integer
                Dim filas As DataGridViewRow

                indice = DGVFACTURA.CurrentCell.RowIndex
                filas = DGVFACTURA.Rows.Item(indice)

                txtcodpro.Text = filas.Cells(1).Value
                txtCantidad.Text = filas.Cells(3).Value

                Dim desc_clienteX As Decimal = 0

                If desc_fijo_cliente <> "" Then
                    desc_clienteX = CDec(desc_fijo_cliente)
                End If

                ' Same subtraction as in the first branch. Example: column 11 at 8 and a fixed
                ' discount of "3" give 5.
                Dim monto_sin_descuento_fijo As Decimal = (filas.Cells(11).Value - desc_clienteX)
                Dim precioProductoEditable As Decimal

                ' Only "1" selects column 4; any other value, including "", selects column 12.
                If CambioPrecioSinImpuesto = "1" Then
                    precioProductoEditable = filas.Cells(4).Value
                Else
                    precioProductoEditable = filas.Cells(12).Value
                End If

                ' At zero or below, txtdesccompra shows 0.
                If monto_sin_descuento_fijo > 0 Then
                    txtdesccompra.Text = monto_sin_descuento_fijo
                Else
                    txtdesccompra.Text = "0"
                End If

                'Validación para que no aparezca precio del producto si el cliente tiene activo exoneración de IVA
                If exoneracionImpuestoActivo = True Then
                    tbxPrecio.Text = ""
                Else
                    tbxPrecio.Text = precioProductoEditable
                End If


            End If

        End If
    End Sub

    ''' <summary>
    ''' Picks the invoice's client through frmBusquedaClienteFactura and applies its id, price list,
    ''' fixed discount and email. When the client has no credit left, an authorization may be
    ''' required.
    ''' </summary>
    Private Sub txtbuscarClientes_Click(sender As Object, e As EventArgs) Handles txtbuscarClientes.Click

        If txtbuscarClientes.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Return
        End If

        ' With no lines on the invoice the client can always be changed. Once lines exist, the
        ' branches below decide whether the client is replaced in place or the whole form is
        ' restarted.
        If DGVFACTURA.RowCount = 0 Then

            Dim busquedaCliente As New frmBusquedaClienteFactura
            ' ShowDialog blocks until the search form closes. Its value properties are then read
            ' as the dialog left them.
            busquedaCliente.ShowDialog()
            txtnombreCliente.Text = busquedaCliente.valueNombreCliente

            ' A Nothing id type marks a client without id: the id fields are cleared, only the
            ' price list is applied, and no credit check runs.
            If IsNothing(busquedaCliente.valuecoditipocedula) Then
                vcedulaTipo = ""
                vcedulaCliente = ""

                precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                AsignarPrecioVentaDefault(precioVentaDefault)
            Else
                vcedulaTipo = busquedaCliente.valuecoditipocedula
                vcedulaCliente = busquedaCliente.valuecedulacliente
                ' Keeps the price list in force before this pick, so a refused client can be
                ' undone by RestablecerClienteNoAutorizado.
                Dim precioVentaAnterior = precioVentaDefault
                ' Zero counts as available: a balance of 0 sets True, and -0.01 sets False.
                creditoClienteDisponible = IIf(busquedaCliente.valueMontoDisponibleCredito >= 0, True, False)
                precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                AsignarPrecioVentaDefault(precioVentaDefault)
                'Validación que el crédito del cliente no este en 0
                If creditoClienteDisponible = False Then
                    If ValidacionesCreditoFacturaActivas() Then
                        If (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And UsuarioRol <> "01" And UsuarioRol <> "02" Then
                            MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                            SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                            If UsuarioRolAutorizador = "02" Then
                                If RolCambioCreditoCliente <> "ADMINDUENO" And RolCambioCreditoCliente <> "DEFAULT" And RolCambioCreditoCliente <> "TODOS" Then
                                    RestablecerClienteNoAutorizado(precioVentaAnterior)
                                    txtnombreCliente.Text = ""
                                    vcedulaTipo = ""
                                    vcedulaCliente = ""
                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, "Permisos insuficientes")

                                    ' Returning here skips the discount and email assignments
                                    ' below, so the discount, email and price list are put back
                                    ' first.
                                    Return
                                End If
                            ElseIf UsuarioRolAutorizador = "03" Then
                                If RolCambioCreditoCliente <> "TODOS" Then
                                    RestablecerClienteNoAutorizado(precioVentaAnterior)
                                    txtnombreCliente.Text = ""
                                    vcedulaTipo = ""
                                    vcedulaCliente = ""
                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, "Permisos insuficientes")

                                    Return
                                End If
                            Else
                                'Cliente no a sido autorizado
                            End If
                        End If

                    End If
                End If

            End If

            ' Reached by accepted clients and by clients without id. These values become the
            ' form's current discount and email; later row clicks subtract the discount from
            ' column 11.
            desc_fijo_cliente = busquedaCliente.desc_cliente
            vCorreoCliente = busquedaCliente.valueCorreoCliente

            txtcodpro.Focus()

        Else

            ' The invoice already has lines, but a generic client may still be replaced in place,
            ' with the same dialog and credit checks as the empty-invoice case.
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                Dim busquedaCliente As New frmBusquedaClienteFactura
                busquedaCliente.ShowDialog()
                txtnombreCliente.Text = busquedaCliente.valueNombreCliente

                If IsNothing(busquedaCliente.valuecoditipocedula) Then
                    vcedulaTipo = ""
                    vcedulaCliente = ""
                    precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                Else
                    vcedulaTipo = busquedaCliente.valuecoditipocedula
                    vcedulaCliente = busquedaCliente.valuecedulacliente
                    Dim precioVentaAnterior = precioVentaDefault
                    creditoClienteDisponible = IIf(busquedaCliente.valueMontoDisponibleCredito >= 0, True, False)
                    precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                    'Validación que el crédito del cliente no este en 0
                    If creditoClienteDisponible = False Then
                        If ValidacionesCreditoFacturaActivas() Then
                            If (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And UsuarioRol <> "01" And UsuarioRol <> "02" Then
                                MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                If UsuarioRolAutorizador = "02" Then
                                    If RolCambioCreditoCliente <> "ADMINDUENO" And RolCambioCreditoCliente <> "DEFAULT" And RolCambioCreditoCliente <> "TODOS" Then
                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                        txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, "Permisos insuficientes")

                                        Return
                                    End If
                                ElseIf UsuarioRolAutorizador = "03" Then
                                    If RolCambioCreditoCliente <> "TODOS" Then
                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                        txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, "Permisos insuficientes")


                                        Return
                                    End If
                                Else
                                    'Cliente no a sido autorizado
                                End If
                            End If

                        End If
                    End If

                End If
                desc_fijo_cliente = busquedaCliente.desc_cliente
                vCorreoCliente = busquedaCliente.valueCorreoCliente

                txtcodpro.Focus()

            ElseIf desc_fijo_cliente <> "0.000" Then

                ' The dialog opens directly only when both the name and the discount are empty.
                ' Otherwise lines may already carry the current client's discount, so the user is
                ' asked to start a new invoice instead.
                If txtnombreCliente.Text = "" And desc_fijo_cliente = "" Then
                    Dim busquedaCliente As New frmBusquedaClienteFactura
                    busquedaCliente.ShowDialog()
                    txtnombreCliente.Text = busquedaCliente.valueNombreCliente
                    If IsNothing(busquedaCliente.valuecoditipocedula) Then
                        vcedulaTipo = ""
                        vcedulaCliente = ""
                        precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                    Else
                        vcedulaTipo = busquedaCliente.valuecoditipocedula
                        vcedulaCliente = busquedaCliente.valuecedulacliente
                        Dim precioVentaAnterior = precioVentaDefault
                        creditoClienteDisponible = IIf(busquedaCliente.valueMontoDisponibleCredito >= 0, True, False)
                        precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                        'Validación que el crédito del cliente no este en 0
                        If creditoClienteDisponible = False Then
                            If ValidacionesCreditoFacturaActivas() Then
                                If (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And UsuarioRol <> "01" And UsuarioRol <> "02" Then
                                    MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                    SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                    If UsuarioRolAutorizador = "02" Then
                                        If RolCambioCreditoCliente <> "ADMINDUENO" And RolCambioCreditoCliente <> "DEFAULT" And RolCambioCreditoCliente <> "TODOS" Then
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, "Permisos insuficientes")

                                            Return
                                        End If
                                    ElseIf UsuarioRolAutorizador = "03" Then
                                        If RolCambioCreditoCliente <> "TODOS" Then
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, "Permisos insuficientes")


                                            Return
                                        End If
                                    Else
                                        'Cliente no a sido autorizado
                                    End If
                                End If

                            End If
                        End If
                    End If
                    desc_fijo_cliente = busquedaCliente.desc_cliente
                    vCorreoCliente = busquedaCliente.valueCorreoCliente

                    txtcodpro.Focus()

                Else

                    If MessageBox.Show("Desea cambiar el cliente? - ya que el mismo cuenta con un descuento fijo y hay productos en la factura", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' Close does not end this method, so the following lines still run: the
                        ' authorizer code is reset to "03" and a fresh invoice form is shown in
                        ' place of this one.
                        Me.Close()
                        UsuarioRolAutorizador = "03"
                        Dim frmfacturas As New frmFacturaVenta
                        frmfacturas.Show()
                    End If

                End If
            Else
                ' With no fixed discount, the same dialog, credit check and assignment sequence as
                ' the empty-invoice case runs on a non-empty invoice.
                Dim busquedaCliente As New frmBusquedaClienteFactura
                busquedaCliente.ShowDialog()
                txtnombreCliente.Text = busquedaCliente.valueNombreCliente

                If IsNothing(busquedaCliente.valuecoditipocedula) Then
                    vcedulaTipo = ""
                    vcedulaCliente = ""
                    precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                Else
                    vcedulaTipo = busquedaCliente.valuecoditipocedula
                    vcedulaCliente = busquedaCliente.valuecedulacliente
                    Dim precioVentaAnterior = precioVentaDefault
                    creditoClienteDisponible = IIf(busquedaCliente.valueMontoDisponibleCredito >= 0, True, False)
                    precioVentaDefault = busquedaCliente.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                    'Validación que el crédito del cliente no este en 0
                    If creditoClienteDisponible = False Then
                        If ValidacionesCreditoFacturaActivas() Then
                            If (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And UsuarioRol <> "01" And UsuarioRol <> "02" Then
                                MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")
                                If UsuarioRolAutorizador = "02" Then
                                    If RolCambioCreditoCliente <> "ADMINDUENO" And RolCambioCreditoCliente <> "DEFAULT" And RolCambioCreditoCliente <> "TODOS" Then
                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                        txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                        Return
                                    End If
                                ElseIf UsuarioRolAutorizador = "03" Then
                                    If RolCambioCreditoCliente <> "TODOS" Then
                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                        txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, "Permisos insuficientes")
                                        Return
                                    End If
                                Else
                                    'Cliente no a sido autorizado
                                End If
                            End If
                        End If
                    End If
                End If
                desc_fijo_cliente = busquedaCliente.desc_cliente
                vCorreoCliente = busquedaCliente.valueCorreoCliente

                txtcodpro.Focus()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Undoes a client pick refused during credit authorization. It clears the fixed discount and
    ''' email and re-applies the price list in force before the pick. Callers clear the name and id
    ''' fields themselves before returning.
    ''' </summary>
    Private Sub RestablecerClienteNoAutorizado(precioVentaAnterior As Object)
        desc_fijo_cliente = ""
        vCorreoCliente = ""
        precioVentaDefault = precioVentaAnterior
        AsignarPrecioVentaDefault(precioVentaDefault)
    End Sub

End Class
