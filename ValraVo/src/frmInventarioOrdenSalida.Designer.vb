<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventarioOrdenSalida
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInventarioOrdenSalida))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CkbIndActivo = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btn_recibir_pendiente_entradas = New System.Windows.Forms.Button()
        Me.GBOXEncargado = New System.Windows.Forms.GroupBox()
        Me.lbl_user_actual = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btn_buscar_usuario_destino = New System.Windows.Forms.Button()
        Me.btn_buscar_usu_origen = New System.Windows.Forms.Button()
        Me.lbl_usuario_destino = New System.Windows.Forms.Label()
        Me.lbl_user_origen = New System.Windows.Forms.Label()
        Me.btn_terminar_penndiente = New System.Windows.Forms.Button()
        Me.txtfecha = New System.Windows.Forms.DateTimePicker()
        Me.btn_generara_Orden = New System.Windows.Forms.Button()
        Me.btn_terminar_directa = New System.Windows.Forms.Button()
        Me.txtnunOrden = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CBTipoOrdenes = New System.Windows.Forms.ComboBox()
        Me.GBOXLocaliza = New System.Windows.Forms.GroupBox()
        Me.lbl_ubicacion_actual = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CBLocalizacionDestino = New System.Windows.Forms.ComboBox()
        Me.CBLocalizacionOrigen = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtcodigoPro = New System.Windows.Forms.TextBox()
        Me.txtcantidad = New System.Windows.Forms.TextBox()
        Me.btnSubirExcel = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.btn_buscar = New System.Windows.Forms.Button()
        Me.DGVCate = New System.Windows.Forms.DataGridView()
        Me.btn_añadirProducto = New System.Windows.Forms.Button()
        Me.btn_quitarPro = New System.Windows.Forms.Button()
        Me.btn_print_orden = New System.Windows.Forms.Button()
        Me.btn_productos_orginen = New System.Windows.Forms.Button()
        Me.btn_produ_destino = New System.Windows.Forms.Button()
        Me.GB_Produ = New System.Windows.Forms.GroupBox()
        Me.BTN_new_producto = New System.Windows.Forms.Button()
        Me.txt_orden_Entrada_directa = New System.Windows.Forms.TextBox()
        Me.lbl_orden_entrada_directa = New System.Windows.Forms.Label()
        Me.Btn_print_ordenes_es = New System.Windows.Forms.Button()
        Me.btn_traerpeso = New System.Windows.Forms.Button()
        Me.MenuCategorias.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GBOXEncargado.SuspendLayout()
        Me.GBOXLocaliza.SuspendLayout()
        CType(Me.DGVCate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_Produ.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(944, 24)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Fecha:"
        '
        'CkbIndActivo
        '
        Me.CkbIndActivo.AutoSize = True
        Me.CkbIndActivo.Location = New System.Drawing.Point(877, 7)
        Me.CkbIndActivo.Name = "CkbIndActivo"
        Me.CkbIndActivo.Size = New System.Drawing.Size(56, 17)
        Me.CkbIndActivo.TabIndex = 7
        Me.CkbIndActivo.Text = "Anular"
        Me.CkbIndActivo.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(494, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Observaciones:"
        '
        'txtObservaciones
        '
        Me.txtObservaciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObservaciones.Location = New System.Drawing.Point(497, 29)
        Me.txtObservaciones.MaxLength = 900
        Me.txtObservaciones.Multiline = True
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.Size = New System.Drawing.Size(412, 58)
        Me.txtObservaciones.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(49, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Tipo:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btn_recibir_pendiente_entradas)
        Me.GroupBox1.Controls.Add(Me.GBOXEncargado)
        Me.GroupBox1.Controls.Add(Me.btn_terminar_penndiente)
        Me.GroupBox1.Controls.Add(Me.txtfecha)
        Me.GroupBox1.Controls.Add(Me.btn_generara_Orden)
        Me.GroupBox1.Controls.Add(Me.btn_terminar_directa)
        Me.GroupBox1.Controls.Add(Me.txtnunOrden)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.CBTipoOrdenes)
        Me.GroupBox1.Controls.Add(Me.txtObservaciones)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.GBOXLocaliza)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(915, 203)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Información de la Orden"
        '
        'btn_recibir_pendiente_entradas
        '
        Me.btn_recibir_pendiente_entradas.Location = New System.Drawing.Point(497, 170)
        Me.btn_recibir_pendiente_entradas.Name = "btn_recibir_pendiente_entradas"
        Me.btn_recibir_pendiente_entradas.Size = New System.Drawing.Size(412, 23)
        Me.btn_recibir_pendiente_entradas.TabIndex = 35
        Me.btn_recibir_pendiente_entradas.Text = "RECIBIR ORDENES | PENDIENTES ACEPTACION "
        Me.btn_recibir_pendiente_entradas.UseVisualStyleBackColor = True
        Me.btn_recibir_pendiente_entradas.Visible = False
        '
        'GBOXEncargado
        '
        Me.GBOXEncargado.Controls.Add(Me.lbl_user_actual)
        Me.GBOXEncargado.Controls.Add(Me.Label10)
        Me.GBOXEncargado.Controls.Add(Me.Label9)
        Me.GBOXEncargado.Controls.Add(Me.btn_buscar_usuario_destino)
        Me.GBOXEncargado.Controls.Add(Me.btn_buscar_usu_origen)
        Me.GBOXEncargado.Controls.Add(Me.lbl_usuario_destino)
        Me.GBOXEncargado.Controls.Add(Me.lbl_user_origen)
        Me.GBOXEncargado.Location = New System.Drawing.Point(247, 13)
        Me.GBOXEncargado.Name = "GBOXEncargado"
        Me.GBOXEncargado.Size = New System.Drawing.Size(244, 185)
        Me.GBOXEncargado.TabIndex = 34
        Me.GBOXEncargado.TabStop = False
        Me.GBOXEncargado.Text = "Encargados"
        '
        'lbl_user_actual
        '
        Me.lbl_user_actual.AutoSize = True
        Me.lbl_user_actual.Location = New System.Drawing.Point(7, 24)
        Me.lbl_user_actual.Name = "lbl_user_actual"
        Me.lbl_user_actual.Size = New System.Drawing.Size(86, 13)
        Me.lbl_user_actual.TabIndex = 38
        Me.lbl_user_actual.Text = "mi usuario actual"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 120)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 13)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "Destino:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 51)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 13)
        Me.Label9.TabIndex = 35
        Me.Label9.Text = "Origen:"
        '
        'btn_buscar_usuario_destino
        '
        Me.btn_buscar_usuario_destino.Location = New System.Drawing.Point(9, 140)
        Me.btn_buscar_usuario_destino.Name = "btn_buscar_usuario_destino"
        Me.btn_buscar_usuario_destino.Size = New System.Drawing.Size(229, 23)
        Me.btn_buscar_usuario_destino.TabIndex = 36
        Me.btn_buscar_usuario_destino.Text = "ELEGIR USUARIO | DESTINO"
        Me.btn_buscar_usuario_destino.UseVisualStyleBackColor = True
        '
        'btn_buscar_usu_origen
        '
        Me.btn_buscar_usu_origen.Location = New System.Drawing.Point(9, 70)
        Me.btn_buscar_usu_origen.Name = "btn_buscar_usu_origen"
        Me.btn_buscar_usu_origen.Size = New System.Drawing.Size(223, 23)
        Me.btn_buscar_usu_origen.TabIndex = 35
        Me.btn_buscar_usu_origen.Text = "ELEGIR USUARIO | ORIGEN"
        Me.btn_buscar_usu_origen.UseVisualStyleBackColor = True
        '
        'lbl_usuario_destino
        '
        Me.lbl_usuario_destino.AutoSize = True
        Me.lbl_usuario_destino.Location = New System.Drawing.Point(50, 119)
        Me.lbl_usuario_destino.Name = "lbl_usuario_destino"
        Me.lbl_usuario_destino.Size = New System.Drawing.Size(49, 13)
        Me.lbl_usuario_destino.TabIndex = 33
        Me.lbl_usuario_destino.Text = "Destino :"
        '
        'lbl_user_origen
        '
        Me.lbl_user_origen.AutoSize = True
        Me.lbl_user_origen.Location = New System.Drawing.Point(49, 51)
        Me.lbl_user_origen.Name = "lbl_user_origen"
        Me.lbl_user_origen.Size = New System.Drawing.Size(44, 13)
        Me.lbl_user_origen.TabIndex = 31
        Me.lbl_user_origen.Text = "Origen :"
        '
        'btn_terminar_penndiente
        '
        Me.btn_terminar_penndiente.Location = New System.Drawing.Point(497, 144)
        Me.btn_terminar_penndiente.Name = "btn_terminar_penndiente"
        Me.btn_terminar_penndiente.Size = New System.Drawing.Size(412, 23)
        Me.btn_terminar_penndiente.TabIndex = 31
        Me.btn_terminar_penndiente.Text = "GENERAR ORDEN | EN TRANSITO PENDIENTE ACEPTAR"
        Me.btn_terminar_penndiente.UseVisualStyleBackColor = True
        Me.btn_terminar_penndiente.Visible = False
        '
        'txtfecha
        '
        Me.txtfecha.CustomFormat = "dd/MM/yyyy"
        Me.txtfecha.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.txtfecha.Location = New System.Drawing.Point(66, 45)
        Me.txtfecha.Name = "txtfecha"
        Me.txtfecha.Size = New System.Drawing.Size(164, 20)
        Me.txtfecha.TabIndex = 24
        '
        'btn_generara_Orden
        '
        Me.btn_generara_Orden.Location = New System.Drawing.Point(497, 91)
        Me.btn_generara_Orden.Name = "btn_generara_Orden"
        Me.btn_generara_Orden.Size = New System.Drawing.Size(412, 23)
        Me.btn_generara_Orden.TabIndex = 19
        Me.btn_generara_Orden.Text = "[F1]   GENERAR ORDEN"
        Me.btn_generara_Orden.UseVisualStyleBackColor = True
        '
        'btn_terminar_directa
        '
        Me.btn_terminar_directa.Location = New System.Drawing.Point(497, 117)
        Me.btn_terminar_directa.Name = "btn_terminar_directa"
        Me.btn_terminar_directa.Size = New System.Drawing.Size(412, 23)
        Me.btn_terminar_directa.TabIndex = 30
        Me.btn_terminar_directa.Text = "GENERAR ORDEN | DIRECTO OTRA LOCALIDAD"
        Me.btn_terminar_directa.UseVisualStyleBackColor = True
        '
        'txtnunOrden
        '
        Me.txtnunOrden.Enabled = False
        Me.txtnunOrden.Location = New System.Drawing.Point(66, 18)
        Me.txtnunOrden.Name = "txtnunOrden"
        Me.txtnunOrden.Size = New System.Drawing.Size(163, 20)
        Me.txtnunOrden.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "N° Orden:"
        '
        'CBTipoOrdenes
        '
        Me.CBTipoOrdenes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTipoOrdenes.FormattingEnabled = True
        Me.CBTipoOrdenes.Location = New System.Drawing.Point(66, 71)
        Me.CBTipoOrdenes.Name = "CBTipoOrdenes"
        Me.CBTipoOrdenes.Size = New System.Drawing.Size(163, 21)
        Me.CBTipoOrdenes.TabIndex = 0
        '
        'GBOXLocaliza
        '
        Me.GBOXLocaliza.Controls.Add(Me.lbl_ubicacion_actual)
        Me.GBOXLocaliza.Controls.Add(Me.Label8)
        Me.GBOXLocaliza.Controls.Add(Me.Label7)
        Me.GBOXLocaliza.Controls.Add(Me.CBLocalizacionDestino)
        Me.GBOXLocaliza.Controls.Add(Me.CBLocalizacionOrigen)
        Me.GBOXLocaliza.Location = New System.Drawing.Point(7, 98)
        Me.GBOXLocaliza.Name = "GBOXLocaliza"
        Me.GBOXLocaliza.Size = New System.Drawing.Size(234, 100)
        Me.GBOXLocaliza.TabIndex = 29
        Me.GBOXLocaliza.TabStop = False
        Me.GBOXLocaliza.Text = "Localización"
        '
        'lbl_ubicacion_actual
        '
        Me.lbl_ubicacion_actual.AutoSize = True
        Me.lbl_ubicacion_actual.Location = New System.Drawing.Point(13, 18)
        Me.lbl_ubicacion_actual.Name = "lbl_ubicacion_actual"
        Me.lbl_ubicacion_actual.Size = New System.Drawing.Size(104, 13)
        Me.lbl_ubicacion_actual.TabIndex = 35
        Me.lbl_ubicacion_actual.Text = "mi ubicacaion actual"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Destino :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Origen :"
        '
        'CBLocalizacionDestino
        '
        Me.CBLocalizacionDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBLocalizacionDestino.FormattingEnabled = True
        Me.CBLocalizacionDestino.Location = New System.Drawing.Point(58, 71)
        Me.CBLocalizacionDestino.Name = "CBLocalizacionDestino"
        Me.CBLocalizacionDestino.Size = New System.Drawing.Size(163, 21)
        Me.CBLocalizacionDestino.TabIndex = 27
        '
        'CBLocalizacionOrigen
        '
        Me.CBLocalizacionOrigen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBLocalizacionOrigen.FormattingEnabled = True
        Me.CBLocalizacionOrigen.Location = New System.Drawing.Point(58, 40)
        Me.CBLocalizacionOrigen.Name = "CBLocalizacionOrigen"
        Me.CBLocalizacionOrigen.Size = New System.Drawing.Size(163, 21)
        Me.CBLocalizacionOrigen.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(30, 289)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Código:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(316, 290)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Cantidad:"
        '
        'txtcodigoPro
        '
        Me.txtcodigoPro.Location = New System.Drawing.Point(70, 286)
        Me.txtcodigoPro.Name = "txtcodigoPro"
        Me.txtcodigoPro.Size = New System.Drawing.Size(177, 20)
        Me.txtcodigoPro.TabIndex = 16
        '
        'txtcantidad
        '
        Me.txtcantidad.Location = New System.Drawing.Point(370, 287)
        Me.txtcantidad.Name = "txtcantidad"
        Me.txtcantidad.Size = New System.Drawing.Size(83, 20)
        Me.txtcantidad.TabIndex = 17
        '
        'btnSubirExcel
        '
        Me.btnSubirExcel.Location = New System.Drawing.Point(720, 666)
        Me.btnSubirExcel.Name = "btnSubirExcel"
        Me.btnSubirExcel.Size = New System.Drawing.Size(213, 23)
        Me.btnSubirExcel.TabIndex = 18
        Me.btnSubirExcel.Text = "Subir Excel"
        Me.btnSubirExcel.UseVisualStyleBackColor = True
        Me.btnSubirExcel.Visible = False
        '
        'btn_buscar
        '
        Me.btn_buscar.Location = New System.Drawing.Point(488, 255)
        Me.btn_buscar.Name = "btn_buscar"
        Me.btn_buscar.Size = New System.Drawing.Size(202, 23)
        Me.btn_buscar.TabIndex = 22
        Me.btn_buscar.Text = "VER | TODOS LOS PRODUCTOS"
        Me.btn_buscar.UseVisualStyleBackColor = True
        '
        'DGVCate
        '
        Me.DGVCate.AllowUserToAddRows = False
        Me.DGVCate.AllowUserToDeleteRows = False
        Me.DGVCate.AllowUserToOrderColumns = True
        Me.DGVCate.AllowUserToResizeColumns = False
        Me.DGVCate.AllowUserToResizeRows = False
        Me.DGVCate.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVCate.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVCate.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVCate.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVCate.Location = New System.Drawing.Point(12, 323)
        Me.DGVCate.MultiSelect = False
        Me.DGVCate.Name = "DGVCate"
        Me.DGVCate.ReadOnly = True
        Me.DGVCate.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGVCate.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVCate.Size = New System.Drawing.Size(920, 337)
        Me.DGVCate.TabIndex = 23
        '
        'btn_añadirProducto
        '
        Me.btn_añadirProducto.BackColor = System.Drawing.Color.ForestGreen
        Me.btn_añadirProducto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_añadirProducto.Location = New System.Drawing.Point(473, 281)
        Me.btn_añadirProducto.Name = "btn_añadirProducto"
        Me.btn_añadirProducto.Size = New System.Drawing.Size(47, 32)
        Me.btn_añadirProducto.TabIndex = 24
        Me.btn_añadirProducto.Text = "+"
        Me.btn_añadirProducto.UseVisualStyleBackColor = False
        '
        'btn_quitarPro
        '
        Me.btn_quitarPro.BackColor = System.Drawing.Color.IndianRed
        Me.btn_quitarPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_quitarPro.Location = New System.Drawing.Point(526, 281)
        Me.btn_quitarPro.Name = "btn_quitarPro"
        Me.btn_quitarPro.Size = New System.Drawing.Size(47, 32)
        Me.btn_quitarPro.TabIndex = 25
        Me.btn_quitarPro.Text = "-"
        Me.btn_quitarPro.UseVisualStyleBackColor = False
        '
        'btn_print_orden
        '
        Me.btn_print_orden.Location = New System.Drawing.Point(14, 666)
        Me.btn_print_orden.Name = "btn_print_orden"
        Me.btn_print_orden.Size = New System.Drawing.Size(144, 23)
        Me.btn_print_orden.TabIndex = 29
        Me.btn_print_orden.Text = "[F3]  IMPRIMIR ORDEN"
        Me.btn_print_orden.UseVisualStyleBackColor = True
        '
        'btn_productos_orginen
        '
        Me.btn_productos_orginen.Location = New System.Drawing.Point(58, 255)
        Me.btn_productos_orginen.Name = "btn_productos_orginen"
        Me.btn_productos_orginen.Size = New System.Drawing.Size(214, 23)
        Me.btn_productos_orginen.TabIndex = 32
        Me.btn_productos_orginen.Text = "[F2]  ELEGIR | PRODUCTOS ORIGEN"
        Me.btn_productos_orginen.UseVisualStyleBackColor = True
        '
        'btn_produ_destino
        '
        Me.btn_produ_destino.Location = New System.Drawing.Point(278, 255)
        Me.btn_produ_destino.Name = "btn_produ_destino"
        Me.btn_produ_destino.Size = New System.Drawing.Size(202, 23)
        Me.btn_produ_destino.TabIndex = 33
        Me.btn_produ_destino.Text = "VER | PRODUCTOS DESTINO"
        Me.btn_produ_destino.UseVisualStyleBackColor = True
        '
        'GB_Produ
        '
        Me.GB_Produ.Controls.Add(Me.btn_traerpeso)
        Me.GB_Produ.Controls.Add(Me.BTN_new_producto)
        Me.GB_Produ.Controls.Add(Me.txt_orden_Entrada_directa)
        Me.GB_Produ.Controls.Add(Me.lbl_orden_entrada_directa)
        Me.GB_Produ.Location = New System.Drawing.Point(17, 234)
        Me.GB_Produ.Name = "GB_Produ"
        Me.GB_Produ.Size = New System.Drawing.Size(915, 83)
        Me.GB_Produ.TabIndex = 34
        Me.GB_Produ.TabStop = False
        Me.GB_Produ.Text = "Productos"
        '
        'BTN_new_producto
        '
        Me.BTN_new_producto.Location = New System.Drawing.Point(679, 21)
        Me.BTN_new_producto.Name = "BTN_new_producto"
        Me.BTN_new_producto.Size = New System.Drawing.Size(203, 23)
        Me.BTN_new_producto.TabIndex = 38
        Me.BTN_new_producto.Text = "AGREGAR NUEVO PRODUCTO"
        Me.BTN_new_producto.UseVisualStyleBackColor = True
        '
        'txt_orden_Entrada_directa
        '
        Me.txt_orden_Entrada_directa.Enabled = False
        Me.txt_orden_Entrada_directa.Location = New System.Drawing.Point(779, 50)
        Me.txt_orden_Entrada_directa.Name = "txt_orden_Entrada_directa"
        Me.txt_orden_Entrada_directa.Size = New System.Drawing.Size(75, 20)
        Me.txt_orden_Entrada_directa.TabIndex = 37
        Me.txt_orden_Entrada_directa.Visible = False
        '
        'lbl_orden_entrada_directa
        '
        Me.lbl_orden_entrada_directa.AutoSize = True
        Me.lbl_orden_entrada_directa.Location = New System.Drawing.Point(727, 53)
        Me.lbl_orden_entrada_directa.Name = "lbl_orden_entrada_directa"
        Me.lbl_orden_entrada_directa.Size = New System.Drawing.Size(54, 13)
        Me.lbl_orden_entrada_directa.TabIndex = 36
        Me.lbl_orden_entrada_directa.Text = "N° Orden:"
        Me.lbl_orden_entrada_directa.Visible = False
        '
        'Btn_print_ordenes_es
        '
        Me.Btn_print_ordenes_es.Location = New System.Drawing.Point(173, 666)
        Me.Btn_print_ordenes_es.Name = "Btn_print_ordenes_es"
        Me.Btn_print_ordenes_es.Size = New System.Drawing.Size(195, 23)
        Me.Btn_print_ordenes_es.TabIndex = 35
        Me.Btn_print_ordenes_es.Text = "[F4]  IMPRIMIR ORDENES"
        Me.Btn_print_ordenes_es.UseVisualStyleBackColor = True
        Me.Btn_print_ordenes_es.Visible = False
        '
        'btn_traerpeso
        '
        Me.btn_traerpeso.BackColor = System.Drawing.Color.ForestGreen
        Me.btn_traerpeso.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_traerpeso.Location = New System.Drawing.Point(268, 51)
        Me.btn_traerpeso.Name = "btn_traerpeso"
        Me.btn_traerpeso.Size = New System.Drawing.Size(28, 22)
        Me.btn_traerpeso.TabIndex = 523
        Me.btn_traerpeso.Text = "P"
        Me.btn_traerpeso.UseVisualStyleBackColor = False
        '
        'frmInventarioOrdenSalida
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(944, 697)
        Me.Controls.Add(Me.Btn_print_ordenes_es)
        Me.Controls.Add(Me.btn_produ_destino)
        Me.Controls.Add(Me.btn_productos_orginen)
        Me.Controls.Add(Me.btn_print_orden)
        Me.Controls.Add(Me.btn_quitarPro)
        Me.Controls.Add(Me.btn_añadirProducto)
        Me.Controls.Add(Me.DGVCate)
        Me.Controls.Add(Me.btn_buscar)
        Me.Controls.Add(Me.btnSubirExcel)
        Me.Controls.Add(Me.txtcantidad)
        Me.Controls.Add(Me.txtcodigoPro)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CkbIndActivo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GB_Produ)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmInventarioOrdenSalida"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GBOXEncargado.ResumeLayout(False)
        Me.GBOXEncargado.PerformLayout()
        Me.GBOXLocaliza.ResumeLayout(False)
        Me.GBOXLocaliza.PerformLayout()
        CType(Me.DGVCate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_Produ.ResumeLayout(False)
        Me.GB_Produ.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label2 As Label
    Friend WithEvents CkbIndActivo As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtObservaciones As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents CBTipoOrdenes As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtcodigoPro As TextBox
    Friend WithEvents txtcantidad As TextBox
    Friend WithEvents btnSubirExcel As Button
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents txtnunOrden As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents btn_generara_Orden As Button
    Friend WithEvents btn_buscar As Button
    Friend WithEvents DGVCate As DataGridView
    Friend WithEvents txtfecha As DateTimePicker
    Friend WithEvents btn_añadirProducto As Button
    Friend WithEvents btn_quitarPro As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents CBLocalizacionDestino As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents CBLocalizacionOrigen As ComboBox
    Friend WithEvents btn_print_orden As Button
    Friend WithEvents btn_terminar_directa As Button
    Friend WithEvents btn_terminar_penndiente As Button
    Friend WithEvents btn_productos_orginen As Button
    Friend WithEvents GBOXLocaliza As GroupBox
    Friend WithEvents lbl_usuario_destino As Label
    Friend WithEvents lbl_user_origen As Label
    Friend WithEvents GBOXEncargado As GroupBox
    Friend WithEvents btn_buscar_usuario_destino As Button
    Friend WithEvents btn_buscar_usu_origen As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents lbl_user_actual As Label
    Friend WithEvents lbl_ubicacion_actual As Label
    Friend WithEvents btn_produ_destino As Button
    Friend WithEvents GB_Produ As GroupBox
    Friend WithEvents btn_recibir_pendiente_entradas As Button
    Friend WithEvents txt_orden_Entrada_directa As TextBox
    Friend WithEvents lbl_orden_entrada_directa As Label
    Friend WithEvents BTN_new_producto As Button
    Friend WithEvents Btn_print_ordenes_es As Button
    Friend WithEvents btn_traerpeso As Button
End Class
