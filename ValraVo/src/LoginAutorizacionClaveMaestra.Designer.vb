<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LoginAutorizacionClaveMaestra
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoginAutorizacionClaveMaestra))
        Me.MenuFactura = New System.Windows.Forms.MenuStrip()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtpass = New System.Windows.Forms.TextBox()
        Me.BTNIncioSesion = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuFactura
        '
        Me.MenuFactura.BackColor = System.Drawing.Color.Transparent
        Me.MenuFactura.Location = New System.Drawing.Point(0, 0)
        Me.MenuFactura.Name = "MenuFactura"
        Me.MenuFactura.Size = New System.Drawing.Size(420, 24)
        Me.MenuFactura.TabIndex = 3
        Me.MenuFactura.Text = "MenuFacturar"
        Me.MenuFactura.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightBlue
        Me.GroupBox1.Controls.Add(Me.txtpass)
        Me.GroupBox1.Controls.Add(Me.BTNIncioSesion)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(32, 58)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(357, 107)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CLAVE MAESTRA FENTABEX"
        '
        'txtpass
        '
        Me.txtpass.Location = New System.Drawing.Point(65, 40)
        Me.txtpass.Name = "txtpass"
        Me.txtpass.Size = New System.Drawing.Size(286, 26)
        Me.txtpass.TabIndex = 13
        Me.txtpass.UseSystemPasswordChar = True
        '
        'BTNIncioSesion
        '
        Me.BTNIncioSesion.Location = New System.Drawing.Point(6, 72)
        Me.BTNIncioSesion.Name = "BTNIncioSesion"
        Me.BTNIncioSesion.Size = New System.Drawing.Size(345, 29)
        Me.BTNIncioSesion.TabIndex = 7
        Me.BTNIncioSesion.Text = "AUTORIZAR"
        Me.BTNIncioSesion.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Clave:"
        '
        'LoginAutorizacionClaveMaestra
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(420, 209)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuFactura)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "LoginAutorizacionClaveMaestra"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AUTORIZACION | Fentabex Exclusivo Soporte"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuFactura As MenuStrip
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents BTNIncioSesion As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents txtpass As TextBox
End Class
