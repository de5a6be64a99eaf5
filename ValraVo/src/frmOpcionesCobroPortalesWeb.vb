' Form for editing how a web portal charges in cash, by transfer and by card, with a remote
' service storing the settings. The caller sets the public portal fields before the form loads. On
' load, those fields fill the key boxes, the saved settings are fetched, and the tab the caller
' asked for is opened. Processing sends every text box and the active flag back to the service and
' shows its reply. Both paths handle service errors the same way: they hide the form and abort the
' client.
Imports System.ServiceModel
Public Class frmOpcionesCobroPortalesWeb
    Private frmEditar As Boolean = False
    ''' <summary>
    ''' The caller must set these three fields before Show, because the load handler reads them. If
    ''' the type or name is Nothing, ToString throws there.
    ''' </summary>
    Public _tipo_portal_web As String
    Public _nombre_portal As String
    Public _tab_activo As String

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Opens a fresh instance of this form and hides the current one instead of closing it.
        Dim form As frmOpcionesCobroPortalesWeb
        form = New frmOpcionesCobroPortalesWeb()
        form.Show()
        Me.Hide()
    End Sub

    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click

        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Dim infoOchoPOS As String

        Try
            Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            infoOchoPOS = ""

            ' Only the type is trimmed. A type of "  " is rejected, but a name of "  " passes. Or
            ' evaluates both sides, which is harmless here because neither side has side effects.
            If Trim(txt_tipo_portal_web.Text) = "" Or txt_nombre_portal.Text = "" Then
                MsgBox("El tipo de portal  y Nombre siempre son requeridos")
                Exit Sub
            Else
                ' The argument order must match the service signature: type, name, then four cash
                ' texts, four transfer texts, four card texts, then the active state. CheckState
                ' is sent as its enum value.
                infoOchoPOS = proxy.ProcesoConfiguracionesOpcionesCobroPortalesWeb(id_cliente_ws, txt_tipo_portal_web.Text, txt_nombre_portal.Text, txt_indicaciones_act_efectivo_encabezado.Text, txt_indicaciones_act_efectivo_contra_entrega.Text, txt_indicaciones_act_efectivo_envio_al_cliente.Text, txt_indicaciones_act_efectivo_adicinales.Text, txt_indicaciones_act_transferencia_encabezado.Text, txt_indicaciones_act_transferencia_contra_entrega.Text, txt_indicaciones_act_transferencia_envio_al_cliente.Text, txt_indicaciones_act_transferencia_adicinales.Text, txt_indicaciones_act_tarjeta_encabezado.Text, txt_indicaciones_act_tarjeta_contra_entrega.Text, txt_indicaciones_act_tarjeta_envio_al_cliente.Text, txt_indicaciones_act_tarjeta_adicinales.Text, Cbk_activo.CheckState, Usuario, ZonaHoraria)

                ' Success is recognised only by an exact match on the service's status text. Any
                ' other reply, including an empty one, is shown as an error.
                If infoOchoPOS <> "Transacción Exitosa DB" Then
                    MsgBox("ERROR: " & infoOchoPOS)
                    Exit Sub
                Else
                    MsgBox("MENSAJE: Procesado Exitosamente")
                    Exit Sub
                End If
            End If

        Catch ex As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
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
        Finally

        End Try
    End Sub


    Private Sub CargarOpcionescobroportalesweb(tipo_portal_web, nombre_portal)

        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim proxy As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet
            Dim _tab As String

            ' Only the first table and its first row are read. If no row exists, the boxes keep
            ' their current text and the checkbox keeps its state, so a new portal starts blank.
            ds = proxy.SelectConfiguracionesOpcionesCobroPortalesWeb(id_cliente_ws, tipo_portal_web, nombre_portal)

            If ds.Tables(0).Rows.Count > 0 Then

                txt_indicaciones_act_efectivo_encabezado.Text = ds.Tables(0).Rows(0)("indicaciones_act_efectivo_encabezado").ToString()
                txt_indicaciones_act_efectivo_contra_entrega.Text = ds.Tables(0).Rows(0)("indicaciones_act_efectivo_contra_entrega").ToString()
                txt_indicaciones_act_efectivo_envio_al_cliente.Text = ds.Tables(0).Rows(0)("indicaciones_act_efectivo_envio_al_cliente").ToString()
                txt_indicaciones_act_efectivo_adicinales.Text = ds.Tables(0).Rows(0)("indicaciones_act_efectivo_adicinales").ToString()

                txt_indicaciones_act_transferencia_encabezado.Text = ds.Tables(0).Rows(0)("indicaciones_act_transferencia_encabezado").ToString()
                txt_indicaciones_act_transferencia_contra_entrega.Text = ds.Tables(0).Rows(0)("indicaciones_act_transferencia_contra_entrega").ToString()
                txt_indicaciones_act_transferencia_envio_al_cliente.Text = ds.Tables(0).Rows(0)("indicaciones_act_transferencia_envio_al_cliente").ToString()
                txt_indicaciones_act_transferencia_adicinales.Text = ds.Tables(0).Rows(0)("indicaciones_act_transferencia_adicinales").ToString()

                txt_indicaciones_act_tarjeta_encabezado.Text = ds.Tables(0).Rows(0)("indicaciones_act_tarjeta_encabezado").ToString()
                txt_indicaciones_act_tarjeta_contra_entrega.Text = ds.Tables(0).Rows(0)("indicaciones_act_tarjeta_contra_entrega").ToString()
                txt_indicaciones_act_tarjeta_envio_al_cliente.Text = ds.Tables(0).Rows(0)("indicaciones_act_tarjeta_envio_al_cliente").ToString()
                txt_indicaciones_act_tarjeta_adicinales.Text = ds.Tables(0).Rows(0)("indicaciones_act_tarjeta_adicinales").ToString()


                ' The column text is converted implicitly to the CheckState enum. For example, "1"
                ' becomes Checked and "0" becomes Unchecked.
                Cbk_activo.CheckState = ds.Tables(0).Rows(0)("activo").ToString()

            End If


            ' The tab is chosen even when no saved row was found. Nothing or any unlisted value
            ' falls to the cash tab.
            _tab = _tab_activo

            Select Case _tab
                Case "EFECTIVO"
                    TabControl1.SelectedTab = tabEfectivo
                    Exit Select
                Case "TRANSFERENCIA"
                    TabControl1.SelectedTab = tabTransferencia
                    Exit Select
                Case "TARJETA"
                    TabControl1.SelectedTab = tabTarjeta
                    Exit Select
                Case Else
                    TabControl1.SelectedTab = tabEfectivo

            End Select

        Catch ex As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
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
        Finally

        End Try
    End Sub

    Private Sub frmOpcionesCobroPortalesWeb_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' These two boxes are filled first, so Procesar later sends the same key that was used to
        ' load the settings.
        txt_nombre_portal.Text = _nombre_portal.ToString
        txt_tipo_portal_web.Text = _tipo_portal_web.ToString

        CargarOpcionescobroportalesweb(_tipo_portal_web.ToString, _nombre_portal.ToString)

    End Sub


End Class
