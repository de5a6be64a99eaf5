<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerProveedoresES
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerProveedoresES))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CkbIndActivo = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DTPFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtcontacto = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNomProve = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.drpTipoIdentifica = New System.Windows.Forms.ComboBox()
        Me.lblUltimoCodGuardado = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.gpbxTiposDocumentosRecepcion = New System.Windows.Forms.GroupBox()
        Me.chkListDocumentosRecepcion = New System.Windows.Forms.CheckedListBox()
        Me.btnBuscarActividad = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ChkIndicadorPyme = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CbkExectoImp = New System.Windows.Forms.CheckBox()
        Me.txtcedula = New System.Windows.Forms.TextBox()
        Me.CBActividadEconomica = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.CBCodPaisTel2 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CBCodPaisTel1 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtwebsite = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtemail = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtfax = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtcelu = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTel2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTel1 = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tbxSenia = New System.Windows.Forms.TextBox()
        Me.txtdistrito = New System.Windows.Forms.ComboBox()
        Me.txtcanton = New System.Windows.Forms.ComboBox()
        Me.txtprovincia = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.tabEstadoCuenta = New System.Windows.Forms.TabPage()
        Me.lblTotalPendiente = New System.Windows.Forms.Label()
        Me.chbxModificarMonto = New System.Windows.Forms.CheckBox()
        Me.tbxTotalAbonar = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btnConfirmarPago = New System.Windows.Forms.Button()
        Me.lblCantFilasSeleccionadas = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.dgvFacturas = New System.Windows.Forms.DataGridView()
        Me.chkBxSelectFacturas = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.id_facturaPV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.monto_total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.monto_pendiente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id_moneda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ultimo_abono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_emision = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dias_vencidos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.lblMensajeAlerta = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.CBUbicacion = New System.Windows.Forms.ComboBox()
        Me.btnProcesarCorreoRecepcion = New System.Windows.Forms.Button()
        Me.DGVCorreosRecepcion = New System.Windows.Forms.DataGridView()
        Me.chkCorreoRecepcionActivo = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.tbxCorreoRecepcion = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbPorcentajeAcreditacionIVA = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cmbCondicionImpuesto = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.MenuCategorias.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.gpbxTiposDocumentosRecepcion.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.tabEstadoCuenta.SuspendLayout()
        CType(Me.dgvFacturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.DGVCorreosRecepcion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(1051, 28)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'ProcesarToolStripMenuItem
        '
        Me.ProcesarToolStripMenuItem.Image = CType(resources.GetObject("ProcesarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProcesarToolStripMenuItem.Name = "ProcesarToolStripMenuItem"
        Me.ProcesarToolStripMenuItem.Size = New System.Drawing.Size(84, 24)
        Me.ProcesarToolStripMenuItem.Text = "Procesar"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(61, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'CkbIndActivo
        '
        Me.CkbIndActivo.AutoSize = True
        Me.CkbIndActivo.Location = New System.Drawing.Point(652, 7)
        Me.CkbIndActivo.Name = "CkbIndActivo"
        Me.CkbIndActivo.Size = New System.Drawing.Size(108, 17)
        Me.CkbIndActivo.TabIndex = 7
        Me.CkbIndActivo.Text = "Proveedor Activo"
        Me.CkbIndActivo.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.tabEstadoCuenta)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(12, 30)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(918, 399)
        Me.TabControl1.TabIndex = 44
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.txtcontacto)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtNomProve)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtCodigo)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(910, 373)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Información General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DTPFechaIni
        '
        Me.DTPFechaIni.CustomFormat = "dd/MM/yyyy"
        Me.DTPFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPFechaIni.Location = New System.Drawing.Point(25, 163)
        Me.DTPFechaIni.Name = "DTPFechaIni"
        Me.DTPFechaIni.Size = New System.Drawing.Size(185, 20)
        Me.DTPFechaIni.TabIndex = 6
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(278, 98)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 13)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "Contacto:"
        '
        'txtcontacto
        '
        Me.txtcontacto.Location = New System.Drawing.Point(280, 114)
        Me.txtcontacto.MaxLength = 250
        Me.txtcontacto.Name = "txtcontacto"
        Me.txtcontacto.Size = New System.Drawing.Size(185, 20)
        Me.txtcontacto.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(70, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Nombre Proveedor:"
        '
        'txtNomProve
        '
        Me.txtNomProve.Location = New System.Drawing.Point(74, 114)
        Me.txtNomProve.MaxLength = 250
        Me.txtNomProve.Name = "txtNomProve"
        Me.txtNomProve.Size = New System.Drawing.Size(185, 20)
        Me.txtNomProve.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(71, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Codigo:"
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(74, 63)
        Me.txtCodigo.MaxLength = 250
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(93, 20)
        Me.txtCodigo.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DTPFechaIni)
        Me.Panel1.Controls.Add(Me.drpTipoIdentifica)
        Me.Panel1.Controls.Add(Me.lblUltimoCodGuardado)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.gpbxTiposDocumentosRecepcion)
        Me.Panel1.Controls.Add(Me.btnBuscarActividad)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.ChkIndicadorPyme)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.CbkExectoImp)
        Me.Panel1.Controls.Add(Me.txtcedula)
        Me.Panel1.Controls.Add(Me.CBActividadEconomica)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Location = New System.Drawing.Point(21, 19)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(884, 349)
        Me.Panel1.TabIndex = 509
        '
        'drpTipoIdentifica
        '
        Me.drpTipoIdentifica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpTipoIdentifica.FormattingEnabled = True
        Me.drpTipoIdentifica.Location = New System.Drawing.Point(259, 47)
        Me.drpTipoIdentifica.Name = "drpTipoIdentifica"
        Me.drpTipoIdentifica.Size = New System.Drawing.Size(198, 21)
        Me.drpTipoIdentifica.TabIndex = 2
        '
        'lblUltimoCodGuardado
        '
        Me.lblUltimoCodGuardado.AutoSize = True
        Me.lblUltimoCodGuardado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUltimoCodGuardado.Location = New System.Drawing.Point(22, 11)
        Me.lblUltimoCodGuardado.Name = "lblUltimoCodGuardado"
        Me.lblUltimoCodGuardado.Size = New System.Drawing.Size(0, 13)
        Me.lblUltimoCodGuardado.TabIndex = 510
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(256, 32)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(97, 13)
        Me.Label18.TabIndex = 508
        Me.Label18.Text = "Tipo Identificación:"
        '
        'gpbxTiposDocumentosRecepcion
        '
        Me.gpbxTiposDocumentosRecepcion.Controls.Add(Me.cmbPorcentajeAcreditacionIVA)
        Me.gpbxTiposDocumentosRecepcion.Controls.Add(Me.Label26)
        Me.gpbxTiposDocumentosRecepcion.Controls.Add(Me.cmbCondicionImpuesto)
        Me.gpbxTiposDocumentosRecepcion.Controls.Add(Me.Label27)
        Me.gpbxTiposDocumentosRecepcion.Controls.Add(Me.chkListDocumentosRecepcion)
        Me.gpbxTiposDocumentosRecepcion.Location = New System.Drawing.Point(224, 200)
        Me.gpbxTiposDocumentosRecepcion.Name = "gpbxTiposDocumentosRecepcion"
        Me.gpbxTiposDocumentosRecepcion.Size = New System.Drawing.Size(647, 116)
        Me.gpbxTiposDocumentosRecepcion.TabIndex = 507
        Me.gpbxTiposDocumentosRecepcion.TabStop = False
        Me.gpbxTiposDocumentosRecepcion.Text = "Documentos Recepción"
        '
        'chkListDocumentosRecepcion
        '
        Me.chkListDocumentosRecepcion.CheckOnClick = True
        Me.chkListDocumentosRecepcion.FormattingEnabled = True
        Me.chkListDocumentosRecepcion.Items.AddRange(New Object() {"Envía documentos de gastos", "Envía documentos de facturas de compra", "Envía documentos de gastos y facturas de compra"})
        Me.chkListDocumentosRecepcion.Location = New System.Drawing.Point(6, 27)
        Me.chkListDocumentosRecepcion.Name = "chkListDocumentosRecepcion"
        Me.chkListDocumentosRecepcion.Size = New System.Drawing.Size(283, 79)
        Me.chkListDocumentosRecepcion.TabIndex = 0
        '
        'btnBuscarActividad
        '
        Me.btnBuscarActividad.Location = New System.Drawing.Point(558, 160)
        Me.btnBuscarActividad.Name = "btnBuscarActividad"
        Me.btnBuscarActividad.Size = New System.Drawing.Size(75, 23)
        Me.btnBuscarActividad.TabIndex = 506
        Me.btnBuscarActividad.Text = "Buscar"
        Me.btnBuscarActividad.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(23, 146)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(113, 13)
        Me.Label15.TabIndex = 47
        Me.Label15.Text = "Fecha Inicio Relacion:"
        '
        'ChkIndicadorPyme
        '
        Me.ChkIndicadorPyme.AutoSize = True
        Me.ChkIndicadorPyme.Location = New System.Drawing.Point(26, 200)
        Me.ChkIndicadorPyme.Name = "ChkIndicadorPyme"
        Me.ChkIndicadorPyme.Size = New System.Drawing.Size(52, 17)
        Me.ChkIndicadorPyme.TabIndex = 49
        Me.ChkIndicadorPyme.Text = "Pyme"
        Me.ChkIndicadorPyme.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(506, 31)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(95, 13)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "Cedula Proveedor:"
        '
        'CbkExectoImp
        '
        Me.CbkExectoImp.AutoSize = True
        Me.CbkExectoImp.Location = New System.Drawing.Point(26, 223)
        Me.CbkExectoImp.Name = "CbkExectoImp"
        Me.CbkExectoImp.Size = New System.Drawing.Size(125, 17)
        Me.CbkExectoImp.TabIndex = 50
        Me.CbkExectoImp.Text = "Exento de Impuestos"
        Me.CbkExectoImp.UseVisualStyleBackColor = True
        '
        'txtcedula
        '
        Me.txtcedula.Location = New System.Drawing.Point(509, 47)
        Me.txtcedula.MaxLength = 25
        Me.txtcedula.Name = "txtcedula"
        Me.txtcedula.Size = New System.Drawing.Size(184, 20)
        Me.txtcedula.TabIndex = 3
        '
        'CBActividadEconomica
        '
        Me.CBActividadEconomica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBActividadEconomica.FormattingEnabled = True
        Me.CBActividadEconomica.Location = New System.Drawing.Point(231, 162)
        Me.CBActividadEconomica.Name = "CBActividadEconomica"
        Me.CBActividadEconomica.Size = New System.Drawing.Size(321, 21)
        Me.CBActividadEconomica.TabIndex = 7
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(230, 146)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(110, 13)
        Me.Label22.TabIndex = 504
        Me.Label22.Text = "Actividad Económica:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CBCodPaisTel2)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.CBCodPaisTel1)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.txtwebsite)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.txtemail)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.txtfax)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.txtcelu)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.txtTel2)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.txtTel1)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(744, 373)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Datos de contacto"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'CBCodPaisTel2
        '
        Me.CBCodPaisTel2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBCodPaisTel2.FormattingEnabled = True
        Me.CBCodPaisTel2.Location = New System.Drawing.Point(373, 150)
        Me.CBCodPaisTel2.Name = "CBCodPaisTel2"
        Me.CBCodPaisTel2.Size = New System.Drawing.Size(232, 21)
        Me.CBCodPaisTel2.TabIndex = 46
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(370, 133)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(129, 13)
        Me.Label17.TabIndex = 47
        Me.Label17.Text = "Cod País Tel Secundario:"
        '
        'CBCodPaisTel1
        '
        Me.CBCodPaisTel1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBCodPaisTel1.FormattingEnabled = True
        Me.CBCodPaisTel1.Location = New System.Drawing.Point(373, 109)
        Me.CBCodPaisTel1.Name = "CBCodPaisTel1"
        Me.CBCodPaisTel1.Size = New System.Drawing.Size(232, 21)
        Me.CBCodPaisTel1.TabIndex = 44
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(370, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 13)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "Cod País Tel Principal:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(370, 218)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "Sitio Web:"
        '
        'txtwebsite
        '
        Me.txtwebsite.Location = New System.Drawing.Point(373, 233)
        Me.txtwebsite.MaxLength = 100
        Me.txtwebsite.Name = "txtwebsite"
        Me.txtwebsite.Size = New System.Drawing.Size(232, 20)
        Me.txtwebsite.TabIndex = 42
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(370, 176)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(131, 13)
        Me.Label9.TabIndex = 41
        Me.Label9.Text = "Correo Electronico (Email):"
        '
        'txtemail
        '
        Me.txtemail.Location = New System.Drawing.Point(373, 193)
        Me.txtemail.MaxLength = 100
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(232, 20)
        Me.txtemail.TabIndex = 40
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(134, 218)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 13)
        Me.Label8.TabIndex = 39
        Me.Label8.Text = "Fax:"
        '
        'txtfax
        '
        Me.txtfax.Location = New System.Drawing.Point(136, 233)
        Me.txtfax.MaxLength = 8
        Me.txtfax.Name = "txtfax"
        Me.txtfax.Size = New System.Drawing.Size(185, 20)
        Me.txtfax.TabIndex = 38
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(134, 179)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 13)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Celular:"
        '
        'txtcelu
        '
        Me.txtcelu.Location = New System.Drawing.Point(136, 194)
        Me.txtcelu.MaxLength = 8
        Me.txtcelu.Name = "txtcelu"
        Me.txtcelu.Size = New System.Drawing.Size(185, 20)
        Me.txtcelu.TabIndex = 36
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(134, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "Tel Secundario:"
        '
        'txtTel2
        '
        Me.txtTel2.Location = New System.Drawing.Point(136, 151)
        Me.txtTel2.MaxLength = 8
        Me.txtTel2.Name = "txtTel2"
        Me.txtTel2.Size = New System.Drawing.Size(185, 20)
        Me.txtTel2.TabIndex = 34
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(134, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 13)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Tel Principal:"
        '
        'txtTel1
        '
        Me.txtTel1.Location = New System.Drawing.Point(136, 109)
        Me.txtTel1.MaxLength = 8
        Me.txtTel1.Name = "txtTel1"
        Me.txtTel1.Size = New System.Drawing.Size(185, 20)
        Me.txtTel1.TabIndex = 32
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(82, 46)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(572, 259)
        Me.Panel2.TabIndex = 48
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.tbxSenia)
        Me.TabPage3.Controls.Add(Me.txtdistrito)
        Me.TabPage3.Controls.Add(Me.txtcanton)
        Me.TabPage3.Controls.Add(Me.txtprovincia)
        Me.TabPage3.Controls.Add(Me.Label10)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.Panel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(744, 373)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Dirección"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(140, 219)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 13)
        Me.Label16.TabIndex = 45
        Me.Label16.Text = "Señas:"
        '
        'tbxSenia
        '
        Me.tbxSenia.Location = New System.Drawing.Point(200, 217)
        Me.tbxSenia.MaxLength = 250
        Me.tbxSenia.Name = "tbxSenia"
        Me.tbxSenia.Size = New System.Drawing.Size(390, 20)
        Me.tbxSenia.TabIndex = 44
        '
        'txtdistrito
        '
        Me.txtdistrito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtdistrito.FormattingEnabled = True
        Me.txtdistrito.Location = New System.Drawing.Point(200, 176)
        Me.txtdistrito.Name = "txtdistrito"
        Me.txtdistrito.Size = New System.Drawing.Size(390, 21)
        Me.txtdistrito.TabIndex = 43
        '
        'txtcanton
        '
        Me.txtcanton.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtcanton.FormattingEnabled = True
        Me.txtcanton.Location = New System.Drawing.Point(200, 136)
        Me.txtcanton.Name = "txtcanton"
        Me.txtcanton.Size = New System.Drawing.Size(390, 21)
        Me.txtcanton.TabIndex = 42
        '
        'txtprovincia
        '
        Me.txtprovincia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtprovincia.FormattingEnabled = True
        Me.txtprovincia.Location = New System.Drawing.Point(200, 96)
        Me.txtprovincia.Name = "txtprovincia"
        Me.txtprovincia.Size = New System.Drawing.Size(390, 21)
        Me.txtprovincia.TabIndex = 41
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(136, 138)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "Canton:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(127, 98)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 13)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "Provincia:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(137, 178)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 13)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "Distrito:"
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(90, 47)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(552, 251)
        Me.Panel3.TabIndex = 46
        '
        'tabEstadoCuenta
        '
        Me.tabEstadoCuenta.Controls.Add(Me.lblTotalPendiente)
        Me.tabEstadoCuenta.Controls.Add(Me.chbxModificarMonto)
        Me.tabEstadoCuenta.Controls.Add(Me.tbxTotalAbonar)
        Me.tabEstadoCuenta.Controls.Add(Me.Label19)
        Me.tabEstadoCuenta.Controls.Add(Me.btnConfirmarPago)
        Me.tabEstadoCuenta.Controls.Add(Me.lblCantFilasSeleccionadas)
        Me.tabEstadoCuenta.Controls.Add(Me.Label20)
        Me.tabEstadoCuenta.Controls.Add(Me.Label21)
        Me.tabEstadoCuenta.Controls.Add(Me.dgvFacturas)
        Me.tabEstadoCuenta.Location = New System.Drawing.Point(4, 22)
        Me.tabEstadoCuenta.Margin = New System.Windows.Forms.Padding(2)
        Me.tabEstadoCuenta.Name = "tabEstadoCuenta"
        Me.tabEstadoCuenta.Padding = New System.Windows.Forms.Padding(2)
        Me.tabEstadoCuenta.Size = New System.Drawing.Size(744, 373)
        Me.tabEstadoCuenta.TabIndex = 3
        Me.tabEstadoCuenta.Text = "Estado Cuenta"
        Me.tabEstadoCuenta.UseVisualStyleBackColor = True
        '
        'lblTotalPendiente
        '
        Me.lblTotalPendiente.AutoSize = True
        Me.lblTotalPendiente.Location = New System.Drawing.Point(131, 344)
        Me.lblTotalPendiente.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotalPendiente.Name = "lblTotalPendiente"
        Me.lblTotalPendiente.Size = New System.Drawing.Size(13, 13)
        Me.lblTotalPendiente.TabIndex = 22
        Me.lblTotalPendiente.Text = "0"
        '
        'chbxModificarMonto
        '
        Me.chbxModificarMonto.AutoSize = True
        Me.chbxModificarMonto.Location = New System.Drawing.Point(510, 20)
        Me.chbxModificarMonto.Margin = New System.Windows.Forms.Padding(2)
        Me.chbxModificarMonto.Name = "chbxModificarMonto"
        Me.chbxModificarMonto.Size = New System.Drawing.Size(69, 17)
        Me.chbxModificarMonto.TabIndex = 21
        Me.chbxModificarMonto.Text = "Modificar"
        Me.chbxModificarMonto.UseVisualStyleBackColor = True
        '
        'tbxTotalAbonar
        '
        Me.tbxTotalAbonar.Enabled = False
        Me.tbxTotalAbonar.Location = New System.Drawing.Point(294, 20)
        Me.tbxTotalAbonar.Margin = New System.Windows.Forms.Padding(2)
        Me.tbxTotalAbonar.Name = "tbxTotalAbonar"
        Me.tbxTotalAbonar.Size = New System.Drawing.Size(206, 20)
        Me.tbxTotalAbonar.TabIndex = 20
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(178, 22)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(113, 13)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "Monto Total a Abonar:"
        '
        'btnConfirmarPago
        '
        Me.btnConfirmarPago.Enabled = False
        Me.btnConfirmarPago.Location = New System.Drawing.Point(589, 12)
        Me.btnConfirmarPago.Margin = New System.Windows.Forms.Padding(2)
        Me.btnConfirmarPago.Name = "btnConfirmarPago"
        Me.btnConfirmarPago.Size = New System.Drawing.Size(142, 28)
        Me.btnConfirmarPago.TabIndex = 18
        Me.btnConfirmarPago.Text = "Confirmar Pago"
        Me.btnConfirmarPago.UseVisualStyleBackColor = True
        '
        'lblCantFilasSeleccionadas
        '
        Me.lblCantFilasSeleccionadas.AutoSize = True
        Me.lblCantFilasSeleccionadas.Location = New System.Drawing.Point(141, 22)
        Me.lblCantFilasSeleccionadas.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCantFilasSeleccionadas.Name = "lblCantFilasSeleccionadas"
        Me.lblCantFilasSeleccionadas.Size = New System.Drawing.Size(13, 13)
        Me.lblCantFilasSeleccionadas.TabIndex = 17
        Me.lblCantFilasSeleccionadas.Text = "0"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(19, 344)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(110, 13)
        Me.Label20.TabIndex = 16
        Me.Label20.Text = "Total Pendiente CRC:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(14, 22)
        Me.Label21.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(124, 13)
        Me.Label21.TabIndex = 15
        Me.Label21.Text = "Facturas Seleccionadas:"
        '
        'dgvFacturas
        '
        Me.dgvFacturas.AllowUserToAddRows = False
        Me.dgvFacturas.AllowUserToDeleteRows = False
        Me.dgvFacturas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFacturas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkBxSelectFacturas, Me.id_facturaPV, Me.monto_total, Me.monto_pendiente, Me.id_moneda, Me.ultimo_abono, Me.fecha_emision, Me.dias_vencidos})
        Me.dgvFacturas.Location = New System.Drawing.Point(16, 60)
        Me.dgvFacturas.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvFacturas.Name = "dgvFacturas"
        Me.dgvFacturas.RowTemplate.Height = 24
        Me.dgvFacturas.Size = New System.Drawing.Size(715, 269)
        Me.dgvFacturas.TabIndex = 14
        '
        'chkBxSelectFacturas
        '
        Me.chkBxSelectFacturas.DataPropertyName = "IsChecked"
        Me.chkBxSelectFacturas.HeaderText = ""
        Me.chkBxSelectFacturas.Name = "chkBxSelectFacturas"
        Me.chkBxSelectFacturas.Width = 50
        '
        'id_facturaPV
        '
        Me.id_facturaPV.DataPropertyName = "id_facturaPV"
        Me.id_facturaPV.HeaderText = "Factura"
        Me.id_facturaPV.Name = "id_facturaPV"
        Me.id_facturaPV.Width = 75
        '
        'monto_total
        '
        Me.monto_total.DataPropertyName = "monto_total"
        Me.monto_total.HeaderText = "Monto Total CRC"
        Me.monto_total.Name = "monto_total"
        '
        'monto_pendiente
        '
        Me.monto_pendiente.DataPropertyName = "monto_pendiente"
        Me.monto_pendiente.HeaderText = "Monto Pendiente CRC"
        Me.monto_pendiente.Name = "monto_pendiente"
        '
        'id_moneda
        '
        Me.id_moneda.DataPropertyName = "id_moneda"
        Me.id_moneda.HeaderText = "Moneda"
        Me.id_moneda.Name = "id_moneda"
        '
        'ultimo_abono
        '
        Me.ultimo_abono.DataPropertyName = "ultimo_abono"
        Me.ultimo_abono.HeaderText = "Últ. Abono"
        Me.ultimo_abono.Name = "ultimo_abono"
        '
        'fecha_emision
        '
        Me.fecha_emision.DataPropertyName = "fecha_emision"
        Me.fecha_emision.HeaderText = "Fecha Emision"
        Me.fecha_emision.Name = "fecha_emision"
        '
        'dias_vencidos
        '
        Me.dias_vencidos.DataPropertyName = "dias_vencidos"
        Me.dias_vencidos.HeaderText = "Dias Vencidos"
        Me.dias_vencidos.Name = "dias_vencidos"
        Me.dias_vencidos.Width = 75
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lblMensajeAlerta)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.CBUbicacion)
        Me.TabPage4.Controls.Add(Me.btnProcesarCorreoRecepcion)
        Me.TabPage4.Controls.Add(Me.DGVCorreosRecepcion)
        Me.TabPage4.Controls.Add(Me.chkCorreoRecepcionActivo)
        Me.TabPage4.Controls.Add(Me.Label24)
        Me.TabPage4.Controls.Add(Me.tbxCorreoRecepcion)
        Me.TabPage4.Controls.Add(Me.Label23)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(744, 373)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Correos Recepción Documentos"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'lblMensajeAlerta
        '
        Me.lblMensajeAlerta.AutoSize = True
        Me.lblMensajeAlerta.BackColor = System.Drawing.Color.MistyRose
        Me.lblMensajeAlerta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensajeAlerta.ForeColor = System.Drawing.Color.Firebrick
        Me.lblMensajeAlerta.Location = New System.Drawing.Point(164, 329)
        Me.lblMensajeAlerta.Name = "lblMensajeAlerta"
        Me.lblMensajeAlerta.Padding = New System.Windows.Forms.Padding(10)
        Me.lblMensajeAlerta.Size = New System.Drawing.Size(412, 36)
        Me.lblMensajeAlerta.TabIndex = 61
        Me.lblMensajeAlerta.Text = "Hay localizaciones sin correo de recepción para este proveedor"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(504, 49)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(66, 13)
        Me.Label25.TabIndex = 60
        Me.Label25.Text = "Localización"
        '
        'CBUbicacion
        '
        Me.CBUbicacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBUbicacion.FormattingEnabled = True
        Me.CBUbicacion.Location = New System.Drawing.Point(503, 65)
        Me.CBUbicacion.Name = "CBUbicacion"
        Me.CBUbicacion.Size = New System.Drawing.Size(220, 21)
        Me.CBUbicacion.TabIndex = 59
        '
        'btnProcesarCorreoRecepcion
        '
        Me.btnProcesarCorreoRecepcion.Location = New System.Drawing.Point(582, 98)
        Me.btnProcesarCorreoRecepcion.Margin = New System.Windows.Forms.Padding(2)
        Me.btnProcesarCorreoRecepcion.Name = "btnProcesarCorreoRecepcion"
        Me.btnProcesarCorreoRecepcion.Size = New System.Drawing.Size(142, 28)
        Me.btnProcesarCorreoRecepcion.TabIndex = 47
        Me.btnProcesarCorreoRecepcion.Text = "Procesar"
        Me.btnProcesarCorreoRecepcion.UseVisualStyleBackColor = True
        '
        'DGVCorreosRecepcion
        '
        Me.DGVCorreosRecepcion.AllowUserToAddRows = False
        Me.DGVCorreosRecepcion.AllowUserToDeleteRows = False
        Me.DGVCorreosRecepcion.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVCorreosRecepcion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVCorreosRecepcion.Location = New System.Drawing.Point(19, 132)
        Me.DGVCorreosRecepcion.Margin = New System.Windows.Forms.Padding(2)
        Me.DGVCorreosRecepcion.Name = "DGVCorreosRecepcion"
        Me.DGVCorreosRecepcion.ReadOnly = True
        Me.DGVCorreosRecepcion.RowTemplate.Height = 24
        Me.DGVCorreosRecepcion.Size = New System.Drawing.Size(705, 192)
        Me.DGVCorreosRecepcion.TabIndex = 46
        '
        'chkCorreoRecepcionActivo
        '
        Me.chkCorreoRecepcionActivo.Location = New System.Drawing.Point(298, 53)
        Me.chkCorreoRecepcionActivo.Name = "chkCorreoRecepcionActivo"
        Me.chkCorreoRecepcionActivo.Size = New System.Drawing.Size(197, 44)
        Me.chkCorreoRecepcionActivo.TabIndex = 45
        Me.chkCorreoRecepcionActivo.Text = "Buscar y procesar emails provenientes de este correo"
        Me.chkCorreoRecepcionActivo.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(16, 51)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(38, 13)
        Me.Label24.TabIndex = 35
        Me.Label24.Text = "Correo"
        '
        'tbxCorreoRecepcion
        '
        Me.tbxCorreoRecepcion.Location = New System.Drawing.Point(19, 67)
        Me.tbxCorreoRecepcion.MaxLength = 250
        Me.tbxCorreoRecepcion.Name = "tbxCorreoRecepcion"
        Me.tbxCorreoRecepcion.Size = New System.Drawing.Size(236, 20)
        Me.tbxCorreoRecepcion.TabIndex = 34
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Lavender
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label23.Location = New System.Drawing.Point(16, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Padding = New System.Windows.Forms.Padding(10)
        Me.Label23.Size = New System.Drawing.Size(708, 36)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Listado de correos desde los cuales este proveedor puede enviarnos documentos par" &
    "a recepción"
        '
        'cmbPorcentajeAcreditacionIVA
        '
        Me.cmbPorcentajeAcreditacionIVA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPorcentajeAcreditacionIVA.FormattingEnabled = True
        Me.cmbPorcentajeAcreditacionIVA.Location = New System.Drawing.Point(503, 26)
        Me.cmbPorcentajeAcreditacionIVA.Name = "cmbPorcentajeAcreditacionIVA"
        Me.cmbPorcentajeAcreditacionIVA.Size = New System.Drawing.Size(90, 21)
        Me.cmbPorcentajeAcreditacionIVA.TabIndex = 23
        Me.cmbPorcentajeAcreditacionIVA.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(500, 10)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(143, 13)
        Me.Label26.TabIndex = 22
        Me.Label26.Text = "Porcentaje Acreditación IVA:"
        Me.Label26.Visible = False
        '
        'cmbCondicionImpuesto
        '
        Me.cmbCondicionImpuesto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto.FormattingEnabled = True
        Me.cmbCondicionImpuesto.Location = New System.Drawing.Point(295, 26)
        Me.cmbCondicionImpuesto.Name = "cmbCondicionImpuesto"
        Me.cmbCondicionImpuesto.Size = New System.Drawing.Size(202, 21)
        Me.cmbCondicionImpuesto.TabIndex = 21
        Me.cmbCondicionImpuesto.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(292, 10)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(118, 13)
        Me.Label27.TabIndex = 20
        Me.Label27.Text = "Condicion de Impuesto:"
        Me.Label27.Visible = False
        '
        'frmVerProveedoresES
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1051, 440)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.CkbIndActivo)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmVerProveedoresES"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Expediente Proveedor"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gpbxTiposDocumentosRecepcion.ResumeLayout(False)
        Me.gpbxTiposDocumentosRecepcion.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.tabEstadoCuenta.ResumeLayout(False)
        Me.tabEstadoCuenta.PerformLayout()
        CType(Me.dgvFacturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.DGVCorreosRecepcion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CkbIndActivo As CheckBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents DTPFechaIni As DateTimePicker
    Friend WithEvents Label15 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents txtcontacto As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txtcedula As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtNomProve As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtCodigo As TextBox
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents Label4 As Label
    Friend WithEvents txtwebsite As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtemail As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtfax As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtcelu As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtTel2 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtTel1 As TextBox
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents Label16 As Label
    Friend WithEvents tbxSenia As TextBox
    Friend WithEvents txtdistrito As ComboBox
    Friend WithEvents txtcanton As ComboBox
    Friend WithEvents txtprovincia As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents CbkExectoImp As CheckBox
    Friend WithEvents ChkIndicadorPyme As CheckBox
    Friend WithEvents CBActividadEconomica As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents btnBuscarActividad As Button
    Friend WithEvents CBCodPaisTel1 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents CBCodPaisTel2 As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents drpTipoIdentifica As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents tabEstadoCuenta As TabPage
    Friend WithEvents lblTotalPendiente As Label
    Friend WithEvents chbxModificarMonto As CheckBox
    Friend WithEvents tbxTotalAbonar As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents btnConfirmarPago As Button
    Friend WithEvents lblCantFilasSeleccionadas As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents dgvFacturas As DataGridView
    Friend WithEvents chkBxSelectFacturas As DataGridViewCheckBoxColumn
    Friend WithEvents id_facturaPV As DataGridViewTextBoxColumn
    Friend WithEvents monto_total As DataGridViewTextBoxColumn
    Friend WithEvents monto_pendiente As DataGridViewTextBoxColumn
    Friend WithEvents id_moneda As DataGridViewTextBoxColumn
    Friend WithEvents ultimo_abono As DataGridViewTextBoxColumn
    Friend WithEvents fecha_emision As DataGridViewTextBoxColumn
    Friend WithEvents dias_vencidos As DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As Panel
    Friend WithEvents gpbxTiposDocumentosRecepcion As GroupBox
    Friend WithEvents chkListDocumentosRecepcion As CheckedListBox
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents DGVCorreosRecepcion As DataGridView
    Friend WithEvents chkCorreoRecepcionActivo As CheckBox
    Friend WithEvents Label24 As Label
    Friend WithEvents tbxCorreoRecepcion As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents btnProcesarCorreoRecepcion As Button
    Friend WithEvents Label25 As Label
    Friend WithEvents CBUbicacion As ComboBox
    Friend WithEvents lblMensajeAlerta As Label
    Friend WithEvents lblUltimoCodGuardado As Label
    Friend WithEvents cmbPorcentajeAcreditacionIVA As ComboBox
    Friend WithEvents Label26 As Label
    Friend WithEvents cmbCondicionImpuesto As ComboBox
    Friend WithEvents Label27 As Label
End Class
