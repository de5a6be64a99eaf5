' Removes products from a restaurant sale invoice through a web service client and keeps the
' form's entry fields in step. Clicking a grid row loads that line's product code, quantity and
' prices into the entry boxes and switches the form into remove mode. The remove button then may
' ask for authorization, validates the fields, deletes the invoice line on the server, clears the
' matching order line, and reloads totals and products before returning to add mode. Every service
' call here handles errors the same way: on a timeout, fault or communication failure it shows a
' message, hides the form and aborts the shared client.
Imports System.Drawing.Printing
Imports System.ServiceModel
Imports FontAwesome.Sharp
Imports Newtonsoft.Json
Imports ValraVo.WSwolkPV

Partial Public Class frmFacturaVentaRestau
    Inherits System.Windows.Forms.Form

    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click

        ' wsLocal and conexionUsuario both read the shared client instance, and wsLocal is the one
        ' aborted in the catch blocks.
        Dim wsLocal = FentabexToolsServiceClientInstance.Instancia

        Dim conexionUsuario = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim respuesta As String

            Dim dt As DataTable = New DataTable

            Dim valorSolicitudAutorizacionEliminar = False

            ' Company settings come back as attribute/value rows, and only the row named
            ' SolicitarAutorizacionEliminarLineaFactura is used. If several such rows exist the
            ' last one wins, rows with a null attribute are skipped, and with no match the flag
            ' stays False.
            dt = conexionUsuario.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)

            For Each El As DataRow In dt.Rows
                If Not IsDBNull(El("atributo")) Then
                    If El("atributo") = "SolicitarAutorizacionEliminarLineaFactura" Then
                        valorSolicitudAutorizacionEliminar = Convert.ToBoolean(El("valor"))
                    End If
                End If
            Next

            ' Authorization is requested only when the setting is on and the current role is "03".
            ' Any other role, or the setting off, goes straight to validation in the Else branch.
            ' And does not short-circuit, so both sides are evaluated.
            If valorSolicitudAutorizacionEliminar And UsuarioRol = "03" Then
                SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                ' After the authorization prompt, an authorizer who also holds role "03" is
                ' rejected and nothing is removed.
                If UsuarioRolAutorizador = "03" Then
                    ' No tienes los permisos
                    MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                    Exit Sub
                Else
                    ' ValidarCamposProducto sets validacionPro and RspuestaValidacionPro, which
                    ' are read right after, so it must run first.
                    ValidarCamposProducto()
                    If validacionPro Then

                        ' The server reports success with the exact string "EXITO"; any other text
                        ' is shown to the user as the message.
                        respuesta = conexionUsuario.EliminarLineaFacturaPV(id_cliente_ws, txtDocu.Text, txtcodpro.Text, UsuarioUbicacion, txtCantidad.Text, Usuario, ZonaHoraria)

                        If respuesta.ToString = "EXITO" Then

                            ' This must run before the boxes are cleared, because
                            ' RemoveDetallesFacturaCache reads txtDocu and txtcodpro to identify
                            ' the order line.
                            RemoveDetallesFacturaCache()

                            txtCantidad.Text = ""
                            txtcodpro.Text = ""
                            txtdesccompra.Text = ""
                            txtprecio.Text = ""
                            cbk_exonerarimp.Checked = False
                            ' Totals are recomputed and the grid is reloaded from the server. The
                            ' buttons then return to add mode, undoing what the grid click set.
                            traertarifastotales()
                            CargarProductos(id_cliente_ws, txtDocu.Text)
                            btn_quitarPro.Enabled = False
                            btn_agregarPro.Enabled = True
                            txtcodpro.Enabled = True
                            txtCantidad.Enabled = True

                            MsgBox("MENSAJE: Procesado Exitosamente")

                        Else

                            MsgBox("MENSAJE:" & respuesta.ToString)

                        End If
                    Else

                        MsgBox(RspuestaValidacionPro)

                    End If
                End If
            Else
                ' This is the same sequence as the authorized branch, so a change to one path must
                ' be mirrored in the other.
                ValidarCamposProducto()
                If validacionPro Then

                    respuesta = conexionUsuario.EliminarLineaFacturaPV(id_cliente_ws, txtDocu.Text, txtcodpro.Text, UsuarioUbicacion, txtCantidad.Text, Usuario, ZonaHoraria)

                    If respuesta.ToString = "EXITO" Then

                        RemoveDetallesFacturaCache()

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

                        MsgBox("MENSAJE: Procesado Exitosamente")

                    Else

                        MsgBox("MENSAJE:" & respuesta.ToString)

                    End If
                Else

                    MsgBox(RspuestaValidacionPro)

                End If
            End If

        Catch exTimeOut As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Aborting discards the client's channel so that it is not reused in a faulted state.
            Me.Hide()
            wsLocal.Abort()

        Catch exCommunication As ServiceModel.FaultException

            ' FaultException derives from CommunicationException, so its handler must stay before
            ' the CommunicationException one or it would never be reached.
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsLocal.Abort()

        Catch exSecurity As ServiceModel.CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsLocal.Abort()

        End Try

    End Sub

    Private Sub EliminarPedidoCompleto()

        Dim wsLocal = FentabexToolsServiceClientInstance.Instancia

        Try

            ' Deletes the whole order identified by txtDocu for the current location and user.
            FentabexToolsServiceClientInstance.Instancia.EliminarPedidoCompleto(id_cliente_ws, txtDocu.Text, UsuarioUbicacion, Usuario, ZonaHoraria)

        Catch exTimeOut As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsLocal.Abort()

        Catch exCommunication As ServiceModel.FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsLocal.Abort()

        Catch exSecurity As ServiceModel.CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsLocal.Abort()

        End Try

    End Sub

    Private Sub RemoveDetallesFacturaCache()

        Dim wsLocal = FentabexToolsServiceClientInstance.Instancia

        Try

            ' An empty id_mesa is sent as table 0, e.g. "" becomes "0" and then 0. CInt throws on
            ' non-numeric text, which is outside the exceptions caught here. Service failures are
            ' caught inside this method, so the caller carries on with its clean-up.
            FentabexToolsServiceClientInstance.Instancia.EliminarLineaPedido(id_cliente_ws, txtDocu.Text, CInt(IIf(id_mesa = String.Empty, "0", id_mesa)), txtcodpro.Text, UsuarioUbicacion, Usuario, ZonaHoraria)

        Catch exTimeOut As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsLocal.Abort()

        Catch exCommunication As ServiceModel.FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsLocal.Abort()

        Catch exSecurity As ServiceModel.CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsLocal.Abort()

        End Try

    End Sub

    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick

        ' Once the payment is saved, clicks do nothing, so lines can no longer be picked for
        ' removal.
        If Not PagoguardadoP Then

            ' Locking code and quantity and enabling only the remove button keeps the form in
            ' remove mode until btn_quitarPro_Click succeeds.
            txtcodpro.Enabled = False
            txtCantidad.Enabled = False
            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False
            Dim indiceFila As Integer
            ' The current cell's row, not e.RowIndex, selects the line. Columns 1, 2 and 3 are
            ' read as code, name and quantity.
            indiceFila = DGVFACTURA.CurrentCell.RowIndex

            Dim fila As DataGridViewRow = DGVFACTURA.Rows(indiceFila)

            txtcodpro.Text = fila.Cells(1).Value
            nombreProductoSeleccionado = fila.Cells(2).Value
            txtCantidad.Text = fila.Cells(3).Value

            Dim descuento_fijo_cliente As Decimal = 0

            ' An empty discount counts as 0; any other text must convert with CDec.
            If Not desc_fijo_cliente = "" Then
                descuento_fijo_cliente = CDec(desc_fijo_cliente)
            End If

            ' Cell 11 minus the customer's fixed discount, e.g. 50 - 5 = 45; at 0 or below the box
            ' is cleared.
            Dim resultadoPrecioDos As Decimal = fila.Cells(11).Value - descuento_fijo_cliente

            Dim precioFilaDGV As Decimal

            ' With CambioPrecioSinImpuesto set to "1" the price comes from column 4; otherwise it
            ' comes from column 12.
            If CambioPrecioSinImpuesto = "1" Then
                precioFilaDGV = fila.Cells(4).Value
            Else
                precioFilaDGV = fila.Cells(12).Value
            End If

            If resultadoPrecioDos > 0 Then
                txtdesccompra.Text = resultadoPrecioDos
            Else
                txtdesccompra.Text = ""
            End If

            ' When tax exoneration is active the price box is left empty instead.
            If exoneracionImpuestoActivo Then
                txtprecio.Text = ""
            Else
                txtprecio.Text = precioFilaDGV
            End If

        End If

    End Sub

End Class
