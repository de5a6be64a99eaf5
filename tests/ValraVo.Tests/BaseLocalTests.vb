Imports ValraVo
Imports MySqlConnector

''' <summary>
''' The local database (AccesoLocalDB on MariaDB through the SqlClient stand-in), created from the
''' users screen as the program does it and read back by the program's own local service.
''' </summary>
Public Class BaseLocalTests

    Public Sub New()
        WindowsFormsSynchronizationContext.AutoInstall = False
    End Sub

    <Fact>
    Public Sub LaPantallaDeUsuariosCreaLaBaseLocalYElProgramaLeeSusMonedas()
        Using cn As New MySqlConnection("Server=127.0.0.1;User ID=valravo;Password=valravo")
            cn.Open()
            Call New MySqlCommand("DROP DATABASE IF EXISTS localdb", cn).ExecuteNonQuery()
        End Using
        Dim frm As New frmUsuariosES()
        Dim textos = Mensajes(Sub() Invocar(frm, "BTN_RESET_LOCAL_Click", frm, EventArgs.Empty))
        Assert.Equal({"MENSAJE: BASE DATOS LOCAL, CREADA CORRECTAMENTE"}, textos)
        Dim monedas = New AccesoLocalDB.FentabexToolsServiceLocal().SelectMonedas().Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) r("id_moneda").ToString()).ToList()
        Assert.Contains("CRC", monedas)
        Assert.Contains("USD", monedas)
    End Sub

End Class
