<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTiendaVirtualClientesOtrosDatos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTiendaVirtualClientesOtrosDatos))
        Me.gruDatosCliente = New System.Windows.Forms.GroupBox()
        Me.tbxPassword = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbxEstado = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tbxCiudad = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbxCodigoPostal = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbxPais = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbxTelefono = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbxEmail = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbxEmpresa = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblIdentificacionCliente = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbxNombre = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbxApellido = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbxDireccion = New System.Windows.Forms.TextBox()
        Me.lbldescripcion = New System.Windows.Forms.Label()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.gruDatosCliente.SuspendLayout()
        Me.SuspendLayout()
        '
        'gruDatosCliente
        '
        Me.gruDatosCliente.Controls.Add(Me.tbxPassword)
        Me.gruDatosCliente.Controls.Add(Me.Label7)
        Me.gruDatosCliente.Controls.Add(Me.tbxEstado)
        Me.gruDatosCliente.Controls.Add(Me.Label11)
        Me.gruDatosCliente.Controls.Add(Me.tbxCiudad)
        Me.gruDatosCliente.Controls.Add(Me.Label10)
        Me.gruDatosCliente.Controls.Add(Me.tbxCodigoPostal)
        Me.gruDatosCliente.Controls.Add(Me.Label9)
        Me.gruDatosCliente.Controls.Add(Me.tbxPais)
        Me.gruDatosCliente.Controls.Add(Me.Label8)
        Me.gruDatosCliente.Controls.Add(Me.tbxTelefono)
        Me.gruDatosCliente.Controls.Add(Me.Label5)
        Me.gruDatosCliente.Controls.Add(Me.tbxEmail)
        Me.gruDatosCliente.Controls.Add(Me.Label4)
        Me.gruDatosCliente.Controls.Add(Me.tbxEmpresa)
        Me.gruDatosCliente.Controls.Add(Me.Label3)
        Me.gruDatosCliente.Controls.Add(Me.lblIdentificacionCliente)
        Me.gruDatosCliente.Controls.Add(Me.Label6)
        Me.gruDatosCliente.Controls.Add(Me.tbxNombre)
        Me.gruDatosCliente.Controls.Add(Me.Label1)
        Me.gruDatosCliente.Controls.Add(Me.tbxApellido)
        Me.gruDatosCliente.Controls.Add(Me.Label2)
        Me.gruDatosCliente.Controls.Add(Me.tbxDireccion)
        Me.gruDatosCliente.Controls.Add(Me.lbldescripcion)
        Me.gruDatosCliente.Location = New System.Drawing.Point(12, 12)
        Me.gruDatosCliente.Name = "gruDatosCliente"
        Me.gruDatosCliente.Size = New System.Drawing.Size(678, 325)
        Me.gruDatosCliente.TabIndex = 0
        Me.gruDatosCliente.TabStop = False
        Me.gruDatosCliente.Text = "Datos Adicionales del Cliente"
        '
        'tbxPassword
        '
        Me.tbxPassword.Location = New System.Drawing.Point(431, 260)
        Me.tbxPassword.Name = "tbxPassword"
        Me.tbxPassword.Size = New System.Drawing.Size(218, 20)
        Me.tbxPassword.TabIndex = 57
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(361, 263)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "Contraseña:"
        '
        'tbxEstado
        '
        Me.tbxEstado.Location = New System.Drawing.Point(117, 260)
        Me.tbxEstado.Name = "tbxEstado"
        Me.tbxEstado.Size = New System.Drawing.Size(218, 20)
        Me.tbxEstado.TabIndex = 55
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(35, 263)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 13)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "Estado Tienda:"
        '
        'tbxCiudad
        '
        Me.tbxCiudad.Location = New System.Drawing.Point(117, 218)
        Me.tbxCiudad.Name = "tbxCiudad"
        Me.tbxCiudad.Size = New System.Drawing.Size(218, 20)
        Me.tbxCiudad.TabIndex = 53
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(29, 221)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 13)
        Me.Label10.TabIndex = 52
        Me.Label10.Text = "Ciudad Tienda:"
        '
        'tbxCodigoPostal
        '
        Me.tbxCodigoPostal.Location = New System.Drawing.Point(117, 177)
        Me.tbxCodigoPostal.Name = "tbxCodigoPostal"
        Me.tbxCodigoPostal.Size = New System.Drawing.Size(218, 20)
        Me.tbxCodigoPostal.TabIndex = 51
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(84, 180)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 13)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "CP:"
        '
        'tbxPais
        '
        Me.tbxPais.Location = New System.Drawing.Point(117, 137)
        Me.tbxPais.Name = "tbxPais"
        Me.tbxPais.Size = New System.Drawing.Size(218, 20)
        Me.tbxPais.TabIndex = 49
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(76, 140)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 13)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "País:"
        '
        'tbxTelefono
        '
        Me.tbxTelefono.Location = New System.Drawing.Point(431, 137)
        Me.tbxTelefono.Name = "tbxTelefono"
        Me.tbxTelefono.Size = New System.Drawing.Size(218, 20)
        Me.tbxTelefono.TabIndex = 47
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(373, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Teléfono:"
        '
        'tbxEmail
        '
        Me.tbxEmail.Location = New System.Drawing.Point(431, 97)
        Me.tbxEmail.Name = "tbxEmail"
        Me.tbxEmail.Size = New System.Drawing.Size(218, 20)
        Me.tbxEmail.TabIndex = 45
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(390, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Email:"
        '
        'tbxEmpresa
        '
        Me.tbxEmpresa.Location = New System.Drawing.Point(431, 61)
        Me.tbxEmpresa.Name = "tbxEmpresa"
        Me.tbxEmpresa.Size = New System.Drawing.Size(218, 20)
        Me.tbxEmpresa.TabIndex = 43
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(374, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Empresa:"
        '
        'lblIdentificacionCliente
        '
        Me.lblIdentificacionCliente.AutoSize = True
        Me.lblIdentificacionCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdentificacionCliente.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.lblIdentificacionCliente.Location = New System.Drawing.Point(240, 29)
        Me.lblIdentificacionCliente.Name = "lblIdentificacionCliente"
        Me.lblIdentificacionCliente.Size = New System.Drawing.Size(86, 13)
        Me.lblIdentificacionCliente.TabIndex = 41
        Me.lblIdentificacionCliente.Text = "Pedro Ramos"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(6, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(228, 13)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Identificacion Cliente | Usuario Tienda:"
        '
        'tbxNombre
        '
        Me.tbxNombre.Location = New System.Drawing.Point(117, 61)
        Me.tbxNombre.Name = "tbxNombre"
        Me.tbxNombre.Size = New System.Drawing.Size(218, 20)
        Me.tbxNombre.TabIndex = 32
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(61, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Nombre:"
        '
        'tbxApellido
        '
        Me.tbxApellido.Location = New System.Drawing.Point(117, 97)
        Me.tbxApellido.Name = "tbxApellido"
        Me.tbxApellido.Size = New System.Drawing.Size(218, 20)
        Me.tbxApellido.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(61, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Apellido:"
        '
        'tbxDireccion
        '
        Me.tbxDireccion.Location = New System.Drawing.Point(431, 177)
        Me.tbxDireccion.Multiline = True
        Me.tbxDireccion.Name = "tbxDireccion"
        Me.tbxDireccion.Size = New System.Drawing.Size(218, 61)
        Me.tbxDireccion.TabIndex = 18
        '
        'lbldescripcion
        '
        Me.lbldescripcion.AutoSize = True
        Me.lbldescripcion.Location = New System.Drawing.Point(370, 180)
        Me.lbldescripcion.Name = "lbldescripcion"
        Me.lbldescripcion.Size = New System.Drawing.Size(55, 13)
        Me.lbldescripcion.TabIndex = 19
        Me.lbldescripcion.Text = "Dirección:"
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(172, 361)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(360, 23)
        Me.btnAceptar.TabIndex = 3
        Me.btnAceptar.Text = "ACEPTAR"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'frmTiendaVirtualClientesOtrosDatos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(722, 396)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.gruDatosCliente)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmTiendaVirtualClientesOtrosDatos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tienda Virtual | Cliente"
        Me.gruDatosCliente.ResumeLayout(False)
        Me.gruDatosCliente.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gruDatosCliente As GroupBox
    Friend WithEvents btnAceptar As Button
    Friend WithEvents tbxApellido As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents tbxDireccion As TextBox
    Friend WithEvents lbldescripcion As Label
    Friend WithEvents lblIdentificacionCliente As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents tbxNombre As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents tbxEmpresa As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents tbxCiudad As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents tbxCodigoPostal As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents tbxPais As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents tbxTelefono As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents tbxEmail As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents tbxEstado As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents tbxPassword As TextBox
    Friend WithEvents Label7 As Label
End Class
