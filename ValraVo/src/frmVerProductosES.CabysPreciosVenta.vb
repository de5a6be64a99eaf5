' Sends a CABYS code for the current product to a remote service, limits the second and third
' sale-price boxes to digits with one dot and at most five decimals, and recomputes each box's
' price-with-tax label after every key. The click handler calls the service through a shared
' client instance and reports the first cell of its reply. Service failures hide the form and
' abort the client. Each KeyPress handler decides whether a key reaches its box, and the matching
' KeyUp handler then reads the accepted text to refresh its label.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV
Partial Public Class frmVerProductosES
    Inherits System.Windows.Forms.Form

    Private Sub btnProcesarCodigoCabys_Click(sender As Object, e As EventArgs) Handles btnProcesarCodigoCabys.Click
        Dim channel As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            With FentabexToolsServiceClientInstance.Instancia
                If tbxCodigoCabys.Text = "" Then
                    MsgBox("Debe ingresar un Código para procesar", MsgBoxStyle.OkOnly)
                Else

                    ' Sends the client id, the product code from txtcodigoPro, the typed code, the
                    ' user and the time zone. Only the first cell of the first returned table is
                    ' read.
                    Dim ds As DataSet = .UpdateCodigoCabysProducto(id_cliente_ws, txtcodigoPro.Text, tbxCodigoCabys.Text, Usuario, ZonaHoraria)
                    ' An empty DataSet or an empty first table shows no message at all.
                    If ds.Tables.Count > 0 Then
                        If ds.Tables(0).Rows.Count > 0 Then
                            Dim respuesta = ds.Tables(0).Rows(0)(0).ToString
                            ' Only the exact text "EXITO" counts as success. Any other value is
                            ' shown to the user as the service's own message.
                            If respuesta = "EXITO" Then
                                MsgBox("Procesado Correctamente.", MsgBoxStyle.OkOnly)
                            Else
                                MsgBox(respuesta, MsgBoxStyle.OkOnly)
                            End If
                        End If
                    End If
                End If
            End With
        Catch ex As TimeoutException
            ' FaultException derives from CommunicationException in WCF, so its catch must come
            ' before the general communication catch. Each failure hides the form and aborts the
            ' channel instead of closing it gracefully.
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            channel.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            channel.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex 555-0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            channel.Abort()
        End Try
    End Sub
    'Botones para validar si el precio lleva 5 decimales
    Private Sub txtPrecioVenta2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPrecioVenta2.KeyPress
        'codigo ascii del backspace
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            ' Backspace (code 8) always passes, so the user can still delete text once the decimal
            ' limit is reached.
            e.Handled = False
            Return
        End If

        Dim flag As Boolean = False
        Dim numDecimales As Integer = 0
        ' Counts the dot and every character after it. With "1.2345" the count is 5, so one more
        ' digit is allowed. With "1.23456" the count is 6, and every key except backspace is
        ' rejected, which caps the value at five decimals.
        For i As Integer = 0 To txtPrecioVenta2.Text.Length - 1

            If (txtPrecioVenta2.Text.Chars(i) = ".") Then
                flag = True
            End If

            If flag Then
                numDecimales += 1
                If numDecimales > 5 Then
                    e.Handled = True
                    Return
                End If
            End If
        Next

        'si se ingresaron numeros
        If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then
            ' Digits 0–9 (codes 48–57) are accepted while the text is under the decimal limit.
            If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                e.Handled = False
                Return
            End If
        End If
        ' A dot (code 46) is rejected if the text already has one, so only one decimal separator
        ' is allowed.
        If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
            e.Handled = flag
            Return

        End If

        ' Any other key, such as letters or a minus sign, is dropped.
        e.Handled = True

    End Sub
    ''' <summary>
    ''' Applies the same rules as the txtPrecioVenta2 handler, but to txtPrecioVenta3.
    ''' </summary>
    Private Sub txtPrecioVenta3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPrecioVenta3.KeyPress
        'codigo ascii del backspace
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
            Return
        End If

        Dim flag As Boolean = False
        Dim numDecimales As Integer = 0
        For i As Integer = 0 To txtPrecioVenta3.Text.Length - 1

            If (txtPrecioVenta3.Text.Chars(i) = ".") Then
                flag = True
            End If

            If flag Then
                numDecimales += 1
                If numDecimales > 5 Then
                    e.Handled = True
                    Return
                End If
            End If
        Next

        'si se ingresaron numeros
        If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                e.Handled = False
                Return
            End If
        End If
        If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
            e.Handled = flag
            Return

        End If

        e.Handled = True
    End Sub

    Private Sub txtPrecioVenta2_KeyUp(sender As Object, e As KeyEventArgs) Handles txtPrecioVenta2.KeyUp
        ' An emptied box is reset to 0 with the caret after it, so the calculations below get a
        ' number rather than empty text.
        If txtPrecioVenta2.Text = "" Then
            txtPrecioVenta2.Text = 0
            txtPrecioVenta2.SelectionStart = txtPrecioVenta2.Text.Length
        End If
        flag = False
        ' The discount step runs first, and its result feeds the tax step. The final value is
        ' shown with two decimals and group separators (N2), e.g. 1234.5 shows as 1,234.50 in an
        ' en-US culture.
        precioVenta2ConIVA.Text = ObtenerPrecioConDescuentos(txtPrecioVenta2.Text)
        precioVenta2ConIVA.Text = CDec(ObtenerPrecioConImpuestos(precioVenta2ConIVA.Text)).ToString("N2")
    End Sub
    ''' <summary>
    ''' Mirrors the txtPrecioVenta2 KeyUp handler, updating precioVenta3ConIVA.
    ''' </summary>
    Private Sub txtPrecioVenta3_KeyUp(sender As Object, e As KeyEventArgs) Handles txtPrecioVenta3.KeyUp
        If txtPrecioVenta3.Text = "" Then
            txtPrecioVenta3.Text = 0
            txtPrecioVenta3.SelectionStart = txtPrecioVenta3.Text.Length
        End If
        flag = False
        precioVenta3ConIVA.Text = ObtenerPrecioConDescuentos(txtPrecioVenta3.Text)
        precioVenta3ConIVA.Text = CDec(ObtenerPrecioConImpuestos(precioVenta3ConIVA.Text)).ToString("N2")
    End Sub
End Class
