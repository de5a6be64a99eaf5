<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParametrosProductos
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParametrosProductos))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.tbtribu = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.DGVServicios = New System.Windows.Forms.DataGridView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CBLOCALIZA = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btn_agregar_pro_servicio = New System.Windows.Forms.Button()
        Me.txt_valor_imp_Ser = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Btn_conf_imp_Ser = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtcodprod = New System.Windows.Forms.TextBox()
        Me.tbconsecuti = New System.Windows.Forms.TabPage()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btn_buscar = New System.Windows.Forms.Button()
        Me.chbxEsCategoriaDeProducto = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.btn_quitarPro = New System.Windows.Forms.Button()
        Me.btn_agregarPro = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CBBodegas = New System.Windows.Forms.ComboBox()
        Me.txt_id_boton = New System.Windows.Forms.TextBox()
        Me.txtColor1 = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblusu = New System.Windows.Forms.Label()
        Me.txttexboton = New System.Windows.Forms.TextBox()
        Me.DGVConsecutivos = New System.Windows.Forms.DataGridView()
        Me.txtcodpro = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.panel = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnProcesarConfiguracionMesas = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbxMaximoMesasPermitidos = New System.Windows.Forms.TextBox()
        Me.btnImpresoraCocina = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.AñadirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DGVMesas = New System.Windows.Forms.DataGridView()
        Me.tbxMesasBuscar = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnProcesarPanelTactilWeb = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkPanelTactilWebVersionExtendida = New System.Windows.Forms.CheckBox()
        Me.chkPanelTactilWebVersionReducidaSinPago = New System.Windows.Forms.CheckBox()
        Me.chkPanelTactilWebVersionReducidaConPago = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DGVImpresoras = New System.Windows.Forms.DataGridView()
        Me.cb_tipo_print = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.MenuCategorias.SuspendLayout()
        Me.tbtribu.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DGVServicios, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbconsecuti.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DGVConsecutivos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DGVMesas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.MenuStrip2.SuspendLayout()
        CType(Me.DGVImpresoras, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(806, 28)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(61, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'tbtribu
        '
        Me.tbtribu.Controls.Add(Me.GroupBox3)
        Me.tbtribu.Location = New System.Drawing.Point(4, 22)
        Me.tbtribu.Name = "tbtribu"
        Me.tbtribu.Padding = New System.Windows.Forms.Padding(3)
        Me.tbtribu.Size = New System.Drawing.Size(761, 403)
        Me.tbtribu.TabIndex = 3
        Me.tbtribu.Text = "Impuesto de Servicio"
        Me.tbtribu.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.DGVServicios)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.CBLOCALIZA)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.btn_agregar_pro_servicio)
        Me.GroupBox3.Controls.Add(Me.txt_valor_imp_Ser)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Btn_conf_imp_Ser)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtcodprod)
        Me.GroupBox3.Location = New System.Drawing.Point(18, 21)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(702, 364)
        Me.GroupBox3.TabIndex = 20
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Configuracion para impuesto de servicio"
        '
        'DGVServicios
        '
        Me.DGVServicios.AllowUserToAddRows = False
        Me.DGVServicios.AllowUserToDeleteRows = False
        Me.DGVServicios.AllowUserToOrderColumns = True
        Me.DGVServicios.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVServicios.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVServicios.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVServicios.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVServicios.Location = New System.Drawing.Point(6, 122)
        Me.DGVServicios.Name = "DGVServicios"
        Me.DGVServicios.ReadOnly = True
        Me.DGVServicios.Size = New System.Drawing.Size(690, 236)
        Me.DGVServicios.TabIndex = 47
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Localización:"
        '
        'CBLOCALIZA
        '
        Me.CBLOCALIZA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBLOCALIZA.FormattingEnabled = True
        Me.CBLOCALIZA.Location = New System.Drawing.Point(112, 66)
        Me.CBLOCALIZA.Name = "CBLOCALIZA"
        Me.CBLOCALIZA.Size = New System.Drawing.Size(191, 21)
        Me.CBLOCALIZA.TabIndex = 45
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(79, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(193, 13)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Crear Producto Impuesto Servicio Fentabex"
        '
        'btn_agregar_pro_servicio
        '
        Me.btn_agregar_pro_servicio.Location = New System.Drawing.Point(112, 93)
        Me.btn_agregar_pro_servicio.Name = "btn_agregar_pro_servicio"
        Me.btn_agregar_pro_servicio.Size = New System.Drawing.Size(191, 23)
        Me.btn_agregar_pro_servicio.TabIndex = 43
        Me.btn_agregar_pro_servicio.Text = "Crear Producto ""ISW"""
        Me.btn_agregar_pro_servicio.UseVisualStyleBackColor = True
        '
        'txt_valor_imp_Ser
        '
        Me.txt_valor_imp_Ser.Location = New System.Drawing.Point(465, 58)
        Me.txt_valor_imp_Ser.Name = "txt_valor_imp_Ser"
        Me.txt_valor_imp_Ser.Size = New System.Drawing.Size(139, 20)
        Me.txt_valor_imp_Ser.TabIndex = 41
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(415, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Valor %"
        '
        'Btn_conf_imp_Ser
        '
        Me.Btn_conf_imp_Ser.Location = New System.Drawing.Point(465, 93)
        Me.Btn_conf_imp_Ser.Name = "Btn_conf_imp_Ser"
        Me.Btn_conf_imp_Ser.Size = New System.Drawing.Size(138, 23)
        Me.Btn_conf_imp_Ser.TabIndex = 40
        Me.Btn_conf_imp_Ser.Text = "Procesar"
        Me.Btn_conf_imp_Ser.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(387, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Cod Producto"
        '
        'txtcodprod
        '
        Me.txtcodprod.BackColor = System.Drawing.SystemColors.Window
        Me.txtcodprod.Location = New System.Drawing.Point(466, 31)
        Me.txtcodprod.Name = "txtcodprod"
        Me.txtcodprod.ReadOnly = True
        Me.txtcodprod.Size = New System.Drawing.Size(138, 20)
        Me.txtcodprod.TabIndex = 34
        Me.txtcodprod.Text = "ISW"
        '
        'tbconsecuti
        '
        Me.tbconsecuti.Controls.Add(Me.Label25)
        Me.tbconsecuti.Controls.Add(Me.GroupBox2)
        Me.tbconsecuti.Location = New System.Drawing.Point(4, 22)
        Me.tbconsecuti.Name = "tbconsecuti"
        Me.tbconsecuti.Padding = New System.Windows.Forms.Padding(3)
        Me.tbconsecuti.Size = New System.Drawing.Size(761, 403)
        Me.tbconsecuti.TabIndex = 2
        Me.tbconsecuti.Text = "Productos para factura táctil"
        Me.tbconsecuti.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(258, 33)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(62, 13)
        Me.Label25.TabIndex = 9
        Me.Label25.Text = "Color Botón"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cb_tipo_print)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.btn_buscar)
        Me.GroupBox2.Controls.Add(Me.chbxEsCategoriaDeProducto)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.btn_quitarPro)
        Me.GroupBox2.Controls.Add(Me.btn_agregarPro)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.CBBodegas)
        Me.GroupBox2.Controls.Add(Me.txt_id_boton)
        Me.GroupBox2.Controls.Add(Me.txtColor1)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.lblusu)
        Me.GroupBox2.Controls.Add(Me.txttexboton)
        Me.GroupBox2.Controls.Add(Me.DGVConsecutivos)
        Me.GroupBox2.Controls.Add(Me.txtcodpro)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(732, 390)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Botones para carga rápida de productos  en factura táctil"
        '
        'btn_buscar
        '
        Me.btn_buscar.Location = New System.Drawing.Point(537, 83)
        Me.btn_buscar.Name = "btn_buscar"
        Me.btn_buscar.Size = New System.Drawing.Size(179, 23)
        Me.btn_buscar.TabIndex = 36
        Me.btn_buscar.Text = "Buscar Producto"
        Me.btn_buscar.UseVisualStyleBackColor = True
        '
        'chbxEsCategoriaDeProducto
        '
        Me.chbxEsCategoriaDeProducto.AutoSize = True
        Me.chbxEsCategoriaDeProducto.Location = New System.Drawing.Point(421, 52)
        Me.chbxEsCategoriaDeProducto.Name = "chbxEsCategoriaDeProducto"
        Me.chbxEsCategoriaDeProducto.Size = New System.Drawing.Size(147, 17)
        Me.chbxEsCategoriaDeProducto.TabIndex = 38
        Me.chbxEsCategoriaDeProducto.Text = "Es categoría de producto"
        Me.chbxEsCategoriaDeProducto.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(45, 26)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(40, 13)
        Me.Label23.TabIndex = 5
        Me.Label23.Text = "Código"
        '
        'btn_quitarPro
        '
        Me.btn_quitarPro.BackColor = System.Drawing.Color.IndianRed
        Me.btn_quitarPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_quitarPro.Location = New System.Drawing.Point(655, 46)
        Me.btn_quitarPro.Name = "btn_quitarPro"
        Me.btn_quitarPro.Size = New System.Drawing.Size(61, 36)
        Me.btn_quitarPro.TabIndex = 37
        Me.btn_quitarPro.Text = "-"
        Me.btn_quitarPro.UseVisualStyleBackColor = False
        '
        'btn_agregarPro
        '
        Me.btn_agregarPro.BackColor = System.Drawing.Color.ForestGreen
        Me.btn_agregarPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_agregarPro.Location = New System.Drawing.Point(587, 46)
        Me.btn_agregarPro.Name = "btn_agregarPro"
        Me.btn_agregarPro.Size = New System.Drawing.Size(62, 36)
        Me.btn_agregarPro.TabIndex = 36
        Me.btn_agregarPro.Text = "+"
        Me.btn_agregarPro.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(456, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 13)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Localización"
        '
        'CBBodegas
        '
        Me.CBBodegas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBBodegas.FormattingEnabled = True
        Me.CBBodegas.Location = New System.Drawing.Point(525, 18)
        Me.CBBodegas.Name = "CBBodegas"
        Me.CBBodegas.Size = New System.Drawing.Size(191, 21)
        Me.CBBodegas.TabIndex = 34
        '
        'txt_id_boton
        '
        Me.txt_id_boton.Location = New System.Drawing.Point(270, 52)
        Me.txt_id_boton.Name = "txt_id_boton"
        Me.txt_id_boton.ReadOnly = True
        Me.txt_id_boton.Size = New System.Drawing.Size(137, 20)
        Me.txt_id_boton.TabIndex = 10
        '
        'txtColor1
        '
        Me.txtColor1.Location = New System.Drawing.Point(310, 19)
        Me.txtColor1.Name = "txtColor1"
        Me.txtColor1.Size = New System.Drawing.Size(137, 23)
        Me.txtColor1.TabIndex = 33
        Me.txtColor1.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(242, 56)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(18, 13)
        Me.Label24.TabIndex = 11
        Me.Label24.Text = "ID"
        '
        'lblusu
        '
        Me.lblusu.AutoSize = True
        Me.lblusu.Location = New System.Drawing.Point(6, 26)
        Me.lblusu.Name = "lblusu"
        Me.lblusu.Size = New System.Drawing.Size(0, 13)
        Me.lblusu.TabIndex = 13
        '
        'txttexboton
        '
        Me.txttexboton.BackColor = System.Drawing.SystemColors.Window
        Me.txttexboton.Location = New System.Drawing.Point(92, 53)
        Me.txttexboton.MaxLength = 18
        Me.txttexboton.Name = "txttexboton"
        Me.txttexboton.Size = New System.Drawing.Size(138, 20)
        Me.txttexboton.TabIndex = 6
        '
        'DGVConsecutivos
        '
        Me.DGVConsecutivos.AllowUserToAddRows = False
        Me.DGVConsecutivos.AllowUserToDeleteRows = False
        Me.DGVConsecutivos.AllowUserToOrderColumns = True
        Me.DGVConsecutivos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVConsecutivos.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVConsecutivos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVConsecutivos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVConsecutivos.Location = New System.Drawing.Point(9, 108)
        Me.DGVConsecutivos.Name = "DGVConsecutivos"
        Me.DGVConsecutivos.ReadOnly = True
        Me.DGVConsecutivos.Size = New System.Drawing.Size(707, 276)
        Me.DGVConsecutivos.TabIndex = 32
        '
        'txtcodpro
        '
        Me.txtcodpro.BackColor = System.Drawing.SystemColors.Window
        Me.txtcodpro.Location = New System.Drawing.Point(92, 23)
        Me.txtcodpro.Name = "txtcodpro"
        Me.txtcodpro.ReadOnly = True
        Me.txtcodpro.Size = New System.Drawing.Size(138, 20)
        Me.txtcodpro.TabIndex = 4
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(20, 56)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(65, 13)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "Texto Botón"
        '
        'panel
        '
        Me.panel.Controls.Add(Me.tbconsecuti)
        Me.panel.Controls.Add(Me.TabPage1)
        Me.panel.Controls.Add(Me.TabPage3)
        Me.panel.Controls.Add(Me.TabPage2)
        Me.panel.Controls.Add(Me.tbtribu)
        Me.panel.Location = New System.Drawing.Point(25, 31)
        Me.panel.Name = "panel"
        Me.panel.SelectedIndex = 0
        Me.panel.Size = New System.Drawing.Size(769, 429)
        Me.panel.TabIndex = 8
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.btnImpresoraCocina)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.MenuStrip1)
        Me.TabPage1.Controls.Add(Me.DGVMesas)
        Me.TabPage1.Controls.Add(Me.tbxMesasBuscar)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(761, 403)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "Panel Tactil"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnProcesarConfiguracionMesas)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.tbxMaximoMesasPermitidos)
        Me.GroupBox1.Location = New System.Drawing.Point(534, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 64)
        Me.GroupBox1.TabIndex = 56
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Configuraciones"
        '
        'btnProcesarConfiguracionMesas
        '
        Me.btnProcesarConfiguracionMesas.Location = New System.Drawing.Point(107, 34)
        Me.btnProcesarConfiguracionMesas.Name = "btnProcesarConfiguracionMesas"
        Me.btnProcesarConfiguracionMesas.Size = New System.Drawing.Size(75, 23)
        Me.btnProcesarConfiguracionMesas.TabIndex = 52
        Me.btnProcesarConfiguracionMesas.Text = "Procesar"
        Me.btnProcesarConfiguracionMesas.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(154, 13)
        Me.Label6.TabIndex = 49
        Me.Label6.Text = "Máximo de opciones permitidas"
        '
        'tbxMaximoMesasPermitidos
        '
        Me.tbxMaximoMesasPermitidos.BackColor = System.Drawing.SystemColors.Window
        Me.tbxMaximoMesasPermitidos.Location = New System.Drawing.Point(21, 36)
        Me.tbxMaximoMesasPermitidos.Name = "tbxMaximoMesasPermitidos"
        Me.tbxMaximoMesasPermitidos.Size = New System.Drawing.Size(79, 20)
        Me.tbxMaximoMesasPermitidos.TabIndex = 48
        '
        'btnImpresoraCocina
        '
        Me.btnImpresoraCocina.Location = New System.Drawing.Point(123, 71)
        Me.btnImpresoraCocina.Name = "btnImpresoraCocina"
        Me.btnImpresoraCocina.Size = New System.Drawing.Size(164, 23)
        Me.btnImpresoraCocina.TabIndex = 55
        Me.btnImpresoraCocina.Text = "Impresora para pedidos"
        Me.btnImpresoraCocina.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(27, 71)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 23)
        Me.Button1.TabIndex = 54
        Me.Button1.Text = "Ver Panel Táctil"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AñadirToolStripMenuItem, Me.EditarToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(3, 3)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(755, 24)
        Me.MenuStrip1.TabIndex = 53
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'AñadirToolStripMenuItem
        '
        Me.AñadirToolStripMenuItem.Image = CType(resources.GetObject("AñadirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AñadirToolStripMenuItem.Name = "AñadirToolStripMenuItem"
        Me.AñadirToolStripMenuItem.Size = New System.Drawing.Size(70, 20)
        Me.AñadirToolStripMenuItem.Text = "Añadir"
        Me.AñadirToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EditarToolStripMenuItem
        '
        Me.EditarToolStripMenuItem.Image = CType(resources.GetObject("EditarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EditarToolStripMenuItem.Name = "EditarToolStripMenuItem"
        Me.EditarToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.EditarToolStripMenuItem.Text = "Editar"
        '
        'DGVMesas
        '
        Me.DGVMesas.AllowUserToAddRows = False
        Me.DGVMesas.AllowUserToDeleteRows = False
        Me.DGVMesas.AllowUserToOrderColumns = True
        Me.DGVMesas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVMesas.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVMesas.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVMesas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVMesas.Location = New System.Drawing.Point(27, 100)
        Me.DGVMesas.MultiSelect = False
        Me.DGVMesas.Name = "DGVMesas"
        Me.DGVMesas.ReadOnly = True
        Me.DGVMesas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVMesas.Size = New System.Drawing.Size(707, 268)
        Me.DGVMesas.TabIndex = 47
        '
        'tbxMesasBuscar
        '
        Me.tbxMesasBuscar.BackColor = System.Drawing.SystemColors.Window
        Me.tbxMesasBuscar.Location = New System.Drawing.Point(70, 42)
        Me.tbxMesasBuscar.Name = "tbxMesasBuscar"
        Me.tbxMesasBuscar.Size = New System.Drawing.Size(345, 20)
        Me.tbxMesasBuscar.TabIndex = 45
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(24, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 46
        Me.Label9.Text = "Buscar"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnProcesarPanelTactilWeb)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(761, 403)
        Me.TabPage3.TabIndex = 6
        Me.TabPage3.Text = "Panel Tactil Web"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnProcesarPanelTactilWeb
        '
        Me.btnProcesarPanelTactilWeb.Location = New System.Drawing.Point(530, 133)
        Me.btnProcesarPanelTactilWeb.Name = "btnProcesarPanelTactilWeb"
        Me.btnProcesarPanelTactilWeb.Size = New System.Drawing.Size(179, 23)
        Me.btnProcesarPanelTactilWeb.TabIndex = 37
        Me.btnProcesarPanelTactilWeb.Text = "Procesar"
        Me.btnProcesarPanelTactilWeb.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkPanelTactilWebVersionExtendida)
        Me.GroupBox4.Controls.Add(Me.chkPanelTactilWebVersionReducidaSinPago)
        Me.GroupBox4.Controls.Add(Me.chkPanelTactilWebVersionReducidaConPago)
        Me.GroupBox4.Location = New System.Drawing.Point(15, 17)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(694, 98)
        Me.GroupBox4.TabIndex = 14
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Panel Tactil en Web"
        '
        'chkPanelTactilWebVersionExtendida
        '
        Me.chkPanelTactilWebVersionExtendida.AutoSize = True
        Me.chkPanelTactilWebVersionExtendida.Location = New System.Drawing.Point(18, 19)
        Me.chkPanelTactilWebVersionExtendida.Name = "chkPanelTactilWebVersionExtendida"
        Me.chkPanelTactilWebVersionExtendida.Size = New System.Drawing.Size(202, 17)
        Me.chkPanelTactilWebVersionExtendida.TabIndex = 3
        Me.chkPanelTactilWebVersionExtendida.Text = "Activar versión extendida por defecto"
        Me.chkPanelTactilWebVersionExtendida.UseVisualStyleBackColor = True
        '
        'chkPanelTactilWebVersionReducidaSinPago
        '
        Me.chkPanelTactilWebVersionReducidaSinPago.AutoSize = True
        Me.chkPanelTactilWebVersionReducidaSinPago.Location = New System.Drawing.Point(18, 42)
        Me.chkPanelTactilWebVersionReducidaSinPago.Name = "chkPanelTactilWebVersionReducidaSinPago"
        Me.chkPanelTactilWebVersionReducidaSinPago.Size = New System.Drawing.Size(238, 17)
        Me.chkPanelTactilWebVersionReducidaSinPago.TabIndex = 2
        Me.chkPanelTactilWebVersionReducidaSinPago.Text = "Activar versión reducida SIN opción de pago"
        Me.chkPanelTactilWebVersionReducidaSinPago.UseVisualStyleBackColor = True
        '
        'chkPanelTactilWebVersionReducidaConPago
        '
        Me.chkPanelTactilWebVersionReducidaConPago.AutoSize = True
        Me.chkPanelTactilWebVersionReducidaConPago.Location = New System.Drawing.Point(18, 65)
        Me.chkPanelTactilWebVersionReducidaConPago.Name = "chkPanelTactilWebVersionReducidaConPago"
        Me.chkPanelTactilWebVersionReducidaConPago.Size = New System.Drawing.Size(243, 17)
        Me.chkPanelTactilWebVersionReducidaConPago.TabIndex = 1
        Me.chkPanelTactilWebVersionReducidaConPago.Text = "Activar versión reducida CON opción de pago"
        Me.chkPanelTactilWebVersionReducidaConPago.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.MenuStrip2)
        Me.TabPage2.Controls.Add(Me.DGVImpresoras)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(761, 403)
        Me.TabPage2.TabIndex = 5
        Me.TabPage2.Text = "Impresoras secundarias"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'MenuStrip2
        '
        Me.MenuStrip2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        Me.MenuStrip2.Location = New System.Drawing.Point(3, 3)
        Me.MenuStrip2.Name = "MenuStrip2"
        Me.MenuStrip2.Size = New System.Drawing.Size(755, 24)
        Me.MenuStrip2.TabIndex = 54
        Me.MenuStrip2.Text = "MenuStrip2"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(70, 20)
        Me.ToolStripMenuItem1.Text = "Añadir"
        Me.ToolStripMenuItem1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Image = CType(resources.GetObject("ToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(65, 20)
        Me.ToolStripMenuItem2.Text = "Editar"
        '
        'DGVImpresoras
        '
        Me.DGVImpresoras.AllowUserToAddRows = False
        Me.DGVImpresoras.AllowUserToDeleteRows = False
        Me.DGVImpresoras.AllowUserToOrderColumns = True
        Me.DGVImpresoras.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVImpresoras.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVImpresoras.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVImpresoras.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVImpresoras.Location = New System.Drawing.Point(22, 44)
        Me.DGVImpresoras.Name = "DGVImpresoras"
        Me.DGVImpresoras.ReadOnly = True
        Me.DGVImpresoras.Size = New System.Drawing.Size(717, 291)
        Me.DGVImpresoras.TabIndex = 34
        '
        'cb_tipo_print
        '
        Me.cb_tipo_print.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_tipo_print.FormattingEnabled = True
        Me.cb_tipo_print.Items.AddRange(New Object() {"DOBLE-FUNCION", "IMPRESORA1", "IMPRESORA2"})
        Me.cb_tipo_print.Location = New System.Drawing.Point(91, 79)
        Me.cb_tipo_print.Name = "cb_tipo_print"
        Me.cb_tipo_print.Size = New System.Drawing.Size(139, 21)
        Me.cb_tipo_print.TabIndex = 51
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(6, 83)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 52
        Me.Label7.Text = "Tipo Impresión"
        '
        'frmParametrosProductos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(806, 472)
        Me.Controls.Add(Me.panel)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmParametrosProductos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuraciónes de factura táctil y paneles táctiles"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.tbtribu.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.DGVServicios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbconsecuti.ResumeLayout(False)
        Me.tbconsecuti.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DGVConsecutivos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DGVMesas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        CType(Me.DGVImpresoras, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuCategorias As System.Windows.Forms.MenuStrip
    Friend WithEvents SalirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tbtribu As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tbconsecuti As System.Windows.Forms.TabPage
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_id_boton As System.Windows.Forms.TextBox
    Friend WithEvents txtColor1 As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblusu As System.Windows.Forms.Label
    Friend WithEvents txttexboton As System.Windows.Forms.TextBox
    Friend WithEvents DGVConsecutivos As System.Windows.Forms.DataGridView
    Friend WithEvents txtcodpro As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents panel As System.Windows.Forms.TabControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtcodprod As System.Windows.Forms.TextBox
    Friend WithEvents txt_valor_imp_Ser As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_conf_imp_Ser As System.Windows.Forms.Button
    Friend WithEvents CBBodegas As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btn_buscar As System.Windows.Forms.Button
    Friend WithEvents btn_agregarPro As System.Windows.Forms.Button
    Friend WithEvents btn_quitarPro As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn_agregar_pro_servicio As System.Windows.Forms.Button
    Friend WithEvents DGVServicios As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CBLOCALIZA As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btnProcesarConfiguracionMesas As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DGVMesas As System.Windows.Forms.DataGridView
    Friend WithEvents tbxMesasBuscar As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents AñadirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tbxMaximoMesasPermitidos As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chbxEsCategoriaDeProducto As System.Windows.Forms.CheckBox
    Friend WithEvents btnImpresoraCocina As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents MenuStrip2 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DGVImpresoras As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPanelTactilWebVersionExtendida As System.Windows.Forms.CheckBox
    Friend WithEvents chkPanelTactilWebVersionReducidaSinPago As System.Windows.Forms.CheckBox
    Friend WithEvents chkPanelTactilWebVersionReducidaConPago As System.Windows.Forms.CheckBox
    Friend WithEvents btnProcesarPanelTactilWeb As System.Windows.Forms.Button
    Friend WithEvents cb_tipo_print As ComboBox
    Friend WithEvents Label7 As Label
End Class
