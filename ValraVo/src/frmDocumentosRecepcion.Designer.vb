<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentosRecepcion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocumentosRecepcion))
        Me.MenuCategorias = New System.Windows.Forms.MenuStrip()
        Me.ProcesarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtArchivo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDetalleMensaje = New System.Windows.Forms.TextBox()
        Me.cmbTipoMensaje = New System.Windows.Forms.ComboBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btnSeleccionarArchivo = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.checkEsGasto = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbCondicionImpuesto = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbmPorcentaje = New System.Windows.Forms.ComboBox()
        Me.chkRecibirDocumento = New System.Windows.Forms.CheckBox()
        Me.MenuCategorias.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuCategorias
        '
        Me.MenuCategorias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuCategorias.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuCategorias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.MenuCategorias.Location = New System.Drawing.Point(0, 0)
        Me.MenuCategorias.Name = "MenuCategorias"
        Me.MenuCategorias.Size = New System.Drawing.Size(485, 28)
        Me.MenuCategorias.TabIndex = 0
        Me.MenuCategorias.Text = "MenuStrip1"
        '
        'ProcesarToolStripMenuItem
        '
        Me.ProcesarToolStripMenuItem.Image = CType(resources.GetObject("ProcesarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProcesarToolStripMenuItem.Name = "ProcesarToolStripMenuItem"
        Me.ProcesarToolStripMenuItem.Size = New System.Drawing.Size(93, 24)
        Me.ProcesarToolStripMenuItem.Text = "Confirmar"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Image = CType(resources.GetObject("SalirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(61, 24)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Documento(XML):"
        '
        'txtArchivo
        '
        Me.txtArchivo.Location = New System.Drawing.Point(15, 66)
        Me.txtArchivo.MaxLength = 250
        Me.txtArchivo.Name = "txtArchivo"
        Me.txtArchivo.ReadOnly = True
        Me.txtArchivo.Size = New System.Drawing.Size(196, 20)
        Me.txtArchivo.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Tipo de Mensaje:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Detalle del Mensaje:"
        '
        'txtDetalleMensaje
        '
        Me.txtDetalleMensaje.Location = New System.Drawing.Point(19, 182)
        Me.txtDetalleMensaje.MaxLength = 900
        Me.txtDetalleMensaje.Multiline = True
        Me.txtDetalleMensaje.Name = "txtDetalleMensaje"
        Me.txtDetalleMensaje.Size = New System.Drawing.Size(192, 39)
        Me.txtDetalleMensaje.TabIndex = 9
        '
        'cmbTipoMensaje
        '
        Me.cmbTipoMensaje.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMensaje.FormattingEnabled = True
        Me.cmbTipoMensaje.Location = New System.Drawing.Point(19, 127)
        Me.cmbTipoMensaje.Name = "cmbTipoMensaje"
        Me.cmbTipoMensaje.Size = New System.Drawing.Size(192, 21)
        Me.cmbTipoMensaje.TabIndex = 10
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btnSeleccionarArchivo
        '
        Me.btnSeleccionarArchivo.Location = New System.Drawing.Point(228, 62)
        Me.btnSeleccionarArchivo.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSeleccionarArchivo.Name = "btnSeleccionarArchivo"
        Me.btnSeleccionarArchivo.Size = New System.Drawing.Size(140, 27)
        Me.btnSeleccionarArchivo.TabIndex = 11
        Me.btnSeleccionarArchivo.Text = "Seleccionar ..."
        Me.btnSeleccionarArchivo.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(19, 232)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(2)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(443, 19)
        Me.ProgressBar1.TabIndex = 12
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(19, 208)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 13
        '
        'checkEsGasto
        '
        Me.checkEsGasto.AutoSize = True
        Me.checkEsGasto.Location = New System.Drawing.Point(393, 69)
        Me.checkEsGasto.Name = "checkEsGasto"
        Me.checkEsGasto.Size = New System.Drawing.Size(69, 17)
        Me.checkEsGasto.TabIndex = 14
        Me.checkEsGasto.Text = "Es Gasto"
        Me.checkEsGasto.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(225, 103)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Condicion de Impuesto:"
        '
        'cmbCondicionImpuesto
        '
        Me.cmbCondicionImpuesto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicionImpuesto.FormattingEnabled = True
        Me.cmbCondicionImpuesto.Location = New System.Drawing.Point(228, 127)
        Me.cmbCondicionImpuesto.Name = "cmbCondicionImpuesto"
        Me.cmbCondicionImpuesto.Size = New System.Drawing.Size(234, 21)
        Me.cmbCondicionImpuesto.TabIndex = 16
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(225, 160)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(143, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Porcentaje Acreditación IVA:"
        '
        'cbmPorcentaje
        '
        Me.cbmPorcentaje.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmPorcentaje.FormattingEnabled = True
        Me.cbmPorcentaje.Location = New System.Drawing.Point(228, 182)
        Me.cbmPorcentaje.Name = "cbmPorcentaje"
        Me.cbmPorcentaje.Size = New System.Drawing.Size(234, 21)
        Me.cbmPorcentaje.TabIndex = 19
        '
        'chkRecibirDocumento
        '
        Me.chkRecibirDocumento.AutoSize = True
        Me.chkRecibirDocumento.Location = New System.Drawing.Point(228, 31)
        Me.chkRecibirDocumento.Name = "chkRecibirDocumento"
        Me.chkRecibirDocumento.Size = New System.Drawing.Size(234, 17)
        Me.chkRecibirDocumento.TabIndex = 20
        Me.chkRecibirDocumento.Text = "Registrar XML como Documento de Compra"
        Me.chkRecibirDocumento.UseVisualStyleBackColor = True
        Me.chkRecibirDocumento.Visible = False
        '
        'frmDocumentosRecepcion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(485, 287)
        Me.Controls.Add(Me.chkRecibirDocumento)
        Me.Controls.Add(Me.cbmPorcentaje)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbCondicionImpuesto)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.checkEsGasto)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnSeleccionarArchivo)
        Me.Controls.Add(Me.cmbTipoMensaje)
        Me.Controls.Add(Me.txtDetalleMensaje)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtArchivo)
        Me.Controls.Add(Me.MenuCategorias)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuCategorias
        Me.MaximizeBox = False
        Me.Name = "frmDocumentosRecepcion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Confirmar Documento"
        Me.MenuCategorias.ResumeLayout(False)
        Me.MenuCategorias.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuCategorias As MenuStrip
    Friend WithEvents ProcesarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label2 As Label
    Friend WithEvents txtArchivo As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtDetalleMensaje As TextBox
    Friend WithEvents cmbTipoMensaje As ComboBox
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents btnSeleccionarArchivo As Button
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents lblStatus As Label
    Friend WithEvents checkEsGasto As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbCondicionImpuesto As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cbmPorcentaje As ComboBox
    Friend WithEvents chkRecibirDocumento As CheckBox
End Class
