<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocalizacionesES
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocalizacionesES))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNomCategoria = New System.Windows.Forms.TextBox()
        Me.CkbIndActivo = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.lblTextoLogo = New System.Windows.Forms.Label()
        Me.btnSubirLogo = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbLogoLocalizacion = New System.Windows.Forms.PictureBox()
        Me.tbxNombreComercial = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblRutaLogo = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpDatosGenerales = New System.Windows.Forms.TabPage()
        Me.tabActividades = New System.Windows.Forms.TabPage()
        Me.btnBuscarActividad = New System.Windows.Forms.Button()
        Me.tbxIdClienteActividad = New System.Windows.Forms.TextBox()
        Me.btnProcesarActividadCliente = New System.Windows.Forms.Button()
        Me.chxActividadPrincipal = New System.Windows.Forms.CheckBox()
        Me.CBTipoActividad = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.DGVActividadesEconomicas = New System.Windows.Forms.DataGridView()
        Me.MenuCategorias.SuspendLayout()
        CType(Me.pbLogoLocalizacion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpDatosGenerales.SuspendLayout()
        Me.tabActividades.SuspendLayout()
        CType(Me.DGVActividadesEconomicas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(613, 24)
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
        Me.Label2.Location = New System.Drawing.Point(34, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Nombre Localización:"
        '
        'txtNomCategoria
        '
        Me.txtNomCategoria.Location = New System.Drawing.Point(37, 54)
        Me.txtNomCategoria.MaxLength = 250
        Me.txtNomCategoria.Name = "txtNomCategoria"
        Me.txtNomCategoria.Size = New System.Drawing.Size(185, 20)
        Me.txtNomCategoria.TabIndex = 3
        '
        'CkbIndActivo
        '
        Me.CkbIndActivo.AutoSize = True
        Me.CkbIndActivo.Location = New System.Drawing.Point(506, 6)
        Me.CkbIndActivo.Name = "CkbIndActivo"
        Me.CkbIndActivo.Size = New System.Drawing.Size(56, 17)
        Me.CkbIndActivo.TabIndex = 7
        Me.CkbIndActivo.Text = "Activo"
        Me.CkbIndActivo.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(261, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Observaciones:"
        '
        'txtObservaciones
        '
        Me.txtObservaciones.Location = New System.Drawing.Point(264, 50)
        Me.txtObservaciones.MaxLength = 900
        Me.txtObservaciones.Multiline = True
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.Size = New System.Drawing.Size(298, 79)
        Me.txtObservaciones.TabIndex = 9
        '
        'lblTextoLogo
        '
        Me.lblTextoLogo.Enabled = False
        Me.lblTextoLogo.ForeColor = System.Drawing.Color.Black
        Me.lblTextoLogo.Location = New System.Drawing.Point(350, 148)
        Me.lblTextoLogo.Name = "lblTextoLogo"
        Me.lblTextoLogo.Size = New System.Drawing.Size(130, 14)
        Me.lblTextoLogo.TabIndex = 15
        Me.lblTextoLogo.Text = "Sin Logo"
        '
        'btnSubirLogo
        '
        Me.btnSubirLogo.Location = New System.Drawing.Point(448, 186)
        Me.btnSubirLogo.Name = "btnSubirLogo"
        Me.btnSubirLogo.Size = New System.Drawing.Size(114, 23)
        Me.btnSubirLogo.TabIndex = 14
        Me.btnSubirLogo.Text = "Subir Imagen"
        Me.btnSubirLogo.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(262, 165)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(231, 9)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "La imagen debe medir 130x130 y tener fondo blanco."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(261, 148)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Logo Empresa:"
        '
        'pbLogoLocalizacion
        '
        Me.pbLogoLocalizacion.Location = New System.Drawing.Point(61, 148)
        Me.pbLogoLocalizacion.Name = "pbLogoLocalizacion"
        Me.pbLogoLocalizacion.Size = New System.Drawing.Size(123, 101)
        Me.pbLogoLocalizacion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogoLocalizacion.TabIndex = 16
        Me.pbLogoLocalizacion.TabStop = False
        '
        'tbxNombreComercial
        '
        Me.tbxNombreComercial.Location = New System.Drawing.Point(37, 109)
        Me.tbxNombreComercial.MaxLength = 250
        Me.tbxNombreComercial.Name = "tbxNombreComercial"
        Me.tbxNombreComercial.Size = New System.Drawing.Size(185, 20)
        Me.tbxNombreComercial.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(34, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Nombre Comercial:"
        '
        'lblRutaLogo
        '
        Me.lblRutaLogo.Enabled = False
        Me.lblRutaLogo.ForeColor = System.Drawing.Color.Black
        Me.lblRutaLogo.Location = New System.Drawing.Point(261, 186)
        Me.lblRutaLogo.Name = "lblRutaLogo"
        Me.lblRutaLogo.Size = New System.Drawing.Size(118, 14)
        Me.lblRutaLogo.TabIndex = 19
        Me.lblRutaLogo.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpDatosGenerales)
        Me.TabControl1.Controls.Add(Me.tabActividades)
        Me.TabControl1.Location = New System.Drawing.Point(12, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(589, 295)
        Me.TabControl1.TabIndex = 20
        '
        'tpDatosGenerales
        '
        Me.tpDatosGenerales.Controls.Add(Me.pbLogoLocalizacion)
        Me.tpDatosGenerales.Controls.Add(Me.Label2)
        Me.tpDatosGenerales.Controls.Add(Me.txtNomCategoria)
        Me.tpDatosGenerales.Controls.Add(Me.lblRutaLogo)
        Me.tpDatosGenerales.Controls.Add(Me.CkbIndActivo)
        Me.tpDatosGenerales.Controls.Add(Me.Label3)
        Me.tpDatosGenerales.Controls.Add(Me.Label4)
        Me.tpDatosGenerales.Controls.Add(Me.tbxNombreComercial)
        Me.tpDatosGenerales.Controls.Add(Me.txtObservaciones)
        Me.tpDatosGenerales.Controls.Add(Me.lblTextoLogo)
        Me.tpDatosGenerales.Controls.Add(Me.Label1)
        Me.tpDatosGenerales.Controls.Add(Me.btnSubirLogo)
        Me.tpDatosGenerales.Controls.Add(Me.Label16)
        Me.tpDatosGenerales.Location = New System.Drawing.Point(4, 22)
        Me.tpDatosGenerales.Name = "tpDatosGenerales"
        Me.tpDatosGenerales.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDatosGenerales.Size = New System.Drawing.Size(581, 269)
        Me.tpDatosGenerales.TabIndex = 1
        Me.tpDatosGenerales.Text = "Datos Generales"
        Me.tpDatosGenerales.UseVisualStyleBackColor = True
        '
        'tabActividades
        '
        Me.tabActividades.Controls.Add(Me.btnBuscarActividad)
        Me.tabActividades.Controls.Add(Me.tbxIdClienteActividad)
        Me.tabActividades.Controls.Add(Me.btnProcesarActividadCliente)
        Me.tabActividades.Controls.Add(Me.chxActividadPrincipal)
        Me.tabActividades.Controls.Add(Me.CBTipoActividad)
        Me.tabActividades.Controls.Add(Me.Label35)
        Me.tabActividades.Controls.Add(Me.DGVActividadesEconomicas)
        Me.tabActividades.Location = New System.Drawing.Point(4, 22)
        Me.tabActividades.Name = "tabActividades"
        Me.tabActividades.Padding = New System.Windows.Forms.Padding(3)
        Me.tabActividades.Size = New System.Drawing.Size(581, 269)
        Me.tabActividades.TabIndex = 5
        Me.tabActividades.Text = "Actividad Económica"
        Me.tabActividades.UseVisualStyleBackColor = True
        '
        'btnBuscarActividad
        '
        Me.btnBuscarActividad.Location = New System.Drawing.Point(248, 42)
        Me.btnBuscarActividad.Name = "btnBuscarActividad"
        Me.btnBuscarActividad.Size = New System.Drawing.Size(107, 23)
        Me.btnBuscarActividad.TabIndex = 30
        Me.btnBuscarActividad.Text = "Buscar"
        Me.btnBuscarActividad.UseVisualStyleBackColor = True
        '
        'tbxIdClienteActividad
        '
        Me.tbxIdClienteActividad.Location = New System.Drawing.Point(9, 44)
        Me.tbxIdClienteActividad.Name = "tbxIdClienteActividad"
        Me.tbxIdClienteActividad.Size = New System.Drawing.Size(75, 20)
        Me.tbxIdClienteActividad.TabIndex = 29
        Me.tbxIdClienteActividad.Text = "0"
        Me.tbxIdClienteActividad.Visible = False
        '
        'btnProcesarActividadCliente
        '
        Me.btnProcesarActividadCliente.Location = New System.Drawing.Point(393, 40)
        Me.btnProcesarActividadCliente.Name = "btnProcesarActividadCliente"
        Me.btnProcesarActividadCliente.Size = New System.Drawing.Size(182, 23)
        Me.btnProcesarActividadCliente.TabIndex = 26
        Me.btnProcesarActividadCliente.Text = "Procesar"
        Me.btnProcesarActividadCliente.UseVisualStyleBackColor = True
        '
        'chxActividadPrincipal
        '
        Me.chxActividadPrincipal.AutoSize = True
        Me.chxActividadPrincipal.Checked = True
        Me.chxActividadPrincipal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chxActividadPrincipal.Location = New System.Drawing.Point(393, 13)
        Me.chxActividadPrincipal.Name = "chxActividadPrincipal"
        Me.chxActividadPrincipal.Size = New System.Drawing.Size(113, 17)
        Me.chxActividadPrincipal.TabIndex = 25
        Me.chxActividadPrincipal.Text = "Indicador Principal"
        Me.chxActividadPrincipal.UseVisualStyleBackColor = True
        '
        'CBTipoActividad
        '
        Me.CBTipoActividad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTipoActividad.FormattingEnabled = True
        Me.CBTipoActividad.Location = New System.Drawing.Point(82, 13)
        Me.CBTipoActividad.Name = "CBTipoActividad"
        Me.CBTipoActividad.Size = New System.Drawing.Size(273, 21)
        Me.CBTipoActividad.TabIndex = 23
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(6, 19)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(54, 13)
        Me.Label35.TabIndex = 24
        Me.Label35.Text = "Actividad:"
        '
        'DGVActividadesEconomicas
        '
        Me.DGVActividadesEconomicas.AllowUserToAddRows = False
        Me.DGVActividadesEconomicas.AllowUserToDeleteRows = False
        Me.DGVActividadesEconomicas.AllowUserToOrderColumns = True
        Me.DGVActividadesEconomicas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVActividadesEconomicas.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVActividadesEconomicas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVActividadesEconomicas.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVActividadesEconomicas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVActividadesEconomicas.Location = New System.Drawing.Point(6, 71)
        Me.DGVActividadesEconomicas.Name = "DGVActividadesEconomicas"
        Me.DGVActividadesEconomicas.ReadOnly = True
        Me.DGVActividadesEconomicas.Size = New System.Drawing.Size(569, 192)
        Me.DGVActividadesEconomicas.TabIndex = 1
        '
        'frmLocalizacionesES
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(613, 335)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmLocalizacionesES"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Localizacion o Ubicaciones"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        CType(Me.pbLogoLocalizacion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpDatosGenerales.ResumeLayout(False)
        Me.tpDatosGenerales.PerformLayout()
        Me.tabActividades.ResumeLayout(False)
        Me.tabActividades.PerformLayout()
        CType(Me.DGVActividadesEconomicas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label2 As Label
    Friend WithEvents txtNomCategoria As TextBox
    Friend WithEvents CkbIndActivo As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtObservaciones As TextBox
    Friend WithEvents lblTextoLogo As Label
    Friend WithEvents btnSubirLogo As Button
    Friend WithEvents Label16 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents pbLogoLocalizacion As PictureBox
    Friend WithEvents tbxNombreComercial As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents lblRutaLogo As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpDatosGenerales As TabPage
    Friend WithEvents tabActividades As TabPage
    Friend WithEvents btnBuscarActividad As Button
    Friend WithEvents tbxIdClienteActividad As TextBox
    Friend WithEvents btnProcesarActividadCliente As Button
    Friend WithEvents chxActividadPrincipal As CheckBox
    Friend WithEvents CBTipoActividad As ComboBox
    Friend WithEvents Label35 As Label
    Friend WithEvents DGVActividadesEconomicas As DataGridView
End Class
