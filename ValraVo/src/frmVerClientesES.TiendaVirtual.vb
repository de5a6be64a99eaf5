Partial Public Class frmVerClientesES
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used by frmTiendaVirtualProductos to copy a customer of a virtual store into PV without
    ''' showing the form: fills the general data and the store tab, saves the customer as the
    ''' Procesar button does, then its e-mail and its store billing/shipping data.
    ''' guardadoCorrectamente tells the caller whether the customer was saved. Service errors go to
    ''' the caller, which catches them.
    ''' </summary>
    Public Sub CargarEditarDesdeTiendaVirtual(id_cliente_virtual As Integer, nom_localizacion_virtual As String, nombre As String, apellido As String, empresa As String, identificacion_cliente As String, id_tipo_identificacion As String, activo As String, email As String, telefono As String,
                                              billing_first_name As String, billing_last_name As String, billing_company As String, billing_address1 As String, billing_address2 As String, billing_city As String, billing_state As String, billing_postcode As String, billing_country As String, billing_email As String, billing_phone As String,
                                              shipping_first_name As String, shipping_last_name As String, shipping_company As String, shipping_address1 As String, shipping_address2 As String, shipping_city As String, shipping_state As String, shipping_postcode As String, shipping_country As String)
        desdeTiendaVirtual = True
        txtNomCliente.Text = nombre
        txtapellido.Text = apellido
        txtnombreComercial.Text = empresa
        CargarComboTipoIdentificacion()
        drpTipoIdentifica.SelectedValue = id_tipo_identificacion
        txtNumIdentificacion.Text = identificacion_cliente
        CkbIndActivoCliente.CheckState = activo
        lblIdTiendaVirtual.Text = id_cliente_virtual
        lblNombreLocVirtual.Text = nom_localizacion_virtual

        tbxBillingNombre.Text = billing_first_name
        tbxBillingApellido.Text = billing_last_name
        tbxBillingDir1.Text = billing_address1
        tbxBillingDir2.Text = billing_address2
        tbxBillingCiudad.Text = billing_city
        tbxBillingEstado.Text = billing_state
        tbxBillingCodigoPostal.Text = billing_postcode
        tbxBillingPais.Text = billing_country
        tbxBillingEmail.Text = billing_email
        ' The store's billing phone is preferred; the customer's own phone fills it when empty.
        tbxBillingTelefono.Text = IIf(String.IsNullOrEmpty(billing_phone), telefono, billing_phone)
        tbxShippingNombre.Text = shipping_first_name
        tbxShippingApellido.Text = shipping_last_name
        tbxShippingDir1.Text = shipping_address1
        tbxShippingDir2.Text = shipping_address2
        tbxShippingCiudad.Text = shipping_city
        tbxShippingEstado.Text = shipping_state
        tbxShippingCodPostal.Text = shipping_postcode
        tbxShippingPais.Text = shipping_country

        ' A failed validation leaves guardadoCorrectamente untouched, so it starts False here.
        guardadoCorrectamente = False
        btnprocesarGeneral_Click(Me, EventArgs.Empty)
        If guardadoCorrectamente = False Then Return

        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        If email <> "" Then
            guardadoCorrectamente = ws.ProcesoCorreos(id_cliente_ws, drpTipoIdentifica.SelectedValue.ToString, txtNumIdentificacion.Text, email, "1", "N", Usuario, ZonaHoraria)
        End If
        If guardadoCorrectamente Then
            guardadoCorrectamente = ws.ProcesoTiendaVirtualClientesDatosEnvio(id_cliente_ws, id_cliente_virtual, nom_localizacion_virtual, txtNumIdentificacion.Text, drpTipoIdentifica.SelectedValue.ToString,
                tbxBillingNombre.Text, tbxBillingApellido.Text, billing_company, tbxBillingDir1.Text, tbxBillingDir2.Text, tbxBillingCiudad.Text, tbxBillingEstado.Text, tbxBillingCodigoPostal.Text, tbxBillingPais.Text, tbxBillingEmail.Text, tbxBillingTelefono.Text,
                tbxShippingNombre.Text, tbxShippingApellido.Text, shipping_company, tbxShippingDir1.Text, tbxShippingDir2.Text, tbxShippingCiudad.Text, tbxShippingEstado.Text, tbxShippingCodPostal.Text, tbxShippingPais.Text, Usuario, ZonaHoraria) = "Transacción Exitosa DB"
        End If
    End Sub

End Class
