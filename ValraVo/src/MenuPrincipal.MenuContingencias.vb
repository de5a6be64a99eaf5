' Handles the main window's contingency menu actions. A power-mode listener checks with the remote
' service after the machine resumes whether the current access is still valid. If it is not, the
' listener blocks the application behind a dialog whose only button exits it. The remaining
' handlers open local forms, run a confirmed synchronization dialog, send an encoded login link to
' a browser, or open social and chat pages. The power check and the web login both read the shared
' id_cliente_ws, IdAcceso and Usuario values.
Imports Microsoft.Win32
Imports Microsoft.WindowsAzure.Storage

Partial Public Class MenuPrincipal
    Inherits System.Windows.Forms.Form

    'Método para capturar eventos generados al cambiar el estatus de energía de la máquina.
    Private Sub OnPowerModeChange(s As Object, e As PowerModeChangedEventArgs)
        ' Only the Resume mode is acted on; suspend and status changes fall to Case Else and
        ' return without contacting the service.
        Dim cliente = FentabexToolsServiceClientInstance.Instancia
        Select Case e.Mode
            Case PowerModes.Resume
                Try
                    ' When the service reports the access as no longer valid, the handler first
                    ' unsubscribes itself so that later resumes do not repeat the check; a valid
                    ' session leaves the subscription and all state unchanged.
                    If Not cliente.ValidarConexionActivaUsuario(id_cliente_ws, IdAcceso) Then
                        RemoveHandler Microsoft.Win32.SystemEvents.PowerModeChanged, AddressOf OnPowerModeChange

                        ' Looking the dialog up by name in OpenForms keeps a second session-ended
                        ' dialog from stacking over one already showing; in that case nothing
                        ' happens beyond the unsubscribe above.
                        If IsNothing(Application.OpenForms.Item("frmNotificacionDialog")) Then
                            ' Clearing IdAcceso marks the local session as ended for any code that
                            ' reads it afterwards.
                            IdAcceso = ""
                            NotifyIconAlerta.Text = "PV Fentabex: Sesión Finalizada."
                            NotifyIconAlerta.Visible = True
                            NotifyIconAlerta.BalloonTipTitle = $"Esta sesión de PV ha sido finalizada."
                            NotifyIconAlerta.BalloonTipText = "Haga click en continuar"
                            NotifyIconAlerta.ShowBalloonTip(200)

                            ' The other open windows are disabled before the modal dialog appears,
                            ' so the user cannot keep working in them.
                            DeshabilitarFormulariosAbiertos()

                            'Mostrar dialogo solicitando la necesidad de reintentar o continuar
                            Dim frmContinuarSoloMaximizar = New frmNotificacionDialog
                            frmContinuarSoloMaximizar.Text = "Sesión Finalizada"
                            frmContinuarSoloMaximizar.lblTitulo.Text = "Sesión Finalizada"
                            frmContinuarSoloMaximizar.lblMensaje.Text = " Esta sesión ya no se encuentra activa, por favor inicie sesión nuevamente para seguir utilizando el sistema."
                            frmContinuarSoloMaximizar.btnReintentar.Text = "Continuar"
                            frmContinuarSoloMaximizar.WindowState = FormWindowState.Normal
                            frmContinuarSoloMaximizar.BringToFront()
                            frmContinuarSoloMaximizar.TopMost = True
                            frmContinuarSoloMaximizar.Focus()
                            ' The button is wired straight to Application.Exit, so the dialog's
                            ' only way forward is closing the application and starting it again to
                            ' log in.
                            AddHandler frmContinuarSoloMaximizar.btnReintentar.Click, AddressOf Application.Exit

                            ' Both timers are disposed before the blocking ShowDialog so their
                            ' ticks stop while the dialog waits.
                            Timer1.Dispose()
                            Timer2.Dispose()

                            ' ShowDialog blocks this handler until the dialog closes.
                            frmContinuarSoloMaximizar.ShowDialog()

                        End If
                    End If
                Catch ex As Exception
                    ' Keep exactly one subscription so the session check runs again on the next resume.
                    RemoveHandler Microsoft.Win32.SystemEvents.PowerModeChanged, AddressOf OnPowerModeChange
                    AddHandler Microsoft.Win32.SystemEvents.PowerModeChanged, AddressOf OnPowerModeChange
                    ' Any failure in this branch lands here, such as the service call throwing,
                    ' and the message is shown as raised.
                    MsgBox(ex.Message)
                End Try
            Case Else
                Exit Sub
        End Select
    End Sub

    Private Sub ProgramaciónEventosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProgramaciónEventosToolStripMenuItem.Click
        Dim frm = New frmBoleteriaEventos
        frm.Show()
    End Sub

    Private Sub FacturarToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles FacturarToolStripMenuItem1.Click
        Dim boleta = New frmFacturaVentalLocal
        boleta.Show()
    End Sub

    Private Sub HistoricoDeVentasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoricoDeVentasToolStripMenuItem.Click
        Dim boleta = New frmHistVentasLocal
        boleta.Show()
    End Sub

    Private Sub CrearClienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CrearClienteToolStripMenuItem.Click
        Dim frm = New frmVerClientesESlocal
        frm.Show()
    End Sub
    Private Sub VerClientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerClientesToolStripMenuItem.Click
        Dim frm = New frmVerClienteslocales
        frm.Show()
    End Sub


    Private Sub CrearProductoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CrearProductoToolStripMenuItem.Click
        Dim frm = New frmVerProductosESlocal("1")
        frm.Show()
    End Sub

    Private Sub VerProductosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerProductosToolStripMenuItem.Click
        Dim frm = New frmInventariolocal
        frm.Show()
    End Sub

    Private Sub PlantillaSimplificadaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlantillaSimplificadaToolStripMenuItem.Click
        Dim cliente = FentabexToolsServiceClientInstance.Instancia
        ' A numeric client id, a user and a location are all required; the tests use Or, so all
        ' three are evaluated and any one failing blocks the option.
        If id_cliente_ws = 0 Or Usuario = String.Empty Or UsuarioUbicacion = String.Empty Then
            MsgBox("No es posible acceder a esta opción. Usted no se encuentra logueado en el sistema")
            Exit Sub
        End If
        ' The query joins the client id, user, password and target page path; only the result of
        ' the service's EncodingQueryString goes into the link.
        Dim parametros = $"id_cliente_ws={id_cliente_ws}&usuario={Usuario}&password={Password}&url={"Facturacion/Facturas/CreacionFacturaReducida"}"
        Dim codigo_encriptado = cliente.EncodingQueryString(parametros)
        Dim datos = cliente.SelectUsuario(id_cliente_ws, Usuario) 'DataSet 0 = consulta 1 = datos

        ' The first row of the second table holds the user's base web address. It is joined
        ' directly to "Account/ExternalLogin", so it must end with a slash. An empty table would
        ' throw here, since this handler has no Try.
        Dim url_usuario = datos.Tables(1).Rows(0).Item("url_web")

        ' NavigateWebURL receives the complete login link together with the browser executable
        ' name.
        NavigateWebURL($"{url_usuario}Account/ExternalLogin?query={codigo_encriptado}", "chrome.exe")
        Exit Sub
    End Sub


    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        CerrarSesion(Nothing)
    End Sub

    Private Sub SincronizarTodoServidorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SincronizarTodoServidorToolStripMenuItem.Click
        ' Only Yes proceeds; No and Cancel both leave without syncing.
        Dim RespuestaMsgBox = MsgBox("Este proceso sincronizara los datos locales con el servidor remoto. RECUERDE QUE ES NECESARIO TENER UNA CONEXIÓN A INTERNET PARA REALIZAR ESTA ACCIÓN.  ¿Desea continuar?", vbYesNoCancel, "Sincronizar datos locales a servidor remoto.")
        Dim Sincro = New SincronizacionLocalHelper

        If RespuestaMsgBox = MsgBoxResult.Yes Then
            Try
                Dim frm = New frmProcesoSincronizacionRemoto
                ' The sync form is modal, so the menu stays blocked until it closes; exceptions
                ' raised while creating or showing it are reported in a message box.
                frm.ShowDialog()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub

    Private Sub pic_fb_Click(sender As Object, e As EventArgs) Handles pic_fb.Click
        ' Process.Start with a web address hands it to the system's default handler.
        Process.Start("https://www.facebook.com/empresaejemplo/")
    End Sub
    Private Sub pic_yt_Click(sender As Object, e As EventArgs) Handles pic_yt.Click
        Process.Start("https://www.youtube.com/channel/CANAL_EJEMPLO?view_as=subscriber/")
    End Sub

    Private Sub pic_link_Click(sender As Object, e As EventArgs) Handles pic_link.Click
        Process.Start("https://www.linkedin.com/company/empresa-ejemplo/")
    End Sub

    Private Sub pic_ws_Click(sender As Object, e As EventArgs) Handles pic_ws.Click
        Dim telefono_empresa = "50655501234"

        Dim url = $"{"https://api.whatsapp.com/send?phone="}{telefono_empresa}"
        ' For example, with id_cliente_ws 42 the text ends in "es:42" and is appended as the text
        ' parameter after the phone number.
        Dim texto = "Hola Equipo Fentabex, requiero soporte en mi plataforma y mi fentabex id es:" & id_cliente_ws.ToString()
        url = $"{url}&text={texto}"

        Process.Start(url)
    End Sub

    Private Sub PantallaCodigoVariablesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PantallaCodigoVariablesToolStripMenuItem1.Click
        Dim frm = New frmFacturaRomanaLocal
        frm.Show()
    End Sub

    ''' <summary>
    ''' The incomplete-document forms are split by document type and by side, clients or suppliers,
    ''' and each one opens in its own window.
    ''' </summary>
    Private Sub FacturasIncompletasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FacturasIncompletasToolStripMenuItem.Click
        Dim frm = New frmFacturasIncompletas
        frm.Show()
    End Sub

    Private Sub FacturasCompraReverzarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FacturasCompraReverzarToolStripMenuItem.Click
        Dim frm = New frmFacturasCompraIncompletas
        frm.Show()
    End Sub

    Private Sub NotasCreditoIncompletasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NotasCreditoIncompletasToolStripMenuItem.Click
        Dim frm = New frmNCIncompletasClientes
        frm.Show()
    End Sub

    Private Sub NotasDebitoIncompletasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NotasDebitoIncompletasToolStripMenuItem.Click
        Dim frm = New frmNDIncompletasClientes
        frm.Show()
    End Sub

    Private Sub NotasCreditoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NotasCreditoToolStripMenuItem.Click
        Dim frm = New frmNCIncompletasProveedor
        frm.Show()
    End Sub

    Private Sub NotasDebitoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NotasDebitoToolStripMenuItem.Click
        Dim frm = New frmNDIncompletasProveedor
        frm.Show()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components is released only on an explicit dispose; the Finally makes sure the base
            ' form is still disposed if releasing components throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
