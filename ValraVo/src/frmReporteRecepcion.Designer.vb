<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmReporteRecepcion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReporteRecepcion))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbcPendientes = New System.Windows.Forms.TabControl()
        Me.tbpFacturas = New System.Windows.Forms.TabPage()
        Me.dgvFacturas = New System.Windows.Forms.DataGridView()
        Me.btn_export_fact = New System.Windows.Forms.Button()
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.lblFechaFin = New System.Windows.Forms.Label()
        Me.lblFechaIni = New System.Windows.Forms.Label()
        Me.btn_buscar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEmisor = New System.Windows.Forms.TextBox()
        Me.cmbEstados = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MenuCategorias.SuspendLayout()
        Me.tbcPendientes.SuspendLayout()
        Me.tbpFacturas.SuspendLayout()
        CType(Me.dgvFacturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(1139, 28)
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
        'tbcPendientes
        '
        Me.tbcPendientes.Controls.Add(Me.tbpFacturas)
        Me.tbcPendientes.Location = New System.Drawing.Point(15, 102)
        Me.tbcPendientes.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.tbcPendientes.Name = "tbcPendientes"
        Me.tbcPendientes.SelectedIndex = 0
        Me.tbcPendientes.Size = New System.Drawing.Size(1116, 414)
        Me.tbcPendientes.TabIndex = 507
        '
        'tbpFacturas
        '
        Me.tbpFacturas.Controls.Add(Me.dgvFacturas)
        Me.tbpFacturas.Location = New System.Drawing.Point(4, 22)
        Me.tbpFacturas.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.tbpFacturas.Name = "tbpFacturas"
        Me.tbpFacturas.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.tbpFacturas.Size = New System.Drawing.Size(1108, 388)
        Me.tbpFacturas.TabIndex = 1
        Me.tbpFacturas.Text = "Facturas"
        Me.tbpFacturas.UseVisualStyleBackColor = True
        '
        'dgvFacturas
        '
        Me.dgvFacturas.AllowUserToAddRows = False
        Me.dgvFacturas.AllowUserToDeleteRows = False
        Me.dgvFacturas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFacturas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFacturas.Location = New System.Drawing.Point(3, 3)
        Me.dgvFacturas.Name = "dgvFacturas"
        Me.dgvFacturas.RowTemplate.Height = 24
        Me.dgvFacturas.Size = New System.Drawing.Size(1102, 382)
        Me.dgvFacturas.TabIndex = 1
        '
        'btn_export_fact
        '
        Me.btn_export_fact.Location = New System.Drawing.Point(18, 522)
        Me.btn_export_fact.Name = "btn_export_fact"
        Me.btn_export_fact.Size = New System.Drawing.Size(127, 21)
        Me.btn_export_fact.TabIndex = 513
        Me.btn_export_fact.Text = "[F4] EXPORTAR EXCEL"
        Me.btn_export_fact.UseVisualStyleBackColor = True
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.CustomFormat = "dd/MM/yyyy"
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFechaFin.Location = New System.Drawing.Point(326, 30)
        Me.dtpFechaFin.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(135, 20)
        Me.dtpFechaFin.TabIndex = 520
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.CustomFormat = "dd/MM/yyyy"
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFechaIni.Location = New System.Drawing.Point(98, 30)
        Me.dtpFechaIni.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(135, 20)
        Me.dtpFechaIni.TabIndex = 519
        '
        'lblFechaFin
        '
        Me.lblFechaFin.AutoSize = True
        Me.lblFechaFin.Enabled = False
        Me.lblFechaFin.Location = New System.Drawing.Point(260, 30)
        Me.lblFechaFin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFechaFin.Name = "lblFechaFin"
        Me.lblFechaFin.Size = New System.Drawing.Size(57, 13)
        Me.lblFechaFin.TabIndex = 518
        Me.lblFechaFin.Text = "Fecha Fin:"
        '
        'lblFechaIni
        '
        Me.lblFechaIni.AutoSize = True
        Me.lblFechaIni.Enabled = False
        Me.lblFechaIni.Location = New System.Drawing.Point(22, 32)
        Me.lblFechaIni.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFechaIni.Name = "lblFechaIni"
        Me.lblFechaIni.Size = New System.Drawing.Size(69, 13)
        Me.lblFechaIni.TabIndex = 517
        Me.lblFechaIni.Text = "Fecha Incio: "
        '
        'btn_buscar
        '
        Me.btn_buscar.Location = New System.Drawing.Point(495, 26)
        Me.btn_buscar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btn_buscar.Name = "btn_buscar"
        Me.btn_buscar.Size = New System.Drawing.Size(89, 24)
        Me.btn_buscar.TabIndex = 516
        Me.btn_buscar.Text = "[F1] FILTRAR"
        Me.btn_buscar.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(267, 62)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 513
        Me.Label1.Text = "Id Emisor:"
        '
        'txtEmisor
        '
        Me.txtEmisor.Location = New System.Drawing.Point(326, 62)
        Me.txtEmisor.MaxLength = 12
        Me.txtEmisor.Name = "txtEmisor"
        Me.txtEmisor.Size = New System.Drawing.Size(135, 20)
        Me.txtEmisor.TabIndex = 512
        '
        'cmbEstados
        '
        Me.cmbEstados.FormattingEnabled = True
        Me.cmbEstados.Location = New System.Drawing.Point(98, 63)
        Me.cmbEstados.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.cmbEstados.Name = "cmbEstados"
        Me.cmbEstados.Size = New System.Drawing.Size(135, 21)
        Me.cmbEstados.TabIndex = 521
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(46, 66)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 522
        Me.Label2.Text = "Estado: "
        '
        'frmReporteRecepcion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1139, 552)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbEstados)
        Me.Controls.Add(Me.btn_export_fact)
        Me.Controls.Add(Me.dtpFechaFin)
        Me.Controls.Add(Me.dtpFechaIni)
        Me.Controls.Add(Me.lblFechaFin)
        Me.Controls.Add(Me.lblFechaIni)
        Me.Controls.Add(Me.btn_buscar)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtEmisor)
        Me.Controls.Add(Me.tbcPendientes)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmReporteRecepcion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reporte Recepción de Documentos"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.tbcPendientes.ResumeLayout(False)
        Me.tbpFacturas.ResumeLayout(False)
        CType(Me.dgvFacturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tbcPendientes As TabControl
    Friend WithEvents tbpFacturas As TabPage
    Friend WithEvents dgvFacturas As DataGridView
    Friend WithEvents dtpFechaFin As DateTimePicker
    Friend WithEvents dtpFechaIni As DateTimePicker
    Friend WithEvents lblFechaFin As Label
    Friend WithEvents lblFechaIni As Label
    Friend WithEvents btn_buscar As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents txtEmisor As TextBox
    Friend WithEvents btn_export_fact As Button
    Friend WithEvents cmbEstados As ComboBox
    Friend WithEvents Label2 As Label
End Class
