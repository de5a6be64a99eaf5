''' <summary>
''' Edits a category name: the caller sets nombre_categoria, loading shows it, and Aceptar copies
''' the edited text back before hiding the form.
''' </summary>
Public Class frmTiendaVirtualCategoriasOtrosDatos

    Public nombre_categoria As String
    Private Sub AsignarValores()
        tbxNombreCategoria.Text = nombre_categoria
    End Sub

    Private Sub frmTiendaVirtualCategoriasOtrosDatos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AsignarValores()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' Only Aceptar updates the field, so closing the form any other way leaves the caller's
        ' original value unchanged.
        nombre_categoria = tbxNombreCategoria.Text

        Me.Hide()
    End Sub

End Class
