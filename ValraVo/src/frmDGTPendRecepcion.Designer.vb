<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDGTPendRecepcion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDGTPendRecepcion))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ActualizarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbcPendientes = New System.Windows.Forms.TabControl()
        Me.tbpTiquetes = New System.Windows.Forms.TabPage()
        Me.brn_export_tickets = New System.Windows.Forms.Button()
        Me.dtgTiquetes = New System.Windows.Forms.DataGridView()
        Me.txtclave = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btn_buscar = New System.Windows.Forms.Button()
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.lblFechaFin = New System.Windows.Forms.Label()
        Me.lblFechaIni = New System.Windows.Forms.Label()
        Me.chkBxSelect = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Idenvio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clave = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.num_consecutivo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_envio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_utc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuCategorias.SuspendLayout()
        Me.tbcPendientes.SuspendLayout()
        Me.tbpTiquetes.SuspendLayout()
        CType(Me.dtgTiquetes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActualizarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(1094, 28)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'ActualizarToolStripMenuItem
        '
        Me.ActualizarToolStripMenuItem.Image = CType(resources.GetObject("ActualizarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ActualizarToolStripMenuItem.Name = "ActualizarToolStripMenuItem"
        Me.ActualizarToolStripMenuItem.Size = New System.Drawing.Size(91, 24)
        Me.ActualizarToolStripMenuItem.Text = "Actualizar"
        Me.ActualizarToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(61, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'tbcPendientes
        '
        Me.tbcPendientes.Controls.Add(Me.tbpTiquetes)
        Me.tbcPendientes.Location = New System.Drawing.Point(11, 57)
        Me.tbcPendientes.Margin = New System.Windows.Forms.Padding(2)
        Me.tbcPendientes.Name = "tbcPendientes"
        Me.tbcPendientes.SelectedIndex = 0
        Me.tbcPendientes.Size = New System.Drawing.Size(1072, 440)
        Me.tbcPendientes.TabIndex = 507
        '
        'tbpTiquetes
        '
        Me.tbpTiquetes.Controls.Add(Me.brn_export_tickets)
        Me.tbpTiquetes.Controls.Add(Me.dtgTiquetes)
        Me.tbpTiquetes.Location = New System.Drawing.Point(4, 22)
        Me.tbpTiquetes.Margin = New System.Windows.Forms.Padding(2)
        Me.tbpTiquetes.Name = "tbpTiquetes"
        Me.tbpTiquetes.Padding = New System.Windows.Forms.Padding(2)
        Me.tbpTiquetes.Size = New System.Drawing.Size(1064, 414)
        Me.tbpTiquetes.TabIndex = 0
        Me.tbpTiquetes.Text = "Documentos"
        Me.tbpTiquetes.UseVisualStyleBackColor = True
        '
        'brn_export_tickets
        '
        Me.brn_export_tickets.Location = New System.Drawing.Point(5, 7)
        Me.brn_export_tickets.Name = "brn_export_tickets"
        Me.brn_export_tickets.Size = New System.Drawing.Size(175, 23)
        Me.brn_export_tickets.TabIndex = 513
        Me.brn_export_tickets.Text = "[F3] EXPORTAR EXCEL"
        Me.brn_export_tickets.UseVisualStyleBackColor = True
        '
        'dtgTiquetes
        '
        Me.dtgTiquetes.AllowUserToAddRows = False
        Me.dtgTiquetes.AllowUserToDeleteRows = False
        Me.dtgTiquetes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgTiquetes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkBxSelect, Me.Idenvio, Me.clave, Me.num_consecutivo, Me.fecha_envio, Me.fecha_utc})
        Me.dtgTiquetes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dtgTiquetes.Location = New System.Drawing.Point(2, 35)
        Me.dtgTiquetes.Margin = New System.Windows.Forms.Padding(2)
        Me.dtgTiquetes.Name = "dtgTiquetes"
        Me.dtgTiquetes.RowTemplate.Height = 24
        Me.dtgTiquetes.Size = New System.Drawing.Size(1060, 377)
        Me.dtgTiquetes.TabIndex = 0
        '
        'txtclave
        '
        Me.txtclave.Location = New System.Drawing.Point(455, 32)
        Me.txtclave.MaxLength = 500
        Me.txtclave.Name = "txtclave"
        Me.txtclave.Size = New System.Drawing.Size(278, 20)
        Me.txtclave.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(418, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Clave:"
        '
        'btn_buscar
        '
        Me.btn_buscar.Location = New System.Drawing.Point(754, 29)
        Me.btn_buscar.Name = "btn_buscar"
        Me.btn_buscar.Size = New System.Drawing.Size(92, 23)
        Me.btn_buscar.TabIndex = 506
        Me.btn_buscar.Text = "[F1] FILTRAR"
        Me.btn_buscar.UseVisualStyleBackColor = True
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.CustomFormat = "dd/MM/yyyy"
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFechaFin.Location = New System.Drawing.Point(274, 32)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(102, 20)
        Me.dtpFechaFin.TabIndex = 511
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.CustomFormat = "dd/MM/yyyy"
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFechaIni.Location = New System.Drawing.Point(89, 32)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(102, 20)
        Me.dtpFechaIni.TabIndex = 510
        '
        'lblFechaFin
        '
        Me.lblFechaFin.AutoSize = True
        Me.lblFechaFin.Enabled = False
        Me.lblFechaFin.Location = New System.Drawing.Point(208, 37)
        Me.lblFechaFin.Name = "lblFechaFin"
        Me.lblFechaFin.Size = New System.Drawing.Size(60, 13)
        Me.lblFechaFin.TabIndex = 509
        Me.lblFechaFin.Text = "Fecha Fin :"
        '
        'lblFechaIni
        '
        Me.lblFechaIni.AutoSize = True
        Me.lblFechaIni.Enabled = False
        Me.lblFechaIni.Location = New System.Drawing.Point(20, 37)
        Me.lblFechaIni.Name = "lblFechaIni"
        Me.lblFechaIni.Size = New System.Drawing.Size(72, 13)
        Me.lblFechaIni.TabIndex = 508
        Me.lblFechaIni.Text = "Fecha Incio : "
        '
        'chkBxSelect
        '
        Me.chkBxSelect.DataPropertyName = "IsChecked"
        Me.chkBxSelect.HeaderText = ""
        Me.chkBxSelect.Name = "chkBxSelect"
        Me.chkBxSelect.Width = 50
        '
        'Idenvio
        '
        Me.Idenvio.DataPropertyName = "Id envio"
        Me.Idenvio.HeaderText = "Id envio"
        Me.Idenvio.Name = "Idenvio"
        Me.Idenvio.ReadOnly = True
        '
        'clave
        '
        Me.clave.DataPropertyName = "clave"
        Me.clave.HeaderText = "Clave"
        Me.clave.MaxInputLength = 250
        Me.clave.Name = "clave"
        Me.clave.ReadOnly = True
        Me.clave.Width = 350
        '
        'num_consecutivo
        '
        Me.num_consecutivo.DataPropertyName = "num_consecutivo"
        Me.num_consecutivo.HeaderText = "Consecutivo"
        Me.num_consecutivo.MaxInputLength = 25
        Me.num_consecutivo.Name = "num_consecutivo"
        Me.num_consecutivo.ReadOnly = True
        Me.num_consecutivo.Width = 150
        '
        'fecha_envio
        '
        Me.fecha_envio.DataPropertyName = "fecha_envio"
        Me.fecha_envio.HeaderText = "Fecha de Envío"
        Me.fecha_envio.MaxInputLength = 200
        Me.fecha_envio.Name = "fecha_envio"
        Me.fecha_envio.ReadOnly = True
        Me.fecha_envio.Width = 130
        '
        'fecha_utc
        '
        Me.fecha_utc.DataPropertyName = "fecha_utc"
        Me.fecha_utc.HeaderText = "fecha_utc"
        Me.fecha_utc.MaxInputLength = 200
        Me.fecha_utc.Name = "fecha_utc"
        Me.fecha_utc.Visible = False
        '
        'frmDGTPendRecepcion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1094, 508)
        Me.Controls.Add(Me.dtpFechaFin)
        Me.Controls.Add(Me.dtpFechaIni)
        Me.Controls.Add(Me.lblFechaFin)
        Me.Controls.Add(Me.lblFechaIni)
        Me.Controls.Add(Me.tbcPendientes)
        Me.Controls.Add(Me.btn_buscar)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtclave)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmDGTPendRecepcion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Documentos Recepción Electrónicos Pendientes"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.tbcPendientes.ResumeLayout(False)
        Me.tbpTiquetes.ResumeLayout(False)
        CType(Me.dtgTiquetes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ActualizarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tbcPendientes As TabControl
    Friend WithEvents tbpTiquetes As TabPage
    Friend WithEvents dtgTiquetes As DataGridView
    Friend WithEvents txtclave As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents btn_buscar As Button
    Friend WithEvents dtpFechaFin As DateTimePicker
    Friend WithEvents dtpFechaIni As DateTimePicker
    Friend WithEvents lblFechaFin As Label
    Friend WithEvents lblFechaIni As Label
    Friend WithEvents brn_export_tickets As Button
    Friend WithEvents chkBxSelect As DataGridViewCheckBoxColumn
    Friend WithEvents Idenvio As DataGridViewTextBoxColumn
    Friend WithEvents clave As DataGridViewTextBoxColumn
    Friend WithEvents num_consecutivo As DataGridViewTextBoxColumn
    Friend WithEvents fecha_envio As DataGridViewTextBoxColumn
    Friend WithEvents fecha_utc As DataGridViewTextBoxColumn
End Class
