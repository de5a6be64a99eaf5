Imports System.ServiceModel

Partial Class MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each menu handler in this class builds a new form instance and calls Show, which is modeless
    ''' and returns at once. The menu stays usable, and clicking the same item again opens a second,
    ''' independent copy instead of bringing the earlier one forward.
    ''' </summary>
    Private Sub LocalizacionesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LocalizacionesToolStripMenuItem.Click
        ' No Owner is set here, so this window is not minimized together with the menu and does
        ' not stay above it, unlike the classic sale template opened from
        ' PlantillaClasicaToolStripMenuItem.
        Dim frm As New frmLocalizaciones()
        frm.Show()
    End Sub

    Private Sub EntradasSalidasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EntradasSalidasToolStripMenuItem.Click
        Dim frm As New frmRPEntradaSalida()
        frm.Show()
    End Sub

    Private Sub ReporteMovimientosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteMovimientosToolStripMenuItem.Click
        Dim frm As New frmReportES()
        frm.Show()
    End Sub

    Private Sub PrincipalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrincipalToolStripMenuItem.Click
        Dim frm As New frmInventario()
        frm.Show()
    End Sub

    Private Sub InventarioBodegasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InventarioBodegasToolStripMenuItem.Click
        Dim frm As New frmInventarioBode()
        frm.Show()
    End Sub

    Private Sub ExpedienteProveedorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExpedienteProveedorToolStripMenuItem.Click
        Dim frm As New frmVerProveedores()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens the overdue screen for clients. The matching supplier screen is opened from
    ''' PagosVencidosToolStripMenuItem further down.
    ''' </summary>
    Private Sub CobrosVencidosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CobrosVencidosToolStripMenuItem.Click
        Dim frm As New frmPagosVenClientes()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens the supplier instalments screen. The item with the same name plus a trailing 1 opens
    ''' the client version, so which screen appears depends only on the Handles clause, not on the
    ''' caption.
    ''' </summary>
    Private Sub AbonosFacturasCreditoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AbonosFacturasCreditoToolStripMenuItem.Click
        Dim frm As New frmAboProveedoresFactCredito()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens the supplier pending-invoice screen. The client counterpart is wired to
    ''' PagarFacturaPendienteToolStripMenuItem1.
    ''' </summary>
    Private Sub PagarFacturaPendienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PagarFacturaPendienteToolStripMenuItem.Click
        Dim frm As New frmFacturaCreditoProveedores()
        frm.Show()
    End Sub

    Private Sub HistorialDeComprasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistorialDeComprasToolStripMenuItem.Click
        Dim frm As New frmHistCompras()
        frm.Show()
    End Sub

    Private Sub ExpedienteClienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExpedienteClienteToolStripMenuItem.Click
        Dim frm As New frmVerClientes()
        frm.Show()
    End Sub

    Private Sub PagosVencidosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PagosVencidosToolStripMenuItem.Click
        Dim frm As New frmPagosVenProvee()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens the client instalments screen, the counterpart of the supplier screen wired to
    ''' AbonosFacturasCreditoToolStripMenuItem without the trailing digit.
    ''' </summary>
    Private Sub AbonosFacturasCreditoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AbonosFacturasCreditoToolStripMenuItem1.Click
        Dim frm As New frmAboClientesFactCredito()
        frm.Show()
    End Sub

    ''' <summary>
    ''' PagoFacturasPendientesToolStripMenuItem opens this same client screen, so both menu entries
    ''' lead to one form type.
    ''' </summary>
    Private Sub PagarFacturaPendienteToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PagarFacturaPendienteToolStripMenuItem1.Click
        Dim frm As New frmFacturaCreditoClientes()
        frm.Show()
    End Sub

    ''' <summary>
    ''' ToolStripMenuItem3 opens this same sales history screen.
    ''' </summary>
    Private Sub HistorialDeVentasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistorialDeVentasToolStripMenuItem.Click
        Dim frm As New frmHistVentas()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Like the other handlers, this opens another copy on every click. Two parameter screens can
    ''' then be open together over the same company settings.
    ''' </summary>
    Private Sub ParametrosEmpresaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ParametrosEmpresaToolStripMenuItem.Click
        Dim frm As New frmParametrosEmpresa()
        frm.Show()
    End Sub

    Private Sub CrearFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CrearFacturaToolStripMenuItem.Click
    End Sub

    ''' <summary>
    ''' CambioClaveUsuarioToolStripMenuItem opens the same password screen.
    ''' </summary>
    Private Sub CambioClaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambioClaveToolStripMenuItem.Click
        Dim frm As New frmGestionPassword()
        frm.Show()
    End Sub

    Private Sub ConfCuentasFormaPagoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConfCuentasFormaPagoToolStripMenuItem.Click
        Dim frm As New frmCuentasFormasPago()
        frm.Show()
    End Sub

    Private Sub BitacoraEventosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BitacoraEventosToolStripMenuItem.Click
        Dim frm As New frmBitacoraEventos()
        frm.Show()
    End Sub

    Private Sub AñadirFacturaCompraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirFacturaCompraToolStripMenuItem.Click
        Dim frm As New frmFacturaCompra()
        frm.Show()
    End Sub

    ''' <summary>
    ''' The current stock, near-depletion and out-of-stock reports are three separate form types,
    ''' one per menu item.
    ''' </summary>
    Private Sub ActualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActualToolStripMenuItem.Click
        Dim frm As New frmExistenciaActual()
        frm.Show()
    End Sub

    Private Sub ProntoAcabarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProntoAcabarToolStripMenuItem.Click
        Dim frm As New frmPorAcabarExistencia()
        frm.Show()
    End Sub

    Private Sub FaltantesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FaltantesToolStripMenuItem.Click
        Dim frm As New frmSinExistencia()
        frm.Show()
    End Sub

    Private Sub CambioPreciosHistoricoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambioPreciosHistoricoToolStripMenuItem.Click
        Dim frm As New frmReportHistoricoPrecios()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Despite sharing a base name with the next item, this one opens the "UP" price-change report.
    ''' The item ending in 1 opens the "Down" report.
    ''' </summary>
    Private Sub NuevoPrecioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuevoPrecioToolStripMenuItem.Click
        Dim frm As New frmReportCambiosUP()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Only the trailing 1 in the Handles clause separates this item from the one above. Renaming
    ''' either menu item in the designer changes which report each click opens.
    ''' </summary>
    Private Sub NuevoPrecioToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles NuevoPrecioToolStripMenuItem1.Click
        Dim frm As New frmReportCambiosDown()
        frm.Show()
    End Sub

    Private Sub VerEstatusHaciendaToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub ConsultaDocHaciendaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConsultaDocHaciendaToolStripMenuItem.Click
    End Sub

    Private Sub RecepciónXMLToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub MovimientoBodegasToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub CerrarSesiónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CerrarSesiónToolStripMenuItem.Click
        ' Passing Nothing leaves nothing to cancel. If the user answers No, the menu simply stays
        ' open and the return value is dropped.
        CerrarSesion(Nothing)
    End Sub

    Private Sub ExpedienteUsuariosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExpedienteUsuariosToolStripMenuItem.Click
        Dim frm As New frmVerUsuarios()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens the same client pending-invoice screen as PagarFacturaPendienteToolStripMenuItem1.
    ''' </summary>
    Private Sub PagoFacturasPendientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PagoFacturasPendientesToolStripMenuItem.Click
        Dim frm As New frmFacturaCreditoClientes()
        frm.Show()
    End Sub

    Private Sub CerrarSesiónToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            If MessageBox.Show("Desea Cerrar la Sesión?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim ds As DataSet = FentabexToolsServiceClientInstance.Instancia.ProcesoCERRARLoginPVFentabex(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.IdAcceso, VariablesLocales.ZonaHoraria)
                If ds.Tables(0).Rows(0)("msg").ToString() = "EXITO" Then
                    Dim menu As New MenuPrincipal()
                    MsgBox("MENSAJE: Gracias por Utilizar sistema de Lantadex , Bendiciones", MsgBoxStyle.OkOnly)
                    VariablesLocales.SessionCerradaConExito = True
                    MyBase.Dispose()
                    Application.ExitThread()
                Else
                    MsgBox("MENSAJE:" & ds.Tables(0).Rows(0)("msg").ToString(), MsgBoxStyle.OkOnly)
                End If
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            cliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            cliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            cliente.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Registers an expense or outgoing movement. The history of these records is opened by
    ''' ReportarGastoToolStripMenuItem.
    ''' </summary>
    Private Sub ReportarGastoOSalidaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportarGastoOSalidaToolStripMenuItem.Click
        Dim frm As New frmRegistroGasto()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Despite the item name, this opens the expense history screen, not the registration screen.
    ''' </summary>
    Private Sub ReportarGastoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportarGastoToolStripMenuItem.Click
        Dim frm As New frmHistGastos()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opening and closing the cash register are separate screens. Nothing here checks whether a
    ''' register is already open before either is shown.
    ''' </summary>
    Private Sub ABRIRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ABRIRToolStripMenuItem.Click
        Dim frm As New frmAperturaCaja()
        frm.Show()
    End Sub

    Private Sub CerrarCajaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CerrarCajaToolStripMenuItem.Click
        Dim frm As New frmCierreCajaUsuario()
        frm.Show()
    End Sub

    ''' <summary>
    ''' The help window is modeless. Its close button disposes only that window, and its tutorials
    ''' link is opened through NavigateWebURL.
    ''' </summary>
    Private Sub SolicitarAyudaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SolicitarAyudaToolStripMenuItem.Click
        Dim frm As New Ayuda()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens the same password screen as CambioClaveToolStripMenuItem.
    ''' </summary>
    Private Sub CambioClaveUsuarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambioClaveUsuarioToolStripMenuItem.Click
        Dim frm As New frmGestionPassword()
        frm.Show()
    End Sub

    Private Sub CajaDiariaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CajaDiariaToolStripMenuItem.Click
        Dim frm As New frmCajasdeldia()
        frm.Show()
    End Sub

    Private Sub HistorialDeCajasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistorialDeCajasToolStripMenuItem.Click
        Dim frm As New frmHistCierresCaja()
        frm.Show()
    End Sub

    Private Sub MenuPrincipal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Mono raises the closing events when ShowDialog's loop ends even for a form CerrarSesion
        ' disposed already (Windows does not): that session is closed, nothing is asked again.
        If IsDisposed Then Return
        ' Refusing logout here cancels the close through e.Cancel. A failed or non-"EXITO" logout
        ' does not.
        CerrarSesion(e)
    End Sub

    ''' <summary>
    ''' Shared by the logout menu item (e is Nothing) and FormClosing (e is set). Returns True only
    ''' when the user answers No; the FormClosing caller ignores the return value and relies on
    ''' e.Cancel instead, so both paths must keep setting e.Cancel when a close is refused.
    ''' </summary>
    Private Function CerrarSesion(Optional e As FormClosingEventArgs = Nothing) As Boolean
        ' cancelado starts as False and is set to True only in the two No branches. A Yes, a
        ' timeout, a server fault, a non-"EXITO" reply and inactive connectivity all return False.
        Dim cancelado As Boolean
        ' Exact, case-sensitive match. Any other value, including Nothing, takes the online path
        ' below.
        If VariablesLocales.ModoConexion = "SINCONEXION" Then
            ' Offline example: the user answers No while the form is closing, so e.Cancel becomes
            ' True, the menu stays open, and the function returns True.
            If MessageBox.Show("Desea Cerrar la Sesión?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                MsgBox("MENSAJE: Gracias por Utilizar sistema de Lantadex , Bendiciones", MsgBoxStyle.OkOnly)
                VariablesLocales.SessionCerradaConExito = True
                ' In offline mode no service call is made, so the local confirmation alone ends
                ' the session.
                MyBase.Dispose()
                Application.ExitThread()
            Else
                ' The guard is needed for the menu caller, which passes Nothing. Setting Cancel on
                ' a Nothing argument would throw NullReferenceException.
                If e IsNot Nothing Then
                    e.Cancel = True
                End If
                cancelado = True
            End If
        Else
            ' The client is fetched before the Try so that each Catch can Abort it. The service
            ' call below reads Instancia again, so the two refer to one channel only if Instancia
            ' returns the same object each time.
            Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                ' When conexionActiva is False nothing in this branch runs: no prompt, no logout
                ' call, cancelado stays False, and a FormClosing close goes ahead unasked.
                If conexionActiva Then
                    ' The prompt text matches the offline branch. In online mode, Yes leads to a
                    ' server round trip before anything closes.
                    If MessageBox.Show("Desea Cerrar la Sesión?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' The call sends the client id, user, access id and time zone held in
                        ' VariablesLocales. Only the first table's first row is read from the
                        ' result.
                        Dim ds As DataSet = FentabexToolsServiceClientInstance.Instancia.ProcesoCERRARLoginPVFentabex(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.IdAcceso, VariablesLocales.ZonaHoraria)
                        ' Assumes at least one table with one row holding a "msg" column. An empty
                        ' result throws IndexOutOfRangeException, which none of the Catch clauses
                        ' below handle. Only the exact, case-sensitive text "EXITO" ends the
                        ' session.
                        If ds.Tables(0).Rows(0)("msg").ToString() = "EXITO" Then
                            ' Reached only when the reply text is exactly "EXITO". The thank-you
                            ' message is modal and blocks until the user acknowledges it, and only
                            ' then is the form disposed.
                            MsgBox("MENSAJE: Gracias por Utilizar sistema de Lantadex , Bendiciones", MsgBoxStyle.OkOnly)
                            ' Set before Dispose and ExitThread so the flag is already True when
                            ' the message loop ends.
                            VariablesLocales.SessionCerradaConExito = True
                            MyBase.Dispose()
                            ' ExitThread stops the message loop of the current UI thread only,
                            ' unlike Application.Exit, which closes every open form first.
                            Application.ExitThread()
                        Else
                            ' Any other server text is shown verbatim. e.Cancel is not set here,
                            ' so a close started from FormClosing still proceeds after the
                            ' message.
                            MsgBox("MENSAJE:" & ds.Tables(0).Rows(0)("msg").ToString(), MsgBoxStyle.OkOnly)
                        End If
                    Else
                        ' The same guard as the offline branch. From the menu there is nothing to
                        ' cancel, so only the return value records the refusal.
                        If e IsNot Nothing Then
                            e.Cancel = True
                        End If
                        cancelado = True
                    End If
                End If
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
                ' Abort tears the channel down at once without the Close handshake, which is the
                ' only way out once a WCF channel has faulted. The client comes from the shared
                ' Instancia, so later calls through that instance see the aborted channel.
                cliente.Abort()
            Catch ex As FaultException
                ' FaultException derives from CommunicationException, so this clause must stay
                ' above the next one for server faults to get their own message.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
                cliente.Abort()
            Catch ex As CommunicationException
                ' Catches the remaining channel failures. Any other exception type leaves this
                ' method uncaught and reaches the caller, which for FormClosing means the event
                ' handler.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
                cliente.Abort()
            End Try
        End If
        Return cancelado
    End Function

    ''' <summary>
    ''' CrearNotaCreditoToolStripMenuItem2 opens this same client credit-note screen.
    ''' </summary>
    Private Sub CrearNotaCreditoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CrearNotaCreditoToolStripMenuItem.Click
        Dim frm As New frmNCClientes()
        frm.Show()
    End Sub

    Private Sub VerNotasCreditoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerNotasCreditoToolStripMenuItem.Click
        Dim frm As New frmHistNCClientes()
        frm.Show()
    End Sub

    ''' <summary>
    ''' The trailing 1 selects the supplier credit-note screen. The item without a digit opens the
    ''' client version.
    ''' </summary>
    Private Sub CrearNotaCreditoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CrearNotaCreditoToolStripMenuItem1.Click
        Dim frm As New frmNCProveedores()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Supplier credit-note history. Client history is opened by VerNotasCreditoToolStripMenuItem
    ''' and by VerNotasCreditoToolStripMenuItem1.
    ''' </summary>
    Private Sub VerNotaCreditoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerNotaCreditoToolStripMenuItem.Click
        Dim frm As New frmHistNCProveedores()
        frm.Show()
    End Sub

    Private Sub AfiliadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AfiliadosToolStripMenuItem.Click
        Dim frm As New frmAfiliados()
        frm.Show()
    End Sub

    Private Sub FacturasPorAfiliadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FacturasPorAfiliadoToolStripMenuItem.Click
        Dim frm As New frmReporteFacturasAfiliado()
        frm.Show()
    End Sub

    ''' <summary>
    ''' The General, Detalle and Especifico items open three different movement summary forms.
    ''' </summary>
    Private Sub GeneralToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GeneralToolStripMenuItem.Click
        Dim frm As New frmResumenMovimientos()
        frm.Show()
    End Sub

    Private Sub AgregarProductoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AgregarProductoToolStripMenuItem.Click
        Dim frm As New frmVerProductosES()
        frm.Show()
    End Sub

    Private Sub ProveedorNuevoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProveedorNuevoToolStripMenuItem.Click
        Dim frm As New frmVerProveedoresES()
        frm.Show()
    End Sub

    ''' <summary>
    ''' CrearNuevoClienteToolStripMenuItem opens this same client screen.
    ''' </summary>
    Private Sub ClienteNuevoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClienteNuevoToolStripMenuItem.Click
        Dim frm As New frmVerClientesES()
        frm.Show()
    End Sub

    Private Sub DetalleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DetalleToolStripMenuItem.Click
        Dim frm As New frmResumenMovimientosDetalles()
        frm.Show()
    End Sub

    Private Sub EspecificoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EspecificoToolStripMenuItem.Click
        Dim frm As New frmResumenMovimientosEspecifico()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Shortcuts only reach this handler while the form receives key events, and none of them set
    ''' e.Handled, so the key still reaches focused controls.
    ''' </summary>
    Private Sub MenuPrincipal_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Only F1 to F9 are handled. Any other key reaches no case and does nothing here.
        Select Case e.KeyCode
            Case Keys.F1
                ' F1 does nothing offline. F2 is the only sale shortcut with an offline screen,
                ' and F3 is online only.
                If VariablesLocales.ModoConexion <> "SINCONEXION" Then
                    ' Unlike the PlantillaClasica menu item, F1 sets no Owner, so this copy of the
                    ' sale screen is independent of the menu.
                    Dim frm As New frmFacturaVenta()
                    frm.Show()
                End If
            Case Keys.F2
                If VariablesLocales.ModoConexion <> "SINCONEXION" Then
                    ' Online, F2 opens the same large template as
                    ' PlantillaGrandeToolStripMenuItem. Offline it switches to the local sale
                    ' screen instead.
                    Dim frm As New frmFacturaVentaGrande()
                    frm.Show()
                Else
                    ' This is the only offline sale screen reachable from the keyboard. The menu
                    ' items for sale templates open the online forms whatever the connection mode.
                    Dim frmLocal As New frmFacturaVentalLocal()
                    frmLocal.Show()
                End If
            Case Keys.F3
                If VariablesLocales.ModoConexion <> "SINCONEXION" Then
                    ' Opens the same screen as PantallaCodigoVariablesToolStripMenuItem, but that
                    ' menu item has no offline check.
                    Dim frm As New frmFacturaRomana()
                    frm.Show()
                End If
            Case Keys.F4
                ' Checking Enabled keeps the F4–F8 shortcuts in step with the menus: a menu
                ' disabled for this user cannot be opened from the keyboard either.
                If FACTURARToolStripMenuItem.Enabled Then
                    ' ShowDropDown opens the top-level menu's list of items without a mouse click.
                    ' If the item is disabled, the key press does nothing.
                    FACTURARToolStripMenuItem.ShowDropDown()
                End If
            Case Keys.F5
                If INVENTARIOSToolStripMenuItem.Enabled Then
                    INVENTARIOSToolStripMenuItem.ShowDropDown()
                End If
            Case Keys.F6
                If PROVEDDORESToolStripMenuItem.Enabled Then
                    PROVEDDORESToolStripMenuItem.ShowDropDown()
                End If
            Case Keys.F7
                If CLIENTESToolStripMenuItem.Enabled Then
                    CLIENTESToolStripMenuItem.ShowDropDown()
                End If
            Case Keys.F8
                If UtilidadesToolStripMenuItem.Enabled Then
                    UtilidadesToolStripMenuItem.ShowDropDown()
                End If
            Case Keys.F9
                ' F9 checks Visible, not Enabled, unlike the menu shortcuts above, so it follows
                ' whether the touch-panel item is shown.
                If PANELTACTILToolStripMenuItem.Visible Then
                    ' Opens the same tables screen as the PANELTACTIL menu item's click handler.
                    Dim frm As New frmMesasTactil()
                    frm.Show()
                End If
        End Select
    End Sub

    Private Sub PlantillaClasicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlantillaClasicaToolStripMenuItem.Click
        ' Owner = Me keeps this sale screen above the menu and makes it minimize and close
        ' together with it.
        Dim frm As New frmFacturaVenta With {.Owner = Me}
        ' Show is still modeless: the owner relation changes stacking and minimizing but does not
        ' block the menu.
        frm.Show()
    End Sub

    Private Sub PlantillaGrandeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlantillaGrandeToolStripMenuItem.Click
        ' No Owner is set here, unlike the classic template above, so this screen can end up
        ' behind the menu.
        Dim frm As New frmFacturaVentaGrande()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Sends a confirmation for one received document. EnvioToolStripMenuItem opens the
    ''' multiple-document version.
    ''' </summary>
    Private Sub EnviarConfirmaciónDGTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnviarConfirmaciónDGTToolStripMenuItem.Click
        Dim frm As New frmDocumentosRecepcion()
        frm.Show()
    End Sub

    ''' <summary>
    ''' The method name differs from the item it handles. Wiring comes only from the Handles clause,
    ''' so renaming the method keeps it working.
    ''' </summary>
    Private Sub AceptadosMenuItem_Click(sender As Object, e As EventArgs) Handles AToolStripMenuItem.Click
        Dim frm As New frmDGTAceptados()
        frm.Show()
    End Sub

    Private Sub TestToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim frm As New frmTest()
        frm.Show()
    End Sub

    ''' <summary>
    ''' The item with the trailing 1 opens a different pending screen, frmDGTPendRecepcion, so the
    ''' two same-named items lead to separate forms.
    ''' </summary>
    Private Sub PendientesDeRespuestaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PendientesDeRespuestaToolStripMenuItem.Click
        Dim frm As New frmDGTPendientes()
        frm.Show()
    End Sub

    Private Sub RechazadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RechazadosToolStripMenuItem.Click
        Dim frm As New frmDGTRechazados()
        frm.Show()
    End Sub

    Private Sub CobroFacturasAbiertasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CobroFacturasAbiertasToolStripMenuItem.Click
        Dim frm As New frmFacturaPendinetesCajaUbica()
        frm.Show()
    End Sub

    ''' <summary>
    ''' The single-letter item name says nothing about its purpose; the Handles clause wires it to
    ''' the reception report.
    ''' </summary>
    Private Sub CToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CToolStripMenuItem.Click
        Dim frm As New frmReporteRecepcion()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens the same form as ClienteNuevoToolStripMenuItem.
    ''' </summary>
    Private Sub CrearNuevoClienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CrearNuevoClienteToolStripMenuItem.Click
        Dim frm As New frmVerClientesES()
        frm.Show()
    End Sub

    Private Sub PantallaCodigoVariablesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PantallaCodigoVariablesToolStripMenuItem.Click
        ' F3 opens this same form, but only when the connection mode is not "SINCONEXION". This
        ' menu item has no such check.
        Dim frm As New frmFacturaRomana()
        frm.Show()
    End Sub

    Private Sub ConsultaPreciosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConsultaPreciosToolStripMenuItem.Click
        Dim frm As New frmConsultaPrecios()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens the same client credit-note screen as CrearNotaCreditoToolStripMenuItem.
    ''' </summary>
    Private Sub CrearNotaCreditoToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles CrearNotaCreditoToolStripMenuItem2.Click
        Dim frm As New frmNCClientes()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens the same history screen as VerNotasCreditoToolStripMenuItem.
    ''' </summary>
    Private Sub VerNotasCreditoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles VerNotasCreditoToolStripMenuItem1.Click
        Dim frm As New frmHistNCClientes()
        frm.Show()
    End Sub

    Private Sub CrearNuevaProformaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CrearNuevaProformaToolStripMenuItem.Click
        Dim frm As New frmProforma()
        frm.Show()
    End Sub

    Private Sub VerProformaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerProformaToolStripMenuItem.Click
        Dim frm As New frmHistProformas()
        frm.Show()
    End Sub

    ''' <summary>
    ''' The multiple-document counterpart of EnviarConfirmaciónDGTToolStripMenuItem.
    ''' </summary>
    Private Sub EnvioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnvioToolStripMenuItem.Click
        Dim frm As New frmDocumentosRecepcionMultiples()
        frm.Show()
    End Sub

    Private Sub PendientesDeRespuestaToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PendientesDeRespuestaToolStripMenuItem1.Click
        Dim frm As New frmDGTPendRecepcion()
        frm.Show()
    End Sub

    Private Sub PantallaTáctilToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PantallaTáctilToolStripMenuItem.Click
        Dim frm As New frmFacturaVentaRestau()
        frm.Show()
    End Sub

    Private Sub PantallaOtrasMonedasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PantallaOtrasMonedasToolStripMenuItem.Click
        Dim frm As New frmFacturaVentaOtrasMonedas()
        frm.Show()
    End Sub

    Private Sub MovimientoProductosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MovimientoProductosToolStripMenuItem.Click
        Dim frm As New frmMoviProducto()
        frm.Show()
    End Sub

    Private Sub ImpServicioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImpServicioToolStripMenuItem.Click
        Dim frm As New frmReporImpServicio()
        frm.Show()
    End Sub

    Private Sub MovimientoProductosCompuestosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MovimientoProductosCompuestosToolStripMenuItem.Click
        Dim frm As New frmMoviProductoCompuesto()
        frm.Show()
    End Sub

    ''' <summary>
    ''' F9 opens this same form, gated on this item's Visible property rather than on a click.
    ''' </summary>
    Private Sub ToolStripMenuItemMesasRestaurante_Click(sender As Object, e As EventArgs) Handles PANELTACTILToolStripMenuItem.Click
        Dim frm As New frmMesasTactil()
        frm.Show()
    End Sub

    Private Sub RelaciónVentaVendedorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RelaciónVentaVendedorToolStripMenuItem.Click
        Dim frm As New frmResumenMovimientosEspecificoRelacionVentaVendedor()
        ' ShowDialog is modal: the menu and its shortcuts are blocked until this report closes,
        ' unlike every other screen here.
        frm.ShowDialog()
    End Sub

    Private Sub ImpServicioRelaciónVentaVendedorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImpServicioRelaciónVentaVendedorToolStripMenuItem.Click
        Dim frm As New frmReporImpServicioRelacionVentaVendedor()
        frm.Show()
    End Sub

    Private Sub ProrrataPreeliminarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProrrataPreeliminarToolStripMenuItem.Click
        Dim frm As New frmReporteProrrataPreeliminar()
        frm.Show()
    End Sub

    Private Sub DocumentosEnviadosHaciendaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DocumentosEnviadosHaciendaToolStripMenuItem.Click
        Dim frm As New frmDGTEnviados()
        frm.Show()
    End Sub

    Private Sub ConsultaContribuyenteHaciendaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConsultaContribuyenteHaciendaToolStripMenuItem.Click
        Dim frm As New frmPadronHacienda()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Asks the shared service for the subscription's remaining days and, when
    ''' VerificarMensajesMasivos is set, for a broadcast message. A low day count shows a tray
    ''' notice, and the broadcast either fills the label or removes Panel1. Any exception ends the
    ''' method quietly. Example: dias = 5 shows no notice, while dias = 3 shows the icon and
    ''' balloon. Its callers are not in this class.
    ''' </summary>
    Protected Sub Displaynotify()
        ' Unlike CerrarSesion, a failure here does not Abort the shared client, so the channel is
        ' left as the failed call left it.
        Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Reads the first row of the access-control result. A missing row or a non-numeric
            ' value throws, and the catch-all below swallows it. That also skips the broadcast
            ' check, since it sits in the same Try.
            Dim dias As Integer = Convert.ToInt32(cliente.SelectControlAcceso(VariablesLocales.id_cliente_ws).Tables(0).Rows(0)("dias_vencimiento").ToString())
            ' Zero and negative values also pass, so an already expired subscription still gets
            ' the notice.
            If dias <= 3 Then
                ' NotifyIcon.Text rejects strings of 64 characters or more with ArgumentException;
                ' keep this text short.
                NotifyIcon1.Text = "PV Fentabex: Pago Próximo a vencer."
                ' The icon must be visible for ShowBalloonTip to display anything. Nothing in this
                ' class sets Visible back to False, so it stays in the tray for the session.
                NotifyIcon1.Visible = True
                ' For dias = 2 the title reads "Quedan 2 días para que...". For dias = -1 the same
                ' format prints "Quedan -1 días".
                NotifyIcon1.BalloonTipTitle = String.Format("Quedan {0} días para que su suscripción en PV FENTABEX se venza.", dias)
                NotifyIcon1.BalloonTipText = "Click aquí para ver los detalles"
                ' The 100 ms timeout is only a request. Windows applies its own minimum and
                ' accessibility settings to how long the balloon stays visible.
                NotifyIcon1.ShowBalloonTip(100)
            End If
            ' When this flag is False, no broadcast is requested and Panel1 keeps whatever state
            ' it already had.
            If VariablesLocales.VerificarMensajesMasivos Then
                ' The query is keyed only by the time zone, and only the first row of the result
                ' is read.
                Dim ds As DataSet = cliente.SelectNotificacionMantenimiento(VariablesLocales.ZonaHoraria)
                ' Only priority 2 is shown in this label. Any other priority, or an empty result,
                ' removes the panel for the rest of the session.
                If ds.Tables(0).Rows.Count > 0 AndAlso CInt(ds.Tables(0).Rows(0)("prioridad")) = VariablesLocales.TipoPrioridadMensajesMasivos.ImportanteNoUrgente Then
                    ' The format puts spaces around vbCrLf, so the title line ends with a space
                    ' and the message line starts with one.
                    lblMensajeMasivoImportanteNoUrgente.Text = String.Format("{0} {1} {2}", ds.Tables(0).Rows(0)("titulo"), vbCrLf, ds.Tables(0).Rows(0)("mensaje"))
                    lblMensajeMasivoImportanteNoUrgente.Visible = True
                Else
                    ' Dispose rather than Hide: the panel leaves the form's Controls and cannot be
                    ' shown again without recreating the form, so later code must not touch
                    ' Panel1.
                    Panel1.Dispose()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NotifyIcon1_Click(sender As Object, e As EventArgs) Handles NotifyIcon1.Click
        ' The tray icon and the balloon both open a fresh renewal screen on every click, even
        ' while an earlier one is still open.
        Dim frm As New frmRenovarContrato()
        ' The renewal screen opens modeless, so the menu remains usable while it is shown.
        frm.Show()
    End Sub

    ''' <summary>
    ''' BalloonTipClicked fires only when the balloon itself is clicked. A balloon that times out
    ''' opens nothing, but the tray icon's own click still does.
    ''' </summary>
    Private Sub NotifyIcon1_BalloonTipClicked(sender As Object, e As EventArgs) Handles NotifyIcon1.BalloonTipClicked
        Dim frm As New frmRenovarContrato()
        frm.Show()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' On .NET Framework, Process.Start with a URL goes through the shell and opens the default
        ' browser. It throws if no handler is registered.
        Process.Start("https://soporte.example/aprendafacil/")
    End Sub

    ''' <summary>
    ''' CrearNotasDebitoToolStripMenuItem opens this same client debit-note screen.
    ''' </summary>
    Private Sub CrearNotaDebitoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CrearNotaDebitoToolStripMenuItem.Click
        Dim frm As New frmNDClientes()
        frm.Show()
    End Sub

    ''' <summary>
    ''' VerNotasDebitoClientesToolStripMenuItem4 opens this same history screen.
    ''' </summary>
    Private Sub VerNotasDebitoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerNotasDebitoToolStripMenuItem.Click
        Dim frm As New frmHistNDClientes()
        frm.Show()
    End Sub

    ''' <summary>
    ''' AnularNotasDebitoToolStripMenuItem opens this same form, which is used to annul credit notes
    ''' through a debit note.
    ''' </summary>
    Private Sub AnularNotaCreditoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnularNotaCreditoToolStripMenuItem.Click
        Dim frm As New frmNDClientesDeNC()
        frm.Show()
    End Sub

    Private Sub lblCerrarMensajeMasivo_Click(sender As Object, e As EventArgs) Handles lblCerrarMensajeMasivo.Click
        ' Disposes rather than hides, for the same reason as in Displaynotify. A dismissed banner
        ' stays gone until the menu form is recreated.
        Panel1.Dispose()
    End Sub

    ''' <summary>
    ''' Each click opens a new list of connected users. An earlier copy keeps whatever data it
    ''' loaded and is not updated by the new one.
    ''' </summary>
    Private Sub UsuariosConectadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UsuariosConectadosToolStripMenuItem.Click
        Dim frm As New frmUsuariosConectados()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens the same form as CrearNotaDebitoToolStripMenuItem.
    ''' </summary>
    Private Sub CrearNotasDebitoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CrearNotasDebitoToolStripMenuItem.Click
        Dim frm As New frmNDClientes()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens the same form as AnularNotaCreditoToolStripMenuItem.
    ''' </summary>
    Private Sub AnularNotasDebitoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnularNotasDebitoToolStripMenuItem.Click
        Dim frm As New frmNDClientesDeNC()
        frm.Show()
    End Sub

    Private Sub VerNotasDebitoClientesToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles VerNotasDebitoClientesToolStripMenuItem4.Click
        Dim frm As New frmHistNDClientes()
        frm.Show()
    End Sub

    Private Sub DocumentosRecibidosCorreoToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim frm As New frmDocumentosRecibidosCorreo()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens the configuration screen, not the sale screen that F3 and PantallaCodigoVariables
    ''' open.
    ''' </summary>
    Private Sub TestRomanasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TestRomanasToolStripMenuItem.Click
        Dim frm As New frmConfiguracionRomanas()
        frm.Show()
    End Sub

    Private Sub GestionarStockToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestionarStockToolStripMenuItem.Click
        Dim frm As New frmTiendaVirtualProductos()
        frm.Show()
    End Sub

    ''' <summary>
    ''' The supplier debit-note history. The client history is frmHistNDClientes, opened from two
    ''' other items.
    ''' </summary>
    Private Sub VerNotasDébitoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerNotasDébitoToolStripMenuItem.Click
        Dim frm As New frmHistNDProveedores()
        frm.Show()
    End Sub

    ''' <summary>
    ''' The supplier counterpart of AnularNotaCreditoToolStripMenuItem. The two item names differ
    ''' only in the accented letter.
    ''' </summary>
    Private Sub AnularNotaCréditoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnularNotaCréditoToolStripMenuItem.Click
        Dim frm As New frmNDProveedoresDeNC()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens the supplier debit-note screen. The client one is frmNDClientes.
    ''' </summary>
    Private Sub CrearNotaDébitoFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CrearNotaDébitoFacturaToolStripMenuItem.Click
        Dim frm As New frmNDProveedores()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Registers an income or entry of money. The history screen is wired to
    ''' ReportarEntradaIngresoToolStripMenuItem.
    ''' </summary>
    Private Sub ReportarIngresoOEntradaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportarIngresoOEntradaToolStripMenuItem.Click
        Dim frm As New frmRegistroIngresoDinero()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Despite the item name, this opens the income history screen, not the registration screen.
    ''' </summary>
    Private Sub ReportarEntradaIngresoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportarEntradaIngresoToolStripMenuItem.Click
        Dim frm As New frmHistIngresosEntradas()
        frm.Show()
    End Sub

    ''' <summary>
    ''' The _1 suffix marks the handler that carries the Handles clause for this item, and it is the
    ''' one that runs on a click.
    ''' </summary>
    Private Sub DocumentosRecibidosCorreoToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles DocumentosRecibidosCorreoToolStripMenuItem.Click
        Dim frm As New frmDocumentosRecibidosCorreo()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens the same sales history screen as HistorialDeVentasToolStripMenuItem.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Dim frm As New frmHistVentas()
        frm.Show()
    End Sub
End Class
