<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmUsuariosConectados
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUsuariosConectados))
        Me.DGVCate = New System.Windows.Forms.DataGridView()
        Me.btnActualizarListado = New System.Windows.Forms.Button()
        Me.btnDesconectarSession = New System.Windows.Forms.Button()
        Me.tbxUsuario = New System.Windows.Forms.TextBox()
        Me.tbxPlataforma = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblIdAccesoSeleccionada = New System.Windows.Forms.Label()
        Me.tbxBusqueda = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.lblTotalLicenciasActivas = New System.Windows.Forms.Label()
        Me.lblTotalConexionesACTIVAS = New System.Windows.Forms.Label()
        Me.lblPlanYLicencias = New System.Windows.Forms.Label()
        CType(Me.DGVCate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVCate
        '
        Me.DGVCate.AllowUserToAddRows = False
        Me.DGVCate.AllowUserToDeleteRows = False
        Me.DGVCate.AllowUserToOrderColumns = True
        Me.DGVCate.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGVCate.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGVCate.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGVCate.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVCate.Location = New System.Drawing.Point(11, 125)
        Me.DGVCate.Name = "DGVCate"
        Me.DGVCate.ReadOnly = True
        Me.DGVCate.Size = New System.Drawing.Size(887, 273)
        Me.DGVCate.TabIndex = 4
        '
        'btnActualizarListado
        '
        Me.btnActualizarListado.BackColor = System.Drawing.SystemColors.Control
        Me.btnActualizarListado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActualizarListado.Location = New System.Drawing.Point(756, 83)
        Me.btnActualizarListado.Name = "btnActualizarListado"
        Me.btnActualizarListado.Size = New System.Drawing.Size(141, 32)
        Me.btnActualizarListado.TabIndex = 5
        Me.btnActualizarListado.Text = "ACTUALIZAR"
        Me.btnActualizarListado.UseVisualStyleBackColor = False
        '
        'btnDesconectarSession
        '
        Me.btnDesconectarSession.BackColor = System.Drawing.Color.Salmon
        Me.btnDesconectarSession.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDesconectarSession.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDesconectarSession.ForeColor = System.Drawing.SystemColors.Control
        Me.btnDesconectarSession.Location = New System.Drawing.Point(701, 400)
        Me.btnDesconectarSession.Name = "btnDesconectarSession"
        Me.btnDesconectarSession.Size = New System.Drawing.Size(197, 32)
        Me.btnDesconectarSession.TabIndex = 6
        Me.btnDesconectarSession.Text = "DESCONECTAR"
        Me.btnDesconectarSession.UseVisualStyleBackColor = False
        '
        'tbxUsuario
        '
        Me.tbxUsuario.Enabled = False
        Me.tbxUsuario.Location = New System.Drawing.Point(333, 91)
        Me.tbxUsuario.Name = "tbxUsuario"
        Me.tbxUsuario.Size = New System.Drawing.Size(222, 20)
        Me.tbxUsuario.TabIndex = 7
        '
        'tbxPlataforma
        '
        Me.tbxPlataforma.Enabled = False
        Me.tbxPlataforma.Location = New System.Drawing.Point(570, 91)
        Me.tbxPlataforma.Name = "tbxPlataforma"
        Me.tbxPlataforma.Size = New System.Drawing.Size(167, 20)
        Me.tbxPlataforma.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(333, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "USUARIO"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(567, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "PLATAFORMA"
        '
        'lblIdAccesoSeleccionada
        '
        Me.lblIdAccesoSeleccionada.AutoSize = True
        Me.lblIdAccesoSeleccionada.Location = New System.Drawing.Point(12, 417)
        Me.lblIdAccesoSeleccionada.Name = "lblIdAccesoSeleccionada"
        Me.lblIdAccesoSeleccionada.Size = New System.Drawing.Size(101, 13)
        Me.lblIdAccesoSeleccionada.TabIndex = 11
        Me.lblIdAccesoSeleccionada.Text = "IDSELECCIONADO"
        Me.lblIdAccesoSeleccionada.Visible = False
        '
        'tbxBusqueda
        '
        Me.tbxBusqueda.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxBusqueda.Location = New System.Drawing.Point(13, 89)
        Me.tbxBusqueda.Name = "tbxBusqueda"
        Me.tbxBusqueda.Size = New System.Drawing.Size(215, 22)
        Me.tbxBusqueda.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(193, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Ingrese el usuario o cédula para buscar"
        '
        'btnBuscar
        '
        Me.btnBuscar.BackColor = System.Drawing.SystemColors.Control
        Me.btnBuscar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuscar.ForeColor = System.Drawing.Color.Black
        Me.btnBuscar.Location = New System.Drawing.Point(234, 83)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(81, 32)
        Me.btnBuscar.TabIndex = 12
        Me.btnBuscar.Text = "BUSCAR"
        Me.btnBuscar.UseVisualStyleBackColor = False
        '
        'lblTotalLicenciasActivas
        '
        Me.lblTotalLicenciasActivas.AutoSize = True
        Me.lblTotalLicenciasActivas.Location = New System.Drawing.Point(13, 14)
        Me.lblTotalLicenciasActivas.Name = "lblTotalLicenciasActivas"
        Me.lblTotalLicenciasActivas.Size = New System.Drawing.Size(217, 13)
        Me.lblTotalLicenciasActivas.TabIndex = 15
        Me.lblTotalLicenciasActivas.Text = "Total de licencias activas en este ID FENTABEX:"
        '
        'lblTotalConexionesACTIVAS
        '
        Me.lblTotalConexionesACTIVAS.AutoSize = True
        Me.lblTotalConexionesACTIVAS.Location = New System.Drawing.Point(13, 42)
        Me.lblTotalConexionesACTIVAS.Name = "lblTotalConexionesACTIVAS"
        Me.lblTotalConexionesACTIVAS.Size = New System.Drawing.Size(230, 13)
        Me.lblTotalConexionesACTIVAS.TabIndex = 16
        Me.lblTotalConexionesACTIVAS.Text = "Total de conexiones activas en este ID FENTABEX:"
        '
        'lblPlanYLicencias
        '
        Me.lblPlanYLicencias.AutoSize = True
        Me.lblPlanYLicencias.Location = New System.Drawing.Point(416, 14)
        Me.lblPlanYLicencias.Name = "lblPlanYLicencias"
        Me.lblPlanYLicencias.Size = New System.Drawing.Size(131, 13)
        Me.lblPlanYLicencias.TabIndex = 17
        Me.lblPlanYLicencias.Text = "Plan y licencias del cliente"
        '
        'frmUsuariosConectados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(909, 442)
        Me.Controls.Add(Me.lblPlanYLicencias)
        Me.Controls.Add(Me.lblTotalConexionesACTIVAS)
        Me.Controls.Add(Me.lblTotalLicenciasActivas)
        Me.Controls.Add(Me.tbxBusqueda)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnBuscar)
        Me.Controls.Add(Me.lblIdAccesoSeleccionada)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbxPlataforma)
        Me.Controls.Add(Me.tbxUsuario)
        Me.Controls.Add(Me.btnDesconectarSession)
        Me.Controls.Add(Me.btnActualizarListado)
        Me.Controls.Add(Me.DGVCate)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmUsuariosConectados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Usuarios Conectados"
        CType(Me.DGVCate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DGVCate As DataGridView
    Friend WithEvents btnActualizarListado As Button
    Friend WithEvents btnDesconectarSession As Button
    Friend WithEvents tbxUsuario As TextBox
    Friend WithEvents tbxPlataforma As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblIdAccesoSeleccionada As Label
    Friend WithEvents tbxBusqueda As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents btnBuscar As Button
    Friend WithEvents lblTotalLicenciasActivas As Label
    Friend WithEvents lblTotalConexionesACTIVAS As Label
    Friend WithEvents lblPlanYLicencias As Label
End Class
