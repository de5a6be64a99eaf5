' Signs a user into the point-of-sale client and loads the session settings the rest of the
' program reads. The login click first runs ValidarCampos, which fills two form fields that the
' click then reads. Only when the fields pass does the click call the remote login procedure with
' the numeric client id, user, password, machine name, machine description and time zone. The
' first row of the first returned table carries a "msg" code: for five codes the row values are
' copied into shared variables and the main menu opens modally, and any other code is shown to the
' user and may open a list of current connections. Arrow and Enter keys move focus between the
' three fields, and Enter in the password field starts the login.
Imports System.Net.Mail
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

''' <summary>
''' Holds the login form's handlers; the only state shared between its methods is the validation
''' flag and message, while everything read from the login response is written to shared session
''' variables rather than to the form.
''' </summary>
Public Class Login
    ''' <summary>
    ''' Shared between ValidarCampos and the login click. True means every required field
    ''' has a value.
    ''' </summary>
    Private validacionPro As Boolean = True 'boleano en true para tener como primera opcion la que se cumple sino se cumple el primer if la boleana se volvera false
    ''' <summary>
    ''' Message from the last check that failed in ValidarCampos, or empty when every check passed;
    ''' it is shown only when validacionPro is False.
    ''' </summary>
    Private RspuestaValidacionPro As String = ""
    ''' <summary>
    ''' Runs three independent checks in the order password, user, client id, so when several fail
    ''' the last message wins: an empty user and an empty password give "Debe indicar un Usuario",
    ''' and a bad client id overrides both.
    ''' </summary>
    Private Sub ValidarCampos()
        '= todas las validaciones que se van a necsitar en esta parte essten como perdonadas "true" sino se comple sera falsa la validacion.
        validacionPro = True
        RspuestaValidacionPro = ""
        If (Trim(txtpass.Text) = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar una Contraseña"
        End If


        If (Trim(txtuser.Text) = "") Then

            validacionPro = False
            RspuestaValidacionPro = "Debe indicar un Usuario"
        End If


        ' The client id must be non-blank and numeric because the login call and
        ' MostrarConexionesActual later convert it to an integer.
        If (Trim(txtclienteWS.Text) = "") OrElse Not IsNumeric(txtclienteWS.Text) Then

            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5555 0100 : REGISTRATE O CONTACTANOS PARA PROPORSIONARTE TU ID CLIENTE FENTABEX"
        End If


    End Sub

    Private Sub BTNIncioSesion_Click(sender As Object, e As EventArgs) Handles BTNIncioSesion.Click
        ' The catch blocks use this client to abort the connection after a failure.
        Dim sistemaWebService = FentabexToolsServiceClientInstance.Instancia

        Try
            ' Usuario is set before validation runs, so it holds the typed name even when
            ' validation fails or the login is rejected.
            Usuario = txtuser.Text
            Dim FentabexServiceInstance = FentabexToolsServiceClientInstance.Instancia
            ValidarCampos() ' ESTA ES LA VALIDACION PARA TODOS LOS CAMPOS QUE DEBEN SER LLEANDOS

            If Not validacionPro Then
                MsgBox(RspuestaValidacionPro)
            Else

                ' Every later read assumes the first table has at least one row, and the accepting
                ' paths also read a second table.
                Dim result As DataSet = FentabexServiceInstance.ProcesoLoginPVFentabex(CInt(txtclienteWS.Text), txtuser.Text, txtpass.Text,
                                                                               MachineName, MachineDescription, 1, "", ZonaHoraria)

                ' The password is kept for every response, accepted or not.
                Password = txtpass.Text
                ' Codes "01" to "03" take the full path, and the code itself becomes the role for
                ' both the menu and UsuarioRol.
                If result.Tables(0).Rows(0).Item("msg").ToString = "01" Or result.Tables(0).Rows(0).Item("msg").ToString = "02" Or result.Tables(0).Rows(0).Item("msg").ToString = "03" Then

                    Dim objmenuP As MenuPrincipal
                    objmenuP = New MenuPrincipal
                    ' Hiding rather than closing keeps this form alive and does not raise
                    ' FormClosing, so SessionCerradaConExito is not set here.
                    Me.Hide()

                    objmenuP.vCodRol = result.Tables(0).Rows(0).Item("msg").ToString()

                    UsuarioRol = result.Tables(0).Rows(0).Item("msg").ToString()
                    UsuarioSucursal = result.Tables(0).Rows(0).Item("sucursal").ToString()
                    UsuarioTerminal = result.Tables(0).Rows(0).Item("nro_terminal").ToString()
                    UsuarioUbicacion = result.Tables(0).Rows(0).Item("nom_localizacion").ToString()
                    NombreUsuario = result.Tables(0).Rows(0).Item("NombreUsuario").ToString()
                    NombreImpresora = result.Tables(0).Rows(0).Item("nombre_impresora").ToString()
                    TamanoPapel = result.Tables(0).Rows(0).Item("tamano_papel").ToString()
                    CortaPapel = result.Tables(0).Rows(0).Item("cortar_papel").ToString()
                    logoEmpresaCliente = result.Tables(0).Rows(0).Item("logo").ToString()
                    urlBaseWebTiendaVirtual = result.Tables(0).Rows(0).Item("urlBaseWebTiendaVirtual").ToString()

                    CodigoActividadEconomicaLocal = result.Tables(0).Rows(0).Item("CodigoActividad").ToString()
                    UsuarioRegimen = result.Tables(0).Rows(0).Item("UsuarioRegimen").ToString()
                    ' The column value is compared with 1, so any other value, including 0, yields
                    ' False.
                    VerificarMensajesMasivos = If(result.Tables(0).Rows(0).Item("VerificarMensajesMasivos") = 1, True, False)
                    CambioPrecioSinImpuesto = result.Tables(0).Rows(0).Item("CambioPrecioSinImpuesto").ToString()
                    PrecioFinalDescuentoIncluido = result.Tables(0).Rows(0).Item("PrecioFinalDescuentoIncluido").ToString()

                    ISW = result.Tables(0).Rows(0).Item("ISW").ToString()
                    LeyendaFacturaResolucionConexionLenta = result.Tables(0).Rows(0).Item("LeyendaFacturaResolucionConexionLenta").ToString()
                    LeyendaFacturaResolucionSinConexion = result.Tables(0).Rows(0).Item("LeyendaFacturaResolucionSinConexion").ToString()

                    IdAcceso = result.Tables(0).Rows(0).Item("IdAcceso")
                    UltimoRegistroInteraccion = result.Tables(0).Rows(0).Item("UltimoRegistroInteraccion")

                    ModoConexion = result.Tables(0).Rows(0).Item("ModoConexion")

                    ' The second table may be empty, in which case the interaction-reporting
                    ' settings keep whatever values they already had; the table itself must exist.
                    If result.Tables(1).Rows.Count > 0 Then
                        ReportarInteraccionUsuario = If(result.Tables(1).Rows(0).Item("ReportarInteraccionUsuario") = 1, True, False)
                        MinutosParaReportarInteraccion = result.Tables(1).Rows(0).Item("MinutosParaReportarInteraccion")
                        MinutosRangoVerificarSesionActiva = result.Tables(1).Rows(0).Item("MinutosRangoVerificarSesionActiva")
                    End If

                    ' A "-" or empty currency falls back to MonedaLocal: a row holding "-" gives
                    ' MonedaGlobal = MonedaLocal, while a row holding "USD" is copied as is.
                    If result.Tables(0).Rows(0).Item("MonedaGlobal").ToString = "-" Or result.Tables(0).Rows(0).Item("MonedaGlobal").ToString = "" Then
                        MonedaGlobal = MonedaLocal
                    Else
                        MonedaGlobal = result.Tables(0).Rows(0).Item("MonedaGlobal").ToString
                    End If
                    ' The client id is read from the text box again after ValidarCampos confirmed
                    ' it is numeric, so "42" becomes 42.
                    id_cliente_ws = CInt(txtclienteWS.Text)
                    Usuario = txtuser.Text
                    UsuarioVenta = Usuario
                    UsuarioVentaNombre = result.Tables(0).Rows(0).Item("NombreUsuario").ToString

                    ' The culture changes only after every value above has been read and the
                    ' client id converted, so those conversions use the machine's culture while
                    ' the menu and later code use en-US.
                    Call ChangeCulture()

                    ' Only this branch sets UsuarioVenta and UsuarioVentaNombre and calls
                    ' VerificarConsultaTipoCambioBCCR before the menu opens.
                    VerificarConsultaTipoCambioBCCR()

                    ' ShowDialog blocks until the menu closes; control then returns to the end of
                    ' this handler with the login form still hidden.
                    objmenuP.ShowDialog()

                ElseIf result.Tables(0).Rows(0).Item("msg").ToString = "04" Or result.Tables(0).Rows(0).Item("msg").ToString = "05" Then

                    ' Codes "04" and "05" copy the same settings as the branch above but skip the
                    ' sale user fields and the exchange-rate check.
                    Dim objmenuP As MenuPrincipal
                    objmenuP = New MenuPrincipal
                    Me.Hide()

                    objmenuP.vCodRol = result.Tables(0).Rows(0).Item("msg").ToString()

                    UsuarioRol = result.Tables(0).Rows(0).Item("msg").ToString()
                    UsuarioSucursal = result.Tables(0).Rows(0).Item("sucursal").ToString()
                    UsuarioTerminal = result.Tables(0).Rows(0).Item("nro_terminal").ToString()
                    UsuarioUbicacion = result.Tables(0).Rows(0).Item("nom_localizacion").ToString()
                    NombreUsuario = result.Tables(0).Rows(0).Item("NombreUsuario").ToString()
                    NombreImpresora = result.Tables(0).Rows(0).Item("nombre_impresora").ToString()
                    TamanoPapel = result.Tables(0).Rows(0).Item("tamano_papel").ToString()
                    CortaPapel = result.Tables(0).Rows(0).Item("cortar_papel").ToString()
                    logoEmpresaCliente = result.Tables(0).Rows(0).Item("logo").ToString()
                    urlBaseWebTiendaVirtual = result.Tables(0).Rows(0).Item("urlBaseWebTiendaVirtual").ToString()

                    CodigoActividadEconomicaLocal = result.Tables(0).Rows(0).Item("CodigoActividad").ToString()
                    UsuarioRegimen = result.Tables(0).Rows(0).Item("UsuarioRegimen").ToString()
                    VerificarMensajesMasivos = If(result.Tables(0).Rows(0).Item("VerificarMensajesMasivos") = 1, True, False)
                    CambioPrecioSinImpuesto = result.Tables(0).Rows(0).Item("CambioPrecioSinImpuesto").ToString()
                    PrecioFinalDescuentoIncluido = result.Tables(0).Rows(0).Item("PrecioFinalDescuentoIncluido").ToString()

                    ISW = result.Tables(0).Rows(0).Item("ISW").ToString()
                    LeyendaFacturaResolucionConexionLenta = result.Tables(0).Rows(0).Item("LeyendaFacturaResolucionConexionLenta").ToString()
                    LeyendaFacturaResolucionSinConexion = result.Tables(0).Rows(0).Item("LeyendaFacturaResolucionSinConexion").ToString()

                    IdAcceso = result.Tables(0).Rows(0).Item("IdAcceso")
                    UltimoRegistroInteraccion = result.Tables(0).Rows(0).Item("UltimoRegistroInteraccion")

                    ModoConexion = result.Tables(0).Rows(0).Item("ModoConexion")

                    If result.Tables(1).Rows.Count > 0 Then
                        ReportarInteraccionUsuario = If(result.Tables(1).Rows(0).Item("ReportarInteraccionUsuario") = 1, True, False)
                        MinutosParaReportarInteraccion = result.Tables(1).Rows(0).Item("MinutosParaReportarInteraccion")
                        MinutosRangoVerificarSesionActiva = result.Tables(1).Rows(0).Item("MinutosRangoVerificarSesionActiva")
                    End If

                    If result.Tables(0).Rows(0).Item("MonedaGlobal").ToString = "-" Or result.Tables(0).Rows(0).Item("MonedaGlobal").ToString = "" Then
                        MonedaGlobal = MonedaLocal
                    Else
                        MonedaGlobal = result.Tables(0).Rows(0).Item("MonedaGlobal").ToString
                    End If
                    id_cliente_ws = CInt(txtclienteWS.Text)
                    Usuario = txtuser.Text


                    Call ChangeCulture()

                    objmenuP.ShowDialog()
                Else

                    ' Any other code is treated as a rejection, and its text is shown after the
                    ' prefix "MENSAJE:".
                    MsgBox("MENSAJE:" + result.Tables(0).Rows(0).Item("msg").ToString)

                    ' The connection list is offered only when the response has this column and
                    ' its value is not "NOMOSTRAR"; MostrarConexionesActual then picks the list
                    ' mode from the same value.
                    If result.Tables(0).Columns.Contains("ConexionesExcedidasModoListarConexiones") Then
                        If result.Tables(0).Rows(0).Item("ConexionesExcedidasModoListarConexiones").ToString <> "NOMOSTRAR" Then
                            MostrarConexionesActual(result)

                        End If

                    End If
                End If
            End If

        Catch ex As TimeoutException
            ' Application.Exit returns to this code, so the abort after it still runs; each
            ' handler follows the same order of message, exit, abort.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Application.Exit()
            sistemaWebService.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Application.Exit()
            sistemaWebService.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Application.Exit()
            sistemaWebService.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Needs a second table in the response. "POREMPRESA" lists connections across all locations
    ''' and "PORLOCALIZACION" lists them per location, both for the typed client id, and any other
    ''' value opens nothing.
    ''' </summary>
    Private Sub MostrarConexionesActual(result As DataSet)
        If result.Tables.Count > 1 Then


            Dim opcion As String = result.Tables(0).Rows(0).Item("ConexionesExcedidasModoListarConexiones").ToString
            If opcion = "POREMPRESA" Then
                Dim frm As New frmListadoConexionesActuales()
                frm.id_cliente = Integer.Parse(txtclienteWS.Text)
                frm.modoMostrar = "POREMPRESA"
                frm.Text = "Listado de conexiones actuales en todas las localizaciones"
                frm.ShowDialog()
            End If
            If opcion = "PORLOCALIZACION" Then
                Dim frm As New frmListadoConexionesActuales()
                frm.id_cliente = Integer.Parse(txtclienteWS.Text)
                frm.modoMostrar = "PORLOCALIZACION"
                frm.Text = "Listado de conexiones actuales por localizacion"
                frm.ShowDialog()
            End If
        Else
            ' Reached when the response holds only one table.
            MsgBox("No se pudo obtener el listado de conexiones actuales. Por favor pónganse en contacto con soporte técnico.")
        End If
    End Sub

    Private Sub BTNRegistrarse_Click(sender As Object, e As EventArgs)
        Dim objmenuP As frmRegistroNuevosClientesWS
        objmenuP = New frmRegistroNuevosClientesWS
        Me.Hide()
        objmenuP.ShowDialog()
    End Sub

    Private Sub txtpass_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtpass.KeyPress
        ' Enter in the password field runs the full login handler directly and passes the key
        ' event through as its arguments.
        If Asc(e.KeyChar) = Keys.Enter Then
            BTNIncioSesion_Click(sender, e)
        End If
    End Sub


    ''' <summary>
    ''' Sets the default and current thread cultures to en-US, so the current thread and threads
    ''' created later format numbers and dates the same way. The check looks only at CurrentCulture,
    ''' so when that is already en-US the UI culture is left as it is.
    ''' </summary>
    Private Sub ChangeCulture()
        Dim tmpCultureName As String = Threading.Thread.CurrentThread.CurrentCulture.Name
        If (tmpCultureName <> "en-US") Then
            Dim userCulture = System.Globalization.CultureInfo.CreateSpecificCulture("en-US") 'en-US
            System.Globalization.CultureInfo.DefaultThreadCurrentCulture = userCulture
            System.Globalization.CultureInfo.DefaultThreadCurrentUICulture = userCulture
            System.Threading.Thread.CurrentThread.CurrentCulture = userCulture
            System.Threading.Thread.CurrentThread.CurrentUICulture = userCulture
        End If
    End Sub

    ''' <summary>
    ''' Together with txtuser_KeyDown and txtpass_KeyDown, the arrow keys walk through client id,
    ''' user, password and the login button.
    ''' </summary>
    Private Sub txtclienteWS_KeyDown(sender As Object, e As KeyEventArgs) Handles txtclienteWS.KeyDown
        If e.KeyCode = Keys.Down Then
            txtuser.Focus()
        End If
    End Sub

    Private Sub txtuser_KeyDown(sender As Object, e As KeyEventArgs) Handles txtuser.KeyDown
        If e.KeyCode = Keys.Up Then
            txtclienteWS.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            txtpass.Focus()
        End If
    End Sub

    Private Sub txtpass_KeyDown(sender As Object, e As KeyEventArgs) Handles txtpass.KeyDown
        If e.KeyCode = Keys.Up Then
            txtuser.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            BTNIncioSesion.Focus()
        End If
    End Sub

    Private Sub txtuser_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtuser.KeyPress
        ' Enter in the user field only moves focus to the password field and does not submit.
        If Asc(e.KeyChar) = Keys.Enter Then
            txtpass.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the registration form modally with the login hidden, and nothing shows this form again
    ''' after that form closes.
    ''' </summary>
    Private Sub BTNRegistrarse_Click_1(sender As Object, e As EventArgs) Handles BTNRegistrarse.Click
        Dim objmenuP As frmRegistroNuevosClientesWS
        objmenuP = New frmRegistroNuevosClientesWS
        Me.Hide()
        objmenuP.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same pattern for password recovery: the login stays hidden while the recovery form runs
    ''' modally.
    ''' </summary>
    Private Sub btn_RecuperarPassword_Click(sender As Object, e As EventArgs) Handles btn_RecuperarPassword.Click
        Dim objmenuP As frmRecuperarPassword
        objmenuP = New frmRecuperarPassword
        Me.Hide()
        objmenuP.ShowDialog()
    End Sub

    Private Sub Login_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Runs whenever this form actually closes, whatever the cause, but not when the handlers above
    ''' only hide it.
    ''' </summary>
    Private Sub Login_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SessionCerradaConExito = True
    End Sub

End Class
