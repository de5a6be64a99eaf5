' A Windows Forms form that declares its input controls and a few form-level settings values,
' calls InitializeComponent when constructed, and frees its component container when disposed.
Imports System.ServiceModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmConfiguracionesVarias
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtcatalogoID As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents txttokenFacebook As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents cblocalizacionTienda As ComboBox
    Friend WithEvents Label25 As Label

    Dim urlBaseWebTiendaVirtual As String = "http://tiendavirtual.example/"
    ''' <summary>
    ''' With no As clause, the type is inferred as Boolean under Option Infer and is Object
    ''' otherwise.
    ''' </summary>
    Dim filtrarConCabys = False

    Dim fechavencetoken As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose(True), not on the
            ' finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base cleanup still runs if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
