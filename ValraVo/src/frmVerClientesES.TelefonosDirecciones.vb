' Looks up a client in the registry service by identification number, then validates, saves and
' lists that client's phones and addresses through the service client returned by
' FentabexToolsServiceClientInstance. Pressing Enter in the identification box starts the lookup.
' Each save button runs a validator that sets shared form fields (a flag and a message), and the
' handler reads them right after. After a successful save, the inputs are reset and the matching
' grid is reloaded from the service. Double-clicking a grid row copies its values back into the
' inputs. CargarEditar fills the whole form for an existing client and then calls every loader.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Partial Public Class frmVerClientesES
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Searches with search type 0, which the inline comment calls search by identification number.
    ''' The first row of the first table decides which fields are filled, based on its
    ''' tipo_identificacion code.
    ''' </summary>
    Private Sub traerClientesPadron()

        Dim ClientProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' Only these three WCF exception types are handled here. In each case a message is shown,
        ' the form is hidden and the proxy is aborted. Any other exception goes up to the caller.
        Try

            Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()

            Dim datasetB As New DataSet
            Dim tipobusqueda As Integer
            Dim valor As String

            'Buscar por numero identificacion
            tipobusqueda = 0
            valor = txtNumIdentificacion.Text

            datasetB = client.CargarClientesPADRON(tipobusqueda, valor.ToString)


            ' An empty result clears the client fields and moves focus to the type combo, so the
            ' user can type the data by hand.
            If datasetB.Tables(0).Rows.Count = 0 Then

                MsgBox("Información del cliente no dispobible, Complete los datos de forma manual")
                limpiarCliente()
                drpTipoIdentifica.Focus()

            Else

                ' The three code checks are separate If blocks, not ElseIf, but only one can match
                ' a single value. A code other than "03", "02" or "01" leaves all fields
                ' unchanged.
                If datasetB.Tables(0).Rows(0).Item("tipo_identificacion").ToString() = "03" Then
                    drpTipoIdentifica.SelectedValue = datasetB.Tables(0).Rows(0).Item("tipo_identificacion").ToString()
                    txtNomCliente.Text = datasetB.Tables(0).Rows(0).Item("nom_nombre").ToString()
                    ' The two surnames are joined with one space. A missing second surname gives a
                    ' trailing space, for example "Mora ".
                    txtapellido.Text = datasetB.Tables(0).Rows(0).Item("nom_primer_apellido").ToString() + " " + datasetB.Tables(0).Rows(0).Item("nom_segundo_apellido").ToString()
                    txtnombreComercial.Focus()
                End If

                ' For this code there are no surnames, so the surname box gets "." and the
                ' commercial name copies the name. Focus is not moved here, unlike in the other
                ' two branches.
                If datasetB.Tables(0).Rows(0).Item("tipo_identificacion").ToString() = "02" Then
                    drpTipoIdentifica.SelectedValue = datasetB.Tables(0).Rows(0).Item("tipo_identificacion").ToString()
                    txtNomCliente.Text = datasetB.Tables(0).Rows(0).Item("nom_nombre").ToString()
                    txtapellido.Text = "."
                    txtnombreComercial.Text = datasetB.Tables(0).Rows(0).Item("nom_nombre").ToString()

                End If

                If datasetB.Tables(0).Rows(0).Item("tipo_identificacion").ToString() = "01" Then
                    drpTipoIdentifica.SelectedValue = datasetB.Tables(0).Rows(0).Item("tipo_identificacion").ToString()
                    txtNomCliente.Text = datasetB.Tables(0).Rows(0).Item("nom_nombre").ToString()
                    txtapellido.Text = datasetB.Tables(0).Rows(0).Item("nom_primer_apellido").ToString() + " " + datasetB.Tables(0).Rows(0).Item("nom_segundo_apellido").ToString()
                    txtnombreComercial.Focus()
                End If

            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********
        End Try

    End Sub

    ''' <summary>
    ''' Resets the combo to "0", the same value the validators treat as nothing selected.
    ''' </summary>
    Private Sub limpiarCliente()

        drpTipoIdentifica.SelectedValue = "0"
        txtNomCliente.Text = ""
        txtapellido.Text = ""
        txtnombreComercial.Text = ""

    End Sub

    Private Sub txtNumIdentificacion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumIdentificacion.KeyPress
        ' Character code 13 is the Enter key. Other keys pass through to the text box unchanged.
        If Asc(e.KeyChar) = 13 Then
            traerClientesPadron()
        End If
    End Sub

#Region "Parte para procesar telefonos "

    ''' <summary>
    ''' Every check that fails overwrites the message, so the last failing check wins. Example: with
    ''' the number empty and the type at 0, the user sees the type message, not the number message.
    ''' The country-code message beats both.
    ''' </summary>
    Private Sub ValidarCamposTelefono()
        validacionTelefono = True
        RspuestaValidacionTelefono = ""


        ' The comparison runs inside Trim. The If tests the Boolean result of that comparison, so
        ' a box that holds only spaces is not treated as empty.
        If Trim(txtTelefono.Text = "") Then
            validacionTelefono = False
            RspuestaValidacionTelefono = "Seleccionar un numero de teléfono"
        End If

        'Validacion para el telefono tipo
        If Trim(drpTelefono.SelectedValue.ToString = 0) Then
            validacionTelefono = False
            RspuestaValidacionTelefono = "Seleccionar un Tipo de Teléfono"
        End If

        'Validacion para el telefono pais
        If Trim(drpPaisTelefono.SelectedValue.ToString = 0) Then
            validacionTelefono = False
            RspuestaValidacionTelefono = "Seleccionar un Codigo Pais"
        End If

    End Sub

    ''' <summary>
    ''' Validation happens inside the Try, so a validator exception of a type not listed in the
    ''' catches is not handled here.
    ''' </summary>
    Private Sub btnProcesarTelefonos_Click(sender As Object, e As EventArgs) Handles btnProcesarTelefonos.Click


        Dim ClientProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()

            ValidarCamposTelefono()
            If validacionTelefono = False Then
                MsgBox(RspuestaValidacionTelefono)
            Else

                Dim resp As Boolean
                ' The combo values are passed as they are, while the principal flag is passed as
                ' the checkbox CheckState. "N" is the same literal that the address save and the
                ' address loader pass.
                resp = client.Procesotelefonos(VariablesLocales.id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text, drpTelefono.SelectedValue, drpPaisTelefono.SelectedValue, txtTelefono.Text, ind_telPrincipal.CheckState, "N", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                ' A False reply from the service closes the whole form, not just this panel.
                If resp = False Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                Else

                    ' The inputs are reset only after the service confirms the save, so a failed
                    ' save never clears what the user typed.
                    txtTelefono.Text = ""
                    ind_telPrincipal.Checked = False
                    drpPaisTelefono.SelectedValue = 0
                    drpTelefono.SelectedValue = 0

                    ' The grid is reloaded from the service instead of adding the row locally, so
                    ' it shows exactly what was stored.
                    CargartelefonosClientes(VariablesLocales.id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text, "N")

                End If

            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********
        End Try

    End Sub

    ''' <summary>
    ''' Public, so the save handler and CargarEditar both refresh the phone grid through this one
    ''' method. The caller passes pEsClienteFentabex, which lets callers choose the flag.
    ''' </summary>
    Public Sub CargartelefonosClientes(id_cliente_ws As Integer, id_tipo_identificacion As String, identificacion_cliente As String, pEsClienteFentabex As String)

        Dim ClientProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim conexionWCF As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()

            Dim datasetB As New DataSet

            ' The grid is bound straight to the first returned table. That table's column order
            ' fixes the cell indexes read on double-click.
            datasetB = conexionWCF.SelecttelefonosClientes(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex)

            'Carga telefonos clientes
            DGVTelefonos.DataSource = datasetB.Tables(0)

            DGVTelefonos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVTelefonos.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' The two colors come from VariablesLocales, so every grid that uses them shares the
            ' same striping.
            DGVTelefonos.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVTelefonos.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********
        End Try

    End Sub

    ''' <summary>
    ''' Copies the clicked row back into the editing inputs, so a second save resubmits it through
    ''' the same path. The row is taken from CurrentCell, not from the event arguments.
    ''' </summary>
    Private Sub DGVTelefonos_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVTelefonos.CellContentDoubleClick
        If DGVTelefonos.RowCount <> 0 Then
            Dim miRow As Integer
            miRow = DGVTelefonos.CurrentCell.RowIndex
            Dim filaSelec As DataGridViewRow = DGVTelefonos.Rows(miRow)
            ' Cell positions follow the service table: 0 type, 1 country, 2 number, 3 principal
            ' flag. CBool fails if cell 3 holds a value that cannot convert to Boolean.
            txtTelefono.Text = filaSelec.Cells(2).Value
            ind_telPrincipal.Checked = CBool(filaSelec.Cells(3).Value)
            drpPaisTelefono.SelectedValue = filaSelec.Cells(1).Value
            drpTelefono.SelectedValue = filaSelec.Cells(0).Value

        End If

    End Sub

#End Region

#Region "Parte para procesar direcciones "

    ''' <summary>
    ''' As with phones, the last failing check sets the message. Province is checked last, so an
    ''' empty province hides every other address message.
    ''' </summary>
    Private Sub ValidarCamposDirecciones()
        validacionDirecciones = True
        ' This line clears the phone message, not the address one. The address message keeps its
        ' old text until a failing check overwrites it. The handler shows it only when the flag is
        ' False, and a check must have failed for that.
        RspuestaValidacionTelefono = ""


        'Validacion para las sennas
        If Trim(txtsennas.Text = "") Then
            validacionDirecciones = False
            RspuestaValidacionDirecciones = "Seleccionar señas para la dirección"
        End If

        'Validacion para barrios 
        If Trim(drpBarrios.SelectedValue.ToString = 0) Then
            validacionDirecciones = False
            RspuestaValidacionDirecciones = "Seleccionar un Barrio"
        End If

        'Validacion para el distrito
        If Trim(drpDistritos.SelectedValue.ToString = 0) Then
            validacionDirecciones = False
            RspuestaValidacionDirecciones = "Seleccionar un Distrito"
        End If

        'Validacion para canton 
        If Trim(drpCanton.SelectedValue.ToString = 0) Then
            validacionDirecciones = False
            RspuestaValidacionDirecciones = "Seleccionar un Cantón"
        End If

        'Validacion para la provincia
        If Trim(drpProvincias.SelectedValue.ToString = 0) Then
            validacionDirecciones = False
            RspuestaValidacionDirecciones = "Seleccionar una Provincia"
        End If

    End Sub

    ''' <summary>
    ''' Unlike the phone loader, the "N" flag is fixed here and not taken from the caller.
    ''' </summary>
    Public Sub CargarDireccionesClientes(id_cliente_ws As Integer, id_tipo_identificacion As String, identificacion_cliente As String)

        Dim ClientProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim conexionWCF As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()

            Dim datasetB As New DataSet

            ' The returned table's column order gives the cell indexes that
            ' DGVDirecciones_CellContentDoubleClick reads.
            datasetB = conexionWCF.SelectDireccionesClientes(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, "N")

            'Carga Direccion clientes
            DGVDirecciones.DataSource = datasetB.Tables(0)

            DGVDirecciones.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVDirecciones.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVDirecciones.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVDirecciones.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same validate, save, reset and reload order as the phone handler, but for the
    ''' four location combos, the señas text and the principal checkbox.
    ''' </summary>
    Private Sub btnprocedirecciones_Click(sender As Object, e As EventArgs) Handles btnprocedirecciones.Click


        Dim ClientProxy As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim client As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()

            ValidarCamposDirecciones()
            If validacionDirecciones = False Then
                MsgBox(RspuestaValidacionDirecciones)
            Else

                Dim resp As Boolean
                ' The location ids go from outer to inner: province, canton, district,
                ' neighbourhood. After them come the señas text and the principal CheckState.
                resp = client.Procesodirecciones(VariablesLocales.id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text, drpProvincias.SelectedValue, drpCanton.SelectedValue, drpDistritos.SelectedValue, drpBarrios.SelectedValue, txtsennas.Text, CkbDireccPrincipal.CheckState, "N", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                If resp = False Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                Else

                    txtsennas.Text = ""
                    CkbDireccPrincipal.Checked = False
                    ' The combos are reset to 0, the value the validator treats as nothing
                    ' selected, so the next save needs a fresh choice.
                    drpBarrios.SelectedValue = 0
                    drpDistritos.SelectedValue = 0
                    drpCanton.SelectedValue = 0
                    drpProvincias.SelectedValue = 0

                    CargarDireccionesClientes(VariablesLocales.id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text)

                End If
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ClientProxy.Abort()
            'conexion No forzar a cerrar la comunicasion con el Servicio *********
        End Try

    End Sub

    ''' <summary>
    ''' The location combos cascade, so each child combo is refilled from its parent's value before
    ''' the child value is set. Setting a value before its list is loaded would find no matching
    ''' item.
    ''' </summary>
    Private Sub DGVDirecciones_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVDirecciones.CellContentDoubleClick
        If DGVDirecciones.RowCount <> 0 Then
            Dim miRow As Integer
            miRow = DGVDirecciones.CurrentCell.RowIndex
            Dim filaSelec As DataGridViewRow = DGVDirecciones.Rows(miRow)

            ' Column layout read here: 0 province, 2 canton, 4 district, 6 neighbourhood, 8 señas,
            ' 9 principal flag. The odd columns are not read.
            txtsennas.Text = filaSelec.Cells(8).Value

            CkbDireccPrincipal.Checked = CBool(filaSelec.Cells(9).Value)

            'cargar la provincia 
            drpProvincias.SelectedValue = filaSelec.Cells(0).Value

            'cargar el canton
            CargarComboCantones(drpProvincias.SelectedValue)
            ' Works only because CargarComboCantones has just filled the list for the province
            ' chosen above.
            drpCanton.SelectedValue = filaSelec.Cells(2).Value

            'Cargar el distrito 
            CargarComboDistritos(drpProvincias.SelectedValue, drpCanton.SelectedValue)
            drpDistritos.SelectedValue = filaSelec.Cells(4).Value

            'cargar barrios 
            CargarComboBarrios(drpProvincias.SelectedValue, drpCanton.SelectedValue, drpDistritos.SelectedValue)
            ' This uses the three parent values that were just restored, so the neighbourhood list
            ' matches the row being edited.
            drpBarrios.SelectedValue = filaSelec.Cells(6).Value

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Fills the form for an existing client and then loads phones, addresses, emails, account
    ''' state and default price. frmEditar is set only at the end, so it stays unset if any earlier
    ''' step throws.
    ''' </summary>
    Public Sub CargarEditar(vtxtNomCliente As String, vtxtapellido As String, vnombreComercial As String, vtxtNumIdentificacion As String, vdrpTipoIdentifica As String, vCkbIndActivoCliente As String, pEsClienteFentabex As String, descFijo As String, correosCopia As String, limiteCredito As String, creditoActivo As Boolean, montoUtilizadoCredito As String, correoValidado As Boolean, id_tienda_virtual As Integer, nom_localizacion_virtual As String, precio_venta_default As String)

        txtNomCliente.Text = vtxtNomCliente.ToString
        txtapellido.Text = vtxtapellido.ToString
        txtnombreComercial.Text = vnombreComercial.ToString
        ' The type combo is filled before its SelectedValue is set, so the value has an item to
        ' match.
        CargarComboTipoIdentificacion()
        drpTipoIdentifica.SelectedValue = vdrpTipoIdentifica.ToString
        txtNumIdentificacion.Text = vtxtNumIdentificacion.ToString
        CkbIndActivoCliente.CheckState = vCkbIndActivoCliente.ToString
        tbxCorreosCopia.Text = correosCopia
        tbxLimiteCredito.Text = limiteCredito

        lblIdTiendaVirtual.Text = id_tienda_virtual
        lblNombreLocVirtual.Text = nom_localizacion_virtual

        ' montoUtilizadoCredito must parse as a decimal, or Convert.ToDecimal throws here. "N2"
        ' formats with the current culture's separators and two decimal places.
        lblMontoUtilizado.Text = Convert.ToDecimal(montoUtilizadoCredito).ToString("N2")


        ' This service call is not inside a Try, so timeout or communication errors here go up to
        ' whoever called CargarEditar.
        Dim conexionWCF As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()
        Dim datasetTipoCambio As New Data.DataSet

        Dim codMonedaRegistro As String = VariablesLocales.MonedaGlobal.ToString
        Dim codMonedaResultado As Decimal

        datasetTipoCambio = conexionWCF.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, codMonedaRegistro.ToString)
        ' Only the first row's "tarifa" is used. An empty table throws when Rows(0) is read.
        codMonedaResultado = Convert.ToDecimal(datasetTipoCambio.Tables(0).Rows(0).Item("tarifa").ToString)


        lblTipoCambio.Text = codMonedaResultado.ToString

        Dim tipoNumCredito As Decimal = 0

        ' The limit is converted into the registry currency by multiplying by the rate. The amount
        ' used is then subtracted without conversion. Example: a limit of 1000 at a rate of 500
        ' shows 500,000.00. With 200000 used, the available amount is 300,000.00.
        If limiteCredito <> "" And Decimal.TryParse(limiteCredito, tipoNumCredito) Then
            lblLimiteCRC.Text = (Convert.ToDecimal(limiteCredito) * codMonedaResultado).ToString("N2")
            lblMontoDisponibleCredito.Text = ((Convert.ToDecimal(limiteCredito) * codMonedaResultado) - Convert.ToDecimal(montoUtilizadoCredito)).ToString("N2")
        Else
            lblMontoDisponibleCredito.Text = "-"
            lblLimiteCRC.Text = "-"
        End If

        ' IIf evaluates both branches, which is harmless here because both are constants.
        lblValidoCorreoCuentaCredito.Text = IIf(correoValidado, "SI", "NO")

        ' The button text shows the action the button will take, which is the opposite of the
        ' state shown in the label.
        If creditoActivo Then
            btnHabilitar.Text = "Deshabilitar"
            lblEstadoCredito.Text = "Habilitado"
        Else
            btnHabilitar.Text = "Habilitar"
            lblEstadoCredito.Text = "Deshabilitado"
        End If

        txt_desc.Text = descFijo.ToString

        ' The identification values passed here are the ones given to CargarEditar, not the
        ' current text box contents, though the two match at this point.
        CargartelefonosClientes(VariablesLocales.id_cliente_ws, vdrpTipoIdentifica.ToString, vtxtNumIdentificacion.ToString, pEsClienteFentabex)
        CargarDireccionesClientes(VariablesLocales.id_cliente_ws, vdrpTipoIdentifica.ToString, vtxtNumIdentificacion.ToString)
        CargarCorreosClientes(VariablesLocales.id_cliente_ws, vdrpTipoIdentifica.ToString, vtxtNumIdentificacion.ToString, pEsClienteFentabex)


        'Parte del estado de cuenta
        PrepararTabEstadoContable()
        CargarEstadoContableCliente(VariablesLocales.id_cliente_ws, vtxtNumIdentificacion)


        'Precio de venta 
        AsignarPrecioVentaDefault(precio_venta_default)


        ' Set last, so this is true only when every load above has completed.
        frmEditar = True

    End Sub

End Class
