''' <summary>
''' Prints a cash-box summary straight to the inherited impresora through RawPrinterHelper, reusing
''' the inherited ticket field as the buffer for each send. The header methods print column titles
''' matching the general and extended detail layouts, and each detail call prints one account with
''' N2 amounts. CalcularTotalesCajaGeneral reads columns 0, 1 and 2 as account, entrada and salida,
''' and prints nothing for an empty table. Totals cover every row, but the balance skips entradas of
''' "Ventas | CXC" and salidas of "Proveedor | CXP". For rows (Ventas | CXC, 100, 0), (Caja, 50, 20)
''' and (Proveedor | CXP, 0, 30), it prints totals 150 and 50 and a balance of 30.
''' </summary>
Public Class PrintResumenCaja
    Inherits FilePrintGenerator

    Public Sub AgregarDetalleGeneral(nombre As String, entrada As Double, salida As Double)
        ticket = nombre & "  " & entrada.ToString("N2") & "        " & salida.ToString("N2")
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub

    Public Sub AgregarDetalleAmpliado(nombre As String, canal As String, entrada As Double, salida As Double, cantOperaciones As Integer)
        ticket = nombre & "   " & canal & "   " & entrada.ToString("N2") & "    " & salida.ToString("N2")
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub

    Public Sub EncabezadoCajaAmpliado()
        ticket = "CUENTA     CANAL       ENTRADA  SALIDA" & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub

    Public Sub EncabezadoCajaGeneral()
        ticket = "CUENTA             ENTRADA      SALIDA" & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub

    Public Sub CalcularTotalesCajaGeneral(movimientosCuentas As DataTable)
        Dim entradasBalance, salidasBalance, entradasTotales, salidasTotales As Decimal

        If movimientosCuentas.Rows.Count <> 0 Then
            For Each fila As DataRow In movimientosCuentas.Rows
                entradasTotales += CDec(fila.ItemArray(1))
                salidasTotales += CDec(fila.ItemArray(2))
                If fila.ItemArray(0).ToString() <> "Ventas | CXC" Then
                    entradasBalance += CDec(fila.ItemArray(1))
                End If
                If fila.ItemArray(0) <> "Proveedor | CXP" Then
                    salidasBalance += CDec(fila.ItemArray(2))
                End If
            Next

            TextoIzquierda(String.Format("Entradas Totales: ${0}", entradasTotales.ToString("N2")))
            TextoIzquierda(String.Format("Salidas Totales: ${0}", salidasTotales.ToString("N2")))
            TextoIzquierda(String.Format("Balance: ${0}", (entradasBalance - salidasBalance).ToString("N2")))
        End If
    End Sub
End Class
