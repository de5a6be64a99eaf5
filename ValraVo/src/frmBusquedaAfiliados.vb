' A lookup dialog lists a client's affiliates from a web service and re-queries the list as the
' user types. It checks the chosen affiliate against an invoice total and credit days given
' through SetTotal. The two buttons, a double-click and the Enter and F2 keys all run the same
' selection routine. When every check passes, that routine fills the public value fields and hides
' the form so the caller can read them. When a check fails, it clears those fields and keeps the
' dialog open.
Imports System.ServiceModel
Imports ValraVo.WSwolkPV


Public Class frmBusquedaAfiliados

    ''' <summary>
    ''' These public fields are the dialog's result. They are set from the chosen row and are reset
    ''' to empty or zero when validation fails.
    ''' </summary>
    Public valueNombreCliente As String
    Public valueCodigoAfiliado As String
    Public valueLimiteAfiliado As Decimal
    Public valueSaldoeAfiliado As Decimal
    Public valueDiasAfiliado As Int16

    ''' <summary>
    ''' These hold the invoice total and days set by SetTotal. Until it is called both are zero, so
    ''' the limit check then compares only the balance with the limit.
    ''' </summary>
    Private vTotal As Decimal
    Private vDias As Int16


    ''' <summary>
    ''' Ejejcuta la carga de los Afiliados
    ''' </summary>
    ''' <param name="id_cliente_ws">Identificador del cliente</param>
    Public Sub CargarAfiliados(ByVal id_cliente_ws As Integer)

        ' The shared service instance is aborted in every catch below. Exceptions of any other
        ' type are not caught here.
        Dim ServicioConsultas = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim DAfiliados As New DataSet

            DAfiliados = ServicioConsultas.SelectAfiliados(id_cliente_ws)

            ' Only the first returned table is bound. The formatting lines below need it to have
            ' columns named "Limite Crédito" and "Saldo".
            DGVAfiliados.DataSource = DAfiliados.Tables(0)

            DGVAfiliados.Columns("Limite Crédito").DefaultCellStyle.Format = "N2"
            DGVAfiliados.Columns("Saldo").DefaultCellStyle.Format = "N2"

            DGVAfiliados.ColumnHeadersDefaultCellStyle.Alignment =
                DataGridViewContentAlignment.MiddleCenter

            DGVAfiliados.DefaultCellStyle.Alignment =
                DataGridViewContentAlignment.MiddleCenter

            DGVAfiliados.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVAfiliados.AlternatingRowsDefaultCellStyle.BackColor =
                        colorDGSEG

        Catch ex As TimeoutException
            ' Each catch tells the user, hides the dialog and aborts the service client. Any rows
            ' bound earlier stay in the grid.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ServicioConsultas.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ServicioConsultas.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ServicioConsultas.Abort()

        End Try

    End Sub

    Private Sub btn_elegir_arriba_Click(sender As Object, e As EventArgs) Handles btn_elegir_arriba.Click
        ' The top button behaves exactly like the bottom one.
        btn_elegir_abajo_Click(sender, e)
    End Sub

    Private Sub frmBusquedaAfiliados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Here id_cliente_ws is a variable declared outside this class, not a parameter.
        CargarAfiliados(id_cliente_ws)
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        Dim ServicioConsultas = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim DAfiliados As New DataSet

            ' Every keystroke makes a new service call with the full current text, then rebinds
            ' and restyles the grid as CargarAfiliados does.
            DAfiliados = ServicioConsultas.SelectAfiliadosWSFiltro(id_cliente_ws, txtbuscar.Text)

            DGVAfiliados.DataSource = DAfiliados.Tables(0)

            DGVAfiliados.Columns("Limite Crédito").DefaultCellStyle.Format = "N2"
            DGVAfiliados.Columns("Saldo").DefaultCellStyle.Format = "N2"

            DGVAfiliados.ColumnHeadersDefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleCenter

            DGVAfiliados.DefaultCellStyle.Alignment =
                DataGridViewContentAlignment.MiddleCenter

            DGVAfiliados.RowsDefaultCellStyle.BackColor = colorDGPRI
            DGVAfiliados.AlternatingRowsDefaultCellStyle.BackColor =
                        colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ServicioConsultas.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ServicioConsultas.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ServicioConsultas.Abort()

        End Try

    End Sub

    Private Sub btn_elegir_abajo_Click(sender As Object, e As EventArgs) Handles btn_elegir_abajo.Click

        ' An empty grid does nothing. Otherwise the row holding the current cell is the one taken.
        If DGVAfiliados.RowCount <> 0 Then

            Dim indice = DGVAfiliados.CurrentCell.RowIndex
            Dim row As DataGridViewRow = DGVAfiliados.Rows(indice)
            Dim vErrores As String = String.Empty

            valueCodigoAfiliado = row.Cells("Código").Value
            valueNombreCliente = row.Cells("Nombre").Value
            valueLimiteAfiliado = row.Cells("Limite Crédito").Value
            valueSaldoeAfiliado = row.Cells("Saldo").Value
            valueDiasAfiliado = row.Cells("Días Crédito").Value

            ' Credit counts as open only when the "Credito" cell holds exactly "SI".
            Dim vCredito As Boolean = IIf(row.Cells("Credito").Value = "SI", True, False)

            ' Example: a total of 50000 plus a balance of 30000 is 80000, which exceeds a limit of
            ' 75000 and adds an error. A sum equal to the limit passes.
            If vTotal + valueSaldoeAfiliado > valueLimiteAfiliado Then
                vErrores = vErrores + _
                "El monto de la factura más el saldo del afiliado sobrepara el límite de crédito permitido." + _
                System.Environment.NewLine

            End If

            ' Example: an invoice of 30 days against an affiliate allowed 15 fails, while 15
            ' against 15 passes.
            If vDias > valueDiasAfiliado Then
                vErrores = vErrores + _
                "Los días de crédito con que cuenta el afiliado es menor a los asignados en la factura." + _
                System.Environment.NewLine
            End If

            If vCredito = False Then
                vErrores = vErrores + _
                "El afiliado seleccionado no tiene crédito abierto." + _
                System.Environment.NewLine
            End If

            ' All failed checks appear together in one warning. Clearing the fields makes the
            ' caller see no selection.
            If vErrores <> String.Empty Then

                valueCodigoAfiliado = String.Empty
                valueNombreCliente = String.Empty
                valueLimiteAfiliado = 0
                valueSaldoeAfiliado = 0
                valueDiasAfiliado = 0

                MessageBox.Show(vErrores, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Hiding instead of closing keeps the instance alive, so the caller can still read the
            ' public fields.
            Me.Hide()

        End If

    End Sub

    Private Sub DGVAfiliados_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVAfiliados.CellDoubleClick
        btn_elegir_abajo_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Escape disposes the dialog rather than hiding it. Enter and F2 run the same selection as the
    ''' buttons.
    ''' </summary>
    Private Sub frmBusquedaProduFactUbica_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Dispose()
            Case Keys.Return
                btn_elegir_abajo_Click(sender, e)
            Case Keys.F2
                btn_elegir_abajo_Click(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Establece el total de la factura
    ''' </summary>
    ''' <param name="pTotalFactura">Total de la factura</param>
    ''' <param name="pDias">Días de crédito de la factura</param> 
    Public Sub SetTotal(ByVal pTotalFactura As Decimal, ByVal pDias As Int16)
        ' These values feed the limit and days checks, so this must be called before the user
        ' makes a choice.
        vTotal = pTotalFactura
        vDias = pDias
    End Sub

    Private Sub frmBusquedaAfiliados_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only an unspecified or user-initiated close reactivates the open form named
        ' "MenuPrincipal".
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then
            Application.OpenForms("MenuPrincipal").Activate()
        End If
    End Sub
End Class
