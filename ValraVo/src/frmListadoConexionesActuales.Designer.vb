<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListadoConexionesActuales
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListadoConexionesActuales))
        Me.DGVConexionesOtrasLocalizaciones = New System.Windows.Forms.DataGridView()
        Me.btnDesconectarSession = New System.Windows.Forms.Button()
        Me.btnActualizar = New System.Windows.Forms.Button()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbxBusqueda = New System.Windows.Forms.TextBox()
        Me.lblIdAccesoSeleccionada = New System.Windows.Forms.Label()
        Me.lblUsuarioSeleccionado = New System.Windows.Forms.Label()
        Me.lblCantidadConexionesOtrasLocalizaciones = New System.Windows.Forms.Label()
        Me.lblPlanYLicencias = New System.Windows.Forms.Label()
        Me.lblTotalConexionesACTIVAS = New System.Windows.Forms.Label()
        Me.lblTotalLicenciasActivas = New System.Windows.Forms.Label()
        CType(Me.DGVConexionesOtrasLocalizaciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVConexionesOtrasLocalizaciones
        '
        Me.DGVConexionesOtrasLocalizaciones.AllowUserToAddRows = False
        Me.DGVConexionesOtrasLocalizaciones.AllowUserToDeleteRows = False
        Me.DGVConexionesOtrasLocalizaciones.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVConexionesOtrasLocalizaciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVConexionesOtrasLocalizaciones.Location = New System.Drawing.Point(12, 158)
        Me.DGVConexionesOtrasLocalizaciones.Name = "DGVConexionesOtrasLocalizaciones"
        Me.DGVConexionesOtrasLocalizaciones.ReadOnly = True
        Me.DGVConexionesOtrasLocalizaciones.Size = New System.Drawing.Size(906, 214)
        Me.DGVConexionesOtrasLocalizaciones.TabIndex = 1
        '
        'btnDesconectarSession
        '
        Me.btnDesconectarSession.BackColor = System.Drawing.Color.Salmon
        Me.btnDesconectarSession.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDesconectarSession.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDesconectarSession.ForeColor = System.Drawing.SystemColors.Control
        Me.btnDesconectarSession.Location = New System.Drawing.Point(780, 378)
        Me.btnDesconectarSession.Name = "btnDesconectarSession"
        Me.btnDesconectarSession.Size = New System.Drawing.Size(141, 32)
        Me.btnDesconectarSession.TabIndex = 7
        Me.btnDesconectarSession.Text = "DESCONECTAR"
        Me.btnDesconectarSession.UseVisualStyleBackColor = False
        '
        'btnActualizar
        '
        Me.btnActualizar.BackColor = System.Drawing.SystemColors.Control
        Me.btnActualizar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActualizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActualizar.ForeColor = System.Drawing.Color.Black
        Me.btnActualizar.Location = New System.Drawing.Point(780, 115)
        Me.btnActualizar.Name = "btnActualizar"
        Me.btnActualizar.Size = New System.Drawing.Size(141, 32)
        Me.btnActualizar.TabIndex = 8
        Me.btnActualizar.Text = "ACTUALIZAR"
        Me.btnActualizar.UseVisualStyleBackColor = False
        '
        'btnBuscar
        '
        Me.btnBuscar.BackColor = System.Drawing.SystemColors.Control
        Me.btnBuscar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuscar.ForeColor = System.Drawing.Color.Black
        Me.btnBuscar.Location = New System.Drawing.Point(234, 115)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(81, 32)
        Me.btnBuscar.TabIndex = 9
        Me.btnBuscar.Text = "BUSCAR"
        Me.btnBuscar.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 105)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(193, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Ingrese el usuario o cédula para buscar"
        '
        'tbxBusqueda
        '
        Me.tbxBusqueda.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxBusqueda.Location = New System.Drawing.Point(13, 121)
        Me.tbxBusqueda.Name = "tbxBusqueda"
        Me.tbxBusqueda.Size = New System.Drawing.Size(215, 22)
        Me.tbxBusqueda.TabIndex = 11
        '
        'lblIdAccesoSeleccionada
        '
        Me.lblIdAccesoSeleccionada.AutoSize = True
        Me.lblIdAccesoSeleccionada.Location = New System.Drawing.Point(18, 299)
        Me.lblIdAccesoSeleccionada.Name = "lblIdAccesoSeleccionada"
        Me.lblIdAccesoSeleccionada.Size = New System.Drawing.Size(0, 13)
        Me.lblIdAccesoSeleccionada.TabIndex = 12
        Me.lblIdAccesoSeleccionada.Visible = False
        '
        'lblUsuarioSeleccionado
        '
        Me.lblUsuarioSeleccionado.AutoSize = True
        Me.lblUsuarioSeleccionado.Location = New System.Drawing.Point(387, 299)
        Me.lblUsuarioSeleccionado.Name = "lblUsuarioSeleccionado"
        Me.lblUsuarioSeleccionado.Size = New System.Drawing.Size(0, 13)
        Me.lblUsuarioSeleccionado.TabIndex = 13
        Me.lblUsuarioSeleccionado.Visible = False
        '
        'lblCantidadConexionesOtrasLocalizaciones
        '
        Me.lblCantidadConexionesOtrasLocalizaciones.AutoSize = True
        Me.lblCantidadConexionesOtrasLocalizaciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCantidadConexionesOtrasLocalizaciones.ForeColor = System.Drawing.Color.Red
        Me.lblCantidadConexionesOtrasLocalizaciones.Location = New System.Drawing.Point(12, 9)
        Me.lblCantidadConexionesOtrasLocalizaciones.Name = "lblCantidadConexionesOtrasLocalizaciones"
        Me.lblCantidadConexionesOtrasLocalizaciones.Size = New System.Drawing.Size(258, 16)
        Me.lblCantidadConexionesOtrasLocalizaciones.TabIndex = 14
        Me.lblCantidadConexionesOtrasLocalizaciones.Text = "Licencias Activas en otras localizaciones: "
        Me.lblCantidadConexionesOtrasLocalizaciones.Visible = False
        '
        'lblPlanYLicencias
        '
        Me.lblPlanYLicencias.AutoSize = True
        Me.lblPlanYLicencias.Location = New System.Drawing.Point(421, 44)
        Me.lblPlanYLicencias.Name = "lblPlanYLicencias"
        Me.lblPlanYLicencias.Size = New System.Drawing.Size(131, 13)
        Me.lblPlanYLicencias.TabIndex = 20
        Me.lblPlanYLicencias.Text = "Plan y licencias del cliente"
        '
        'lblTotalConexionesACTIVAS
        '
        Me.lblTotalConexionesACTIVAS.AutoSize = True
        Me.lblTotalConexionesACTIVAS.Location = New System.Drawing.Point(18, 72)
        Me.lblTotalConexionesACTIVAS.Name = "lblTotalConexionesACTIVAS"
        Me.lblTotalConexionesACTIVAS.Size = New System.Drawing.Size(230, 13)
        Me.lblTotalConexionesACTIVAS.TabIndex = 19
        Me.lblTotalConexionesACTIVAS.Text = "Total de conexiones activas en este ID FENTABEX:"
        '
        'lblTotalLicenciasActivas
        '
        Me.lblTotalLicenciasActivas.AutoSize = True
        Me.lblTotalLicenciasActivas.Location = New System.Drawing.Point(18, 44)
        Me.lblTotalLicenciasActivas.Name = "lblTotalLicenciasActivas"
        Me.lblTotalLicenciasActivas.Size = New System.Drawing.Size(217, 13)
        Me.lblTotalLicenciasActivas.TabIndex = 18
        Me.lblTotalLicenciasActivas.Text = "Total de licencias activas en este ID FENTABEX:"
        '
        'frmListadoConexionesActuales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(933, 422)
        Me.Controls.Add(Me.lblPlanYLicencias)
        Me.Controls.Add(Me.lblTotalConexionesACTIVAS)
        Me.Controls.Add(Me.lblTotalLicenciasActivas)
        Me.Controls.Add(Me.lblCantidadConexionesOtrasLocalizaciones)
        Me.Controls.Add(Me.lblUsuarioSeleccionado)
        Me.Controls.Add(Me.lblIdAccesoSeleccionada)
        Me.Controls.Add(Me.tbxBusqueda)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnBuscar)
        Me.Controls.Add(Me.btnActualizar)
        Me.Controls.Add(Me.btnDesconectarSession)
        Me.Controls.Add(Me.DGVConexionesOtrasLocalizaciones)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmListadoConexionesActuales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Listado de conexiones actuales"
        CType(Me.DGVConexionesOtrasLocalizaciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGVConexionesOtrasLocalizaciones As DataGridView
    Friend WithEvents btnDesconectarSession As Button
    Friend WithEvents btnActualizar As Button
    Friend WithEvents btnBuscar As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents tbxBusqueda As TextBox
    Friend WithEvents lblIdAccesoSeleccionada As Label
    Friend WithEvents lblUsuarioSeleccionado As Label
    Friend WithEvents lblCantidadConexionesOtrasLocalizaciones As Label
    Friend WithEvents lblPlanYLicencias As Label
    Friend WithEvents lblTotalConexionesACTIVAS As Label
    Friend WithEvents lblTotalLicenciasActivas As Label
End Class
