Imports System.ServiceModel
Imports ValraVo.WSwolkPV
''' <summary>
''' Dialog that lists active customers and, on selection, fills the public fields below and hides
''' itself so the caller can read them.
''' </summary>
Public Class frmBusquedaClienteFactura


    '...............................................................................................
    '
    '                                   VARIABLES PUBLICAS
    '
    '...............................................................................................

    Public valuePro As String
    Public valueLocali As String
    Public valueNombreCliente As String
    Public desc_cliente As String
    Public valuecedulacliente As String
    Public valuecoditipocedula As String
    Public valueCorreoCliente As String
    Public valueMontoDisponibleCredito As Decimal
    ''' <summary>
    ''' Keeps "1" unless a row is chosen; closing with Escape leaves every field at its prior value.
    ''' </summary>
    Public valuePrecioVentaCliente As String = "1"

    '...............................................................................................
    '
    '                                   FUNCIONES Y SUBS GENERALES
    '
    '...............................................................................................


    Public Sub CargarClientes(ByVal id_cliente_ws As Integer)
        Dim clientSoap As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' FaultException derives from CommunicationException, so its Catch must stay before the
        ' CommunicationException one or it is never reached.
        Try
            Dim clientSoaporig As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dtPro = New DataSet

            '1. Declaramos la variable de conexion al servidor del web service
            '2. Declaramos e inicializamos dataset que trae la información de los clientes
            '3. Llamamos a la función llamada SelectClientesdeClientesACTIVOS(id_cliente) que nos  retornara una tabla con información de clientes
            '4. Indicamos que el origen de datos para el Grid es la tabla que trajo al llamar a la función anterior
            '5. Cambiamos la alineacion de los header, Center=Centrado
            '6. Cambiamos la alineacion de las columnas, Center=Centrado
            '7. Cambiamos la propiedad RowsDefaultCellStyle y le indicamos que tome el color de la variable global colorDGPRI
            '8. Cambiamos la propiedad AlternatingRowsDefaultCellStyle para que tome como color base el de la variable global colorDGSEG
            '1.
            dtPro = clientSoaporig.SelectClientesdeClientesACTIVOS(id_cliente_ws)
            '4.
            DGVCate.DataSource = dtPro.Tables(0)
            '5.

            DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            '6.
            DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            '7.
            DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
            '8.
            DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            clientSoap.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            clientSoap.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            clientSoap.Abort()
        End Try

    End Sub

    '...............................................................................................
    '
    '                                   PROGRAMACION DE PROCEDIMIENTOS Y FUNCIONES ESPECIFICAS
    '
    '...............................................................................................
    '1. y 2. Si hacen click o presionan enter en el boton
    '3. Llamamos al sub que carga los clientes


    Private Sub btn_buscar_Click(sender As Object, e As EventArgs)
        btn_elegir_abajo_Click(sender, e) '1.
    End Sub

    Private Sub frmBusquedaProdu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarClientes(id_cliente_ws)  '3.
        ' Clears the highlight after loading so no row looks chosen before the user moves into the
        ' grid.
        DGVCate.ClearSelection()
        txtbuscar.Focus()
    End Sub

    Private Sub btn_elegir_abajo_Click(sender As Object, e As EventArgs)
        ' With no rows nothing is read and the form stays open.
        If DGVCate.RowCount <> 0 Then
            '1. Obtenemos la posición de la celda
            '2. buscamos la posicion de la celda para obtener la fila
            '3. Obtenemos valor de la columna del numero de identificación del grid
            '4. Obtenemos valor de la columna de nombre 2 del grid
            '5. Obtenemos valor de la columna de nombre 3 del grid
            '6. Obtenemos valor de la columna del tipo de cedula del grid
            '7. Escondemos la ventana
            '1.

            Dim index As Integer = DGVCate.CurrentCell.RowIndex
            '2.
            Dim fila As DataGridViewRow = DGVCate.Rows(index)
            ' Columns 0, 1, 3, 4 and 6 are read by position, so the service's column order must
            ' not change; the others are read by name.
            valuecoditipocedula = fila.Cells(4).Value
            '3.
            valuecedulacliente = fila.Cells(3).Value

            '4.
            valueNombreCliente = (fila.Cells(0).Value + " " + fila.Cells(1).Value)
            '5.
            desc_cliente = fila.Cells(6).Value
            '5..
            valuePrecioVentaCliente = fila.Cells("Precio Venta Default").Value

            '6.
            If Not IsDBNull(fila.Cells("correo").Value) Then
                ' A null email becomes an empty string so callers never get DBNull.
                valueCorreoCliente = fila.Cells("correo").Value
            Else : valueCorreoCliente = String.Empty
            End If
            'monto creditos
            If Not IsDBNull(fila.Cells("limite_credito").Value) Then

                Dim montoCredito As Object = fila.Cells("limite_credito").Value
                Dim montoUtilizado As Object = fila.Cells("Monto Utilizado").Value

                ' Example: limit 500000, used 120000 gives 380000 available.
                valueMontoDisponibleCredito = montoCredito - montoUtilizado

                If MonedaGlobal <> MonedaLocal Then
                    Dim clientSoap As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

                    Dim dataset As New DataSet

                    Dim dtTarifas As DataSet = Nothing
                    Try
                        dtTarifas = clientSoap.SelecttarifasTipoCambio(id_cliente_ws, MonedaGlobal)
                    Catch ex As TimeoutException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                        clientSoap.Abort()
                        Exit Sub
                    Catch ex As FaultException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                        clientSoap.Abort()
                        Exit Sub
                    Catch ex As CommunicationException
                        MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                        clientSoap.Abort()
                        Exit Sub
                    End Try
                    ' Only the first row is read; with no rows the problem is reported and the form stays open.
                    If dtTarifas Is Nothing OrElse dtTarifas.Tables.Count = 0 OrElse dtTarifas.Tables(0).Rows.Count = 0 Then
                        MsgBox("No se encontró el tipo de cambio para la moneda seleccionada.")
                        Exit Sub
                    End If
                    Dim tarifaTipoCambio As String = dtTarifas.Tables(0).Rows(0)("tarifa").ToString
                    ' Only the limit is multiplied by the rate; the used amount is subtracted as
                    ' stored. Example: limit 1000, tarifa 2, used 300 gives 1700. The string rate
                    ' is converted by late binding, so a non-numeric value throws.
                    valueMontoDisponibleCredito = ((montoCredito * tarifaTipoCambio) - montoUtilizado)

                End If

            Else
                ' With no credit limit, the available amount is zero minus what is used. Example:
                ' used 50 gives -50.
                valueMontoDisponibleCredito = (0 - fila.Cells("Monto Utilizado").Value)
            End If

            '7.
            Me.Hide()
        End If
    End Sub

    Private Sub DGVCate_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCate.CellDoubleClick
        btn_elegir_abajo_Click(sender, e)
    End Sub


    Private Sub frmBusquedaProduFactUbica_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.Escape  'SALIR: Escape
                ' KeyPreview is on, so Escape reaches here even while the text box or grid has
                ' focus.
                Dispose()
        End Select

    End Sub

    Private Sub txtbuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtbuscar.KeyDown
        If e.KeyCode = Keys.Down Then
            ' Down arrow moves focus into the grid so a row can be chosen by keyboard only.
            DGVCate.Select()
        End If
    End Sub

    Private Sub DGVCate_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVCate.KeyDown
        If e.KeyCode = Keys.Enter Then
            btn_elegir_abajo_Click(sender, e)
        End If
    End Sub

    Private Sub txtbuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbuscar.KeyPress
        ' 13 is Enter; the filter runs on the server only when Enter is pressed, with the text as
        ' typed, including empty.
        If Asc(e.KeyChar) = 13 Then
            Dim clientSoap As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim dtClientes = New DataSet

                dtClientes = FentabexToolsServiceClientInstance.Instancia.SelectClientesdeClientesActivosFiltro(id_cliente_ws, txtbuscar.Text)


                DGVCate.DataSource = dtClientes.Tables(0)
                DGVCate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGVCate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGVCate.RowsDefaultCellStyle.BackColor = colorDGPRI
                DGVCate.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG


            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                clientSoap.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                clientSoap.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                clientSoap.Abort()
            End Try
        End If
    End Sub

    Private Sub frmBusquedaClienteFactura_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing Then
            ' Requires a form named MenuPrincipal to be open when the user closes this one.
            Application.OpenForms.Item("MenuPrincipal").Activate()
        End If
    End Sub
End Class
