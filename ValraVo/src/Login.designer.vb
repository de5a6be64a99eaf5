<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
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

    Friend WithEvents MenuFactura As MenuStrip
    Friend WithEvents BTNIncioSesion As Button
    Friend WithEvents txtpass As TextBox
    Friend WithEvents txtuser As TextBox
    Friend WithEvents txtclienteWS As TextBox
    <Global.System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Login))
        Me.MenuFactura = New System.Windows.Forms.MenuStrip()
        Me.txtpass = New System.Windows.Forms.TextBox()
        Me.txtuser = New System.Windows.Forms.TextBox()
        Me.txtclienteWS = New System.Windows.Forms.TextBox()
        Me.BTNIncioSesion = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BTNRegistrarse = New System.Windows.Forms.Button()
        Me.btn_RecuperarPassword = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuFactura
        '
        Me.MenuFactura.BackColor = System.Drawing.Color.Transparent
        Me.MenuFactura.Location = New System.Drawing.Point(0, 0)
        Me.MenuFactura.Name = "MenuFactura"
        Me.MenuFactura.Size = New System.Drawing.Size(860, 24)
        Me.MenuFactura.TabIndex = 3
        Me.MenuFactura.Text = "MenuFacturar"
        Me.MenuFactura.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        '
        'txtpass
        '
        Me.txtpass.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtpass.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpass.Location = New System.Drawing.Point(268, 248)
        Me.txtpass.Name = "txtpass"
        Me.txtpass.Size = New System.Drawing.Size(357, 55)
        Me.txtpass.TabIndex = 3
        Me.txtpass.UseSystemPasswordChar = True
        '
        'txtuser
        '
        Me.txtuser.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtuser.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtuser.Location = New System.Drawing.Point(268, 173)
        Me.txtuser.Name = "txtuser"
        Me.txtuser.Size = New System.Drawing.Size(357, 55)
        Me.txtuser.TabIndex = 2
        '
        'txtclienteWS
        '
        Me.txtclienteWS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtclienteWS.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtclienteWS.Location = New System.Drawing.Point(268, 97)
        Me.txtclienteWS.Name = "txtclienteWS"
        Me.txtclienteWS.Size = New System.Drawing.Size(357, 55)
        Me.txtclienteWS.TabIndex = 1
        '
        'BTNIncioSesion
        '
        Me.BTNIncioSesion.BackgroundImage = CType(resources.GetObject("BTNIncioSesion.BackgroundImage"), System.Drawing.Image)
        Me.BTNIncioSesion.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BTNIncioSesion.Location = New System.Drawing.Point(121, 312)
        Me.BTNIncioSesion.Name = "BTNIncioSesion"
        Me.BTNIncioSesion.Size = New System.Drawing.Size(504, 54)
        Me.BTNIncioSesion.TabIndex = 4
        Me.BTNIncioSesion.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.BTNRegistrarse)
        Me.Panel1.Controls.Add(Me.btn_RecuperarPassword)
        Me.Panel1.Controls.Add(Me.txtpass)
        Me.Panel1.Controls.Add(Me.txtclienteWS)
        Me.Panel1.Controls.Add(Me.BTNIncioSesion)
        Me.Panel1.Controls.Add(Me.txtuser)
        Me.Panel1.Location = New System.Drawing.Point(72, 109)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(711, 454)
        Me.Panel1.TabIndex = 14
        '
        'BTNRegistrarse
        '
        Me.BTNRegistrarse.BackgroundImage = CType(resources.GetObject("BTNRegistrarse.BackgroundImage"), System.Drawing.Image)
        Me.BTNRegistrarse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BTNRegistrarse.Location = New System.Drawing.Point(121, 373)
        Me.BTNRegistrarse.Name = "BTNRegistrarse"
        Me.BTNRegistrarse.Size = New System.Drawing.Size(250, 54)
        Me.BTNRegistrarse.TabIndex = 6
        Me.BTNRegistrarse.UseVisualStyleBackColor = True
        '
        'btn_RecuperarPassword
        '
        Me.btn_RecuperarPassword.BackgroundImage = CType(resources.GetObject("btn_RecuperarPassword.BackgroundImage"), System.Drawing.Image)
        Me.btn_RecuperarPassword.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn_RecuperarPassword.Location = New System.Drawing.Point(366, 373)
        Me.btn_RecuperarPassword.Name = "btn_RecuperarPassword"
        Me.btn_RecuperarPassword.Size = New System.Drawing.Size(259, 54)
        Me.btn_RecuperarPassword.TabIndex = 5
        Me.btn_RecuperarPassword.UseVisualStyleBackColor = True
        '
        'Login
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(860, 645)
        Me.Controls.Add(Me.MenuFactura)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Login"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LOGIN | Fentabex Punto de Venta Electronico"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents BTNRegistrarse As Button
    Friend WithEvents btn_RecuperarPassword As Button
End Class
