<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTiendaVirtualProductosOtrosDatos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTiendaVirtualProductosOtrosDatos))
        Me.gruDatosProducto = New System.Windows.Forms.GroupBox()
        Me.lblPrecioOriginal = New System.Windows.Forms.Label()
        Me.lblMonedaPV = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTipoCambio = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblMoneda = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbxPrecio = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblUrlImagen = New System.Windows.Forms.Label()
        Me.pbImagenProducto = New System.Windows.Forms.PictureBox()
        Me.lblTextoImagen = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSubirImagen = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cbVisible = New System.Windows.Forms.CheckBox()
        Me.cbEnStock = New System.Windows.Forms.CheckBox()
        Me.tbxPrecioRebajado = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbxDescripcion = New System.Windows.Forms.TextBox()
        Me.lbldescripcion = New System.Windows.Forms.Label()
        Me.cbGestionarStock = New System.Windows.Forms.CheckBox()
        Me.tbxDescripcionCorta = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.lblIdUnico = New System.Windows.Forms.Label()
        Me.gruDatosProducto.SuspendLayout()
        CType(Me.pbImagenProducto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gruDatosProducto
        '
        Me.gruDatosProducto.Controls.Add(Me.lblPrecioOriginal)
        Me.gruDatosProducto.Controls.Add(Me.lblMonedaPV)
        Me.gruDatosProducto.Controls.Add(Me.Label9)
        Me.gruDatosProducto.Controls.Add(Me.Label6)
        Me.gruDatosProducto.Controls.Add(Me.lblTipoCambio)
        Me.gruDatosProducto.Controls.Add(Me.Label5)
        Me.gruDatosProducto.Controls.Add(Me.lblMoneda)
        Me.gruDatosProducto.Controls.Add(Me.Label4)
        Me.gruDatosProducto.Controls.Add(Me.tbxPrecio)
        Me.gruDatosProducto.Controls.Add(Me.Label1)
        Me.gruDatosProducto.Controls.Add(Me.lblUrlImagen)
        Me.gruDatosProducto.Controls.Add(Me.pbImagenProducto)
        Me.gruDatosProducto.Controls.Add(Me.lblTextoImagen)
        Me.gruDatosProducto.Controls.Add(Me.Label3)
        Me.gruDatosProducto.Controls.Add(Me.btnSubirImagen)
        Me.gruDatosProducto.Controls.Add(Me.Label16)
        Me.gruDatosProducto.Controls.Add(Me.cbVisible)
        Me.gruDatosProducto.Controls.Add(Me.cbEnStock)
        Me.gruDatosProducto.Controls.Add(Me.tbxPrecioRebajado)
        Me.gruDatosProducto.Controls.Add(Me.Label2)
        Me.gruDatosProducto.Controls.Add(Me.tbxDescripcion)
        Me.gruDatosProducto.Controls.Add(Me.lbldescripcion)
        Me.gruDatosProducto.Controls.Add(Me.cbGestionarStock)
        Me.gruDatosProducto.Controls.Add(Me.tbxDescripcionCorta)
        Me.gruDatosProducto.Controls.Add(Me.Label7)
        Me.gruDatosProducto.Location = New System.Drawing.Point(12, 12)
        Me.gruDatosProducto.Name = "gruDatosProducto"
        Me.gruDatosProducto.Size = New System.Drawing.Size(667, 325)
        Me.gruDatosProducto.TabIndex = 0
        Me.gruDatosProducto.TabStop = False
        Me.gruDatosProducto.Text = "Datos Adicionales del Producto"
        '
        'lblPrecioOriginal
        '
        Me.lblPrecioOriginal.AutoSize = True
        Me.lblPrecioOriginal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrecioOriginal.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.lblPrecioOriginal.Location = New System.Drawing.Point(115, 29)
        Me.lblPrecioOriginal.Name = "lblPrecioOriginal"
        Me.lblPrecioOriginal.Size = New System.Drawing.Size(25, 13)
        Me.lblPrecioOriginal.TabIndex = 41
        Me.lblPrecioOriginal.Text = "1.0"
        '
        'lblMonedaPV
        '
        Me.lblMonedaPV.AutoSize = True
        Me.lblMonedaPV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonedaPV.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.lblMonedaPV.Location = New System.Drawing.Point(303, 29)
        Me.lblMonedaPV.Name = "lblMonedaPV"
        Me.lblMonedaPV.Size = New System.Drawing.Size(32, 13)
        Me.lblMonedaPV.TabIndex = 40
        Me.lblMonedaPV.Text = "CRC"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(227, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 13)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "Moneda PV:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(21, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Precio Original:"
        '
        'lblTipoCambio
        '
        Me.lblTipoCambio.AutoSize = True
        Me.lblTipoCambio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoCambio.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.lblTipoCambio.Location = New System.Drawing.Point(268, 130)
        Me.lblTipoCambio.Name = "lblTipoCambio"
        Me.lblTipoCambio.Size = New System.Drawing.Size(25, 13)
        Me.lblTipoCambio.TabIndex = 36
        Me.lblTipoCambio.Text = "1.0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(178, 130)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 13)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Tipo de Cambio:"
        '
        'lblMoneda
        '
        Me.lblMoneda.AutoSize = True
        Me.lblMoneda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMoneda.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.lblMoneda.Location = New System.Drawing.Point(115, 130)
        Me.lblMoneda.Name = "lblMoneda"
        Me.lblMoneda.Size = New System.Drawing.Size(32, 13)
        Me.lblMoneda.TabIndex = 34
        Me.lblMoneda.Text = "CRC"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 13)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Moneda Tienda: "
        '
        'tbxPrecio
        '
        Me.tbxPrecio.Location = New System.Drawing.Point(117, 58)
        Me.tbxPrecio.Name = "tbxPrecio"
        Me.tbxPrecio.Size = New System.Drawing.Size(218, 20)
        Me.tbxPrecio.TabIndex = 32
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Precio Tienda:"
        '
        'lblUrlImagen
        '
        Me.lblUrlImagen.AutoSize = True
        Me.lblUrlImagen.Location = New System.Drawing.Point(419, 265)
        Me.lblUrlImagen.Name = "lblUrlImagen"
        Me.lblUrlImagen.Size = New System.Drawing.Size(58, 13)
        Me.lblUrlImagen.TabIndex = 30
        Me.lblUrlImagen.Text = "Url Imagen"
        Me.lblUrlImagen.Visible = False
        '
        'pbImagenProducto
        '
        Me.pbImagenProducto.Location = New System.Drawing.Point(422, 19)
        Me.pbImagenProducto.Name = "pbImagenProducto"
        Me.pbImagenProducto.Size = New System.Drawing.Size(229, 181)
        Me.pbImagenProducto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbImagenProducto.TabIndex = 29
        Me.pbImagenProducto.TabStop = False
        '
        'lblTextoImagen
        '
        Me.lblTextoImagen.Enabled = False
        Me.lblTextoImagen.ForeColor = System.Drawing.Color.Black
        Me.lblTextoImagen.Location = New System.Drawing.Point(521, 203)
        Me.lblTextoImagen.Name = "lblTextoImagen"
        Me.lblTextoImagen.Size = New System.Drawing.Size(130, 14)
        Me.lblTextoImagen.TabIndex = 28
        Me.lblTextoImagen.Text = "Sin Imagen"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(419, 203)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Imagen Producto:"
        '
        'btnSubirImagen
        '
        Me.btnSubirImagen.Location = New System.Drawing.Point(422, 239)
        Me.btnSubirImagen.Name = "btnSubirImagen"
        Me.btnSubirImagen.Size = New System.Drawing.Size(229, 23)
        Me.btnSubirImagen.TabIndex = 27
        Me.btnSubirImagen.Text = "Subir Imagen"
        Me.btnSubirImagen.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(420, 220)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(231, 9)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "La imagen debe medir 130x130 y tener fondo blanco."
        '
        'cbVisible
        '
        Me.cbVisible.AutoSize = True
        Me.cbVisible.Checked = True
        Me.cbVisible.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbVisible.Location = New System.Drawing.Point(265, 277)
        Me.cbVisible.Name = "cbVisible"
        Me.cbVisible.Size = New System.Drawing.Size(56, 17)
        Me.cbVisible.TabIndex = 23
        Me.cbVisible.Text = "Visible"
        Me.cbVisible.UseVisualStyleBackColor = True
        '
        'cbEnStock
        '
        Me.cbEnStock.AutoSize = True
        Me.cbEnStock.Checked = True
        Me.cbEnStock.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbEnStock.Location = New System.Drawing.Point(147, 277)
        Me.cbEnStock.Name = "cbEnStock"
        Me.cbEnStock.Size = New System.Drawing.Size(70, 17)
        Me.cbEnStock.TabIndex = 22
        Me.cbEnStock.Text = "En Stock"
        Me.cbEnStock.UseVisualStyleBackColor = True
        '
        'tbxPrecioRebajado
        '
        Me.tbxPrecioRebajado.Location = New System.Drawing.Point(117, 95)
        Me.tbxPrecioRebajado.Name = "tbxPrecioRebajado"
        Me.tbxPrecioRebajado.Size = New System.Drawing.Size(218, 20)
        Me.tbxPrecioRebajado.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Precio Rebajado:"
        '
        'tbxDescripcion
        '
        Me.tbxDescripcion.Location = New System.Drawing.Point(116, 165)
        Me.tbxDescripcion.Multiline = True
        Me.tbxDescripcion.Name = "tbxDescripcion"
        Me.tbxDescripcion.Size = New System.Drawing.Size(219, 40)
        Me.tbxDescripcion.TabIndex = 18
        '
        'lbldescripcion
        '
        Me.lbldescripcion.AutoSize = True
        Me.lbldescripcion.Location = New System.Drawing.Point(42, 165)
        Me.lbldescripcion.Name = "lbldescripcion"
        Me.lbldescripcion.Size = New System.Drawing.Size(66, 13)
        Me.lbldescripcion.TabIndex = 19
        Me.lbldescripcion.Text = "Descripción:"
        '
        'cbGestionarStock
        '
        Me.cbGestionarStock.AutoSize = True
        Me.cbGestionarStock.Checked = True
        Me.cbGestionarStock.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbGestionarStock.Enabled = False
        Me.cbGestionarStock.Location = New System.Drawing.Point(17, 277)
        Me.cbGestionarStock.Name = "cbGestionarStock"
        Me.cbGestionarStock.Size = New System.Drawing.Size(102, 17)
        Me.cbGestionarStock.TabIndex = 17
        Me.cbGestionarStock.Text = "Gestionar Stock"
        Me.cbGestionarStock.UseVisualStyleBackColor = True
        '
        'tbxDescripcionCorta
        '
        Me.tbxDescripcionCorta.Location = New System.Drawing.Point(114, 220)
        Me.tbxDescripcionCorta.Multiline = True
        Me.tbxDescripcionCorta.Name = "tbxDescripcionCorta"
        Me.tbxDescripcionCorta.Size = New System.Drawing.Size(221, 42)
        Me.tbxDescripcionCorta.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 223)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Descripción Corta:"
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(128, 350)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(431, 23)
        Me.btnAceptar.TabIndex = 3
        Me.btnAceptar.Text = "ACEPTAR"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'lblIdUnico
        '
        Me.lblIdUnico.AutoSize = True
        Me.lblIdUnico.Location = New System.Drawing.Point(12, 360)
        Me.lblIdUnico.Name = "lblIdUnico"
        Me.lblIdUnico.Size = New System.Drawing.Size(45, 13)
        Me.lblIdUnico.TabIndex = 42
        Me.lblIdUnico.Text = "Id unico"
        '
        'frmTiendaVirtualProductosOtrosDatos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(691, 396)
        Me.Controls.Add(Me.lblIdUnico)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.gruDatosProducto)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmTiendaVirtualProductosOtrosDatos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tienda Virtual | Producto"
        Me.gruDatosProducto.ResumeLayout(False)
        Me.gruDatosProducto.PerformLayout()
        CType(Me.pbImagenProducto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gruDatosProducto As GroupBox
    Friend WithEvents Label7 As Label
    Friend WithEvents tbxDescripcionCorta As TextBox
    Friend WithEvents btnAceptar As Button
    Friend WithEvents cbGestionarStock As CheckBox
    Friend WithEvents tbxPrecioRebajado As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents tbxDescripcion As TextBox
    Friend WithEvents lbldescripcion As Label
    Friend WithEvents cbEnStock As CheckBox
    Friend WithEvents cbVisible As CheckBox
    Friend WithEvents lblTextoImagen As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btnSubirImagen As Button
    Friend WithEvents Label16 As Label
    Friend WithEvents pbImagenProducto As PictureBox
    Friend WithEvents lblUrlImagen As Label
    Friend WithEvents lblPrecioOriginal As Label
    Friend WithEvents lblMonedaPV As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblTipoCambio As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lblMoneda As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents tbxPrecio As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblIdUnico As Label
End Class
