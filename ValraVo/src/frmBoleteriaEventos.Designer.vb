Partial Class frmBoleteriaEventos
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBoleteriaEventos))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txt_cod_localiza_evento_afuera = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.DTPfecha_publicacion = New System.Windows.Forms.DateTimePicker()
        Me.DTPFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.DTPFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txt_id_evento = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txt_descripcion_evento = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_nombre_evento = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chk_activo_contrato_bolete = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lbl_ruta_imagen_evento = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pick_imagen_evento = New System.Windows.Forms.PictureBox()
        Me.lbl_texto_imagen_evento = New System.Windows.Forms.Label()
        Me.btnSubir_background = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.CBK_is_todo_el_dia = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TXT_tiempo_comer_min = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DGV_Config_lugares = New System.Windows.Forms.DataGridView()
        Me.DGVBoleterias = New System.Windows.Forms.DataGridView()
        Me.btnProceEvento = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.TXT_horario_regular = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TXT_persona_referencia = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txt_telefono_lugar = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txt_correo_lugar = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.btn_conf_proce_lugar = New System.Windows.Forms.Button()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.txt_longitud_localidad_Evento = New System.Windows.Forms.TextBox()
        Me.txt_latitud_localidad_Evento = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txt_url_ruta_maps = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TXT_url_ruta_waze = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txt_url_web_lugar = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.lbl_ruta_url_imagen_lugar = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Picture_url_imagen_lugar = New System.Windows.Forms.PictureBox()
        Me.btn_url_imagen_lugar = New System.Windows.Forms.Button()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lbl_url_imagen_lugar = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.DGV_Asientos_apagados = New System.Windows.Forms.DataGridView()
        Me.TXT_fila_sola = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txt_asiento_solo = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.btn_descativar_asiento_especifico = New System.Windows.Forms.Button()
        Me.CBK_Activo_asiento_apagado = New System.Windows.Forms.CheckBox()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.btn_momento_facturacion = New System.Windows.Forms.Button()
        Me.cbk_facturacion_automatico = New System.Windows.Forms.CheckBox()
        Me.cbk_facturacion_manual = New System.Windows.Forms.CheckBox()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.CBK_Ninguno_masivo = New System.Windows.Forms.CheckBox()
        Me.btn_desactivar_activar_pares = New System.Windows.Forms.Button()
        Me.cbk_asientos_impares = New System.Windows.Forms.CheckBox()
        Me.cbk_asientos_pares = New System.Windows.Forms.CheckBox()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.lbl_precio_final = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.txt_cantidad_minima = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txt_precio_promo_previo = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txt_precio_sin_iva = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.btn_conf_entradas = New System.Windows.Forms.Button()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.CBK_activo_entrada = New System.Windows.Forms.CheckBox()
        Me.txt_id_entrada = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.TXT_cantidad_maximo = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.txt_filas = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txt_asientos_filas = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.CBK_is_numerada = New System.Windows.Forms.CheckBox()
        Me.txt_descripcion_producto = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txt_codigo_producto = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.DGV_entradas_evento = New System.Windows.Forms.DataGridView()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.lbl_ruta_url_imagen_detalle = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.pic_url_imagen_detalle = New System.Windows.Forms.PictureBox()
        Me.btn_url_imagen_detalle = New System.Windows.Forms.Button()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.lbl_url_imagen_detalle = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.txt_id_localidad_Evento = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txt_cod_localiza_evento = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txt_detalle_lugar = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cbk_conf_loca_activo = New System.Windows.Forms.CheckBox()
        Me.txt_nombre_lugar = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.dtFechaInicioAMPM = New System.Windows.Forms.ComboBox()
        Me.dtFechaFinAMPM = New System.Windows.Forms.ComboBox()
        Me.dtFechaPublicacionAMPM = New System.Windows.Forms.ComboBox()
        Me.MenuCategorias.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.pick_imagen_evento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.DGV_Config_lugares, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVBoleterias, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        CType(Me.Picture_url_imagen_lugar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        CType(Me.DGV_Asientos_apagados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        CType(Me.DGV_entradas_evento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox26.SuspendLayout()
        CType(Me.pic_url_imagen_detalle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(1098, 24)
        Me.MenuCategorias.TabIndex = 1
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(6, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1080, 636)
        Me.TabControl1.TabIndex = 17
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.DGV_Config_lugares)
        Me.TabPage2.Controls.Add(Me.DGVBoleterias)
        Me.TabPage2.Controls.Add(Me.btnProceEvento)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1072, 610)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Configuración Eventos ( Lugar )"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(23, 491)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(393, 13)
        Me.Label7.TabIndex = 59
        Me.Label7.Text = "Se muestran los eventos activos.       |    Presione doble click en el even" &
    "to a editar"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(23, 474)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(236, 13)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "PARA UN EVENTO VIGENTE O ACTIVO"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txt_cod_localiza_evento_afuera)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.GroupBox11)
        Me.GroupBox2.Controls.Add(Me.txt_id_evento)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.chk_activo_contrato_bolete)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.GroupBox9)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 153)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(731, 318)
        Me.GroupBox2.TabIndex = 57
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Detalles adicionales"
        '
        'txt_cod_localiza_evento_afuera
        '
        Me.txt_cod_localiza_evento_afuera.Location = New System.Drawing.Point(337, 19)
        Me.txt_cod_localiza_evento_afuera.MaxLength = 4
        Me.txt_cod_localiza_evento_afuera.Name = "txt_cod_localiza_evento_afuera"
        Me.txt_cod_localiza_evento_afuera.Size = New System.Drawing.Size(73, 20)
        Me.txt_cod_localiza_evento_afuera.TabIndex = 58
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(226, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 13)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "Codigo Localización:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(68, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "ID Evento"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.dtFechaPublicacionAMPM)
        Me.GroupBox11.Controls.Add(Me.dtFechaFinAMPM)
        Me.GroupBox11.Controls.Add(Me.dtFechaInicioAMPM)
        Me.GroupBox11.Controls.Add(Me.DTPfecha_publicacion)
        Me.GroupBox11.Controls.Add(Me.DTPFechaFin)
        Me.GroupBox11.Controls.Add(Me.DTPFechaIni)
        Me.GroupBox11.Controls.Add(Me.Label18)
        Me.GroupBox11.Controls.Add(Me.Label25)
        Me.GroupBox11.Controls.Add(Me.Label19)
        Me.GroupBox11.Location = New System.Drawing.Point(421, 45)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(303, 138)
        Me.GroupBox11.TabIndex = 40
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Fechas del evento"
        '
        'DTPfecha_publicacion
        '
        Me.DTPfecha_publicacion.CustomFormat = "dd/MM/yyyy hh:mm"
        Me.DTPfecha_publicacion.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPfecha_publicacion.Location = New System.Drawing.Point(109, 77)
        Me.DTPfecha_publicacion.Name = "DTPfecha_publicacion"
        Me.DTPfecha_publicacion.Size = New System.Drawing.Size(129, 20)
        Me.DTPfecha_publicacion.TabIndex = 59
        '
        'DTPFechaFin
        '
        Me.DTPFechaFin.CustomFormat = "dd/MM/yyyy hh:mm"
        Me.DTPFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFechaFin.Location = New System.Drawing.Point(109, 51)
        Me.DTPFechaFin.Name = "DTPFechaFin"
        Me.DTPFechaFin.Size = New System.Drawing.Size(129, 20)
        Me.DTPFechaFin.TabIndex = 58
        '
        'DTPFechaIni
        '
        Me.DTPFechaIni.CustomFormat = "dd/MM/yyyy hh:mm"
        Me.DTPFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFechaIni.Location = New System.Drawing.Point(109, 23)
        Me.DTPFechaIni.Name = "DTPFechaIni"
        Me.DTPFechaIni.Size = New System.Drawing.Size(129, 20)
        Me.DTPFechaIni.TabIndex = 57
        Me.DTPFechaIni.Value = New Date(2020, 10, 15, 1, 34, 0, 0)
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 79)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(94, 13)
        Me.Label18.TabIndex = 54
        Me.Label18.Text = "Fecha publicación"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(52, 53)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(51, 13)
        Me.Label25.TabIndex = 52
        Me.Label25.Text = "Fecha fin"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(39, 25)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 13)
        Me.Label19.TabIndex = 50
        Me.Label19.Text = "Fecha inicio"
        '
        'txt_id_evento
        '
        Me.txt_id_evento.BackColor = System.Drawing.SystemColors.Window
        Me.txt_id_evento.Location = New System.Drawing.Point(127, 19)
        Me.txt_id_evento.Name = "txt_id_evento"
        Me.txt_id_evento.ReadOnly = True
        Me.txt_id_evento.Size = New System.Drawing.Size(64, 20)
        Me.txt_id_evento.TabIndex = 42
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt_descripcion_evento)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txt_nombre_evento)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 45)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(409, 138)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Datos generales del evento"
        '
        'txt_descripcion_evento
        '
        Me.txt_descripcion_evento.Location = New System.Drawing.Point(121, 64)
        Me.txt_descripcion_evento.MaxLength = 2500
        Me.txt_descripcion_evento.Multiline = True
        Me.txt_descripcion_evento.Name = "txt_descripcion_evento"
        Me.txt_descripcion_evento.Size = New System.Drawing.Size(284, 68)
        Me.txt_descripcion_evento.TabIndex = 40
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 13)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "Descripción evento:"
        '
        'txt_nombre_evento
        '
        Me.txt_nombre_evento.Location = New System.Drawing.Point(121, 21)
        Me.txt_nombre_evento.MaxLength = 250
        Me.txt_nombre_evento.Name = "txt_nombre_evento"
        Me.txt_nombre_evento.Size = New System.Drawing.Size(284, 20)
        Me.txt_nombre_evento.TabIndex = 33
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 13)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Nombre del evento:"
        '
        'chk_activo_contrato_bolete
        '
        Me.chk_activo_contrato_bolete.AutoSize = True
        Me.chk_activo_contrato_bolete.Location = New System.Drawing.Point(618, 22)
        Me.chk_activo_contrato_bolete.Name = "chk_activo_contrato_bolete"
        Me.chk_activo_contrato_bolete.Size = New System.Drawing.Size(92, 17)
        Me.chk_activo_contrato_bolete.TabIndex = 0
        Me.chk_activo_contrato_bolete.Text = "Evento activo"
        Me.chk_activo_contrato_bolete.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 189)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(409, 126)
        Me.GroupBox3.TabIndex = 39
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Imagen PROMO evento"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lbl_ruta_imagen_evento)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.pick_imagen_evento)
        Me.GroupBox5.Controls.Add(Me.lbl_texto_imagen_evento)
        Me.GroupBox5.Controls.Add(Me.btnSubir_background)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(382, 94)
        Me.GroupBox5.TabIndex = 41
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Imagen a mostrar el evento"
        '
        'lbl_ruta_imagen_evento
        '
        Me.lbl_ruta_imagen_evento.Enabled = False
        Me.lbl_ruta_imagen_evento.ForeColor = System.Drawing.Color.Black
        Me.lbl_ruta_imagen_evento.Location = New System.Drawing.Point(132, 41)
        Me.lbl_ruta_imagen_evento.Name = "lbl_ruta_imagen_evento"
        Me.lbl_ruta_imagen_evento.Size = New System.Drawing.Size(237, 18)
        Me.lbl_ruta_imagen_evento.TabIndex = 49
        Me.lbl_ruta_imagen_evento.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(129, 62)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(82, 13)
        Me.Label12.TabIndex = 48
        Me.Label12.Text = "Imagen Evento:"
        '
        'pick_imagen_evento
        '
        Me.pick_imagen_evento.BackColor = System.Drawing.Color.Transparent
        Me.pick_imagen_evento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pick_imagen_evento.ImageLocation = ""
        Me.pick_imagen_evento.Location = New System.Drawing.Point(10, 18)
        Me.pick_imagen_evento.Name = "pick_imagen_evento"
        Me.pick_imagen_evento.Size = New System.Drawing.Size(109, 68)
        Me.pick_imagen_evento.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pick_imagen_evento.TabIndex = 52
        Me.pick_imagen_evento.TabStop = False
        '
        'lbl_texto_imagen_evento
        '
        Me.lbl_texto_imagen_evento.Enabled = False
        Me.lbl_texto_imagen_evento.ForeColor = System.Drawing.Color.Black
        Me.lbl_texto_imagen_evento.Location = New System.Drawing.Point(219, 62)
        Me.lbl_texto_imagen_evento.Name = "lbl_texto_imagen_evento"
        Me.lbl_texto_imagen_evento.Size = New System.Drawing.Size(130, 13)
        Me.lbl_texto_imagen_evento.TabIndex = 51
        Me.lbl_texto_imagen_evento.Text = "Sin background"
        '
        'btnSubir_background
        '
        Me.btnSubir_background.Location = New System.Drawing.Point(177, 13)
        Me.btnSubir_background.Name = "btnSubir_background"
        Me.btnSubir_background.Size = New System.Drawing.Size(123, 23)
        Me.btnSubir_background.TabIndex = 50
        Me.btnSubir_background.Text = "Subir Imagen"
        Me.btnSubir_background.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(130, 79)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(195, 9)
        Me.Label14.TabIndex = 49
        Me.Label14.Text = "La imagen debe medir 1440 por 800 píxeles."
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.CBK_is_todo_el_dia)
        Me.GroupBox9.Controls.Add(Me.Label27)
        Me.GroupBox9.Controls.Add(Me.TXT_tiempo_comer_min)
        Me.GroupBox9.Location = New System.Drawing.Point(421, 190)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(303, 125)
        Me.GroupBox9.TabIndex = 44
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Detalles adicionales"
        '
        'CBK_is_todo_el_dia
        '
        Me.CBK_is_todo_el_dia.AutoSize = True
        Me.CBK_is_todo_el_dia.Location = New System.Drawing.Point(123, 60)
        Me.CBK_is_todo_el_dia.Name = "CBK_is_todo_el_dia"
        Me.CBK_is_todo_el_dia.Size = New System.Drawing.Size(90, 17)
        Me.CBK_is_todo_el_dia.TabIndex = 51
        Me.CBK_is_todo_el_dia.Text = "Es todo el dia"
        Me.CBK_is_todo_el_dia.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(78, 25)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(113, 13)
        Me.Label27.TabIndex = 56
        Me.Label27.Text = "Tiempo comer minutos"
        '
        'TXT_tiempo_comer_min
        '
        Me.TXT_tiempo_comer_min.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_tiempo_comer_min.Location = New System.Drawing.Point(193, 22)
        Me.TXT_tiempo_comer_min.MaxLength = 4
        Me.TXT_tiempo_comer_min.Name = "TXT_tiempo_comer_min"
        Me.TXT_tiempo_comer_min.Size = New System.Drawing.Size(64, 20)
        Me.TXT_tiempo_comer_min.TabIndex = 42
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(17, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(167, 13)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "PARA UN EVENTO NUEVO "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(783, 13)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "Elija una de las localidades PRE CONFIGURADAS por los administradores.       |    P" &
    "resione el botón de ""CREAR EVENTO APARTIR DE ESTA CONFIGURACIÓN"" "
        '
        'DGV_Config_lugares
        '
        Me.DGV_Config_lugares.AllowUserToAddRows = False
        Me.DGV_Config_lugares.AllowUserToDeleteRows = False
        Me.DGV_Config_lugares.AllowUserToOrderColumns = True
        Me.DGV_Config_lugares.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_Config_lugares.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_Config_lugares.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGV_Config_lugares.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Config_lugares.Location = New System.Drawing.Point(20, 43)
        Me.DGV_Config_lugares.Name = "DGV_Config_lugares"
        Me.DGV_Config_lugares.ReadOnly = True
        Me.DGV_Config_lugares.Size = New System.Drawing.Size(1035, 96)
        Me.DGV_Config_lugares.TabIndex = 45
        '
        'DGVBoleterias
        '
        Me.DGVBoleterias.AllowUserToAddRows = False
        Me.DGVBoleterias.AllowUserToDeleteRows = False
        Me.DGVBoleterias.AllowUserToOrderColumns = True
        Me.DGVBoleterias.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVBoleterias.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVBoleterias.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVBoleterias.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVBoleterias.Location = New System.Drawing.Point(20, 508)
        Me.DGVBoleterias.Name = "DGVBoleterias"
        Me.DGVBoleterias.ReadOnly = True
        Me.DGVBoleterias.Size = New System.Drawing.Size(1035, 96)
        Me.DGVBoleterias.TabIndex = 32
        '
        'btnProceEvento
        '
        Me.btnProceEvento.Location = New System.Drawing.Point(773, 165)
        Me.btnProceEvento.Name = "btnProceEvento"
        Me.btnProceEvento.Size = New System.Drawing.Size(282, 23)
        Me.btnProceEvento.TabIndex = 31
        Me.btnProceEvento.Text = "Procesar"
        Me.btnProceEvento.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TabControl2)
        Me.TabPage1.Controls.Add(Me.GroupBox14)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1072, 610)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Configuración Entradas"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Location = New System.Drawing.Point(6, 89)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(1060, 515)
        Me.TabControl2.TabIndex = 42
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox15)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1052, 489)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Configuraciones generales del lugar"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.GroupBox19)
        Me.GroupBox15.Controls.Add(Me.btn_conf_proce_lugar)
        Me.GroupBox15.Controls.Add(Me.GroupBox16)
        Me.GroupBox15.Controls.Add(Me.GroupBox18)
        Me.GroupBox15.Location = New System.Drawing.Point(11, 6)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(1030, 477)
        Me.GroupBox15.TabIndex = 41
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Generalidades del Lugar"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.GroupBox20)
        Me.GroupBox19.Controls.Add(Me.TXT_persona_referencia)
        Me.GroupBox19.Controls.Add(Me.Label40)
        Me.GroupBox19.Controls.Add(Me.txt_telefono_lugar)
        Me.GroupBox19.Controls.Add(Me.Label41)
        Me.GroupBox19.Controls.Add(Me.txt_correo_lugar)
        Me.GroupBox19.Controls.Add(Me.Label42)
        Me.GroupBox19.Location = New System.Drawing.Point(404, 133)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(392, 210)
        Me.GroupBox19.TabIndex = 50
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Datos de contacto del lugar del evento ( donde se realiza el evento)"
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.TXT_horario_regular)
        Me.GroupBox20.Controls.Add(Me.Label36)
        Me.GroupBox20.Location = New System.Drawing.Point(6, 109)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(380, 95)
        Me.GroupBox20.TabIndex = 49
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Horarios del Lugar "
        '
        'TXT_horario_regular
        '
        Me.TXT_horario_regular.Location = New System.Drawing.Point(6, 47)
        Me.TXT_horario_regular.MaxLength = 250
        Me.TXT_horario_regular.Name = "TXT_horario_regular"
        Me.TXT_horario_regular.Size = New System.Drawing.Size(368, 20)
        Me.TXT_horario_regular.TabIndex = 59
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(17, 33)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(172, 13)
        Me.Label36.TabIndex = 58
        Me.Label36.Text = "Horario regular del establecimiento:"
        '
        'TXT_persona_referencia
        '
        Me.TXT_persona_referencia.Location = New System.Drawing.Point(103, 63)
        Me.TXT_persona_referencia.MaxLength = 250
        Me.TXT_persona_referencia.Name = "TXT_persona_referencia"
        Me.TXT_persona_referencia.Size = New System.Drawing.Size(283, 20)
        Me.TXT_persona_referencia.TabIndex = 39
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(0, 65)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(99, 13)
        Me.Label40.TabIndex = 38
        Me.Label40.Text = "Persona referencia:"
        '
        'txt_telefono_lugar
        '
        Me.txt_telefono_lugar.Location = New System.Drawing.Point(103, 40)
        Me.txt_telefono_lugar.MaxLength = 500
        Me.txt_telefono_lugar.Name = "txt_telefono_lugar"
        Me.txt_telefono_lugar.Size = New System.Drawing.Size(283, 20)
        Me.txt_telefono_lugar.TabIndex = 37
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(21, 43)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(78, 13)
        Me.Label41.TabIndex = 36
        Me.Label41.Text = "Teléfono lugar:"
        '
        'txt_correo_lugar
        '
        Me.txt_correo_lugar.Location = New System.Drawing.Point(103, 17)
        Me.txt_correo_lugar.MaxLength = 500
        Me.txt_correo_lugar.Name = "txt_correo_lugar"
        Me.txt_correo_lugar.Size = New System.Drawing.Size(283, 20)
        Me.txt_correo_lugar.TabIndex = 35
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(34, 20)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(67, 13)
        Me.Label42.TabIndex = 34
        Me.Label42.Text = "Correo lugar:"
        '
        'btn_conf_proce_lugar
        '
        Me.btn_conf_proce_lugar.Location = New System.Drawing.Point(938, 448)
        Me.btn_conf_proce_lugar.Name = "btn_conf_proce_lugar"
        Me.btn_conf_proce_lugar.Size = New System.Drawing.Size(75, 23)
        Me.btn_conf_proce_lugar.TabIndex = 43
        Me.btn_conf_proce_lugar.Text = "Procesar"
        Me.btn_conf_proce_lugar.UseVisualStyleBackColor = True
        Me.btn_conf_proce_lugar.Visible = False
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.GroupBox17)
        Me.GroupBox16.Controls.Add(Me.txt_url_ruta_maps)
        Me.GroupBox16.Controls.Add(Me.Label33)
        Me.GroupBox16.Controls.Add(Me.TXT_url_ruta_waze)
        Me.GroupBox16.Controls.Add(Me.Label32)
        Me.GroupBox16.Controls.Add(Me.txt_url_web_lugar)
        Me.GroupBox16.Controls.Add(Me.Label31)
        Me.GroupBox16.Location = New System.Drawing.Point(6, 133)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(392, 210)
        Me.GroupBox16.TabIndex = 48
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "URL´s de redirección"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.txt_longitud_localidad_Evento)
        Me.GroupBox17.Controls.Add(Me.txt_latitud_localidad_Evento)
        Me.GroupBox17.Controls.Add(Me.Label34)
        Me.GroupBox17.Controls.Add(Me.Label35)
        Me.GroupBox17.Location = New System.Drawing.Point(6, 109)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(380, 95)
        Me.GroupBox17.TabIndex = 49
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Localización Latitud | Longitd ( Coordenadas)"
        '
        'txt_longitud_localidad_Evento
        '
        Me.txt_longitud_localidad_Evento.Location = New System.Drawing.Point(6, 69)
        Me.txt_longitud_localidad_Evento.MaxLength = 2500
        Me.txt_longitud_localidad_Evento.Name = "txt_longitud_localidad_Evento"
        Me.txt_longitud_localidad_Evento.Size = New System.Drawing.Size(368, 20)
        Me.txt_longitud_localidad_Evento.TabIndex = 61
        '
        'txt_latitud_localidad_Evento
        '
        Me.txt_latitud_localidad_Evento.Location = New System.Drawing.Point(6, 31)
        Me.txt_latitud_localidad_Evento.MaxLength = 2500
        Me.txt_latitud_localidad_Evento.Name = "txt_latitud_localidad_Evento"
        Me.txt_latitud_localidad_Evento.Size = New System.Drawing.Size(368, 20)
        Me.txt_latitud_localidad_Evento.TabIndex = 59
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(17, 17)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(104, 13)
        Me.Label34.TabIndex = 58
        Me.Label34.Text = "Latitud evento lugar:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(10, 54)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(113, 13)
        Me.Label35.TabIndex = 60
        Me.Label35.Text = "Longitud evento lugar:"
        '
        'txt_url_ruta_maps
        '
        Me.txt_url_ruta_maps.Location = New System.Drawing.Point(103, 63)
        Me.txt_url_ruta_maps.MaxLength = 2500
        Me.txt_url_ruta_maps.Name = "txt_url_ruta_maps"
        Me.txt_url_ruta_maps.Size = New System.Drawing.Size(283, 20)
        Me.txt_url_ruta_maps.TabIndex = 39
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(0, 65)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(82, 13)
        Me.Label33.TabIndex = 38
        Me.Label33.Text = "URL ruta Maps:"
        '
        'TXT_url_ruta_waze
        '
        Me.TXT_url_ruta_waze.Location = New System.Drawing.Point(103, 40)
        Me.TXT_url_ruta_waze.MaxLength = 2500
        Me.TXT_url_ruta_waze.Name = "TXT_url_ruta_waze"
        Me.TXT_url_ruta_waze.Size = New System.Drawing.Size(283, 20)
        Me.TXT_url_ruta_waze.TabIndex = 37
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(0, 43)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(81, 13)
        Me.Label32.TabIndex = 36
        Me.Label32.Text = "URL rura waze:"
        '
        'txt_url_web_lugar
        '
        Me.txt_url_web_lugar.Location = New System.Drawing.Point(103, 17)
        Me.txt_url_web_lugar.MaxLength = 250
        Me.txt_url_web_lugar.Name = "txt_url_web_lugar"
        Me.txt_url_web_lugar.Size = New System.Drawing.Size(283, 20)
        Me.txt_url_web_lugar.TabIndex = 35
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(-1, 20)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(86, 13)
        Me.Label31.TabIndex = 34
        Me.Label31.Text = "Sitio Web Lugar:"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.lbl_ruta_url_imagen_lugar)
        Me.GroupBox18.Controls.Add(Me.Label38)
        Me.GroupBox18.Controls.Add(Me.Picture_url_imagen_lugar)
        Me.GroupBox18.Controls.Add(Me.btn_url_imagen_lugar)
        Me.GroupBox18.Controls.Add(Me.Label39)
        Me.GroupBox18.Controls.Add(Me.lbl_url_imagen_lugar)
        Me.GroupBox18.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(392, 112)
        Me.GroupBox18.TabIndex = 40
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Foto de Lugar "
        '
        'lbl_ruta_url_imagen_lugar
        '
        Me.lbl_ruta_url_imagen_lugar.Enabled = False
        Me.lbl_ruta_url_imagen_lugar.ForeColor = System.Drawing.Color.Black
        Me.lbl_ruta_url_imagen_lugar.Location = New System.Drawing.Point(132, 40)
        Me.lbl_ruta_url_imagen_lugar.Name = "lbl_ruta_url_imagen_lugar"
        Me.lbl_ruta_url_imagen_lugar.Size = New System.Drawing.Size(237, 18)
        Me.lbl_ruta_url_imagen_lugar.TabIndex = 48
        Me.lbl_ruta_url_imagen_lugar.Visible = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(129, 61)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(55, 13)
        Me.Label38.TabIndex = 43
        Me.Label38.Text = "Logo sitio:"
        '
        'Picture_url_imagen_lugar
        '
        Me.Picture_url_imagen_lugar.BackColor = System.Drawing.Color.Transparent
        Me.Picture_url_imagen_lugar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Picture_url_imagen_lugar.ImageLocation = ""
        Me.Picture_url_imagen_lugar.Location = New System.Drawing.Point(10, 16)
        Me.Picture_url_imagen_lugar.Name = "Picture_url_imagen_lugar"
        Me.Picture_url_imagen_lugar.Size = New System.Drawing.Size(109, 68)
        Me.Picture_url_imagen_lugar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_url_imagen_lugar.TabIndex = 47
        Me.Picture_url_imagen_lugar.TabStop = False
        '
        'btn_url_imagen_lugar
        '
        Me.btn_url_imagen_lugar.Location = New System.Drawing.Point(177, 14)
        Me.btn_url_imagen_lugar.Name = "btn_url_imagen_lugar"
        Me.btn_url_imagen_lugar.Size = New System.Drawing.Size(123, 23)
        Me.btn_url_imagen_lugar.TabIndex = 45
        Me.btn_url_imagen_lugar.Text = "Subir Imagen"
        Me.btn_url_imagen_lugar.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(4, 92)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(374, 9)
        Me.Label39.TabIndex = 44
        Me.Label39.Text = "Se suguiere diseño profesional para coordinar la imagen con las localidaes del lu" &
    "gar."
        '
        'lbl_url_imagen_lugar
        '
        Me.lbl_url_imagen_lugar.Enabled = False
        Me.lbl_url_imagen_lugar.ForeColor = System.Drawing.Color.Black
        Me.lbl_url_imagen_lugar.Location = New System.Drawing.Point(190, 61)
        Me.lbl_url_imagen_lugar.Name = "lbl_url_imagen_lugar"
        Me.lbl_url_imagen_lugar.Size = New System.Drawing.Size(130, 14)
        Me.lbl_url_imagen_lugar.TabIndex = 46
        Me.lbl_url_imagen_lugar.Text = "Sin Logo"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox21)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1052, 489)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Configuraciones generales por localidad ( Cada Tipo diferente de entrada )"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.GroupBox30)
        Me.GroupBox21.Controls.Add(Me.GroupBox29)
        Me.GroupBox21.Controls.Add(Me.GroupBox28)
        Me.GroupBox21.Controls.Add(Me.GroupBox22)
        Me.GroupBox21.Controls.Add(Me.btn_conf_entradas)
        Me.GroupBox21.Controls.Add(Me.GroupBox24)
        Me.GroupBox21.Controls.Add(Me.DGV_entradas_evento)
        Me.GroupBox21.Controls.Add(Me.GroupBox26)
        Me.GroupBox21.Location = New System.Drawing.Point(11, 6)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(1030, 477)
        Me.GroupBox21.TabIndex = 42
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Generalidades de cada entrada"
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.DGV_Asientos_apagados)
        Me.GroupBox30.Controls.Add(Me.TXT_fila_sola)
        Me.GroupBox30.Controls.Add(Me.Label44)
        Me.GroupBox30.Controls.Add(Me.txt_asiento_solo)
        Me.GroupBox30.Controls.Add(Me.Label57)
        Me.GroupBox30.Controls.Add(Me.btn_descativar_asiento_especifico)
        Me.GroupBox30.Controls.Add(Me.CBK_Activo_asiento_apagado)
        Me.GroupBox30.Location = New System.Drawing.Point(408, 14)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(392, 208)
        Me.GroupBox30.TabIndex = 112
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "Desactivar campos especificos ( objetos o formas del espacio)"
        '
        'DGV_Asientos_apagados
        '
        Me.DGV_Asientos_apagados.AllowUserToAddRows = False
        Me.DGV_Asientos_apagados.AllowUserToDeleteRows = False
        Me.DGV_Asientos_apagados.AllowUserToOrderColumns = True
        Me.DGV_Asientos_apagados.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_Asientos_apagados.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_Asientos_apagados.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGV_Asientos_apagados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Asientos_apagados.Location = New System.Drawing.Point(6, 102)
        Me.DGV_Asientos_apagados.Name = "DGV_Asientos_apagados"
        Me.DGV_Asientos_apagados.ReadOnly = True
        Me.DGV_Asientos_apagados.Size = New System.Drawing.Size(380, 96)
        Me.DGV_Asientos_apagados.TabIndex = 113
        '
        'TXT_fila_sola
        '
        Me.TXT_fila_sola.Location = New System.Drawing.Point(152, 44)
        Me.TXT_fila_sola.MaxLength = 2500
        Me.TXT_fila_sola.Name = "TXT_fila_sola"
        Me.TXT_fila_sola.Size = New System.Drawing.Size(92, 20)
        Me.TXT_fila_sola.TabIndex = 113
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(107, 74)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(45, 13)
        Me.Label44.TabIndex = 114
        Me.Label44.Text = "Asiento:"
        '
        'txt_asiento_solo
        '
        Me.txt_asiento_solo.Location = New System.Drawing.Point(152, 71)
        Me.txt_asiento_solo.MaxLength = 2500
        Me.txt_asiento_solo.Name = "txt_asiento_solo"
        Me.txt_asiento_solo.Size = New System.Drawing.Size(92, 20)
        Me.txt_asiento_solo.TabIndex = 115
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(122, 48)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(26, 13)
        Me.Label57.TabIndex = 112
        Me.Label57.Text = "Fila:"
        '
        'btn_descativar_asiento_especifico
        '
        Me.btn_descativar_asiento_especifico.Location = New System.Drawing.Point(293, 39)
        Me.btn_descativar_asiento_especifico.Name = "btn_descativar_asiento_especifico"
        Me.btn_descativar_asiento_especifico.Size = New System.Drawing.Size(75, 23)
        Me.btn_descativar_asiento_especifico.TabIndex = 111
        Me.btn_descativar_asiento_especifico.Text = "Procesar"
        Me.btn_descativar_asiento_especifico.UseVisualStyleBackColor = True
        '
        'CBK_Activo_asiento_apagado
        '
        Me.CBK_Activo_asiento_apagado.AutoSize = True
        Me.CBK_Activo_asiento_apagado.Location = New System.Drawing.Point(110, 21)
        Me.CBK_Activo_asiento_apagado.Name = "CBK_Activo_asiento_apagado"
        Me.CBK_Activo_asiento_apagado.Size = New System.Drawing.Size(140, 17)
        Me.CBK_Activo_asiento_apagado.TabIndex = 66
        Me.CBK_Activo_asiento_apagado.Text = "Asiento DESACTIVADO"
        Me.CBK_Activo_asiento_apagado.UseVisualStyleBackColor = True
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.btn_momento_facturacion)
        Me.GroupBox29.Controls.Add(Me.cbk_facturacion_automatico)
        Me.GroupBox29.Controls.Add(Me.cbk_facturacion_manual)
        Me.GroupBox29.Location = New System.Drawing.Point(806, 223)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(218, 119)
        Me.GroupBox29.TabIndex = 112
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "Envio a hacienda las facturas del evento cuando"
        '
        'btn_momento_facturacion
        '
        Me.btn_momento_facturacion.Location = New System.Drawing.Point(132, 84)
        Me.btn_momento_facturacion.Name = "btn_momento_facturacion"
        Me.btn_momento_facturacion.Size = New System.Drawing.Size(75, 23)
        Me.btn_momento_facturacion.TabIndex = 111
        Me.btn_momento_facturacion.Text = "Procesar"
        Me.btn_momento_facturacion.UseVisualStyleBackColor = True
        '
        'cbk_facturacion_automatico
        '
        Me.cbk_facturacion_automatico.AutoSize = True
        Me.cbk_facturacion_automatico.Location = New System.Drawing.Point(14, 59)
        Me.cbk_facturacion_automatico.Name = "cbk_facturacion_automatico"
        Me.cbk_facturacion_automatico.Size = New System.Drawing.Size(180, 17)
        Me.cbk_facturacion_automatico.TabIndex = 66
        Me.cbk_facturacion_automatico.Text = "Despues del pago ( Automatico )"
        Me.cbk_facturacion_automatico.UseVisualStyleBackColor = True
        '
        'cbk_facturacion_manual
        '
        Me.cbk_facturacion_manual.AutoSize = True
        Me.cbk_facturacion_manual.Location = New System.Drawing.Point(14, 36)
        Me.cbk_facturacion_manual.Name = "cbk_facturacion_manual"
        Me.cbk_facturacion_manual.Size = New System.Drawing.Size(161, 17)
        Me.cbk_facturacion_manual.TabIndex = 65
        Me.cbk_facturacion_manual.Text = "Finaliza el evento ( Manual ) "
        Me.cbk_facturacion_manual.UseVisualStyleBackColor = True
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.CBK_Ninguno_masivo)
        Me.GroupBox28.Controls.Add(Me.btn_desactivar_activar_pares)
        Me.GroupBox28.Controls.Add(Me.cbk_asientos_impares)
        Me.GroupBox28.Controls.Add(Me.cbk_asientos_pares)
        Me.GroupBox28.Location = New System.Drawing.Point(806, 13)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(218, 209)
        Me.GroupBox28.TabIndex = 110
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Desactivar asientos masivos"
        '
        'CBK_Ninguno_masivo
        '
        Me.CBK_Ninguno_masivo.AutoSize = True
        Me.CBK_Ninguno_masivo.Location = New System.Drawing.Point(14, 87)
        Me.CBK_Ninguno_masivo.Name = "CBK_Ninguno_masivo"
        Me.CBK_Ninguno_masivo.Size = New System.Drawing.Size(109, 17)
        Me.CBK_Ninguno_masivo.TabIndex = 112
        Me.CBK_Ninguno_masivo.Text = "Todos habilitados"
        Me.CBK_Ninguno_masivo.UseVisualStyleBackColor = True
        '
        'btn_desactivar_activar_pares
        '
        Me.btn_desactivar_activar_pares.Location = New System.Drawing.Point(59, 116)
        Me.btn_desactivar_activar_pares.Name = "btn_desactivar_activar_pares"
        Me.btn_desactivar_activar_pares.Size = New System.Drawing.Size(75, 23)
        Me.btn_desactivar_activar_pares.TabIndex = 111
        Me.btn_desactivar_activar_pares.Text = "Procesar"
        Me.btn_desactivar_activar_pares.UseVisualStyleBackColor = True
        '
        'cbk_asientos_impares
        '
        Me.cbk_asientos_impares.AutoSize = True
        Me.cbk_asientos_impares.Location = New System.Drawing.Point(14, 60)
        Me.cbk_asientos_impares.Name = "cbk_asientos_impares"
        Me.cbk_asientos_impares.Size = New System.Drawing.Size(156, 17)
        Me.cbk_asientos_impares.TabIndex = 66
        Me.cbk_asientos_impares.Text = "Desabilitar asientos PARES"
        Me.cbk_asientos_impares.UseVisualStyleBackColor = True
        '
        'cbk_asientos_pares
        '
        Me.cbk_asientos_pares.AutoSize = True
        Me.cbk_asientos_pares.Location = New System.Drawing.Point(14, 34)
        Me.cbk_asientos_pares.Name = "cbk_asientos_pares"
        Me.cbk_asientos_pares.Size = New System.Drawing.Size(168, 17)
        Me.cbk_asientos_pares.TabIndex = 65
        Me.cbk_asientos_pares.Text = "Desabilitar asientos IMPARES"
        Me.cbk_asientos_pares.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.lbl_precio_final)
        Me.GroupBox22.Controls.Add(Me.Label58)
        Me.GroupBox22.Controls.Add(Me.GroupBox23)
        Me.GroupBox22.Controls.Add(Me.txt_precio_promo_previo)
        Me.GroupBox22.Controls.Add(Me.Label45)
        Me.GroupBox22.Controls.Add(Me.txt_precio_sin_iva)
        Me.GroupBox22.Controls.Add(Me.Label46)
        Me.GroupBox22.Location = New System.Drawing.Point(408, 222)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(392, 121)
        Me.GroupBox22.TabIndex = 50
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Precio de la entrada"
        '
        'lbl_precio_final
        '
        Me.lbl_precio_final.AutoSize = True
        Me.lbl_precio_final.Location = New System.Drawing.Point(286, 43)
        Me.lbl_precio_final.Name = "lbl_precio_final"
        Me.lbl_precio_final.Size = New System.Drawing.Size(13, 13)
        Me.lbl_precio_final.TabIndex = 51
        Me.lbl_precio_final.Text = "0"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(271, 20)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(91, 13)
        Me.Label58.TabIndex = 50
        Me.Label58.Text = "Precio Final Web:"
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.txt_cantidad_minima)
        Me.GroupBox23.Controls.Add(Me.Label43)
        Me.GroupBox23.Location = New System.Drawing.Point(6, 68)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(380, 47)
        Me.GroupBox23.TabIndex = 49
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Cantida Maxima de compra por cliente"
        '
        'txt_cantidad_minima
        '
        Me.txt_cantidad_minima.Location = New System.Drawing.Point(179, 18)
        Me.txt_cantidad_minima.MaxLength = 100
        Me.txt_cantidad_minima.Name = "txt_cantidad_minima"
        Me.txt_cantidad_minima.Size = New System.Drawing.Size(183, 20)
        Me.txt_cantidad_minima.TabIndex = 59
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(40, 22)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(136, 13)
        Me.Label43.TabIndex = 58
        Me.Label43.Text = "Compra maxima por cliente:"
        '
        'txt_precio_promo_previo
        '
        Me.txt_precio_promo_previo.Location = New System.Drawing.Point(130, 40)
        Me.txt_precio_promo_previo.MaxLength = 500
        Me.txt_precio_promo_previo.Name = "txt_precio_promo_previo"
        Me.txt_precio_promo_previo.Size = New System.Drawing.Size(116, 20)
        Me.txt_precio_promo_previo.TabIndex = 37
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(13, 43)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(111, 13)
        Me.Label45.TabIndex = 36
        Me.Label45.Text = "Precio Promo Sin IVA:"
        '
        'txt_precio_sin_iva
        '
        Me.txt_precio_sin_iva.Location = New System.Drawing.Point(130, 17)
        Me.txt_precio_sin_iva.MaxLength = 500
        Me.txt_precio_sin_iva.Name = "txt_precio_sin_iva"
        Me.txt_precio_sin_iva.Size = New System.Drawing.Size(116, 20)
        Me.txt_precio_sin_iva.TabIndex = 35
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(26, 20)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(76, 13)
        Me.Label46.TabIndex = 34
        Me.Label46.Text = "Precio sin IVA:"
        '
        'btn_conf_entradas
        '
        Me.btn_conf_entradas.Location = New System.Drawing.Point(938, 448)
        Me.btn_conf_entradas.Name = "btn_conf_entradas"
        Me.btn_conf_entradas.Size = New System.Drawing.Size(75, 23)
        Me.btn_conf_entradas.TabIndex = 43
        Me.btn_conf_entradas.Text = "Procesar"
        Me.btn_conf_entradas.UseVisualStyleBackColor = True
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.CBK_activo_entrada)
        Me.GroupBox24.Controls.Add(Me.txt_id_entrada)
        Me.GroupBox24.Controls.Add(Me.Label49)
        Me.GroupBox24.Controls.Add(Me.GroupBox25)
        Me.GroupBox24.Controls.Add(Me.txt_descripcion_producto)
        Me.GroupBox24.Controls.Add(Me.Label50)
        Me.GroupBox24.Controls.Add(Me.txt_codigo_producto)
        Me.GroupBox24.Controls.Add(Me.Label51)
        Me.GroupBox24.Location = New System.Drawing.Point(10, 14)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(392, 210)
        Me.GroupBox24.TabIndex = 48
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Datos principales de entradas"
        '
        'CBK_activo_entrada
        '
        Me.CBK_activo_entrada.AutoSize = True
        Me.CBK_activo_entrada.Location = New System.Drawing.Point(194, 17)
        Me.CBK_activo_entrada.Name = "CBK_activo_entrada"
        Me.CBK_activo_entrada.Size = New System.Drawing.Size(181, 17)
        Me.CBK_activo_entrada.TabIndex = 45
        Me.CBK_activo_entrada.Text = "Activar Configuración de entrada"
        Me.CBK_activo_entrada.UseVisualStyleBackColor = True
        '
        'txt_id_entrada
        '
        Me.txt_id_entrada.Location = New System.Drawing.Point(103, 16)
        Me.txt_id_entrada.MaxLength = 500
        Me.txt_id_entrada.Name = "txt_id_entrada"
        Me.txt_id_entrada.ReadOnly = True
        Me.txt_id_entrada.Size = New System.Drawing.Size(73, 20)
        Me.txt_id_entrada.TabIndex = 51
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(42, 19)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(54, 13)
        Me.Label49.TabIndex = 50
        Me.Label49.Text = "id evento:"
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.Label56)
        Me.GroupBox25.Controls.Add(Me.Label55)
        Me.GroupBox25.Controls.Add(Me.TXT_cantidad_maximo)
        Me.GroupBox25.Controls.Add(Me.Label52)
        Me.GroupBox25.Controls.Add(Me.GroupBox27)
        Me.GroupBox25.Controls.Add(Me.CBK_is_numerada)
        Me.GroupBox25.Location = New System.Drawing.Point(6, 89)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(380, 119)
        Me.GroupBox25.TabIndex = 49
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Datos de capacidad del espacio asignado a la entrada"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(21, 100)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(269, 9)
        Me.Label56.TabIndex = 64
        Me.Label56.Text = "seria la cantida disponible maxino en este espacio  a vender."
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(19, 89)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(332, 9)
        Me.Label55.TabIndex = 49
        Me.Label55.Text = "Cantida disponibles: SIN ACTIVAR EL CHECK DE ""ESPACIO NUMERADO"""
        '
        'TXT_cantidad_maximo
        '
        Me.TXT_cantidad_maximo.Location = New System.Drawing.Point(41, 61)
        Me.TXT_cantidad_maximo.MaxLength = 2500
        Me.TXT_cantidad_maximo.Name = "TXT_cantidad_maximo"
        Me.TXT_cantidad_maximo.Size = New System.Drawing.Size(92, 20)
        Me.TXT_cantidad_maximo.TabIndex = 63
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(35, 46)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(96, 13)
        Me.Label52.TabIndex = 62
        Me.Label52.Text = "Cantida disponible:"
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.txt_filas)
        Me.GroupBox27.Controls.Add(Me.Label48)
        Me.GroupBox27.Controls.Add(Me.txt_asientos_filas)
        Me.GroupBox27.Controls.Add(Me.Label47)
        Me.GroupBox27.Location = New System.Drawing.Point(184, 15)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(185, 71)
        Me.GroupBox27.TabIndex = 60
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Definir dimensión de espacio"
        '
        'txt_filas
        '
        Me.txt_filas.Location = New System.Drawing.Point(76, 16)
        Me.txt_filas.MaxLength = 2500
        Me.txt_filas.Name = "txt_filas"
        Me.txt_filas.Size = New System.Drawing.Size(92, 20)
        Me.txt_filas.TabIndex = 59
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(26, 46)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(50, 13)
        Me.Label48.TabIndex = 60
        Me.Label48.Text = "Asientos:"
        '
        'txt_asientos_filas
        '
        Me.txt_asientos_filas.Location = New System.Drawing.Point(76, 43)
        Me.txt_asientos_filas.MaxLength = 2500
        Me.txt_asientos_filas.Name = "txt_asientos_filas"
        Me.txt_asientos_filas.Size = New System.Drawing.Size(92, 20)
        Me.txt_asientos_filas.TabIndex = 61
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(41, 20)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(31, 13)
        Me.Label47.TabIndex = 58
        Me.Label47.Text = "Filas:"
        '
        'CBK_is_numerada
        '
        Me.CBK_is_numerada.AutoSize = True
        Me.CBK_is_numerada.Location = New System.Drawing.Point(21, 26)
        Me.CBK_is_numerada.Name = "CBK_is_numerada"
        Me.CBK_is_numerada.Size = New System.Drawing.Size(149, 17)
        Me.CBK_is_numerada.TabIndex = 52
        Me.CBK_is_numerada.Text = "Activar espacio numerado"
        Me.CBK_is_numerada.UseVisualStyleBackColor = True
        '
        'txt_descripcion_producto
        '
        Me.txt_descripcion_producto.Location = New System.Drawing.Point(103, 63)
        Me.txt_descripcion_producto.MaxLength = 2500
        Me.txt_descripcion_producto.Name = "txt_descripcion_producto"
        Me.txt_descripcion_producto.Size = New System.Drawing.Size(283, 20)
        Me.txt_descripcion_producto.TabIndex = 37
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(14, 66)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(87, 13)
        Me.Label50.TabIndex = 36
        Me.Label50.Text = "Nombre Entrada:"
        '
        'txt_codigo_producto
        '
        Me.txt_codigo_producto.Location = New System.Drawing.Point(103, 40)
        Me.txt_codigo_producto.MaxLength = 20
        Me.txt_codigo_producto.Name = "txt_codigo_producto"
        Me.txt_codigo_producto.Size = New System.Drawing.Size(283, 20)
        Me.txt_codigo_producto.TabIndex = 35
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(0, 43)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(102, 13)
        Me.Label51.TabIndex = 34
        Me.Label51.Text = "Cod Prod / Entrada:"
        '
        'DGV_entradas_evento
        '
        Me.DGV_entradas_evento.AllowUserToAddRows = False
        Me.DGV_entradas_evento.AllowUserToDeleteRows = False
        Me.DGV_entradas_evento.AllowUserToOrderColumns = True
        Me.DGV_entradas_evento.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_entradas_evento.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_entradas_evento.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGV_entradas_evento.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_entradas_evento.Location = New System.Drawing.Point(10, 349)
        Me.DGV_entradas_evento.Name = "DGV_entradas_evento"
        Me.DGV_entradas_evento.ReadOnly = True
        Me.DGV_entradas_evento.Size = New System.Drawing.Size(1014, 96)
        Me.DGV_entradas_evento.TabIndex = 42
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.lbl_ruta_url_imagen_detalle)
        Me.GroupBox26.Controls.Add(Me.Label53)
        Me.GroupBox26.Controls.Add(Me.pic_url_imagen_detalle)
        Me.GroupBox26.Controls.Add(Me.btn_url_imagen_detalle)
        Me.GroupBox26.Controls.Add(Me.Label54)
        Me.GroupBox26.Controls.Add(Me.lbl_url_imagen_detalle)
        Me.GroupBox26.Location = New System.Drawing.Point(10, 222)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(392, 121)
        Me.GroupBox26.TabIndex = 40
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "Imagen de la entrada (Una por cada Tipo de entrada)"
        '
        'lbl_ruta_url_imagen_detalle
        '
        Me.lbl_ruta_url_imagen_detalle.Enabled = False
        Me.lbl_ruta_url_imagen_detalle.ForeColor = System.Drawing.Color.Black
        Me.lbl_ruta_url_imagen_detalle.Location = New System.Drawing.Point(143, 40)
        Me.lbl_ruta_url_imagen_detalle.Name = "lbl_ruta_url_imagen_detalle"
        Me.lbl_ruta_url_imagen_detalle.Size = New System.Drawing.Size(237, 18)
        Me.lbl_ruta_url_imagen_detalle.TabIndex = 48
        Me.lbl_ruta_url_imagen_detalle.Visible = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(143, 61)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(98, 13)
        Me.Label53.TabIndex = 43
        Me.Label53.Text = "Imagen del evento:"
        '
        'pic_url_imagen_detalle
        '
        Me.pic_url_imagen_detalle.BackColor = System.Drawing.Color.Transparent
        Me.pic_url_imagen_detalle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pic_url_imagen_detalle.ImageLocation = ""
        Me.pic_url_imagen_detalle.Location = New System.Drawing.Point(10, 18)
        Me.pic_url_imagen_detalle.Name = "pic_url_imagen_detalle"
        Me.pic_url_imagen_detalle.Size = New System.Drawing.Size(127, 75)
        Me.pic_url_imagen_detalle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_url_imagen_detalle.TabIndex = 47
        Me.pic_url_imagen_detalle.TabStop = False
        '
        'btn_url_imagen_detalle
        '
        Me.btn_url_imagen_detalle.Location = New System.Drawing.Point(177, 14)
        Me.btn_url_imagen_detalle.Name = "btn_url_imagen_detalle"
        Me.btn_url_imagen_detalle.Size = New System.Drawing.Size(123, 23)
        Me.btn_url_imagen_detalle.TabIndex = 45
        Me.btn_url_imagen_detalle.Text = "Subir Imagen"
        Me.btn_url_imagen_detalle.UseVisualStyleBackColor = True
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(4, 103)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(317, 9)
        Me.Label54.TabIndex = 44
        Me.Label54.Text = "Se suguiere diseño profesional para coordinar la imagen con del evento."
        '
        'lbl_url_imagen_detalle
        '
        Me.lbl_url_imagen_detalle.Enabled = False
        Me.lbl_url_imagen_detalle.ForeColor = System.Drawing.Color.Black
        Me.lbl_url_imagen_detalle.Location = New System.Drawing.Point(249, 61)
        Me.lbl_url_imagen_detalle.Name = "lbl_url_imagen_detalle"
        Me.lbl_url_imagen_detalle.Size = New System.Drawing.Size(130, 14)
        Me.lbl_url_imagen_detalle.TabIndex = 46
        Me.lbl_url_imagen_detalle.Text = "Sin Logo"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.txt_id_localidad_Evento)
        Me.GroupBox14.Controls.Add(Me.Label37)
        Me.GroupBox14.Controls.Add(Me.txt_cod_localiza_evento)
        Me.GroupBox14.Controls.Add(Me.Label15)
        Me.GroupBox14.Controls.Add(Me.txt_detalle_lugar)
        Me.GroupBox14.Controls.Add(Me.Label29)
        Me.GroupBox14.Controls.Add(Me.cbk_conf_loca_activo)
        Me.GroupBox14.Controls.Add(Me.txt_nombre_lugar)
        Me.GroupBox14.Controls.Add(Me.Label30)
        Me.GroupBox14.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(1060, 76)
        Me.GroupBox14.TabIndex = 40
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Datos principales de LOCALIZACION de evento"
        '
        'txt_id_localidad_Evento
        '
        Me.txt_id_localidad_Evento.Location = New System.Drawing.Point(914, 42)
        Me.txt_id_localidad_Evento.MaxLength = 500
        Me.txt_id_localidad_Evento.Name = "txt_id_localidad_Evento"
        Me.txt_id_localidad_Evento.ReadOnly = True
        Me.txt_id_localidad_Evento.Size = New System.Drawing.Size(73, 20)
        Me.txt_id_localidad_Evento.TabIndex = 44
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(803, 45)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(99, 13)
        Me.Label37.TabIndex = 43
        Me.Label37.Text = "id localidad evento:"
        '
        'txt_cod_localiza_evento
        '
        Me.txt_cod_localiza_evento.Location = New System.Drawing.Point(168, 16)
        Me.txt_cod_localiza_evento.MaxLength = 4
        Me.txt_cod_localiza_evento.Name = "txt_cod_localiza_evento"
        Me.txt_cod_localiza_evento.Size = New System.Drawing.Size(73, 20)
        Me.txt_cod_localiza_evento.TabIndex = 42
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(57, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(105, 13)
        Me.Label15.TabIndex = 41
        Me.Label15.Text = "Codigo Localización:"
        '
        'txt_detalle_lugar
        '
        Me.txt_detalle_lugar.Location = New System.Drawing.Point(471, 16)
        Me.txt_detalle_lugar.MaxLength = 2500
        Me.txt_detalle_lugar.Multiline = True
        Me.txt_detalle_lugar.Name = "txt_detalle_lugar"
        Me.txt_detalle_lugar.Size = New System.Drawing.Size(299, 46)
        Me.txt_detalle_lugar.TabIndex = 40
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(359, 19)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(95, 13)
        Me.Label29.TabIndex = 39
        Me.Label29.Text = "Detalles del Lugar:"
        '
        'cbk_conf_loca_activo
        '
        Me.cbk_conf_loca_activo.AutoSize = True
        Me.cbk_conf_loca_activo.Location = New System.Drawing.Point(806, 19)
        Me.cbk_conf_loca_activo.Name = "cbk_conf_loca_activo"
        Me.cbk_conf_loca_activo.Size = New System.Drawing.Size(204, 17)
        Me.cbk_conf_loca_activo.TabIndex = 1
        Me.cbk_conf_loca_activo.Text = "Activar Configuración de Localización"
        Me.cbk_conf_loca_activo.UseVisualStyleBackColor = True
        '
        'txt_nombre_lugar
        '
        Me.txt_nombre_lugar.Location = New System.Drawing.Point(166, 42)
        Me.txt_nombre_lugar.MaxLength = 250
        Me.txt_nombre_lugar.Name = "txt_nombre_lugar"
        Me.txt_nombre_lugar.Size = New System.Drawing.Size(288, 20)
        Me.txt_nombre_lugar.TabIndex = 33
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(51, 45)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(109, 13)
        Me.Label30.TabIndex = 26
        Me.Label30.Text = "Nombre Localización:"
        '
        'dtFechaInicioAMPM
        '
        Me.dtFechaInicioAMPM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dtFechaInicioAMPM.FormattingEnabled = True
        Me.dtFechaInicioAMPM.Items.AddRange(New Object() {"AM", "PM"})
        Me.dtFechaInicioAMPM.Location = New System.Drawing.Point(245, 23)
        Me.dtFechaInicioAMPM.Name = "dtFechaInicioAMPM"
        Me.dtFechaInicioAMPM.Size = New System.Drawing.Size(44, 21)
        Me.dtFechaInicioAMPM.TabIndex = 60
        '
        'dtFechaFinAMPM
        '
        Me.dtFechaFinAMPM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dtFechaFinAMPM.FormattingEnabled = True
        Me.dtFechaFinAMPM.Items.AddRange(New Object() {"AM", "PM"})
        Me.dtFechaFinAMPM.Location = New System.Drawing.Point(245, 51)
        Me.dtFechaFinAMPM.Name = "dtFechaFinAMPM"
        Me.dtFechaFinAMPM.Size = New System.Drawing.Size(44, 21)
        Me.dtFechaFinAMPM.TabIndex = 61
        '
        'dtFechaPublicacionAMPM
        '
        Me.dtFechaPublicacionAMPM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dtFechaPublicacionAMPM.FormattingEnabled = True
        Me.dtFechaPublicacionAMPM.Items.AddRange(New Object() {"AM", "PM"})
        Me.dtFechaPublicacionAMPM.Location = New System.Drawing.Point(245, 77)
        Me.dtFechaPublicacionAMPM.Name = "dtFechaPublicacionAMPM"
        Me.dtFechaPublicacionAMPM.Size = New System.Drawing.Size(44, 21)
        Me.dtFechaPublicacionAMPM.TabIndex = 62
        '
        'frmBoleteriaEventos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1098, 667)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBoleteriaEventos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración de boletería y eventos"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.pick_imagen_evento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.DGV_Config_lugares, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVBoleterias, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        CType(Me.Picture_url_imagen_lugar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        CType(Me.DGV_Asientos_apagados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox29.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        CType(Me.DGV_entradas_evento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        CType(Me.pic_url_imagen_detalle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
