Imports System.Reflection
Imports MySqlConnector

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests need to drive the program's screens as a user does: the message boxes a step shows
''' (read and answered), and the stand-in's database to read back what the program sent.
''' </summary>
Public Module Pantallas

    ''' <summary>
    ''' Runs accion and answers every message box it shows with respuesta; returns their texts.
    ''' alAbrir is called once for each other window that opens meanwhile (to read it and close it; a
    ''' close that asks something must be posted with BeginInvoke, so the boxes it shows get answered).
    ''' </summary>
    Public Function Mensajes(accion As Action, Optional respuesta As DialogResult = DialogResult.OK, Optional alAbrir As Action(Of Form) = Nothing) As List(Of String)
        Dim textos As New List(Of String)
        Dim vistas As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim reloj As New Timer() With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           textos.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                           f.DialogResult = respuesta
                                       ElseIf f.Visible AndAlso vistas.Add(f) AndAlso alAbrir IsNot Nothing Then
                                           alAbrir(f)
                                       End If
                                   Next
                               End Sub
        reloj.Start()
        Try
            accion()
        Finally
            reloj.Stop()
            reloj.Dispose()
        End Try
        Return textos
    End Function

    ''' <summary>
    ''' A control or component of a screen by its name (designer fields are Friend WithEvents).
    ''' </summary>
    Public Function Elemento(Of T)(pantalla As Object, nombre As String) As T
        Dim propiedad = pantalla.GetType().GetProperty(nombre, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
        If propiedad IsNot Nothing Then Return CType(propiedad.GetValue(pantalla), T)
        Return CType(pantalla.GetType().GetField(nombre, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase).GetValue(pantalla), T)
    End Function

    ''' <summary>
    ''' A session value of the program (module VariablesLocales).
    ''' </summary>
    Public Function Variable(nombre As String) As Object
        Return GetType(ValraVo.Login).Assembly.GetType("ValraVo.VariablesLocales").GetField(nombre).GetValue(Nothing)
    End Function

    ''' <summary>
    ''' Runs a private handler or method of a screen, as its button or event would.
    ''' </summary>
    Public Function Invocar(objeto As Object, metodo As String, ParamArray argumentos As Object()) As Object
        Return objeto.GetType().GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static).Invoke(objeto, argumentos)
    End Function

    ''' <summary>
    ''' The first column of the first row of a query on the stand-in's database fentabexws.
    ''' </summary>
    Public Function Consultar(sql As String, ParamArray valores As Object()) As Object
        Using cn As New MySqlConnection("Server=127.0.0.1;User ID=valravo;Password=valravo;Database=fentabexws")
            cn.Open()
            Using cmd As New MySqlCommand(sql, cn)
                For i = 0 To valores.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, valores(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Signs in through the login screen and runs escenario on the main menu once it is open (the
    ''' menu is modal, so the whole scenario runs inside it); answers Yes to what the sign-in asks and
    ''' closes what is left open. Returns what escenario threw.
    ''' </summary>
    Public Function ConElMenu(empresa As String, usuario As String, clave As String, escenario As Action(Of ValraVo.MenuPrincipal)) As Exception
        Dim login As New ValraVo.Login()
        Elemento(Of TextBox)(login, "txtclienteWS").Text = empresa
        Elemento(Of TextBox)(login, "txtuser").Text = usuario
        Elemento(Of TextBox)(login, "txtpass").Text = clave
        Dim fallo As Exception = Nothing
        Dim reloj As New Timer() With {.Interval = 100}
        Dim correr = Sub(menu As Form)
                         Try
                             escenario(DirectCast(menu, ValraVo.MenuPrincipal))
                         Catch ex As Exception
                             fallo = ex
                         End Try
                         Try
                             For Each abierta In Application.OpenForms.Cast(Of Form).Where(Function(a) a IsNot menu AndAlso a IsNot login AndAlso a.Visible).Reverse().ToList()
                                 Mensajes(Sub() abierta.Close(), DialogResult.Yes)
                             Next
                             Mensajes(Sub() menu.Close(), DialogResult.Yes)
                         Catch ex As Exception
                             If fallo Is Nothing Then fallo = ex
                         End Try
                         If Not menu.IsDisposed Then menu.Dispose()
                     End Sub
        AddHandler reloj.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           f.DialogResult = DialogResult.Yes
                                       ElseIf TypeOf f Is ValraVo.MenuPrincipal AndAlso f.Visible Then
                                           reloj.Stop()
                                           f.BeginInvoke(New Action(Sub() correr(f)))
                                       End If
                                   Next
                               End Sub
        reloj.Start()
        Invocar(login, "BTNIncioSesion_Click", login, EventArgs.Empty)
        reloj.Dispose()
        login.Dispose()
        Return fallo
    End Function

End Module
