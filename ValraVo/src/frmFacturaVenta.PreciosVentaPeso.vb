' Fills the sale quantity from a scale and switches pricing between manual entry and alternate
' price levels 2 and 3, which exclude each other and are recorded in precioVentaDefault.
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Threading.Thread
Imports AccesoLocalDB
Imports Newtonsoft.Json
Partial Public Class frmFacturaVenta
    Inherits System.Windows.Forms.Form

    Private Sub btn_traerpeso_Click(sender As Object, e As EventArgs) Handles btn_traerpeso.Click

        ' The literal "ERROR" marks an unstable reading; any other text goes straight into the
        ' quantity.
        Dim peso As String = Utils.TraerPesoRomana("COM3")
        If peso = "ERROR" Then
            MsgBox("ERROR: Peso insteable, vuelva a intentarlo.")
        Else
            txtCantidad.Text = peso
        End If

    End Sub

    Private Sub chkPrecioVenta2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta2.CheckedChanged
        If chkPrecioVenta2.Checked = True Then
            ' Unchecking price 3 here runs its handler first, which re-enables the price box and
            ' clears the default, so the lines below must come after it.
            chkPrecioVenta3.Checked = False
            tbxPrecio.Text = ""
            tbxPrecio.Enabled = False
            precioVentaDefault = "2"
        Else
            tbxPrecio.Enabled = True
            precioVentaDefault = ""
        End If
    End Sub

    Private Sub chkPrecioVenta3_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta3.CheckedChanged
        If chkPrecioVenta3.Checked = True Then
            ' Same order as for price 2: the other handler runs before price 3 is applied.
            chkPrecioVenta2.Checked = False
            tbxPrecio.Text = ""
            tbxPrecio.Enabled = False
            precioVentaDefault = "3"
        Else
            tbxPrecio.Enabled = True
            precioVentaDefault = ""
        End If
    End Sub

End Class
