Public Class frmReplicarCambioPrecioProducto
    'Se rescata el código del producto para localizar el producto en las localidades activas
    Public codigoProducto As String

    'Para a la nueva funcionalidad si se codifica la localidad se excluiura traerse en la consulta ifq330
    Public localidadAExcluir As String
    ''' <summary>
    ''' Reports only how many locations were checked, not which ones; stays 0 on cancel or when
    ''' loading fails.
    ''' </summary>
    Public localidadesSeleccionadas As Integer = 0
    Private Sub frmReplicarCambioPrecioProducto_Load(sender As Object, e As EventArgs) Handles Me.Load
        CargarLocalizacionPVActivas()
    End Sub

    Sub CargarLocalizacionPVActivas()
        ' Declared outside the Try so each catch can abort the same shared client.
        Dim FentabexToolsServiceClientObject As WSwolkPV.FentabexToolsServiceClient
        FentabexToolsServiceClientObject = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim dt = New DataTable()
            dt.Columns.Add("Codigo")
            dt.Columns.Add("Localizacion")

            'Se traen las localidades con el producto codigo producto
            Dim dtLocalizacionP = FentabexToolsServiceClientInstance.Instancia.SelectProductosPVFiltro(id_cliente_ws, codigoProducto)

            ' Keeps only rows whose product code exactly equals codigoProducto.
            Dim ValoresLoc = dtLocalizacionP.Tables(0).AsEnumerable().Where(Function(p) p.Field(Of String)("Código Producto") = codigoProducto).Select(Function(p) p)

            For e = 0 To ValoresLoc.Count - 1
                If ValoresLoc(e)("Localización").ToString <> localidadAExcluir Then
                    Dim dr As DataRow
                    dr = dt.NewRow
                    dr("Localizacion") = ValoresLoc(e)("Localización")
                    ' Value and display text are both the location name.
                    dr("Codigo") = ValoresLoc(e)("Localización")
                    dt.Rows.Add(dr)

                End If
            Next

            chxListLocalidades.DataSource = dt
            chxListLocalidades.DisplayMember = "Localizacion"
            chxListLocalidades.ValueMember = "Codigo"


        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexToolsServiceClientObject.Abort()
        Catch ex As ServiceModel.FaultException
            ' FaultException derives from CommunicationException, so this catch must stay above
            ' the general one.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsServiceClientObject.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsServiceClientObject.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' The button's DialogResult is OK, so the dialog closes after this handler runs.
    ''' </summary>
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        'Se debe capturar la lista de localidades marcadas para enviar el cambio de producto
        localidadesSeleccionadas = chxListLocalidades.CheckedItems.Count
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        'Se debe enviar 0 para no hacer elcambio de precio en el ifq18 ni en el ifq330 en cero
        localidadesSeleccionadas = 0
        ' No DialogResult is set on this button, so closing reports Cancel to the caller.
        Me.Close()
    End Sub

End Class
