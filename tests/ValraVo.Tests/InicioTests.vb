Imports System.IO
Imports ValraVo

''' <summary>
''' Signing in and out (Login, MenuPrincipal) against the service stand-in's seeded accounts, and
''' the other jobs of the start (area A01) on a company account of these tests, 101, with two
''' allowed connections: passwords, password recovery, registering a new account, the connection
''' list when the limit is used up, the connected users, the supervisor and master-key dialogs,
''' the contract-renewal notice, the maintenance notice, the print queue and the help window.
''' </summary>
Public Class InicioTests

    Private Const Empresa As Integer = 101

    Public Sub New()
        ' As the program's start does under Mono (My/MyApplicationMono.vb).
        WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' Each test starts with no session open in its accounts, so the allowed connections are free.
        Consultar("UPDATE accesos SET activo = 0 WHERE activo = 1 AND id_cliente_ws IN (1, @p0)", Empresa)
        PrepararEmpresa()
    End Sub

    ''' <summary>
    ''' Company 101 as these tests expect it: location PRINCIPAL, an administrator, a supervisor and a
    ''' cashier with known passwords, two connections allowed, nothing queued to print.
    ''' </summary>
    Friend Shared Sub PrepararEmpresa()
        ' On the first run this inserts the account with an expiry 30 days ahead, which later runs
        ' keep. On later runs it resets the connection limit to 2, the listing mode, the plan and
        ' the active flag, so whatever an earlier test changed on the account is undone.
        Consultar("INSERT INTO clientes_ws (id_cliente_ws, nombre, identificacion, correo, conexiones_permitidas, cod_plan, fecha_vencimiento) " &
                  "VALUES (@p0, 'Pruebas de inicio S.A.', '3101999101', 'inicio@example.test', 2, 'BASICO', CURDATE() + INTERVAL 30 DAY) " &
                  "ON DUPLICATE KEY UPDATE conexiones_permitidas = 2, modo_listar_conexiones = 'POREMPRESA', cod_plan = 'BASICO', activo = 1", Empresa)
        ' INSERT IGNORE leaves an existing PRINCIPAL row as it is, so the location is created once
        ' and never overwritten.
        Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal, nombre_impresora) " &
                  "VALUES (@p0, 'PRINCIPAL', '001', '00001', 'TICKETS')", Empresa)
        ' Each array holds user, password, name, role and e-mail, in that order. The role sits at
        ' index 3 but is passed as @p5, and the e-mail at index 4 is passed as @p4. For example,
        ' h01super gets password super101 and role 02.
        For Each u In {({"h01admin", "admin101", "Ana", "01", "ana@example.test"}), ({"h01super", "super101", "Sergio", "02", "sergio@example.test"}),
                       ({"h01cajero", "cajero101", "Carla", "04", "carla@example.test"})}
            ' The duplicate branch restores the seeded password, role and e-mail, reactivates the
            ' user and clears token_reset. This undoes the password-change and password-recovery
            ' tests, so every test starts from the same credentials.
            Consultar("INSERT INTO usuarios (id_cliente_ws, usuario, password, nombre, correo, rol, nom_localizacion) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 'PRINCIPAL') " &
                      "ON DUPLICATE KEY UPDATE password = @p2, rol = @p5, correo = @p4, activo = 1, nom_localizacion = 'PRINCIPAL', token_reset = NULL",
                      Empresa, u(0), u(1), u(2), u(4), u(3))
        Next
        ' The print queue test later asserts that company 101 has zero queued rows, so any
        ' leftovers must go before each test.
        Consultar("DELETE FROM cola_impresion WHERE id_cliente_ws = @p0", Empresa)
    End Sub

    ''' <summary>
    ''' Mensajes, and then disposes the windows that opened meanwhile (a dialog closed after
    ''' ShowDialog is not disposed, and Mono's finalizer thread must not be left to do it).
    ''' </summary>
    Friend Shared Function Paso(accion As Action, Optional respuesta As DialogResult = DialogResult.OK, Optional alAbrir As Action(Of Form) = Nothing) As List(Of String)
        ' Collects every form reported as opening while accion runs, so that each one can be
        ' disposed afterwards.
        Dim abiertas As New List(Of Form)
        Try
            ' The wrapper records the form before the caller's own callback sees it. A form is
            ' still collected when that callback throws.
            Return Mensajes(accion, respuesta, Sub(f)
                                                   abiertas.Add(f)
                                                   If alAbrir IsNot Nothing Then alAbrir(f)
                                               End Sub)
        Finally
            ' Runs in Finally, so the windows are disposed even when an assertion inside the
            ' action or the callback fails. Forms the code under test already disposed are
            ' skipped.
            For Each f In abiertas
                If Not f.IsDisposed Then f.Dispose()
            Next
        End Try
    End Function

    ''' <summary>
    ''' Fills the three login boxes and runs the sign-in button's handler directly. Any question
    ''' raised along the way is answered Yes, which is what accepts the "close session?"
    ''' confirmation in the logout test. The result is the list of message texts that appeared.
    ''' </summary>
    Private Shared Function Iniciar(cliente As String, usuario As String, clave As String, Optional alAbrir As Action(Of Form) = Nothing) As List(Of String)
        Dim login As New Login()
        Elemento(Of TextBox)(login, "txtclienteWS").Text = cliente
        Elemento(Of TextBox)(login, "txtuser").Text = usuario
        Elemento(Of TextBox)(login, "txtpass").Text = clave
        Try
            Return Paso(Sub() Invocar(login, "BTNIncioSesion_Click", login, EventArgs.Empty), DialogResult.Yes, alAbrir)
        Finally
            ' The login form is disposed whatever the outcome, because it is created here and
            ' never shown.
            login.Dispose()
        End Try
    End Function

    ''' <summary>Signs in through the login screen and closes the main menu as soon as it opens (logging out).</summary>
    Private Shared Function IniciarYSalir(cliente As String, usuario As String, clave As String) As Boolean
        ' Stays False when the login is rejected, because the main menu never opens.
        Dim entro As Boolean = False
        Iniciar(cliente, usuario, clave,
                Sub(f)
                    If TypeOf f Is MenuPrincipal Then
                        entro = True
                        ' Close is posted with BeginInvoke instead of called at once, so it runs
                        ' only after the menu has finished opening, and closing the menu is the
                        ' logout.
                        f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                    End If
                End Sub)
        Return entro
    End Function

    ''' <summary>Opens a session of a user of company 101 as another device would.</summary>
    Private Shared Sub AbrirSesion(usuario As String, clave As String, dispositivo As String)
        ' Calls the login procedure directly with the given device name. The session it opens
        ' takes one of company 101's two allowed connections without any form being involved.
        Consultar("CALL ProcesoLoginPVFentabex(@p0, @p1, @p2, @p3, 'Otra caja', 1, '', '')", Empresa, usuario, clave, dispositivo)
    End Sub

    ''' <summary>
    ''' Writes the session fields of the program's VariablesLocales module by reflection. Forms that
    ''' read the signed-in user, company and location can then be tested without going through the
    ''' login screen.
    ''' </summary>
    Private Shared Sub SesionDe(usuario As String, clave As String)
        Dim modulo = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")
        For Each par In {({"id_cliente_ws", Empresa}), ({"Usuario", usuario}), ({"Password", clave}), ({"UsuarioUbicacion", "PRINCIPAL"})}
            ' Each pair is a field name and its value. The company goes in as the Integer constant
            ' and the other three go in as strings.
            modulo.GetField(CStr(par(0))).SetValue(Nothing, par(1))
        Next
    End Sub

    ''' <summary>
    ''' Leaves out the placeholder row a DataGridView shows for adding data, so counts and lookups
    ''' see only the loaded rows.
    ''' </summary>
    Private Shared Function Filas(grid As DataGridView) As List(Of DataGridViewRow)
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
    End Function

    <Fact>
    Public Sub SinDatosPideElIdDeCliente()
        ' With every box empty, the login asks for the client id before anything else.
        Dim textos = Iniciar("", "", "")
        Assert.Equal({"Comunícate con el soporte técnico Fentabex +506 5555 0100 : REGISTRATE O CONTACTANOS PARA PROPORSIONARTE TU ID CLIENTE FENTABEX"}, textos)
        ' A client number that is not a number gets the same answer, with user and password given.
        Assert.Equal(textos, Iniciar("abc", "admin", "admin123"))
    End Sub

    <Fact>
    Public Sub ClaveIncorrectaEsRechazadaSinAbrirElMenu()
        ' Records the forms that open, so the test can prove the main menu never appeared.
        Dim abiertas As New List(Of Form)
        ' Client 1 holds the seeded accounts; the constructor frees its sessions as well as those
        ' of 101.
        Dim textos = Iniciar("1", "admin", "otra", Sub(f) abiertas.Add(f))
        Assert.Equal({"MENSAJE:Usuario o contraseña incorrectos."}, textos)
        Assert.DoesNotContain(abiertas, Function(f) TypeOf f Is MenuPrincipal)
        ' The password is compared exactly: another case is another password.
        Assert.Equal({"MENSAJE:Usuario o contraseña incorrectos."}, Iniciar("1", "admin", "ADMIN123"))
    End Sub

    <Fact>
    Public Sub CajeroEntraConLasOpcionesDeSuRolYAlCerrarSeCierraLaSesion()
        ' Left as Nothing until the menu opens. Assert.False fails on Nothing, so the test also
        ' fails if the cashier never gets in.
        Dim cajaHabilitada As Boolean? = Nothing
        Dim textos = Iniciar("1", "cajero", "cajero123",
                             Sub(f)
                                 If TypeOf f Is MenuPrincipal Then
                                     cajaHabilitada = Elemento(Of ToolStripMenuItem)(f, "CajaToolStripMenuItem").Enabled
                                     ' Once the menu has opened, this clicks Cerrar Sesión; the
                                     ' Yes that Iniciar supplies accepts the confirmation.
                                     f.BeginInvoke(New MethodInvoker(AddressOf Elemento(Of ToolStripMenuItem)(f, "CerrarSesiónToolStripMenuItem").PerformClick))
                                 End If
                             End Sub)
        Assert.False(cajaHabilitada)
        ' Utilidades > Cerrar Sesión asks once and closes the session once.
        Assert.Equal({"Desea Cerrar la Sesión?", "MENSAJE: Gracias por Utilizar sistema de Lantadex , Bendiciones"}, textos)
        ' IdAcceso still holds the id of the session that was just closed, and no active access
        ' row may remain for it.
        Assert.Equal(0L, Consultar("SELECT COUNT(*) FROM accesos WHERE id_acceso = @p0 AND activo = 1", Variable("IdAcceso")))
    End Sub

    <Fact>
    Public Sub CambioDeClavePropiaRechazaLaActualIncorrectaYLaNuevaSirveParaEntrar()
        ' Signing in first leaves the cashier as the session user, which is the account the
        ' password form changes.
        Assert.True(IniciarYSalir(CStr(Empresa), "h01cajero", "cajero101"))
        Dim frm As New frmGestionPassword()
        Elemento(Of TextBox)(frm, "txtviejopas").Text = "otra"
        Elemento(Of TextBox)(frm, "txtpass").Text = "nueva101"
        Elemento(Of TextBox)(frm, "txtnuevapass").Text = "nueva101"
        Assert.Equal({"La Contraseña Anterior no es correcta"}, Mensajes(Sub() Invocar(frm, "btnprocesar_Click", frm, EventArgs.Empty)))
        ' A rejected change must leave the stored password as it was.
        Assert.Equal("cajero101", Consultar("SELECT password FROM usuarios WHERE id_cliente_ws = @p0 AND usuario = 'h01cajero'", Empresa))

        Elemento(Of TextBox)(frm, "txtviejopas").Text = "cajero101"
        ' The same form is reused with the correct current password, so only that box changes
        ' between the two attempts.
        Assert.Equal({"MENSAJE: Usuario Procesado Exitosamente"}, Mensajes(Sub() Invocar(frm, "btnprocesar_Click", frm, EventArgs.Empty)))
        frm.Dispose()
        Assert.Equal("nueva101", Consultar("SELECT password FROM usuarios WHERE id_cliente_ws = @p0 AND usuario = 'h01cajero'", Empresa))
        ' Once changed, the old password no longer gets in and the new one does.
        Assert.Equal({"MENSAJE:Usuario o contraseña incorrectos."}, Iniciar(CStr(Empresa), "h01cajero", "cajero101"))
        Assert.True(IniciarYSalir(CStr(Empresa), "h01cajero", "nueva101"))
    End Sub

    <Fact>
    Public Sub RecuperarClaveEnviaElEnlaceAlCorreoDelUsuario()
        ' Removes earlier recovery e-mails of 101, so that the single-value lookups below can only
        ' find the one sent by this test.
        Consultar("DELETE FROM correos_enviados WHERE id_cliente_ws = @p0 AND tipo = 'RecuperarPassword'", Empresa)
        Dim frm As New frmRecuperarPassword()
        Elemento(Of TextBox)(frm, "txtIdClienteWs").Text = CStr(Empresa)
        Elemento(Of TextBox)(frm, "txtUsuario").Text = "nadie"
        ' An unknown user yields only a message and opens nothing.
        Assert.Equal({"Usuario no encontrado en el sistema"}, Mensajes(Sub() Invocar(frm, "BTNIncioSesion_Click", frm, EventArgs.Empty)))

        Elemento(Of TextBox)(frm, "txtUsuario").Text = "h01super"
        Dim volvioAlLogin As Boolean = False
        ' On success the form opens the login screen. The callback notes this and posts a close,
        ' so the test does not wait on that window.
        Dim textos = Paso(Sub() Invocar(frm, "BTNIncioSesion_Click", frm, EventArgs.Empty), DialogResult.OK,
                              Sub(f)
                                  If TypeOf f Is Login Then
                                      volvioAlLogin = True
                                      f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                                  End If
                              End Sub)
        Assert.Equal({"Email Enviado: Compruebe su correo electrónico y siga los pasos para recuperar su contraseña."}, textos)
        Assert.True(volvioAlLogin)
        ' The token stored on the user must be the one carried by the link in the e-mail body,
        ' sent to the supervisor's address.
        Dim token = CStr(Consultar("SELECT token_reset FROM usuarios WHERE id_cliente_ws = @p0 AND usuario = 'h01super'", Empresa))
        Assert.False(String.IsNullOrEmpty(token))
        Assert.Equal("sergio@example.test", Consultar("SELECT destinatarios FROM correos_enviados WHERE id_cliente_ws = @p0 AND tipo = 'RecuperarPassword'", Empresa))
        Assert.Contains("token=" & token, CStr(Consultar("SELECT cuerpo FROM correos_enviados WHERE id_cliente_ws = @p0 AND tipo = 'RecuperarPassword'", Empresa)))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub RegistroDeCuentaNuevaYEntradaConElla()
        Const Cedula As String = "205430987"
        ' Child rows of any account left by an earlier run with this identification are deleted
        ' first, then the account itself, so the registration starts from nothing.
        For Each tabla In {"usuarios", "localizaciones", "correos_enviados", "accesos"}
            Consultar("DELETE FROM " & tabla & " WHERE id_cliente_ws IN (SELECT id_cliente_ws FROM clientes_ws WHERE identificacion = @p0)", Cedula)
        Next
        Consultar("DELETE FROM clientes_ws WHERE identificacion = @p0", Cedula)

        Dim frm As New frmRegistroNuevosClientesWS()
        ' Showing the form runs its load, which fills the plan list and must raise no message.
        Assert.Empty(Mensajes(Sub() frm.Show()))
        Dim planes = Elemento(Of ComboBox)(frm, "CBUplanesFentabex")
        Assert.Equal(4, planes.Items.Count)
        ' Enter in the identification box fills the names from the tax authority's registry.
        Elemento(Of TextBox)(frm, "txtcedula").Text = Cedula
        ' The handler is called with the Enter character as if typed, which triggers the lookup by
        ' identification.
        Invocar(frm, "txtcedula_KeyPress", frm, New KeyPressEventArgs(ChrW(Keys.Enter)))
        Assert.Equal("JOSE PABLO", Elemento(Of TextBox)(frm, "txtNomProve").Text)
        Assert.Equal("VARGAS MORA", Elemento(Of TextBox)(frm, "txtAPELLIDO").Text)
        Elemento(Of TextBox)(frm, "txtemail").Text = "jose@example.test"
        Elemento(Of TextBox)(frm, "txtTel1").Text = "88001122"
        Elemento(Of TextBox)(frm, "txtcontraseña").Text = "jose1234"
        Elemento(Of TextBox)(frm, "txtconfirmarContraseña").Text = "jose1234"
        ' Every other field is filled, so the missing plan is the only reason for this rejection.
        Assert.Equal({"Debe Elejir un plan Fentabex"}, Mensajes(Sub() Invocar(frm, "btn_registro_Click", frm, EventArgs.Empty)))
        ' The plan is chosen by its value, not by its position in the list.
        planes.SelectedValue = "BASICO"

        ' After registering, the form opens the login screen, which is closed right away.
        Dim textos = Paso(Sub() Invocar(frm, "btn_registro_Click", frm, EventArgs.Empty), DialogResult.OK,
                              Sub(f) If TypeOf f Is Login Then f.Close())
        ' The new id comes from the database, so it is read back through the identification.
        Dim id = CInt(Consultar("SELECT id_cliente_ws FROM clientes_ws WHERE identificacion = @p0", Cedula))
        Assert.Single(textos)
        Assert.Contains("Su ID FENTABEX es: " & id & ".", textos(0))
        ' A new account starts with two allowed connections.
        Assert.Equal(2, CInt(Consultar("SELECT conexiones_permitidas FROM clientes_ws WHERE id_cliente_ws = @p0", id)))
        frm.Dispose()

        ' The account's administrator is the person registered: login is the identification.
        Assert.True(IniciarYSalir(CStr(id), Cedula, "jose1234"))
        ' Role 01 is the same role the seeded administrator has.
        Assert.Equal("01", Variable("UsuarioRol"))
        ' A second registration of the same identification creates nothing.
        Assert.Equal(1L, Consultar("SELECT COUNT(*) FROM clientes_ws WHERE identificacion = @p0", Cedula))
        ' Called directly with an identification that already exists, the registration procedure
        ' answers an empty string, and the count just checked stays at one.
        Assert.Equal("", Consultar("CALL ProcesorRegistroClienteNuevoFentabex(@p0, 'Otro', 'Nombre', 'o@example.test', '1', 'c', 'AUTO', 'BASICO', '')", Cedula))

        ' Removes the account's rows in every table, the account row last, so later runs can
        ' register it again.
        For Each tabla In {"usuarios", "localizaciones", "correos_enviados", "accesos", "clientes_ws"}
            Consultar("DELETE FROM " & tabla & " WHERE id_cliente_ws = @p0", id)
        Next
    End Sub

    <Fact>
    Public Sub ConConexionesAgotadasElListadoPermiteCerrarUnaYEntrar()
        ' These two sessions use up both of 101's allowed connections before the administrator
        ' tries to sign in.
        AbrirSesion("h01super", "super101", "Caja 2")
        AbrirSesion("h01cajero", "cajero101", "Caja 3")
        ' Starts at -1 so that the count assertion fails if the connection list never opens.
        Dim listadas As Integer = -1
        Dim textos = Iniciar(CStr(Empresa), "h01admin", "admin101",
                             Sub(f)
                                 If TypeOf f Is frmListadoConexionesActuales Then
                                     Dim grid = Elemento(Of DataGridView)(f, "DGVConexionesOtrasLocalizaciones")
                                     listadas = Filas(grid).Count
                                     Dim fila = Filas(grid).First(Function(r) CStr(r.Cells("USUARIO").Value) = "h01cajero").Index
                                     ' Clicking a cell of the cashier's row selects the session
                                     ' that the disconnect button acts on.
                                     Invocar(f, "DGVConexionesOtrasLocalizaciones_CellClick", grid, New DataGridViewCellEventArgs(0, fila))
                                     ' Deferred until the list form has finished opening. The
                                     ' disconnect's confirmation is answered Yes by Iniciar, and
                                     ' closing the list lets the login continue.
                                     f.BeginInvoke(New MethodInvoker(Sub()
                                                                         Invocar(f, "btnDesconectarSession_Click", f, EventArgs.Empty)
                                                                         f.Close()
                                                                     End Sub))
                                 End If
                             End Sub)
        Assert.Equal(2, listadas)
        ' Three messages appear in order: the limit is reached, the disconnect confirmation, and
        ' its result.
        Assert.Equal({"MENSAJE:Se alcanzó el número de conexiones permitidas (2). Cierre una de las conexiones actuales.",
                      "Esta acción eliminará la conexión de esta usuario en esta plataforma. En versión DESK esto puede demorar unos minutos en reflejarse.",
                      "Procesado Correctamente"}, textos)
        ' Only the cashier's session was closed, which leaves one connection free.
        Assert.Equal(0L, Consultar("SELECT COUNT(*) FROM accesos WHERE id_cliente_ws = @p0 AND usuario = 'h01cajero' AND activo = 1", Empresa))
        ' With a connection free again, the administrator gets in.
        Assert.True(IniciarYSalir(CStr(Empresa), "h01admin", "admin101"))
    End Sub

    <Fact>
    Public Sub UnaSesionQueDejoDeInformarActividadNoOcupaConexion()
        AbrirSesion("h01super", "super101", "Caja 2")
        AbrirSesion("h01cajero", "cajero101", "Caja 3")
        ' The cashier's program stopped reporting an hour ago (it reports every 5 minutes).
        Consultar("UPDATE accesos SET ultima_interaccion = NOW() - INTERVAL 1 HOUR WHERE id_cliente_ws = @p0 AND usuario = 'h01cajero' AND activo = 1", Empresa)
        ' The administrator gets in even though two sessions are still marked active.
        Assert.True(IniciarYSalir(CStr(Empresa), "h01admin", "admin101"))
        ' The login deactivated the stale session and left the recent one open, so only sessions
        ' with recent activity take a connection.
        Assert.Equal(0L, Consultar("SELECT COUNT(*) FROM accesos WHERE id_cliente_ws = @p0 AND usuario = 'h01cajero' AND activo = 1", Empresa))
        Assert.Equal(1L, Consultar("SELECT COUNT(*) FROM accesos WHERE id_cliente_ws = @p0 AND usuario = 'h01super' AND activo = 1", Empresa))
    End Sub

    <Fact>
    Public Sub UsuariosConectadosListaLasSesionesAbiertas()
        AbrirSesion("h01super", "super101", "Caja 2")
        AbrirSesion("h01cajero", "cajero101", "Caja 3")
        ' The list is viewed as the administrator, who holds no open session here, so it shows
        ' just the two sessions opened above.
        SesionDe("h01admin", "admin101")
        Dim frm As New frmUsuariosConectados()
        Assert.Empty(Mensajes(Sub() frm.Show()))
        Dim grid = Elemento(Of DataGridView)(frm, "DGVCate")
        ' The rows are sorted before comparing, because the test does not rely on the order the
        ' grid shows.
        Assert.Equal({"h01cajero", "h01super"}, Filas(grid).Select(Function(r) CStr(r.Cells("USUARIO").Value)).OrderBy(Function(u) u).ToArray())
        Assert.Equal("Conexiones activas en este ID FENTABEX: 2", Elemento(Of Label)(frm, "lblTotalConexionesACTIVAS").Text)
        Assert.Equal("Plan: BASICO - Plan Básico | LICENCIAS: 2", Elemento(Of Label)(frm, "lblPlanYLicencias").Text)

        ' Picking one and disconnecting it closes that session.
        Dim fila = Filas(grid).First(Function(r) CStr(r.Cells("USUARIO").Value) = "h01super").Index
        Invocar(frm, "DGVCate_CellClick", grid, New DataGridViewCellEventArgs(0, fila))
        ' Sessions opened through AbrirSesion show the DESK platform once selected.
        Assert.Equal("DESK", Elemento(Of TextBox)(frm, "tbxPlataforma").Text)
        ' Yes answers the confirmation, and the last message is the result of the disconnect.
        Dim textos = Mensajes(Sub() Invocar(frm, "btnDesconectarSession_Click", frm, EventArgs.Empty), DialogResult.Yes)
        Assert.Equal("Procesado Correctamente", textos.Last())
        ' The grid is reloaded after the disconnect and keeps only the cashier.
        Assert.Equal({"h01cajero"}, Filas(grid).Select(Function(r) CStr(r.Cells("USUARIO").Value)).ToArray())
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub LaSesionInformaSuActividadYSeEnteraSiLaCierranDesdeOtraTerminal()
        AbrirSesion("h01super", "super101", "Caja 2")
        Dim id = CStr(Consultar("SELECT id_acceso FROM accesos WHERE id_cliente_ws = @p0 AND usuario = 'h01super' AND activo = 1", Empresa))
        ' Pushes the last activity an hour back, so the update made by RegistraInteraccionUsuario
        ' can be seen as a zero-minute difference.
        Consultar("UPDATE accesos SET ultima_interaccion = NOW() - INTERVAL 1 HOUR WHERE id_acceso = @p0", id)
        ' The session id the program holds is set directly, because this session was opened
        ' without the login screen.
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetField("IdAcceso").SetValue(Nothing, id)
        SesionDe("h01super", "super101")
        Dim servicio = FentabexToolsServiceClientInstance.Instancia
        servicio.RegistraInteraccionUsuario(id, servicio)
        Assert.Equal(0L, Consultar("SELECT TIMESTAMPDIFF(MINUTE, ultima_interaccion, NOW()) FROM accesos WHERE id_acceso = @p0", id))
        ' While the session is still open, the check leaves IdAcceso unchanged.
        servicio.VerificarSesionActiva(Empresa, "PRINCIPAL", id, servicio)
        Assert.Equal(id, Variable("IdAcceso"))
        ' Closed from another terminal: the next check clears the session, so the menu closes.
        Consultar("CALL ProcesoCERRARLoginPVFentabex(@p0, 'h01super', @p1, '')", Empresa, id)
        servicio.VerificarSesionActiva(Empresa, "PRINCIPAL", id, servicio)
        ' After the session is closed elsewhere, the check empties IdAcceso.
        Assert.Equal("", Variable("IdAcceso"))
    End Sub

    <Fact>
    Public Sub AutorizacionDeSupervisorAceptaAlSupervisorYRechazaAlCajero()
        ' The cashier is the session user who asks for authorization.
        SesionDe("h01cajero", "cajero101")
        Dim frm As New LoginAutorizacion()
        Elemento(Of TextBox)(frm, "txtuser").Text = "h01cajero"
        Elemento(Of TextBox)(frm, "txtpass").Text = "cajero101"
        ' Correct credentials of a cashier are still refused, because the role does not authorize.
        Assert.Equal({"MENSAJE: Usted no posee autorización para realizar esta acción."}, Mensajes(Sub() Invocar(frm, "BTNIncioSesion_Click", frm, EventArgs.Empty)))
        Elemento(Of TextBox)(frm, "txtuser").Text = "h01super"
        Elemento(Of TextBox)(frm, "txtpass").Text = "otra"
        ' A wrong password gives the "not found" message rather than the authorization one.
        Assert.Equal({"MENSAJE: Usuario no encontrado, verifique los datos ingresados por favor."}, Mensajes(Sub() Invocar(frm, "BTNIncioSesion_Click", frm, EventArgs.Empty)))
        ' The password counts letter case, as at login.
        Elemento(Of TextBox)(frm, "txtpass").Text = "SUPER101"
        Assert.Equal({"MENSAJE: Usuario no encontrado, verifique los datos ingresados por favor."}, Mensajes(Sub() Invocar(frm, "BTNIncioSesion_Click", frm, EventArgs.Empty)))
        Elemento(Of TextBox)(frm, "txtpass").Text = "super101"
        ' Success raises no message and records the authorizer's role, 02 for the supervisor.
        Assert.Empty(Mensajes(Sub() Invocar(frm, "BTNIncioSesion_Click", frm, EventArgs.Empty)))
        Assert.Equal("02", Variable("UsuarioRolAutorizador"))
        ' Asking for the password only ("C"), the cashier's password does not authorize either.
        GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetField("UsuarioRolAutorizador").SetValue(Nothing, "")
        frm.tipoAutenticacion = "C"
        Elemento(Of TextBox)(frm, "txtpass").Text = "cajero101"
        ' In this mode a failed attempt raises no message; it only leaves the role empty.
        Assert.Empty(Mensajes(Sub() Invocar(frm, "BTNIncioSesion_Click", frm, EventArgs.Empty)))
        Assert.Equal("", Variable("UsuarioRolAutorizador"))
        Elemento(Of TextBox)(frm, "txtpass").Text = "SUPER101"
        Assert.Empty(Mensajes(Sub() Invocar(frm, "BTNIncioSesion_Click", frm, EventArgs.Empty)))
        Assert.Equal("", Variable("UsuarioRolAutorizador"))
        Elemento(Of TextBox)(frm, "txtpass").Text = "super101"
        Assert.Empty(Mensajes(Sub() Invocar(frm, "BTNIncioSesion_Click", frm, EventArgs.Empty)))
        Assert.Equal("02", Variable("UsuarioRolAutorizador"))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ClaveMaestraSinLlaveGuardadaRechazaCualquierClave()
        ' Empties the whole master-key table, for every company, so no key is stored.
        Consultar("DELETE FROM llave_maestra_pv")
        Dim frm As New LoginAutorizacionClaveMaestra()
        Elemento(Of TextBox)(frm, "txtpass").Text = "cualquiera"
        Assert.Equal({"MENSAJE: Usted no posee autorización para realizar esta acción."}, Mensajes(Sub() Invocar(frm, "BTNIncioSesion_Click", frm, EventArgs.Empty)))
        ' The master-key flag stays false after the refused attempt.
        Assert.False(CBool(Variable("Is_claveMaestra_true")))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub AvisoDeRenovacionListaLosPlanesConElDeLaCuenta()
        ' Signed in as the administrator of 101, whose plan is BASICO, the form preselects that
        ' plan.
        SesionDe("h01admin", "admin101")
        Dim frm As New frmRenovarContrato()
        Assert.Empty(Mensajes(Sub() frm.Show()))
        Dim planes = Elemento(Of ComboBox)(frm, "CBUplanesFentabex")
        ' The placeholder comes first, followed by the three plans in the order the form lists
        ' them.
        Assert.Equal({"Seleccione un plan", "Plan Básico", "Plan Pyme", "Plan Empresarial"},
                     planes.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("Nombre_plan"))).ToArray())
        Assert.Equal("BASICO", planes.SelectedValue)
        Assert.NotNull(Elemento(Of PictureBox)(frm, "PictureBox1").Image)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub AvisoUrgenteDeMantenimientoSeMuestraAlPulsarUnBoton()
        Consultar("DELETE FROM notificaciones_mantenimiento WHERE titulo = 'Prueba h01'")
        ' Priority 1 with a window from one minute ago to two minutes ahead, so the notice is in
        ' force while the test runs.
        Consultar("INSERT INTO notificaciones_mantenimiento (titulo, mensaje, prioridad, fecha_inicio, fecha_fin) " &
                  "VALUES ('Prueba h01', 'Mantenimiento del servidor', 1, NOW() - INTERVAL 1 MINUTE, NOW() + INTERVAL 2 MINUTE)")
        Try
            ' Turns on the check for notices; the message filter consults it.
            GetType(Login).Assembly.GetType("ValraVo.VariablesLocales").GetField("VerificarMensajesMasivos").SetValue(Nothing, True)
            ' A real shown form with a button gives the message a valid window handle to point at.
            Dim pantalla As New Form()
            Dim boton As New Button()
            pantalla.Controls.Add(boton)
            pantalla.Show()
            Dim titulo As String = Nothing, mensaje As String = Nothing
            Dim filtro As New ButtonLogger()
            Paso(Sub()
                         Dim m = Message.Create(boton.Handle, &H202, IntPtr.Zero, IntPtr.Zero)
                         ' The message is handed to the filter's PreFilterMessage by name, as an
                         ' application message filter would receive it, with the button as its
                         ' target.
                         Invocar(filtro, "PreFilterMessage", m)
                     End Sub, DialogResult.OK,
                     Sub(f)
                         If TypeOf f Is frmNotificacionDialog Then
                             titulo = Elemento(Of Label)(f, "lblTitulo").Text
                             mensaje = Elemento(Of Label)(f, "lblMensaje").Text
                             ' The notice dialog's title and text are read, then it is closed
                             ' through the message loop.
                             f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                         End If
                     End Sub)
            Assert.Equal("Prueba h01", titulo)
            Assert.Equal("Mantenimiento del servidor", mensaje)
            pantalla.Dispose()
        Finally
            ' Runs in Finally, so the notice is deleted even when an assertion fails.
            Consultar("DELETE FROM notificaciones_mantenimiento WHERE titulo = 'Prueba h01'")
        End Try
    End Sub

    <Fact>
    Public Sub ColaDeImpresionImprimeYQuitaLoPendiente()
        ' Printing runs the lp command. A shell script with that name, first on the PATH, appends
        ' whatever it receives to impreso.txt in the same folder.
        Dim carpeta = Path.Combine(Path.GetTempPath(), "valravo-inicio-lp")
        Directory.CreateDirectory(carpeta)
        Dim lp = Path.Combine(carpeta, "lp")
        File.WriteAllText(lp, "#!/bin/sh" & vbLf & "cat >> """ & Path.Combine(carpeta, "impreso.txt") & """" & vbLf)
        Process.Start("chmod", "+x " & lp).WaitForExit()
        ' The output file is deleted first, so the read below sees only this test's print.
        File.Delete(Path.Combine(carpeta, "impreso.txt"))
        ' The folder is added to the front of the PATH only once, so repeated tests do not keep
        ' prepending it.
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(carpeta) Then
            Environment.SetEnvironmentVariable("PATH", carpeta & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        ' Queues one document for PRINCIPAL through the queue procedure.
        Consultar("CALL ProcesoPendienteImpresionColas(@p0, 0, 'PRINCIPAL', '', 'Pedido web 77 - 2 cafés', '', '', 0, 'web', '')", Empresa)
        SesionDe("h01admin", "admin101")
        Dim menu As New MenuPrincipal()
        ' Runs the menu's queue processing directly, without showing the menu.
        Invocar(menu, "ImpresionCola")
        menu.Dispose()
        ' The output is decoded as Windows-1252, the encoding in which the accented text of the
        ' document must compare equal.
        Assert.Contains("Pedido web 77 - 2 cafés", File.ReadAllText(Path.Combine(carpeta, "impreso.txt"), Text.Encoding.GetEncoding(1252)))
        ' Printed entries are removed from the queue.
        Assert.Equal(0L, Consultar("SELECT COUNT(*) FROM cola_impresion WHERE id_cliente_ws = @p0", Empresa))
    End Sub

    <Fact>
    Public Sub AyudaSeAbreDesdeElMenu()
        Dim menu As New MenuPrincipal()
        Invocar(menu, "SolicitarAyudaToolStripMenuItem_Click", menu, EventArgs.Empty)
        ' The help window is shown without blocking, so it can be found among the open forms;
        ' Single requires exactly one.
        Dim ayuda = Application.OpenForms.OfType(Of Ayuda)().Single()
        Assert.True(ayuda.Visible)
        Invocar(ayuda, "btnCerrar_Click", ayuda, EventArgs.Empty)
        ' Its close button must remove it from the open forms.
        Assert.Empty(Application.OpenForms.OfType(Of Ayuda)())
        menu.Dispose()
    End Sub

End Class
