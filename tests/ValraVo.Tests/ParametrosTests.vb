Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports ValraVo

''' <summary>
''' Area A05, company and program settings: the company's data, logo (to the blob storage
''' stand-in), tax-authority credentials and certificate, consecutive numbers (behind the master
''' key), exchange rates and invoicing settings of the company parameters screen; the various
''' settings with the register-closing copies; the own mail account; the product parameters (touch
''' buttons, web panel, service tax, tables and kitchen printers); the restaurant-order parameters;
''' the scale settings. Each is saved, then its screen is opened again and read back. Company 5,
''' whose settings each test clears first.
''' </summary>
Public Class ParametrosTests
    Implements IDisposable

    ''' <summary>
    ''' Company id that every session variable below receives; the constructor's SQL and the
    ''' Atributo helper write the literal 5, so changing the id means changing those strings as
    ''' well.
    ''' </summary>
    Private Const Empresa As Integer = 5
    ''' <summary>
    ''' Every window that Clic or the sign-in test saw open is kept here, so Dispose can reach a
    ''' dialog that ended hidden and is no longer in Application.OpenForms. The list is Shared
    ''' because the helpers that fill it are Shared. Dispose clears it after each test. Test
    ''' parallelization is turned off for the assembly, so two tests never fill it at once.
    ''' </summary>
    Private Shared ReadOnly vistos As New List(Of Form)
    ''' <summary>
    ''' The program's VariablesLocales module, reached by reflection through the assembly that holds
    ''' Login. Its fields are static, which is why they are written with SetValue(Nothing, ...).
    ''' </summary>
    Private ReadOnly variables As Type = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. It puts company
    ''' 5's rows and the program's session values back to a known state, and each test then changes
    ''' only what it checks.
    ''' </summary>
    Public Sub New()
        ' Under Mono a service call made while the Windows Forms synchronization context is installed
        ' may never return; the program's start turns it off the same way.
        WindowsFormsSynchronizationContext.AutoInstall = False
        ' Removing the current context as well keeps service calls made from the test thread from
        ' waiting on a Windows Forms message loop.
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' With en-US, a text such as "515.25" typed into a box reads as 515.25 with a dot as the
        ' decimal separator. Figures then parse and format the same way on any machine.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture("en-US")

        ' INSERT IGNORE creates the company only on the first run and leaves an existing row as it
        ' is. That is why the UPDATE that follows resets every column the tests change.
        Consultar("INSERT IGNORE INTO clientes_ws (id_cliente_ws, nombre, identificacion, correo, conexiones_permitidas, fecha_vencimiento) " &
                  "VALUES (5, 'Parámetros Prueba S.A.', '3101000005', 'parametros@example.test', 5, DATE_ADD(CURDATE(), INTERVAL 365 DAY))")
        ' Each reset value is one that a test later sees replaced: NULL conf_tributaria, 'N' for
        ' cambio_precio_sin_impuesto and isw, 'POREMPRESA', 'Tradicional', and an empty logo.
        ' Without this reset, an assertion could pass on a value left over from an earlier run.
        Consultar("UPDATE clientes_ws SET nombre = 'Parámetros Prueba S.A.', identificacion = '3101000005', id_tipo_identificacion = '', nombre_comercial = '', " &
                  "id_tipo_cliente = '0', id_tipo_contribuyente = '0', logo = '', conf_tributaria = NULL, certificado_url = '', certificado_estado = '', " &
                  "moneda_global = '-', cambio_precio_sin_impuesto = 'N', isw = 'N', modo_listar_conexiones = 'POREMPRESA', regimen = 'Tradicional' WHERE id_cliente_ws = 5")
        ' Sucursal 001 and terminal 00001 match UsuarioSucursal and UsuarioTerminal set below. The
        ' consecutive-number test looks up exactly that pair.
        Consultar("INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal, nombre_impresora) VALUES (5, 'PRINCIPAL', '001', '00001', 'TICKETS')")
        ' This is the account the sign-in test types. IGNORE keeps an existing user, so its
        ' password must stay the same as the one the test uses.
        Consultar("INSERT IGNORE INTO usuarios (id_cliente_ws, usuario, password, nombre, rol, nom_localizacion) VALUES (5, 'admin', 'admin123', 'Ana Parámetros', '01', 'PRINCIPAL')")
        ' Emptying these tables makes counts, Single() and First() in the tests see only the rows
        ' the current test creates. For example, the consecutive count must start at 0 and the
        ' printer count must end at 1.
        For Each tabla In {"configuracion_cliente_ws", "consecutivos_hacienda", "tipos_cambio", "correos_copia_cierre_caja", "correos_enviados",
                           "impresoras_cliente", "mesas_pv", "productos_config_tactil", "productos_pv", "cuentas_formas_pago"}
            ' The table name is concatenated because SQL identifiers cannot be parameters. The
            ' names come only from the fixed array above.
            Consultar("DELETE FROM " & tabla & " WHERE id_cliente_ws = 5")
        Next
        ' The button test needs product CAFE05 at PRINCIPAL. It is inserted again each time
        ' because productos_pv was emptied just above.
        Consultar("INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, existencia_actual, precio_venta, activo) " &
                  "VALUES (5, 'CAFE05', 'PRINCIPAL', 'Café tostado en grano', 20, 3000, '1')")
        ' The master key of the stand-in (the dialog refuses every key while none is stored).
        Consultar("INSERT IGNORE INTO llave_maestra_pv (id, llave_maestra) VALUES (1, 'ClaveMaestraPruebas')")

        ' Each pair is a field name and a value, the way a sign-in would leave them. The array
        ' literals mix String, Integer and Boolean, so each one is typed Object().
        ' Is_claveMaestra_true goes back to False so that no test inherits a value set by another.
        For Each par In {({"id_cliente_ws", Empresa}), ({"Usuario", "admin"}), ({"NombreUsuario", "Ana Parámetros"}), ({"UsuarioRol", "01"}),
                         ({"UsuarioSucursal", "001"}), ({"UsuarioTerminal", "00001"}), ({"UsuarioUbicacion", "PRINCIPAL"}),
                         ({"MonedaGlobal", "CRC"}), ({"MonedaLocal", "CRC"}), ({"ModoConexion", "CONEXION"}), ({"Is_claveMaestra_true", False})}
            ' GetField finds public static fields by exact name. A misspelled name returns Nothing
            ' and fails here with a NullReferenceException.
            variables.GetField(CStr(par(0))).SetValue(Nothing, par(1))
        Next
    End Sub

    ''' <summary>
    ''' Creates screen T and shows it without a modal loop. Mensajes answers any message box its
    ''' Load raises. Assert.Empty turns such a box, for instance a load error, into a test failure
    ''' instead of a silent OK.
    ''' </summary>
    Private Shared Function Abrir(Of T As {Form, New})() As T
        Dim frm As New T()
        Assert.Empty(Mensajes(Sub() frm.Show()))
        Return frm
    End Function

    ''' <summary>
    ''' Runs a screen handler by name, with the screen as sender, and returns the texts of the boxes
    ''' it raised, answered with respuesta. Tests that must accept a confirmation pass
    ''' DialogResult.Yes. Each window that opens during the call goes into vistos first and is then
    ''' handed to alAbrir.
    ''' </summary>
    Private Shared Function Clic(frm As Form, manejador As String, Optional respuesta As DialogResult = DialogResult.OK, Optional alAbrir As Action(Of Form) = Nothing) As List(Of String)
        Return Mensajes(Sub() Invocar(frm, manejador, frm, EventArgs.Empty), respuesta,
                        Sub(f)
                            ' The window is recorded before alAbrir runs, so Dispose still finds
                            ' it even if alAbrir throws.
                            vistos.Add(f)
                            If alAbrir IsNot Nothing Then alAbrir(f)
                        End Sub)
    End Function

    ''' <summary>Picks a file in the open-file dialog (Mono's) the screen shows.</summary>
    Private Shared Sub ElegirArchivo(dialogo As Form, ruta As String)
        ' The work is posted rather than run inside Mensajes' timer tick. It then runs after the
        ' tick returns, once the dialog is handling its own messages with its controls built.
        dialogo.BeginInvoke(New Action(Sub()
                                           ' The path box and the Open button sit inside nested
                                           ' containers, so the whole control tree is flattened
                                           ' first.
                                           Dim controles = Todos(dialogo)
                                           ' The path box is the first control whose exact type is
                                           ' ComboBox (subclasses are excluded) with DropDown
                                           ' style. The full path typed there is what the screen
                                           ' receives as the chosen file.
                                           controles.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = ruta
                                           ' The button's text is compared with its & mnemonic
                                           ' removed. Clicking it accepts the path and ends the
                                           ' dialog, so the screen's upload handler goes on with
                                           ' the file.
                                           controles.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                       End Sub))
    End Sub

    ''' <summary>
    ''' Walks the tree depth-first and lists each parent before its children. A control without
    ''' children gives an empty list.
    ''' </summary>
    Private Shared Function Todos(control As Control) As List(Of Control)
        Dim lista As New List(Of Control)
        For Each hijo As Control In control.Controls
            lista.Add(hijo)
            lista.AddRange(Todos(hijo))
        Next
        Return lista
    End Function

    ''' <summary>Types the master key in its dialog when it opens.</summary>
    Private Shared Function ClaveMaestra(clave As String) As Action(Of Form)
        ' Builds an alAbrir callback for Clic. It ignores every window except the master-key
        ' dialog, where it types clave and presses the sign-in button.
        Return Sub(dialogo)
                   If TypeOf dialogo Is LoginAutorizacionClaveMaestra Then
                       dialogo.BeginInvoke(New Action(Sub()
                                                          Elemento(Of TextBox)(dialogo, "txtpass").Text = clave
                                                          Invocar(dialogo, "BTNIncioSesion_Click", dialogo, EventArgs.Empty)
                                                          ' If the dialog is still up after the button (the
                                                          ' key was refused), it is closed, so the click that
                                                          ' opened it does not keep waiting on it.
                                                          If dialogo.Visible Then dialogo.Close()
                                                      End Sub))
                   End If
               End Sub
    End Function

    ''' <summary>
    ''' Reads one name/value setting of company 5. ExecuteScalar returns Nothing when no row
    ''' matches, and CStr keeps it Nothing, so a missing attribute fails an Assert.Equal against a
    ''' string.
    ''' </summary>
    Private Shared Function Atributo(nombre As String) As String
        Return CStr(Consultar("SELECT valor FROM configuracion_cliente_ws WHERE id_cliente_ws = 5 AND atributo = @p0", nombre))
    End Function

    ''' <summary>Picks the item of a bound combo whose value is valor, as the user does.</summary>
    Private Shared Sub Elegir(combo As ComboBox, valor As String)
        ' The items are DataRowView rows of the bound table. Each item's ValueMember column is
        ' compared as text, so valor "2" selects the row whose value column prints as "2". Setting
        ' SelectedIndex makes the combo change its selection as a user pick would. Items that are
        ' not rows are skipped.
        For i = 0 To combo.Items.Count - 1
            Dim fila = TryCast(combo.Items(i), DataRowView)
            If fila IsNot Nothing AndAlso fila(combo.ValueMember).ToString() = valor Then
                combo.SelectedIndex = i
                Return
            End If
        Next
        ' When no item has that value, the method throws. The combo would otherwise silently keep
        ' its old selection and the test would save the wrong choice.
        Throw New ArgumentException(valor & " no está en " & combo.Name)
    End Sub

    ''' <summary>
    ''' An editable grid ends with a placeholder row for new entries. Dropping it lets Single() and
    ''' First() count only data rows.
    ''' </summary>
    Private Shared Function Filas(grid As DataGridView) As List(Of DataGridViewRow)
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
    End Function

    <Fact>
    Public Sub AlIniciarSesionElMenuAbreLosParametrosDeLaEmpresaYLasRomanas()
        ' Marks every active accesos row of company 5 inactive, so the sign-in starts with no
        ' active access rows left over from earlier runs. The company allows 5 connections.
        Consultar("UPDATE accesos SET activo = 0 WHERE id_cliente_ws = 5 AND activo = 1")
        Dim login As New Login()
        Elemento(Of TextBox)(login, "txtclienteWS").Text = "5"
        Elemento(Of TextBox)(login, "txtuser").Text = "admin"
        Elemento(Of TextBox)(login, "txtpass").Text = "admin123"
        Dim identificacion As String = Nothing, romanaAbierta As Boolean
        ' The click stays inside its handler while the menu is open, so work on the menu cannot
        ' run after the click. Instead it is posted from alAbrir with BeginInvoke, and it ends by
        ' closing the menu, which lets the click return. Mensajes answers Yes to every box along
        ' the way.
        Dim textos = Mensajes(Sub() Invocar(login, "BTNIncioSesion_Click", login, EventArgs.Empty), DialogResult.Yes,
                              Sub(f)
                                  vistos.Add(f)
                                  If TypeOf f Is MenuPrincipal Then
                                      f.BeginInvoke(New Action(Sub()
                                                                   Elemento(Of ToolStripMenuItem)(f, "ParametrosEmpresaToolStripMenuItem").PerformClick()
                                                                   ' Last() takes the parameters screen that was just
                                                                   ' opened, the newest entry in the open-forms list.
                                                                   Dim parametros = Application.OpenForms.OfType(Of frmParametrosEmpresa).Last()
                                                                   identificacion = Elemento(Of TextBox)(parametros, "txtNumIdentificacion").Text
                                                                   ' The screen is disposed rather than closed, so no
                                                                   ' closing prompt is added to the messages being
                                                                   ' collected.
                                                                   parametros.Dispose()
                                                                   Elemento(Of ToolStripMenuItem)(f, "TestRomanasToolStripMenuItem").PerformClick()
                                                                   Dim romanas = Application.OpenForms.OfType(Of frmConfiguracionRomanas).Last()
                                                                   romanaAbierta = romanas.Visible
                                                                   romanas.Dispose()
                                                                   ' Closing the menu ends the session. The farewell
                                                                   ' box shown on the way out is answered Yes and ends
                                                                   ' up in textos.
                                                                   f.Close()
                                                               End Sub))
                                  End If
                              End Sub)
        ' The values were captured inside the posted action and are checked only here, after the
        ' click returned. An assertion thrown inside the posted action would surface on the
        ' message loop instead of in this test.
        Assert.Equal("3101000005", identificacion)
        Assert.True(romanaAbierta)
        Assert.Contains("MENSAJE: Gracias por Utilizar sistema de Lantadex , Bendiciones", textos)
        login.Dispose()
    End Sub

    <Fact>
    Public Sub DatosDeLaEmpresaSeGuardanYSeLeenAlReabrirYSinNombreSeRechazan()
        ' Load fills the screen from the row the constructor reset, which is why the
        ' identification and its type are known.
        Dim frm = Abrir(Of frmParametrosEmpresa)()
        Assert.Equal("3101000005", Elemento(Of TextBox)(frm, "txtNumIdentificacion").Text)
        Assert.False(Elemento(Of TextBox)(frm, "txtNumIdentificacion").Enabled)
        Assert.Equal("02", Elemento(Of ComboBox)(frm, "drpTipoIdentifica").SelectedValue)

        ' No name and no taxpayer type chosen yet: both are asked for, nothing is saved.
        Assert.Equal("0", Elemento(Of ComboBox)(frm, "drpTipoContribuyente").SelectedValue)
        ' The name is emptied and the taxpayer type is left at "0". Both complaints come back in a
        ' single box, and the stored name is checked to still be the one before the click.
        Elemento(Of TextBox)(frm, "txtNomCliente").Text = ""
        Dim rechazo = Clic(frm, "btnprocesarGeneral_Click")
        Assert.Single(rechazo)
        Assert.Contains("Debe indicar el nombre del cliente", rechazo(0))
        Assert.Contains("Debe seleccionar el tipo de contribuyente", rechazo(0))
        Assert.Equal("Parámetros Prueba S.A.", Consultar("SELECT nombre FROM clientes_ws WHERE id_cliente_ws = 5"))

        ' The taxpayer type is chosen by index through Elegir, while the client type is set
        ' directly through SelectedValue.
        Elegir(Elemento(Of ComboBox)(frm, "drpTipoContribuyente"), "2")
        Elemento(Of TextBox)(frm, "txtNomCliente").Text = "Distribuidora Parámetros S.A."
        Elemento(Of TextBox)(frm, "txtnombreComercial").Text = "Súper Parámetros"
        Elemento(Of ComboBox)(frm, "drpTipoCliente").SelectedValue = "2"
        ' Only one success box is expected, so any extra warning raised while saving fails the
        ' test.
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "btnprocesarGeneral_Click"))
        ' An e-mail is asked for before it is added (the name is filled in now).
        Elemento(Of TextBox)(frm, "txtCorreo").Text = ""
        ' The name is filled by now, so the only complaint left is the missing e-mail.
        Assert.Contains("Debe digitar un correo para el cliente", Clic(frm, "btnProcesarCorreo_Click")(0))
        frm.Dispose()
        Assert.Equal("Distribuidora Parámetros S.A.", Consultar("SELECT nombre FROM clientes_ws WHERE id_cliente_ws = 5"))
        ' The regime the next sign-in answers follows the taxpayer type.
        Assert.Equal("SimplificadoConHacienda", Consultar("SELECT regimen FROM clientes_ws WHERE id_cliente_ws = 5"))

        ' A fresh instance proves the values come back from storage and not from controls left
        ' filled on the disposed screen.
        Dim otra = Abrir(Of frmParametrosEmpresa)()
        Assert.Equal("Distribuidora Parámetros S.A.", Elemento(Of TextBox)(otra, "txtNomCliente").Text)
        Assert.Equal("Súper Parámetros", Elemento(Of TextBox)(otra, "txtnombreComercial").Text)
        Assert.Equal("2", Elemento(Of ComboBox)(otra, "drpTipoCliente").SelectedValue)
        Assert.Equal("2", CStr(Elemento(Of ComboBox)(otra, "drpTipoContribuyente").SelectedValue))
        otra.Dispose()
    End Sub

    <Fact>
    Public Sub ElLogoSeSubeAlAlmacenamientoYSeMuestraAlReabrir()
        ' The time down to milliseconds gives each run its own file, and the same name appears at
        ' the end of the uploaded URL.
        Dim archivo = Path.Combine(Path.GetTempPath(), "logo-h05-" & DateTime.Now.ToString("HHmmssfff") & ".png")
        ' A 24 by 16 image. Its width is checked after reopening to show that the picture shown is
        ' the one uploaded.
        Using bmp As New Drawing.Bitmap(24, 16)
            bmp.SetPixel(3, 3, Drawing.Color.Red)
            bmp.Save(archivo, Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim frm = Abrir(Of frmParametrosEmpresa)()
        ' alAbrir fills the open-file dialog with this path. The only box expected is the upload
        ' confirmation.
        Assert.Equal({"Imagen cargada satisfactoriamente"}, Clic(frm, "btnSubirLogo_Click", alAbrir:=Sub(d) ElegirArchivo(d, archivo)))
        Dim url = Elemento(Of Label)(frm, "lblRutaLogo").Text
        ' Both combos are set before saving because the general-data save refuses an unchosen
        ' taxpayer type, as the previous test shows.
        Elemento(Of ComboBox)(frm, "drpTipoCliente").SelectedValue = "1"
        Elegir(Elemento(Of ComboBox)(frm, "drpTipoContribuyente"), "1")
        ' The URL is built from the storage account path, container puntoventa, the company id 5
        ' and the file's own name.
        Assert.Equal("http://127.0.0.1:10000/devstoreaccount1/puntoventa/5/" & Path.GetFileName(archivo), url)
        ' The downloaded bytes must equal the file on disk, so the upload stored the image
        ' unchanged.
        Assert.Equal(File.ReadAllBytes(archivo), New WebClient().DownloadData(url))
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "btnprocesarGeneral_Click"))
        frm.Dispose()
        ' clientes_ws.logo receives the URL through the general save that just ran.
        Assert.Equal(url, Consultar("SELECT logo FROM clientes_ws WHERE id_cliente_ws = 5"))

        Dim otra = Abrir(Of frmParametrosEmpresa)()
        Assert.Equal("Logo Cargado.", Elemento(Of Label)(otra, "lblTextoLogo").Text)
        Assert.Equal(24, Elemento(Of PictureBox)(otra, "logoempresaclientes").Image.Width)
        otra.Dispose()
    End Sub

    <Fact>
    Public Sub DatosDeHaciendaYCertificadoSeGuardanCifradosYSinPinSeRechazan()
        ' A small file with the .p12 extension. Its content is only compared byte for byte after
        ' the upload.
        Dim certificado = Path.Combine(Path.GetTempPath(), "cert-h05-" & DateTime.Now.ToString("HHmmssfff") & ".p12")
        File.WriteAllBytes(certificado, {48, 130, 1, 2, 3, 4, 5})
        Dim frm = Abrir(Of frmParametrosEmpresa)()
        Elemento(Of TextBox)(frm, "txtUsuario").Text = "cpj-3-101-000005@prod.comprobanteselectronicos.go.cr"
        Elemento(Of TextBox)(frm, "txtContrasenia").Text = "ClaveATV#2026"
        Elemento(Of TextBox)(frm, "txtPin").Text = ""
        ' Neither a PIN nor a certificate is present yet. Both complaints come in one box, and
        ' conf_tributaria stays the NULL the constructor set.
        Dim rechazo = Clic(frm, "btnProcesarDatosHacienda_Click")
        Assert.Contains("Debe indicar el pin del certificado generada en el ATV.", rechazo(0))
        Assert.Contains("Debe cargar el certificado generada en el ATV.", rechazo(0))
        Assert.Equal(DBNull.Value, Consultar("SELECT conf_tributaria FROM clientes_ws WHERE id_cliente_ws = 5"))

        ' Uploading the certificate writes certificado_estado on its own, before the credentials
        ' are saved.
        Assert.Equal({"Certificado cargado satisfactoriamente"}, Clic(frm, "fileUploadCertificate_Click", alAbrir:=Sub(d) ElegirArchivo(d, certificado)))
        Assert.Equal("0", Consultar("SELECT certificado_estado FROM clientes_ws WHERE id_cliente_ws = 5"))
        Elemento(Of TextBox)(frm, "txtPin").Text = "4321"
        ' With the PIN typed and the certificate loaded, the same handler now saves.
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "btnProcesarDatosHacienda_Click"))
        frm.Dispose()

        ' The stored value must not show the password as typed. The database function
        ' a05_desencriptar turns it back into JSON whose Contrasenia field holds that password.
        Dim guardado = CStr(Consultar("SELECT conf_tributaria FROM clientes_ws WHERE id_cliente_ws = 5"))
        Assert.DoesNotContain("ClaveATV", guardado)
        Assert.Equal("ClaveATV#2026", Consultar("SELECT JSON_VALUE(a05_desencriptar(conf_tributaria), '$.Contrasenia') FROM clientes_ws WHERE id_cliente_ws = 5"))
        Dim urlCertificado = CStr(Consultar("SELECT certificado_url FROM clientes_ws WHERE id_cliente_ws = 5"))
        ' The certificate at the stored URL must be the exact bytes written to the temporary file.
        Assert.Equal({48, 130, 1, 2, 3, 4, 5}.Select(Function(b) CByte(b)).ToArray(), New WebClient().DownloadData(urlCertificado))
        ' Saving these credentials also writes two configuration attributes, read back with their
        ' stored text.
        Assert.Equal("False", Atributo("SimplificadoConHacienda"))
        Assert.Equal("WOLKSOFTWARE", Atributo("SistemaFacturacionHacienda"))

        Dim otra = Abrir(Of frmParametrosEmpresa)()
        ' On reopening, the PIN and password appear again in readable form in their boxes.
        Assert.Equal("4321", Elemento(Of TextBox)(otra, "txtPin").Text)
        Assert.Equal("ClaveATV#2026", Elemento(Of TextBox)(otra, "txtContrasenia").Text)
        Assert.Equal("Cargado.", Elemento(Of Label)(otra, "lblCertificado").Text)
        otra.Dispose()
    End Sub

    <Fact>
    Public Sub ConsecutivoSeCambiaConLaClaveMaestraYSinEllaNo()
        ' The key is read from the table rather than written in, so the test follows whichever key
        ' the table already holds; IGNORE keeps an earlier one.
        Dim clave = CStr(Consultar("SELECT llave_maestra FROM llave_maestra_pv ORDER BY id LIMIT 1"))
        Dim frm = Abrir(Of frmParametrosEmpresa)()
        Dim grilla = Elemento(Of DataGridView)(frm, "DGVConsecutivos")
        ' The row is found by its fourth cell being "04", not by its position, so the grid's order
        ' does not matter.
        Dim tiquetes = Filas(grilla).First(Function(r) CStr(r.Cells(3).Value) = "04")
        grilla.CurrentCell = tiquetes.Cells(0)
        ' The current cell is set first, so the current row is the same one the click event names.
        ' The click then loads that row into the edit boxes.
        Invocar(frm, "DGVConsecutivos_CellContentClick", grilla, New DataGridViewCellEventArgs(0, tiquetes.Index))
        Assert.Equal("TICKETS", Elemento(Of TextBox)(frm, "txttipodedoc").Text)
        Elemento(Of TextBox)(frm, "txtconsecuti").Text = "250"

        ' A wrong key gives the refusal box plus a restricted-access text. Yes answers any
        ' confirmation asked before the key.
        Dim sinClave = Clic(frm, "btnproceConsecutivos_Click", DialogResult.Yes, ClaveMaestra("otra-clave"))
        Assert.Contains("MENSAJE: Usted no posee autorización para realizar esta acción.", sinClave)
        Assert.Contains(sinClave, Function(t) t.Contains("ACCESO RESTRINGO"))
        ' The key in other letter case does not open it either.
        Assert.Contains("MENSAJE: Usted no posee autorización para realizar esta acción.", Clic(frm, "btnproceConsecutivos_Click", DialogResult.Yes, ClaveMaestra(clave.ToUpper)))
        ' After both refused attempts the table still has no row for company 5; the constructor
        ' emptied it. COUNT(*) comes back as a Long, hence 0L.
        Assert.Equal(0L, Consultar("SELECT COUNT(*) FROM consecutivos_hacienda WHERE id_cliente_ws = 5"))

        ' With the right key, three boxes appear in this order: the key's acceptance, the
        ' confirmation answered Yes, and the success.
        Dim textos = Clic(frm, "btnproceConsecutivos_Click", DialogResult.Yes, ClaveMaestra(clave))
        Assert.Equal({"MENSAJE: Proceda a zona de configuraciones Privadas.", "¿ Desea Cambiar el consecutivo? , ¿ Es consiente del cambio a realizar?", "MENSAJE: Procesado Exitosamente"}, textos)
        ' The row is stored for the session's sucursal 001 and terminal 00001 with ultimo 250.
        Assert.Equal(250L, Consultar("SELECT ultimo FROM consecutivos_hacienda WHERE id_cliente_ws = 5 AND tipo_documento = '04' AND sucursal = '001' AND nro_terminal = '00001'"))
        ' The grid is refreshed after the save, and the same "04" row now shows 250 in its fifth
        ' cell.
        Assert.Equal(250, CInt(Filas(grilla).First(Function(r) CStr(r.Cells(3).Value) = "04").Cells(4).Value))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub TipoDeCambioSeGuardaYLoTomanLasVentasYSinMonedaSeRechaza()
        Dim frm = Abrir(Of frmParametrosEmpresa)()
        ' The first item is treated as no currency chosen and is refused, even with a valid rate
        ' typed.
        Elemento(Of ComboBox)(frm, "drpMoneda").SelectedIndex = 0
        Elemento(Of TextBox)(frm, "txtValorCambio").Text = "515.25"
        Assert.Contains("Debe seleccionar la moneda del tipo de cambio.", Clic(frm, "btnProcesarTipoCambio_Click")(0))

        Elemento(Of ComboBox)(frm, "drpMoneda").SelectedValue = "USD"
        Elemento(Of TextBox)(frm, "txtValorCambio").Text = "515.25"
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "btnProcesarTipoCambio_Click"))
        ' Single() holds because the constructor emptied tipos_cambio, so only the rate just saved
        ' is listed.
        Dim fila = Filas(Elemento(Of DataGridView)(frm, "DGVTipoCambio")).Single()
        Assert.Equal("USD", fila.Cells("Moneda").Value)
        Assert.Equal(515.25D, CDec(fila.Cells("Venta").Value))
        frm.Dispose()
        ' Reads the rate back through the program's own service client, which is the same lookup
        ' sales use. The stored 515.25 must reach that path.
        Dim tarifa = FentabexToolsServiceClientInstance.Instancia.SelecttarifasTipoCambio(Empresa, "USD").Tables(0).Rows(0)("tarifa")
        Assert.Equal(515.25D, CDec(tarifa))
    End Sub

    <Fact>
    Public Sub ConfiguracionDeFacturacionSeGuardaYSeLeeAlReabrir()
        Dim frm = Abrir(Of frmParametrosEmpresa)()
        ' Most combos are set by value. cbCierreCaja is set by item, and after reopening its Text
        ' is compared.
        Elemento(Of ComboBox)(frm, "txtmondeda").SelectedValue = "USD"
        Elemento(Of ComboBox)(frm, "CBControlarStock").SelectedValue = "1"
        Elemento(Of ComboBox)(frm, "cbxPagoPaypal").SelectedValue = "1"
        Elemento(Of ComboBox)(frm, "cbCierreCaja").SelectedItem = "CIERRE DIARIO"
        Elemento(Of TextBox)(frm, "txtCorreoReenvio").Text = "copias@example.test"
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "btnProceConfiFact_Click"))
        frm.Dispose()
        ' The currency is written both as a configuration attribute and in
        ' clientes_ws.moneda_global.
        Assert.Equal("USD", Atributo("MonedaGlobal"))
        Assert.Equal("USD", Consultar("SELECT moneda_global FROM clientes_ws WHERE id_cliente_ws = 5"))
        Assert.Equal("CIERRE DIARIO", Atributo("CierreCaja"))
        ' The Paypal choice turns into an active Paypal payment-form row for the company.
        Assert.Equal(1, CInt(Consultar("SELECT activo FROM cuentas_formas_pago WHERE id_cliente_ws = 5 AND nom_formaPago = 'Paypal'")))

        Dim otra = Abrir(Of frmParametrosEmpresa)()
        Assert.Equal("USD", Elemento(Of ComboBox)(otra, "txtmondeda").SelectedValue)
        Assert.Equal("1", Elemento(Of ComboBox)(otra, "CBControlarStock").SelectedValue)
        Assert.Equal("CIERRE DIARIO", Elemento(Of ComboBox)(otra, "cbCierreCaja").Text)
        Assert.Equal("copias@example.test", Elemento(Of TextBox)(otra, "txtCorreoReenvio").Text)
        otra.Dispose()
    End Sub

    <Fact>
    Public Sub ConfiguracionesVariasSeGuardanYCopiasDelCierreRechazanUnCorreoMalo()
        Dim frm = Abrir(Of frmConfiguracionesVarias)()
        Elemento(Of CheckBox)(frm, "chbAutorizacionEliminarLineaFactura").Checked = True
        Elemento(Of CheckBox)(frm, "cbk_CambioPrecioSinImpuesto").Checked = True
        Elemento(Of RadioButton)(frm, "rdbConexionesExcedidasMostrarPorLocalizacion").Checked = True
        ' Setting Checked from code does not raise Click, so the radio button's click handler is
        ' run by hand as a user's click would run it.
        Invocar(frm, "rdbConexionesExcedidasMostrarPorLocalizacion_Click", frm, EventArgs.Empty)
        Elemento(Of CheckBox)(frm, "chkPermitirEnvioCorreosCierreCaja").Checked = True
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "ProcesarToolStripMenuItem_Click"))

        Elemento(Of ComboBox)(frm, "CBUbicacionCorreoCierreCaja").SelectedValue = "PRINCIPAL"
        ' The list is comma-separated with one bad entry. The refusal box quotes the bad entry by
        ' itself.
        Elemento(Of TextBox)(frm, "tbxCorreosCierreCaja").Text = "gerencia@example.test, malo"
        Assert.Equal({"El correo: malo no es un correo válido. Verifiquelo por favor para continuar"}, Clic(frm, "btnProcesarCorreosCierreCaja_Click"))
        Elemento(Of TextBox)(frm, "tbxCorreosCierreCaja").Text = "gerencia@example.test, contador@example.test"
        Elemento(Of CheckBox)(frm, "chkCorreosCierreCajaActivo").Checked = True
        ' The valid list is saved. The reopened grid below shows the addresses joined without the
        ' space after each comma.
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "btnProcesarCorreosCierreCaja_Click"))
        frm.Dispose()
        ' The checkbox is stored as "1", replacing the 'N' the constructor left.
        Assert.Equal("1", Consultar("SELECT cambio_precio_sin_impuesto FROM clientes_ws WHERE id_cliente_ws = 5"))
        Assert.Equal("PORLOCALIZACION", Consultar("SELECT modo_listar_conexiones FROM clientes_ws WHERE id_cliente_ws = 5"))

        Dim otra = Abrir(Of frmConfiguracionesVarias)()
        Assert.True(Elemento(Of CheckBox)(otra, "chbAutorizacionEliminarLineaFactura").Checked)
        Assert.True(Elemento(Of CheckBox)(otra, "cbk_CambioPrecioSinImpuesto").Checked)
        Assert.True(Elemento(Of RadioButton)(otra, "rdbConexionesExcedidasMostrarPorLocalizacion").Checked)
        Dim copia = Filas(Elemento(Of DataGridView)(otra, "DGVCorreosCierreCaja")).Single()
        Assert.Equal("gerencia@example.test,contador@example.test", copia.Cells("Correos").Value)
        Assert.Equal("1", copia.Cells("Activo").Value)
        otra.Dispose()
    End Sub

    <Fact>
    Public Sub CuentaDeCorreoPropiaSeExigeCompletaYEnviaLaPrueba()
        Dim frm = Abrir(Of frmParametrosCorreoPersonalizado)()
        Elemento(Of CheckBox)(frm, "ckbEnvioActivo").Checked = True
        ' Turning sending on without accepting the configuration condition is refused before any
        ' field is checked.
        Assert.Equal({"Debe aceptar la condición de configuración para el envío de correos con la cuenta externa."}, Clic(frm, "ProcesarToolStripMenuItem_Click"))
        Elemento(Of CheckBox)(frm, "ckbAceptaConfigurar").Checked = True
        Elemento(Of TextBox)(frm, "txtServidor").Text = "smtp.example.test"
        Elemento(Of TextBox)(frm, "txtPuerto").Text = "587"
        Elemento(Of TextBox)(frm, "txtCuentaCorreo").Text = "facturas@example.test"
        ' Server, port and account are given but no password, and the save is refused with the
        ' list of required fields.
        Assert.Equal({"Los campos Servidor, puerto, email y password son obligatorios para la configuración."}, Clic(frm, "ProcesarToolStripMenuItem_Click"))
        Elemento(Of TextBox)(frm, "txtPassword").Text = "secreto"
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "ProcesarToolStripMenuItem_Click"))
        frm.Dispose()

        Dim otra = Abrir(Of frmParametrosCorreoPersonalizado)()
        Assert.True(Elemento(Of CheckBox)(otra, "ckbEnvioActivo").Checked)
        Assert.Equal("smtp.example.test", Elemento(Of TextBox)(otra, "txtServidor").Text)
        Elemento(Of TextBox)(otra, "tbxCorreoTest").Text = "destino@example.test"
        ' The test mail is sent from a reopened screen, so it uses the stored account, not the
        ' disposed screen's boxes.
        Assert.Equal({"Correo Test enviado correctamente. Verifica tu buzón de correo electrónico."}, Clic(otra, "btnEnviarCorreoTest_Click"))
        otra.Dispose()
        ' The sent-mail record names the sender as the account followed by server:port in
        ' parentheses.
        Assert.Equal("facturas@example.test (smtp.example.test:587)", Consultar("SELECT remitente FROM correos_enviados WHERE id_cliente_ws = 5 AND destinatarios = 'destino@example.test'"))
    End Sub

    <Fact>
    Public Sub ParametrosDeProductosBotonesPanelWebEImpuestoDeServicio()
        Dim frm = Abrir(Of frmParametrosProductos)()
        Elemento(Of ComboBox)(frm, "CBBodegas").SelectedValue = "PRINCIPAL"
        Elemento(Of TextBox)(frm, "txtcodpro").Text = "CAFE05"
        Elemento(Of TextBox)(frm, "txttexboton").Text = ""
        ' An empty button text is refused before anything is saved.
        Assert.Contains("Debe indicar el Texto que mostrara el botón", Clic(frm, "btn_agregarPro_Click")(0))
        Elemento(Of TextBox)(frm, "txttexboton").Text = "Café"
        Elemento(Of ComboBox)(frm, "cb_tipo_print").SelectedItem = "IMPRESORA1"
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "btn_agregarPro_Click"))
        ' On this screen the grid named DGVConsecutivos lists the touch buttons. Single() holds
        ' because productos_config_tactil was emptied.
        Dim boton = Filas(Elemento(Of DataGridView)(frm, "DGVConsecutivos")).Single()
        Assert.Equal({"CAFE05", "PRINCIPAL", "Café", "1", "IMPRESORA1"}, {boton.Cells(1).Value, boton.Cells(2).Value, boton.Cells(3).Value, boton.Cells(5).Value, boton.Cells(6).Value})

        Elemento(Of CheckBox)(frm, "chkPanelTactilWebVersionReducidaConPago").Checked = True
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "btnProcesarPanelTactilWeb_Click"))
        Elemento(Of TextBox)(frm, "txt_valor_imp_Ser").Text = ""
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "Btn_conf_imp_Ser_Click"))
        frm.Dispose()
        ' An empty service-tax box still leads to "10" stored in isw, where the constructor left
        ' 'N'.
        Assert.Equal("10", Consultar("SELECT isw FROM clientes_ws WHERE id_cliente_ws = 5"))

        Dim otra = Abrir(Of frmParametrosProductos)()
        Assert.True(Elemento(Of CheckBox)(otra, "chkPanelTactilWebVersionReducidaConPago").Checked)
        ' After reopening, the one button is loaded back from storage.
        Assert.Single(Filas(Elemento(Of DataGridView)(otra, "DGVConsecutivos")))
        otra.Dispose()
    End Sub

    <Fact>
    Public Sub MesasSeCreanHastaElMaximoYSeEditan()
        Dim frm = Abrir(Of frmParametrosProductos)()
        ' An empty maximum is refused.
        Elemento(Of TextBox)(frm, "tbxMaximoMesasPermitidos").Text = ""
        Assert.Equal({"Debe configurar el número máximo de opciones permitidas"}, Clic(frm, "btnProcesarConfiguracionMesas_Click"))
        ' Saving the limit leaves the service-tax box as the user left it (empty).
        Elemento(Of TextBox)(frm, "txt_valor_imp_Ser").Text = ""
        ' A maximum of 1 lets the test reach the limit with the one table added below.
        Elemento(Of TextBox)(frm, "tbxMaximoMesasPermitidos").Text = "1"
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "btnProcesarConfiguracionMesas_Click"))
        ' The service-tax box remains empty after this save, so this save does not refill it.
        Assert.Equal("", Elemento(Of TextBox)(frm, "txt_valor_imp_Ser").Text)

        ' Answers the table dialog twice: first with an empty name, which is refused, then with a
        ' name. The outer Clic returns both boxes in order, so the dialog stays open after the
        ' refusal.
        Dim nuevaMesa = Sub(d As Form)
                            If TypeOf d Is frmMesasES Then
                                d.BeginInvoke(New Action(Sub()
                                                             Elemento(Of ComboBox)(d, "CBUbicacion").SelectedValue = "PRINCIPAL"
                                                             Elemento(Of TextBox)(d, "tbxMesaId").Text = "7"
                                                             Elemento(Of TextBox)(d, "tbxMesaNombre").Text = ""
                                                             Invocar(d, "ProcesarToolStripMenuItem_Click", d, EventArgs.Empty)
                                                             Elemento(Of TextBox)(d, "tbxMesaNombre").Text = "Terraza 7"
                                                             Invocar(d, "ProcesarToolStripMenuItem_Click", d, EventArgs.Empty)
                                                         End Sub))
                            End If
                        End Sub
        Assert.Equal({"Ingrese un nombre para la mesa", "MENSAJE: Procesado Exitosamente"}, Clic(frm, "AñadirToolStripMenuItem_Click", alAbrir:=nuevaMesa))
        ' One row, because mesas_pv was emptied and the maximum allows only one table.
        Dim mesa = Filas(Elemento(Of DataGridView)(frm, "DGVMesas")).Single()
        Assert.Equal("Terraza 7", mesa.Cells(1).Value)

        ' The maximum (1) is reached: no new table.
        Assert.Equal({"El número máximo de opciones para el panel táctil se ha alcanzado."}, Clic(frm, "AñadirToolStripMenuItem_Click"))

        ' The selected row decides which table the edit option opens.
        Elemento(Of DataGridView)(frm, "DGVMesas").CurrentCell = mesa.Cells(0)
        Dim editar = Sub(d As Form)
                         If TypeOf d Is frmMesasES Then
                             d.BeginInvoke(New Action(Sub()
                                                          Assert.False(Elemento(Of TextBox)(d, "tbxMesaId").Enabled)
                                                          Elemento(Of TextBox)(d, "tbxMesaNombre").Text = "Terraza techada"
                                                          Elemento(Of CheckBox)(d, "chbxActivo").Checked = False
                                                          Invocar(d, "ProcesarToolStripMenuItem_Click", d, EventArgs.Empty)
                                                      End Sub))
                         End If
                     End Sub
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "EditarToolStripMenuItem_Click", alAbrir:=editar))
        frm.Dispose()
        ' The edit updated table 7 in place, and its unchecked Activo box is stored as 0.
        Assert.Equal("Terraza techada", Consultar("SELECT nom_mesa FROM mesas_pv WHERE id_cliente_ws = 5 AND id_mesa = 7"))
        Assert.Equal(0, CInt(Consultar("SELECT activo FROM mesas_pv WHERE id_cliente_ws = 5 AND id_mesa = 7")))
    End Sub

    <Fact>
    Public Sub ImpresoraSecundariaSeAgregaYSeEdita()
        Dim frm = Abrir(Of frmParametrosProductos)()
        ' Answers the printer dialog first without a name, which is refused, then with one, as in
        ' the table case.
        Dim nueva = Sub(d As Form)
                        If TypeOf d Is frmImpresoraSecundaria Then
                            d.BeginInvoke(New Action(Sub()
                                                         Elemento(Of ComboBox)(d, "CBUbicacion").SelectedValue = "PRINCIPAL"
                                                         Elemento(Of ComboBox)(d, "cb_tipo_print").SelectedItem = "IMPRESORA2"
                                                         Invocar(d, "ProcesarToolStripMenuItem_Click", d, EventArgs.Empty)
                                                         Elemento(Of TextBox)(d, "txtNombreImpresora").Text = "COCINA-CALIENTE"
                                                         Invocar(d, "ProcesarToolStripMenuItem_Click", d, EventArgs.Empty)
                                                     End Sub))
                        End If
                    End Sub
        Assert.Equal({"Ingrese un nombre para la impresora", "MENSAJE: Procesado Exitosamente"}, Clic(frm, "ToolStripMenuItem1_Click", alAbrir:=nueva))
        Dim grilla = Elemento(Of DataGridView)(frm, "DGVImpresoras")
        Dim impresora = Filas(grilla).Single()
        ' Cells 1, 2 and 5 hold the name, the location and the printer type chosen in the dialog.
        Assert.Equal({"COCINA-CALIENTE", "PRINCIPAL", "IMPRESORA2"}, {impresora.Cells(1).Value, impresora.Cells(2).Value, impresora.Cells(5).Value})

        ' Selecting the row tells the edit option which printer to open.
        grilla.CurrentCell = impresora.Cells(0)
        Dim editar = Sub(d As Form)
                         If TypeOf d Is frmImpresoraSecundaria Then
                             d.BeginInvoke(New Action(Sub()
                                                          Elemento(Of TextBox)(d, "txtNombreImpresora").Text = "COCINA-FRIA"
                                                          Elemento(Of CheckBox)(d, "chbCortarPapel").Checked = False
                                                          Invocar(d, "ProcesarToolStripMenuItem_Click", d, EventArgs.Empty)
                                                      End Sub))
                         End If
                     End Sub
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "ToolStripMenuItem2_Click", alAbrir:=editar))
        frm.Dispose()
        ' A count of 1 shows that the edit changed the existing printer rather than adding a
        ' second.
        Assert.Equal(1L, Consultar("SELECT COUNT(*) FROM impresoras_cliente WHERE id_cliente_ws = 5"))
        Assert.Equal("COCINA-FRIA", Consultar("SELECT nombre FROM impresoras_cliente WHERE id_cliente_ws = 5"))
        Assert.Equal(0, CInt(Consultar("SELECT cortar_papel FROM impresoras_cliente WHERE id_cliente_ws = 5")))
    End Sub

    <Fact>
    Public Sub ParametrosDePedidosDeRestauranteSeGuardanYSinDiasSeRechazan()
        ' A browser for the web version, stored before and not shown on this screen.
        Consultar("INSERT INTO configuracion_cliente_ws (id_cliente_ws, atributo, valor) VALUES (5, 'PedidosNavegadorParaVersionWeb', 'Chrome')")
        Dim frm = Abrir(Of frmParametrosPedidosRestaurante)()
        ' Nothing about days is stored for the company, since the constructor emptied its
        ' configuration, and the box shows 2.
        Assert.Equal("2", Elemento(Of TextBox)(frm, "tbxDiasPedidos").Text)
        Elemento(Of TextBox)(frm, "tbxDiasPedidos").Text = ""
        Assert.Equal({"Alerta: Ingrese una cantidad para los días de antigüedad en los pedidos"}, Clic(frm, "ProcesarToolStripMenuItem_Click"))
        Elemento(Of TextBox)(frm, "tbxDiasPedidos").Text = "5"
        Elemento(Of TextBox)(frm, "tbxSegundosRefresco").Text = "30"
        Elemento(Of CheckBox)(frm, "chkPermitirCambioEstado").Checked = True
        Elemento(Of CheckBox)(frm, "chkPermitirGuardarSinMesa").Checked = True
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "ProcesarToolStripMenuItem_Click"))
        frm.Dispose()
        ' Saving the screen keeps the browser setting it does not show.
        Assert.Equal("Chrome", Atributo("PedidosNavegadorParaVersionWeb"))

        Dim otra = Abrir(Of frmParametrosPedidosRestaurante)()
        Assert.Equal("5", Elemento(Of TextBox)(otra, "tbxDiasPedidos").Text)
        Assert.Equal("30", Elemento(Of TextBox)(otra, "tbxSegundosRefresco").Text)
        Assert.True(Elemento(Of CheckBox)(otra, "chkPermitirCambioEstadoDetalles").Checked)
        Assert.True(Elemento(Of CheckBox)(otra, "chkPermitirGuardarSinMesa").Checked)
        otra.Dispose()
    End Sub

    <Fact>
    Public Sub RomanaSePruebaSeGuardaYSeLeeAlReabrir()
        ' A network scale: counts who connects and answers its weight.
        Dim romana As New TcpListener(IPAddress.Loopback, 0)
        ' Port 0 lets the system pick a free port, which the next line reads back for the screen.
        romana.Start()
        Dim puerto = CType(romana.LocalEndpoint, IPEndPoint).Port
        ' Accepting starts before the screen connects, so the connection is caught. The Wait(5000)
        ' below fails the test if the screen never connected.
        Dim conectado = romana.AcceptTcpClientAsync()

        Dim frm = Abrir(Of frmConfiguracionRomanas)()
        Elemento(Of ComboBox)(frm, "CBUbicacLocaliza").SelectedValue = "PRINCIPAL"
        Elemento(Of TextBox)(frm, "txtDireccionIp").Text = "127.0.0.1"
        Elemento(Of TextBox)(frm, "txtPuerto").Text = puerto.ToString
        ' The screen shows what the scale had sent by the moment it connected (here: nothing yet).
        Dim recibido = Clic(frm, "btnTestComunicacion_Click")
        ' Only the box's opening words are compared, because the listener sends nothing.
        Assert.StartsWith("Haz recibido el siguiente emensaje : ", recibido.Single())
        Assert.True(conectado.Wait(5000))
        ' The accepted connection and the listener are closed before saving, since saving does not
        ' need the scale.
        conectado.Result.Close()
        romana.Stop()

        ' An address with a part above 255 is refused by the save.
        Elemento(Of TextBox)(frm, "txtDireccionIp").Text = "192.168.1.300"
        Assert.Equal({"Debe indicar una dirección IP válida para la romana"}, Clic(frm, "ProcesarToolStripMenuItem_Click"))
        Elemento(Of TextBox)(frm, "txtDireccionIp").Text = "127.0.0.1"
        Elemento(Of CheckBox)(frm, "CBIndActivo").Checked = True
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Clic(frm, "ProcesarToolStripMenuItem_Click"))
        frm.Dispose()

        Dim otra = Abrir(Of frmConfiguracionRomanas)()
        Assert.Equal("127.0.0.1", Elemento(Of TextBox)(otra, "txtDireccionIp").Text)
        ' The port picked by the system is stored and read back as text.
        Assert.Equal(puerto.ToString, Elemento(Of TextBox)(otra, "txtPuerto").Text)
        Assert.True(Elemento(Of CheckBox)(otra, "CBIndActivo").Checked)
        otra.Dispose()
    End Sub

    ''' <summary>
    ''' Disposes the screens and dialogs the test left open or hidden (a dialog ended with Hide() or
    ''' Close() is not disposed), so none is left for the finalizer.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Joins the forms still open with those recorded in vistos, skips the main menu by its
        ' Name, and removes duplicates. ToList() takes a copy, because disposing forms changes
        ' Application.OpenForms while it is being walked.
        For Each f In Application.OpenForms.Cast(Of Form).Concat(vistos).Where(Function(x) x.Name <> "MenuPrincipal").Distinct().ToList()
            If Not f.IsDisposed Then f.Dispose()
        Next
        ' vistos is Shared, so without this the next test would dispose this test's windows again.
        vistos.Clear()
    End Sub

End Class
