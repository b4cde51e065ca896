''' <summary>
''' Checks the start state, which menus each login reaches and which screen each menu shows, all on
''' the shared running program. Activos gives the reachable menus as one space-joined string, which
''' the login test compares after Reiniciar has restored the logged-out state.
''' </summary>
<Collection("Programa")>
Public Class InicioTests
    Private ReadOnly x As Programa

    Public Sub New(ByVal programa As Programa)
        x = programa
    End Sub

    ' The menus, among those that login and connection switch, that a user can reach.
    Private Function Activos() As String
        ' A submenu counts only when its parent is enabled too, so an enabled item under a
        ' disabled top menu is left out.
        Return x.Ui(Function() String.Join(" ", From m In New ToolStripItem() {x.P.ConexionMenu, x.P.DatosMenu, x.P.PedirDatosDassMenu, x.P.AbrirArchivoMenu, x.P.GenerarArchivoMenu, x.P.BorrarDatosDassMenu, x.P.GraficoMenu, x.P.ConfigurarMenu, x.P.FirmwareMenu}
                                                Where m.Enabled AndAlso (m.OwnerItem Is Nothing OrElse m.OwnerItem.Enabled) Select m.Name))
    End Function

    <Fact>
    Public Sub ArrancaConElPanelDeLoginYLosMenusApagados()
        ' Read by the fixture at start, before any login: the login panel shows and the five top
        ' menus are off.
        Assert.Equal(New Boolean() {True, False, False, False, False, False}, x.Inicio)
        Assert.Equal("Programa Mantenimiento DASS", x.Ui(Function() x.P.Text))
    End Sub

    <Fact>
    Public Sub CadaUsuarioTieneSusMenusYUnParErroneoNoCambiaNada()
        x.Reiniciar()
        ' A wrong pair: the panel stays and no menu is reachable.
        x.Entrar("u2", "1234")
        Assert.True(x.Ui(Function() x.P.PanelLogueo.Visible))
        Assert.Equal("", Activos())

        ' u1 reaches three menus, and connecting adds three more.
        x.Entrar("u1", "1234")
        Assert.False(x.Ui(Function() x.P.PanelLogueo.Visible))
        Assert.Equal("ConexionMenu DatosMenu AbrirArchivoMenu", Activos())
        x.Conectar("u1", "1234")
        Assert.Equal("ConexionMenu DatosMenu PedirDatosDassMenu AbrirArchivoMenu GenerarArchivoMenu GraficoMenu", Activos())

        x.Reiniciar()
        ' u2 with its own key reaches the same three; once connected it also reaches the erase,
        ' configure and firmware menus.
        x.Entrar("u2", "5678")
        Assert.Equal("ConexionMenu DatosMenu AbrirArchivoMenu", Activos())
        x.Conectar("u2", "5678")
        Assert.Equal("ConexionMenu DatosMenu PedirDatosDassMenu AbrirArchivoMenu GenerarArchivoMenu BorrarDatosDassMenu GraficoMenu ConfigurarMenu FirmwareMenu", Activos())

        ' The passwords come from the program's .config file; its code holds neither.
        Dim programa As Byte() = File.ReadAllBytes(GetType(Principal).Assembly.Location)
        ' The bytes are read as UTF-16 from both even and odd offsets, so a UTF-16 string is found
        ' whichever byte it starts on.
        Dim texto As String = Text.Encoding.Unicode.GetString(programa) & Text.Encoding.Unicode.GetString(programa, 1, programa.Length - 1)
        Assert.DoesNotContain("1234", texto)
        Assert.DoesNotContain("5678", texto)
    End Sub

    <Fact>
    Public Sub AcercaDeAbreSuDialogo()
        x.Pulsar(x.P.AcercaDeToolStripMenuItem)
        Dim acerca As FormAcerca = x.Dialogo(Of FormAcerca)()
        Assert.Equal("Programa Mantenimiento DASS", x.Ui(Function() acerca.LabelPrograma.Text))
        ' Closed so the next test finds no dialog open.
        x.Ui(Sub() acerca.Close())
    End Sub

    <Fact>
    Public Sub CadaMenuMuestraSuPantalla()
        x.Conectar()
        For Each caso In {(x.P.ConfigurarFechaMenu, "PanelFecha"), (x.P.ConfigurarPulsadoresMenu, "PanelLamparas"),
                          (x.P.ConfigurarParametrosMenu, "PanelModificarParametro"), (x.P.GraficoMenu, "PanelGrafico")}
            x.Pulsar(caso.Item1)
            ' Each menu must leave exactly one panel visible, the named one.
            Assert.Equal({caso.Item2}, x.Ui(Function() x.P.Controls.OfType(Of Panel)().Where(Function(p) p.Visible).Select(Function(p) p.Name).ToArray()))
        Next
    End Sub

End Class
