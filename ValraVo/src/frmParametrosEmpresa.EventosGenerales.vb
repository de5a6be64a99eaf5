' Handles the company-settings form's close menu, colour pickers, logo upload and the key filters
' on three text boxes. Closing asks the web service for the client's company record and warns,
' before hiding, when address, phone or email grids are empty or no certificate path is set. The
' two colour pickers share ColorDialog1 and keep hex strings in the form-level fields vHexColor1
' and vHexColor2. The logo is stored through Utils.SaveBlob and then fetched back from the
' returned location to show it. The three KeyPress handlers use identical logic, allowing digits,
' one dot and at most two characters after it.
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ValraVo.WSwolkPV
Imports ValraVo.HaciendaFentabex.facturaelectronica
Imports System.IO
Imports ValraVo.Utils
Imports Newtonsoft.Json

Partial Public Class frmParametrosEmpresa
    Inherits System.Windows.Forms.Form

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click

        ' ds.Tables(0) is read without a check, so the service call must return at least one
        ' table; zero rows there means no company record, and the form hides without validating
        ' anything.
        Dim vWS As fentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim ds As New DataSet()
        Dim sb As New StringBuilder()
        Dim isEmpty As Boolean = False
        ds = vWS.ObtenerDatosEmpresa(id_cliente_ws)

        ' The leading blank line separates the "Atención:" header from the first warning inside
        ' the message box.
        sb.AppendLine("")

        If ds.Tables(0).Rows.Count <> 0 Then

            If DGVDirecciones.Rows.Count = 0 Then

                sb.AppendLine("No se ha registrado al menos una dirección de la empresa, esto no le permitirá crear facturas.")
                isEmpty = True

            End If

            If DGVTelefonos.Rows.Count = 0 Then

                sb.AppendLine("No se ha registrado al menos una teléfono de la empresa, esto no le permitirá crear facturas.")
                isEmpty = True

            End If

            If DGVCorreos.Rows.Count = 0 Then

                sb.AppendLine("No se ha registrado al menos un correo de la empresa, esto no le permitirá crear facturas.")
                isEmpty = True

            End If

            ' Only the certificate path is tested, but the message reports the whole tax-authority
            ' setup as missing.
            If vRutaCertificado = String.Empty Then

                sb.AppendLine("No se han registrado  los datos de hacienda, esto no le permitirá enviar a dicha entidad los datos de los documentos electrónicos.")

                isEmpty = True

            End If

            If isEmpty = True Then

                ' Only Yes hides the form; No and Cancel both leave it open so the user can fill
                ' in the missing data.
                Dim result As MsgBoxResult = MsgBox("Atención: " & Environment.NewLine & sb.ToString & Environment.NewLine & "Desea cerrar la ventana de todas formas?", MsgBoxStyle.YesNoCancel, "caption")

                If result = MsgBoxResult.Yes Then

                    ' The form is hidden rather than closed, so its instance and entered values
                    ' stay alive for the next time it is shown.
                    Me.Hide()

                End If

            Else

                Me.Hide()

            End If

        Else

            Me.Hide()

        End If

    End Sub

    Private Sub txtColor1_Click(sender As Object, e As EventArgs) Handles txtColor1.Click

        Dim diaColores As ColorDialog = ColorDialog1

        ' Cancelling leaves both the box colour and the stored hex string unchanged.
        If diaColores.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            txtColor1.BackColor = diaColores.Color
            ' Each channel is formatted as two uppercase hex digits, for example R=255, G=128, B=0
            ' gives "#FF8000".
            vHexColor1 = String.Format("#{0:X2}{1:X2}{2:X2}", diaColores.Color.R, diaColores.Color.G, diaColores.Color.B)
        End If

    End Sub

    Private Sub txtColor2_Click(sender As Object, e As EventArgs) Handles txtColor2.Click

        ' ColorDialog1 is shared with txtColor1, so this picker opens on whichever colour was last
        ' chosen in either box.
        Dim diaColores As ColorDialog = ColorDialog1

        If diaColores.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            txtColor2.BackColor = diaColores.Color
            vHexColor2 = String.Format("#{0:X2}{1:X2}{2:X2}", diaColores.Color.R, diaColores.Color.G, diaColores.Color.B)
        End If

    End Sub

    Private Sub btnSubirLogo_Click(sender As Object, e As EventArgs) Handles btnSubirLogo.Click

        Dim vWS As fentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim openFileDialog As New OpenFileDialog
        Dim vRutaImagen As String = String.Empty
        Dim dg_ruta_logo As String
        openFileDialog.Filter = "Bitmap Image (.bmp)|*.bmp|Gif Image (.gif)|*.gif|JPEG Image (.jpeg)|*.jpeg|Png Image (.png)|*.png|Tiff Image (.tiff)|*.tiff|Wmf Image (.wmf)|*.wmf"
        ' FilterIndex is 1-based, so 4 preselects the PNG entry of the filter list.
        openFileDialog.FilterIndex = 4
        openFileDialog.RestoreDirectory = True

        If (openFileDialog.ShowDialog = DialogResult.OK) Then

            ' SaveBlob receives the full path, bare file name, extension and client id; an empty
            ' return value is treated as a failed upload.
            vRutaImagen = Utils.SaveBlob(openFileDialog.FileName, openFileDialog.SafeFileName, Path.GetExtension(openFileDialog.FileName), id_cliente_ws.ToString)

            If vRutaImagen <> String.Empty Then
                MsgBox("Imagen cargada satisfactoriamente")
                lblTextoLogo.Text = "Logo Cargado."
                lblRutaLogo.Text = vRutaImagen

                dg_ruta_logo = vRutaImagen

                Dim URLStr As String = dg_ruta_logo
                Using client As New WebClient

                If URLStr <> "" Then

                    ' The image is downloaded again from the returned location rather than read
                    ' from the local file, which also confirms that the stored copy can be
                    ' fetched.
                    Dim bmp As Bitmap = Bitmap.FromStream(New MemoryStream(client.DownloadData(URLStr)))
                    logoempresaclientes.Image = bmp

                End If
                End Using

            Else
                MsgBox("No se pudo cargar la imagen, intente de nuevo o comunícate con el soporte técnico Fentabex +506 0000 0000")

            End If

        End If

    End Sub

    Private Sub txtTelefono_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTelefono.KeyPress

        ' Character code 8 is Backspace, which is always let through, even when the two-decimal
        ' limit below would block other keys.
        If CDbl(Convert.ToInt16(e.KeyChar).ToString) = 8 Then
            e.Handled = False
            Exit Sub
        End If

        Dim flagPunto As Boolean = False
        Dim deci As Integer = 0

        For i As Integer = 0 To txtTelefono.Text.Length - 1

            If (txtTelefono.Text(i) = ".") Then
                flagPunto = True
            End If

            If flagPunto Then
                ' Interlocked.Increment returns the new count and deci - 1 then gives the old one,
                ' so the test is on the count before this character. The dot itself counts, so for
                ' "12.34" the dot has 0, '3' has 1, and '4' has 2, which blocks the key. The check
                ' ignores caret position and selection.
                If Math.Min(System.Threading.Interlocked.Increment(deci), deci - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        ' Codes 48 to 57 are the digits '0' to '9'.
        If CDbl(Convert.ToInt16(e.KeyChar).ToString) >= 48 Then
            If CDbl(Convert.ToInt16(e.KeyChar).ToString) <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If

        ' Code 46 is '.'. It is accepted only when the text has no dot yet, and every other
        ' character is rejected.
        If CDbl(Convert.ToInt16(e.KeyChar).ToString) = 46 Then

            e.Handled = If(flagPunto, True, False)

        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtsuc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtsuc.KeyPress

        ' Same rules as txtTelefono_KeyPress: Backspace always passes, digits pass, only one dot
        ' is allowed, and at most two characters may follow it.
        If CDbl(Convert.ToInt16(e.KeyChar).ToString) = 8 Then
            e.Handled = False
            Exit Sub
        End If

        Dim flagPunto As Boolean = False
        Dim deci As Integer = 0

        For i As Integer = 0 To txtsuc.Text.Length - 1

            If (txtsuc.Text(i) = ".") Then
                flagPunto = True
            End If

            If flagPunto Then
                If Math.Min(System.Threading.Interlocked.Increment(deci), deci - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        If CDbl(Convert.ToInt16(e.KeyChar).ToString) >= 48 Then
            If CDbl(Convert.ToInt16(e.KeyChar).ToString) <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If

        If CDbl(Convert.ToInt16(e.KeyChar).ToString) = 46 Then

            e.Handled = If(flagPunto, True, False)

        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtterm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtterm.KeyPress

        ' Same rules as txtTelefono_KeyPress, applied to txtterm's own text.
        If CDbl(Convert.ToInt16(e.KeyChar).ToString) = 8 Then
            e.Handled = False
            Exit Sub
        End If

        Dim flagPunto As Boolean = False
        Dim deci As Integer = 0

        For i As Integer = 0 To txtterm.Text.Length - 1

            If (txtterm.Text(i) = ".") Then
                flagPunto = True
            End If

            If flagPunto Then
                If Math.Min(System.Threading.Interlocked.Increment(deci), deci - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        If CDbl(Convert.ToInt16(e.KeyChar).ToString) >= 48 Then
            If CDbl(Convert.ToInt16(e.KeyChar).ToString) <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If

        If CDbl(Convert.ToInt16(e.KeyChar).ToString) = 46 Then

            e.Handled = If(flagPunto, True, False)

        Else
            e.Handled = True
        End If

    End Sub

End Class
