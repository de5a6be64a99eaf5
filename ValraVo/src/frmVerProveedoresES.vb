' Maintains one supplier record: it checks the entry fields, sends them to the web service to
' create or update the supplier, and, for a supplier that already exists, shows its pending
' invoices and records payments against them. Form Load fills the combos only in new mode;
' CargarEditar fills them itself, copies an existing record into the controls, loads the account
' statement and reception emails, and then sets frmEditar. ProcesarToolStripMenuItem_Click saves
' only after ValidarFormulario passes, and the shared RespuestaValidacion field carries the
' failure message back to it. The province, canton and district combos cascade through their
' selection-change handlers. Each service method catches timeout, fault and communication errors,
' shows a message, hides the form and aborts the shared client.
Imports System.ComponentModel
Imports System.ServiceModel
Imports ValraVo.WSwolkPV
''' <summary>
''' Supplier record form. It runs in new mode until CargarEditar loads an existing supplier or a new
''' supplier is saved, either of which sets frmEditar.
''' </summary>
Public Class frmVerProveedoresES

#Region "Variables Globales"
    ''' <summary>
    ''' Message from the last failed check, written by ValidarFormulario and
    ''' ValidarFormularioCorreoRecepcion; callers read it only when the check returned False.
    ''' </summary>
    Dim RespuestaValidacion As String
    ''' <summary>
    ''' Result flag shared by both validation functions, which set it to True on entry and to False
    ''' at the first rule that fails.
    ''' </summary>
    Dim Valido As Boolean
    ''' <summary>
    ''' Number of invoice rows in dgvFacturas, reset on each CargarEstadoContableCliente; the header
    ''' checkbox counts as checked when TotalCheckedCheckBoxesFacturas reaches this value.
    ''' </summary>
    Dim TotalCheckBoxesFacturas As Integer = 0
    ''' <summary>
    ''' Running count of checked invoice rows: RowCheckBoxClickFacturas moves it up or down by one,
    ''' and HeaderCheckBoxClickFacturas sets it to all rows or zero.
    ''' </summary>
    Dim TotalCheckedCheckBoxesFacturas As Integer = 0
    ''' <summary>
    ''' Created by AddHeaderCheckBoxFacturas only when PrepararTabEstadoContable runs on the edit
    ''' path, so it is Nothing in new mode, and code that sets its Checked property must run after
    ''' that.
    ''' </summary>
    Dim HeaderCheckBoxFacturas As CheckBox = Nothing
    ''' <summary>
    ''' Set while the header checkbox writes every row, so the CellValueChanged events raised by
    ''' those writes skip the per-row counting that would otherwise change the count one row at a
    ''' time.
    ''' </summary>
    Dim IsHeaderCheckBoxClickedFacturas As Boolean = False
    ''' <summary>
    ''' Sum of monto_pendiente over the checked rows, rebuilt from zero by each SumarMontoAbonar.
    ''' </summary>
    Dim MontoTotalFacturasCheck As Decimal = 0
    ''' <summary>
    ''' Declared without a type, so it is late-bound; it holds the account statement DataSet, in
    ''' which table 0 carries the total pending amount and table 1 the invoice rows.
    ''' </summary>
    Dim dsGlobal = New DataSet
    ''' <summary>
    ''' True when CargarEditar received a temporary reception record; after a successful save, that
    ''' temporary record is deleted on the service.
    ''' </summary>
    Dim _esTemporal As Boolean = False
    ''' <summary>
    ''' Read from the company attribute rows in CargarCorreosRecepcion; when False, the
    ''' reception-email tab and the document-type group are removed from view.
    ''' </summary>
    Public RecepcionAutomaticaDocumentosPorEmail As Boolean = False
    ''' <summary>
    ''' False means new supplier: the duplicate-cedula check runs and the last saved code is
    ''' fetched. True skips both and makes Load do nothing.
    ''' </summary>
    Private frmEditar As Boolean = False
    ''' <summary>
    ''' Filled once in new mode from the third table returned with the reception emails, and shown
    ''' in lblUltimoCodGuardado.
    ''' </summary>
    Public UltimoCodProveedorGuardado As String
#End Region

#Region "Precargado Formulario"
    ''' <summary>
    ''' Opens a new list form and hides this one instead of closing it, so this form instance and
    ''' its state stay in memory.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Dim frm As New frmVerProveedores
        frm.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Checks the rules in a fixed order and returns at the first one that fails, so the order
    ''' decides which message the user sees; with both code and name empty, only the code message
    ''' appears. Declared without a return type, it returns an Object holding the Boolean.
    ''' </summary>
    Private Function ValidarFormulario()
        Valido = True
        ' The type-specific cedula length and digit rules run first, and their text becomes the
        ' failure message unchanged.
        RespuestaValidacion = ValidarCedulaYTipo()

        If RespuestaValidacion <> String.Empty Then
            Valido = False
            Return Valido
        End If

        'validar que codigo del proveedor este lleno
        If String.IsNullOrEmpty(txtCodigo.Text) Then
            Valido = False
            RespuestaValidacion = "Debe ingresar un código en el tab General"
            Return Valido
        End If

        'validar que nombre del proveedor esté lleno
        If String.IsNullOrEmpty(txtNomProve.Text) Then
            Valido = False
            RespuestaValidacion = "Debe ingresar un nombre para el proveedor en el tab General"
            Return Valido
        End If

        'validar que cedula del proveedor este llena
        If String.IsNullOrEmpty(txtcedula.Text) Then
            Valido = False
            RespuestaValidacion = "Debe ingresar una cédula para el proveedor en el tab General"
            Return Valido
        End If

        ' Both "" and "0" count as no identification type chosen; Or evaluates both comparisons.
        If drpTipoIdentifica.SelectedValue = "" Or drpTipoIdentifica.SelectedValue = "0" Then
            Valido = False
            RespuestaValidacion = "Debe seleccionar un tipo de identificación en el tab General"
            Return Valido
        End If

        ' Or is not short-circuiting, so both comparisons run; a numeric 0 value means no activity
        ' was chosen.
        If String.IsNullOrEmpty(CBActividadEconomica.SelectedValue) Or CBActividadEconomica.SelectedValue = 0 Then
            Valido = False
            RespuestaValidacion = "Debe seleccionar una actividad económica en el tab General"
            Return Valido
        End If


        'validar que no exista otro proveedor con la misma cédula
        If Not frmEditar Then
            ' Runs only in new mode, because in edit mode the supplier's own cedula would always
            ' match. Any row returned for this cedula blocks the save and puts focus back on the
            ' cedula box.
            Dim ds = FentabexToolsServiceClientInstance.Instancia.SelectProveedoresFiltro(id_cliente_ws, txtcedula.Text)
            If ds.Tables(0).Rows.Count > 0 Then
                Valido = False
                txtcedula.Select()
                RespuestaValidacion = "Este N° de Cédula ya se encuentra registrado. Verifíquelo por favor."
                Return Valido
            End If
        End If

        'validar que tel1 este lleno
        If String.IsNullOrEmpty(txtTel1.Text) Then
            Valido = False
            RespuestaValidacion = "Debe ingresar un teléfono principal en el tab Contacto"
            Return Valido
        End If

        'validar que codigo de pais tel1 este lleno
        If Not String.IsNullOrEmpty(txtTel1.Text) Then
            ' The main phone is required, and it also needs a country code other than "0".
            If String.IsNullOrEmpty(CBCodPaisTel1.SelectedValue) Or CBCodPaisTel1.SelectedValue = "0" Then
                Valido = False
                RespuestaValidacion = "Debe seleccionar código de pais para el teléfono principal en el tab Contacto"
                Return Valido
            End If
        End If

        'validar que codigo de pais tel2 este lleno
        If Not String.IsNullOrEmpty(txtTel2.Text) Then
            ' The second phone is optional, but once it has text it needs a country code as well.
            If String.IsNullOrEmpty(CBCodPaisTel2.SelectedValue) Or CBCodPaisTel2.SelectedValue = "0" Then
                Valido = False
                RespuestaValidacion = "Debe seleccionar código de pais para el teléfono secundario en el tab Contacto"
                Return Valido
            End If
        End If

        'validar que email este lleno
        If String.IsNullOrEmpty(txtemail.Text) Then
            Valido = False
            RespuestaValidacion = "Debe ingresar un correo electrónico en el tab Contacto"
            Return Valido
        End If

        'validar que provincia este llena
        If String.IsNullOrEmpty(txtprovincia.SelectedValue) Or txtprovincia.SelectedValue = 0 Then
            ' Province, canton and district are read through SelectedValue; no selection or a
            ' value of 0 fails the check.
            Valido = False
            RespuestaValidacion = "Debe seleccionar una provincia en el tab Dirección"
            Return Valido
        End If

        'validar que canton este lleno
        If String.IsNullOrEmpty(txtcanton.SelectedValue) Or txtcanton.SelectedValue = 0 Then
            Valido = False
            RespuestaValidacion = "Debe seleccionar un canton en el tab Dirección"
            Return Valido
        End If

        'validar que distrito este lleno
        If String.IsNullOrEmpty(txtdistrito.SelectedValue) Or txtdistrito.SelectedValue = 0 Then
            Valido = False
            RespuestaValidacion = "Debe seleccionar un distrito en el tab Dirección"
            Return Valido
        End If

        'validar que las señas esten llenas
        If String.IsNullOrEmpty(tbxSenia.Text) Then
            Valido = False
            RespuestaValidacion = "Debe ingresar las señas en el tab Dirección"
            Return Valido
        End If

        Return Valido
    End Function

    ''' <summary>
    ''' Save handler. It validates, turns the highlighted reception option into a short code, sends
    ''' every field in one ProcesoProveedores call, and on success locks the key fields and switches
    ''' the form to edit mode.
    ''' </summary>
    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click

        Dim resultadoproceso As Boolean = False
        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' FaultException derives from CommunicationException, so its Catch must stay above the
        ' CommunicationException one or it would never be reached; TimeoutException is unrelated
        ' to both.
        Try
            Dim serviciocliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            'Carga de campos requeridos
            Dim valor As Object
            ' Stays 0 unless the expenses option is chosen, and is sent in every case.
            Dim porcentajeAcreditacion As Integer = 0

            If Not ValidarFormulario() Then
                MsgBox(RespuestaValidacion)
                Exit Sub
            End If

            ' SelectedItem is the highlighted entry, which ItemCheck keeps in step with the single
            ' checked entry only when the user clicks an item.
            valor = chkListDocumentosRecepcion.SelectedItem
            Dim recepcionCondicionImpuesto As String = ""

            ' Maps the option text to a code: expenses to "G", purchase invoices to "FC", and both
            ' or an empty text to "GFC". Only "G" also reads the tax condition and the IVA credit
            ' percentage.
            Select Case valor
                Case "Envía documentos de gastos"
                    valor = "G"
                    recepcionCondicionImpuesto = cmbCondicionImpuesto.SelectedValue
                    ' The percentage value goes to Decimal and then to Integer, and
                    ' Convert.ToInt32 rounds halves to even: "50" gives 50, and "50.5" also gives
                    ' 50.
                    porcentajeAcreditacion = Convert.ToInt32(Convert.ToDecimal(cmbPorcentajeAcreditacionIVA.SelectedValue.ToString()))
                Case "Envía documentos de facturas de compra"
                    valor = "FC"
                Case "Envía documentos de gastos y facturas de compra"
                    valor = "GFC"
                Case ""
                    valor = "GFC"
            End Select

            ' The start date is sent as dd/MM/yyyy text, and the checkboxes are sent as CheckState
            ' values (Unchecked 0, Checked 1).
            resultadoproceso = serviciocliente.ProcesoProveedores(id_cliente_ws, txtNomProve.Text, txtCodigo.Text, txtcontacto.Text, txtcedula.Text, txtdistrito.SelectedValue, txtprovincia.SelectedValue, txtcanton.SelectedValue, txtemail.Text, txtwebsite.Text, txtTel1.Text, CBCodPaisTel1.SelectedValue, txtTel2.Text, CBCodPaisTel2.SelectedValue, txtcelu.Text, txtfax.Text, DTPFechaIni.Value.ToString("dd/MM/yyyy"), CbkExectoImp.CheckState, CkbIndActivo.CheckState, CBActividadEconomica.SelectedValue, tbxSenia.Text, ChkIndicadorPyme.CheckState, drpTipoIdentifica.SelectedValue, valor, recepcionCondicionImpuesto, porcentajeAcreditacion, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            ' A False result closes the form, which raises FormClosed and brings the list form
            ' back.
            If Not resultadoproceso Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                MsgBox("MENSAJE: Procesado Exitosamente")
                'Bloquear Codigo
                txtCodigo.Enabled = False
                ' Code, cedula and id type are locked after the first save, so later saves send
                ' the same key, and frmEditar turns off the duplicate-cedula check.
                txtcedula.Enabled = False
                drpTipoIdentifica.Enabled = False
                frmEditar = True

                If _esTemporal Then
                    ' The temporary reception copy is deleted by cedula and id type only after the
                    ' real supplier has been saved.
                    serviciocliente.EliminarProveedoresPVTemporalesRecepcion(VariablesLocales.id_cliente_ws, txtcedula.Text, drpTipoIdentifica.SelectedValue, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                End If

            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try

    End Sub

    Private Sub ObtenerUltimoCodigoProveedorGuardado()

    End Sub

    ''' <summary>
    ''' Does work only in new mode. When CargarEditar has already run, it set frmEditar and loaded
    ''' the same combos itself.
    ''' </summary>
    Private Sub frmVerProveedoresES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not frmEditar Then
            ' Loading provinces also loads the cantons and districts for the first province.
            CargarComboProvincias()
            Utils.CargarComboTipoIdentificacion(drpTipoIdentifica)
            CargarComboCodiPaisTel()
            Utils.CargarTiposActividadesEconomicas(CBActividadEconomica)
            Utils.CargarLocalizacionesActivas(CBUbicacion, True)
            ' The account statement tab stays disabled until a supplier exists, because the
            ' invoice grid and header checkbox are set up only by CargarEditar.
            tabEstadoCuenta.Enabled = False
            CkbIndActivo.Checked = True
            ' Also reads the reception flag and fills the last-saved-code label, since frmEditar
            ' is still False here.
            CargarCorreosRecepcion()
            CkbIndActivo.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Local loader used by CargarEditar; it binds the display and value columns returned by
    ''' SelectTipoIdentificacion.
    ''' </summary>
    Sub CargarComboTipoIdentificacion()
        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim serviciocliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim datasetcombo = New DataSet
            datasetcombo = serviciocliente.SelectTipoIdentificacion()

            drpTipoIdentifica.DataSource = datasetcombo.Tables(0)
            drpTipoIdentifica.DisplayMember = "tipo_identificacion"
            drpTipoIdentifica.ValueMember = "id_tipo_identificacion"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Fills both phone country combos from one SelectPaises call.
    ''' </summary>
    Sub CargarComboCodiPaisTel()
        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim serviciocliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim datasetcombo = New DataSet
            datasetcombo = serviciocliente.SelectPaises()

            CBCodPaisTel1.DataSource = datasetcombo.Tables(0)
            CBCodPaisTel1.DisplayMember = "nombre_pais"
            CBCodPaisTel1.ValueMember = "id_pais"

            ' The second combo gets a copy of the DataSet. If both combos were bound to one table
            ' they would share a currency manager, and choosing a country in one would change the
            ' other.
            Dim datasetcombo2 = datasetcombo.Copy

            CBCodPaisTel2.DataSource = datasetcombo2.Tables(0)
            CBCodPaisTel2.DisplayMember = "nombre_pais"
            CBCodPaisTel2.ValueMember = "id_pais"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binding the DataSource raises txtprovincia_SelectedIndexChanged, which loads cantons; the
    ''' explicit CargarComboCantones call below loads them again for the selected province. Those
    ''' canton loads in turn load districts.
    ''' </summary>
    Public Sub CargarComboProvincias()

        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim serviciocliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim datasetcombo = New DataSet
            datasetcombo = serviciocliente.SelectProvincias()

            ' DataSource is set before the members, so the first SelectedIndexChanged still sees a
            ' DataRowView, which is why the handler reads the id from the row.
            txtprovincia.DataSource = datasetcombo.Tables(0)
            txtprovincia.DisplayMember = "nombre_provincia"
            txtprovincia.ValueMember = "id_provincia"

            ' With no provinces, both dependent combos are cleared so they do not keep lists from
            ' an earlier province.
            If txtprovincia.Items.Count <> 0 Then

                ' Once ValueMember is set, SelectedValue is the id_provincia of the first row.
                Dim value As String = txtprovincia.SelectedValue
                CargarComboCantones(value)
            Else
                txtcanton.DataSource = Nothing
                txtdistrito.DataSource = Nothing

            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the cantons of one province. Binding raises txtcanton_SelectedIndexChanged, and the
    ''' first canton's districts are then loaded again explicitly.
    ''' </summary>
    Public Sub CargarComboCantones(ByVal id_provincia As String)
        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim serviciocliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim datasetcombo = New DataSet
            datasetcombo = serviciocliente.SelectCantones(id_provincia)

            ' Binding raises txtcanton_SelectedIndexChanged, which reads the province and canton
            ' ids from the current rows.
            txtcanton.DataSource = datasetcombo.Tables(0)
            txtcanton.DisplayMember = "nombre_canton"
            txtcanton.ValueMember = "id_canton"

            ' With no cantons, the district combo keeps whatever it held before.
            If txtcanton.Items.Count <> 0 Then
                Dim value As String = txtcanton.SelectedValue
                CargarComboDistritos(id_provincia, value)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Last level of the cascade: binds the districts of the given province and canton.
    ''' </summary>
    Public Sub CargarComboDistritos(ByVal id_provincia As String, ByVal id_canton As String)
        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim serviciocliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim datasetcombo = New DataSet
            datasetcombo = serviciocliente.SelectDistritos(id_provincia, id_canton)

            txtdistrito.DataSource = datasetcombo.Tables(0)
            txtdistrito.DisplayMember = "nombre_distrito"
            txtdistrito.ValueMember = "id_distrito"

            Dim cantitemsdistrito As Integer
            cantitemsdistrito = txtdistrito.Items.Count
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the text fields and checkboxes to the new-mode defaults, including Active checked as
    ''' Load sets it.
    ''' </summary>
    Private Sub LimpiarCampos()
        txtCodigo.Text = ""
        txtNomProve.Text = ""
        DTPFechaIni.Text = ""
        txtTel1.Text = ""
        txtTel2.Text = ""
        txtcelu.Text = ""
        txtfax.Text = ""
        txtcedula.Text = ""
        txtcontacto.Text = ""
        txtprovincia.Text = ""
        txtcanton.Text = ""
        txtdistrito.Text = ""
        txtemail.Text = ""
        txtwebsite.Text = ""
        CbkExectoImp.Checked = False
        ' Active is the default for a new supplier, matching Load.
        CkbIndActivo.Checked = True
    End Sub

    ''' <summary>
    ''' Entry point of edit mode, taking every stored field as text. The combos are filled first, so
    ''' the SelectedValue and Text assignments below can find matching items. Canton and district
    ''' are reloaded with the given ids before their names are selected, and frmEditar is set at the
    ''' end.
    ''' </summary>
    Sub CargarEditar(ByVal cod_proveedor As String, ByVal proveedor As String, ByVal contacto As String, ByVal cedula As String, ByVal nom_provincia As String, ByVal id_canton As String, ByVal id_provincia As String, ByVal email As String, ByVal siteweb As String, ByVal tel1 As String, ByVal tel1_id_pais As String, ByVal tel2 As String, ByVal tel2_id_pais As String, ByVal celular As String, ByVal fax As String, ByVal fechacomiezorelacion As String, ByVal ind_excento_impuesto As String, ByVal Activo As String, ByVal nom_canton As String, ByVal nom_distrito As String, ByVal codigo_actividad As String, ByVal senias As String, ByVal ind_pyme As String, ByVal id_tipocedula As String, ByVal tipodocumentosrecepcion As String, ByVal recepcionCondicionImpuesto As String, recepcionPorcentajeAcreditacion As Integer, Optional ByVal esTemporal As Boolean = False)

        ' Combos first: a SelectedValue set before its list is bound finds no item.
        CargarComboProvincias()
        CargarComboCodiPaisTel()
        Utils.CargarTiposActividadesEconomicas(CBActividadEconomica)
        Utils.CargarLocalizacionesActivas(CBUbicacion, True)
        CargarComboTipoIdentificacion()

        ' A temporary record keeps the code editable so one can be entered before saving; a stored
        ' supplier's code is locked.
        If esTemporal Then
            _esTemporal = esTemporal
            txtCodigo.Enabled = True
        Else
            txtCodigo.Enabled = False
        End If

        ' The cedula is the lookup key for the statement and emails, so it is locked in both
        ' cases.
        txtcedula.Enabled = False

        txtCodigo.Text = cod_proveedor.ToString
        txtNomProve.Text = proveedor.ToString
        txtcontacto.Text = contacto.ToString
        txtcedula.Text = cedula.ToString
        ' Setting a bound combo's Text selects the item whose display text matches, and that
        ' selection change reloads the cantons.
        txtprovincia.Text = nom_provincia.ToString
        txtemail.Text = email.ToString
        txtwebsite.Text = siteweb.ToString
        txtTel1.Text = tel1.ToString
        txtTel2.Text = tel2.ToString
        txtcelu.Text = celular.ToString
        txtfax.Text = fax.ToString
        tbxSenia.Text = senias

        ' "N/A" and an empty code both leave the activity combo at its default.
        If codigo_actividad <> "N/A" And codigo_actividad <> "" Then
            CBActividadEconomica.SelectedValue = codigo_actividad
        End If

        ' A blank or whitespace-only country id leaves the combo at its first entry.
        If tel1_id_pais.Trim <> "" Then
            CBCodPaisTel1.SelectedValue = tel1_id_pais
        End If

        If tel2_id_pais.Trim <> "" Then
            CBCodPaisTel2.SelectedValue = tel2_id_pais
        End If

        ' The id type is set from the record and then locked, like the cedula.
        drpTipoIdentifica.SelectedValue = id_tipocedula
        drpTipoIdentifica.Enabled = False

        DTPFechaIni.Format = DateTimePickerFormat.Custom
        DTPFechaIni.CustomFormat = "dd/MM/yyyy"
        ' Expects text that begins with dd/MM/yyyy. The first 10 characters are split on "/" into
        ' at most three parts, giving day, month and year, which are passed to New Date in year,
        ' month, day order. Text shorter than 10 characters makes Substring throw.
        Dim fechacomiezo() As String = fechacomiezorelacion.ToString.Substring(0, 10).Split("/".ToCharArray, 3)
        DTPFechaIni.Value = New Date(fechacomiezo(2).Substring(0, 4), fechacomiezo(1), fechacomiezo(0))

        ' The three flags are stored as "1" for true; any other value, including "", unchecks the
        ' box.
        If ind_pyme.ToString = "1" Then
            ChkIndicadorPyme.Checked = True
        Else
            ChkIndicadorPyme.Checked = False
        End If

        If ind_excento_impuesto.ToString = "1" Then
            CbkExectoImp.Checked = True
        Else
            CbkExectoImp.Checked = False
        End If

        If Activo.ToString = "1" Then
            CkbIndActivo.Checked = True
        Else
            CkbIndActivo.Checked = False
        End If

        ' Reverse of the mapping in ProcesarToolStripMenuItem_Click: "G" goes to item 0, "FC" to
        ' item 1, and "GFC" or "" to item 2. Another code leaves the list unchanged.
        Dim def_valor As String = tipodocumentosrecepcion
        Select Case def_valor

            Case "G"
                chkListDocumentosRecepcion.SelectedIndex = 0
                ' Setting SelectedIndex first raises SelectedIndexChanged, which shows and loads
                ' the condition and percentage combos for "G", so the SelectedValue assignments
                ' below find their items.
                chkListDocumentosRecepcion.SetItemChecked(0, True)
                If recepcionCondicionImpuesto <> String.Empty Then
                    cmbCondicionImpuesto.SelectedValue = recepcionCondicionImpuesto
                End If
                ' The percentage is stored as an integer and matched against the combo values as
                ' text.
                cmbPorcentajeAcreditacionIVA.SelectedValue = recepcionPorcentajeAcreditacion.ToString
            Case "FC"
                chkListDocumentosRecepcion.SelectedIndex = 1
                chkListDocumentosRecepcion.SetItemChecked(1, True)
            Case "GFC"
                chkListDocumentosRecepcion.SelectedIndex = 2
                chkListDocumentosRecepcion.SetItemChecked(2, True)
            Case ""
                chkListDocumentosRecepcion.SelectedIndex = 2
                chkListDocumentosRecepcion.SetItemChecked(2, True)
        End Select

        ' Repaints the list so the checked state shows at once.
        chkListDocumentosRecepcion.Update()

        ' Each Text assignment runs after its list is loaded, so the canton and district names are
        ' found in the new lists.
        CargarComboCantones(id_provincia.ToString)
        txtcanton.Text = nom_canton.ToString
        CargarComboDistritos(id_provincia.ToString, id_canton.ToString)
        txtdistrito.Text = nom_distrito.ToString

        ' The statement tab is enabled and the header checkbox and grid handlers are attached
        ' before the grid is filled, because CargarEstadoContableCliente sets the header checkbox.
        tabEstadoCuenta.Enabled = True
        PrepararTabEstadoContable()
        ' The statement is looked up by the cedula just written into txtcedula.
        CargarEstadoContableCliente(VariablesLocales.id_cliente_ws, txtcedula.Text)
        CargarCorreosRecepcion()
        ' Set last, so CargarCorreosRecepcion above still runs its new-mode branch and fills the
        ' last saved code; afterwards Load skips its own loading.
        frmEditar = True
    End Sub

    ''' <summary>
    ''' Reads the company's automatic email reception flag and then the supplier's reception data:
    ''' table 0 lists the emails, table 1 holds a single value whose "NO" shows the alert label, and
    ''' table 2 holds the last saved supplier code.
    ''' </summary>
    Private Sub CargarCorreosRecepcion()

        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim serviciocliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            'Cargo datos de la empresa
            Dim datagriddatosempresa As New DataSet
            ' Company attributes arrive as rows with atributo and valor columns.
            Dim tablaDatosEmpresa As DataTable = serviciocliente.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)

            'Si la empresa (cliente) ha solicitado la habilitación de recepción automática de documentos enviados por email entonces
            For Each drEmp As DataRow In tablaDatosEmpresa.Rows
                If Not IsDBNull(drEmp("atributo")) Then
                    If drEmp("atributo") = "RecepcionAutomaticaDocumentosPorEmail" Then
                        ' Only the matching attribute row changes the flag, so a company without
                        ' that row keeps False; valor must be text that Convert.ToBoolean accepts,
                        ' such as "True".
                        RecepcionAutomaticaDocumentosPorEmail = Convert.ToBoolean(drEmp("valor"))
                    End If
                End If
            Next

            ' The tables are fetched even when reception is off, because table 2 is still used for
            ' the last saved code.
            Dim dsCorreosRecepcion As DataSet = serviciocliente.SelectCorreosRecepcionProveedores(VariablesLocales.id_cliente_ws, txtCodigo.Text, txtcedula.Text)
            If RecepcionAutomaticaDocumentosPorEmail Then
                DGVCorreosRecepcion.DataSource = dsCorreosRecepcion.Tables(0)
                ' The alert shows only when the first cell of table 1 is exactly "NO".
                lblMensajeAlerta.Visible = (dsCorreosRecepcion.Tables(1).Rows(0)(0) = "NO")
            Else
                ' Removes the tab by position 4, so this depends on the tab order in the designer.
                TabControl1.TabPages.RemoveAt(4)
                gpbxTiposDocumentosRecepcion.Visible = False
            End If
            'Buscar cual es el último código de proveedor guardado
            If String.IsNullOrEmpty(UltimoCodProveedorGuardado) And Not frmEditar Then
                ' Runs only in new mode and only while no code has been stored yet; an empty value
                ' leaves the label unchanged.
                If Not String.IsNullOrEmpty(dsCorreosRecepcion.Tables(2).Rows(0).Item("UltimoCodigoGuardado").ToString) Then
                    UltimoCodProveedorGuardado = dsCorreosRecepcion.Tables(2).Rows(0).Item("UltimoCodigoGuardado").ToString
                    lblUltimoCodGuardado.Text = "ÚLTIMO COD. REGI. " + dsCorreosRecepcion.Tables(2).Rows(0).Item("UltimoCodigoGuardado").ToString
                End If

            End If


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try

    End Sub

    Private Sub SugerirCodProveedorNuevo()
    End Sub

#End Region

#Region "Eventos Formulario"
    ''' <summary>
    ''' Reached both by the user closing the window and by Me.Close after a failed save; either way
    ''' the list form is shown again.
    ''' </summary>
    Private Sub frmVerProveedoresES_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dim frm As New frmVerProveedores
        frm.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Handles SelectedIndexChanged, so it also runs when the DataSource is bound or the selection
    ''' is changed in code, reloading the cantons each time.
    ''' </summary>
    Private Sub txtprovincia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtprovincia.SelectedIndexChanged
        ' SelectedItem is a DataRowView because the combo is bound to a DataTable, and reading the
        ' id from the row works even before ValueMember is assigned.
        Dim drv As DataRowView = DirectCast(txtprovincia.SelectedItem, DataRowView)
        Dim id_provincia As String
        id_provincia = drv.Row("id_provincia")
        CargarComboCantones(id_provincia)
    End Sub

    Private Sub txtcanton_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtcanton.SelectedIndexChanged
        ' The province id comes from the province combo's current row, so the district lookup
        ' always pairs the current province with the current canton.
        Dim drv1 As DataRowView = DirectCast(txtprovincia.SelectedItem, DataRowView)
        Dim drv2 As DataRowView = DirectCast(txtcanton.SelectedItem, DataRowView)

        Dim id_provincia1 As String
        Dim id_canton2 As String

        id_provincia1 = drv1.Row("id_provincia")
        id_canton2 = drv2.Row("id_canton")

        CargarComboDistritos(id_provincia1, id_canton2)

    End Sub

    ''' <summary>
    ''' Allows backspace (8), digits (48 to 57) and a single "." (46), and rejects every other key
    ''' by setting Handled.
    ''' </summary>
    Private Sub txtTel1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTel1.KeyPress
        ' Verificar si la tecla es la flecha hacia atrás (retroceso)
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else

            ' The loop counts the "." and each character after it. The Min of the incremented
            ' count and that count minus one is the count before this step, so keys are blocked
            ' once two characters follow the point: for "12.34" the count reaches 3 at "4" and the
            ' test 2 >= 2 rejects the key.
            Dim DecimalValue As Boolean = False
            Dim DecimalCount As Integer = 0
            For I As Integer = 0 To txtTel1.Text.Length - 1
                If txtTel1.Text.Chars(I) = "." Then DecimalValue = True
                If DecimalValue = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(DecimalCount), DecimalCount - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            ' Verificar si la tecla es un número y permitir que se ingrese
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then
                ' The key code goes through text and back to a number for the range test; codes 48
                ' to 57 are the digits 0 to 9.
                If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                    e.Handled = False
                    Exit Sub
                End If
            End If

            ' Verificar si la tecla es punto y evitar que sea ingresado más de una vez
            If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                ' A "." is rejected only when the text already contains one.
                e.Handled = DecimalValue
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtTel1_KeyPress, applied to the secondary phone: backspace, digits and one
    ''' "." with at most two characters after it.
    ''' </summary>
    Private Sub txtTel2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTel2.KeyPress
        ' Verificar si la tecla es la flecha hacia atrás (retroceso)
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else

            Dim DecimalValue As Boolean = False
            Dim DecimalCount As Integer = 0
            For I As Integer = 0 To txtTel2.Text.Length - 1
                If txtTel2.Text.Chars(I) = "." Then DecimalValue = True
                If DecimalValue = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(DecimalCount), DecimalCount - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            ' Verificar si la tecla es un número y permitir que se ingrese
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                    e.Handled = False
                    Exit Sub
                End If
            End If

            ' Verificar si la tecla es punto y evitar que sea ingresado más de una vez
            If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                e.Handled = DecimalValue
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtTel1_KeyPress, applied to the mobile number.
    ''' </summary>
    Private Sub txtcelu_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcelu.KeyPress
        ' Verificar si la tecla es la flecha hacia atrás (retroceso)
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else

            Dim DecimalValue As Boolean = False
            Dim DecimalCount As Integer = 0
            For I As Integer = 0 To txtcelu.Text.Length - 1
                If txtcelu.Text.Chars(I) = "." Then DecimalValue = True
                If DecimalValue = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(DecimalCount), DecimalCount - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            ' Verificar si la tecla es un número y permitir que se ingrese
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                    e.Handled = False
                    Exit Sub
                End If
            End If

            ' Verificar si la tecla es punto y evitar que sea ingresado más de una vez
            If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                e.Handled = DecimalValue
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtTel1_KeyPress, applied to the fax number.
    ''' </summary>
    Private Sub txtfax_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtfax.KeyPress
        ' Verificar si la tecla es la flecha hacia atrás (retroceso)
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else

            Dim DecimalValue As Boolean = False
            Dim DecimalCount As Integer = 0
            For I As Integer = 0 To txtfax.Text.Length - 1
                If txtfax.Text.Chars(I) = "." Then DecimalValue = True
                If DecimalValue = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(DecimalCount), DecimalCount - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            ' Verificar si la tecla es un número y permitir que se ingrese
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                    e.Handled = False
                    Exit Sub
                End If
            End If

            ' Verificar si la tecla es punto y evitar que sea ingresado más de una vez
            If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                e.Handled = DecimalValue
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when focus leaves the email box. If the address fails EmailAddressCheck, Yes cancels
    ''' the focus change so the user can fix it, and No lets focus leave with the text unchanged.
    ''' </summary>
    Private Sub txtemail_Validating(sender As Object, e As CancelEventArgs) Handles txtemail.Validating
        If Not VariablesLocales.EmailAddressCheck(txtemail.Text) Then
            Dim Result As DialogResult = MessageBox.Show("El email no es valido. Por favor ingrese un email valido, desea corregirlo?", "Email con formato incorrecto", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
            If Result = System.Windows.Forms.DialogResult.Yes Then
                ' Cancelling Validating keeps focus in the email box.
                e.Cancel = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same key filter as txtTel1_KeyPress, applied to the cedula; ValidarCedulaYTipo checks the
    ''' full value later when focus leaves.
    ''' </summary>
    Private Sub txtcedula_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcedula.KeyPress

        ' Verificar si la tecla es la flecha hacia atrás (retroceso)
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            e.Handled = False
        Else

            Dim DecimalValue As Boolean = False
            Dim DecimalCount As Integer = 0
            For I As Integer = 0 To txtcedula.Text.Length - 1
                If txtcedula.Text.Chars(I) = "." Then DecimalValue = True
                If DecimalValue = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(DecimalCount), DecimalCount - 1) >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            ' Verificar si la tecla es un número y permitir que se ingrese
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                    e.Handled = False
                    Exit Sub
                End If
            End If

            ' Verificar si la tecla es punto y evitar que sea ingresado más de una vez
            If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                e.Handled = DecimalValue
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the activity search modally and reads its result only after the dialog closes.
    ''' </summary>
    Private Sub btnBuscarActividad_Click(sender As Object, e As EventArgs) Handles btnBuscarActividad.Click
        Dim frmbusquedaactividad As New frmBusquedaActividadEconomica

        frmbusquedaactividad.ShowDialog()

        ' If the dialog returns no code, the current activity stays selected.
        If frmbusquedaactividad.CodigoActividadSeleccionada <> Nothing Then
            CBActividadEconomica.SelectedValue = frmbusquedaactividad.CodigoActividadSeleccionada
        End If

    End Sub

#End Region

#Region "Estado Contable"

    ''' <summary>
    ''' Attaches the header checkbox and grid handlers with AddHandler instead of Handles, so they
    ''' are active only after the edit path has run.
    ''' </summary>
    Private Sub PrepararTabEstadoContable()
        AddHeaderCheckBoxFacturas()
        AddHandler HeaderCheckBoxFacturas.KeyUp, AddressOf HeaderCheckBoxFacturas_KeyUp
        AddHandler HeaderCheckBoxFacturas.MouseClick, AddressOf HeaderCheckBoxFacturas_MouseClick
        AddHandler dgvFacturas.CellValueChanged, AddressOf dgvFacturas_CellValueChanged
        AddHandler dgvFacturas.CurrentCellDirtyStateChanged, AddressOf dgvFacturas_CurrentCellDirtyStateChanged
        AddHandler dgvFacturas.CellPainting, AddressOf dgvFacturas_CellPainting

    End Sub

    ''' <summary>
    ''' The header checkbox is added as a child control of the grid, and dgvFacturas_CellPainting
    ''' places it over the header of column 0.
    ''' </summary>
    Private Sub AddHeaderCheckBoxFacturas()
        HeaderCheckBoxFacturas = New CheckBox()
        HeaderCheckBoxFacturas.Size = New System.Drawing.Size(15, 15)

        ' As a grid child, the checkbox is drawn above the header cells and moves with the grid.
        dgvFacturas.Controls.Add(HeaderCheckBoxFacturas)
    End Sub

    ''' <summary>
    ''' Treats every changed cell as the row's selection checkbox, and ignores the bulk writes made
    ''' by the header.
    ''' </summary>
    Private Sub dgvFacturas_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If Not IsHeaderCheckBoxClickedFacturas Then
            RowCheckBoxClickFacturas(DirectCast(dgvFacturas(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell))
        End If
    End Sub

    ''' <summary>
    ''' Commits a checkbox edit as soon as it is clicked, so CellValueChanged fires at once instead
    ''' of when the cell loses focus.
    ''' </summary>
    Private Sub dgvFacturas_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)

        If TypeOf dgvFacturas.CurrentCell Is DataGridViewCheckBoxCell Then
            ' Without this commit, the count and total would lag one click behind.
            dgvFacturas.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Handles a mouse click on the header checkbox; Checked already holds the new state when this
    ''' runs.
    ''' </summary>
    Private Sub HeaderCheckBoxFacturas_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        HeaderCheckBoxClickFacturas(CType(sender, CheckBox))
    End Sub

    ''' <summary>
    ''' Lets the space bar toggle the header checkbox, using the same path as a mouse click.
    ''' </summary>
    Private Sub HeaderCheckBoxFacturas_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            HeaderCheckBoxClickFacturas(CType(sender, CheckBox))
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the column 0 header cell is painted, so the checkbox follows scrolling and
    ''' column resizing.
    ''' </summary>
    Private Sub dgvFacturas_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
            ResetHeaderCheckBoxLocationFacturas(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Centers the checkbox in the cell rectangle. For a 40 by 22 rectangle at X 0 and a 15 by 15
    ''' box, X = (40 - 15) / 2 + 1 = 13.5, which becomes 14, and Y = (22 - 15) / 2 + 1 = 4.5, which
    ''' becomes 4, because "/" gives a Double and the Integer conversion rounds halves to even.
    ''' </summary>
    Private Sub ResetHeaderCheckBoxLocationFacturas(ByVal ColumnIndex As Integer, ByVal RowIndex As Integer)
        Dim oRectangle As System.Drawing.Rectangle = dgvFacturas.GetCellDisplayRectangle(ColumnIndex, RowIndex, True)
        Dim oPoint As New System.Drawing.Point()

        ' The extra 1 pixel shifts the box slightly right and down from the exact center.
        oPoint.X = oRectangle.Location.X + (oRectangle.Width - HeaderCheckBoxFacturas.Width) / 2 + 1
        oPoint.Y = oRectangle.Location.Y + (oRectangle.Height - HeaderCheckBoxFacturas.Height) / 2 + 1

        HeaderCheckBoxFacturas.Location = oPoint
    End Sub

    ''' <summary>
    ''' Copies the header state into every row checkbox, then sets the count to all rows or zero and
    ''' refreshes the label and the total.
    ''' </summary>
    Private Sub HeaderCheckBoxClickFacturas(ByVal HCheckBox As CheckBox)
        IsHeaderCheckBoxClickedFacturas = True

        ' The guard flag set above makes the CellValueChanged raised by each of these writes skip
        ' RowCheckBoxClickFacturas.
        For Each Row As DataGridViewRow In dgvFacturas.Rows
            DirectCast(Row.Cells("chkBxSelectFacturas"), DataGridViewCheckBoxCell).Value = HCheckBox.Checked
        Next

        ' Refreshes the cell being edited, so it also shows the new value.
        dgvFacturas.RefreshEdit()
        ' The count is set directly instead of counted, because every row now has the header's
        ' state.
        TotalCheckedCheckBoxesFacturas = If(HCheckBox.Checked, TotalCheckBoxesFacturas, 0)

        IsHeaderCheckBoxClickedFacturas = False

        lblCantFilasSeleccionadas.Text = TotalCheckedCheckBoxesFacturas
        SumarMontoAbonar()
    End Sub

    ''' <summary>
    ''' Adjusts the count for one row click and keeps the header checkbox in step. With 3 rows,
    ''' checking all three gives 3 and checks the header; unchecking one gives 2 and clears it.
    ''' </summary>
    Private Sub RowCheckBoxClickFacturas(ByVal RCheckBox As DataGridViewCheckBoxCell)
        If RCheckBox IsNot Nothing Then

            'Modifiy Counter;
            If RCheckBox.Value AndAlso TotalCheckedCheckBoxesFacturas < TotalCheckBoxesFacturas Then
                ' The count is capped at the row total and, in the branch below, floored at zero.
                TotalCheckedCheckBoxesFacturas += 1
            ElseIf TotalCheckedCheckBoxesFacturas > 0 Then
                TotalCheckedCheckBoxesFacturas -= 1
            End If

            'Change state of the header CheckBox.
            If TotalCheckedCheckBoxesFacturas < TotalCheckBoxesFacturas Then

                ' Setting Checked in code does not raise MouseClick or KeyUp, so this does not
                ' start a header bulk update.
                HeaderCheckBoxFacturas.Checked = False

            ElseIf TotalCheckedCheckBoxesFacturas = TotalCheckBoxesFacturas Then

                HeaderCheckBoxFacturas.Checked = True

            End If

            lblCantFilasSeleccionadas.Text = TotalCheckedCheckBoxesFacturas
            SumarMontoAbonar()

        End If
    End Sub

    ''' <summary>
    ''' Recomputes the amount to pay from the checked rows, and enables Confirm only when that
    ''' amount is above zero.
    ''' </summary>
    Private Sub SumarMontoAbonar()
        MontoTotalFacturasCheck = 0
        For Each Row As DataGridViewRow In dgvFacturas.Rows
            ' The row checkbox value is converted with CBool, and monto_pendiente is added
            ' late-bound.
            If CBool(DirectCast(Row.Cells("chkBxSelectFacturas"), DataGridViewCheckBoxCell).Value) Then
                MontoTotalFacturasCheck += Row.Cells("monto_pendiente").Value
            End If
        Next
        ' The total box is locked again, and any amount typed by hand is replaced by the computed
        ' sum.
        tbxTotalAbonar.Enabled = False
        tbxTotalAbonar.Text = MontoTotalFacturasCheck

        ' A zero total, for example with no rows checked, disables the Confirm button.
        If Convert.ToDouble(MontoTotalFacturasCheck) > 0 Then
            btnConfirmarPago.Enabled = True
        Else
            btnConfirmarPago.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Checking unlocks the total box for a custom amount; unchecking locks it and restores the
    ''' computed sum.
    ''' </summary>
    Private Sub chbxModificarMonto_CheckedChanged(sender As Object, e As EventArgs) Handles chbxModificarMonto.CheckedChanged
        If chbxModificarMonto.Checked = True Then
            tbxTotalAbonar.Enabled = True
        Else
            tbxTotalAbonar.Enabled = False
            ' Recomputing discards the amount typed by hand.
            SumarMontoAbonar()
        End If

    End Sub

    ''' <summary>
    ''' Opens the payment dialog with the current total, then reads the payment method, amount and
    ''' voucher after the dialog closes and processes them.
    ''' </summary>
    Private Sub btnConfirmarPago_Click(sender As Object, e As EventArgs) Handles btnConfirmarPago.Click
        Dim frmFacturaFPaFinalIzar = New frmFacturaFinalizarPagoMasivo

        ' The total is passed as the text shown in the box, so a hand-edited amount is passed as
        ' typed.
        frmFacturaFPaFinalIzar.CargarTotal(tbxTotalAbonar.Text)

        frmFacturaFPaFinalIzar.ShowDialog()
        ' The three values are read after ShowDialog returns, whichever way the dialog was closed.
        Dim formadepago As String = frmFacturaFPaFinalIzar.vMedioPago
        Dim montoactual As Decimal = frmFacturaFPaFinalIzar.vMontoAbonado
        Dim nro_voucher As String = frmFacturaFPaFinalIzar.vNroVoucher

        ' The statement is reloaded afterwards, which clears the checks and resets the totals.
        ProcesarPago(formadepago, montoactual, nro_voucher)
        CargarEstadoContableCliente(VariablesLocales.id_cliente_ws, txtcedula.Text)

    End Sub

    ''' <summary>
    ''' Spreads the paid amount over the checked invoices in grid order. Each invoice whose pending
    ''' amount fits in the remainder is paid in full; the first one that does not fit gets what is
    ''' left, and later ones get nothing. Example in local currency: with 150 to pay and pending
    ''' amounts 100, 80 and 40, the first is paid fully (50 left), the second gets 50 with 30 still
    ''' owed, and the third is skipped.
    ''' </summary>
    Private Sub ProcesarPago(ByVal formaPago As String, ByVal montoAbonar As Decimal, ByVal nroVoucher As String)

        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim serviciocliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim datasetcombo = New DataSet
            'recorrer grid con las facturas marcadas 
            Dim montoAbonarRestante = montoAbonar
            ' Rows are visited in display order, so sorting the grid changes which invoices are
            ' paid first.
            For Each row As DataGridViewRow In dgvFacturas.Rows


                ' Only rows whose selection checkbox is checked take part.
                If CBool(DirectCast(row.Cells("chkBxSelectFacturas"), DataGridViewCheckBoxCell).Value) Then

                    'colocar los datos a enviar en el servicio para proceso de pagos
                    Dim id_facturaPV As Object = row.Cells("id_facturaPV").Value
                    Dim cliente As Object = row.Cells("cliente").Value
                    Dim monto_pendiente As Object = row.Cells("monto_pendiente").Value
                    Dim id_condicion_venta As Object = row.Cells("id_condicion_venta").Value
                    Dim plazo_credito As Object = row.Cells("plazo_credito").Value
                    Dim id_moneda As Object = row.Cells("id_moneda").Value
                    Dim tipo_cambio As Object = row.Cells("tipo_cambio").Value
                    Dim total_comprobante As Object = row.Cells("total_comprobante").Value
                    Dim montoAbonarTC As Double = 0
                    Dim montoAbonadoActual As Decimal = montoAbonarRestante


                    ' For an invoice in another currency, the pending amount and the remainder are
                    ' divided by its exchange rate. With a rate of 500, a pending 1000 and 600
                    ' left, the converted values are 2 and 1.2.
                    If VariablesLocales.MonedaLocal <> id_moneda Then
                        montoAbonarTC = Convert.ToDecimal(monto_pendiente) / Convert.ToDecimal(tipo_cambio)
                        montoAbonadoActual = Decimal.Divide(Convert.ToDecimal(montoAbonarRestante), Convert.ToDecimal(tipo_cambio))
                    Else
                        montoAbonarTC = Convert.ToDecimal(monto_pendiente)
                    End If


                    ' The comparison uses the pending amount and the remainder before conversion.
                    If monto_pendiente <= montoAbonarRestante Then


                        ' Full payment: the balance argument is 0 and the converted pending amount
                        ' is sent as the amount paid.
                        serviciocliente.ProcesoPagoFacturaProveedores(VariablesLocales.id_cliente_ws, id_facturaPV, drpTipoIdentifica.SelectedValue.ToString(), txtcedula.Text, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion,
                                                formaPago, cliente, id_condicion_venta, plazo_credito, id_moneda,
                                                tipo_cambio, total_comprobante, 0, montoAbonarTC.ToString, nroVoucher, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                        ' The remainder shrinks by the unconverted pending amount.
                        montoAbonarRestante = montoAbonarRestante - monto_pendiente
                    Else
                        If montoAbonarRestante > 0 Then

                            ' Partial payment: sends the converted pending amount minus the
                            ' converted paid amount as the balance, then the converted paid
                            ' amount; with the rate 500 example this sends 0.8 and 1.2. The
                            ' remainder then drops to 0, so later rows are skipped.
                            serviciocliente.ProcesoPagoFacturaProveedores(VariablesLocales.id_cliente_ws, id_facturaPV, drpTipoIdentifica.SelectedValue.ToString(), txtcedula.Text, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, formaPago, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, total_comprobante, montoAbonarTC - montoAbonadoActual, montoAbonadoActual, nroVoucher, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                            montoAbonarRestante = 0
                        End If
                    End If

                End If
            Next
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the supplier's statement into the invoice grid, hides the internal columns, resets the
    ''' selection state and shows the total pending amount. The id_cliente_ws parameter hides any
    ''' outer value with the same name.
    ''' </summary>
    Private Sub CargarEstadoContableCliente(ByVal id_cliente_ws As Integer, ByVal vtxtNumIdentificacion As String)

        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            '--------    SECCION PARA GRID FACTURAS
            dsGlobal = servicio.SelectEstadosCuentasProveedoresPV(id_cliente_ws, vtxtNumIdentificacion)

            ' Table 1 holds one row per invoice; the hidden columns are still read by
            ' ProcesarPago.
            dgvFacturas.DataSource = dsGlobal.Tables(1)
            dgvFacturas.Columns("cliente").Visible = False
            dgvFacturas.Columns("identificacion_cliente").Visible = False
            dgvFacturas.Columns("monto_abonado").Visible = False
            dgvFacturas.Columns("id_cliente_ws").Visible = False
            dgvFacturas.Columns("id_condicion_venta").Visible = False
            dgvFacturas.Columns("plazo_credito").Visible = False
            dgvFacturas.Columns("id_moneda").Visible = True
            dgvFacturas.Columns("tipo_cambio").Visible = False
            dgvFacturas.Columns("total_comprobante").Visible = False

            ' The counters and the header checkbox are reset because the newly bound rows start
            ' unchecked; the header checkbox must already exist, which CargarEditar ensures by
            ' calling PrepararTabEstadoContable first.
            TotalCheckBoxesFacturas = dgvFacturas.RowCount()
            TotalCheckedCheckBoxesFacturas = 0
            ' Setting Checked in code does not raise the header's click handlers, so the rows are
            ' left as loaded.
            HeaderCheckBoxFacturas.Checked = False
            'Format grid
            dgvFacturas.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvFacturas.RowsDefaultCellStyle.BackColor = colorDGPRI
            dgvFacturas.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG

            '-----SECCION PARA TOTALES---------
            Dim tpendiente As Double = 0
            ' With no total row, the pending total shows 0.
            If dsGlobal.Tables(0).Rows.Count > 0 Then
                ' The total is formatted with group separators and up to four decimals, converted
                ' back to Double, and then rounded to four places for the label.
                tpendiente = Convert.ToDecimal(dsGlobal.Tables(0).Rows(0).Item("monto_pendiente")).ToString("#,##0.00##")
            End If

            ' The selection count and the amount to pay start at 0, and the amount box is locked
            ' until chbxModificarMonto is checked again.
            lblTotalPendiente.Text = Math.Round(tpendiente, 4)
            lblCantFilasSeleccionadas.Text = 0
            tbxTotalAbonar.Text = 0
            tbxTotalAbonar.Enabled = False
            chbxModificarMonto.Checked = False

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' When focus leaves the cedula box, the value is checked against its id type and, if it
    ''' passes, used to fetch registry data.
    ''' </summary>
    Private Sub txtcedula_Leave(sender As Object, e As EventArgs) Handles txtcedula.Leave

        ' An empty string means the cedula passed all the rules for the selected type.
        Dim errorValidacionCedulaYTipo = ValidarCedulaYTipo()
        If errorValidacionCedulaYTipo <> "" Then
            MsgBox(errorValidacionCedulaYTipo, , "Valide la cédula del proveedor")
        Else
            ' Runs only after the type rules pass, so the lookup gets a value of the right length.
            traerDatosProveedorPadron()
        End If
    End Sub

    ''' <summary>
    ''' Returns the first broken rule for the selected id type, or an empty string: "01" needs 9
    ''' characters, "02" and "04" need 10, and "03" needs 11 or 12, all numeric. For example, type
    ''' "01" with 8 digits returns the 9-digit message. Type "0" fails, and any other code passes
    ''' unchecked.
    ''' </summary>
    Private Function ValidarCedulaYTipo() As String
        Dim len = txtcedula.Text.Length

        'validar que tipo de documento esté seleccionado
        Select Case drpTipoIdentifica.SelectedValue.ToString()
            ' "0" is the value that stands for no id type chosen.
            Case "0"
                Return "Debe seleccionar el tipo de identificación."
            ' For each type the checks run in order: empty, then length, then numeric.
            Case "01"
                'validar que cedula del proveedor este llena
                If len = 0 Then
                    Return "Debe ingresar una cédula."
                End If

                'Validar que la cedula no tenga ceros al inicio y guiones
                If len <> 9 Then
                    Return "La cédula del proveedor debe contener 9 dígitos. Sin cero al inicio y sin guiones."
                End If

                'Validar que la cedula solo vengan numeros
                If Not IsNumeric(txtcedula.Text) Then
                    Return "La cédula del proveedor debe contener solo números y sin guiones."
                End If

            ' Exactly 10 characters are required.
            Case "02"
                'validar que cedula del proveedor este llena
                If len = 0 Then
                    Return "Debe ingresar una cédula."
                End If

                'Validar que la cedula no tenga ceros al inicio y guiones
                If Not len = 10 Then
                    Return "La cédula del proveedor debe contener 10 dígitos y sin guiones."
                End If

                'Validar que la cedula solo vengan numeros
                If Not IsNumeric(txtcedula.Text) Then
                    Return "La cédula del proveedor debe contener solo números y sin guiones."
                End If

            ' This type accepts two lengths.
            Case "03"
                'Verificar que la cedula no este vacia
                If len = 0 Then
                    Return "Debe ingresar una cédula."
                End If

                'Validar la cantidad de dígitos de la cedula
                If len > 12 Or len < 11 Then
                    ' A length of 11 or 12 passes.
                    Return "La cédula del proveedor debe contener 11 o 12 dígitos. Sin ceros al inicio y sin guiones."
                End If

                'Validar que la cedula solo vengan numeros
                If Not IsNumeric(txtcedula.Text) Then
                    Return "La cédula del proveedor debe contener solo números y sin guiones."
                End If

            ' Same length rule as "02".
            Case "04"
                'Verificar que la cedula no este vacia
                If len = 0 Then
                    Return "Debe ingresar una cédula."
                End If

                'Validar la cantidad de dígitos de la cedula
                If len <> 10 Then
                    Return "La cédula del proveedor debe contener 10 dígitos y sin guiones."
                End If

                'Validar que la cedula solo vengan numeros
                If Not IsNumeric(txtcedula.Text) Then
                    Return "La cédula del proveedor debe contener solo números y sin guiones."
                End If

        End Select

        ' Reached when every rule for the type passes, or when the type code is not listed.
        Return String.Empty
    End Function

    ''' <summary>
    ''' Looks up the cedula in the registry service, fills the name and id type, and replaces the
    ''' activity list with the activities returned for that person, falling back to the general
    ''' catalog when none come back.
    ''' </summary>
    Private Sub traerDatosProveedorPadron()
        If txtcedula.Text <> String.Empty Then
            'Validar que la cedula solo vengan numeros
            If Not IsNumeric(txtcedula.Text) Then
                MsgBox("La cédula del proveedor debe contener solo números y sin guiones.")
                Exit Sub
            End If

            ' An empty DataSet, with no tables, means the person was not found.
            Dim response As DataSet = FentabexToolsServiceClientInstance.Instancia.ConsultarDatosPadronHacienda(txtcedula.Text)
            ' When the person is not found, the name is cleared and the general activity catalog
            ' is reloaded.
            If response.Tables.Count = 0 Then
                MsgBox("Información de la persona no encontrada en hacienda. Intente nuevamente.")
                txtNomProve.Text = ""
                CBActividadEconomica.DataSource = Nothing
                Utils.CargarTiposActividadesEconomicas(CBActividadEconomica)
                Exit Sub
            End If

            ' The first row of table 0 supplies the name and the id type code, which then selects
            ' the matching item in the type combo.
            txtNomProve.Text = response.Tables(0).Rows(0)("nombre").ToString()
            Me.drpTipoIdentifica.SelectedValue = response.Tables(0).Rows(0)("tipo_identificacion").ToString()
            'Cargar las actividades
            If response.Tables(1).Rows.Count > 0 Then
                ' The combo is unbound first so the value and display members can be changed
                ' before the new table is bound.
                CBActividadEconomica.DataSource = Nothing
                CBActividadEconomica.ValueMember = "codigo_actividad"
                CBActividadEconomica.DisplayMember = "descripcion_actividad"
                CBActividadEconomica.DataSource = response.Tables(1)

            Else
                CBActividadEconomica.DataSource = Nothing
                Utils.CargarTiposActividadesEconomicas(CBActividadEconomica)
            End If
        Else
            MsgBox("Debe ingresar el número de cédula para consultar")
            txtNomProve.Text = ""
            CBActividadEconomica.DataSource = Nothing
            Utils.CargarTiposActividadesEconomicas(CBActividadEconomica)
        End If
    End Sub

    ''' <summary>
    ''' Keeps at most one reception type checked. ItemCheck fires before the clicked item changes,
    ''' so unchecking the others here leaves the clicked item's new state to be applied afterwards.
    ''' </summary>
    Private Sub chkListDocumentosRecepcion_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chkListDocumentosRecepcion.ItemCheck
        For i As Integer = 0 To chkListDocumentosRecepcion.Items.Count - 1
            If i <> e.Index Then
                ' This nested SetItemChecked raises ItemCheck again for that item.
                chkListDocumentosRecepcion.SetItemChecked(i, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Saves one reception email for the supplier at the chosen location, with its active flag sent
    ''' as "1" or "0"; on success it clears the input and reloads the list.
    ''' </summary>
    Private Sub btnProcesarCorreoRecepcion_Click(sender As Object, e As EventArgs) Handles btnProcesarCorreoRecepcion.Click
        Dim serviciocliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' The failure message comes from RespuestaValidacion, set by
            ' ValidarFormularioCorreoRecepcion.
            If Not ValidarFormularioCorreoRecepcion() Then
                MsgBox(RespuestaValidacion)
                Exit Sub
            Else
                ' IIf evaluates both branches and returns an Object holding "1" or "0".
                Dim resultadoproceso As Boolean = servicio.ProcesoCorreosRecepcionProveedoresPV(VariablesLocales.id_cliente_ws, CBUbicacion.SelectedValue, txtCodigo.Text, txtcedula.Text, tbxCorreoRecepcion.Text, IIf(chkCorreoRecepcionActivo.Checked, "1", "0"), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                If Not resultadoproceso Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                Else
                    MsgBox("MENSAJE: Procesado Exitosamente")
                    ' After a save, the email box is cleared, the location returns to the first
                    ' item, and CargarCorreosRecepcion refreshes the grid.
                    tbxCorreoRecepcion.Text = ""
                    CBUbicacion.SelectedIndex = 0
                    CargarCorreosRecepcion()

                End If
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            serviciocliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            serviciocliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            serviciocliente.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Requires an email and a location; unlike ValidarFormulario, it does not clear
    ''' RespuestaValidacion when the checks pass.
    ''' </summary>
    Private Function ValidarFormularioCorreoRecepcion() As Boolean
        Valido = True

        If tbxCorreoRecepcion.Text = String.Empty Then
            Valido = False
            RespuestaValidacion = "Debe ingresar un correo"
            Return Valido
        End If


        If CBUbicacion.SelectedValue = String.Empty Then
            Valido = False
            RespuestaValidacion = "Debe seleccionar una localización"
            Return Valido
        End If
        Return Valido
    End Function

    ''' <summary>
    ''' Copies the clicked row into the edit fields: column 0 is the email, column 1 the location
    ''' value and column 2 the active flag, where "1" means active.
    ''' </summary>
    Private Sub DGVCorreosRecepcion_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCorreosRecepcion.CellClick
        If DGVCorreosRecepcion.CurrentCell Is Nothing Then Exit Sub
        Dim value As Integer = DGVCorreosRecepcion.CurrentCell.RowIndex
        Dim row As DataGridViewRow = DGVCorreosRecepcion.Rows(value)
        ' The row is taken from CurrentCell, so a click that leaves no current cell is ignored by
        ' the check above.
        tbxCorreoRecepcion.Text = row.Cells(0).Value
        CBUbicacion.SelectedValue = row.Cells(1).Value
        chkCorreoRecepcionActivo.Checked = row.Cells(2).Value = "1"

    End Sub

    ''' <summary>
    ''' Same prompt as txtemail_Validating, applied to the reception email box: Yes keeps focus, No
    ''' lets the text through.
    ''' </summary>
    Private Sub tbxCorreoRecepcion_Validating(sender As Object, e As CancelEventArgs) Handles tbxCorreoRecepcion.Validating
        If Not VariablesLocales.EmailAddressCheck(tbxCorreoRecepcion.Text) Then
            Dim Result As DialogResult = MessageBox.Show("El email no es valido. Por favor ingrese un email valido, desea corregirlo?", "Email con formato incorrecto", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
            If Result = System.Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
            End If

        End If
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    ''' <summary>
    ''' Shows the tax condition and IVA credit combos only for the expenses option, and loads each
    ''' one the first time it is needed.
    ''' </summary>
    Private Sub chkListDocumentosRecepcion_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkListDocumentosRecepcion.SelectedIndexChanged
        If chkListDocumentosRecepcion.SelectedItem = "Envía documentos de gastos" Then
            cmbCondicionImpuesto.Visible = True
            Label27.Visible = True
            cmbPorcentajeAcreditacionIVA.Visible = True
            Label26.Visible = True
            ' An empty item list means the combo has not been loaded yet, so each list is fetched
            ' only once.
            If cmbPorcentajeAcreditacionIVA.Items.Count = 0 Then
                Utils.CargarComboPorcentajesImpuestoAcreditar(cmbPorcentajeAcreditacionIVA)
            End If

            If cmbCondicionImpuesto.Items.Count = 0 Then
                CargarComboCondicionesImpuesto()
            End If
        Else
            cmbCondicionImpuesto.Visible = False
            Label27.Visible = False
            cmbPorcentajeAcreditacionIVA.Visible = False
            Label26.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Binds the tax conditions used for expense reception, with codigo as the value that is saved.
    ''' </summary>
    Private Sub CargarComboCondicionesImpuesto()

        Dim servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim serviciocliente As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' Binding the DataSource raises cmbCondicionImpuesto_SelectedIndexChanged before the
            ' members are set, while SelectedValue is still a DataRowView, so the percentage combo
            ' starts disabled.
            Me.cmbCondicionImpuesto.DataSource = serviciocliente.SelectCondicionesImpuestoRecepcion().Tables(0)
            Me.cmbCondicionImpuesto.DisplayMember = "descripcion"
            Me.cmbCondicionImpuesto.ValueMember = "codigo"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            servicio.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' The percentage combo is editable only for condition "02"; for any other condition it is
    ''' disabled but keeps its value, which the save still sends for the expenses option.
    ''' </summary>
    Private Sub cmbCondicionImpuesto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCondicionImpuesto.SelectedIndexChanged
        ' SelectedValue is compared as text, so the condition code must be exactly "02".
        If cmbCondicionImpuesto.SelectedValue.ToString = "02" Then
            cmbPorcentajeAcreditacionIVA.Enabled = True
            cmbPorcentajeAcreditacionIVA.Focus()
        Else
            cmbPorcentajeAcreditacionIVA.Refresh()
            cmbPorcentajeAcreditacionIVA.Enabled = False
        End If
    End Sub
End Class
