<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDGTEnviados
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDGTEnviados))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbcPendientes = New System.Windows.Forms.TabControl()
        Me.tbpTiquetes = New System.Windows.Forms.TabPage()
        Me.brn_export_tickets = New System.Windows.Forms.Button()
        Me.dtgEnviados = New System.Windows.Forms.DataGridView()
        Me.txtdoc = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_buscar = New System.Windows.Forms.Button()
        Me.lblFechaIni = New System.Windows.Forms.Label()
        Me.id_documentoPV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipo_documento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.estado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clave = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cantidad_envio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xml_enviado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_envio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuCategorias.SuspendLayout()
        Me.tbcPendientes.SuspendLayout()
        Me.tbpTiquetes.SuspendLayout()
        CType(Me.dtgEnviados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuCategorias.Size = New System.Drawing.Size(1149, 28)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(70, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'tbcPendientes
        '
        Me.tbcPendientes.Controls.Add(Me.tbpTiquetes)
        Me.tbcPendientes.Location = New System.Drawing.Point(20, 91)
        Me.tbcPendientes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbcPendientes.Name = "tbcPendientes"
        Me.tbcPendientes.SelectedIndex = 0
        Me.tbcPendientes.Size = New System.Drawing.Size(1116, 436)
        Me.tbcPendientes.TabIndex = 507
        '
        'tbpTiquetes
        '
        Me.tbpTiquetes.Controls.Add(Me.brn_export_tickets)
        Me.tbpTiquetes.Controls.Add(Me.dtgEnviados)
        Me.tbpTiquetes.Location = New System.Drawing.Point(4, 25)
        Me.tbpTiquetes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpTiquetes.Name = "tbpTiquetes"
        Me.tbpTiquetes.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpTiquetes.Size = New System.Drawing.Size(1108, 407)
        Me.tbpTiquetes.TabIndex = 0
        Me.tbpTiquetes.Text = "Documentos Enviados"
        Me.tbpTiquetes.UseVisualStyleBackColor = True
        '
        'brn_export_tickets
        '
        Me.brn_export_tickets.Location = New System.Drawing.Point(7, 9)
        Me.brn_export_tickets.Margin = New System.Windows.Forms.Padding(4)
        Me.brn_export_tickets.Name = "brn_export_tickets"
        Me.brn_export_tickets.Size = New System.Drawing.Size(233, 28)
        Me.brn_export_tickets.TabIndex = 513
        Me.brn_export_tickets.Text = "[F3] EXPORTAR EXCEL"
        Me.brn_export_tickets.UseVisualStyleBackColor = True
        '
        'dtgEnviados
        '
        Me.dtgEnviados.AllowUserToAddRows = False
        Me.dtgEnviados.AllowUserToDeleteRows = False
        Me.dtgEnviados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgEnviados.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id_documentoPV, Me.tipo_documento, Me.estado, Me.clave, Me.cantidad_envio, Me.xml_enviado, Me.fecha_envio})
        Me.dtgEnviados.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dtgEnviados.Location = New System.Drawing.Point(3, 47)
        Me.dtgEnviados.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dtgEnviados.Name = "dtgEnviados"
        Me.dtgEnviados.RowTemplate.Height = 24
        Me.dtgEnviados.Size = New System.Drawing.Size(1102, 358)
        Me.dtgEnviados.TabIndex = 0
        '
        'txtdoc
        '
        Me.txtdoc.Location = New System.Drawing.Point(856, 39)
        Me.txtdoc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdoc.MaxLength = 500
        Me.txtdoc.Name = "txtdoc"
        Me.txtdoc.Size = New System.Drawing.Size(105, 22)
        Me.txtdoc.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(733, 42)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "N° Documento:"
        '
        'btn_buscar
        '
        Me.btn_buscar.Location = New System.Drawing.Point(1005, 36)
        Me.btn_buscar.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_buscar.Name = "btn_buscar"
        Me.btn_buscar.Size = New System.Drawing.Size(123, 28)
        Me.btn_buscar.TabIndex = 506
        Me.btn_buscar.Text = "[F1] FILTRAR"
        Me.btn_buscar.UseVisualStyleBackColor = True
        '
        'lblFechaIni
        '
        Me.lblFechaIni.Enabled = False
        Me.lblFechaIni.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFechaIni.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.lblFechaIni.Location = New System.Drawing.Point(86, 42)
        Me.lblFechaIni.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFechaIni.Name = "lblFechaIni"
        Me.lblFechaIni.Size = New System.Drawing.Size(438, 46)
        Me.lblFechaIni.TabIndex = 508
        Me.lblFechaIni.Text = "Documentos Enviados en los últimos dos meses y que no han recibido aceptación o r" &
    "echazo por parte de hacienda"
        '
        'id_documentoPV
        '
        Me.id_documentoPV.DataPropertyName = "id_documentoPV"
        Me.id_documentoPV.HeaderText = "Documento"
        Me.id_documentoPV.Name = "id_documentoPV"
        Me.id_documentoPV.ReadOnly = True
        '
        'tipo_documento
        '
        Me.tipo_documento.DataPropertyName = "tipo_documento"
        Me.tipo_documento.HeaderText = "Id Tipo Documento"
        Me.tipo_documento.Name = "tipo_documento"
        Me.tipo_documento.ReadOnly = True
        '
        'estado
        '
        Me.estado.DataPropertyName = "estado"
        Me.estado.HeaderText = "Estado Hacienda"
        Me.estado.Name = "estado"
        Me.estado.ReadOnly = True
        '
        'clave
        '
        Me.clave.DataPropertyName = "clave"
        Me.clave.HeaderText = "Clave"
        Me.clave.Name = "clave"
        Me.clave.ReadOnly = True
        Me.clave.Width = 350
        '
        'cantidad_envio
        '
        Me.cantidad_envio.DataPropertyName = "cantidad_envio"
        Me.cantidad_envio.HeaderText = "Cantidad de Envíos"
        Me.cantidad_envio.Name = "cantidad_envio"
        Me.cantidad_envio.ReadOnly = True
        '
        'xml_enviado
        '
        Me.xml_enviado.DataPropertyName = "xml_enviado"
        Me.xml_enviado.HeaderText = "Xml Enviado"
        Me.xml_enviado.Name = "xml_enviado"
        Me.xml_enviado.ReadOnly = True
        '
        'fecha_envio
        '
        Me.fecha_envio.DataPropertyName = "fecha_envio"
        Me.fecha_envio.HeaderText = "Ult. Fecha de Envío"
        Me.fecha_envio.Name = "fecha_envio"
        Me.fecha_envio.ReadOnly = True
        Me.fecha_envio.Width = 130
        '
        'frmDGTEnviados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1149, 625)
        Me.Controls.Add(Me.lblFechaIni)
        Me.Controls.Add(Me.tbcPendientes)
        Me.Controls.Add(Me.btn_buscar)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtdoc)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuCategorias
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmDGTEnviados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reporte Documentos Sin Procesar"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.tbcPendientes.ResumeLayout(False)
        Me.tbpTiquetes.ResumeLayout(False)
        CType(Me.dtgEnviados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tbcPendientes As TabControl
    Friend WithEvents tbpTiquetes As TabPage
    Friend WithEvents dtgEnviados As DataGridView
    Friend WithEvents txtdoc As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btn_buscar As Button
    Friend WithEvents lblFechaIni As Label
    Friend WithEvents brn_export_tickets As Button
    Friend WithEvents id_documentoPV As DataGridViewTextBoxColumn
    Friend WithEvents tipo_documento As DataGridViewTextBoxColumn
    Friend WithEvents estado As DataGridViewTextBoxColumn
    Friend WithEvents clave As DataGridViewTextBoxColumn
    Friend WithEvents cantidad_envio As DataGridViewTextBoxColumn
    Friend WithEvents xml_enviado As DataGridViewTextBoxColumn
    Friend WithEvents fecha_envio As DataGridViewTextBoxColumn
End Class
