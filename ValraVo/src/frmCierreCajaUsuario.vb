''' <summary>
''' Closes the user's open cash register. Load checks that a register is open, fills the identity
''' boxes, builds a cash count grid with one row per denomination and reads the opening amount,
''' totals and movement grids from the service. Counting cash in the grid writes the closing amount
''' into txtmontocierre, and each change there recalculates the expected balance and the difference.
''' Processing validates the amount, asks for confirmation when the difference is not zero, sends
''' the close to the service and prints the closing ticket from the dataset kept in dsCierre. The
''' fields below are state shared by these steps.
''' </summary>
Public Class frmCierreCajaUsuario

    ''' <summary>
    ''' ValidarCamposCierre resets and sets these two, and the process handler reads them right
    ''' after calling it.
    ''' </summary>
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""

    ' Datos de la caja abierta, leidos de SelectsaldosCajasDiariausuario.
    Dim fechaApertura As String = ""
    Dim montoApertura As Decimal = 0
    Dim totalVentas As Decimal = 0
    Dim totalIngresos As Decimal = 0
    Dim totalGastos As Decimal = 0
    ''' <summary>
    ''' saldoCaja, montoCierre and diferencia are recomputed by CalcularTotales on every change of
    ''' the closing amount, so they hold current values only after it has run.
    ''' </summary>
    Dim saldoCaja As Decimal = 0
    Dim montoCierre As Decimal = 0
    Dim diferencia As Decimal = 0
    ''' <summary>
    ''' Filled by CargarDatosCaja. Its third table feeds the summary grid and the summary print, and
    ''' tables 0 and 1 must have rows before the closing ticket is printed. It starts as an empty
    ''' DataSet, so the Tables.Count checks fail cleanly when loading did not get that far.
    ''' </summary>
    Dim dsCierre As New DataSet

    ' Denominaciones del conteo de efectivo (billetes y monedas en colones).
    Dim denominaciones() As Decimal = {20000, 10000, 5000, 2000, 1000, 500, 100, 50, 25, 10, 5}

    Private Sub frmCierreCajaUsuario_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'validar si hay caja abierta, si no hay nada que cerrar
        Dim Rcaja As String = Utils.validarCajaUsuario()

        ' Utils.validarCajaUsuario gives "CERRADA" when there is nothing to close. Nothing also
        ' stops the load, but with no message here, and any other value lets it continue.
        If Rcaja = "CERRADA" Then
            MsgBox("ERROR: No existe una caja abierta, Primero se debe de  'Abrir caja'")
            ' Disposing inside Load ends the form before it is shown.
            Me.Dispose()
            Exit Sub
        ElseIf Rcaja Is Nothing Then
            Me.Dispose()
            Exit Sub
        End If

        txtcedula.Text = Usuario
        txtsucursal.Text = UsuarioSucursal
        txtterminal.Text = UsuarioTerminal
        txtlocalizacion.Text = UsuarioUbicacion

        DGVConteo.Rows.Clear()
        ' Rows are added in the same order as the array, because DGVConteo_CellEndEdit pairs row i
        ' with denominaciones(i). The columns are the denomination text, the quantity and the
        ' subtotal.
        For Each valor As Decimal In denominaciones
            DGVConteo.Rows.Add(valor.ToString("N0"), 0, 0D.ToString("N2"))
        Next

        ' CargarDatosCaja has already shown its own message when it returns False.
        If Not CargarDatosCaja() Then
            Me.Dispose()
            Exit Sub
        End If

        ' Runs once with no counted amount yet, so the difference starts as minus the expected
        ' balance.
        CalcularTotales()

    End Sub

    ''' <summary>
    ''' Lee la apertura, los totales, el resumen por cuenta, los gastos y los ingresos de la caja
    ''' abierta del usuario. Devuelve False si el servicio falla.
    ''' </summary>
    Private Function CargarDatosCaja() As Boolean

        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim client2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim dsSaldos As DataSet = client2.SelectsaldosCajasDiariausuario(id_cliente_ws, Usuario, ZonaHoraria)
            ' Either no table or no row means there is no open register, so the same message as in
            ' Load is shown.
            If dsSaldos.Tables.Count = 0 OrElse dsSaldos.Tables(0).Rows.Count = 0 Then
                MsgBox("ERROR: No existe una caja abierta, Primero se debe de  'Abrir caja'")
                Return False
            End If

            Dim fila As DataRow = dsSaldos.Tables(0).Rows(0)
            ' The opening date is kept as text. It is the key for ObtenerInformacionCierreGenral,
            ' it is sent as is to ProcesoCierreCaja, and the ticket print converts it with CDate.
            fechaApertura = fila.Item("fecha_apertura").ToString
            ' CDec throws on DBNull or non-numeric values, and those exceptions are not among the
            ' ones caught below.
            montoApertura = CDec(fila.Item("monto_apertura"))
            totalVentas = CDec(fila.Item("total_ventas"))
            totalIngresos = CDec(fila.Item("total_ingresos"))
            totalGastos = CDec(fila.Item("total_gastos"))

            txtfechaApertura.Text = fechaApertura
            txtapertura.Text = montoApertura.ToString("N2")
            txtventas.Text = totalVentas.ToString("N2")
            txtingresos.Text = totalIngresos.ToString("N2")
            txtgastos.Text = totalGastos.ToString("N2")

            DGVGastos.DataSource = client2.SelectGastosCajaUsuario(id_cliente_ws, Usuario).Tables(0)
            DGVIngresos.DataSource = client2.SelectIngresosCajaUsuario(id_cliente_ws, Usuario).Tables(0)

            ' The closing information is looked up by opening date and user. Only table 2, the
            ' movements per account, is shown; with fewer than three tables DGVResumen keeps no
            ' source.
            dsCierre = Utils.ObtenerInformacionCierreGenral(id_cliente_ws, fechaApertura, Usuario, ZonaHoraria)
            If dsCierre.Tables.Count > 2 Then
                DGVResumen.DataSource = dsCierre.Tables(2)
            End If

            For Each dgv As DataGridView In {DGVResumen, DGVGastos, DGVIngresos}
                dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                dgv.RowsDefaultCellStyle.BackColor = colorDGPRI
                dgv.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
            Next

            Return True

        Catch EX As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' The form is not hidden here; Load disposes it after this False.
            client.Abort()
            Return False
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            client.Abort()
            Return False
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            client.Abort()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Saldo = apertura + ventas + ingresos - gastos; diferencia = monto contado - saldo.
    ''' </summary>
    Private Sub CalcularTotales()
        ' Example: opening 50,000 + sales 120,000 + income 10,000 - expenses 15,000 gives a
        ' balance of 165,000.
        saldoCaja = montoApertura + totalVentas + totalIngresos - totalGastos
        montoCierre = 0
        ' Empty or non-numeric text counts as 0, so clearing the box shows the difference as minus
        ' the balance.
        If txtmontocierre.Text.Trim <> "" AndAlso IsNumeric(txtmontocierre.Text) Then
            montoCierre = CDec(txtmontocierre.Text)
        End If
        ' Positive means more cash than expected and negative means cash is missing. For example,
        ' a count of 164,500 against 165,000 gives -500, shown in red.
        diferencia = montoCierre - saldoCaja

        txtsaldo.Text = saldoCaja.ToString("N2")
        txtdiferencia.Text = diferencia.ToString("N2")
        txtdiferencia.ForeColor = If(diferencia = 0, Color.Black, Color.Red)
    End Sub

    Private Sub DGVConteo_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGVConteo.CellEndEdit

        ' The whole total is rebuilt on every edited cell, not only the changed row. Writing
        ' txtmontocierre at the end raises its TextChanged and so runs CalcularTotales. The "0.00"
        ' format leaves out group separators.
        Dim total As Decimal = 0
        For i As Integer = 0 To DGVConteo.Rows.Count - 1
            Dim cantidad As Decimal = 0
            If IsNumeric(DGVConteo.Rows(i).Cells(1).Value) Then
                ' A non-numeric entry becomes 0, a negative one is clamped to 0 and a fraction is
                ' truncated, so "3.7" becomes 3 and "-2" becomes 0. The cleaned value is written
                ' back into the cell.
                cantidad = Math.Max(0, Math.Truncate(CDec(DGVConteo.Rows(i).Cells(1).Value)))
            End If
            DGVConteo.Rows(i).Cells(1).Value = cantidad
            ' For example, 3 notes of 5,000 show a subtotal of "15,000.00".
            DGVConteo.Rows(i).Cells(2).Value = (cantidad * denominaciones(i)).ToString("N2")
            total += cantidad * denominaciones(i)
        Next

        ' El conteo llena el monto de cierre, que tambien se puede digitar directamente.
        txtmontocierre.Text = total.ToString("0.00")

    End Sub

    Private Sub txtmontocierre_TextChanged(sender As Object, e As EventArgs) Handles txtmontocierre.TextChanged
        CalcularTotales()
    End Sub

    Private Sub txtmontocierre_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtmontocierre.KeyPress
        ' Solo digitos, un punto decimal y retroceso.
        If Char.IsDigit(e.KeyChar) OrElse Asc(e.KeyChar) = 8 Then
            e.Handled = False
        ElseIf e.KeyChar = "." Then
            ' A point is refused once the text already has one, so only a single decimal point can
            ' be typed.
            e.Handled = txtmontocierre.Text.Contains(".")
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub ValidarCamposCierre()

        ' Reset on each call so that an earlier failure does not carry over.
        validacionPro = True
        RspuestaValidacionPro = ""

        ' Blank observations are replaced in the box itself, so the close always sends some
        ' observation text.
        If txtobservaciones.Text.Trim = "" Then
            txtobservaciones.Text = "SIN OBSERVACIONES"
        End If

        ' This is the only blocking check, so a closing amount of 0 passes.
        If txtmontocierre.Text.Trim = "" OrElse Not IsNumeric(txtmontocierre.Text) Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar el monto de cierre de Caja (conteo del efectivo)"
        End If

    End Sub

    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click

        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim client2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' The order is validate, recompute, confirm, then send.
            ValidarCamposCierre()
            If Not validacionPro Then
                MsgBox(RspuestaValidacionPro)
                Exit Sub
            End If

            ' Recomputed so that the figures sent match the box at the moment of the click.
            CalcularTotales()

            ' A zero difference skips the question. Any answer other than Yes stops the handler
            ' before anything is sent.
            If diferencia <> 0 Then
                If MsgBox("La caja presenta una diferencia de " & diferencia.ToString("N2") & ". ¿Desea cerrar la caja de todas formas?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            End If

            ' Las entradas (ventas + ingresos) viajan como total_ventas.
            Dim respuesta As Boolean = client2.ProcesoCierreCaja(id_cliente_ws,
                                                                 UsuarioSucursal,
                                                                 UsuarioTerminal,
                                                                 UsuarioUbicacion,
                                                                 montoCierre,
                                                                 saldoCaja,
                                                                 diferencia,
                                                                 totalVentas + totalIngresos,
                                                                 totalGastos,
                                                                 montoApertura,
                                                                 fechaApertura,
                                                                 txtobservaciones.Text,
                                                                 Usuario,
                                                                 ZonaHoraria)

            ' On a False result the form closes without printing the ticket.
            If respuesta = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
                Exit Sub
            End If

            ' Tiquete del cierre
            If dsCierre.Tables.Count > 2 AndAlso dsCierre.Tables(0).Rows.Count > 0 AndAlso dsCierre.Tables(1).Rows.Count > 0 Then
                ' The ticket is printed only after a successful close and only when the summary
                ' tables have rows. Entries go as sales plus income, the same figure sent to the
                ' service. The last argument is False here, while the history view passes True.
                Utils.PrintTicketCierreGeneral(dsCierre, CDate(fechaApertura), montoCierre, saldoCaja, diferencia, montoApertura, totalGastos, totalVentas + totalIngresos, False)
            End If

            MsgBox("MENSAJE: Procesado Exitosamente")
            ' The form closes after success even when no ticket was printed.
            Me.Close()

        Catch EX As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' On service exceptions the form is hidden rather than closed.
            Me.Hide()
            client.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Imprime el resumen de movimientos por cuenta (o por cuenta y canal si es ampliado) con sus
    ''' totales y balance.
    ''' </summary>
    Private Sub ImprimirResumenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImprimirResumenToolStripMenuItem.Click

        ' The print needs the detail table at index 2.
        If dsCierre.Tables.Count < 3 Then
            MsgBox("No hay movimientos para imprimir")
            Exit Sub
        End If

        Dim detalle As DataTable = dsCierre.Tables(2)
        Dim porCuenta As New DataTable("movimientosCuentas")
        porCuenta.Columns.Add("Cuenta", GetType(String))
        porCuenta.Columns.Add("Entrada", GetType(Decimal))
        porCuenta.Columns.Add("Salida", GetType(Decimal))
        ' Groups the detail rows by Cuenta into porCuenta, adding up Entrada and Salida. For
        ' example, two rows for the same account with entries of 1,000 and 2,500 become one row
        ' with 3,500.
        For Each t As DataRow In detalle.Rows
            ' Single quotes are doubled so that an account name containing an apostrophe does not
            ' break the Select filter expression.
            Dim encontrada() As DataRow = porCuenta.Select("Cuenta = '" & t.Item("Cuenta").ToString.Replace("'", "''") & "'")
            If encontrada.Length = 0 Then
                porCuenta.Rows.Add(t.Item("Cuenta").ToString, CDec(t.Item("Entrada")), CDec(t.Item("Salida")))
            Else
                encontrada(0).Item("Entrada") += CDec(t.Item("Entrada"))
                encontrada(0).Item("Salida") += CDec(t.Item("Salida"))
            End If
        Next

        Dim resumen As New PrintResumenCaja
        resumen.TextoCentro("*** Resumen de Caja ***")
        resumen.TextoIzquierda("Usuario: " & Usuario)
        resumen.TextoIzquierda("Apertura: " & fechaApertura)
        ' Now is the machine's local clock at print time.
        resumen.TextoIzquierda("Fecha: " & Now.ToString("yyyy-MM-dd HH:mm:ss"))
        resumen.LineasGuion()
        ' The extended mode prints every detail row with its channel and transaction count.
        ' Otherwise the grouped rows are printed.
        If chkAmpliado.Checked Then
            resumen.EncabezadoCajaAmpliado()
            For Each t As DataRow In detalle.Rows
                resumen.AgregarDetalleAmpliado(t.Item("Cuenta").ToString, t.Item("Canal").ToString, CDbl(t.Item("Entrada")), CDbl(t.Item("Salida")), CInt(t.Item("Cant transacciones")))
                resumen.CambioLinea()
            Next
        Else
            resumen.EncabezadoCajaGeneral()
            For Each t As DataRow In porCuenta.Rows
                resumen.AgregarDetalleGeneral(t.Item("Cuenta").ToString, CDbl(t.Item("Entrada")), CDbl(t.Item("Salida")))
                resumen.CambioLinea()
            Next
        End If
        resumen.LineasGuion()
        ' The totals always come from the grouped porCuenta, whichever mode was printed.
        resumen.CalcularTotalesCajaGeneral(porCuenta)
        resumen.CortaTicket()

    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

End Class
