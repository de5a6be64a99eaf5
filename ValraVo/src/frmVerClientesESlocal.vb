Imports AccesoLocalDB

''' <summary>
''' Local (offline) counterpart of frmVerClientesES: creates and edits a customer, its e-mails,
''' phones and addresses in the local database. The rows are left marked for synchronisation, so
''' "Sincronizar todo" sends them to the server later.
''' </summary>
Partial Public Class frmVerClientesESlocal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' False while the customer does not yet exist locally. CargarEditar or a successful save sets
    ''' it True. Load reads it only when the form is first shown, so CargarEditar must run before
    ''' Show for the form to open in edit mode.
    ''' </summary>
    Dim frmEditar As Boolean = False
    ''' <summary>
    ''' Written by ValidarCampos and read by btnprocesarGeneral_Click, which decides on this flag
    ''' rather than on the returned text.
    ''' </summary>
    Dim validacion As Boolean = True
    ''' <summary>
    ''' Set in Load from the company settings. When True, Salir does not require an address.
    ''' </summary>
    Dim guardarClienteSinDireccion As Boolean = False
    ''' <summary>
    ''' Set in Load from the company settings. When True, Salir does not require a phone.
    ''' </summary>
    Dim guardarClienteSinTelefono As Boolean = False
    ''' <summary>
    ''' Holds the result of the last save. It starts True and is overwritten by each click on
    ''' Procesar.
    ''' </summary>
    Public guardadoCorrectamente As Boolean = True
    ''' <summary>
    ''' When the caller sets it, Salir opens a new customer list after hiding this form.
    ''' </summary>
    Public volverListadoClientes As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs once, on first show, after the caller has or has not called CargarEditar.
    ''' </summary>
    Private Sub frmVerClientesESlocal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim local As New FentabexToolsServiceLocal()
        ' In edit mode CargarEditar has already loaded the identification combo and selected its
        ' value, so skipping the reload keeps that selection; a new customer starts active with
        ' price 1.
        If frmEditar = False Then
            CargarComboTipoIdentificacion()
            CkbIndActivoCliente.Checked = True
            AsignarPrecioVentaDefault("1")
        End If
        ' The province call cascades down to cantons, districts and barrios, so the whole address
        ' chain is filled here.
        CargarComboCodiPaisTel()
        CargarComboTiposTelefonos()
        CargarComboProvincias()
        ' Until the customer is saved the e-mail, phone and address tabs have no key to hang on.
        drpTipoIdentifica.Enabled = Not frmEditar
        ' Emails, phones and addresses are saved and read by type plus number, so these two stay
        ' locked once the customer exists.
        txtNumIdentificacion.Enabled = Not frmEditar
        tabCorreos.Enabled = frmEditar
        tabtelefono.Enabled = frmEditar
        tbdirecciones.Enabled = frmEditar

        ' The company settings were kept in memory at sign-in (table atributo / valor).
        guardarClienteSinDireccion = local.ObtenerValorConfiguracionClienteWs("GuardarClienteSinDireccion", ConfiguracionesClienteWS).ToUpper() = "TRUE"
        ' Only the text "true", in any case, relaxes a requirement; any other value keeps it.
        guardarClienteSinTelefono = local.ObtenerValorConfiguracionClienteWs("GuardarClienteSinTelefono", ConfiguracionesClienteWS).ToUpper() = "TRUE"

        ' Same rule as the online form: only the roles the company allows change the credit.
        chkCreditoActivo.Enabled = RolCambioCreditoCliente = "DUENO" And UsuarioRol = "01" Or RolCambioCreditoCliente = "ADMINDUENO" And (UsuarioRol = "01" Or UsuarioRol = "02") Or RolCambioCreditoCliente = "TODOS"
        ' The limit can be edited only by the same roles that can toggle the credit.
        tbxLimiteCredito.Enabled = chkCreditoActivo.Enabled
        ' Shows the currency for the credit amounts.
        lblMonedaGlobal.Text = MonedaGlobal.ToString
    End Sub

    ''' <summary>
    ''' The minimum data is checked only when an identification has been typed; with an empty one
    ''' the form just hides. Every missing item shows its own message, and any of them keeps the
    ''' form open.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Dim errorProducido As Boolean = False

        ' An e-mail is always required, while an address and a phone can each be waived by the
        ' settings loaded in Load.
        If DGVCorreos.Rows.Count = 0 And txtNumIdentificacion.Text <> "" Then
            errorProducido = True
            MessageBox.Show("ES REQUISITO MINIMO UN CORREO ELECTRONICO DEL CLIENTE A FACTURAR.", "Atención Requisito de Hacienda", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        If DGVDirecciones.Rows.Count = 0 And txtNumIdentificacion.Text <> "" And guardarClienteSinDireccion = False Then
            errorProducido = True
            MessageBox.Show("ES REQUISITO MINIMO UNA DIRRECCION DEL CLIENTE A FACTURAR", "Atención Requisito de Hacienda", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        If DGVTelefonos.Rows.Count = 0 And txtNumIdentificacion.Text <> "" And guardarClienteSinTelefono = False Then
            errorProducido = True
            MessageBox.Show("ES REQUISITO MINIMO UN TELEFONO DEL CLIENTE A FACTURAR", "Atención Requisito de Hacienda", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If errorProducido = False Then
            ' Hide keeps this instance alive, so the caller can still read guardadoCorrectamente.
            Me.Hide()
            ' Back to a fresh list, which reloads the customers with this one's changes.
            If volverListadoClientes Then
                Dim f As New frmVerClienteslocales
                f.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds a catalogue of the local database to a combo. False when the local database fails.
    ''' </summary>
    Private Function CargarCombo(combo As ComboBox, datos As Func(Of DataSet), display As String, valor As String) As Boolean
        ' The query runs inside the delegate, so a local database error is caught here. Only
        ' DbException is handled; other exceptions reach the caller. The False result stops the
        ' province cascade.
        Try
            combo.DataSource = datos().Tables(0)
            combo.DisplayMember = display
            combo.ValueMember = valor
            Return True
        Catch ex As System.Data.Common.DbException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con la Base de Datos local : " + ex.Message)
            Return False
        End Try
    End Function

    Sub CargarComboTipoIdentificacion()
        ' Each loader builds its own local service instance inside the delegate.
        CargarCombo(drpTipoIdentifica, Function() New FentabexToolsServiceLocal().SelectTipoIdentificacion(), "tipo_identificacion", "id_tipo_identificacion")
    End Sub

    Sub CargarComboCodiPaisTel()
        CargarCombo(drpPaisTelefono, Function() New FentabexToolsServiceLocal().SelectPaises(), "nombre_pais", "id_pais")
    End Sub

    Sub CargarComboTiposTelefonos()
        CargarCombo(drpTelefono, Function() New FentabexToolsServiceLocal().SelectTiposTelefono(), "descripcion_tipo_telefono", "id_tipo_telefono")
    End Sub

    Sub CargarComboProvincias()
        ' Each level loads its children for its first item, which is the selected one after
        ' binding. If a level fails or is empty, the levels below it keep their previous contents.
        If CargarCombo(drpProvincias, Function() New FentabexToolsServiceLocal().SelectProvincias(), "nombre_provincia", "id_provincia") AndAlso drpProvincias.Items.Count <> 0 Then
            CargarComboCantones(drpProvincias.SelectedValue.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Called both by the cascade and by the address double-click, which then selects a specific
    ''' canton.
    ''' </summary>
    Sub CargarComboCantones(id_provincia As String)
        If CargarCombo(drpCanton, Function() New FentabexToolsServiceLocal().SelectCantones(id_provincia), "nombre_canton", "id_canton") AndAlso drpCanton.Items.Count <> 0 Then
            CargarComboDistritos(id_provincia, drpCanton.SelectedValue.ToString)
        End If
    End Sub

    Sub CargarComboDistritos(id_provincia As String, id_canton As String)
        If CargarCombo(drpDistritos, Function() New FentabexToolsServiceLocal().SelectDistritos(id_provincia, id_canton), "nombre_distrito", "id_distrito") AndAlso drpDistritos.Items.Count <> 0 Then
            CargarComboBarrios(id_provincia, id_canton, drpDistritos.SelectedValue.ToString)
        End If
    End Sub

    Sub CargarComboBarrios(id_provincia As String, id_canton As String, id_distrito As String)
        CargarCombo(drpBarrios, Function() New FentabexToolsServiceLocal().SelectBarrios(id_provincia, id_canton, id_distrito), "nombre_barrio", "id_barrio")
    End Sub

    Private Sub drpProvincias_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles drpProvincias.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only on user changes, not when SelectedValue is set in
        ' code, so the chain reloads just on real picks.
        CargarComboCantones(drpProvincias.SelectedValue.ToString)
    End Sub

    Private Sub drpCanton_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles drpCanton.SelectionChangeCommitted
        ' Reads the province from its combo, so it relies on the province and canton combos being
        ' in step.
        CargarComboDistritos(drpProvincias.SelectedValue.ToString, drpCanton.SelectedValue.ToString)
    End Sub

    Private Sub drpDistritos_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles drpDistritos.SelectionChangeCommitted
        CargarComboBarrios(drpProvincias.SelectedValue.ToString, drpCanton.SelectedValue.ToString, drpDistritos.SelectedValue.ToString)
    End Sub

    ''' <summary>
    ''' Checks only the matching box; any value other than "2" or "3", including empty, falls to
    ''' price 1.
    ''' </summary>
    Private Sub AsignarPrecioVentaDefault(precio As String)
        Select Case precio
            Case "2"
                chkPrecioVenta2.Checked = True
            Case "3"
                chkPrecioVenta3.Checked = True
            Case Else
                chkPrecioVenta1.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' When several boxes are checked, 2 wins over 3. With none checked the result is "1".
    ''' </summary>
    Private Function ObtenerPrecioVentaDefault() As String
        If chkPrecioVenta2.Checked Then Return "2"
        If chkPrecioVenta3.Checked Then Return "3"
        Return "1"
    End Function

    ''' <summary>
    ''' "" when the identification fits its type: "01" 9 digits, "02" 10, "03" 11 or 12, "04" 10.
    ''' </summary>
    Private Function ValidarIdentificacionCliente() As String
        ' For example, type "03" with 123456789012 (12 digits) passes, and type "01" with
        ' 1-2345-6789 fails the digits rule. A type outside the table only needs a non-empty
        ' number.
        Dim cedula As String = txtNumIdentificacion.Text.Trim()
        ' "0" stands for no selection, the same as an empty value on the next check.
        Dim tipo As String = If(drpTipoIdentifica.SelectedValue Is Nothing, "0", drpTipoIdentifica.SelectedValue.ToString())
        Dim largos As New Dictionary(Of String, Integer()) From {{"01", {9}}, {"02", {10}}, {"03", {11, 12}}, {"04", {10}}}

        ' Returns at the first problem, so at most one identification message is added.
        If tipo = "0" Or tipo = "" Then Return "Debe seleccionar el tipo de identificación." + Environment.NewLine
        If cedula = "" Then Return "Debe ingresar una identificación para el cliente." + Environment.NewLine
        If largos.ContainsKey(tipo) Then
            If Not cedula.All(AddressOf Char.IsDigit) Then Return "La identificación del cliente debe contener solo números y sin guiones." + Environment.NewLine
            If Not largos(tipo).Contains(cedula.Length) Then Return "La identificación del cliente debe contener " + String.Join(" o ", largos(tipo)) + " dígitos." + Environment.NewLine
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Collects every failure instead of stopping at the first. The header line is returned only
    ''' when validacion ends False.
    ''' </summary>
    Private Function ValidarCampos() As String
        Dim errores As New Text.StringBuilder
        errores.Append("No se puede guardar el registro. Se presentaron las siguientes inconsistencias:" + Environment.NewLine + Environment.NewLine)
        validacion = True

        If txtapellido.Text.Trim() = "" Then
            validacion = False
            errores.Append("Debe indicar el apellido para el cliente." + Environment.NewLine)
        End If
        If txtNomCliente.Text.Trim() = "" Then
            validacion = False
            errores.Append("Debe indicar el nombre para el cliente." + Environment.NewLine)
        End If

        Dim errorIdentificacion As String = ValidarIdentificacionCliente()
        If errorIdentificacion <> String.Empty Then
            validacion = False
            errores.Append(errorIdentificacion)
        End If

        Dim descuento As Decimal
        ' A blank discount is written back as "0" so the CDec in the save always gets a number.
        If txt_desc.Text.Trim() = "" Then txt_desc.Text = "0"
        ' For example, 12.5 passes while 150 and -1 fail. Parsing follows the current culture.
        If Not Decimal.TryParse(txt_desc.Text, descuento) OrElse descuento < 0 OrElse descuento > 100 Then
            validacion = False
            errores.Append("El Descuento debe ser un número entre 0 y 100." + Environment.NewLine)
        End If

        Dim limite As Decimal
        ' Blank becomes "0" as with the discount. There is no upper bound, only non-negative.
        If tbxLimiteCredito.Text.Trim() = "" Then tbxLimiteCredito.Text = "0"
        If Not Decimal.TryParse(tbxLimiteCredito.Text, limite) OrElse limite < 0 Then
            validacion = False
            errores.Append("El límite de crédito debe ser un número positivo." + Environment.NewLine)
        End If

        If tbxCorreosCopia.Text.Trim() <> "" Then
            If tbxCorreosCopia.Text.Split(","c).Any(Function(c) EmailAddressCheck(c.Trim()) = False) Then
                validacion = False
                errores.Append("Hay correo/s con formato inválido en los correos de copia." + Environment.NewLine)
            End If
        End If

        Return If(validacion, String.Empty, errores.ToString())
    End Function

    ''' <summary>
    ''' Validates, saves the customer locally and, on success, switches the form into edit mode.
    ''' </summary>
    Private Sub btnprocesarGeneral_Click(sender As Object, e As EventArgs) Handles btnprocesarGeneral.Click
        Dim validacionCampos As String = ValidarCampos()
        If validacion = False Then
            MessageBox.Show(validacionCampos, "Validación", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If txtnombreComercial.Text = "" Then
            ' For example, Ana and Mora give the commercial name "Ana Mora".
            txtnombreComercial.Text = txtNomCliente.Text + " " + txtapellido.Text
        End If

        Dim local As New FentabexToolsServiceLocal()
        ' CDec cannot fail here because ValidarCampos has just checked both fields. CheckState
        ' becomes "0" unchecked, "1" checked or "2" indeterminate. The customer key is the shared
        ' id_cliente_ws.
        guardadoCorrectamente = local.ProcesoClientesC(id_cliente_ws, txtNomCliente.Text, txtapellido.Text, txtnombreComercial.Text,
                                                       drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text.Trim(),
                                                       CInt(CkbIndActivoCliente.CheckState).ToString, CDec(txt_desc.Text), Usuario, ZonaHoraria,
                                                       tbxCorreosCopia.Text, CDec(tbxLimiteCredito.Text), chkCreditoActivo.Checked, ObtenerPrecioVentaDefault())
        If guardadoCorrectamente = False Then
            MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
        Else
            ' Same state Load sets for an existing customer: the detail tabs open and the
            ' identification locks, because the children hang on it.
            frmEditar = True
            tabCorreos.Enabled = True
            tabtelefono.Enabled = True
            tbdirecciones.Enabled = True
            drpTipoIdentifica.Enabled = False
            txtNumIdentificacion.Enabled = False
            MsgBox("MENSAJE: Procesado Exitosamente")
        End If
    End Sub

#Region "Correos, teléfonos y direcciones"

    Private Sub btnProcesarCorreo_Click(sender As Object, e As EventArgs) Handles btnProcesarCorreo.Click
        ' The address is checked before any database call; an invalid one leaves the fields as
        ' they are.
        If EmailAddressCheck(txtCorreo.Text.Trim()) = False Then
            MsgBox("Digite un correo válido para el cliente")
            Exit Sub
        End If
        Dim local As New FentabexToolsServiceLocal()
        ' The principal flag goes as "1" or "0", and the "N" flag is the same one used to reload
        ' the grid.
        If local.ProcesoCorreos(id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text,
                                txtCorreo.Text.Trim(), CInt(ind_correoP.CheckState).ToString, "N", Usuario, ZonaHoraria) = False Then
            MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
        Else
            ' Inputs are cleared only on success, so a failed save can be retried without
            ' retyping.
            txtCorreo.Text = ""
            ind_correoP.Checked = False
            CargarCorreosClientes(id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text, "N")
        End If
    End Sub

    Private Sub btnProcesarTelefonos_Click(sender As Object, e As EventArgs) Handles btnProcesarTelefonos.Click
        Dim telefono As Long
        ' Whole number only, so 8888-7777 is rejected.
        If Not Long.TryParse(txtTelefono.Text.Trim(), telefono) Then
            MsgBox("Seleccionar un numero de teléfono")
        ElseIf drpTelefono.SelectedValue Is Nothing OrElse drpTelefono.SelectedValue.ToString = "0" Then
            MsgBox("Seleccionar un Tipo de Teléfono")
        ElseIf drpPaisTelefono.SelectedValue Is Nothing OrElse drpPaisTelefono.SelectedValue.ToString = "0" Then
            MsgBox("Seleccionar un Codigo Pais")
        Else
            Dim local As New FentabexToolsServiceLocal()
            If local.Procesotelefonos(id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text, CInt(drpTelefono.SelectedValue),
                                      drpPaisTelefono.SelectedValue.ToString, telefono, CInt(ind_telPrincipal.CheckState).ToString, "N", Usuario, ZonaHoraria) = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
            Else
                txtTelefono.Text = ""
                ind_telPrincipal.Checked = False
                CargartelefonosClientes(id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text, "N")
            End If
        End If
    End Sub

    ''' <summary>
    ''' All four address levels must have a value, as the save needs the full chain.
    ''' </summary>
    Private Sub btnprocedirecciones_Click(sender As Object, e As EventArgs) Handles btnprocedirecciones.Click
        If txtsennas.Text.Trim() = "" Then
            MsgBox("Seleccionar señas para la dirección")
        ElseIf drpProvincias.SelectedValue Is Nothing Or drpCanton.SelectedValue Is Nothing Or drpDistritos.SelectedValue Is Nothing Or drpBarrios.SelectedValue Is Nothing Then
            MsgBox("Seleccionar provincia, cantón, distrito y barrio")
        Else
            Dim local As New FentabexToolsServiceLocal()
            ' The flag after the principal marker is fixed at "N", matching the local reads of
            ' this form.
            If local.Procesodirecciones(id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text, drpProvincias.SelectedValue.ToString,
                                        drpCanton.SelectedValue.ToString, drpDistritos.SelectedValue.ToString, drpBarrios.SelectedValue.ToString,
                                        txtsennas.Text.Trim(), CInt(CkbDireccPrincipal.CheckState).ToString, "N", Usuario, ZonaHoraria) = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
            Else
                txtsennas.Text = ""
                CkbDireccPrincipal.Checked = False
                CargarDireccionesClientes(id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds the first table of a local query to a grid with the usual colours.
    ''' </summary>
    Private Sub CargarGrid(grid As DataGridView, datos As Func(Of DataSet))
        ' As in CargarCombo, the query runs inside Try, and the styles are applied only when it
        ' succeeds.
        Try
            grid.DataSource = datos().Tables(0)
            grid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            grid.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            grid.RowsDefaultCellStyle.BackColor = colorDGPRI
            grid.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG
        Catch ex As System.Data.Common.DbException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con la Base de Datos local : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Public so a caller can refill the grid for any key, not only the one on the form.
    ''' </summary>
    Public Sub CargarCorreosClientes(id_cliente_ws As Integer, id_tipo_identificacion As String, identificacion_cliente As String, pEsClienteFentabex As String)
        CargarGrid(DGVCorreos, Function() New FentabexToolsServiceLocal().SelectCorreosClientes(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex))
    End Sub

    Public Sub CargartelefonosClientes(id_cliente_ws As Integer, id_tipo_identificacion As String, identificacion_cliente As String, pEsClienteFentabex As String)
        CargarGrid(DGVTelefonos, Function() New FentabexToolsServiceLocal().SelecttelefonosClientes(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex))
    End Sub

    Public Sub CargarDireccionesClientes(id_cliente_ws As Integer, id_tipo_identificacion As String, identificacion_cliente As String)
        ' Reads addresses with the "N" flag no matter what flag the other lists received.
        CargarGrid(DGVDirecciones, Function() New FentabexToolsServiceLocal().SelectDireccionesClientes(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, "N"))
    End Sub

    ' Column order of the local queries: correos (correo, ind_principal); telefonos (id_tipo_telefono,
    ' id_pais, telefono, ind_principal); direcciones (id_provincia, .., id_canton, .., id_distrito, ..,
    ' id_barrio, .., sennas, ind_principal) as in the online form.
    Private Sub DGVCorreos_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCorreos.CellContentDoubleClick
        ' Copies the current row back into the input fields for editing.
        If DGVCorreos.RowCount <> 0 Then
            Dim dr As DataGridViewRow = DGVCorreos.Rows(DGVCorreos.CurrentCell.RowIndex)
            txtCorreo.Text = dr.Cells(0).Value
            ind_correoP.Checked = CBool(dr.Cells(1).Value)
        End If
    End Sub

    Private Sub DGVTelefonos_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVTelefonos.CellContentDoubleClick
        If DGVTelefonos.RowCount <> 0 Then
            Dim dr As DataGridViewRow = DGVTelefonos.Rows(DGVTelefonos.CurrentCell.RowIndex)
            ' Relies on both combos having been loaded in Load so the stored ids can match an
            ' item.
            drpTelefono.SelectedValue = dr.Cells(0).Value
            drpPaisTelefono.SelectedValue = dr.Cells(1).Value
            txtTelefono.Text = dr.Cells(2).Value.ToString
            ind_telPrincipal.Checked = CBool(dr.Cells(3).Value)
        End If
    End Sub

    Private Sub DGVDirecciones_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVDirecciones.CellContentDoubleClick
        If DGVDirecciones.RowCount <> 0 Then
            Dim dr As DataGridViewRow = DGVDirecciones.Rows(DGVDirecciones.CurrentCell.RowIndex)
            ' Setting SelectedValue in code raises no SelectionChangeCommitted, so each level is
            ' reloaded for its parent before its value is selected. The automatic cascade to the
            ' first child is then overwritten by the next line.
            drpProvincias.SelectedValue = dr.Cells(0).Value
            CargarComboCantones(dr.Cells(0).Value.ToString)
            drpCanton.SelectedValue = dr.Cells(2).Value
            CargarComboDistritos(dr.Cells(0).Value.ToString, dr.Cells(2).Value.ToString)
            drpDistritos.SelectedValue = dr.Cells(4).Value
            CargarComboBarrios(dr.Cells(0).Value.ToString, dr.Cells(2).Value.ToString, dr.Cells(4).Value.ToString)
            drpBarrios.SelectedValue = dr.Cells(6).Value
            ' Ids sit in columns 0, 2, 4 and 6; the remarks and the principal flag are in 8 and 9.
            txtsennas.Text = dr.Cells(8).Value.ToString
            CkbDireccPrincipal.Checked = CBool(dr.Cells(9).Value)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Fills the form from a customer of the local list (same arguments as frmVerClientesES); the
    ''' store and account-statement data exist only on the server and are not shown here.
    ''' </summary>
    Public Sub CargarEditar(vtxtNomCliente As String, vtxtapellido As String, vnombreComercial As String, vtxtNumIdentificacion As String, vdrpTipoIdentifica As String, vCkbIndActivoCliente As String, pEsClienteFentabex As String, descFijo As String, correosCopia As String, limiteCredito As String, creditoActivo As Boolean, montoUtilizadoCredito As String, correoValidado As Boolean, id_tienda_virtual As Integer, nom_localizacion_virtual As String, precio_venta_default As String)
        ' Must be called before the form is shown, because frmEditar, set at the end, is what
        ' makes Load skip the new-customer defaults.
        txtNomCliente.Text = vtxtNomCliente
        txtapellido.Text = vtxtapellido
        txtnombreComercial.Text = vnombreComercial
        CargarComboTipoIdentificacion()
        drpTipoIdentifica.SelectedValue = vdrpTipoIdentifica
        txtNumIdentificacion.Text = vtxtNumIdentificacion
        ' Active accepts "1", "true" in any case or "S"; any other text leaves it unchecked.
        CkbIndActivoCliente.Checked = vCkbIndActivoCliente = "1" Or vCkbIndActivoCliente.ToUpper() = "TRUE" Or vCkbIndActivoCliente = "S"
        txt_desc.Text = descFijo
        tbxCorreosCopia.Text = correosCopia
        tbxLimiteCredito.Text = limiteCredito
        chkCreditoActivo.Checked = creditoActivo
        ' A numeric amount is shown with two decimals in the current culture, for example 1234.5
        ' as 1,234.50; non-numeric text shows "-".
        lblMontoUtilizado.Text = If(IsNumeric(montoUtilizadoCredito), CDec(montoUtilizadoCredito).ToString("N2"), "-")
        AsignarPrecioVentaDefault(precio_venta_default)

        ' The child lists use the shared id_cliente_ws together with the type and number received,
        ' not the combo's current value.
        CargartelefonosClientes(id_cliente_ws, vdrpTipoIdentifica, vtxtNumIdentificacion, pEsClienteFentabex)
        CargarDireccionesClientes(id_cliente_ws, vdrpTipoIdentifica, vtxtNumIdentificacion)
        CargarCorreosClientes(id_cliente_ws, vdrpTipoIdentifica, vtxtNumIdentificacion, pEsClienteFentabex)
        frmEditar = True
    End Sub

End Class
