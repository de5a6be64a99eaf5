' Designer half of a Windows Forms form that releases its component container on disposal and
' declares two event-wired controls plus per-form state fields.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDocumentosRecepcionMultiples
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on explicit disposal, and only when the
            ' container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs from Finally so base form cleanup happens even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbCondicionImpuesto15 As ComboBox
    Friend WithEvents checkEsGasto15 As CheckBox

    Dim frmEditar As Boolean = False
    Dim vXml As String
    Dim myProgress As Progress(Of Integer)
    Dim Counter As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
