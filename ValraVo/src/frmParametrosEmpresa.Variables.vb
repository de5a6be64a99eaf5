' Declares the form's state fields, each starting at False, True or an empty string, along with
' the constructor that builds its controls and the Dispose override that releases them.
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft.Json
Partial Public Class frmParametrosEmpresa
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim vFrmEditar As Boolean = False
    Dim vValidacion As Boolean = True
    Dim validacionTelefono As Boolean = True
    Dim validacionActividad As Boolean = True
    Dim RespuestaValidacionActividad As Boolean = True
    Dim RspuestaValidacionTelefono As String = ""
    Dim validacionDirecciones As Boolean = True
    Dim RspuestaValidacionDirecciones As String = ""
    Dim vHexColor1 As String = String.Empty
    Dim vHexColor2 As String = String.Empty
    Dim vRutaCertificado As String = String.Empty
    Dim urlpago As String = ""

    ''' <summary>
    ''' InitializeComponent runs first so that the designer's controls exist before any other code
    ''' of the form uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form invalida a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if releasing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
