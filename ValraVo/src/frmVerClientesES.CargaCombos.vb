Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Partial Public Class frmVerClientesES
    Inherits System.Windows.Forms.Form

    ' MENU PARA RETORNAR Y SALIR #######################################################################################################################################
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim errorProducido As Boolean = False

        'Se exige al menos un correo (si hay número de identificación)
        If DGVCorreos.Rows.Count = 0 And txtNumIdentificacion.Text <> "" Then
            ' All three checks run before anything is decided, so every missing item is reported
            ' in one pass. Without an ID number none of them applies and the form can be left
            ' freely.
            errorProducido = True
            MessageBox.Show("ES REQUISITO MINIMO UN CORREO ELECTRONICO DEL CLIENTE A FACTURAR.", "Atención Requisito de Hacienda", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        'Se exige al menos un dirección (si hay número de identificación)
        If DGVDirecciones.Rows.Count = 0 And txtNumIdentificacion.Text <> "" And guardarClienteSinDireccion = False Then
            ' The address rule is skipped when guardarClienteSinDireccion is True; the email rule
            ' has no such override.
            errorProducido = True
            MessageBox.Show("ES REQUISITO MINIMO UNA DIRRECCION DEL CLIENTE A FACTURAR", "Atención Requisito de Hacienda", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        'Se exige al menos un telefono (si hay número de identificación)
        If DGVTelefonos.Rows.Count = 0 And txtNumIdentificacion.Text <> "" And guardarClienteSinTelefono = False Then
            ' The phone rule is skipped when guardarClienteSinTelefono is True.
            errorProducido = True
            MessageBox.Show("ES REQUISITO MINIMO UN TELEFONO DEL CLIENTE A FACTURAR", "Atención Requisito de Hacienda", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If errorProducido = False Then
            ' The form is only hidden, not closed or disposed, so the data it holds remains.
            Me.Hide()
            If volverListadoClientes Then
                Dim f As New frmVerClientes
                ' ShowDialog blocks, so this handler returns only after the list form is closed. A
                ' new list form is built on every exit.
                f.ShowDialog()
            End If
        End If

    End Sub


    'Evento para controlar que lo que se digite en el txtTelefono solo sean números------------------------------------------------------------

    Private Sub txtTelefono_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTelefono.KeyPress

        ' rutina para validar solo numeros enteros y decimales
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then ' el 8 es la tecla CANCEL (backspace)
            ' Backspace is let through before the decimal count below runs; otherwise a value that
            ' already has two decimals could not be shortened.
            e.Handled = False

        Else

            ' Both values come from the whole current text, not from where the caret sits, so the
            ' limits apply to the field as a whole.
            Dim isDecimal As Boolean = False
            Dim cent As Integer = 0
            For i As Integer = 0 To txtTelefono.Text.Length - 1
                If txtTelefono.Text(i) = "."c Then
                    isDecimal = True

                End If

                ' Math.Min of the incremented value and that value minus one yields cent as it was
                ' before the increment, so this acts as a post-increment. Counting starts at the
                ' point itself, so any character two places or more past the point makes the key
                ' be refused. Example: for "12.34" the counts are 0 at the point, 1 at "3" and 2
                ' at "4", so a further key is blocked and at most two decimals are kept.
                If isDecimal AndAlso Math.Min(System.Threading.Interlocked.Increment(cent), cent - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            Next

            ' The key code, turned into a String, is compared as a number here; codes 48 to 57 are
            ' the characters 0 to 9.
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False

            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then ' el 46 es el punto decimal 

                ' isDecimal reflects the existing text, so a second point is refused wherever it
                ' is typed.
                If isDecimal Then 'el máximo permitido de puntos decimales debe ser 1 

                    e.Handled = True
                Else
                    e.Handled = False   'permitimos escribir el punto
                End If


            Else 'los demás números los ignoramos
                ' Letters, signs, spaces and every control character other than backspace are
                ' dropped.
                e.Handled = True
            End If

        End If

    End Sub

    'Funciones para rellenar los select de ubicación (Provincias, Cantones y Distritos)-------------------------------------------------------

    Sub CargarComboProvincias()
        Const ERR_TIEMPO_AGOTADO = "timeProblem" ' Ocurre cuando la conexión esta tardando demasiado.
        Const ERR_COMUNICACION = "commProblem" 'Mala comunicación

        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
#Disable Warning BC42016 ' Conversión de 'Object' a tipo 'DataSet'.
        ' FaultException derives from CommunicationException, so its Catch must stay ahead of the
        ' general one or it would never run. TimeoutException is not a CommunicationException and
        ' needs its own branch.
        Try
            Dim oConvertidor As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim resultado As DataSet = New DataSet()
            ' The service result is converted implicitly to DataSet, hence the BC42016 suppression
            ' around this block. Any other type throws InvalidCastException, which none of these
            ' Catch blocks handle.
            resultado = oConvertidor.SelectProvincias()

            ' Only the first table of the result is bound, so the result must hold at least one
            ' table.
            Me.drpProvincias.DataSource = resultado.Tables(0)
            Me.drpProvincias.DisplayMember = "nombre_provincia"
            Me.drpProvincias.ValueMember = "id_provincia"

            If drpProvincias.Items.Count <> 0 Then
                Dim idProvincia As String
                ' After binding, SelectedValue is the id_provincia of the first row, which seeds
                ' the canton cascade. This relies on ValueMember being set just above.
                idProvincia = Me.drpProvincias.SelectedValue
                ' Each level loads the next one: province, canton, district, neighbourhood. A
                ' failure further down is caught at that level, so this method's Catch blocks do
                ' not run for it.
                CargarComboCantones(idProvincia)
            Else
                ' Clearing all three child lists keeps entries from an earlier load from staying
                ' on screen when no provinces come back.
                drpCanton.DataSource = Nothing
                drpDistritos.DataSource = Nothing
                drpBarrios.DataSource = Nothing
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " + ERR_TIEMPO_AGOTADO)
            ' Handle the timeout exception.
            Me.Hide()
            ' Abort drops the channel at once; Close on a faulted channel can itself throw.
            ws.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            ' Handle the service-side fault.
            Me.Hide()
            ws.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " + ERR_COMUNICACION)
            ' Handle the communication exception.
            Me.Hide()
            ws.Abort()

        End Try

#Enable Warning BC42016 ' Conversión de 'Object' a tipo 'DataSet'.
    End Sub

    Sub CargarComboCantones(id_provincia As String)
        Const ERR_TIEMPO_AGOTADO = "timeProblem" ' Ocurre cuando la conexión esta tardando demasiado.
        Const ERR_COMUNICACION = "commProblem" 'Mala comunicación

        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
#Disable Warning BC42016 ' Conversión de 'Object' a tipo 'DataSet'.
        Try
            Dim oConvertidor As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim resultado As DataSet = New DataSet()
            resultado = oConvertidor.SelectCantones(id_provincia)

            Me.drpCanton.DataSource = resultado.Tables(0)
            Me.drpCanton.DisplayMember = "nombre_canton"
            Me.drpCanton.ValueMember = "id_canton"

            If drpCanton.Items.Count <> 0 Then
                Dim id_canton As String
                ' The first canton's id feeds the district load.
                id_canton = Me.drpCanton.SelectedValue
                CargarComboDistritos(id_provincia, id_canton)
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " + ERR_TIEMPO_AGOTADO)
            ' Handle the timeout exception.
            Me.Hide()
            ws.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            ' Handle the service-side fault.
            Me.Hide()
            ws.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " + ERR_COMUNICACION)
            ' Handle the communication exception.
            Me.Hide()
            ws.Abort()

        End Try
#Enable Warning BC42016 ' Conversión de 'Object' a tipo 'DataSet'.
    End Sub

    Sub CargarComboDistritos(id_provincia As String, id_canton As String)

        Const ERR_TIEMPO_AGOTADO = "timeProblem" ' Ocurre cuando la conexión esta tardando demasiado.
        Const ERR_COMUNICACION = "commProblem" 'Mala comunicación

        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
#Disable Warning BC42016 ' Conversión de 'Object' a tipo 'DataSet'.
        Try
            Dim oConvertidor As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim resultado As DataSet = New DataSet()
            resultado = oConvertidor.SelectDistritos(id_provincia, id_canton)

            Me.drpDistritos.DataSource = resultado.Tables(0)
            Me.drpDistritos.DisplayMember = "nombre_distrito"
            Me.drpDistritos.ValueMember = "id_distrito"

            If drpDistritos.Items.Count <> 0 Then
                Dim id_distrito As String
                id_distrito = Me.drpDistritos.SelectedValue
                ' The chain ends with the neighbourhood list, which has no dependent list.
                CargarComboBarrios(id_provincia, id_canton, id_distrito)
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " + ERR_TIEMPO_AGOTADO)
            ' Handle the timeout exception.
            Me.Hide()
            ws.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            ' Handle the service-side fault.
            Me.Hide()
            ws.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " + ERR_COMUNICACION)
            ' Handle the communication exception.
            Me.Hide()
            ws.Abort()

        End Try
#Enable Warning BC42016 ' Conversión de 'Object' a tipo 'DataSet'.
    End Sub

    Sub CargarComboBarrios(id_provincia As String, id_canton As String, id_distrito As String)
        Const ERR_TIEMPO_AGOTADO = "timeProblem" ' Ocurre cuando la conexión esta tardando demasiado.
        Const ERR_COMUNICACION = "commProblem" 'Mala comunicación

        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
#Disable Warning BC42016 ' Conversión de 'Object' a tipo 'DataSet'.
        Try
            Dim oConvertidor As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim resultado As DataSet = New DataSet()
            resultado = oConvertidor.SelectBarrios(id_provincia, id_canton, id_distrito)

            Me.drpBarrios.DataSource = resultado.Tables(0)
            Me.drpBarrios.DisplayMember = "nombre_barrio"
            Me.drpBarrios.ValueMember = "id_barrio"

            If drpBarrios.Items.Count <> 0 Then

            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " + ERR_TIEMPO_AGOTADO)
            ' Handle the timeout exception.
            Me.Hide()
            ws.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            ' Handle the service-side fault.
            Me.Hide()
            ws.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " + ERR_COMUNICACION)
            ' Handle the communication exception.
            Me.Hide()
            ws.Abort()

        End Try
#Enable Warning BC42016 ' Conversión de 'Object' a tipo 'DataSet'.
    End Sub

    'Funciones para rellenar los select de datos de personales(tipo de identificación)-------------------------------------------------------

    Sub CargarComboTipoIdentificacion()

        Const ERR_TIEMPO_AGOTADO = "timeProblem" ' Ocurre cuando la conexión esta tardando demasiado.
        Const ERR_COMUNICACION = "commProblem" 'Mala comunicación

        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
#Disable Warning BC42016 ' Conversión de 'Object' a tipo 'DataSet'.
        Try
            Dim oConvertidor As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim resultado As DataSet = New DataSet()
            resultado = oConvertidor.SelectTipoIdentificacion()

            ' This list stands alone and triggers no cascade.
            Me.drpTipoIdentifica.DataSource = resultado.Tables(0)
            Me.drpTipoIdentifica.DisplayMember = "tipo_identificacion"
            Me.drpTipoIdentifica.ValueMember = "id_tipo_identificacion"


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " + ERR_TIEMPO_AGOTADO)
            ' Handle the timeout exception.
            Me.Hide()
            ws.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            ' Handle the service-side fault.
            Me.Hide()
            ws.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " + ERR_COMUNICACION)
            ' Handle the communication exception.
            Me.Hide()
            ws.Abort()

        End Try
#Enable Warning BC42016 ' Conversión de 'Object' a tipo 'DataSet'.
    End Sub

    'Funciones para rellenar los select de datos de personales(Teléfono)-------------------------------------------------------

    Sub CargarComboCodiPaisTel()

        Const ERR_TIEMPO_AGOTADO = "timeProblem" ' Ocurre cuando la conexión esta tardando demasiado.
        Const ERR_COMUNICACION = "commProblem" 'Mala comunicación

        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
#Disable Warning BC42016 ' Conversión de 'Object' a tipo 'DataSet'.
        Try
            Dim oConvertidor As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim resultado As DataSet = New DataSet()
            resultado = oConvertidor.SelectPaises()

            ' This country list serves the phone entry, and its value is id_pais.
            Me.drpPaisTelefono.DataSource = resultado.Tables(0)
            Me.drpPaisTelefono.DisplayMember = "nombre_pais"
            Me.drpPaisTelefono.ValueMember = "id_pais"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " + ERR_TIEMPO_AGOTADO)
            ' Handle the timeout exception.
            Me.Hide()
            ws.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            ' Handle the service-side fault.
            Me.Hide()
            ws.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " + ERR_COMUNICACION)
            ' Handle the communication exception.
            Me.Hide()
            ws.Abort()

        End Try
#Enable Warning BC42016 ' Conversión de 'Object' a tipo 'DataSet'.
    End Sub

    Sub CargarComboTiposTelefonos()
        Const ERR_TIEMPO_AGOTADO = "timeProblem" ' Ocurre cuando la conexión esta tardando demasiado.
        Const ERR_COMUNICACION = "commProblem" 'Mala comunicación

        Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
#Disable Warning BC42016 ' Conversión de 'Object' a tipo 'DataSet'.
        Try
            Dim oConvertidor As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim resultado As DataSet = New DataSet()
            resultado = oConvertidor.SelectTiposTelefono()

            Me.drpTelefono.DataSource = resultado.Tables(0)
            Me.drpTelefono.DisplayMember = "descripcion_tipo_telefono"
            Me.drpTelefono.ValueMember = "id_tipo_telefono"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " + ERR_TIEMPO_AGOTADO)
            ' Handle the timeout exception.
            Me.Hide()
            ws.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")

            ' Handle the service-side fault.
            Me.Hide()
            ws.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " + ERR_COMUNICACION)
            ' Handle the communication exception.
            Me.Hide()
            ws.Abort()

        End Try
#Enable Warning BC42016 ' Conversión de 'Object' a tipo 'DataSet'.
    End Sub

End Class
