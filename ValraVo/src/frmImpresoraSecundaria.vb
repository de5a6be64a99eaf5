' Creates or edits a secondary printer record for the current client. It loads the active
' point-of-sale locations from the web service, lets the user fill in the printer fields, and
' sends them to the service when Procesar is clicked. To edit a record, call CargarEditar before
' the form loads. That method fills every control and sets frmEditar, so Load then only locks the
' location combo instead of reloading it and resetting the print type. On a service timeout, fault
' or communication error, the form shows a support message, hides itself and aborts the client
' instance.
Imports System.ServiceModel

Public Class frmImpresoraSecundaria
    ''' <summary>
    ''' Declared without a type, so it holds a Boolean in an Object. Only CargarEditar sets it to
    ''' True.
    ''' </summary>
    Dim frmEditar = False
    Private Sub frmImpresoraSecundaria_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If (Not frmEditar = True) Then
            Call Utils.CargarComboTipoPapel(cboPapel)
            ' New records start with the first print type selected.
            Me.cb_tipo_print.SelectedIndex = 0
            Call CargarLocalizacionPVActivas()
        Else
            Me.CBUbicacion.Enabled = False
        End If

    End Sub
    Sub CargarLocalizacionPVActivas()
        Dim wst = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wst2 = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            ' Only the first table is bound. The column names below must match the service's
            ' result, because the Codigo value is what Procesar later sends as the location.
            ds = wst2.SelectLocalizacionPVActivas(id_cliente_ws)
            CBUbicacion.DataSource = ds.Tables(0)
            CBUbicacion.DisplayMember = "Localización"
            CBUbicacion.ValueMember = "Codigo"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            wst.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            wst.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            wst.Abort()
        End Try
    End Sub
    Sub CargarEditar(id_cliente_ws_impresora As Integer, nombre As String, nom_localizacion As String, tamano_papel As String, cortar_papel As Integer, tipo_impresora As String)

        Call CargarLocalizacionPVActivas()
        Call Utils.CargarComboTipoPapel(cboPapel)
        ' Procesar reads this id back. It stays empty for new printers, which are then sent with
        ' id 0.
        Me.tbxIdImpresoraCliente.Text = id_cliente_ws_impresora
        Me.txtNombreImpresora.Text = nombre
        Me.cboPapel.Text = tamano_papel
        ' Only 1 checks the box. Procesar writes the state back as 1 or 0.
        Me.chbCortarPapel.Checked = (cortar_papel = 1)
        ' SelectedValue is matched against the Codigo column, so this argument must hold a
        ' location code rather than the displayed name.
        Me.CBUbicacion.SelectedValue = nom_localizacion
        Me.cb_tipo_print.SelectedItem = tipo_impresora
        frmEditar = True

    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click
        Dim wst3 = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wst As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim listaPost As New Dictionary(Of String, String)
            ' Checks run in order: name, then location, then print type. The first failure shows
            ' its message and exits before any service call.
            If Me.txtNombreImpresora.Text = "" Then
                MsgBox("Ingrese un nombre para la impresora")
                Exit Sub
            ElseIf Trim(CBUbicacion.SelectedValue = "") Then
                MsgBox("Debe seleccionar una ubicación")
                Exit Sub
            ElseIf Trim(Me.cb_tipo_print.SelectedItem = "") Then
                MsgBox("Debe seleccionar un tipo de impresión -AMBOS: factura todo el pedido en el mismo -IMPRESORAS: factura solo lo que se asigne ")
                Exit Sub
            Else
                ' An empty id text becomes 0, and any other value is passed as typed. A False
                ' result shows an error. The form closes in both cases.
                If Not wst.ProcesoImpresoraCliente(id_cliente_ws, Me.CBUbicacion.SelectedValue, IIf(Me.tbxIdImpresoraCliente.Text = "", 0, Me.tbxIdImpresoraCliente.Text), Me.txtNombreImpresora.Text, Me.cboPapel.Text, IIf(Me.chbCortarPapel.Checked, 1, 0), Me.cb_tipo_print.SelectedItem, Usuario, ZonaHoraria) Then
                    MsgBox("ERROR: Favor comunicarse con el área de Tecnología")
                    Me.Close()
                Else
                    MsgBox("MENSAJE: Procesado Exitosamente")
                    Me.Close()
                End If
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            wst3.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            wst3.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : " & "commProblem")
            Me.Hide()
            wst3.Abort()
        End Try
    End Sub
End Class
