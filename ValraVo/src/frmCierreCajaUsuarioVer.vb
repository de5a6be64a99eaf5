''' <summary>
''' Shows an already closed register as read-only, from the values handed to CargarEditar.
''' CargarEditar must run before the form loads, because Load uses the opening date box and the user
''' it stores to fetch the movement summary. Reprint then sends those stored figures and that
''' dataset to the closing ticket printer.
''' </summary>
Public Class frmCierreCajaUsuarioVer

    Dim vUsuarioCierre As String = ""
    Dim vFechaApertura As Date
    Dim vApertura As Decimal = 0
    Dim vMontoCierre As Decimal = 0
    Dim vSaldo As Decimal = 0
    Dim vDiferencia As Decimal = 0
    Dim vTotalVentas As Decimal = 0
    Dim vTotalGastos As Decimal = 0
    Dim dsCierre As New DataSet

    ''' <summary>
    ''' Recibe la fila del historico de cierres (frmHistCierresCaja). El total de gastos no viaja:
    ''' el saldo del cierre es apertura + entradas - gastos, de ahi se obtiene.
    ''' </summary>
    Public Sub CargarEditar(ByVal id_cierre As Object, ByVal sucursal As Object, ByVal nro_terminal As Object, ByVal nom_localizacion As Object,
                            ByVal usuario As Object, ByVal fecha_apertura As Object, ByVal apertura As Object, ByVal monto_cierre As Object,
                            ByVal saldo As Object, ByVal diferencia As Object, ByVal total_ventas As Object, ByVal observaciones As Object)

        vUsuarioCierre = usuario.ToString
        vFechaApertura = CDate(fecha_apertura)
        vApertura = CDec(apertura)
        vMontoCierre = CDec(monto_cierre)
        vSaldo = CDec(saldo)
        vDiferencia = CDec(diferencia)
        vTotalVentas = CDec(total_ventas)
        ' Example: opening 50,000 + entries 130,000 - balance 165,000 gives 15,000 of expenses.
        ' The result matches the original expenses only when the stored balance was computed as
        ' apertura + entradas - gastos.
        vTotalGastos = vApertura + vTotalVentas - vSaldo

        lbl_id_asiganado.Text = id_cierre.ToString
        txtsucursal.Text = sucursal.ToString
        txtterminal.Text = nro_terminal.ToString
        txtlocalizacion.Text = nom_localizacion.ToString
        txtcedula.Text = vUsuarioCierre
        ' The invariant "yyyy-MM-dd HH:mm:ss" text matters because Load sends this box's text as
        ' the opening date for the movement lookup.
        txtfechaApertura.Text = vFechaApertura.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        txtapertura.Text = vApertura.ToString("N2")
        txtventas.Text = vTotalVentas.ToString("N2")
        txtgastos.Text = vTotalGastos.ToString("N2")
        txtsaldo.Text = vSaldo.ToString("N2")
        txtmontocierre.Text = vMontoCierre.ToString("N2")
        txtdiferencia.Text = vDiferencia.ToString("N2")
        txtdiferencia.ForeColor = If(vDiferencia = 0, Color.Black, Color.Red)
        txtobservaciones.Text = observaciones.ToString

    End Sub

    Private Sub frmCierreCajaUsuarioVer_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Movimientos por cuenta del periodo de la caja cerrada.
        dsCierre = Utils.ObtenerInformacionCierreGenral(id_cliente_ws, txtfechaApertura.Text, vUsuarioCierre, ZonaHoraria)
        ' Without a third table the grid stays empty, and reprinting is refused.
        If dsCierre.Tables.Count > 2 Then
            DGVResumen.DataSource = dsCierre.Tables(2)
            DGVResumen.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVResumen.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVResumen.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        End If

    End Sub

    Private Sub ReimprimirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReimprimirToolStripMenuItem.Click

        ' This is the same guard the close form applies before printing the ticket.
        If dsCierre.Tables.Count < 3 OrElse dsCierre.Tables(0).Rows.Count = 0 OrElse dsCierre.Tables(1).Rows.Count = 0 Then
            MsgBox("No se encontró la información del cierre para imprimir")
            Exit Sub
        End If

        ' The last argument is True here, while the close form passes False.
        Utils.PrintTicketCierreGeneral(dsCierre, vFechaApertura, vMontoCierre, vSaldo, vDiferencia, vApertura, vTotalGastos, vTotalVentas, True)

    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

End Class
