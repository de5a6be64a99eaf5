''' <summary>
''' The help window of the main menu: how to reach technical support and the tutorials site.
''' </summary>
Public Class Ayuda

    Private Sub lnkTutoriales_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkTutoriales.LinkClicked
        NavigateWebURL(lnkTutoriales.Text)
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub

End Class
