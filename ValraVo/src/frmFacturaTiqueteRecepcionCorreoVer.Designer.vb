<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFacturaTiqueteRecepcionCorreoVer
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.gruDatoscliente = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDocu = New System.Windows.Forms.TextBox()
        Me.txtsucursal = New System.Windows.Forms.TextBox()
        Me.txtterminal = New System.Windows.Forms.TextBox()
        Me.txtubicacion = New System.Windows.Forms.TextBox()
        Me.txtnombreCliente = New System.Windows.Forms.TextBox()
        Me.txtidentificacion = New System.Windows.Forms.TextBox()
        Me.txtCondicionVenta = New System.Windows.Forms.ComboBox()
        Me.txtplazocredito = New System.Windows.Forms.ComboBox()
        Me.txtmedioPago = New System.Windows.Forms.ComboBox()
        Me.txtmondeda = New System.Windows.Forms.ComboBox()
        Me.txttipocambio = New System.Windows.Forms.TextBox()
        Me.txtobservaciones = New System.Windows.Forms.TextBox()
        Me.lblTipoDocumento = New System.Windows.Forms.Label()
        Me.lblclave = New System.Windows.Forms.Label()
        Me.lblfechaemision = New System.Windows.Forms.Label()
        Me.DGVFACTURA = New System.Windows.Forms.DataGridView()
        Me.Totales = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblsubtotal1 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lbldescuentos = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblsubtotal2 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblimpuestos = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lbltotaltotal = New System.Windows.Forms.Label()
        Me.btnConvertirAFacturaDefinitiva = New System.Windows.Forms.Button()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.gruDatoscliente.SuspendLayout()
        Me.Totales.SuspendLayout()
        CType(Me.DGVFACTURA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1000, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'gruDatoscliente
        '
        Me.gruDatoscliente.Controls.Add(Me.Label1)
        Me.gruDatoscliente.Controls.Add(Me.Label2)
        Me.gruDatoscliente.Controls.Add(Me.Label3)
        Me.gruDatoscliente.Controls.Add(Me.Label4)
        Me.gruDatoscliente.Controls.Add(Me.Label5)
        Me.gruDatoscliente.Controls.Add(Me.Label6)
        Me.gruDatoscliente.Controls.Add(Me.Label7)
        Me.gruDatoscliente.Controls.Add(Me.Label8)
        Me.gruDatoscliente.Controls.Add(Me.Label9)
        Me.gruDatoscliente.Controls.Add(Me.Label10)
        Me.gruDatoscliente.Controls.Add(Me.Label11)
        Me.gruDatoscliente.Controls.Add(Me.Label12)
        Me.gruDatoscliente.Controls.Add(Me.txtDocu)
        Me.gruDatoscliente.Controls.Add(Me.txtsucursal)
        Me.gruDatoscliente.Controls.Add(Me.txtterminal)
        Me.gruDatoscliente.Controls.Add(Me.txtubicacion)
        Me.gruDatoscliente.Controls.Add(Me.txtnombreCliente)
        Me.gruDatoscliente.Controls.Add(Me.txtidentificacion)
        Me.gruDatoscliente.Controls.Add(Me.txtCondicionVenta)
        Me.gruDatoscliente.Controls.Add(Me.txtplazocredito)
        Me.gruDatoscliente.Controls.Add(Me.txtmedioPago)
        Me.gruDatoscliente.Controls.Add(Me.txtmondeda)
        Me.gruDatoscliente.Controls.Add(Me.txttipocambio)
        Me.gruDatoscliente.Controls.Add(Me.txtobservaciones)
        Me.gruDatoscliente.Controls.Add(Me.lblTipoDocumento)
        Me.gruDatoscliente.Controls.Add(Me.lblclave)
        Me.gruDatoscliente.Controls.Add(Me.lblfechaemision)
        Me.gruDatoscliente.Location = New System.Drawing.Point(12, 30)
        Me.gruDatoscliente.Name = "gruDatoscliente"
        Me.gruDatoscliente.Size = New System.Drawing.Size(976, 170)
        Me.gruDatoscliente.Text = "Documento recibido"
        Me.gruDatoscliente.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 17)
        Me.Label1.Text = "N° Documento"
        Me.Label1.AutoSize = True
        Me.Label1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(180, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 17)
        Me.Label2.Text = "Sucursal"
        Me.Label2.AutoSize = True
        Me.Label2.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(350, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 17)
        Me.Label3.Text = "Terminal"
        Me.Label3.AutoSize = True
        Me.Label3.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(520, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 17)
        Me.Label4.Text = "Localización"
        Me.Label4.AutoSize = True
        Me.Label4.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 17)
        Me.Label5.Text = "Proveedor"
        Me.Label5.AutoSize = True
        Me.Label5.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(520, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 17)
        Me.Label6.Text = "Identificación"
        Me.Label6.AutoSize = True
        Me.Label6.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 82)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 17)
        Me.Label7.Text = "Condición Venta"
        Me.Label7.AutoSize = True
        Me.Label7.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(260, 82)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 17)
        Me.Label8.Text = "Plazo Crédito"
        Me.Label8.AutoSize = True
        Me.Label8.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(520, 82)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 17)
        Me.Label9.Text = "Medio Pago"
        Me.Label9.AutoSize = True
        Me.Label9.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 112)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 17)
        Me.Label10.Text = "Moneda"
        Me.Label10.AutoSize = True
        Me.Label10.TabIndex = 11
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(260, 112)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 17)
        Me.Label11.Text = "Tipo Cambio"
        Me.Label11.AutoSize = True
        Me.Label11.TabIndex = 12
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(520, 112)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 17)
        Me.Label12.Text = "Observaciones"
        Me.Label12.AutoSize = True
        Me.Label12.TabIndex = 13
        '
        'txtDocu
        '
        Me.txtDocu.Location = New System.Drawing.Point(110, 20)
        Me.txtDocu.Name = "txtDocu"
        Me.txtDocu.Size = New System.Drawing.Size(60, 22)
        Me.txtDocu.ReadOnly = True
        Me.txtDocu.TabIndex = 14
        '
        'txtsucursal
        '
        Me.txtsucursal.Location = New System.Drawing.Point(270, 20)
        Me.txtsucursal.Name = "txtsucursal"
        Me.txtsucursal.Size = New System.Drawing.Size(70, 22)
        Me.txtsucursal.ReadOnly = True
        Me.txtsucursal.TabIndex = 15
        '
        'txtterminal
        '
        Me.txtterminal.Location = New System.Drawing.Point(440, 20)
        Me.txtterminal.Name = "txtterminal"
        Me.txtterminal.Size = New System.Drawing.Size(70, 22)
        Me.txtterminal.ReadOnly = True
        Me.txtterminal.TabIndex = 16
        '
        'txtubicacion
        '
        Me.txtubicacion.Location = New System.Drawing.Point(620, 20)
        Me.txtubicacion.Name = "txtubicacion"
        Me.txtubicacion.Size = New System.Drawing.Size(150, 22)
        Me.txtubicacion.ReadOnly = True
        Me.txtubicacion.TabIndex = 17
        '
        'txtnombreCliente
        '
        Me.txtnombreCliente.Location = New System.Drawing.Point(100, 50)
        Me.txtnombreCliente.Name = "txtnombreCliente"
        Me.txtnombreCliente.Size = New System.Drawing.Size(410, 22)
        Me.txtnombreCliente.TabIndex = 18
        '
        'txtidentificacion
        '
        Me.txtidentificacion.Location = New System.Drawing.Point(620, 50)
        Me.txtidentificacion.Name = "txtidentificacion"
        Me.txtidentificacion.Size = New System.Drawing.Size(150, 22)
        Me.txtidentificacion.ReadOnly = True
        Me.txtidentificacion.TabIndex = 19
        '
        'txtCondicionVenta
        '
        Me.txtCondicionVenta.Location = New System.Drawing.Point(120, 80)
        Me.txtCondicionVenta.Name = "txtCondicionVenta"
        Me.txtCondicionVenta.Size = New System.Drawing.Size(130, 24)
        Me.txtCondicionVenta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtCondicionVenta.TabIndex = 20
        '
        'txtplazocredito
        '
        Me.txtplazocredito.Location = New System.Drawing.Point(360, 80)
        Me.txtplazocredito.Name = "txtplazocredito"
        Me.txtplazocredito.Size = New System.Drawing.Size(150, 24)
        Me.txtplazocredito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtplazocredito.TabIndex = 21
        '
        'txtmedioPago
        '
        Me.txtmedioPago.Location = New System.Drawing.Point(620, 80)
        Me.txtmedioPago.Name = "txtmedioPago"
        Me.txtmedioPago.Size = New System.Drawing.Size(150, 24)
        Me.txtmedioPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmedioPago.TabIndex = 22
        '
        'txtmondeda
        '
        Me.txtmondeda.Location = New System.Drawing.Point(120, 110)
        Me.txtmondeda.Name = "txtmondeda"
        Me.txtmondeda.Size = New System.Drawing.Size(130, 24)
        Me.txtmondeda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmondeda.TabIndex = 23
        '
        'txttipocambio
        '
        Me.txttipocambio.Location = New System.Drawing.Point(360, 110)
        Me.txttipocambio.Name = "txttipocambio"
        Me.txttipocambio.Size = New System.Drawing.Size(150, 22)
        Me.txttipocambio.TabIndex = 24
        '
        'txtobservaciones
        '
        Me.txtobservaciones.Location = New System.Drawing.Point(620, 110)
        Me.txtobservaciones.Name = "txtobservaciones"
        Me.txtobservaciones.Size = New System.Drawing.Size(340, 22)
        Me.txtobservaciones.TabIndex = 25
        '
        'lblTipoDocumento
        '
        Me.lblTipoDocumento.Location = New System.Drawing.Point(790, 22)
        Me.lblTipoDocumento.Name = "lblTipoDocumento"
        Me.lblTipoDocumento.Size = New System.Drawing.Size(170, 17)
        Me.lblTipoDocumento.AutoSize = True
        Me.lblTipoDocumento.Text = ""
        Me.lblTipoDocumento.TabIndex = 26
        '
        'lblclave
        '
        Me.lblclave.Location = New System.Drawing.Point(10, 142)
        Me.lblclave.Name = "lblclave"
        Me.lblclave.Size = New System.Drawing.Size(600, 17)
        Me.lblclave.AutoSize = True
        Me.lblclave.Text = ""
        Me.lblclave.TabIndex = 27
        '
        'lblfechaemision
        '
        Me.lblfechaemision.Location = New System.Drawing.Point(620, 142)
        Me.lblfechaemision.Name = "lblfechaemision"
        Me.lblfechaemision.Size = New System.Drawing.Size(300, 17)
        Me.lblfechaemision.AutoSize = True
        Me.lblfechaemision.Text = ""
        Me.lblfechaemision.TabIndex = 28
        '
        'DGVFACTURA
        '
        Me.DGVFACTURA.Location = New System.Drawing.Point(12, 206)
        Me.DGVFACTURA.Name = "DGVFACTURA"
        Me.DGVFACTURA.Size = New System.Drawing.Size(976, 260)
        Me.DGVFACTURA.AllowUserToAddRows = False
        Me.DGVFACTURA.AllowUserToDeleteRows = False
        Me.DGVFACTURA.ReadOnly = True
        Me.DGVFACTURA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVFACTURA.TabIndex = 29
        '
        'Totales
        '
        Me.Totales.Controls.Add(Me.Label13)
        Me.Totales.Controls.Add(Me.lblsubtotal1)
        Me.Totales.Controls.Add(Me.Label14)
        Me.Totales.Controls.Add(Me.lbldescuentos)
        Me.Totales.Controls.Add(Me.Label15)
        Me.Totales.Controls.Add(Me.lblsubtotal2)
        Me.Totales.Controls.Add(Me.Label16)
        Me.Totales.Controls.Add(Me.lblimpuestos)
        Me.Totales.Controls.Add(Me.Label17)
        Me.Totales.Controls.Add(Me.lbltotaltotal)
        Me.Totales.Location = New System.Drawing.Point(640, 472)
        Me.Totales.Name = "Totales"
        Me.Totales.Size = New System.Drawing.Size(348, 170)
        Me.Totales.Text = "Totales"
        Me.Totales.TabIndex = 30
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(10, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(120, 17)
        Me.Label13.Text = "Subtotal"
        Me.Label13.AutoSize = True
        Me.Label13.TabIndex = 31
        '
        'lblsubtotal1
        '
        Me.lblsubtotal1.Location = New System.Drawing.Point(150, 22)
        Me.lblsubtotal1.Name = "lblsubtotal1"
        Me.lblsubtotal1.Size = New System.Drawing.Size(180, 17)
        Me.lblsubtotal1.Text = "0"
        Me.lblsubtotal1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblsubtotal1.TabIndex = 32
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(10, 50)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(120, 17)
        Me.Label14.Text = "Descuentos"
        Me.Label14.AutoSize = True
        Me.Label14.TabIndex = 33
        '
        'lbldescuentos
        '
        Me.lbldescuentos.Location = New System.Drawing.Point(150, 50)
        Me.lbldescuentos.Name = "lbldescuentos"
        Me.lbldescuentos.Size = New System.Drawing.Size(180, 17)
        Me.lbldescuentos.Text = "0"
        Me.lbldescuentos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldescuentos.TabIndex = 34
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(10, 78)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(120, 17)
        Me.Label15.Text = "Subtotal c/desc."
        Me.Label15.AutoSize = True
        Me.Label15.TabIndex = 35
        '
        'lblsubtotal2
        '
        Me.lblsubtotal2.Location = New System.Drawing.Point(150, 78)
        Me.lblsubtotal2.Name = "lblsubtotal2"
        Me.lblsubtotal2.Size = New System.Drawing.Size(180, 17)
        Me.lblsubtotal2.Text = "0"
        Me.lblsubtotal2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblsubtotal2.TabIndex = 36
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(10, 106)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(120, 17)
        Me.Label16.Text = "Impuestos"
        Me.Label16.AutoSize = True
        Me.Label16.TabIndex = 37
        '
        'lblimpuestos
        '
        Me.lblimpuestos.Location = New System.Drawing.Point(150, 106)
        Me.lblimpuestos.Name = "lblimpuestos"
        Me.lblimpuestos.Size = New System.Drawing.Size(180, 17)
        Me.lblimpuestos.Text = "0"
        Me.lblimpuestos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblimpuestos.TabIndex = 38
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(10, 134)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(120, 17)
        Me.Label17.Text = "Total"
        Me.Label17.AutoSize = True
        Me.Label17.TabIndex = 39
        '
        'lbltotaltotal
        '
        Me.lbltotaltotal.Location = New System.Drawing.Point(150, 134)
        Me.lbltotaltotal.Name = "lbltotaltotal"
        Me.lbltotaltotal.Size = New System.Drawing.Size(180, 17)
        Me.lbltotaltotal.Text = "0"
        Me.lbltotaltotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotaltotal.TabIndex = 40
        '
        'btnConvertirAFacturaDefinitiva
        '
        Me.btnConvertirAFacturaDefinitiva.Location = New System.Drawing.Point(12, 472)
        Me.btnConvertirAFacturaDefinitiva.Name = "btnConvertirAFacturaDefinitiva"
        Me.btnConvertirAFacturaDefinitiva.Size = New System.Drawing.Size(300, 40)
        Me.btnConvertirAFacturaDefinitiva.Text = "Convertir a factura de compra"
        Me.btnConvertirAFacturaDefinitiva.TabIndex = 41
        Me.btnConvertirAFacturaDefinitiva.UseVisualStyleBackColor = True
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'frmFacturaTiqueteRecepcionCorreoVer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 650)
        Me.Controls.Add(Me.btnConvertirAFacturaDefinitiva)
        Me.Controls.Add(Me.Totales)
        Me.Controls.Add(Me.DGVFACTURA)
        Me.Controls.Add(Me.gruDatoscliente)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmFacturaTiqueteRecepcionCorreoVer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Factura / Tiquete recibido por correo"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.gruDatoscliente.ResumeLayout(False)
        Me.gruDatoscliente.PerformLayout()
        Me.Totales.ResumeLayout(False)
        Me.Totales.PerformLayout()
        CType(Me.DGVFACTURA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents gruDatoscliente As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents txtDocu As TextBox
    Friend WithEvents txtsucursal As TextBox
    Friend WithEvents txtterminal As TextBox
    Friend WithEvents txtubicacion As TextBox
    Friend WithEvents txtnombreCliente As TextBox
    Friend WithEvents txtidentificacion As TextBox
    Friend WithEvents txtCondicionVenta As ComboBox
    Friend WithEvents txtplazocredito As ComboBox
    Friend WithEvents txtmedioPago As ComboBox
    Friend WithEvents txtmondeda As ComboBox
    Friend WithEvents txttipocambio As TextBox
    Friend WithEvents txtobservaciones As TextBox
    Friend WithEvents lblTipoDocumento As Label
    Friend WithEvents lblclave As Label
    Friend WithEvents lblfechaemision As Label
    Friend WithEvents DGVFACTURA As DataGridView
    Friend WithEvents Totales As GroupBox
    Friend WithEvents Label13 As Label
    Friend WithEvents lblsubtotal1 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents lbldescuentos As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents lblsubtotal2 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents lblimpuestos As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents lbltotaltotal As Label
    Friend WithEvents btnConvertirAFacturaDefinitiva As Button
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
End Class
