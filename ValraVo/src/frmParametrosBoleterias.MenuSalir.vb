' Closes the form through its normal closing path when the Salir menu item is clicked.
Partial Public Class frmParametrosBoleterias
    Inherits System.Windows.Forms.Form

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
