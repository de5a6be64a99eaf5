' Declares fields for the controls of a Windows Forms form: labels, text boxes, a data grid, a
' button, two check boxes, a group box, and three date pickers alongside three combo boxes.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBoleteriaEventos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class handle these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents Label4 As Label
    Friend WithEvents txt_nombre_evento As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents DGVBoleterias As DataGridView
    Friend WithEvents btnProceEvento As Button
    Friend WithEvents chk_activo_contrato_bolete As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents CBK_is_todo_el_dia As CheckBox
    Friend WithEvents DTPfecha_publicacion As DateTimePicker
    Friend WithEvents DTPFechaFin As DateTimePicker
    Friend WithEvents DTPFechaIni As DateTimePicker
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents txt_cod_localiza_evento_afuera As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txt_id_evento As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents dtFechaPublicacionAMPM As ComboBox
    Friend WithEvents dtFechaFinAMPM As ComboBox
    Friend WithEvents dtFechaInicioAMPM As ComboBox

    ''' <summary>
    ''' Class-level Dim fields are private to the form and hold Nothing until a value is assigned.
    ''' </summary>
    Dim vHexColor1 As String
    Dim vHexColor2 As String

End Class
