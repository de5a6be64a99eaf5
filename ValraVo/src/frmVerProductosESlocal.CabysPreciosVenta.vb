Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Partial Public Class frmVerProductosESlocal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the code in tbxCodigoCabys for the product in txtcodigoPro to the local data-access
    ''' class. It then reports the first cell of the first returned table: "EXITO" shows a success
    ''' message, and any other text is shown exactly as it came back.
    ''' </summary>
    Private Sub btnProcesarCodigoCabys_Click(sender As Object, e As EventArgs) Handles btnProcesarCodigoCabys.Click

        ' The shared service client is fetched here only so the catch blocks can abort it, because
        ' the update itself goes through AccesoLocalDB.
        Dim ClientProxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim AC As New AccesoLocalDB.FentabexToolsServiceLocal

            If tbxCodigoCabys.Text = "" Then


                MsgBox("Debe ingresar un Código para procesar")


            Else

                Dim Dataset = AC.UpdateCodigoCabysProducto(id_cliente_ws, txtcodigoPro.Text, tbxCodigoCabys.Text, Usuario, ZonaHoraria)

                ' If no table or no row comes back, the method ends with no message at all.
                If Dataset.Tables.Count > 0 Then

                    If Dataset.Tables(0).Rows.Count > 0 Then

                        Dim msg = Dataset.Tables(0).Rows(0).Item(0).ToString

                        If msg = "EXITO" Then

                            MsgBox("Procesado Correctamente.")

                        Else

                            MsgBox(msg)

                        End If

                    End If

                End If

            End If

        Catch tpex As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Each failure shows its message first, then hides the form and aborts the shared
            ' client instance.
            Me.Hide()
            ClientProxy.Abort()

        Catch ex As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ClientProxy.Abort()

        Catch cex As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ClientProxy.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Lets through only backspace, digits and a single decimal point. The loop counts the point
    ''' plus every character after it, so "12.3456" counts 5 and still takes a key, while "12.34567"
    ''' counts 6 and blocks every key except backspace, wherever the caret is.
    ''' </summary>
    Private Sub txtPrecioVenta2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPrecioVenta2.KeyPress

        ' Character code 8 is backspace. It is accepted before the decimal check, so text that is
        ' already at the limit can still be shortened.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Exit Sub
        End If

        Dim punto As Boolean = False

        Dim cantidaddedecimales As Integer = 0

        For i = 0 To txtPrecioVenta2.Text.Length - 1

            If txtPrecioVenta2.Text(i) = "." Then punto = True

            If punto Then


                cantidaddedecimales += 1


                If cantidaddedecimales > 5 Then

                    e.Handled = True
                    Exit Sub

                End If


            End If
        Next


        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then

            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then

                e.Handled = False
                Exit Sub

            End If

        End If

        ' Code 46 is the point, accepted only while the text has none. Every other key is refused,
        ' including the minus sign.
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = punto
        Else
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Same key filter as txtPrecioVenta2_KeyPress, applied to txtPrecioVenta3.
    ''' </summary>
    Private Sub txtPrecioVenta3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPrecioVenta3.KeyPress

        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Exit Sub
        End If

        Dim punto As Boolean = False

        Dim cantidaddedecimales As Integer = 0

        For i = 0 To txtPrecioVenta3.Text.Length - 1

            If txtPrecioVenta3.Text(i) = "." Then punto = True

            If punto Then


                cantidaddedecimales += 1


                If cantidaddedecimales > 5 Then

                    e.Handled = True
                    Exit Sub

                End If


            End If
        Next


        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then

            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then

                e.Handled = False
                Exit Sub

            End If

        End If

        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = punto
        Else
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Recalculates the shown price with taxes after each key release. An emptied box is reset to 0
    ''' with the caret at its end, then the active discounts and active taxes are applied in that
    ''' order and the result is formatted to two decimals. For example, 1000 with a 10% discount and
    ''' only tax "01" active gives 900, then 900 × 1.13 = 1017.00.
    ''' </summary>
    Private Sub txtPrecioVenta2_KeyUp(sender As Object, e As KeyEventArgs) Handles txtPrecioVenta2.KeyUp

        If txtPrecioVenta2.Text = "" Then txtPrecioVenta2.Text = 0 : txtPrecioVenta2.SelectionStart = txtPrecioVenta2.Text.Length
        flag = False
        precioVenta2ConIVA.Text = ObtenerPrecioConDescuentos(txtPrecioVenta2.Text)
        precioVenta2ConIVA.Text = CDec(ObtenerPrecioConImpuestos(precioVenta2ConIVA.Text)).ToString("N2")

    End Sub

    ''' <summary>
    ''' Same recalculation for txtPrecioVenta3, written into precioVenta3ConIVA.
    ''' </summary>
    Private Sub txtPrecioVenta3_KeyUp(sender As Object, e As KeyEventArgs) Handles txtPrecioVenta3.KeyUp

        If txtPrecioVenta3.Text = "" Then txtPrecioVenta3.Text = 0 : txtPrecioVenta3.SelectionStart = txtPrecioVenta3.Text.Length
        flag = False
        precioVenta3ConIVA.Text = ObtenerPrecioConDescuentos(txtPrecioVenta3.Text)
        precioVenta3ConIVA.Text = CDec(ObtenerPrecioConImpuestos(precioVenta3ConIVA.Text)).ToString("N2")

    End Sub

End Class
