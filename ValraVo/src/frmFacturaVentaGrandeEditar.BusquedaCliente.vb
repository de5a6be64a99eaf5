' Handles client selection and row editing on an invoice form, and reloads exchange data when the
' currency changes. Clicking a grid row copies its code, quantity, extra discount and price into
' the entry fields for editing. The client search opens a modal dialog and copies the chosen
' client's identification, price level, fixed discount and email into form-wide fields. When the
' client has no credit left, it can require an authorization and roll the selection back if that
' fails. desc_fijo_cliente is shared by both paths and is also filled by TraerDescuentoCliente
' from a web service query, so its text form matters to every comparison made on it.
Imports System.ServiceModel
Partial Public Class frmFacturaVentaGrandeEditar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the clicked invoice line back into the entry fields so it can be changed or removed,
    ''' and switches the buttons into edit mode.
    ''' </summary>
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        ' Once PagoguardadoP is True the handler returns before touching any field or button, so
        ' lines can no longer be opened for editing.
        If PagoguardadoP = True Then
            Exit Sub
        End If
        ' Code and quantity are locked and adding is disabled, so while a line is loaded it can
        ' only be removed or have its discount and price changed.
        txtcodpro.Enabled = False
        txtCantidad.Enabled = False
        btn_quitarPro.Enabled = True
        btn_agregarPro.Enabled = False

        'obtener la cal donde el usuario hizo clic en botón y asignar esos datos para modificarlos.
        Dim fila As Integer = DGVFACTURA.CurrentCell.RowIndex
        ' The row comes from CurrentCell rather than from the event arguments; column 1 feeds the
        ' product code box and column 3 the quantity box.
        Dim dgrow As DataGridViewRow = DGVFACTURA.Rows(fila)
        txtcodpro.Text = dgrow.Cells(1).Value
        txtCantidad.Text = dgrow.Cells(3).Value

        ' The row's column 11 holds the total discount percent, and the client's fixed discount is
        ' subtracted so that only the extra per-line discount is shown. For example, 15 in the row
        ' with a fixed "10.000" gives 5, while 8 with a fixed 10 gives -2, which is shown as 0.
        Dim descPorcentajeActual As Decimal = 0
        ' An empty string means no fixed discount is known, and CDec is skipped for it.
        If desc_fijo_cliente <> "" Then
            descPorcentajeActual = CDec(desc_fijo_cliente)
        End If
        Dim descPorcentaje As Decimal = dgrow.Cells(11).Value - descPorcentajeActual
        'vefica el precio con o sin iva para que al modificar el mismo ponga el precio correcto
        Dim precio As Decimal
        ' Only the text "1" selects column 4; any other value, including empty, selects column 12.
        If CambioPrecioSinImpuesto = "1" Then
            precio = dgrow.Cells(4).Value
        Else
            precio = dgrow.Cells(12).Value
        End If
        ' If the extra discount is 0 or less, txtdesccompra is set to 0.
        If descPorcentaje > 0 Then
            txtdesccompra.Text = descPorcentaje
        Else
            txtdesccompra.Text = "0"
        End If
        ' With a tax exoneration active the price box is left blank instead of being filled from
        ' the row.
        If exoneracionImpuestoActivo = True Then
            txtprecio.Text = ""
        Else
            txtprecio.Text = precio
        End If
    End Sub

    ''' <summary>
    ''' Chooses the invoice client. It opens the search dialog directly unless the invoice already
    ''' has lines for a named, non-generic client with a fixed discount; in that case it offers to
    ''' start a new invoice instead.
    ''' </summary>
    Private Sub txtbuscarClientes_Click(sender As Object, e As EventArgs) Handles txtbuscarClientes.Click
        If txtbuscarClientes.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If

        ' The search dialog opens in four cases: the grid is empty, the client is "CLIENTE
        ' GENERICO", desc_fijo_cliente is exactly "0.000", or both the name and desc_fijo_cliente
        ' are empty.
        If DGVFACTURA.RowCount <> 0 Then
            If txtnombreCliente.Text <> "CLIENTE GENERICO" Then 'valida si el cliente es minisuper
                ' The comparison is on text, so only the exact string "0.000" counts as no fixed
                ' discount here; "0" or "0.00" would go on to the next check.
                If desc_fijo_cliente <> "0.000" Then 'valida si el cliente tiene desc fijo

                    ' An empty name together with an empty discount is the state left by
                    ' RestablecerClienteNoAutorizado, so after a refused authorization the search
                    ' can be reopened even though the grid has lines.
                    If txtnombreCliente.Text = "" And desc_fijo_cliente = "" Then
                        ' ShowDialog blocks until the dialog closes, so every value read from it
                        ' below is the final selection.
                        Dim pantallaclientes As New frmBusquedaClienteFactura
                        pantallaclientes.ShowDialog()
                        txtnombreCliente.Text = pantallaclientes.valueNombreCliente
                        ' A client without an identification type skips the credit check
                        ' completely and only takes its price level.
                        If IsNothing(pantallaclientes.valuecoditipocedula) Then
                            vcedulaTipo = ""
                            vcedulaCliente = ""
                            precioVentaDefault = pantallaclientes.valuePrecioVentaCliente
                            AsignarPrecioVentaDefault(precioVentaDefault)
                        Else
                            vcedulaTipo = pantallaclientes.valuecoditipocedula
                            vcedulaCliente = pantallaclientes.valuecedulacliente
                            ' The current price level is kept so that a refused authorization can
                            ' restore it, because the new one is applied before the check.
                            Dim precioVentaAnterior = precioVentaDefault
                            ' Zero available credit still counts as available; for example, 0
                            ' gives True and -1 gives False.
                            creditoClienteDisponible = IIf(pantallaclientes.valueMontoDisponibleCredito >= 0, True, False)
                            precioVentaDefault = pantallaclientes.valuePrecioVentaCliente
                            AsignarPrecioVentaDefault(precioVentaDefault)
                            If creditoClienteDisponible = False Then
                                If Utils.ValidacionesCreditoFacturaActivas() = True Then
                                    If (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And UsuarioRol <> "01" And UsuarioRol <> "02" Then
                                        MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                        ' The role left in UsuarioRolAutorizador after this
                                        ' request decides the outcome below.
                                        Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")

                                        Select Case UsuarioRolAutorizador
                                            Case "02" 'Administrador
                                                If RolCambioCreditoCliente = "ADMINDUENO" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "TODOS" Then
                                                Else
                                                    ' Exit Sub skips the assignments after the credit
                                                    ' check, so the discount, email and price default
                                                    ' are put back here.
                                                    RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                    txtnombreCliente.Text = ""
                                                    vcedulaTipo = ""
                                                    vcedulaCliente = ""
                                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                                    Exit Sub
                                                End If
                                            Case "03" 'Dueño
                                                If RolCambioCreditoCliente = "TODOS" Then
                                                Else
                                                    RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                    txtnombreCliente.Text = ""
                                                    vcedulaTipo = ""
                                                    vcedulaCliente = ""
                                                    MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                                    Exit Sub
                                                End If
                                        End Select
                                    End If
                                End If
                            End If
                        End If
                        ' These run after every accepted selection, including clients with no
                        ' identification type, so the discount and email always follow the last
                        ' dialog result.
                        desc_fijo_cliente = pantallaclientes.desc_cliente
                        vCorreoCliente = pantallaclientes.valueCorreoCliente
                        txtcodpro.Focus()
                    Else
                        ' Answering No leaves the current client and the invoice untouched.
                        If MessageBox.Show("Desea cambiar el cliente? - ya que el mismo cuenta con un descuento fijo y hay productos en la factura", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ' Close does not stop this handler, so the lines after it still run
                            ' and open a fresh invoice form in place of this one.
                            Me.Close()
                            UsuarioRolAutorizador = "03" 'se pone rol de due;o porque de la manera que esta el caso solo lo puede hacer el dueño
                            Dim pantalla_facturaGrande As New frmFacturaVentaGrande
                            pantalla_facturaGrande.Show()
                        End If
                    End If
                Else
                    ' Same selection and credit authorization sequence as the branch above,
                    ' reached here when the fixed discount text is "0.000".
                    Dim pantallaclientes As New frmBusquedaClienteFactura
                    pantallaclientes.ShowDialog()
                    txtnombreCliente.Text = pantallaclientes.valueNombreCliente
                    If IsNothing(pantallaclientes.valuecoditipocedula) Then
                        vcedulaTipo = ""
                        vcedulaCliente = ""
                        precioVentaDefault = pantallaclientes.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                    Else
                        vcedulaTipo = pantallaclientes.valuecoditipocedula
                        vcedulaCliente = pantallaclientes.valuecedulacliente
                        Dim precioVentaAnterior = precioVentaDefault
                        creditoClienteDisponible = IIf(pantallaclientes.valueMontoDisponibleCredito >= 0, True, False)
                        precioVentaDefault = pantallaclientes.valuePrecioVentaCliente
                        AsignarPrecioVentaDefault(precioVentaDefault)
                        If creditoClienteDisponible = False Then
                            If Utils.ValidacionesCreditoFacturaActivas() = True Then
                                If (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And UsuarioRol <> "01" And UsuarioRol <> "02" Then
                                    MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                    Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")

                                    Select Case UsuarioRolAutorizador
                                        Case "02" 'Administrador
                                            If RolCambioCreditoCliente = "ADMINDUENO" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "TODOS" Then
                                            Else
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                        Case "03" 'Dueño
                                            If RolCambioCreditoCliente = "TODOS" Then
                                            Else
                                                RestablecerClienteNoAutorizado(precioVentaAnterior)
                                                txtnombreCliente.Text = ""
                                                vcedulaTipo = ""
                                                vcedulaCliente = ""
                                                MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                                Exit Sub
                                            End If
                                    End Select
                                End If
                            End If

                        End If


                    End If
                    desc_fijo_cliente = pantallaclientes.desc_cliente
                    vCorreoCliente = pantallaclientes.valueCorreoCliente
                    txtcodpro.Focus()
                End If
            Else

                ' Same sequence, reached when the invoice has lines but the client is the generic
                ' one.
                Dim pantallaclientes As New frmBusquedaClienteFactura
                pantallaclientes.ShowDialog()
                txtnombreCliente.Text = pantallaclientes.valueNombreCliente
                If IsNothing(pantallaclientes.valuecoditipocedula) Then
                    vcedulaTipo = ""
                    vcedulaCliente = ""
                    precioVentaDefault = pantallaclientes.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                Else
                    vcedulaTipo = pantallaclientes.valuecoditipocedula
                    vcedulaCliente = pantallaclientes.valuecedulacliente
                    Dim precioVentaAnterior = precioVentaDefault
                    creditoClienteDisponible = IIf(pantallaclientes.valueMontoDisponibleCredito >= 0, True, False)
                    precioVentaDefault = pantallaclientes.valuePrecioVentaCliente
                    AsignarPrecioVentaDefault(precioVentaDefault)
                    If creditoClienteDisponible = False Then
                        If Utils.ValidacionesCreditoFacturaActivas() = True Then
                            If (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And UsuarioRol <> "01" And UsuarioRol <> "02" Then
                                MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                                Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")

                                Select Case UsuarioRolAutorizador
                                    Case "02" 'Administrador
                                        If RolCambioCreditoCliente = "ADMINDUENO" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "TODOS" Then
                                        Else
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                            Exit Sub
                                        End If
                                    Case "03" 'Dueño
                                        If RolCambioCreditoCliente = "TODOS" Then
                                        Else
                                            RestablecerClienteNoAutorizado(precioVentaAnterior)
                                            txtnombreCliente.Text = ""
                                            vcedulaTipo = ""
                                            vcedulaCliente = ""
                                            MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                            Exit Sub
                                        End If
                                End Select
                            End If
                        End If
                    End If
                End If
                desc_fijo_cliente = pantallaclientes.desc_cliente
                vCorreoCliente = pantallaclientes.valueCorreoCliente

                txtcodpro.Focus()
            End If
        Else

            ' Same sequence, reached when the invoice has no lines yet.
            Dim pantallaclientes As New frmBusquedaClienteFactura
            pantallaclientes.ShowDialog()
            txtnombreCliente.Text = pantallaclientes.valueNombreCliente
            If IsNothing(pantallaclientes.valuecoditipocedula) Then
                vcedulaTipo = ""
                vcedulaCliente = ""
                precioVentaDefault = pantallaclientes.valuePrecioVentaCliente
                AsignarPrecioVentaDefault(precioVentaDefault)
            Else
                vcedulaTipo = pantallaclientes.valuecoditipocedula
                vcedulaCliente = pantallaclientes.valuecedulacliente
                Dim precioVentaAnterior = precioVentaDefault
                creditoClienteDisponible = IIf(pantallaclientes.valueMontoDisponibleCredito >= 0, True, False)
                precioVentaDefault = pantallaclientes.valuePrecioVentaCliente
                AsignarPrecioVentaDefault(precioVentaDefault)
                If creditoClienteDisponible = False Then
                    If Utils.ValidacionesCreditoFacturaActivas() = True Then
                        If (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "DUENO") And UsuarioRol <> "01" Or (RolCambioCreditoCliente = "" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "ADMINDUENO") And UsuarioRol <> "01" And UsuarioRol <> "02" Then
                            MsgBox("El cliente ha sobrepasado el límite de crédito o facturas abiertas sin pagos. Para seguir facturando se deberá autorizar.")
                            Utils.SolicitarAutorizacionAccion("TipoAutorizacionCreditoClientes")

                            Select Case UsuarioRolAutorizador
                                Case "02" 'Administrador
                                    If RolCambioCreditoCliente = "ADMINDUENO" Or RolCambioCreditoCliente = "DEFAULT" Or RolCambioCreditoCliente = "TODOS" Then
                                    Else
                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                        txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                        Exit Sub
                                    End If
                                Case "03" 'Dueño
                                    If RolCambioCreditoCliente = "TODOS" Then
                                    Else
                                        RestablecerClienteNoAutorizado(precioVentaAnterior)
                                        txtnombreCliente.Text = ""
                                        vcedulaTipo = ""
                                        vcedulaCliente = ""
                                        MsgBox("No tienes los permisos suficientes para realizar esta acción.", , "Permisos insuficientes")
                                        Exit Sub
                                    End If
                            End Select
                        End If
                    End If

                End If
            End If
            desc_fijo_cliente = pantallaclientes.desc_cliente
            vCorreoCliente = pantallaclientes.valueCorreoCliente

            txtcodpro.Focus()
        End If


    End Sub

    ''' <summary>
    ''' Undoes what a refused client selection had already applied. It clears the discount and email
    ''' and reapplies the price level that was in force before the dialog opened. The callers also
    ''' blank the name and identification, leaving the empty-name, empty-discount state that lets
    ''' the next search open.
    ''' </summary>
    Private Sub RestablecerClienteNoAutorizado(precioVentaAnterior As Object)
        desc_fijo_cliente = ""
        vCorreoCliente = ""
        precioVentaDefault = precioVentaAnterior
        AsignarPrecioVentaDefault(precioVentaDefault)
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user commits a choice, so setting the currency
    ''' from code does not reload the rates.
    ''' </summary>
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        traertarifasTipoCambio()
    End Sub

    ''' <summary>
    ''' TextChanged fires on every edit, including each keystroke and any text set from code, so the
    ''' converted totals are recalculated each time.
    ''' </summary>
    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub

    ''' <summary>
    ''' Looks up the client's fixed discount by identification and stores it in desc_fijo_cliente as
    ''' text with three decimals.
    ''' </summary>
    Private Sub TraerDescuentoCliente(identificacioncliente As String)
        Dim ServiciosClientes As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim Variables_DS_Locales As New DataSet
            ' The query is filtered by id_cliente_ws as well as by the client's identification.
            Variables_DS_Locales = FentabexToolsServiceClientInstance.Instancia.SelectClientesdeClientesActivosFiltro(id_cliente_ws, identificacioncliente)
            ' Without a table or a row, desc_fijo_cliente keeps whatever value it had before the
            ' call.
            If (Variables_DS_Locales.Tables.Count <> 0) AndAlso Variables_DS_Locales.Tables(0).Rows.Count <> 0 Then
                ' Only the first matching row is used. ToString("N3") formats with the current
                ' culture, so 5 becomes "5.000" where the decimal separator is a point; that is
                ' the form the "0.000" check in the client search compares against.
                desc_fijo_cliente = CDec(Variables_DS_Locales.Tables(0).Rows(0)("% Desc Fijo")).ToString("N3")
            End If
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +1 555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ServiciosClientes.Abort()
        Catch ex As FaultException 'This should return the SQL Error from Server.
            MsgBox("Comunícate con el soporte técnico Fentabex +1 555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ServiciosClientes.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +1 555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ServiciosClientes.Abort()
        End Try
    End Sub
End Class
