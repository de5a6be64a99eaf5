' Moves reserved items from the virtual store into the local PV data through a WCF service client,
' and declares plain data holders for store products, categories, customers and filter flags. The
' category path fills in a missing origin code, registers the category with the service, then
' records its store link. The customer path walks the checked grid rows, builds a
' DatosClienteTienda for each, loads the full billing and shipping record into a customer form,
' and only then writes the reservation back, gathering per-customer failures into one message.
' Both paths call ValidarCombos first and make no registration call when it fails. Timeouts,
' faults and communication errors are shown in a message box and become a failure result instead
' of propagating.
Imports System.Data.SqlClient
Imports AccesoLocalDB
Imports System.ServiceModel
Imports Newtonsoft.Json

Partial Class frmTiendaVirtualProductos
    Inherits System.Windows.Forms.Form

#Region "Funciones Compartidas"

#End Region

#Region "Funciones Locales"
    ''' <summary>
    ''' Returns True once the category is registered in PV; returns False when registration is
    ''' refused or a handled service error occurs. When ValidarCombos fails, control leaves the Try
    ''' without a Return, so the function yields the Boolean default, False. Any exception other
    ''' than the three caught types propagates to the caller.
    ''' </summary>
    Private Function PasarCategoriaReservadaAPV(ByVal nuevoCategoria As DatosCategoriaTienda) As Boolean
        Dim wcf = FentabexToolsServiceClientInstance.Instancia
        Try
            ' A blank code gets a code derived from the virtual id, e.g. id_categoria_virtual 42
            ' gives "CATV-42". VB string equality also treats Nothing as "", so a Nothing code
            ' takes this branch too.
            If nuevoCategoria.codigo_categoria_origen = "" Then
                Dim codigo_Categoria = "CATV-" & nuevoCategoria.id_categoria_virtual.ToString()
                nuevoCategoria.codigo_categoria_origen = codigo_Categoria
            End If
            ' This changes the caller's object, since a class instance is passed. It is set before
            ' the service calls so the link call sends it as True.
            nuevoCategoria.sincronizado = True
            Dim client = FentabexToolsServiceClientInstance.Instancia
            If ValidarCombos() Then
                ' If the service refuses the category, no store link is written.
                If Not client.ProcesoCategoria(id_cliente_ws, nuevoCategoria.codigo_categoria_origen, nuevoCategoria.nombre, "0", "Categoria Migrada de Tienda", "1", Usuario, ZonaHoraria) Then
                    Return False
                Else
                    ' The return value of this link call is not checked, so the function still
                    ' reports True.
                    client.ProcesoTiendaVirtualCategorias(id_cliente_ws, nuevoCategoria.codigo_categoria_origen, nuevoCategoria.nom_localizacion_virtual, nuevoCategoria.nom_localizacion_origen, nuevoCategoria.sincronizado, nuevoCategoria.nombre, nuevoCategoria.id_categoria_virtual, Usuario, ZonaHoraria)
                End If
                Return True
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            ' Aborts the channel taken at the start so the faulted connection is not reused; the
            ' same step follows each caught error type.
            wcf.Abort()
            Return False
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            wcf.Abort()
            Return False
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " & "commProblem")
            wcf.Abort()
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Enter in the product filter box runs the same search as the search button.
    ''' </summary>
    Private Sub filterProductosPV_KeyDown(sender As Object, e As KeyEventArgs) Handles filterProductosPV.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                btn_buscarprod_Click(sender, e)
                Exit Select
        End Select
    End Sub

    Private Sub btnDevolverUnidadCliente_Click(sender As Object, e As EventArgs) Handles btnDevolverUnidadCliente.Click
        ' Yes runs the batch, Cancel shows a notice, and No closes the prompt without any message.
        Dim resp = MsgBox("Este proceso guarda los clientes reservados de la tienda en la lista de clientes de PV. ¿Desea continuar?", MsgBoxStyle.YesNoCancel, "Guardar clientes en PV")
        If resp = MsgBoxResult.Yes Then
            If ValidarCombos() Then
                ' At least one customer row must be checked, or only a warning is shown.
                If TotalCheckedCheckBoxesClientesTienda > 0 Then

                    Dim Client = FentabexToolsServiceClientInstance.Instancia
                    Client.SelectDatosTiendaVirtualPorNombreVirtual(id_cliente_ws, cbxTiendaDestino.Text)
                    Dim msgLoteError = ""

                    For Each Fila As DataGridViewRow In DGVClientesTienda.Rows
                        ' CBool of an empty (Nothing) cell value is False, so a row whose box was
                        ' never touched is skipped.
                        If CBool(CType(Fila.Cells("checkClienteTienda"), DataGridViewCheckBoxCell).Value) = True Then
                            With Fila


                                ' Each listed column must hold a value, because ToString on a
                                ' Nothing value throws. id_cliente_virtual must parse as an
                                ' integer, or Convert.ToInt32 throws. empresa is always sent
                                ' blank.
                                Dim nuevoCliente As New DatosClienteTienda With {
                                        .identificacion_cliente = Fila.Cells("identificacion_cliente_origen").Value.ToString(),
                                        .id_cliente_ws = id_cliente_ws,
                                        .nombre = Fila.Cells("nombre").Value.ToString(),
                                        .apellido = Fila.Cells("apellido").Value.ToString(),
                                        .contrasena = Fila.Cells("contrasena_tienda").Value.ToString(),
                                        .nom_localizacion_origen = cbxLocalizacion.Text,
                                        .nom_localizacion_virtual = cbxTiendaDestino.Text,
                                         .empresa = "",
                                        .email = Fila.Cells("email").Value.ToString(),
                                        .telefono = Fila.Cells("telefono").Value.ToString(),
                                        .pais = Fila.Cells("pais").Value.ToString(),
                                        .codigo_postal = Fila.Cells("codigo_postal").Value.ToString(),
                                        .ciudad = Fila.Cells("ciudad").Value.ToString(),
                                        .estado = Fila.Cells("estado").Value.ToString(),
                                        .direccion = Fila.Cells("direccion").Value.ToString(),
                                        .Usuario = Usuario,
                                        .ZonaHoraria = ZonaHoraria,
                                        .id_cliente_virtual = Convert.ToInt32(Fila.Cells("id_cliente_virtual").Value.ToString())
                                    }


                                '============================== Pasándolo a PV ==============================================================
                                Dim frmVerCliente As frmVerClientesES
                                ' Yields a loaded customer form, or Nothing after a handled
                                ' service error or a failed combo check.
                                frmVerCliente = PasarClienteReservadoAPV(nuevoCliente)
                                ' Both a missing form and an unsaved form count as a failure, and
                                ' this customer's reservation is left unchanged.
                                If frmVerCliente Is Nothing OrElse frmVerCliente.guardadoCorrectamente = False Then
                                    msgLoteError = msgLoteError & String.Format("El CLIENTE {0} no se pudo Guardar en PV.", nuevoCliente.nombre & " " & nuevoCliente.apellido)
                                Else
                                    ' Most values come from the form's text boxes, not from the
                                    ' grid row; only the virtual id, email and password come from
                                    ' nuevoCliente. Any reply other than the exact success text
                                    ' counts as a failure.
                                    If Client.ProcesoTiendaVirtualClientes(id_cliente_ws, nuevoCliente.nom_localizacion_virtual, nuevoCliente.nom_localizacion_origen, frmVerCliente.txtNumIdentificacion.Text, nuevoCliente.id_cliente_virtual, frmVerCliente.txtNomCliente.Text, frmVerCliente.txtapellido.Text, frmVerCliente.txtnombreComercial.Text, nuevoCliente.email, nuevoCliente.contrasena, frmVerCliente.tbxBillingTelefono.Text, frmVerCliente.tbxShippingPais.Text, frmVerCliente.tbxShippingCodPostal.Text, frmVerCliente.tbxShippingDir1.Text, frmVerCliente.tbxShippingCiudad.Text, frmVerCliente.tbxShippingEstado.Text, True, Usuario, ZonaHoraria) <> "Transacción Exitosa DB" Then
                                        msgLoteError = msgLoteError & String.Format("El CLIENTE {0} no se pudo actualizar en la reserva.", nuevoCliente.nombre & " " & nuevoCliente.apellido)
                                    End If
                                End If
                                ' Each row's form is disposed here so one form does not live on
                                ' per processed customer.
                                If frmVerCliente IsNot Nothing Then frmVerCliente.Dispose()
                            End With
                        End If

                    Next
                    ' Errors from the whole batch are shown once, after every checked row has been
                    ' tried.
                    If msgLoteError <> "" Then
                        MsgBox(msgLoteError, MsgBoxStyle.OkOnly, "Guardar clientes de la tienda")
                    End If
                    ' Both lists are reloaded even when some customers failed, so the grids show
                    ' the current state.
                    TraerProductosReservadosOSincronizados()
                    CargarClientesPV()
                Else
                    MsgBox("Para guardar los clientes en PV debe seleccionar al menos 1 cliente de la grilla.", MsgBoxStyle.OkOnly, "Guardar clientes de la tienda")
                End If  'Cerrar if total check
            End If  'Cerrar if combos

        ElseIf resp = MsgBoxResult.Cancel Then
            MsgBox("Operación cancelada")
        End If
    End Sub
    ''' <summary>
    ''' Returns a new customer form filled with the store's data; the caller owns it and must
    ''' dispose it. Returns Nothing after a handled service error, and also when ValidarCombos
    ''' fails, because control then leaves the Try with no Return. Unlike the category path, these
    ''' handlers do not abort the channel.
    ''' </summary>
    Private Function PasarClienteReservadoAPV(ByVal nuevoCliente As DatosClienteTienda) As frmVerClientesES
        Dim wcf = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim client = FentabexToolsServiceClientInstance.Instancia
            If ValidarCombos() Then
                '============================== Pasándolo a PV ==============================================================
                'Hacer llamado a webservice para traer todos los datos tanto de billing como de shipping del cliente
                Dim infoClienteTienda = wcf.TiendaVirtualGetCliente(id_cliente_ws, cbxTiendaDestino.Text, nuevoCliente.id_cliente_virtual)
                Dim frmVerCliente As New frmVerClientesES
                frmVerCliente.volverListadoClientes = False
                ' Grid values fill the identity fields, while the service record fills the billing
                ' and shipping blocks. The ToString on billing.email throws if the service sends
                ' no email.
                With infoClienteTienda
                    'ID numero de identificación nombre apellido empresa funcion
                    frmVerCliente.CargarEditarDesdeTiendaVirtual(nuevoCliente.id_cliente_virtual, CStr(cbxTiendaDestino.SelectedValue), nuevoCliente.nombre, nuevoCliente.apellido, nuevoCliente.empresa, nuevoCliente.identificacion_cliente, "01", "1", nuevoCliente.email, nuevoCliente.telefono, .billing.first_name, .billing.last_name, .billing.company, .billing.address_1, .billing.address_2, .billing.city, .billing.state, .billing.postcode, .billing.country, .billing.email.ToString, .billing.phone, .shipping.first_name, .shipping.last_name, .shipping.company, .shipping.address_1, .shipping.address_2, .shipping.city, .shipping.state, .shipping.postcode, .shipping.country)
                End With
                Return frmVerCliente
                '============================================================================================================
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Return Nothing
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Return Nothing
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " & "commProblem")
            Return Nothing
        End Try

    End Function

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

    End Sub

    ''' <summary>
    ''' Enter in the customer filter box calls the same search handler as the product filter.
    ''' </summary>
    Private Sub filterClientesPV_KeyDown(sender As Object, e As KeyEventArgs) Handles filterClientesPV.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                btn_buscarprod_Click(sender, e)
                Exit Select
        End Select
    End Sub

#End Region


End Class

''' <summary>
''' Carries a store product's prices, stock flags, image and category link, plus the user and time
''' zone sent with service calls.
''' </summary>
Public Class DatosProductoTienda
    'Datos de relación con WS
    Public id As Integer
    Public nombre As String
    Public id_cliente_ws As Integer
    Public codigo_producto_origen As String
    Public nom_localizacion_virtual As String
    Public nom_localizacion_origen As String
    Public cantidad As Integer
    Public sincronizado As Boolean
    Public id_producto_virtual As Integer
    Public precio_tienda_virtual As Decimal
    Public precio_tienda_rebajado As Decimal
    Public precio_origen As Decimal
    Public precio_origen_rebajado As Decimal
    Public tipo_cambio_aplicado As Decimal
    Public tipo_cambio_referencia As Decimal
    Public imagen_url As String
    Public id_imagen_virtual As Integer
    Public descripcion As String
    Public descripcion_corta As String
    ''' <summary>
    ''' Holds one origin category code only.
    ''' </summary>
    Public codigo_categoria_origen As String 'Para 1 categoria
    Public visibilidad As Boolean
    Public gestionarstock As Boolean
    Public enstock As Boolean
    Public tipo_producto As String
    'End Datos login
    Public Usuario As String
    Public ZonaHoraria As String

End Class
''' <summary>
''' Carries a category between the store and PV; PasarCategoriaReservadaAPV fills
''' codigo_categoria_origen when it is blank and sets sincronizado.
''' </summary>
Public Class DatosCategoriaTienda
    'Datos de relación con WS
    Public nombre As String
    Public id_cliente_ws As Integer
    Public codigo_categoria_origen As String
    Public nom_localizacion_virtual As String
    Public nom_localizacion_origen As String
    Public sincronizado As Boolean
    Public id_categoria_virtual As Integer

    'End Datos login
    Public Usuario As String
    Public ZonaHoraria As String

End Class
''' <summary>
''' Holds one reserved customer built from a grid row; the values actually sent back to the service
''' mostly come from the loaded customer form.
''' </summary>
Public Class DatosClienteTienda
    'Datos de relación con WS
    Public id_cliente_ws As Integer
    Public nom_localizacion_virtual As String
    Public nom_localizacion_origen As String
    Public identificacion_cliente As String
    Public id_cliente_virtual As Integer
    Public nombre As String
    Public apellido As String
    Public empresa As String
    Public email As String
    Public contrasena As String
    Public telefono As String
    Public pais As String
    Public codigo_postal As String
    Public direccion As String
    Public ciudad As String
    Public estado As String
    Public sincronizado As Boolean
    'End Datos login
    Public Usuario As String
    Public ZonaHoraria As String

End Class
''' <summary>
''' Filter flags for the reserved-item lists; each starts as False, so no filter is active until one
''' is set.
''' </summary>
Public Class Filtros
    Public ReservadosNoExistentesPV As Boolean = False
    Public ReservadosNoSincronizadosEnTienda As Boolean = False
    Public ReservadosSincronizadosEnTienda As Boolean = False
    Public NoReservados As Boolean = False
    Public SoloOrigen As Boolean = False
End Class
