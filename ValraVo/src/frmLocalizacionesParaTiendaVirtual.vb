' A form for editing the settings of each location linked to one virtual store. The user edits
' these settings in a grid, and on accept every row is written back to the web service. The caller
' must set nom_localizacion_virtual before the form loads, because Load uses it both for the label
' and for the service query. CargarLocalizacionPVActivas builds the grid columns in a fixed order,
' and the grid event handlers find columns by those positions (11 and 12 for colours, 15 for the
' button, 17 and 18 for payment check boxes). btnAceptar passes each row through
' GetSelectedRecords to GuardarLocalizacion, which makes one service call per row. A timeout,
' fault or communication failure shows a message, hides the form and aborts the client.
Imports System.ComponentModel
Imports System.ServiceModel

Public Class frmLocalizacionesParaTiendaVirtual
    Public nom_localizacion As String
    ''' <summary>
    ''' Name of the virtual store being edited. It is read by Load, sent with every query and save,
    ''' and used as the prefix of the portal name given to the payment options dialog.
    ''' </summary>
    Public nom_localizacion_virtual As String
    Private Sub frmLocalizacionesParaTiendaVirtual_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblNombreTiendaVirtual.Text = "Tienda Virtual Actual: " + nom_localizacion_virtual
        CargarLocalizacionPVActivas()
    End Sub
    ''' <summary>
    ''' Asks SelectTiendaVirtualLocalizaciones for the locations of the current virtual store,
    ''' passing the client id, the store name and an empty third argument. It then adds the twenty
    ''' grid columns and fills one grid row per returned row. The method adds the columns itself, so
    ''' it runs once per form instance, called from Load.
    ''' </summary>
    Sub CargarLocalizacionPVActivas()
        ' Taken outside the Try so the Catch blocks can call Abort on the same client that made
        ' the failing call.
        Dim ws2 As WSwolkPV.FentabexToolsServiceClient
        ws2 = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim ws As WSwolkPV.FentabexToolsServiceClient
            ws = FentabexToolsServiceClientInstance.Instancia

            Dim dt As New DataTable
            ' Only the first table of the returned DataSet is used; its column names are the keys
            ' read in the loop below.
            dt = ws.SelectTiendaVirtualLocalizaciones(id_cliente_ws, nom_localizacion_virtual, "").Tables(0)
            Dim activo As New DataGridViewCheckBoxColumn With {.Name = "activo", .HeaderText = "Activo"}
            Dim nom_localizacion As New DataGridViewTextBoxColumn With {.Name = "nom_localizacion", .HeaderText = "Localización", .ReadOnly = True}
            Dim nom_localizacion_mostrar As New DataGridViewTextBoxColumn With {.Name = "nom_localizacion_mostrar", .HeaderText = "Nombre a Mostrar"}
            Dim descripcion = New DataGridViewTextBoxColumn With {.Name = "descripcion", .HeaderText = "Descripcion"}
            Dim url_logo = New DataGridViewTextBoxColumn With {.Name = "url_logo", .HeaderText = "Url Logo"}
            Dim url_facebook_cliente = New DataGridViewTextBoxColumn With {.Name = "url_facebook_cliente", .HeaderText = "Url Facebook"}
            Dim url_Instagram_cliente = New DataGridViewTextBoxColumn With {.Name = "url_Instagram_cliente", .HeaderText = "Url Instagram"}
            Dim url_linkedin_cliente = New DataGridViewTextBoxColumn With {.Name = "url_linkedin_cliente", .HeaderText = "Url Linkedin"}
            Dim url_youtube_cliente = New DataGridViewTextBoxColumn With {.Name = "url_youtube_cliente", .HeaderText = "Url Youtube"}
            Dim numero_whatsapp = New DataGridViewTextBoxColumn With {.Name = "numero_whatsapp", .HeaderText = "Nro Whatsapp"}
            Dim url_condiciones_generales_cliente = New DataGridViewTextBoxColumn With {.Name = "url_condiciones_generales_cliente", .HeaderText = "Url Cond. generales"}
            Dim color_primario = New DataGridViewTextBoxColumn With {.Name = "color_primario", .HeaderText = "Color Primario"}
            Dim color_secundario = New DataGridViewTextBoxColumn With {.Name = "color_secundario", .HeaderText = "Color Secundario"}
            Dim url_imagen_background As New DataGridViewTextBoxColumn With {.Name = "url_imagen_background", .HeaderText = "Url imagen Fondo"}
            Dim correo_notificaciones As New DataGridViewTextBoxColumn With {.Name = "correo_notificaciones", .HeaderText = "Correo notificaciones"}


            ' The button caption comes from each row's cell value "Configurar", supplied in the
            ' Rows.Add call, because UseColumnTextForButtonValue is left at its default and the
            ' column Text is not shown.
            Dim opciones_cobro As New DataGridViewButtonColumn With {.Name = "Opciones de cobro", .Text = "Configurar Opciones de cobro"}

            Dim act_efectivo As New DataGridViewCheckBoxColumn With {.Name = "act_efectivo", .HeaderText = "Efectivo"}
            Dim act_transferencia As New DataGridViewCheckBoxColumn With {.Name = "act_transferencia", .HeaderText = "Transferencias"}
            Dim act_tarjeta As New DataGridViewCheckBoxColumn With {.Name = "act_tarjeta", .HeaderText = "Tarjeta"}
            Dim horas_eliminar_ordenes_incompletas = New DataGridViewTextBoxColumn With {.Name = "horas_eliminar_ordenes_incompletas", .HeaderText = "Hs. Limpiar ordenes incompletas"}
            ' The order of these Add calls fixes the column indexes the event handlers test.
            ' activo is 0, color_primario 11, color_secundario 12, the button 15, act_efectivo 16,
            ' act_transferencia 17, act_tarjeta 18 and horas_eliminar_ordenes_incompletas 19.
            ' Inserting a column shifts all of these.
            DGV.Columns.Add(activo)
            DGV.Columns.Add(nom_localizacion)
            DGV.Columns.Add(nom_localizacion_mostrar)
            DGV.Columns.Add(descripcion)
            DGV.Columns.Add(url_logo)
            DGV.Columns.Add(url_facebook_cliente)
            DGV.Columns.Add(url_Instagram_cliente)
            DGV.Columns.Add(url_linkedin_cliente)
            DGV.Columns.Add(url_youtube_cliente)
            DGV.Columns.Add(numero_whatsapp)
            DGV.Columns.Add(url_condiciones_generales_cliente)
            DGV.Columns.Add(color_primario)
            DGV.Columns.Add(color_secundario)
            DGV.Columns.Add(url_imagen_background)
            DGV.Columns.Add(correo_notificaciones)
            DGV.Columns.Add(opciones_cobro)
            DGV.Columns.Add(act_efectivo)
            DGV.Columns.Add(act_transferencia)
            DGV.Columns.Add(act_tarjeta)
            DGV.Columns.Add(horas_eliminar_ordenes_incompletas)
            Dim dtOpcionesWeb = New DataTable
            For i As Integer = 0 To dt.Rows.Count - 1
                ' Values are positional and follow the column order above. Flag fields arrive as
                ' text and become check-box booleans, so "1" gives a ticked box and "0" or any
                ' other text gives an unticked one. The service field
                ' tiempo_elimado_ordenes_en_horas fills the last column.
                DGV.Rows.Add(
                    dt.Rows(i)("activo") = "1", dt.Rows(i)("nom_localizacion"), dt.Rows(i)("nom_localizacion_mostrar"),
                    dt.Rows(i)("descripcion"), dt.Rows(i)("url_logo"),
                    dt.Rows(i)("url_facebook_cliente"), dt.Rows(i)("url_Instagram_cliente"), dt.Rows(i)("url_linkedin_cliente"), dt.Rows(i)("url_youtube_cliente"), dt.Rows(i)("numero_whatsapp"), dt.Rows(i)("url_condiciones_generales_cliente"),
                    dt.Rows(i)("color_primario"), dt.Rows(i)("color_secundario"), dt.Rows(i)("url_imagen_background"), dt.Rows(i)("Correo notificaciones"), "Configurar",
                    dt.Rows(i)("act_efectivo") = "1", dt.Rows(i)("act_transferencia") = "1", dt.Rows(i)("act_tarjeta") = "1", dt.Rows(i)("tiempo_elimado_ordenes_en_horas")
                )
                DGV.Update()

                ' The grid started empty, so grid row i matches table row i. A blank colour leaves
                ' the default background; a value such as "#FF0000" is parsed by
                ' ColorTranslator.FromHtml and painted as the cell's background.
                If Not String.IsNullOrEmpty(DGV.Rows(i).Cells("color_primario").Value.Trim.ToString) Then
                    DGV.Rows(i).Cells("color_primario").Style.BackColor = ColorTranslator.FromHtml(DGV.Rows(i).Cells("color_primario").Value.ToString)
                End If
                If Not String.IsNullOrEmpty(DGV.Rows(i).Cells("color_secundario").Value.Trim.ToString) Then
                    DGV.Rows(i).Cells("color_secundario").Style.BackColor = ColorTranslator.FromHtml(DGV.Rows(i).Cells("color_secundario").Value.ToString)
                End If

            Next
        Catch ex As TimeoutException
            ' On failure the form is hidden rather than closed, and the client is aborted so its
            ' faulted channel is not reused for later calls.
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. " + ": timeProblem")
            Me.Hide()
            ws2.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos " + ": StackTrace")
            Me.Hide()
            ws2.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación " + ": commProblem")
            Me.Hide()
            ws2.Abort()
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Walks every grid row, selected or not, and turns its cells into the text arguments of
    ''' GuardarLocalizacion. Each row therefore causes its own service call and its own result
    ''' message.
    ''' </summary>
    Private Sub GetSelectedRecords()

        For Each row As DataGridViewRow In DGV.Rows

            ' A ticked box is sent as "1" and an unticked one as "0", which is the same encoding
            ' the load reads back.
            Dim activo As String = IIf(row.Cells("activo").Value = True, "1", "0")
            ' ToString on these cells needs a non-null value; DGV_CellEndEdit turns cleared cells
            ' into "" for this reason.
            Dim nom_localizacion As String = row.Cells("nom_localizacion").Value.ToString
            Dim nom_localizacion_mostrar As String = IIf(row.Cells("nom_localizacion_mostrar").Value.ToString = "", row.Cells("nom_localizacion_mostrar").Value, row.Cells("nom_localizacion_mostrar").Value)
            Dim descripcion As String = row.Cells("descripcion").Value.ToString
            Dim urlLogo As String = row.Cells("url_logo").Value.ToString
            Dim url_facebook_cliente As String = row.Cells("url_facebook_cliente").Value.ToString
            Dim url_Instagram_cliente As String = row.Cells("url_Instagram_cliente").Value.ToString
            Dim url_linkedin_cliente As String = row.Cells("url_linkedin_cliente").Value.ToString
            Dim url_youtube_cliente As String = row.Cells("url_youtube_cliente").Value.ToString
            Dim numero_whatsapp As String = row.Cells("numero_whatsapp").Value.ToString
            Dim url_condiciones_generales_cliente As String = row.Cells("url_condiciones_generales_cliente").Value.ToString
            Dim color_primario As String = row.Cells("color_primario").Value.ToString
            Dim color_secundario As String = row.Cells("color_secundario").Value.ToString
            Dim url_imagen_background As String = row.Cells("url_imagen_background").Value.ToString
            Dim correo_notificaciones As String = row.Cells("correo_notificaciones").Value.ToString
            Dim act_efectivo As String = IIf(row.Cells("act_efectivo").Value = True, "1", "0")
            Dim act_transfverefncia As String = IIf(row.Cells("act_transferencia").Value = True, "1", "0")
            Dim act_tarjeta As String = IIf(row.Cells("act_tarjeta").Value = True, "1", "0")
            Dim horas_eliminar_ordenes_incompletas As String = row.Cells("horas_eliminar_ordenes_incompletas").Value.ToString
            ' The form field nom_localizacion_virtual is passed, so every row is saved under the
            ' store the form was opened for. Arguments are positional and must keep the parameter
            ' order of GuardarLocalizacion, where activo comes before url_logo and url_logo before
            ' descripcion.
            GuardarLocalizacion(nom_localizacion_virtual, nom_localizacion, nom_localizacion_mostrar, activo, urlLogo, descripcion, url_facebook_cliente, url_Instagram_cliente, url_linkedin_cliente, url_youtube_cliente, numero_whatsapp, url_condiciones_generales_cliente, color_primario, color_secundario, url_imagen_background, correo_notificaciones, act_efectivo, act_transfverefncia, act_tarjeta, horas_eliminar_ordenes_incompletas)

        Next
    End Sub
    ''' <summary>
    ''' Sends one location's settings to ProcesoTiendaVirtualLocalizaciones together with
    ''' id_cliente_ws, Usuario and ZonaHoraria, then reports success or error to the user by message
    ''' box. Its failure handling matches the load's: message, hide, abort.
    ''' </summary>
    Public Function GuardarLocalizacion(nom_localizacion_virtual As String, nom_localizacion As String, nom_localizacion_mostrar As String, activo As String, url_logo As String, descripcion As String, url_facebook_cliente As String, url_Instagram_cliente As String, url_linkedin_cliente As String, url_youtube_cliente As String, numero_whatsapp As String, url_condiciones_generales_cliente As String, color_primario As String, color_secundario As String, url_imagen_background As String, correo_notificaciones As String, act_efectivo As String, act_tranferencias As String, act_tarjetas As String, horas_eliminar_ordenes_incompletas As String) As String
        Dim ws2 As WSwolkPV.FentabexToolsServiceClient
        ws2 = FentabexToolsServiceClientInstance.Instancia

        Try
            ' Success is recognised only by this exact reply text. Any other reply, including a
            ' differently accented or cased one, is reported as an error for the location.
            If FentabexToolsServiceClientInstance.Instancia.ProcesoTiendaVirtualLocalizaciones(id_cliente_ws, nom_localizacion_virtual, nom_localizacion, nom_localizacion_mostrar, activo, url_logo, descripcion, url_facebook_cliente, url_Instagram_cliente, url_linkedin_cliente, url_youtube_cliente, numero_whatsapp, url_condiciones_generales_cliente, color_primario, color_secundario, url_imagen_background, correo_notificaciones, act_efectivo, act_tranferencias, act_tarjetas, horas_eliminar_ordenes_incompletas, Usuario, ZonaHoraria) = "Transacción Exitosa DB" Then
                MsgBox("Datos guardados correctamente para localización " + nom_localizacion)
            Else
                MsgBox("Ha ocurrido un error al guardar los datos de la localización " + nom_localizacion)
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. " + ": timeProblem")
            Me.Hide()
            ws2.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos " + ": StackTrace")
            Me.Hide()
            ws2.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación " + ": commProblem")
            Me.Hide()
            ws2.Abort()
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Saves all rows and then closes. The form closes after the loop whatever each row's result
    ''' was.
    ''' </summary>
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        GetSelectedRecords()

        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing is confirmed first; answering No keeps the form and its edits open. Nothing is sent
    ''' to the service on this path.
    ''' </summary>
    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Dim resp = MsgBox("Los cambios realizados no se guardaran, ¿Desea Salir?", MsgBoxStyle.YesNo, "¿Deshacer cambios?")
        If resp = MsgBoxResult.Yes Then
            Me.Close()
        End If

    End Sub

    Private Sub DGV_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DGV.CellValidating
        Dim header = e.ColumnIndex
    End Sub

    ''' <summary>
    ''' Column 15 is the button column. The portal name joins the store and the location with a
    ''' hyphen, so store "Tienda1" and location "Centro" give "Tienda1-Centro". The dialog is modal
    ''' and opens on its cash tab.
    ''' </summary>
    Private Sub DGV_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellContentClick

        If e.ColumnIndex = 15 Then

            Dim formOpcionesCobrosPV As New frmOpcionesCobroPortalesWeb
            formOpcionesCobrosPV._nombre_portal = nom_localizacion_virtual + "-" + DGV.CurrentRow.Cells("nom_localizacion").Value.ToString
            formOpcionesCobrosPV._tipo_portal_web = "TIENDAVIRTUAL"
            formOpcionesCobrosPV._tab_activo = "EFECTIVO"
            formOpcionesCobrosPV.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Clicking either colour column (11 primary, 12 secondary) opens a full colour picker instead
    ''' of text editing. Cancel or Abort leaves the cell as it was.
    ''' </summary>
    Private Sub DGV_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellClick

        If e.ColumnIndex = 11 Or e.ColumnIndex = 12 Then 'colores

            Dim cc As ColorConverter = New ColorConverter()

            Dim dlg As ColorDialog = New ColorDialog()
            dlg.AnyColor = True
            dlg.FullOpen = True
            Dim result = dlg.ShowDialog()
            If result = DialogResult.Cancel Or result = DialogResult.Abort Then
                Exit Sub
            Else
                Dim color = dlg.Color
                Dim colorString = cc.ConvertToString(color)

                ' The chosen colour is stored as HTML text, so that the load's
                ' ColorTranslator.FromHtml can read it back. For example, RGB 18,52,86 becomes
                ' "#123456".
                Dim colorHtml = ColorTranslator.ToHtml(color)
                If e.ColumnIndex = 11 Then
                    CType(DGV.CurrentRow.Cells("color_primario"), DataGridViewTextBoxCell).Value = colorHtml
                    ' The background is painted right away so the cell shows the colour without a
                    ' reload.
                    CType(DGV.CurrentRow.Cells("color_primario"), DataGridViewTextBoxCell).Style.BackColor = dlg.Color
                Else
                    CType(DGV.CurrentRow.Cells("color_secundario"), DataGridViewTextBoxCell).Value = colorHtml
                    CType(DGV.CurrentRow.Cells("color_secundario"), DataGridViewTextBoxCell).Style.BackColor = dlg.Color
                End If

            End If

        End If

        DGV.Update()
    End Sub

    ''' <summary>
    ''' A cell cleared during editing holds Nothing. Replacing it with "" lets GetSelectedRecords
    ''' call ToString on every text cell.
    ''' </summary>
    Private Sub DGV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellEndEdit

        If DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
            DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
        End If

    End Sub

    ''' <summary>
    ''' Raised when a cell's state changes, such as its selection, not when its value changes. For
    ''' the transfer (17) and card (18) columns, the payment options dialog opens on the matching
    ''' tab only while the box is ticked.
    ''' </summary>
    Private Sub DGV_CellStateChanged(sender As Object, e As DataGridViewCellStateChangedEventArgs) Handles DGV.CellStateChanged

        If e.Cell.ColumnIndex = 16 Then

            Dim resp As Boolean = DirectCast(DGV.Rows(e.Cell.RowIndex).Cells(e.Cell.ColumnIndex), DataGridViewCheckBoxCell).Value

        End If
        If e.Cell.ColumnIndex = 17 Then

            If DirectCast(DGV.Rows(e.Cell.RowIndex).Cells(e.Cell.ColumnIndex), DataGridViewCheckBoxCell).Value Then
                Dim formOpcionesCobrosPV As New frmOpcionesCobroPortalesWeb
                ' The row comes from the event's cell rather than CurrentRow, so the portal name,
                ' for example "Tienda1-Centro", belongs to the row whose state changed.
                formOpcionesCobrosPV._nombre_portal = nom_localizacion_virtual + "-" + DGV.Rows(e.Cell.RowIndex).Cells("nom_localizacion").Value.ToString
                formOpcionesCobrosPV._tipo_portal_web = "TIENDAVIRTUAL"
                formOpcionesCobrosPV._tab_activo = "TRANSFERENCIA"
                formOpcionesCobrosPV.ShowDialog()
            End If

        End If
        If e.Cell.ColumnIndex = 18 Then
            If DirectCast(DGV.Rows(e.Cell.RowIndex).Cells(e.Cell.ColumnIndex), DataGridViewCheckBoxCell).Value Then
                Dim formOpcionesCobrosPV As New frmOpcionesCobroPortalesWeb
                formOpcionesCobrosPV._nombre_portal = nom_localizacion_virtual + "-" + DGV.Rows(e.Cell.RowIndex).Cells("nom_localizacion").Value.ToString
                formOpcionesCobrosPV._tipo_portal_web = "TIENDAVIRTUAL"
                formOpcionesCobrosPV._tab_activo = "TARJETA"
                formOpcionesCobrosPV.ShowDialog()
            End If

        End If
    End Sub
End Class
