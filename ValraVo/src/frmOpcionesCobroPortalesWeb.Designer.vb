<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpcionesCobroPortalesWeb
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpcionesCobroPortalesWeb))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txt_tipo_portal_web = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_nombre_portal = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Cbk_activo = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabEfectivo = New System.Windows.Forms.TabPage()
        Me.txt_indicaciones_act_efectivo_adicinales = New System.Windows.Forms.TextBox()
        Me.txt_indicaciones_act_efectivo_envio_al_cliente = New System.Windows.Forms.TextBox()
        Me.txt_indicaciones_act_efectivo_contra_entrega = New System.Windows.Forms.TextBox()
        Me.txt_indicaciones_act_efectivo_encabezado = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tabTransferencia = New System.Windows.Forms.TabPage()
        Me.txt_indicaciones_act_transferencia_adicinales = New System.Windows.Forms.TextBox()
        Me.txt_indicaciones_act_transferencia_envio_al_cliente = New System.Windows.Forms.TextBox()
        Me.txt_indicaciones_act_transferencia_contra_entrega = New System.Windows.Forms.TextBox()
        Me.txt_indicaciones_act_transferencia_encabezado = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tabTarjeta = New System.Windows.Forms.TabPage()
        Me.txt_indicaciones_act_tarjeta_adicinales = New System.Windows.Forms.TextBox()
        Me.txt_indicaciones_act_tarjeta_envio_al_cliente = New System.Windows.Forms.TextBox()
        Me.txt_indicaciones_act_tarjeta_contra_entrega = New System.Windows.Forms.TextBox()
        Me.txt_indicaciones_act_tarjeta_encabezado = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.MenuCategorias.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabEfectivo.SuspendLayout()
        Me.tabTransferencia.SuspendLayout()
        Me.tabTarjeta.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(953, 24)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'ProcesarToolStripMenuItem
        '
        Me.ProcesarToolStripMenuItem.Image = CType(resources.GetObject("ProcesarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProcesarToolStripMenuItem.Name = "ProcesarToolStripMenuItem"
        Me.ProcesarToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.ProcesarToolStripMenuItem.Text = "Procesar"
        '
        'txt_tipo_portal_web
        '
        Me.txt_tipo_portal_web.Location = New System.Drawing.Point(110, 28)
        Me.txt_tipo_portal_web.MaxLength = 250
        Me.txt_tipo_portal_web.Name = "txt_tipo_portal_web"
        Me.txt_tipo_portal_web.ReadOnly = True
        Me.txt_tipo_portal_web.Size = New System.Drawing.Size(187, 20)
        Me.txt_tipo_portal_web.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Tipo Portal Web:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(303, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(191, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Nombre Portal (Boleteria | Tienda web):"
        '
        'txt_nombre_portal
        '
        Me.txt_nombre_portal.Location = New System.Drawing.Point(500, 28)
        Me.txt_nombre_portal.MaxLength = 250
        Me.txt_nombre_portal.Name = "txt_nombre_portal"
        Me.txt_nombre_portal.ReadOnly = True
        Me.txt_nombre_portal.Size = New System.Drawing.Size(323, 20)
        Me.txt_nombre_portal.TabIndex = 3
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Cbk_activo)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.txt_nombre_portal)
        Me.GroupBox7.Controls.Add(Me.txt_tipo_portal_web)
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Location = New System.Drawing.Point(21, 27)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(913, 74)
        Me.GroupBox7.TabIndex = 42
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Detalles de configuracion para portales web"
        '
        'Cbk_activo
        '
        Me.Cbk_activo.AutoSize = True
        Me.Cbk_activo.Location = New System.Drawing.Point(836, 31)
        Me.Cbk_activo.Name = "Cbk_activo"
        Me.Cbk_activo.Size = New System.Drawing.Size(56, 17)
        Me.Cbk_activo.TabIndex = 5
        Me.Cbk_activo.Text = "Activo"
        Me.Cbk_activo.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(19, 104)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(281, 9)
        Me.Label21.TabIndex = 49
        Me.Label21.Text = "Cambio de Tab para configurar cada opcion de cobro en detalle."
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabEfectivo)
        Me.TabControl1.Controls.Add(Me.tabTransferencia)
        Me.TabControl1.Controls.Add(Me.tabTarjeta)
        Me.TabControl1.Location = New System.Drawing.Point(21, 118)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(913, 290)
        Me.TabControl1.TabIndex = 50
        '
        'tabEfectivo
        '
        Me.tabEfectivo.Controls.Add(Me.txt_indicaciones_act_efectivo_adicinales)
        Me.tabEfectivo.Controls.Add(Me.txt_indicaciones_act_efectivo_envio_al_cliente)
        Me.tabEfectivo.Controls.Add(Me.txt_indicaciones_act_efectivo_contra_entrega)
        Me.tabEfectivo.Controls.Add(Me.txt_indicaciones_act_efectivo_encabezado)
        Me.tabEfectivo.Controls.Add(Me.Label6)
        Me.tabEfectivo.Controls.Add(Me.Label5)
        Me.tabEfectivo.Controls.Add(Me.Label4)
        Me.tabEfectivo.Controls.Add(Me.Label3)
        Me.tabEfectivo.Location = New System.Drawing.Point(4, 22)
        Me.tabEfectivo.Name = "tabEfectivo"
        Me.tabEfectivo.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEfectivo.Size = New System.Drawing.Size(905, 264)
        Me.tabEfectivo.TabIndex = 0
        Me.tabEfectivo.Text = "Efectivo"
        Me.tabEfectivo.UseVisualStyleBackColor = True
        '
        'txt_indicaciones_act_efectivo_adicinales
        '
        Me.txt_indicaciones_act_efectivo_adicinales.Location = New System.Drawing.Point(164, 187)
        Me.txt_indicaciones_act_efectivo_adicinales.MaxLength = 250
        Me.txt_indicaciones_act_efectivo_adicinales.Multiline = True
        Me.txt_indicaciones_act_efectivo_adicinales.Name = "txt_indicaciones_act_efectivo_adicinales"
        Me.txt_indicaciones_act_efectivo_adicinales.Size = New System.Drawing.Size(724, 46)
        Me.txt_indicaciones_act_efectivo_adicinales.TabIndex = 44
        '
        'txt_indicaciones_act_efectivo_envio_al_cliente
        '
        Me.txt_indicaciones_act_efectivo_envio_al_cliente.Location = New System.Drawing.Point(164, 130)
        Me.txt_indicaciones_act_efectivo_envio_al_cliente.MaxLength = 250
        Me.txt_indicaciones_act_efectivo_envio_al_cliente.Multiline = True
        Me.txt_indicaciones_act_efectivo_envio_al_cliente.Name = "txt_indicaciones_act_efectivo_envio_al_cliente"
        Me.txt_indicaciones_act_efectivo_envio_al_cliente.Size = New System.Drawing.Size(724, 46)
        Me.txt_indicaciones_act_efectivo_envio_al_cliente.TabIndex = 43
        '
        'txt_indicaciones_act_efectivo_contra_entrega
        '
        Me.txt_indicaciones_act_efectivo_contra_entrega.Location = New System.Drawing.Point(164, 74)
        Me.txt_indicaciones_act_efectivo_contra_entrega.MaxLength = 250
        Me.txt_indicaciones_act_efectivo_contra_entrega.Multiline = True
        Me.txt_indicaciones_act_efectivo_contra_entrega.Name = "txt_indicaciones_act_efectivo_contra_entrega"
        Me.txt_indicaciones_act_efectivo_contra_entrega.Size = New System.Drawing.Size(724, 46)
        Me.txt_indicaciones_act_efectivo_contra_entrega.TabIndex = 42
        '
        'txt_indicaciones_act_efectivo_encabezado
        '
        Me.txt_indicaciones_act_efectivo_encabezado.Location = New System.Drawing.Point(164, 20)
        Me.txt_indicaciones_act_efectivo_encabezado.MaxLength = 250
        Me.txt_indicaciones_act_efectivo_encabezado.Multiline = True
        Me.txt_indicaciones_act_efectivo_encabezado.Name = "txt_indicaciones_act_efectivo_encabezado"
        Me.txt_indicaciones_act_efectivo_encabezado.Size = New System.Drawing.Size(724, 46)
        Me.txt_indicaciones_act_efectivo_encabezado.TabIndex = 41
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 187)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(130, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Indicaciones Adicionales :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(149, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Indicaciones Envio al Cliente :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(147, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Indicaciones Contra Entrega :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Indicaciones Encabezado :"
        '
        'tabTransferencia
        '
        Me.tabTransferencia.Controls.Add(Me.txt_indicaciones_act_transferencia_adicinales)
        Me.tabTransferencia.Controls.Add(Me.txt_indicaciones_act_transferencia_envio_al_cliente)
        Me.tabTransferencia.Controls.Add(Me.txt_indicaciones_act_transferencia_contra_entrega)
        Me.tabTransferencia.Controls.Add(Me.txt_indicaciones_act_transferencia_encabezado)
        Me.tabTransferencia.Controls.Add(Me.Label7)
        Me.tabTransferencia.Controls.Add(Me.Label8)
        Me.tabTransferencia.Controls.Add(Me.Label9)
        Me.tabTransferencia.Controls.Add(Me.Label10)
        Me.tabTransferencia.Location = New System.Drawing.Point(4, 22)
        Me.tabTransferencia.Name = "tabTransferencia"
        Me.tabTransferencia.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTransferencia.Size = New System.Drawing.Size(905, 264)
        Me.tabTransferencia.TabIndex = 1
        Me.tabTransferencia.Text = "Transferencia"
        Me.tabTransferencia.UseVisualStyleBackColor = True
        '
        'txt_indicaciones_act_transferencia_adicinales
        '
        Me.txt_indicaciones_act_transferencia_adicinales.Location = New System.Drawing.Point(166, 193)
        Me.txt_indicaciones_act_transferencia_adicinales.MaxLength = 250
        Me.txt_indicaciones_act_transferencia_adicinales.Multiline = True
        Me.txt_indicaciones_act_transferencia_adicinales.Name = "txt_indicaciones_act_transferencia_adicinales"
        Me.txt_indicaciones_act_transferencia_adicinales.Size = New System.Drawing.Size(724, 46)
        Me.txt_indicaciones_act_transferencia_adicinales.TabIndex = 52
        '
        'txt_indicaciones_act_transferencia_envio_al_cliente
        '
        Me.txt_indicaciones_act_transferencia_envio_al_cliente.Location = New System.Drawing.Point(166, 136)
        Me.txt_indicaciones_act_transferencia_envio_al_cliente.MaxLength = 250
        Me.txt_indicaciones_act_transferencia_envio_al_cliente.Multiline = True
        Me.txt_indicaciones_act_transferencia_envio_al_cliente.Name = "txt_indicaciones_act_transferencia_envio_al_cliente"
        Me.txt_indicaciones_act_transferencia_envio_al_cliente.Size = New System.Drawing.Size(724, 46)
        Me.txt_indicaciones_act_transferencia_envio_al_cliente.TabIndex = 51
        '
        'txt_indicaciones_act_transferencia_contra_entrega
        '
        Me.txt_indicaciones_act_transferencia_contra_entrega.Location = New System.Drawing.Point(166, 80)
        Me.txt_indicaciones_act_transferencia_contra_entrega.MaxLength = 250
        Me.txt_indicaciones_act_transferencia_contra_entrega.Multiline = True
        Me.txt_indicaciones_act_transferencia_contra_entrega.Name = "txt_indicaciones_act_transferencia_contra_entrega"
        Me.txt_indicaciones_act_transferencia_contra_entrega.Size = New System.Drawing.Size(724, 46)
        Me.txt_indicaciones_act_transferencia_contra_entrega.TabIndex = 50
        '
        'txt_indicaciones_act_transferencia_encabezado
        '
        Me.txt_indicaciones_act_transferencia_encabezado.Location = New System.Drawing.Point(166, 26)
        Me.txt_indicaciones_act_transferencia_encabezado.MaxLength = 250
        Me.txt_indicaciones_act_transferencia_encabezado.Multiline = True
        Me.txt_indicaciones_act_transferencia_encabezado.Name = "txt_indicaciones_act_transferencia_encabezado"
        Me.txt_indicaciones_act_transferencia_encabezado.Size = New System.Drawing.Size(724, 46)
        Me.txt_indicaciones_act_transferencia_encabezado.TabIndex = 49
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 193)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 13)
        Me.Label7.TabIndex = 48
        Me.Label7.Text = "Indicaciones Adicionales :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 138)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(149, 13)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "Indicaciones Envio al Cliente :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(147, 13)
        Me.Label9.TabIndex = 46
        Me.Label9.Text = "Indicaciones Contra Entrega :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(136, 13)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "Indicaciones Encabezado :"
        '
        'tabTarjeta
        '
        Me.tabTarjeta.Controls.Add(Me.txt_indicaciones_act_tarjeta_adicinales)
        Me.tabTarjeta.Controls.Add(Me.txt_indicaciones_act_tarjeta_envio_al_cliente)
        Me.tabTarjeta.Controls.Add(Me.txt_indicaciones_act_tarjeta_contra_entrega)
        Me.tabTarjeta.Controls.Add(Me.txt_indicaciones_act_tarjeta_encabezado)
        Me.tabTarjeta.Controls.Add(Me.Label11)
        Me.tabTarjeta.Controls.Add(Me.Label12)
        Me.tabTarjeta.Controls.Add(Me.Label13)
        Me.tabTarjeta.Controls.Add(Me.Label14)
        Me.tabTarjeta.Location = New System.Drawing.Point(4, 22)
        Me.tabTarjeta.Name = "tabTarjeta"
        Me.tabTarjeta.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTarjeta.Size = New System.Drawing.Size(905, 264)
        Me.tabTarjeta.TabIndex = 2
        Me.tabTarjeta.Text = "Tarjeta"
        Me.tabTarjeta.UseVisualStyleBackColor = True
        '
        'txt_indicaciones_act_tarjeta_adicinales
        '
        Me.txt_indicaciones_act_tarjeta_adicinales.Location = New System.Drawing.Point(166, 193)
        Me.txt_indicaciones_act_tarjeta_adicinales.MaxLength = 250
        Me.txt_indicaciones_act_tarjeta_adicinales.Multiline = True
        Me.txt_indicaciones_act_tarjeta_adicinales.Name = "txt_indicaciones_act_tarjeta_adicinales"
        Me.txt_indicaciones_act_tarjeta_adicinales.Size = New System.Drawing.Size(724, 46)
        Me.txt_indicaciones_act_tarjeta_adicinales.TabIndex = 52
        '
        'txt_indicaciones_act_tarjeta_envio_al_cliente
        '
        Me.txt_indicaciones_act_tarjeta_envio_al_cliente.Location = New System.Drawing.Point(166, 136)
        Me.txt_indicaciones_act_tarjeta_envio_al_cliente.MaxLength = 250
        Me.txt_indicaciones_act_tarjeta_envio_al_cliente.Multiline = True
        Me.txt_indicaciones_act_tarjeta_envio_al_cliente.Name = "txt_indicaciones_act_tarjeta_envio_al_cliente"
        Me.txt_indicaciones_act_tarjeta_envio_al_cliente.Size = New System.Drawing.Size(724, 46)
        Me.txt_indicaciones_act_tarjeta_envio_al_cliente.TabIndex = 51
        '
        'txt_indicaciones_act_tarjeta_contra_entrega
        '
        Me.txt_indicaciones_act_tarjeta_contra_entrega.Location = New System.Drawing.Point(166, 80)
        Me.txt_indicaciones_act_tarjeta_contra_entrega.MaxLength = 250
        Me.txt_indicaciones_act_tarjeta_contra_entrega.Multiline = True
        Me.txt_indicaciones_act_tarjeta_contra_entrega.Name = "txt_indicaciones_act_tarjeta_contra_entrega"
        Me.txt_indicaciones_act_tarjeta_contra_entrega.Size = New System.Drawing.Size(724, 46)
        Me.txt_indicaciones_act_tarjeta_contra_entrega.TabIndex = 50
        '
        'txt_indicaciones_act_tarjeta_encabezado
        '
        Me.txt_indicaciones_act_tarjeta_encabezado.Location = New System.Drawing.Point(166, 26)
        Me.txt_indicaciones_act_tarjeta_encabezado.MaxLength = 250
        Me.txt_indicaciones_act_tarjeta_encabezado.Multiline = True
        Me.txt_indicaciones_act_tarjeta_encabezado.Name = "txt_indicaciones_act_tarjeta_encabezado"
        Me.txt_indicaciones_act_tarjeta_encabezado.Size = New System.Drawing.Size(724, 46)
        Me.txt_indicaciones_act_tarjeta_encabezado.TabIndex = 49
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 193)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(130, 13)
        Me.Label11.TabIndex = 48
        Me.Label11.Text = "Indicaciones Adicionales :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 138)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(149, 13)
        Me.Label12.TabIndex = 47
        Me.Label12.Text = "Indicaciones Envio al Cliente :"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 80)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(147, 13)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "Indicaciones Contra Entrega :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 26)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(136, 13)
        Me.Label14.TabIndex = 45
        Me.Label14.Text = "Indicaciones Encabezado :"
        '
        'frmOpcionesCobroPortalesWeb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(953, 418)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmOpcionesCobroPortalesWeb"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Detalles de opciones de cobro en portales web"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tabEfectivo.ResumeLayout(False)
        Me.tabEfectivo.PerformLayout()
        Me.tabTransferencia.ResumeLayout(False)
        Me.tabTransferencia.PerformLayout()
        Me.tabTarjeta.ResumeLayout(False)
        Me.tabTarjeta.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents txt_tipo_portal_web As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txt_nombre_portal As TextBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents Label21 As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tabEfectivo As TabPage
    Friend WithEvents tabTransferencia As TabPage
    Friend WithEvents tabTarjeta As TabPage
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txt_indicaciones_act_efectivo_adicinales As TextBox
    Friend WithEvents txt_indicaciones_act_efectivo_envio_al_cliente As TextBox
    Friend WithEvents txt_indicaciones_act_efectivo_contra_entrega As TextBox
    Friend WithEvents txt_indicaciones_act_efectivo_encabezado As TextBox
    Friend WithEvents txt_indicaciones_act_transferencia_adicinales As TextBox
    Friend WithEvents txt_indicaciones_act_transferencia_envio_al_cliente As TextBox
    Friend WithEvents txt_indicaciones_act_transferencia_contra_entrega As TextBox
    Friend WithEvents txt_indicaciones_act_transferencia_encabezado As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents txt_indicaciones_act_tarjeta_adicinales As TextBox
    Friend WithEvents txt_indicaciones_act_tarjeta_envio_al_cliente As TextBox
    Friend WithEvents txt_indicaciones_act_tarjeta_contra_entrega As TextBox
    Friend WithEvents txt_indicaciones_act_tarjeta_encabezado As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Cbk_activo As CheckBox
End Class
