Imports ValraVo

''' <summary>
''' Locations, users, payment-method accounts and affiliates (area A04), each screen opened from
''' its main-menu entry, on a company account of these tests, 104, whose data of these screens is
''' removed first.
''' </summary>
Public Class UsuariosLocalizacionesTests
    Implements IDisposable

    ''' <summary>
    ''' Every row this class creates or deletes is scoped to this company id, so the cleanup in the
    ''' constructor leaves other companies' data untouched and the tests can run again on the same
    ''' database.
    ''' </summary>
    Private Const Empresa As Integer = 104

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this setup runs before every Fact and each
    ''' test starts from the same rows: the company, the PRINCIPAL location and the h04admin user,
    ''' with nothing else on these screens.
    ''' </summary>
    Public Sub New()
        ' With AutoInstall off, creating the first control on this thread does not install a
        ' Windows Forms synchronization context, and the next line clears any current one;
        ' continuations of awaited calls in the screens then resume on the thread pool instead of
        ' being queued to this thread.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' On a first run this creates the company with a 30-day expiry; on later runs the key
        ' already exists, so only activo is set back to 1 and the other columns keep their values.
        Consultar("INSERT INTO clientes_ws (id_cliente_ws, nombre, identificacion, id_tipo_identificacion, correo, conexiones_permitidas, fecha_vencimiento) " &
                  "VALUES (@p0, 'Pruebas de usuarios S.A.', '3101999104', '02', 'usuarios@example.test', 5, CURDATE() + INTERVAL 30 DAY) " &
                  "ON DUPLICATE KEY UPDATE activo = 1", Empresa)
        ' The table name is joined into the SQL because it cannot be a parameter; it only ever
        ' comes from this fixed array, and every delete is limited to the company.
        For Each tabla In {"afiliados", "cuentas_formas_pago", "clientes_ws_actividades", "accesos"}
            Consultar("DELETE FROM " & tabla & " WHERE id_cliente_ws = @p0", Empresa)
        Next
        ' h04admin survives the cleanup because the session fields below sign the screens in as
        ' that user; after this delete it is the company's only user, which the rejected-user test
        ' counts on.
        Consultar("DELETE FROM usuarios WHERE id_cliente_ws = @p0 AND usuario <> 'h04admin'", Empresa)
        ' Keeping PRINCIPAL alone (branch 001, terminal 00001) fixes the numbers the tests expect:
        ' the next two locations become branches 002 and 003, and users of branch 001 take
        ' terminals from 00002 upwards.
        Consultar("DELETE FROM localizaciones WHERE id_cliente_ws = @p0 AND nom_localizacion <> 'PRINCIPAL'", Empresa)
        ' INSERT IGNORE adds the row only when it is missing; an existing PRINCIPAL row keeps
        ' whatever values it already has.
        Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal, nombre_impresora) " &
                  "VALUES (@p0, 'PRINCIPAL', '001', '00001', 'TICKETS')", Empresa)
        ' The administrator is handled the same way: it is created with role 01 at PRINCIPAL only
        ' if absent, and an existing row is never overwritten.
        Consultar("INSERT IGNORE INTO usuarios (id_cliente_ws, usuario, password, nombre, rol, nom_localizacion) " &
                  "VALUES (@p0, 'h04admin', 'admin104', 'Adriana', '01', 'PRINCIPAL')", Empresa)
        ' The session fields live on VariablesLocales in the program's assembly and are set
        ' through reflection with a null target, which makes them shared fields. GetField returns
        ' Nothing for a name that does not exist, and the SetValue call then fails with a
        ' NullReferenceException.
        Dim modulo = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")
        ' Each pair is a field name and its value. Empresa goes in as an Integer and the rest as
        ' strings, and SetValue throws if a value does not match the field's type. Together the
        ' pairs make the screens act as h04admin of this company, at PRINCIPAL, in mode CONEXION.
        For Each par In {({"id_cliente_ws", Empresa}), ({"Usuario", "h04admin"}), ({"UsuarioUbicacion", "PRINCIPAL"}), ({"ModoConexion", "CONEXION"})}
            modulo.GetField(CStr(par(0))).SetValue(Nothing, par(1))
        Next
    End Sub

    ''' <summary>
    ''' Runs after every test and disposes every form still open, including the list screens the
    ''' tests leave behind. ToList copies the forms first because disposing a form removes it from
    ''' Application.OpenForms, which would break an enumeration over that collection.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.IsDisposed Then f.Dispose()
        Next
    End Sub

    ''' <summary>Runs accion (a menu entry or a button that shows a screen) and answers the screen of type T it opened.</summary>
    Private Shared Function Abre(Of T As Form)(accion As Action) As T
        ' The forms open before the action are remembered, so the screen found afterwards is one
        ' the action opened and not a list left open earlier by the same test.
        Dim antes As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        ' The action must raise no messages: any entry in the list Mensajes returns fails the test
        ' here.
        Assert.Empty(Mensajes(accion))
        ' Single throws when the action opened no visible screen of type T or more than one, so a
        ' handler that opens the screen twice, or not at all, fails the test here.
        Return Application.OpenForms.OfType(Of T).Single(Function(f) Not antes.Contains(f) AndAlso f.Visible)
    End Function

    ''' <summary>
    ''' Handlers are found by name: opcion "Localizaciones" calls
    ''' LocalizacionesToolStripMenuItem_Click on a new main menu that is never shown.
    ''' </summary>
    Private Shared Function DesdeElMenu(Of T As Form)(opcion As String) As T
        Dim menu As New MenuPrincipal()
        Try
            Return Abre(Of T)(Sub() Invocar(menu, opcion & "ToolStripMenuItem_Click", menu, EventArgs.Empty))
        Finally
            ' The menu is disposed even when Abre throws; the returned screen outlives it and is
            ' disposed later by the test or by Dispose.
            menu.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Calls one of the screen's handlers by name, with the screen itself as sender, and hands
    ''' respuesta on to Mensajes along with the click.
    ''' </summary>
    Private Shared Function Clic(pantalla As Form, manejador As String, Optional respuesta As DialogResult = DialogResult.OK) As List(Of String)
        Return Mensajes(Sub() Invocar(pantalla, manejador, pantalla, EventArgs.Empty), respuesta)
    End Function

    Private Shared Function Filas(grid As DataGridView) As List(Of DataGridViewRow)
        ' The placeholder row a grid shows for adding a record is left out, so counts and columns
        ' cover only data rows.
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
    End Function

    Private Shared Function Columna(grid As DataGridView, nombre As String) As String()
        ' Values come in the grid's own row order, so asserts on this array check the order too;
        ' the users test sorts the array first instead.
        Return Filas(grid).Select(Function(r) CStr(r.Cells(nombre).Value)).ToArray()
    End Function

    ''' <summary>Makes row fila the grid's current row, as a click on it does.</summary>
    Private Shared Sub Elegir(grid As DataGridView, columna As String, valor As String)
        ' First matches the cell's text exactly and throws when no row has that value.
        Dim fila = Filas(grid).First(Function(r) CStr(r.Cells(columna).Value) = valor)
        ' Moving the current cell moves the current row. The Editar handler invoked next opens
        ' that row, as the edit asserts show by reading the chosen row's data back from the
        ' screen.
        grid.CurrentCell = fila.Cells(columna)
    End Sub

    ''' <summary>
    ''' Opens the add screen from the given list, fills it in as an active location, processes it
    ''' and disposes it. The returned messages are those of the Procesar click alone, since Abre has
    ''' already required that opening the screen raise none.
    ''' </summary>
    Private Shared Function NuevaLocalizacion(lista As frmLocalizaciones, nombre As String, observaciones As String, comercial As String) As List(Of String)
        Dim es = Abre(Of frmLocalizacionesES)(Sub() Invocar(lista, "AñadirToolStripMenuItem_Click", lista, EventArgs.Empty))
        Elemento(Of TextBox)(es, "txtNomCategoria").Text = nombre
        Elemento(Of TextBox)(es, "txtObservaciones").Text = observaciones
        Elemento(Of TextBox)(es, "tbxNombreComercial").Text = comercial
        Elemento(Of CheckBox)(es, "CkbIndActivo").Checked = True
        Dim textos = Clic(es, "ProcesarToolStripMenuItem_Click")
        es.Dispose()
        Return textos
    End Function

    <Fact>
    Public Sub DosLocalizacionesSeCreanSeListanYSeEditan()
        Dim lista = DesdeElMenu(Of frmLocalizaciones)("Localizaciones")
        ' An empty add screen is processed first: the name is required and nothing is saved, which
        ' the three-name list further down confirms.
        Dim vacia = Abre(Of frmLocalizacionesES)(Sub() Invocar(lista, "AñadirToolStripMenuItem_Click", lista, EventArgs.Empty))
        Assert.Equal({"El Nombre de la Ubicacion es requerida"}, Clic(vacia, "ProcesarToolStripMenuItem_Click"))
        vacia.Dispose()
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, NuevaLocalizacion(lista, "NORTE", "Sucursal del norte", "Tienda Norte"))
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, NuevaLocalizacion(lista, "SUR", "Sucursal del sur", "Tienda Sur"))
        ' Each new location is a new branch with its first terminal.
        Assert.Equal("002", Consultar("SELECT sucursal FROM localizaciones WHERE id_cliente_ws = @p0 AND nom_localizacion = 'NORTE'", Empresa))
        ' SUR is added after NORTE, so it takes the next branch, 003.
        Assert.Equal("003", Consultar("SELECT sucursal FROM localizaciones WHERE id_cliente_ws = @p0 AND nom_localizacion = 'SUR'", Empresa))

        ' A new list screen is opened so that its grid is loaded after the inserts; the first one
        ' stays open until Dispose.
        lista = DesdeElMenu(Of frmLocalizaciones)("Localizaciones")
        Dim grid = Elemento(Of DataGridView)(lista, "DGVCate")
        ' The expected order is alphabetical, not the order of creation, which would put PRINCIPAL
        ' first.
        Assert.Equal({"NORTE", "PRINCIPAL", "SUR"}, Columna(grid, "Localización"))

        ' Edit: the screen opens with the row's data; the changes are read back.
        Elegir(grid, "Localización", "NORTE")
        Dim es = Abre(Of frmLocalizacionesES)(Sub() Invocar(lista, "EditarToolStripMenuItem_Click", lista, EventArgs.Empty))
        Assert.Equal("NORTE", Elemento(Of TextBox)(es, "txtNomCategoria").Text)
        ' The name cannot be changed on an edit, which is why the observations and the active flag
        ' are the fields changed here.
        Assert.False(Elemento(Of TextBox)(es, "txtNomCategoria").Enabled)
        Assert.Equal("Tienda Norte", Elemento(Of TextBox)(es, "tbxNombreComercial").Text)
        Assert.True(Elemento(Of CheckBox)(es, "CkbIndActivo").Checked)
        Elemento(Of TextBox)(es, "txtObservaciones").Text = "Cerrada por remodelación"
        Elemento(Of CheckBox)(es, "CkbIndActivo").Checked = False
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(es, "ProcesarToolStripMenuItem_Click"))

        ' The location's economic activity, on its own tab.
        Elemento(Of ComboBox)(es, "CBTipoActividad").SelectedValue = "523903"
        ' Adding the activity raises no message, and the grid on its tab then lists exactly that
        ' one code.
        Assert.Empty(Clic(es, "btnProcesarActividadCliente_Click"))
        Assert.Equal({"523903"}, Columna(Elemento(Of DataGridView)(es, "DGVActividadesEconomicas"), "Código Actividad"))
        es.Dispose()

        ' The list is opened again so that the grid shows the edited row as stored.
        lista = DesdeElMenu(Of frmLocalizaciones)("Localizaciones")
        grid = Elemento(Of DataGridView)(lista, "DGVCate")
        Dim norte = Filas(grid).First(Function(r) CStr(r.Cells("Localización").Value) = "NORTE")
        Assert.Equal("Cerrada por remodelación", norte.Cells("Observaciones").Value)
        ' The active flag reads back as the text "0", not as a Boolean.
        Assert.Equal("0", norte.Cells("Activo").Value)
        ' An inactive location leaves the lists of active ones.
        Dim activas = FentabexToolsServiceClientInstance.Instancia.SelectLocalizacionPVActivas(Empresa).Tables(0)
        Assert.DoesNotContain("NORTE", activas.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Codigo"))))
        ' Typing in the filter box narrows the grid with no button press: of NORTE, PRINCIPAL and
        ' SUR, only SUR matches "SU".
        Elemento(Of TextBox)(lista, "txtCategorias").Text = "SU"
        Assert.Equal({"SUR"}, Columna(grid, "Localización"))
    End Sub

    ''' <summary>
    ''' The password is "clave" plus the role, so role 04 gets clave04, which the sign-in later
    ''' uses. The e-mail is built from the id, and the printer name, CAJA- plus the role, comes back
    ''' as the cashier's printer at sign-in.
    ''' </summary>
    Private Shared Function NuevoUsuario(lista As frmVerUsuarios, rol As String, cedula As String, nombre As String, localizacion As String) As List(Of String)
        Dim es = Abre(Of frmUsuariosES)(Sub() Invocar(lista, "AñadirToolStripMenuItem_Click", lista, EventArgs.Empty))
        Elemento(Of ComboBox)(es, "CBRolsistema").SelectedValue = rol
        Elemento(Of TextBox)(es, "txtcedula").Text = cedula
        Elemento(Of TextBox)(es, "txtNomProve").Text = nombre
        Elemento(Of TextBox)(es, "txtAPELLIDO").Text = "Prueba"
        Elemento(Of TextBox)(es, "txtemail").Text = cedula & "@example.test"
        Elemento(Of TextBox)(es, "txtTel1").Text = "88880000"
        Elemento(Of TextBox)(es, "txtcontraseña").Text = "clave" & rol
        Elemento(Of TextBox)(es, "txtconfirmarContraseña").Text = "clave" & rol
        Elemento(Of ComboBox)(es, "txtsucursal").SelectedValue = "001"
        ' Setting SelectedValue in code does not raise SelectionChangeCommitted, which fires only
        ' on a user's choice, so the handler is invoked by hand, as a user's pick of branch 001
        ' would trigger it.
        Invocar(es, "txtsucursal_SelectionChangeCommitted", es, EventArgs.Empty)
        Elemento(Of ComboBox)(es, "CBUbicacLocaliza").SelectedValue = localizacion
        Elemento(Of TextBox)(es, "txtNombreImpresora").Text = "CAJA-" & rol
        ' Paper index 1 is what the edit screen is later expected to show again.
        Elemento(Of ComboBox)(es, "cboPapel").SelectedIndex = 1
        Elemento(Of CheckBox)(es, "CBIndActivo").Checked = True
        ' As in the location helper, only the Procesar click's messages are returned, and the
        ' screen is disposed whatever they say.
        Dim textos = Clic(es, "ProcesarToolStripMenuItem_Click")
        es.Dispose()
        Return textos
    End Function

    <Fact>
    Public Sub UnUsuarioDeCadaRolEnUnaLocalizacionSeListaSeEditaYEntra()
        ' The location ESTE is created by calling the stored procedure directly instead of through
        ' the screen, so this test depends only on the user screens.
        Consultar("CALL ProcesoLocalizacionPV(@p0, 'ESTE', '', '1', '', '', 'h04admin', '')", Empresa)
        Dim lista = DesdeElMenu(Of frmVerUsuarios)("ExpedienteUsuarios")
        ' Ids are "u104" plus the role, so u10401 to u10405, each user at ESTE in branch 001.
        Dim roles = {"01", "02", "03", "04", "05"}
        For Each rol In roles
            Assert.Equal({"MENSAJE: Usuario Procesado Exitosamente"}, NuevoUsuario(lista, rol, "u104" & rol, "Usuario " & rol, "ESTE"))
        Next
        ' Each got the next terminal of branch 001 (the location PRINCIPAL has 00001).
        Assert.Equal({"00002", "00003", "00004", "00005", "00006"},
                     roles.Select(Function(r) CStr(Consultar("SELECT nro_terminal FROM usuarios WHERE id_cliente_ws = @p0 AND usuario = @p1", Empresa, "u104" & r))).ToArray())
        ' The supervisor's scale is on COM3 at 19200, even parity, 2 stop bits.
        Consultar("UPDATE usuarios SET portname = '3', baudrate = '19200', parity = 'Even', stopbits = '2' WHERE id_cliente_ws = @p0 AND usuario = 'u10402'", Empresa)

        lista = DesdeElMenu(Of frmVerUsuarios)("ExpedienteUsuarios")
        Dim grid = Elemento(Of DataGridView)(lista, "DGVCate")
        ' The ids are sorted here so the assert does not depend on the grid's order; h04admin is
        ' the one user kept by the constructor.
        Assert.Equal({"h04admin", "u10401", "u10402", "u10403", "u10404", "u10405"}, Columna(grid, "cedula").OrderBy(Function(c) c).ToArray())
        ' The grid shows the role by name, with role 02 appearing as Supervisor.
        Assert.Equal("Supervisor", Filas(grid).First(Function(r) CStr(r.Cells("cedula").Value) = "u10402").Cells("Rol").Value)

        ' Edit the supervisor: the screen opens with its data; a new name and location are read back.
        Elegir(grid, "cedula", "u10402")
        Dim es = Abre(Of frmUsuariosES)(Sub() Invocar(lista, "EditarToolStripMenuItem_Click", lista, EventArgs.Empty))
        Assert.Equal("Usuario 02", Elemento(Of TextBox)(es, "txtNomProve").Text)
        Assert.Equal("02", Elemento(Of ComboBox)(es, "CBRolsistema").SelectedValue)
        Assert.Equal("ESTE", Elemento(Of ComboBox)(es, "CBUbicacLocaliza").SelectedValue)
        ' The supervisor, second of the five users, holds terminal 00003.
        Assert.Equal("00003", Elemento(Of TextBox)(es, "txtterminal").Text)
        Assert.Equal(1, Elemento(Of ComboBox)(es, "cboPapel").SelectedIndex)
        ' The id cannot be changed on an edit.
        Assert.False(Elemento(Of TextBox)(es, "txtcedula").Enabled)
        Elemento(Of TextBox)(es, "txtNomProve").Text = "Silvia"
        ' The move to PRINCIPAL is checked afterwards in the table itself rather than on the
        ' screen.
        Elemento(Of ComboBox)(es, "CBUbicacLocaliza").SelectedValue = "PRINCIPAL"
        Assert.Equal({"MENSAJE: Usuario Procesado Exitosamente"}, Clic(es, "ProcesarToolStripMenuItem_Click"))
        es.Dispose()
        Assert.Equal("Silvia", Consultar("SELECT nombre FROM usuarios WHERE id_cliente_ws = @p0 AND usuario = 'u10402'", Empresa))
        Assert.Equal("PRINCIPAL", Consultar("SELECT nom_localizacion FROM usuarios WHERE id_cliente_ws = @p0 AND usuario = 'u10402'", Empresa))
        ' An empty password on an edit keeps the stored one.
        Assert.Equal("clave02", Consultar("SELECT password FROM usuarios WHERE id_cliente_ws = @p0 AND usuario = 'u10402'", Empresa))
        ' So does its scale, untouched on the screen.
        Assert.Equal("3 19200 Even 2", Consultar("SELECT CONCAT_WS(' ', portname, baudrate, parity, stopbits) FROM usuarios WHERE id_cliente_ws = @p0 AND usuario = 'u10402'", Empresa))

        ' The cashier signs in with its role, at its location, terminal and printer.
        Dim login As New Login()
        ' The company id field takes the number as text, 104.
        Elemento(Of TextBox)(login, "txtclienteWS").Text = CStr(Empresa)
        Elemento(Of TextBox)(login, "txtuser").Text = "u10404"
        ' clave04 is the password NuevoUsuario gave the role-04 cashier.
        Elemento(Of TextBox)(login, "txtpass").Text = "clave04"
        ' Set only when the main menu opens, which is the sign that the sign-in succeeded.
        Dim entro As Boolean = False
        ' Mensajes is given DialogResult.Yes and a callback for each form that opens. For the main
        ' menu, the callback records the sign-in and queues Close with BeginInvoke, so the menu
        ' closes later on its own thread instead of inside the callback.
        Mensajes(Sub() Invocar(login, "BTNIncioSesion_Click", login, EventArgs.Empty), DialogResult.Yes,
                 Sub(f)
                     If TypeOf f Is MenuPrincipal Then
                         entro = True
                         f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                     End If
                 End Sub)
        login.Dispose()
        Assert.True(entro)
        ' The session now holds the cashier's values: role 04, location ESTE (moving the
        ' supervisor did not touch the cashier), branch 001, terminal 00005 as the fourth user
        ' created, and printer CAJA-04 as typed on the screen.
        Assert.Equal({"04", "ESTE", "001", "00005", "CAJA-04", "58"},
                     {"UsuarioRol", "UsuarioUbicacion", "UsuarioSucursal", "UsuarioTerminal", "NombreImpresora", "TamanoPapel"}.Select(Function(v) CStr(Variable(v))).ToArray())
    End Sub

    <Fact>
    Public Sub UsuarioSinIdentificacionEsRechazado()
        Dim lista = DesdeElMenu(Of frmVerUsuarios)("ExpedienteUsuarios")
        ' An empty id is rejected by the screen before anything is saved.
        Assert.Equal({"Debe indicar tu número de cédula"}, NuevoUsuario(lista, "03", "", "Sin Cédula", "PRINCIPAL"))
        ' The count is 1, the kept h04admin, so the rejected user was not stored.
        Assert.Equal(1L, Consultar("SELECT COUNT(*) FROM usuarios WHERE id_cliente_ws = @p0", Empresa))
        ' The service refuses it too.
        Assert.Equal(0L, CLng(Consultar("CALL ProcesoUsuariosSis(@p0, '03', '', 'Sin', 'Cedula', 'x@example.test', '1', 'c', '001', '00009', 'PRINCIPAL', 'T', '1', '1', '', '', '', '', '', 'ESTANDAR', '1', 'h04admin', '')", Empresa)))
        ' So are a user without role and one at a location the company does not have.
        Assert.Equal({"Debe indicar un Rol para el Usuario"}, NuevoUsuario(lista, "-", "u104xx", "Sin Rol", "PRINCIPAL"))
        ' Each refusal leaves nothing stored. The screen rejects the role "-" with its own
        ' message, and the procedure answers 0 both for an empty id and for NOEXISTE, a location
        ' the company lacks; CLng turns its Object result into a number to compare.
        Assert.Equal(0L, CLng(Consultar("CALL ProcesoUsuariosSis(@p0, '03', 'u104yy', 'Otra', 'Loc', 'x@example.test', '1', 'c', '001', '00009', 'NOEXISTE', 'T', '1', '1', '', '', '', '', '', 'ESTANDAR', '1', 'h04admin', '')", Empresa)))
    End Sub

    ''' <summary>
    ''' Works like the other add helpers: it opens the add screen, fills in an active account with
    ''' the given payment means, processes it and disposes it.
    ''' </summary>
    Private Shared Function NuevaCuenta(lista As frmCuentasFormasPago, nombre As String, observaciones As String, medio As String) As List(Of String)
        Dim es = Abre(Of frmCuentasFormasPagoES)(Sub() Invocar(lista, "AñadirToolStripMenuItem_Click", lista, EventArgs.Empty))
        Elemento(Of TextBox)(es, "txtNomCategoria").Text = nombre
        Elemento(Of TextBox)(es, "txtObservaciones").Text = observaciones
        Elemento(Of CheckBox)(es, "CkbIndActivo").Checked = True
        Elemento(Of ComboBox)(es, "ddlMediosPago").SelectedValue = medio
        Dim textos = Clic(es, "ProcesarToolStripMenuItem_Click")
        es.Dispose()
        Return textos
    End Function

    <Fact>
    Public Sub DosCuentasDeFormasDePagoSeListanYSeEditan()
        Dim lista = DesdeElMenu(Of frmCuentasFormasPago)("ConfCuentasFormaPago")
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, NuevaCuenta(lista, "Efectivo caja 1", "Caja principal", "01"))
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, NuevaCuenta(lista, "BCR 001-0123456", "Cuenta corriente", "04"))

        lista = DesdeElMenu(Of frmCuentasFormasPago)("ConfCuentasFormaPago")
        Dim grid = Elemento(Of DataGridView)(lista, "DGVCate")
        ' Names come back alphabetically, so the account created second is listed first.
        Assert.Equal({"BCR 001-0123456", "Efectivo caja 1"}, Columna(grid, "Forma de pago"))
        ' Means are shown by description in the same row order: 04 as a bank transfer or deposit,
        ' 01 as cash.
        Assert.Equal({"Transferencia - depósito bancario", "Efectivo"}, Columna(grid, "Medio de pago"))

        Elegir(grid, "Forma de pago", "BCR 001-0123456")
        Dim es = Abre(Of frmCuentasFormasPagoES)(Sub() Invocar(lista, "EditarToolStripMenuItem_Click", lista, EventArgs.Empty))
        Assert.Equal("Cuenta corriente", Elemento(Of TextBox)(es, "txtObservaciones").Text)
        Assert.Equal("04", Elemento(Of ComboBox)(es, "ddlMediosPago").SelectedValue)
        Assert.True(Elemento(Of CheckBox)(es, "CkbIndActivo").Checked)
        ' The means changes to 02 and the account is deactivated in the same edit; the stored code
        ' is then checked in the table.
        Elemento(Of ComboBox)(es, "ddlMediosPago").SelectedValue = "02"
        Elemento(Of CheckBox)(es, "CkbIndActivo").Checked = False
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(es, "ProcesarToolStripMenuItem_Click"))
        es.Dispose()
        Assert.Equal("02", Consultar("SELECT medio_pago FROM cuentas_formas_pago WHERE id_cliente_ws = @p0 AND nom_formaPago = 'BCR 001-0123456'", Empresa))

        ' Only active accounts are offered to pay with, after the "Seleccione" row.
        Dim combo As New ComboBox()
        Dim pantalla As New Form()
        ' The combo sits on a shown form so it has a binding context; a data-bound combo without
        ' one leaves its Items empty.
        pantalla.Controls.Add(combo)
        pantalla.Show()
        ' CargarCuentasFormasPago is found on Utils through reflection with both public and
        ' non-public static flags, so it is reached whatever its access level.
        GetType(Login).Assembly.GetType("ValraVo.Utils").GetMethod("CargarCuentasFormasPago", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static).Invoke(Nothing, {combo})
        ' The items are DataRowView rows, so the method binds a table. The account deactivated
        ' above is missing, and only the cash account follows the Seleccione row.
        Assert.Equal({"Seleccione", "Efectivo caja 1"}, combo.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("Forma de pago"))).ToArray())
        pantalla.Dispose()
    End Sub

    ''' <summary>
    ''' Each affiliate is created with credit on, the given limit and days, a zero balance and a
    ''' fixed address and phone. Processing is invoked through Mensajes directly rather than through
    ''' Clic.
    ''' </summary>
    Private Shared Function NuevoAfiliado(lista As frmAfiliados, codigo As String, nombre As String, tipo As String, identificacion As String, limite As String, dias As String) As List(Of String)
        Dim es = Abre(Of frmAfiliadosES)(Sub() Invocar(lista, "AñadirToolStripMenuItem_Click", lista, EventArgs.Empty))
        Elemento(Of TextBox)(es, "txtCodigo").Text = codigo
        Elemento(Of TextBox)(es, "txtNomCliente").Text = nombre
        Elemento(Of TextBox)(es, "txtDireccion").Text = "San José"
        Elemento(Of ComboBox)(es, "drpTipoIdentifica").SelectedValue = tipo
        Elemento(Of TextBox)(es, "txtNumIdentificacion").Text = identificacion
        Elemento(Of TextBox)(es, "txtTeléfono").Text = "22223333"
        Elemento(Of CheckBox)(es, "chkCredito").Checked = True
        Elemento(Of TextBox)(es, "txtLimite").Text = limite
        Elemento(Of TextBox)(es, "txtDias").Text = dias
        Elemento(Of TextBox)(es, "txtSaldo").Text = "0"
        Dim textos = Mensajes(Sub() Invocar(es, "btnprocesarGeneral_Click_1", es, EventArgs.Empty))
        es.Dispose()
        Return textos
    End Function

    <Fact>
    Public Sub DosAfiliadosConLimiteDeCreditoSeListanEditanYBuscan()
        Dim lista = DesdeElMenu(Of frmAfiliados)("Afiliados")
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, NuevoAfiliado(lista, "AF-01", "Cooperativa Uno", "02", "3004045678", "500000", "30"))
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, NuevoAfiliado(lista, "AF-02", "Asociación Dos", "01", "109870654", "150000", "15"))
        ' Credit without a limit is refused.
        Assert.Equal({"ERROR: Favor comunicarse con el área de tecnología."}, NuevoAfiliado(lista, "AF-03", "Sin Límite", "01", "1", "0", "0"))

        lista = DesdeElMenu(Of frmAfiliados)("Afiliados")
        Dim grid = Elemento(Of DataGridView)(lista, "DGVCate")
        ' Only two names appear: AF-03, with credit on and a limit of 0, was refused with the
        ' generic error above and not stored.
        Assert.Equal({"Asociación Dos", "Cooperativa Uno"}, Columna(grid, "Nombre"))
        Dim uno = Filas(grid).First(Function(r) CStr(r.Cells("Código").Value) = "AF-01")
        ' The identification column joins the type's name and the number with a hyphen, so type 02
        ' shows as Cédula Jurídica-3004045678.
        Assert.Equal("Cédula Jurídica-3004045678", uno.Cells("Identificación").Value)
        Assert.Equal(500000D, CDec(uno.Cells("Limite Crédito").Value))
        Assert.Equal("SI", uno.Cells("Credito").Value)

        Elegir(grid, "Código", "AF-01")
        Dim es = Abre(Of frmAfiliadosES)(Sub() Invocar(lista, "EditarToolStripMenuItem_Click", lista, EventArgs.Empty))
        Assert.Equal("Cooperativa Uno", Elemento(Of TextBox)(es, "txtNomCliente").Text)
        Assert.Equal("02", Elemento(Of ComboBox)(es, "drpTipoIdentifica").SelectedValue)
        Assert.Equal("3004045678", Elemento(Of TextBox)(es, "txtNumIdentificacion").Text)
        ' The edit screen shows the limit with a thousands separator and two decimals, while the
        ' new value typed back in is plain, 750000.
        Assert.Equal("500,000.00", Elemento(Of TextBox)(es, "txtLimite").Text)
        Assert.Equal("30", Elemento(Of TextBox)(es, "txtDias").Text)
        Assert.True(Elemento(Of CheckBox)(es, "chkCredito").Checked)
        Elemento(Of TextBox)(es, "txtLimite").Text = "750000"
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(es, "btnprocesarGeneral_Click_1", es, EventArgs.Empty)))
        es.Dispose()
        Assert.Equal(750000D, CDec(Consultar("SELECT limite_credito FROM afiliados WHERE id_cliente_ws = @p0 AND codigo = 'AF-01'", Empresa)))

        ' The list's filter box.
        lista = DesdeElMenu(Of frmAfiliados)("Afiliados")
        grid = Elemento(Of DataGridView)(lista, "DGVCate")
        ' Filtering happens as the text changes: "Coop" leaves only AF-01.
        Elemento(Of TextBox)(lista, "txtFiltroAfiliados").Text = "Coop"
        Assert.Equal({"AF-01"}, Columna(grid, "Código"))

        ' The search an invoice uses: an amount over the limit is refused, one within it picks the affiliate.
        Dim busqueda As New frmBusquedaAfiliados()
        ' This is the affiliate search an invoice opens; showing it must raise no message.
        Assert.Empty(Mensajes(Sub() busqueda.Show()))
        Elemento(Of TextBox)(busqueda, "txtbuscar").Text = "Dos"
        Dim resultados = Elemento(Of DataGridView)(busqueda, "DGVAfiliados")
        Assert.Equal({"AF-02"}, Columna(resultados, "Código"))
        resultados.CurrentCell = Filas(resultados)(0).Cells("Código")
        ' AF-02 has a limit of 150,000 and a balance of 0. An invoice of 200,000 plus that balance
        ' exceeds the limit, so the choice is refused with the message below, which ends in a
        ' newline.
        busqueda.SetTotal(200000D, 10)
        Assert.Equal({"El monto de la factura más el saldo del afiliado sobrepara el límite de crédito permitido." & Environment.NewLine},
                     Mensajes(Sub() Invocar(busqueda, "btn_elegir_abajo_Click", busqueda, EventArgs.Empty)))
        ' 100,000 plus the balance of 0 stays within 150,000, so the choice goes through with no
        ' message.
        busqueda.SetTotal(100000D, 10)
        Assert.Empty(Mensajes(Sub() Invocar(busqueda, "btn_elegir_abajo_Click", busqueda, EventArgs.Empty)))
        ' The chosen code is read from the form's valueCodigoAfiliado member by name.
        Assert.Equal("AF-02", Elemento(Of String)(busqueda, "valueCodigoAfiliado"))
        busqueda.Dispose()
    End Sub

End Class
