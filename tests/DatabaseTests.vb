''' <summary>
''' The DataBase window against the web service stand-in, started in this process.
''' </summary>
Public Class DatabaseTests
    ''' <summary>
    ''' Builds the answer for the login dialog: it fills in user and password, confirms, copies
    ''' every cube name the list then shows into Lista, and closes the dialog; nothing is added when
    ''' the list stays empty.
    ''' </summary>
    Private Shared Function Entrar(ByVal Usuario As String, ByVal Clave As String, ByVal Lista As List(Of String)) As Action(Of Form)
        Return Sub(f)
                   Control(Of TextBox)(f, "TxtUser").Text = Usuario
                   Control(Of TextBox)(f, "txtPassword").Text = Clave
                   Control(Of Button)(f, "BtnAceptar").PerformClick()
                   For Each Item As ListViewItem In Control(Of ListView)(f, "ListView").Items
                       Lista.Add(Item.Text)
                   Next
                   f.Close()
               End Sub
    End Function

    <Fact>
    Public Sub DataBaseListsTheUsersCubesAndOpensOne()
        Dim Informes As Form = Nothing, Lista As New List(Of String)
        Run(Sub()
                Informes = Formulario("frmInformes")
                Responder(Entrar("demo", "demo", Lista))
                Menu(Informes, "DataBase")
            End Sub)
        ' Before the server is started, the connection error is shown and closed, and the login
        ' answer lists nothing.
        Assert.Contains(Mensajes, Function(m) m.StartsWith("Error connecting with PELRAVEL Server."))
        Assert.Empty(Lista)

        ' Starts serving on the address the settings point to, so the later Run calls can connect.
        Servidor.Iniciar("http://127.0.0.1:8089/")
        Run(Sub()
                Responder(Entrar("demo", "demo", Lista))
                Menu(Informes, "DataBase")
            End Sub)
        ' The joined messages become the failure text, so an unexpected dialog shows up in the
        ' assertion.
        Assert.True(Mensajes.Count = 0, String.Join("|", Mensajes))
        Assert.Equal({"Compras", "Ventas"}, Lista)

        Lista.Clear()
        Run(Sub()
                ' An unknown user gets the no-cubes message as the only recorded dialog.
                Responder(Entrar("nadie", "x", Lista))
                Menu(Informes, "DataBase")
            End Sub)
        Assert.Equal({"There are no 'cubes' available for that user."}, Mensajes)
        Run(Sub()
                ' An empty password yields neither a message nor a listed cube.
                Responder(Entrar("demo", "", Lista))
                Menu(Informes, "DataBase")
            End Sub)
        Assert.Empty(Mensajes)
        Assert.Empty(Lista)

        Dim Strip As FarsiLibrary.Win.FATabStrip = Nothing
        Run(Sub()
                Responder(Sub(f)
                              Control(Of TextBox)(f, "TxtUser").Text = "ana"
                              Control(Of TextBox)(f, "txtPassword").Text = "ana1"
                              Control(Of Button)(f, "BtnAceptar").PerformClick()
                              ' Selecting the first listed cube and clicking Open loads it into a
                              ' new tab of the main window.
                              Control(Of ListView)(f, "ListView").Items(0).Selected = True
                              Control(Of Button)(f, "BtnAbrir").PerformClick()
                              f.Close()
                          End Sub)
                Menu(Informes, "DataBase")
                Strip = Control(Of FarsiLibrary.Win.FATabStrip)(Informes, "FatTabCnt")
            End Sub)
        Assert.Empty(Mensajes)
        ' The new tab is titled with a timestamp and tagged with the cube's address on the server.
        Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$", Strip.SelectedItem.Caption)
        Assert.Equal("http://127.0.0.1:8089/Cubos/ventas.cube", Strip.SelectedItem.Tag)
        ' Reads back the open-cubes table through the service: the cube is recorded as opened by
        ' that user, with id 1 and an empty password field.
        Dim Abiertos As DataSet = New ZalriDor.WebRef.Service().MyReader("select IdUser, IdCubo, Password from cubosabiertos", True, "", "T", "")
        Assert.Equal("ana", Abiertos.Tables("T").Rows(0)(0))
        Assert.Equal(1L, Abiertos.Tables("T").Rows(0)(1))
        Assert.Equal("", Abiertos.Tables("T").Rows(0)(2))
    End Sub
End Class
