<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetallesGeneralesFactura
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetallesGeneralesFactura))
        Me.grbClientes = New System.Windows.Forms.GroupBox()
        Me.CBActividadEconomica = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txttipocambio = New System.Windows.Forms.TextBox()
        Me.txtmondeda = New System.Windows.Forms.ComboBox()
        Me.txtmedioPago = New System.Windows.Forms.ComboBox()
        Me.txtplazocredito = New System.Windows.Forms.ComboBox()
        Me.txtCondicionVenta = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.grbClientes.SuspendLayout()
        Me.MenuCategorias.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbClientes
        '
        Me.grbClientes.Controls.Add(Me.CBActividadEconomica)
        Me.grbClientes.Controls.Add(Me.Label22)
        Me.grbClientes.Controls.Add(Me.txttipocambio)
        Me.grbClientes.Controls.Add(Me.txtmondeda)
        Me.grbClientes.Controls.Add(Me.txtmedioPago)
        Me.grbClientes.Controls.Add(Me.txtplazocredito)
        Me.grbClientes.Controls.Add(Me.txtCondicionVenta)
        Me.grbClientes.Controls.Add(Me.Label5)
        Me.grbClientes.Controls.Add(Me.Label6)
        Me.grbClientes.Controls.Add(Me.Label4)
        Me.grbClientes.Controls.Add(Me.Label3)
        Me.grbClientes.Controls.Add(Me.Label2)
        Me.grbClientes.Location = New System.Drawing.Point(12, 34)
        Me.grbClientes.Name = "grbClientes"
        Me.grbClientes.Size = New System.Drawing.Size(436, 242)
        Me.grbClientes.TabIndex = 102
        Me.grbClientes.TabStop = False
        Me.grbClientes.Text = "Detalles Generales"
        '
        'CBActividadEconomica
        '
        Me.CBActividadEconomica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBActividadEconomica.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBActividadEconomica.FormattingEnabled = True
        Me.CBActividadEconomica.Location = New System.Drawing.Point(14, 208)
        Me.CBActividadEconomica.Name = "CBActividadEconomica"
        Me.CBActividadEconomica.Size = New System.Drawing.Size(409, 28)
        Me.CBActividadEconomica.TabIndex = 511
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(10, 183)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(195, 23)
        Me.Label22.TabIndex = 510
        Me.Label22.Text = "Actividad Económica:"
        '
        'txttipocambio
        '
        Me.txttipocambio.Enabled = False
        Me.txttipocambio.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttipocambio.Location = New System.Drawing.Point(259, 154)
        Me.txttipocambio.Name = "txttipocambio"
        Me.txttipocambio.Size = New System.Drawing.Size(97, 26)
        Me.txttipocambio.TabIndex = 500
        '
        'txtmondeda
        '
        Me.txtmondeda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmondeda.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmondeda.FormattingEnabled = True
        Me.txtmondeda.Location = New System.Drawing.Point(14, 154)
        Me.txtmondeda.Name = "txtmondeda"
        Me.txtmondeda.Size = New System.Drawing.Size(164, 28)
        Me.txtmondeda.TabIndex = 106
        '
        'txtmedioPago
        '
        Me.txtmedioPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmedioPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmedioPago.FormattingEnabled = True
        Me.txtmedioPago.Location = New System.Drawing.Point(259, 100)
        Me.txtmedioPago.Name = "txtmedioPago"
        Me.txtmedioPago.Size = New System.Drawing.Size(164, 28)
        Me.txtmedioPago.TabIndex = 105
        '
        'txtplazocredito
        '
        Me.txtplazocredito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtplazocredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtplazocredito.FormattingEnabled = True
        Me.txtplazocredito.Location = New System.Drawing.Point(14, 100)
        Me.txtplazocredito.Name = "txtplazocredito"
        Me.txtplazocredito.Size = New System.Drawing.Size(164, 28)
        Me.txtplazocredito.TabIndex = 104
        '
        'txtCondicionVenta
        '
        Me.txtCondicionVenta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtCondicionVenta.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCondicionVenta.FormattingEnabled = True
        Me.txtCondicionVenta.Location = New System.Drawing.Point(14, 46)
        Me.txtCondicionVenta.Name = "txtCondicionVenta"
        Me.txtCondicionVenta.Size = New System.Drawing.Size(300, 28)
        Me.txtCondicionVenta.TabIndex = 103
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(255, 131)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 20)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Tipo Cambio:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 131)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 20)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Moneda:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(255, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Medio Pago:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Plazo Crédito:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Condición Venta:"
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(460, 24)
        Me.MenuCategorias.TabIndex = 103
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
        'frmDetallesGeneralesFactura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 288)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Controls.Add(Me.grbClientes)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDetallesGeneralesFactura"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Detalles Generales Factura"
        Me.grbClientes.ResumeLayout(False)
        Me.grbClientes.PerformLayout()
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grbClientes As System.Windows.Forms.GroupBox
    Friend WithEvents CBActividadEconomica As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents txttipocambio As TextBox
    Friend WithEvents txtmondeda As ComboBox
    Friend WithEvents txtmedioPago As ComboBox
    Friend WithEvents txtplazocredito As ComboBox
    Friend WithEvents txtCondicionVenta As ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MenuCategorias As System.Windows.Forms.MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
