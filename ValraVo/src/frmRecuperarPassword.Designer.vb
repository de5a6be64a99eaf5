<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecuperarPassword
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecuperarPassword))
        Me.MenuFactura = New System.Windows.Forms.MenuStrip()
        Me.txtIdClienteWs = New System.Windows.Forms.TextBox()
        Me.txtUsuario = New System.Windows.Forms.TextBox()
        Me.BTNRegistrarse = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btn_volver_login = New System.Windows.Forms.Button()
        Me.BTNIncioSesion = New System.Windows.Forms.Button()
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
        'txtIdClienteWs
        '
        Me.txtIdClienteWs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIdClienteWs.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdClienteWs.Location = New System.Drawing.Point(110, 189)
        Me.txtIdClienteWs.Name = "txtIdClienteWs"
        Me.txtIdClienteWs.Size = New System.Drawing.Size(384, 42)
        Me.txtIdClienteWs.TabIndex = 12
        '
        'txtUsuario
        '
        Me.txtUsuario.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsuario.Location = New System.Drawing.Point(110, 271)
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(384, 42)
        Me.txtUsuario.TabIndex = 11
        '
        'BTNRegistrarse
        '
        Me.BTNRegistrarse.BackgroundImage = CType(resources.GetObject("BTNRegistrarse.BackgroundImage"), System.Drawing.Image)
        Me.BTNRegistrarse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BTNRegistrarse.Location = New System.Drawing.Point(285, 392)
        Me.BTNRegistrarse.Name = "BTNRegistrarse"
        Me.BTNRegistrarse.Size = New System.Drawing.Size(239, 54)
        Me.BTNRegistrarse.TabIndex = 8
        Me.BTNRegistrarse.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.btn_volver_login)
        Me.Panel1.Controls.Add(Me.txtUsuario)
        Me.Panel1.Controls.Add(Me.BTNRegistrarse)
        Me.Panel1.Controls.Add(Me.BTNIncioSesion)
        Me.Panel1.Controls.Add(Me.txtIdClienteWs)
        Me.Panel1.Location = New System.Drawing.Point(155, 46)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(555, 496)
        Me.Panel1.TabIndex = 14
        '
        'btn_volver_login
        '
        Me.btn_volver_login.BackgroundImage = CType(resources.GetObject("btn_volver_login.BackgroundImage"), System.Drawing.Image)
        Me.btn_volver_login.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn_volver_login.Location = New System.Drawing.Point(33, 392)
        Me.btn_volver_login.Name = "btn_volver_login"
        Me.btn_volver_login.Size = New System.Drawing.Size(239, 54)
        Me.btn_volver_login.TabIndex = 15
        Me.btn_volver_login.UseVisualStyleBackColor = True
        '
        'BTNIncioSesion
        '
        Me.BTNIncioSesion.BackgroundImage = CType(resources.GetObject("BTNIncioSesion.BackgroundImage"), System.Drawing.Image)
        Me.BTNIncioSesion.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BTNIncioSesion.Location = New System.Drawing.Point(32, 332)
        Me.BTNIncioSesion.Name = "BTNIncioSesion"
        Me.BTNIncioSesion.Size = New System.Drawing.Size(493, 54)
        Me.BTNIncioSesion.TabIndex = 7
        Me.BTNIncioSesion.UseVisualStyleBackColor = True
        '
        'frmRecuperarPassword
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
        Me.Name = "frmRecuperarPassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RECUPERAR CONTRASEÑA | Fentabex Punto de Venta Electronico"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuFactura As MenuStrip
    Friend WithEvents BTNRegistrarse As Button
    Friend WithEvents txtIdClienteWs As TextBox
    Friend WithEvents txtUsuario As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents BTNIncioSesion As Button
    Friend WithEvents btn_volver_login As Button
End Class
