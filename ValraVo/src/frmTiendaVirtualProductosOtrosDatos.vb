' Shows and edits extra web-store data for one product: prices, descriptions, stock and visibility
' flags and an image URL. The caller sets the public fields before showing the form. Load copies
' them into the controls through AsignarValores. Aceptar checks the two prices, copies the control
' values back into the same fields and hides the form so they can be read afterwards. The image
' button uploads a local file through Utils.SaveBlob and previews it by downloading the returned
' URL, and both price boxes share one KeyPress filter for digits, one period and at most five
' decimals.
Imports System.IO
Imports System.Net

Public Class frmTiendaVirtualProductosOtrosDatos
    Public Id As Integer
    Public precioOrigen As Decimal
    Public monedaPV As String = "CRC"
    Public tipoCambio As Decimal
    Public tipoCambioReferencia As Decimal
    Public monedaTienda As String = "CRC"
    Public precio As Decimal 'precio del producto
    Public precioRebajado As Decimal 'precio rebajado del producto
    Public descripcion As String 'descripcion del producto
    Public descripcionCorta As String
    Public gestionarStock As Boolean = True
    Public enStock As Boolean = True
    Public visibilidad As Boolean = True
    Public urlImagen As String = ""

    Private Sub frmTiendaVirtualProductosOtrosDatos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AsignarValores()
    End Sub

    Private Sub AsignarValores()
        lblIdUnico.Text = Id
        lblPrecioOriginal.Text = precioOrigen
        lblMonedaPV.Text = monedaPV
        lblMoneda.Text = monedaTienda
        lblTipoCambio.Text = tipoCambioReferencia
        ' N2 gives two decimals with group separators, e.g. 1500 shows as 1,500.00 under an en-US
        ' culture.
        tbxPrecio.Text = precio.ToString("N2")
        tbxPrecioRebajado.Text = precioRebajado.ToString("N2")
        tbxDescripcion.Text = descripcion
        tbxDescripcionCorta.Text = descripcionCorta
        cbGestionarStock.Checked = gestionarStock
        cbVisible.Checked = visibilidad
        cbEnStock.Checked = enStock

        ' An empty URL skips the preview, and any download or decode error is swallowed so the
        ' form still opens without an image.
        If urlImagen <> ("") Then
            lblUrlImagen.Text = urlImagen
            Try
                Dim wc As New WebClient
                Dim bmp As Image = Image.FromStream(New IO.MemoryStream(wc.DownloadData(urlImagen)))
                pbImagenProducto.Image = bmp
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click

        ' Empty boxes count as 0 and equal prices pass. For example, precio 1000 with rebajado
        ' 1200 is rejected and focus returns to the price box.
        If CDec(IIf(String.IsNullOrEmpty(tbxPrecio.Text), 0, tbxPrecio.Text)) < CDec(IIf(String.IsNullOrEmpty(tbxPrecioRebajado.Text), 0, tbxPrecioRebajado.Text)) Then
            MsgBox("El precio no puede ser menor al precio rebajado. Intente nuevamente", MsgBoxStyle.OkOnly, "Error en precios")
            tbxPrecio.Focus()
            Exit Sub
        End If

        precio = IIf(String.IsNullOrEmpty(tbxPrecio.Text), 0, tbxPrecio.Text)
        precioRebajado = IIf(String.IsNullOrEmpty(tbxPrecioRebajado.Text), 0, tbxPrecioRebajado.Text)
        descripcion = tbxDescripcion.Text
        descripcionCorta = tbxDescripcionCorta.Text
        gestionarStock = cbGestionarStock.Checked
        visibilidad = cbVisible.Checked
        enStock = cbEnStock.Checked

        ' Hide instead of Close keeps the instance alive, so the caller can still read the updated
        ' public fields.
        Me.Hide()
    End Sub

    Private Sub btnSubirImagen_Click(sender As Object, e As EventArgs) Handles btnSubirImagen.Click
        Dim wsCliente = FentabexToolsServiceClientInstance.Instancia
        Dim fdBuscaImagen As New OpenFileDialog
        'guardamos la ruta donde se va a guardar la imagen
        Dim pathImagen As String
        pathImagen = String.Empty

        fdBuscaImagen.Filter = "Bitmap Image (.bmp)|*.bmp|Gif Image (.gif)|*.gif|JPEG Image (.jpeg)|*.jpeg|Png Image (.png)|*.png|Tiff Image (.tiff)|*.tiff|Wmf Image (.wmf)|*.wmf"
        ' FilterIndex is 1-based, so 4 preselects the PNG filter.
        fdBuscaImagen.FilterIndex = 4
        fdBuscaImagen.RestoreDirectory = True

        If fdBuscaImagen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' An empty return from SaveBlob means the upload failed; otherwise the returned path
            ' is a URL that is downloaded below for the preview.
            pathImagen = Utils.SaveBlob(fdBuscaImagen.FileName, fdBuscaImagen.SafeFileName, IO.Path.GetExtension(fdBuscaImagen.FileName), VariablesLocales.id_cliente_ws.ToString)
            If pathImagen <> String.Empty Then

                MsgBox("Imagen cargada satisfactoriamente")
                lblTextoImagen.Text = "Logo Cargado."
                lblUrlImagen.Text = pathImagen
                urlImagen = pathImagen
                Dim wc As New WebClient

                ' This download is not inside a Try, so an error here escapes the click handler.
                Dim bmp As Image = Image.FromStream(New IO.MemoryStream(wc.DownloadData(pathImagen)))
                pbImagenProducto.Image = bmp
            Else
                MsgBox("No se pudo cargar la imagen, intente de nuevo o comunícate con el soporte técnico Fentabex +000 5550 0100")
            End If
        End If
    End Sub

    Private Sub tbxPrecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxPrecio.KeyPress
        ' KeyChar codes are compared with Keys values as numbers. Backspace is 8 and always
        ' passes, even when the decimal limit below has been reached.
        If (Convert.ToInt16(e.KeyChar).ToString = Keys.Back) Then
            e.Handled = False
            Exit Sub
        End If

        Dim pasopunto As Boolean = False
        Dim contador As Integer = 0

        ' contador counts the characters from the first period onward, the period included, over
        ' the whole text regardless of caret position.
        For i As Integer = 0 To tbxPrecio.Text.Length - 1
            If tbxPrecio.Text.Chars(i) = "." Then
                pasopunto = True
            End If
            If pasopunto Then
                ' Math.Min of the incremented value and contador - 1 yields the count before
                ' incrementing. With "1.23456" the final 6 sees 5, so every further key except
                ' Backspace is rejected, which allows at most five decimals.
                If Math.Min(System.Threading.Interlocked.Increment(contador), contador - 1) >= 5 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        ' Keys.D0 to Keys.D9 are 48 to 57, the same codes as the characters 0 to 9.
        If Convert.ToInt16(e.KeyChar).ToString >= Keys.D0 Then
            If Convert.ToInt16(e.KeyChar).ToString <= Keys.D9 Then
                e.Handled = False
                Exit Sub
            End If
        End If

        ' Keys.Delete is 46, the code of the period, so this branch handles '.' and accepts it
        ' only when the text has no period yet.
        If Convert.ToInt16(e.KeyChar).ToString = Keys.Delete Then
            e.Handled = pasopunto
            Exit Sub
        End If

        ' Every other character, such as a comma or a minus sign, is rejected.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter as tbxPrecio_KeyPress, applied to the discounted price box.
    ''' </summary>
    Private Sub tbxPrecioRebajado_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxPrecioRebajado.KeyPress
        If (Convert.ToInt16(e.KeyChar).ToString = Keys.Back) Then
            e.Handled = False
            Exit Sub
        End If

        Dim pasopunto As Boolean = False
        Dim contador As Integer = 0

        For i As Integer = 0 To tbxPrecioRebajado.Text.Length - 1
            If tbxPrecioRebajado.Text.Chars(i) = "." Then
                pasopunto = True
            End If
            If pasopunto Then
                If Math.Min(System.Threading.Interlocked.Increment(contador), contador - 1) >= 5 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= Keys.D0 Then
            If Convert.ToInt16(e.KeyChar).ToString <= Keys.D9 Then
                e.Handled = False
                Exit Sub
            End If
        End If

        If Convert.ToInt16(e.KeyChar).ToString = Keys.Delete Then
            e.Handled = pasopunto
            Exit Sub
        End If

        e.Handled = True

    End Sub
End Class
