<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParametrosPedidosRestaurante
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParametrosPedidosRestaurante))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.chkPedidosSolicitarConfirmacion = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbxSegundosRefresco = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbxDiasPedidos = New System.Windows.Forms.TextBox()
        Me.chkPermitirSinFacturaGuardada = New System.Windows.Forms.CheckBox()
        Me.chkPermitirGuardarSinMesa = New System.Windows.Forms.CheckBox()
        Me.chkPermitirCambioEstadoDetalles = New System.Windows.Forms.CheckBox()
        Me.chkPermitirCambioEstado = New System.Windows.Forms.CheckBox()
        Me.chkSolicitarAutenticacionParaCancelarPedidos = New System.Windows.Forms.CheckBox()
        Me.MenuCategorias.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(800, 24)
        Me.MenuCategorias.TabIndex = 1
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
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(776, 383)
        Me.TabControl1.TabIndex = 17
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chkSolicitarAutenticacionParaCancelarPedidos)
        Me.TabPage2.Controls.Add(Me.chkPedidosSolicitarConfirmacion)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.tbxSegundosRefresco)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.tbxDiasPedidos)
        Me.TabPage2.Controls.Add(Me.chkPermitirSinFacturaGuardada)
        Me.TabPage2.Controls.Add(Me.chkPermitirGuardarSinMesa)
        Me.TabPage2.Controls.Add(Me.chkPermitirCambioEstadoDetalles)
        Me.TabPage2.Controls.Add(Me.chkPermitirCambioEstado)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(768, 357)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Configurar"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chkPedidosSolicitarConfirmacion
        '
        Me.chkPedidosSolicitarConfirmacion.AutoSize = True
        Me.chkPedidosSolicitarConfirmacion.Location = New System.Drawing.Point(16, 47)
        Me.chkPedidosSolicitarConfirmacion.Name = "chkPedidosSolicitarConfirmacion"
        Me.chkPedidosSolicitarConfirmacion.Size = New System.Drawing.Size(301, 17)
        Me.chkPedidosSolicitarConfirmacion.TabIndex = 11
        Me.chkPedidosSolicitarConfirmacion.Text = "Solicitar confirmación para cambiar el estado de un pedido"
        Me.chkPedidosSolicitarConfirmacion.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(251, 248)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "segundos"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 248)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(179, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Refrescar el listado de pedidos cada"
        '
        'tbxSegundosRefresco
        '
        Me.tbxSegundosRefresco.Location = New System.Drawing.Point(195, 245)
        Me.tbxSegundosRefresco.MaxLength = 250
        Me.tbxSegundosRefresco.Name = "tbxSegundosRefresco"
        Me.tbxSegundosRefresco.Size = New System.Drawing.Size(48, 20)
        Me.tbxSegundosRefresco.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(218, 212)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "dia(s) de antiguedad"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 212)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(145, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Mostrar los pedidos de hasta "
        '
        'tbxDiasPedidos
        '
        Me.tbxDiasPedidos.Location = New System.Drawing.Point(164, 209)
        Me.tbxDiasPedidos.MaxLength = 250
        Me.tbxDiasPedidos.Name = "tbxDiasPedidos"
        Me.tbxDiasPedidos.Size = New System.Drawing.Size(48, 20)
        Me.tbxDiasPedidos.TabIndex = 5
        '
        'chkPermitirSinFacturaGuardada
        '
        Me.chkPermitirSinFacturaGuardada.AutoSize = True
        Me.chkPermitirSinFacturaGuardada.Location = New System.Drawing.Point(16, 145)
        Me.chkPermitirSinFacturaGuardada.Name = "chkPermitirSinFacturaGuardada"
        Me.chkPermitirSinFacturaGuardada.Size = New System.Drawing.Size(342, 17)
        Me.chkPermitirSinFacturaGuardada.TabIndex = 3
        Me.chkPermitirSinFacturaGuardada.Text = "Permitir guardar los pedidos de una factura sin confirmar o procesar"
        Me.chkPermitirSinFacturaGuardada.UseVisualStyleBackColor = True
        '
        'chkPermitirGuardarSinMesa
        '
        Me.chkPermitirGuardarSinMesa.AutoSize = True
        Me.chkPermitirGuardarSinMesa.Location = New System.Drawing.Point(16, 111)
        Me.chkPermitirGuardarSinMesa.Name = "chkPermitirGuardarSinMesa"
        Me.chkPermitirGuardarSinMesa.Size = New System.Drawing.Size(407, 17)
        Me.chkPermitirGuardarSinMesa.TabIndex = 2
        Me.chkPermitirGuardarSinMesa.Text = "Permitir crear pedidos si la factura no esta vinculada a una opción del panel tác" &
    "til"
        Me.chkPermitirGuardarSinMesa.UseVisualStyleBackColor = True
        '
        'chkPermitirCambioEstadoDetalles
        '
        Me.chkPermitirCambioEstadoDetalles.AutoSize = True
        Me.chkPermitirCambioEstadoDetalles.Location = New System.Drawing.Point(16, 78)
        Me.chkPermitirCambioEstadoDetalles.Name = "chkPermitirCambioEstadoDetalles"
        Me.chkPermitirCambioEstadoDetalles.Size = New System.Drawing.Size(357, 17)
        Me.chkPermitirCambioEstadoDetalles.TabIndex = 1
        Me.chkPermitirCambioEstadoDetalles.Text = "Permitir cambiar individualmente el estado de los detalles de un pedido"
        Me.chkPermitirCambioEstadoDetalles.UseVisualStyleBackColor = True
        '
        'chkPermitirCambioEstado
        '
        Me.chkPermitirCambioEstado.AutoSize = True
        Me.chkPermitirCambioEstado.Location = New System.Drawing.Point(16, 17)
        Me.chkPermitirCambioEstado.Name = "chkPermitirCambioEstado"
        Me.chkPermitirCambioEstado.Size = New System.Drawing.Size(276, 17)
        Me.chkPermitirCambioEstado.TabIndex = 0
        Me.chkPermitirCambioEstado.Text = "Permitir el cambio de estado de los pedidos entrantes"
        Me.chkPermitirCambioEstado.UseVisualStyleBackColor = True
        '
        'chkSolicitarAutenticacionParaCancelarPedidos
        '
        Me.chkSolicitarAutenticacionParaCancelarPedidos.AutoSize = True
        Me.chkSolicitarAutenticacionParaCancelarPedidos.Location = New System.Drawing.Point(16, 176)
        Me.chkSolicitarAutenticacionParaCancelarPedidos.Name = "chkSolicitarAutenticacionParaCancelarPedidos"
        Me.chkSolicitarAutenticacionParaCancelarPedidos.Size = New System.Drawing.Size(283, 17)
        Me.chkSolicitarAutenticacionParaCancelarPedidos.TabIndex = 12
        Me.chkSolicitarAutenticacionParaCancelarPedidos.Text = "Solicitar Autorización para cancelar pedidos completos"
        Me.chkSolicitarAutenticacionParaCancelarPedidos.UseVisualStyleBackColor = True
        '
        'frmParametrosPedidosRestaurante
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParametrosPedidosRestaurante"
        Me.Text = "Configuraciones de pedidos"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents chkPermitirSinFacturaGuardada As CheckBox
    Friend WithEvents chkPermitirGuardarSinMesa As CheckBox
    Friend WithEvents chkPermitirCambioEstadoDetalles As CheckBox
    Friend WithEvents chkPermitirCambioEstado As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents tbxSegundosRefresco As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents tbxDiasPedidos As TextBox
    Friend WithEvents chkPedidosSolicitarConfirmacion As CheckBox
    Friend WithEvents chkSolicitarAutenticacionParaCancelarPedidos As CheckBox
End Class
