' Event handlers for the restaurant invoice editing form: electronic submission of the invoice to
' Hacienda, closing or replacing the form, price-change authorization, deleting invoice lines from
' the grid, arrow-key movement between the product entry fields, and an on-screen numeric keypad.
' The handlers share the form's state (vverClaveHacienda, vverEstadoHacienda, PagoguardadoP,
' UsuarioRolAutorizador, id_cliente_ws, txtDocu) and the shared web service client from Instancia.
' Authorization works by calling Utils.SolicitarAutorizacionAccion and then reading
' UsuarioRolAutorizador, which stays "03" when nobody authorized. Service timeouts, faults and
' communication errors all hide the form and abort the shared client.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Runtime.Remoting.Contexts
Imports System.ServiceModel
Imports System.Threading
Imports Utilidades

Partial Public Class frmFacturaVentaRestauEditar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Submits the invoice to Hacienda in two service calls: first it gets the key and state, then
    ''' it starts processing with that key. The button's Enabled state is checked because the Enter
    ''' handlers and other code can call this directly.
    ''' </summary>
    Private Sub btnTicketHacienda_Click(sender As Object, e As EventArgs) Handles btnTicketHacienda.Click
        Dim cliente As WSwolkPV.FentabexToolsServiceClient
        cliente = FentabexToolsServiceClientInstance.Instancia
        Try
            If Not btnTicketHacienda.Enabled Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If

            ' Processing is blocked only when no payment is saved and the credit validations are
            ' active. In that case the user is offered the payment screen instead.
            Dim procesarFacturaHacienda As Boolean = True
            Dim ClaveHaciendaGenerada As Dictionary(Of String, String)
            If PagoguardadoP = False Then
                If Utils.ValidacionesCreditoFacturaActivas() Then
                    procesarFacturaHacienda = False
                End If
            End If

            ' vverClaveHacienda holds "0" until a key has been obtained, so any other value means
            ' the invoice was already submitted.
            If vverClaveHacienda <> "0" Then
                MsgBox("La factura ya fue enviada a Hacienda. No es posible realizar esta operación nuevamente.")
                Exit Sub
            End If

            Dim mensajeValidacion As String
            ' An empty validation message means the issuer data is complete. Otherwise the message
            ' lists the missing data and is shown to the user.
            mensajeValidacion = cliente.ValidarDatosHacienda(id_cliente_ws)

            Dim datosEmpresa As DataTable = cliente.ObtenerDatosEmisor(id_cliente_ws)

            If mensajeValidacion = String.Empty Then
                If procesarFacturaHacienda Then
                    ' Branch and terminal are zero-padded, for example branch "7" becomes "007"
                    ' and terminal "12" becomes "00012". The returned dictionary must contain both
                    ' "Clave" and "Estado", or the lookups below throw.
                    ClaveHaciendaGenerada = cliente.ObtenerClaveFacturaYEstado(id_cliente_ws, txtDocu.Text, "04",
                                                                               UsuarioSucursal.PadLeft(3, "0"),
                                                                               UsuarioTerminal.PadLeft(5, "0"),
                                                                               String.Empty, String.Empty, String.Empty, datosEmpresa,
                                                                               String.Empty, ZonaHoraria, Usuario)

                    ' The asynchronous call is not awaited. The label and buttons therefore
                    ' reflect the state returned by the key request, not the outcome of
                    ' processing.
                    cliente.ProcesarDocHaciendaSFAsync(id_cliente_ws, txtDocu.Text, "04",
                                                         UsuarioSucursal.PadLeft(3, "0"),
                                                         UsuarioTerminal.PadLeft(5, "0"),
                                                         String.Empty, String.Empty, String.Empty, String.Empty,
                                                         ClaveHaciendaGenerada("Clave"), ZonaHoraria, Usuario, True)

                    vverEstadoHacienda = ClaveHaciendaGenerada("Estado")
                    vverClaveHacienda = ClaveHaciendaGenerada("Clave")

                    ' With a key and a known state, the key and state are shown and the client and
                    ' line group boxes are locked, so the submitted invoice can't be edited.
                    If vverClaveHacienda <> String.Empty Then
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO",
                    "PROCESANDO",
                    "ACEPTADO",
                    "RECHAZADO",
                    "ERROR",
                    "CONSULTANDO"
                                lblHacienda.Text = "Clave: " + vverClaveHacienda + Environment.NewLine + "Estado: " + vverEstadoHacienda
                                lblHacienda.Visible = True
                                grbClientes.Enabled = False
                                grbdatoslinea.Enabled = False
                        End Select

                        ' Intermediate states show the refresh button, so the user can query the
                        ' final result later.
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO",
                                "PROCESANDO",
                                "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select

                    End If

                    ' Button states are decided even when the key is empty. Final or in-progress
                    ' states disable both submit buttons, ENVIANDO and FIRMANDO leave them enabled
                    ' for a retry, and any other state, including an empty one, re-enables them
                    ' and reports an error.
                    Select Case ClaveHaciendaGenerada("Estado")
                        Case "RECIBIDO",
                        "PROCESANDO",
                        "ACEPTADO",
                        "RECHAZADO",
                        "ERROR",
                        "CONSULTANDO"

                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "ENVIANDO",
                        "FIRMANDO"

                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                        Case Else
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select
                Else
                    If MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' Runs the issue/payment flow with the same event arguments, so the user
                        ' can pay and then submit again.
                        btnEmitir_Click(sender, e)
                    End If
                End If
            Else
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" + Environment.NewLine + Environment.NewLine +
                         mensajeValidacion + Environment.NewLine + Environment.NewLine +
                         "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + Environment.NewLine +
                         "Estos cambios solo los puede realizar el administrador del sistema.")
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' On any service failure the form is hidden and the shared client is aborted, which
            ' leaves the channel unusable until a new instance is obtained.
            Me.Hide()
            cliente.Abort()
            Exit Sub

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()
            Exit Sub
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Closes this form and opens a fresh invoice form, carrying over the table id when one is set.
    ''' </summary>
    Private Sub btn_pantallanueva_Click(sender As Object, e As EventArgs) Handles btn_pantallanueva.Click
        Me.Close()
        ' Resetting the authorizer role to "03" discards any authorization granted here, so the
        ' next restricted action asks again.
        UsuarioRolAutorizador = "03"
        Dim FrmfVR As New frmFacturaVentaRestau
        If id_mesa <> String.Empty Then
            FrmfVR.id_mesa = id_mesa
        End If
        FrmfVR.Show()
    End Sub
    ''' <summary>
    ''' After confirmation, an unfinished new invoice (vindFactNueva = "N") is deleted on the server
    ''' before the form is disposed. Other invoices are only disposed.
    ''' </summary>
    Private Sub btncerrarfac_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click
        If MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            UsuarioRolAutorizador = "03"
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter in the copy-address box sends the email at once and returns focus there for another
    ''' address.
    ''' </summary>
    Private Sub txtcopiaCorreo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcopiaCorreo.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btnenviaremail_Click(sender, e)
            txtcopiaCorreo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Users with role "03" need an authorization. Access is granted only if the authorizer role
    ''' changed from "03" after the request. Every other role is allowed directly.
    ''' </summary>
    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click
        If UsuarioRol = "03" Then
            Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
            CambioPrecioCallBack(UsuarioRolAutorizador <> "03")
        Else
            CambioPrecioCallBack(True)
        End If
        txtCantidad.Focus()
    End Sub

    ''' <summary>
    ''' Allowing unlocks the discount, price, tax-exemption and alternate price checkboxes. Denying
    ''' warns the user and locks the first three again.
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

    ''' <summary>
    ''' Filters keys in the price box. The character code is compared with Keys values: 8
    ''' (Backspace) is always allowed, 48–57 (digits) are allowed unless the decimal limit is hit,
    ''' and 46 (the value of Keys.Delete, which is also the code of ".") is allowed only when there
    ''' is no decimal point yet. Everything else is rejected.
    ''' </summary>
    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress
        ' Enter adds the product line and moves focus back to the product code for the next item.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()

        End If

        If Convert.ToInt16(e.KeyChar).ToString = Keys.Back Then
            e.Handled = False
            Exit Sub
        End If
        Dim lintExiste As Boolean = False
        Dim lintNumero As Integer = 0

        ' Counts the characters from the decimal point onward. The Math.Min expression yields the
        ' count before incrementing, so typing is blocked once five digits follow the point. For
        ' "1.23456", the old counts are 0–5 and the "6" reaches 5.
        For i As Integer = 0 To txtprecio.Text.Length - 1
            If (txtprecio.Text(i) = "."c) Then
                lintExiste = True
            End If
            If (lintExiste) Then
                If Math.Min(System.Threading.Interlocked.Increment(lintNumero), lintNumero - 1) >= 5 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        If (Convert.ToInt16(e.KeyChar).ToString >= Keys.D0 AndAlso
                Convert.ToInt16(e.KeyChar).ToString <= Keys.D9) Then
            e.Handled = False
            Exit Sub
        End If

        If (Convert.ToInt16(e.KeyChar).ToString = Keys.Delete) Then
            e.Handled = lintExiste
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Delete on the invoice grid removes the selected line on the server, but only while no
    ''' payment has been saved.
    ''' </summary>
    Private Sub DGVFACTURA_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVFACTURA.KeyDown
        If DGVFACTURA.RowCount = 0 Then Exit Sub
        If e.KeyCode = Keys.Delete And PagoguardadoP = False Then
            e.Handled = True
            Dim filaActual = DirectCast(sender, DataGridView).CurrentRow.Index
            Dim cliente As WSwolkPV.FentabexToolsServiceClient
            cliente = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim clienteEsp As WSwolkPV.FentabexToolsServiceClient =
                    FentabexToolsServiceClientInstance.Instancia
                Dim dsDatos As New DataTable

                Dim solicitarAutorizacion As Boolean = False

                ' Reads the company settings and takes SolicitarAutorizacionEliminarLineaFactura
                ' from the matching row. If several rows match, the last one wins, and the value
                ' must convert to Boolean.
                dsDatos = clienteEsp.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)
                For Each fila As DataRow In dsDatos.Rows
                    If Not IsDBNull(fila("atributo")) Then
                        If fila("atributo") = "SolicitarAutorizacionEliminarLineaFactura" Then
                            solicitarAutorizacion = Convert.ToBoolean(fila("valor"))
                        End If
                    End If
                Next

                ' Only role "03" users under that setting must get an authorization first. The
                ' request reuses the price-change authorization type.
                If solicitarAutorizacion And UsuarioRol = "03" Then
                    Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                    If UsuarioRolAutorizador = "03" Then
                        MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                        Exit Sub
                    End If
                    ' Validation runs on the entry fields as they are before they are filled from
                    ' the selected row.
                    ValidarCamposProducto()
                    If validacionPro = False Then
                        MsgBox(RspuestaValidacionPro)
                    Else
                        Dim c As Integer
                        Dim r As DataGridViewRow
                        c = DGVFACTURA.CurrentCell.RowIndex
                        r = DGVFACTURA.Rows(c)
                        ' The product code is taken from column 1 and the quantity from column 3
                        ' of the selected row. Both are passed to the delete call, which expects
                        ' the invoice number as an integer and the quantity as a decimal.
                        txtcodpro.Text = r.Cells(1).Value
                        txtCantidad.Text = r.Cells(3).Value
                        Dim rpt As String
                        rpt = clienteEsp.EliminarLineaFacturaPV(id_cliente_ws,
                                                             CInt(txtDocu.Text),
                                                             txtcodpro.Text,
                                                             UsuarioUbicacion,
                                                             CDec(txtCantidad.Text), Usuario,
                                                             ZonaHoraria)
                        ' The service returns "EXITO" on success and an error text otherwise. On
                        ' success the entry fields are cleared, the totals are recalculated and
                        ' the lines are reloaded, so the grid matches the server.
                        If rpt.ToString = "EXITO" Then
                            txtCantidad.Text = ""
                            txtcodpro.Text = ""
                            txtdesccompra.Text = ""
                            txtprecio.Text = ""
                            cbk_exonerarimp.Checked = False
                            traertarifastotales()
                            CargarProductos(id_cliente_ws, CInt(txtDocu.Text))
                            btn_quitarPro.Enabled = False
                            btn_agregarPro.Enabled = True
                            txtcodpro.Enabled = True
                            txtCantidad.Enabled = True

                            MsgBox("MENSAJE: Procesado Exitosamente")
                            txtcodpro.Focus()
                        Else
                            MsgBox("MENSAJE:" & rpt.ToString)
                        End If
                    End If
                Else
                    ' Same deletion as above, without authorization, for users who don't need it
                    ' or when the setting is off.
                    ValidarCamposProducto()
                    If validacionPro = False Then
                        MsgBox(RspuestaValidacionPro)
                    Else
                        Dim c As Integer
                        Dim r As DataGridViewRow
                        c = DGVFACTURA.CurrentCell.RowIndex
                        r = DGVFACTURA.Rows(c)
                        txtcodpro.Text = r.Cells(1).Value
                        txtCantidad.Text = r.Cells(3).Value
                        Dim rpt As String
                        rpt = clienteEsp.EliminarLineaFacturaPV(id_cliente_ws,
                                                             CInt(txtDocu.Text),
                                                             txtcodpro.Text,
                                                             UsuarioUbicacion,
                                                             CDec(txtCantidad.Text),
                                                             Usuario, ZonaHoraria)
                        If rpt.ToString = "EXITO" Then
                            txtCantidad.Text = ""
                            txtcodpro.Text = ""
                            txtdesccompra.Text = ""
                            txtprecio.Text = ""
                            cbk_exonerarimp.Checked = False
                            traertarifastotales()
                            CargarProductos(id_cliente_ws, CInt(txtDocu.Text))
                            btn_quitarPro.Enabled = False
                            btn_agregarPro.Enabled = True
                            txtcodpro.Enabled = True
                            txtCantidad.Enabled = True

                            MsgBox("MENSAJE: Procesado Exitosamente")
                            txtcodpro.Focus()
                        Else
                            MsgBox("MENSAJE:" & rpt.ToString)
                        End If
                    End If
                End If

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                cliente.Abort()
                Exit Sub

            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                cliente.Abort()
                Exit Sub
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                cliente.Abort()
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the client selection dialog modally.
    ''' </summary>
    Private Sub btn_newcliente_Click(sender As Object, e As EventArgs) Handles btn_newcliente.Click
        Dim ver = New frmVerClientesES
        ver.ShowDialog()
    End Sub
    ''' <summary>
    ''' Up and Down move focus between the search button and the product, quantity, discount and
    ''' price fields in entry order.
    ''' </summary>
    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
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
    ''' <summary>
    ''' From the price field, Up jumps back to the product code and Down returns to the discount
    ''' field.
    ''' </summary>
    Private Sub txtprecio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtprecio.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Clears the quantity so the keypad starts a new number.
    ''' </summary>
    Private Sub btn_fc_Click(sender As Object, e As EventArgs) Handles btn_fc.Click
        txtCantidad.Text = ""
        txtCantidad.Focus()
    End Sub
    ''' <summary>
    ''' The key is always appended to txtCantidad. A point is added only when none exists, so
    ''' pressing 1, 2, ".", 5, "." gives "12.5".
    ''' </summary>
    Private Sub DeterminarConcatenar(nomtxt As String, tecla As String)
        If (tecla = ".") Then
            If (InStr(txtCantidad.Text, ".", CompareMethod.Text) = 0) Then
                txtCantidad.Text &= "."
            End If
        Else
            txtCantidad.Text &= tecla
        End If
    End Sub
    Private Sub btn_1_Click(sender As Object, e As EventArgs) Handles btn_1.Click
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
        DeterminarConcatenar("txtCantidad", ".")
    End Sub
    ''' <summary>
    ''' Starts the system calculator as a separate process with no arguments.
    ''' </summary>
    Private Sub btn_OPEN_CACL_Click(sender As Object, e As EventArgs) Handles btn_OPEN_CACL.Click
        Dim myProcess As New Process()
        myProcess.StartInfo.FileName = "calc.exe"
        myProcess.StartInfo.Arguments = ""
        myProcess.Start()
    End Sub
End Class
