Imports System.Reflection
Imports ValraVo

''' <summary>
''' Area A21, event ticketing: the ticket office parameters (frmParametrosBoleterias: contract, logo
''' and background stored in the blob stand-in, colours, payment options, venues with their ticket
''' types and seats) and the programming of an event (frmBoleteriaEventos).
''' </summary>
Public Class BoleteriaTests

    ''' <summary>
    ''' Nine digits of the time down to the millisecond, taken once per test class instance, so that
    ''' names and codes differ from those of earlier runs in the same database. For example, at
    ''' 14:30:25.187 it is "143025187".
    ''' </summary>
    Private ReadOnly sufijo As String = DateTime.Now.ToString("HHmmssfff")

    Public Sub New()
        ' Mono's WCF client can wait forever for a reply when it runs under the WinForms
        ' synchronization context, so the screens here are driven without it.
        WindowsFormsSynchronizationContext.AutoInstall = False
        ' AutoInstall only stops a context from being installed later; this line also drops any
        ' context the test thread already carries.
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' The program's shared session values are set by reflection on the type found by name:
        ' client 1, which every SQL check below filters on, and user admin.
        Dim variables = GetType(Login).Assembly.GetType("ValraVo.VariablesLocales")
        variables.GetField("id_cliente_ws").SetValue(Nothing, 1)
        variables.GetField("Usuario").SetValue(Nothing, "admin")
    End Sub

    ''' <summary>
    ''' The form is shown inside Mensajes so that any message the screen raises while loading does
    ''' not stop the test; the texts it gathers are dropped here.
    ''' </summary>
    Private Shared Function Abrir(Of T As {Form, New})() As T
        Dim frm As New T()
        Mensajes(Sub() frm.Show())
        ' The venue e-mail is checked whenever the focus leaves it, even empty; a valid one keeps
        ' that question from interrupting the steps below.
        Elemento(Of TextBox)(frm, "txt_correo_lugar").Text = "lugar@example.test"
        Return frm
    End Function

    Private Shared Sub Texto(frm As Form, control As String, valor As String)
        Elemento(Of TextBox)(frm, control).Text = valor
    End Sub

    Private Shared Sub Clic(grilla As DataGridView, fila As Integer, frm As Form, manejador As String)
        ' The current cell goes on the row's first visible column, because a DataGridView refuses
        ' an invisible cell as current. The handler then gets column 0 and the row index, as a
        ' click on that row would give it.
        grilla.CurrentCell = grilla.Rows(fila).Cells(grilla.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index)
        Mensajes(Sub() Invocar(frm, manejador, grilla, New DataGridViewCellEventArgs(0, fila)))
    End Sub

    Private Shared Function Fila(grilla As DataGridView, columna As String, valor As String) As Integer
        ' Convert.ToString turns an empty or DBNull cell into "", so such a cell only matches an
        ' empty value. When no row matches, First throws and the test fails there.
        Return grilla.Rows.Cast(Of DataGridViewRow).First(Function(r) Convert.ToString(r.Cells(columna).Value) = valor).Index
    End Function

    ''' <summary>
    ''' A venue with a numbered ticket type of 10 rows x 20 seats, saved through the parameters screen.
    ''' </summary>
    Private Function GuardarLugar(frm As frmParametrosBoleterias, codigo As String, nombre As String, entrada As String) As List(Of String)
        ' Both id boxes are emptied before their save, so a second call on the same screen starts
        ' without the previous venue's or ticket type's id, just as the first call does.
        Texto(frm, "txt_id_localidad_Evento", "")
        Texto(frm, "txt_cod_localiza_evento", codigo)
        Texto(frm, "txt_nombre_lugar", nombre)
        Texto(frm, "txt_detalle_lugar", "Frente al parque")
        Texto(frm, "txt_correo_lugar", "lugar@example.test")
        Texto(frm, "txt_telefono_lugar", "22221111")
        Texto(frm, "TXT_persona_referencia", "Ana Vargas")
        Texto(frm, "TXT_horario_regular", "L-D 9:00 a 22:00")
        Elemento(Of CheckBox)(frm, "cbk_conf_loca_activo").Checked = True
        ' The venue's messages start the list and the ticket type's are added to its end, so a
        ' full success returns two "Procesado Exitosamente" texts, as the tests expect.
        Dim textos = Mensajes(Sub() Invocar(frm, "btn_conf_proce_lugar_Click", frm, EventArgs.Empty))
        Texto(frm, "txt_id_entrada", "")
        Texto(frm, "txt_codigo_producto", entrada)
        Texto(frm, "txt_descripcion_producto", "Platea " & nombre)
        Elemento(Of CheckBox)(frm, "CBK_is_numerada").Checked = True
        ' 10 rows of 20 seats give the 200 set as the maximum quantity. Row 11 falls outside this
        ' block, which UnAsientoFueraDelBloqueYUnCodigoDeLugarLargoSeRechazan relies on.
        Texto(frm, "txt_filas", "10")
        Texto(frm, "txt_asientos_filas", "20")
        Texto(frm, "TXT_cantidad_maximo", "200")
        Texto(frm, "txt_cantidad_minima", "1")
        Texto(frm, "txt_precio_sin_iva", "10000")
        Texto(frm, "txt_precio_promo_previo", "9000")
        Elemento(Of CheckBox)(frm, "CBK_activo_entrada").Checked = True
        Elemento(Of CheckBox)(frm, "cbk_facturacion_automatico").Checked = True
        textos.AddRange(Mensajes(Sub() Invocar(frm, "btn_conf_entradas_Click", frm, EventArgs.Empty)))
        Return textos
    End Function

    <Fact>
    Public Sub GuardaLosParametrosDeLaBoleteriaYLosLeeDeNuevo()
        Dim nombre = "Boleteria " & sufijo
        ' An 8 x 8 PNG in the temp folder, named with the suffix so that runs do not share the
        ' file.
        Dim imagen = IO.Path.Combine(IO.Path.GetTempPath(), "logo" & sufijo & ".png")
        Using bmp As New Drawing.Bitmap(8, 8)
            bmp.Save(imagen, Drawing.Imaging.ImageFormat.Png)
        End Using
        ' What btnSubirLogo / btnSubir_background do once the file is chosen.
        Dim urlLogo = Utils.SaveBlob(imagen, IO.Path.GetFileName(imagen), ".png", "1")
        ' The blob store must give back a URL that downloads to at least one byte before the
        ' screen is filled with it.
        Assert.NotEqual("", urlLogo)
        Assert.True(New Net.WebClient().DownloadData(urlLogo).Length > 0)

        Dim frm = Abrir(Of frmParametrosBoleterias)()
        Texto(frm, "txt_nombre_boleteria", nombre)
        Elemento(Of ComboBox)(frm, "CB_nom_localizacion").SelectedValue = "PRINCIPAL"
        Elemento(Of ComboBox)(frm, "txt_id_moneda").SelectedValue = "CRC"
        Texto(frm, "txt_descripcion", "Contrato aprobado")
        Texto(frm, "txt_correos_notificacciones_importantes", "avisos@example.test")
        Texto(frm, "TXT_tiempo_elimado_ordenes_en_horas", "24")
        Texto(frm, "TXT_gancia_fija_X_venta", "100")
        Texto(frm, "TXT_gancia_percentual_X_venta", "5")
        Texto(frm, "TXT_percentual_aumento_anual_X_venta", "3")
        ' The URL goes straight into the labels the upload buttons would fill, and the same URL
        ' serves as both logo and background.
        Elemento(Of Label)(frm, "lblTextoLogo").Text = urlLogo
        Elemento(Of Label)(frm, "lbltexto_background").Text = urlLogo
        ' The colours are set in the screen's private fields, where its colour picker would leave
        ' them, so no dialog opens.
        frm.GetType().GetField("vHexColor1", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, "#FF8000")
        frm.GetType().GetField("vHexColor2", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, "#0000FF")
        Elemento(Of CheckBox)(frm, "CBK_efectivo").Checked = True
        Elemento(Of CheckBox)(frm, "CBK_electronico").Checked = True
        Elemento(Of CheckBox)(frm, "chk_activo_contrato_bolete").Checked = True
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(frm, "btnProceContraFentabex_Click", frm, EventArgs.Empty)))
        ' The row reads URL|primary colour|cash|transfer|card|active. With cash and electronic
        ' checked and transfer left unchecked, this gives "|#FF8000|S|N|S|S" after the URL; only
        ' the first colour is checked here.
        Assert.Equal(urlLogo & "|#FF8000|S|N|S|S", Consultar("SELECT CONCAT(url_logo, '|', color_primario, '|', act_efectivo, '|', act_transferencia, '|', act_tarjeta, '|', activo) FROM eventos_contrato_fentabex WHERE id_cliente_ws = 1 AND nombre_boleteria = @p0", nombre))

        ' The payment options of the ticket office, from its link.
        Mensajes(Sub() Invocar(frm, "lbl_hiper_efectivo_LinkClicked", frm, Nothing), DialogResult.OK,
                 Sub(f)
                     If TypeOf f Is frmOpcionesCobroPortalesWeb Then
                         ' BeginInvoke queues the steps on the new form's thread, so they run once
                         ' the form is up and its message loop takes them. Close then ends the
                         ' form, so the link's handler can return.
                         f.BeginInvoke(New Action(Sub()
                                                      Elemento(Of TextBox)(f, "txt_indicaciones_act_efectivo_encabezado").Text = "Pague en boletería"
                                                      Invocar(f, "ProcesarToolStripMenuItem_Click", f, EventArgs.Empty)
                                                      f.Close()
                                                  End Sub))
                     End If
                 End Sub)
        ' The text must be saved under the ticket office's name and the BOLETERIA portal type.
        Assert.Equal("Pague en boletería", Consultar("SELECT indicaciones_act_efectivo_encabezado FROM opciones_cobro_portales_web WHERE id_cliente_ws = 1 AND tipo_portal_web = 'BOLETERIA' AND nombre_portal = @p0", nombre))
        frm.Close()

        ' Read back: a new screen lists the contract and a click loads it.
        Dim otra = Abrir(Of frmParametrosBoleterias)()
        Dim grilla = Elemento(Of DataGridView)(otra, "DGVBoleterias")
        ' The row is found by the ticket office's name, since the grid can also hold offices from
        ' earlier runs.
        Clic(grilla, Fila(grilla, "nombre_boleteria", nombre), otra, "DGVBoleterias_CellClick")
        Assert.Equal("Contrato aprobado", Elemento(Of TextBox)(otra, "txt_descripcion").Text)
        Assert.True(Elemento(Of CheckBox)(otra, "CBK_efectivo").Checked)
        ' Transfer was never checked, so this shows the loaded boxes follow the saved row rather
        ' than all coming up checked.
        Assert.False(Elemento(Of CheckBox)(otra, "CBK_tranferencia").Checked)
        Assert.Equal(urlLogo, Elemento(Of Label)(otra, "lblTextoLogo").Text)
        otra.Close()
    End Sub

    <Fact>
    Public Sub ProgramaUnEventoEnUnoDeDosLugaresConSuConfiguracionDeAsientos()
        ' The last two digits of the milliseconds keep venue codes at three characters, e.g. "A87"
        ' at .187; venues A and B share the digits and differ by letter. The five-character
        ' "LARGO" is refused further down.
        Dim lugarA = "A" & sufijo.Substring(7, 2)
        Dim lugarB = "B" & sufijo.Substring(7, 2)
        Dim entradaA = "EA" & sufijo
        ' The ticket is invoiced with a PV product whose VAT is the general 13 %.
        Consultar("INSERT INTO productos_pv_impuestos (id_cliente_ws, codigo_producto, id_impuesto, codigo_tarifa_iva, activo) VALUES (1, @p0, '01', '08', 'S')", entradaA)
        Dim parametros = Abrir(Of frmParametrosBoleterias)()
        ' Each GuardarLugar call yields one message for the venue and one for its ticket type.
        Assert.Equal({"MENSAJE: Procesado Exitosamente", "MENSAJE: Procesado Exitosamente"}, GuardarLugar(parametros, lugarA, "Teatro " & sufijo, entradaA))
        Assert.Equal({"MENSAJE: Procesado Exitosamente", "MENSAJE: Procesado Exitosamente"}, GuardarLugar(parametros, lugarB, "Estadio " & sufijo, "EB" & sufijo))
        ' The venue's seat 3-5 of the ticket type is switched off.
        Texto(parametros, "txt_cod_localiza_evento", lugarA)
        ' Venue and ticket type are picked by code before seat 3-5 is switched off, so the seat
        ' goes to venue A's ticket type.
        Texto(parametros, "txt_codigo_producto", entradaA)
        Texto(parametros, "TXT_fila_sola", "3")
        Texto(parametros, "txt_asiento_solo", "5")
        Elemento(Of CheckBox)(parametros, "CBK_Activo_asiento_apagado").Checked = True
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(parametros, "btn_descativar_asiento_especifico_Click", parametros, EventArgs.Empty)))
        parametros.Close()

        Dim eventos = Abrir(Of frmBoleteriaEventos)()
        Dim lugares = Elemento(Of DataGridView)(eventos, "DGV_Config_lugares")
        ' Venue B need only appear in the list; the event is programmed in venue A, the one that
        ' carries the switched-off seat.
        Assert.Contains(lugarB, lugares.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells("cod_localiza_evento").Value)))
        Clic(lugares, Fila(lugares, "cod_localiza_evento", lugarA), eventos, "DGV_Config_lugares_CellClick_1")
        Assert.Equal("Teatro " & sufijo, Elemento(Of TextBox)(eventos, "txt_nombre_lugar").Text)
        Texto(eventos, "txt_nombre_evento", "Concierto " & sufijo)
        Texto(eventos, "txt_descripcion_evento", "Orquesta sinfónica")
        ' The pickers carry the hour on a 12-hour clock and the combos carry the half of the day.
        ' So 7:30 with PM must be stored as 19:30, which DATE_FORMAT with %h and %p prints back as
        ' 07:30 PM.
        Elemento(Of DateTimePicker)(eventos, "DTPFechaIni").Value = New DateTime(2027, 3, 20, 7, 30, 0)
        Elemento(Of ComboBox)(eventos, "dtFechaInicioAMPM").SelectedItem = "PM"
        Elemento(Of DateTimePicker)(eventos, "DTPFechaFin").Value = New DateTime(2027, 3, 20, 10, 0, 0)
        Elemento(Of ComboBox)(eventos, "dtFechaFinAMPM").SelectedItem = "PM"
        Elemento(Of DateTimePicker)(eventos, "DTPfecha_publicacion").Value = New DateTime(2027, 2, 1, 8, 0, 0)
        Elemento(Of ComboBox)(eventos, "dtFechaPublicacionAMPM").SelectedItem = "AM"
        Texto(eventos, "TXT_tiempo_comer_min", "30")
        Elemento(Of CheckBox)(eventos, "chk_activo_contrato_bolete").Checked = True
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(eventos, "btnProceEvento_Click", eventos, EventArgs.Empty)))
        ' The screen fills the event id after the save; that id and the venue code pick out the
        ' stored row.
        Dim idEvento = Elemento(Of TextBox)(eventos, "txt_id_evento").Text
        Assert.Equal("20/03/2027 07:30 PM", Consultar("SELECT DATE_FORMAT(fecha_inicio, '%d/%m/%Y %h:%i %p') FROM eventos_confi WHERE id_evento = @p0 AND cod_localiza_evento = @p1", idEvento, lugarA))

        ' The event took the venue's ticket type and seats; one more seat is switched off for it.
        Elemento(Of TabControl)(eventos, "TabControl1").SelectedIndex = 1
        Dim entradas = Elemento(Of DataGridView)(eventos, "DGV_entradas_evento")
        Clic(entradas, Fila(entradas, "codigo_producto", entradaA), eventos, "DGV_entradas_evento_CellClick")
        ' The ticket's price without VAT is 10000 and the product carries the 13 % rate inserted
        ' above, so the final price is 10000 x 1.13 = 11300.00. The comma is replaced so that
        ' either decimal separator of the culture passes.
        Assert.Equal("11300.00", Elemento(Of Label)(eventos, "lbl_precio_final").Text.Replace(",", "."))
        Texto(eventos, "TXT_fila_sola", "2")
        Texto(eventos, "txt_asiento_solo", "7")
        Elemento(Of CheckBox)(eventos, "CBK_Activo_asiento_apagado").Checked = True
        Assert.Equal({"MENSAJE: Procesado Exitosamente"}, Mensajes(Sub() Invocar(eventos, "btn_descativar_asiento_especifico_Click", eventos, EventArgs.Empty)))
        Dim apagados = Elemento(Of DataGridView)(eventos, "DGV_Asientos_apagados")
        ' Both seats must be listed: 2-7, switched off for the event, and 3-5, which the event
        ' took from the venue. Sorted as text, "2-7" comes first.
        Assert.Equal({"2-7", "3-5"}, apagados.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("filas").Value.ToString() & "-" & r.Cells("asientos_filas").Value.ToString()).OrderBy(Function(s) s))
        eventos.Close()

        ' Read back in a new screen.
        Dim otra = Abrir(Of frmBoleteriaEventos)()
        Dim lista = Elemento(Of DataGridView)(otra, "DGVBoleterias")
        Clic(lista, Fila(lista, "id_evento", idEvento), otra, "DGVBoleterias_CellClick")
        Assert.Equal("Concierto " & sufijo, Elemento(Of TextBox)(otra, "txt_nombre_evento").Text)
        Assert.Equal(lugarA, Elemento(Of TextBox)(otra, "txt_cod_localiza_evento").Text)
        ' The combo must come back as PM, so the half of the day is also read back from the stored
        ' start.
        Assert.Equal("PM", Elemento(Of ComboBox)(otra, "dtFechaInicioAMPM").Text)
        otra.Close()
    End Sub

    <Fact>
    Public Sub UnEventoQueTerminaAntesDeEmpezarNoSeGuarda()
        Dim lugar = "C" & sufijo.Substring(7, 2)
        Dim parametros = Abrir(Of frmParametrosBoleterias)()
        GuardarLugar(parametros, lugar, "Sala " & sufijo, "EC" & sufijo)
        parametros.Close()
        Dim eventos = Abrir(Of frmBoleteriaEventos)()
        Dim lugares = Elemento(Of DataGridView)(eventos, "DGV_Config_lugares")
        Clic(lugares, Fila(lugares, "cod_localiza_evento", lugar), eventos, "DGV_Config_lugares_CellClick_1")
        Texto(eventos, "txt_nombre_evento", "Mal fechado " & sufijo)
        Texto(eventos, "txt_descripcion_evento", "Termina antes")
        ' The end, at 6 PM, falls two hours before the start, at 8 PM, on the same day.
        Elemento(Of DateTimePicker)(eventos, "DTPFechaIni").Value = New DateTime(2027, 3, 21, 8, 0, 0)
        Elemento(Of ComboBox)(eventos, "dtFechaInicioAMPM").SelectedItem = "PM"
        Elemento(Of DateTimePicker)(eventos, "DTPFechaFin").Value = New DateTime(2027, 3, 21, 6, 0, 0)
        Elemento(Of ComboBox)(eventos, "dtFechaFinAMPM").SelectedItem = "PM"
        ' The screen answers with its general error text, so the count below, showing nothing was
        ' stored, is what proves the event was refused.
        Assert.Equal({"ERROR: Favor comunicarse con el area de Tecnología"}, Mensajes(Sub() Invocar(eventos, "btnProceEvento_Click", eventos, EventArgs.Empty)))
        ' COUNT(*) comes back as a 64-bit value, hence the conversion before comparing with 0L.
        Assert.Equal(0L, Convert.ToInt64(Consultar("SELECT COUNT(*) FROM eventos_confi WHERE nombre = @p0", "Mal fechado " & sufijo)))
        eventos.Close()
    End Sub

    <Fact>
    Public Sub UnAsientoFueraDelBloqueYUnCodigoDeLugarLargoSeRechazan()
        Dim lugar = "D" & sufijo.Substring(7, 2)
        Dim parametros = Abrir(Of frmParametrosBoleterias)()
        GuardarLugar(parametros, lugar, "Auditorio " & sufijo, "ED" & sufijo)
        ' Row 11 lies outside the venue's 10 rows, so switching off seat 11-1 must fail.
        Texto(parametros, "TXT_fila_sola", "11")
        Texto(parametros, "txt_asiento_solo", "1")
        Elemento(Of CheckBox)(parametros, "CBK_Activo_asiento_apagado").Checked = True
        Assert.Equal({"ERROR: Favor comunicarse con el area de Tecnología"}, Mensajes(Sub() Invocar(parametros, "btn_descativar_asiento_especifico_Click", parametros, EventArgs.Empty)))
        ' Only the first message, the venue's, is checked: the five-character code is refused
        ' there. What the ticket type save answers afterwards is not asserted.
        Assert.Equal({"ERROR: Favor comunicarse con el area de Tecnología"}, GuardarLugar(parametros, "LARGO", "Otro " & sufijo, "EL" & sufijo).Take(1))
        parametros.Close()
    End Sub

    <Fact>
    Public Sub ConUnContratoActivoElMenuProgramacionEventosAbreLaPantalla()
        ' The active contract is made by calling the stored procedure directly, with a name
        ' carrying the suffix, so the menu finds one without going through the parameters screen.
        Consultar("CALL ProcesoEventosContratoFentabex(1, @p0, 'PRINCIPAL', 'Contrato', 0, 0, 0, 'CRC', 'avisos@example.test', '', '', '', '', '', '', '', '', '', '', '1', '0', '0', 24, '1', 'admin', '')", "Menu " & sufijo)
        Dim visible As Boolean = False
        Dim abierta As Form = Nothing
        Assert.Null(ConElMenu("1", "admin", "admin123",
                              Sub(menu)
                                  Dim opcion = Elemento(Of ToolStripMenuItem)(menu, "ProgramaciónEventosToolStripMenuItem")
                                  ' Available is read before the click, so the test covers both
                                  ' that the option is offered to this user and that clicking it
                                  ' leaves a frmBoleteriaEventos open.
                                  visible = opcion.Available
                                  opcion.PerformClick()
                                  abierta = Application.OpenForms.OfType(Of frmBoleteriaEventos)().FirstOrDefault()
                              End Sub))
        Assert.True(visible)
        Assert.NotNull(abierta)
    End Sub

End Class
