''' <summary>
''' Shows the invoices still pending on one restaurant table and sums their amounts into labels. The
''' caller sets id_mesa before showing the form; Load builds the button caption and calls
''' CargarGrid, which binds the service result to the grid and then runs CargarTotalesUsuario.
''' Clicking a row or pressing Enter opens the invoice in the editing form, and when that form
''' closes VerificarEliminarFacturaDeMesa takes the invoice off the table if nothing remains pending
''' and reloads the grid. New invoices (F1 or the button) and edits opened by click first check the
''' user's register state through validarCajaUsuario, and each service call shows a message, hides
''' this form and aborts the client on timeout, fault or communication errors.
''' </summary>
Public Class frmFacturaPendientesMesaRestau
    ''' <summary>
    ''' Table number used in the button caption, the service query, the invoice removal and the
    ''' new-invoice form, so it must be set before Load runs.
    ''' </summary>
    Public id_mesa As Integer
    Public nom_localizacion As String

    ''' <summary>
    ''' Labels are reset to 0 first, so an empty grid shows zeros rather than the previous figures.
    ''' The labels show the row count, total sale, total discount and sale minus discount. Example:
    ''' two rows with sale 1000 and 500 and discount 100 and 0 give 1,500.00, 100.00 and 1,400.00.
    ''' </summary>
    Public Sub CargarTotalesUsuario()
        DGVEntradaSalida.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVEntradaSalida.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGVEntradaSalida.RowsDefaultCellStyle.BackColor = colorDGPRI
        DGVEntradaSalida.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        lblcantArticulos.Text = 0
        lblVVTotalventa.Text = 0
        lblVVTotaldesc.Text = 0
        lblVVTotalVentaNeta.Text = 0

        Dim cantFacturas As Decimal
        Dim Totalventa As Decimal
        Dim TotalDescuento As Decimal
        Dim TotalIV As Decimal
        Dim TotalSubT As Decimal

        Dim filaActual As Integer

        If DGVEntradaSalida.RowCount <> 0 Then

            filaActual = DGVEntradaSalida.CurrentCell.RowIndex
            Dim rowActual = DGVEntradaSalida.Rows(filaActual)


            For Each row As DataGridViewRow In DGVEntradaSalida.Rows

                cantFacturas += 1
                ' Columns 13, 14 and 15 are read by position and still hold values while hidden,
                ' so any change in the column order of the service result shifts these totals.
                Totalventa += row.Cells(13).Value
                TotalDescuento += row.Cells(14).Value 'Descuento
                TotalIV += row.Cells(15).Value 'IV

            Next

            'cant de Articulos
            lblcantArticulos.Text = cantFacturas.ToString("N2")
            lblVVTotalventa.Text = Totalventa.ToString("N2")
            lblVVTotaldesc.Text = TotalDescuento.ToString("N2")
            ' Net sale subtracts only the discount; the accumulated tax does not enter any label.
            lblVVTotalVentaNeta.Text = (Totalventa - TotalDescuento).ToString("N2")

        End If
    End Sub

    Public Sub CargarGrid()
        Dim Fentabex = FentabexToolsServiceClientInstance.Instancia

        Try
            'CARGAR FACT. DE VTA
            Dim ClienteWSVTA = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            Dim dateactual As Date = Date.Now

            ' The query window runs from 15 days back through tomorrow, so invoices created at any
            ' time today fall inside it. Both dates are sent as dd/MM/yyyy text.
            ds = ClienteWSVTA.SelectMesaFacturasPV(id_cliente_ws, UsuarioUbicacion, id_mesa, dateactual.AddDays(-15).ToString("dd/MM/yyyy"), dateactual.AddDays(+1).ToString("dd/MM/yyyy"), "-")

            DGVEntradaSalida.DataSource = ds.Tables(0)

            ' Hides columns 1-6, 8-13, 15-21 and every column after 22, leaving only 0, 7, 14 and
            ' 22 visible.
            For i As Integer = 0 To DGVEntradaSalida.Columns.Count - 1
                If i > 0 And i < 7 Then 'Facturas
                    DGVEntradaSalida.Columns(i).Visible = False
                End If

                If i > 7 And i < 14 Then 'Cliente
                    DGVEntradaSalida.Columns(i).Visible = False
                End If

                If i > 14 And i < 22 Then 'Totales-Pago
                    DGVEntradaSalida.Columns(i).Visible = False
                End If
                If i > 22 Then 'Pampa-Hecienda
                    DGVEntradaSalida.Columns(i).Visible = False
                End If
            Next
            ' Totals are recomputed after each rebind, so every reload also refreshes the labels.
            CargarTotalesUsuario()

        Catch ex As System.TimeoutException
            ' The client is aborted rather than closed, dropping its channel after the failure,
            ' and the form is hidden instead of closed.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Fentabex.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Fentabex.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            Fentabex.Abort()
        End Try
    End Sub

    Private Sub frmFacturaPendientesMesaRestau_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Application.AddMessageFilter(_ButtonLogger)
        ' Example: with id_mesa 4 the caption reads "AGREGAR FACTURA A MESA N° 4 [F1]".
        btnNuevaFacturaMesa.Text = "AGREGAR FACTURA A MESA N° " & id_mesa.ToString & " [F1]"
        CargarGrid()
    End Sub

    Private Sub frmFacturaPendientesMesaRestau_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            Case Keys.F1
                ' F1 runs the same path as the button, including the register checks.
                NuevaFacturaParaMesa()
        End Select

    End Sub

    ''' <summary>
    ''' Enter opens the selected row for editing straight away, without the register check that a
    ''' cell click performs.
    ''' </summary>
    Private Sub DGVEntradaSalida_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVEntradaSalida.KeyDown

        If e.KeyCode = Keys.Enter Then

            Dim filaActual As Integer

            If DGVEntradaSalida.RowCount <> 0 Then

                filaActual = DGVEntradaSalida.CurrentCell.RowIndex
                Dim row = DGVEntradaSalida.Rows(filaActual)

                Dim frmNuevaFact As New frmFacturaVentaRestauEditar
                With frmNuevaFact
                    ' Loading the invoice details is allowed only when nothing has been paid: a
                    ' paid total of 0 gives True, while 2500 gives False.
                    .PermitirCargarDetalles = If(CDec(row.Cells("Total abonado").Value) = 0, True, False)
                    ' Unlike the totals, these values are read by column header name.
                    .CargarEditar(row.Cells("N° Factura").Value, row.Cells("Sucursal").Value, row.Cells("N° Terminal").Value, row.Cells("Localización").Value, row.Cells("Total Pendiente de Pago").Value, row.Cells("Consecutivo Hacienda").Value, row.Cells("Usuario Creación").Value, row.Cells("Usuario Venta").Value, row.Cells("Nombre Usuario Venta").Value)

                    ' The lambda passes the closing form as sender, so the handler can read that
                    ' form's pending amount and document number.
                    AddHandler .FormClosing, Function(sender2, e2) VerificarEliminarFacturaDeMesa(sender2, e2)

                    ' The editing form is shown non-modally; the grid reloads from the FormClosing
                    ' handler, not here.
                    .Show()
                End With

            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs when an editing form closes. If that form's montoPendienteNuevo is 0, its vNroDocumento
    ''' is removed from this table through the service. The grid is then reloaded in either case, so
    ''' changed pending amounts appear. Callers ignore the return value.
    ''' </summary>
    Private Function VerificarEliminarFacturaDeMesa(sender As Object, e As EventArgs) As FormClosingEventHandler
        Dim Fentabex = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim frmEditarCerrado = CType(sender, frmFacturaVentaRestauEditar)

            If frmEditarCerrado.montoPendienteNuevo = 0 Then
                Dim xconsecutivo = frmEditarCerrado.vNroDocumento

                ' A failed removal is caught here, shows its message and aborts the client, and
                ' control still continues to CargarGrid below.
                Try
                    FentabexToolsServiceClientInstance.Instancia.EliminarMesasFacturasPV(id_cliente_ws, UsuarioUbicacion, id_mesa, xconsecutivo, Usuario, ZonaHoraria)
                Catch ex As System.TimeoutException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                    Me.Hide()
                    Fentabex.Abort()
                Catch ex As System.ServiceModel.FaultException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                    Me.Hide()
                    Fentabex.Abort()
                Catch ex As System.ServiceModel.CommunicationException
                    MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
                    Me.Hide()
                    Fentabex.Abort()
                End Try
            End If

            CargarGrid()

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Fentabex.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Fentabex.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            Fentabex.Abort()
        End Try

    End Function

    Private Sub btnNuevaFacturaMesa_Click(sender As Object, e As EventArgs) Handles btnNuevaFacturaMesa.Click

        NuevaFacturaParaMesa()

    End Sub

    Private Function NuevaFacturaParaMesa() As String

        ' The register state is read again after the open-register dialog, and the sale form
        ' opens only if the register is no longer closed.
        Dim estadoCaja = validarCajaUsuario()
        If estadoCaja Is Nothing Then Exit Function

        ' On a daily close, the sale form still opens afterwards, whether the user answers yes or
        ' no.
        If estadoCaja = "CIERRE DIARIO" Then
            If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", vbYesNo) = vbYes Then

                Dim frm As New frmCierreCajaUsuario
                frm.ShowDialog()

            End If
        ElseIf estadoCaja = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")

            ' The dialog is modal, so the state is read again only after the user leaves the
            ' open-register form.
            Dim frm As New frmAperturaCaja
            frm.ShowDialog()
            estadoCaja = validarCajaUsuario()
            If estadoCaja Is Nothing OrElse estadoCaja = "CERRADA" Then Exit Function

        End If
        ' The sale form gets the table number, and the grid reloads once that form closes so the
        ' new invoice shows up.
        Dim frmVenta As New frmFacturaVentaRestau
        frmVenta.id_mesa = id_mesa

        AddHandler frmVenta.FormClosed, Sub()
                                            CargarGrid()
                                        End Sub

        frmVenta.Show()
    End Function

    ''' <summary>
    ''' Reads "respuestacaja" from the first row of the first returned table. Callers treat only
    ''' "CIERRE DIARIO" and "CERRADA" specially; any other value lets them go on to open their form.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim Fentabex = FentabexToolsServiceClientInstance.Instancia
        Dim estadoCaja As String

        Try
            Dim ClienteWSEnt = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet

            ds = ClienteWSEnt.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)
            estadoCaja = ds.Tables(0).Rows(0).Item("respuestacaja").ToString
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Fentabex.Abort()
        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Fentabex.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            Fentabex.Abort()
        End Try

        ' After a caught service failure this returns Nothing. Nothing matches neither state, so
        ' callers stop without opening their form.
        Return estadoCaja

    End Function

    Private Sub frmFacturaPendientesMesaRestau_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Only a user close or an unspecified reason reactivates the table screen, found by name
        ' among the open forms; other close reasons skip it.
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then

            Application.OpenForms("frmMesasTactil").Activate()
        End If

    End Sub

    Private Sub DGVEntradaSalida_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVEntradaSalida.CellClick

        ' Header clicks report RowIndex -1, so they are ignored here.
        If DGVEntradaSalida.RowCount <> 0 AndAlso e.RowIndex >= 0 Then

            Dim filaActual As Integer = e.RowIndex
            Dim row = DGVEntradaSalida.Rows(filaActual)

            ' Applies the same register checks as NuevaFacturaParaMesa before opening the row.
            Dim estadoCaja = validarCajaUsuario()
            If estadoCaja Is Nothing Then Exit Sub

            If estadoCaja = "CIERRE DIARIO" Then
                If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", vbYesNo) = vbYes Then

                    Dim frm As New frmCierreCajaUsuario
                    frm.ShowDialog()

                End If
            ElseIf estadoCaja = "CERRADA" Then
                MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")

                Dim frm As New frmAperturaCaja
                frm.ShowDialog()
                estadoCaja = validarCajaUsuario()
                If estadoCaja Is Nothing OrElse estadoCaja = "CERRADA" Then Exit Sub

            End If

            Dim frmEditar As New frmFacturaVentaRestauEditar
            With frmEditar
                ' Unlike the Enter path, this one also passes the table number to the editing
                ' form.
                .id_mesa = id_mesa
                .PermitirCargarDetalles = If(CDec(row.Cells("Total abonado").Value) = 0, True, False)
                .CargarEditar(row.Cells("N° Factura").Value, row.Cells("Sucursal").Value, row.Cells("N° Terminal").Value, row.Cells("Localización").Value, row.Cells("Total Pendiente de Pago").Value, row.Cells("Consecutivo Hacienda").Value, row.Cells("Usuario Creación").Value, row.Cells("Usuario Venta").Value, row.Cells("Nombre Usuario Venta").Value)

                AddHandler .FormClosing, Function(sender2, e2) VerificarEliminarFacturaDeMesa(sender2, e2)

                .Show()
            End With

        End If

    End Sub

    ''' <summary>
    ''' Manual refresh: it queries the service again and recomputes the totals.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        CargarGrid()
    End Sub
End Class
