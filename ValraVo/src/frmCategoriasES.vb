' A Windows Forms dialog that creates or edits a product category through a shared web service
' client. The parent combo is filled from the service, leaving out the category being edited.
' Procesar checks the code and name, then sends the parent, notes, active state, user and time
' zone. Callers editing a record call CargarEditar before the form loads, so Load skips the
' new-form defaults. Closing opens a fresh category list. Timeout, FaultException and
' communication errors each show a support message, hide the form and abort the client.
Imports System.Data.SqlClient
Imports ValraVo.WSwolkPV.FentabexToolsServiceClient

Imports Newtonsoft.Json
Imports System.Xml.Serialization


Public Class frmCategoriasES
    ''' <summary>
    ''' False for a new category. CargarEditar sets it True so Load does not refill the combo or
    ''' force the active checkbox over the edited values.
    ''' </summary>
    Dim frmEditar As Boolean = False
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click
        Dim WS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsEjecuta As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ' Only the code is trimmed before the blank check. Either field being empty stops the
            ' call, so nothing is sent.
            If Trim(txtCodigo.Text) = "" Or txtNomCategoria.Text = "" Then
                MsgBox("El codigo y Nombre de la Categoria son requeridos")
            Else

                ' When the combo shows this text, SelectedValue is cleared so an empty parent is
                ' sent instead of a code.
                If txtpadreCategoria.Text = "SIN CATEGORIA PADRE" Then
                    txtpadreCategoria.SelectedValue = ""
                End If

                Dim resultado As Boolean
                ' CheckState is passed as its enum value, so Checked gives 1 and Unchecked gives
                ' 0.
                resultado = wsEjecuta.ProcesoCategoria(id_cliente_ws, txtCodigo.Text, txtNomCategoria.Text, txtpadreCategoria.SelectedValue, txtObservaciones.Text, CkbIndActivo.CheckState, Usuario, ZonaHoraria)

                ' A False result closes the form, and FormClosed then reopens the category list.
                ' On success the form stays open for more changes.
                If resultado = False Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                Else
                    MsgBox("MENSAJE: Procesado Exitosamente")
                End If


            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' The form is hidden rather than closed, so FormClosed does not fire here. Abort then
            ' drops the client's channel.
            Me.Hide()
            WS.Abort()

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WS.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WS.Abort()
        End Try
    End Sub

    Private Sub frmCategoriasES_Load(sender As Object, e As EventArgs) Handles Me.Load

        If frmEditar = False Then
            CargarComboCategoriasPadres(id_cliente_ws, "")
            CkbIndActivo.Checked = True
        End If

    End Sub
    ''' <summary>
    ''' categoriaActual removes that name from the parent choices. The empty string passed by Load
    ''' keeps every row.
    ''' </summary>
    Private Sub CargarComboCategoriasPadres(ByVal id_cliente_ws As Integer, ByVal categoriaActual As String)
        Dim WS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try 'Try de la llamada al webservice
            Dim wsEjecuta As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim tablaProductos As New DataSet
            tablaProductos = wsEjecuta.SelectCategoriasPadres(id_cliente_ws)

            ' Clone copies only the schema, so the kept rows are rebuilt into an empty table with
            ' the same PadreS and codigo columns.
            Dim hiddenProductos As DataSet = tablaProductos.Clone
            For Each row In tablaProductos.Tables(0).Rows
                ' Rows are compared by display name. For example, editing "Bebidas" drops the row
                ' whose PadreS is "Bebidas", so a category cannot be its own parent.
                If row("PadreS") <> categoriaActual Then
                    Dim dfila As DataRow = hiddenProductos.Tables(0).NewRow
                    dfila("PadreS") = row("PadreS")
                    dfila("codigo") = row("codigo")
                    hiddenProductos.Tables(0).Rows.Add(dfila)

                End If

            Next

            txtpadreCategoria.DataSource = hiddenProductos.Tables(0)
            txtpadreCategoria.DisplayMember = "PadreS"
            ' The user sees PadreS, while SelectedValue yields codigo, which ProcesoCategoria
            ' receives.
            txtpadreCategoria.ValueMember = "codigo"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WS.Abort()

        Catch ex As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WS.Abort()

        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WS.Abort()
        End Try

    End Sub
    Public Sub CargarEditar(codigo As String, Categoria As String, Padre As String, Observaciones As String, Activo As String)

        ' The combo must be bound before Text is set, so that Padre can select its matching item.
        ' The code box is disabled so the record key cannot change.
        CargarComboCategoriasPadres(id_cliente_ws, Categoria)
        txtCodigo.Enabled = False
        txtCodigo.Text = codigo.ToString
        txtNomCategoria.Text = Categoria.ToString
        txtpadreCategoria.Text = Padre.ToString
        txtObservaciones.Text = Observaciones.ToString
        ' Only the string "1" marks the category active; any other value leaves it unchecked.
        If Activo.ToString = "1" Then
            CkbIndActivo.Checked = True
        Else
            CkbIndActivo.Checked = False
        End If
        frmEditar = True
    End Sub
    Private Sub frmCategoriasES_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' A new frmCategorias is created every time this form closes, including the close after a
        ' failed process.
        Dim categorias As New frmCategorias

        categorias.Show()
        Me.Hide()
    End Sub
End Class
