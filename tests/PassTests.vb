Imports Microsoft.Win32

''' <summary>
''' The workstation-key window and what a valid start joins (no test passes the
''' check: the start's steps are run behind it).
''' </summary>
Public Class PassTests
    ''' <summary>
    ''' Maps each character to the key a keyboard would send, digits to D0 to D9 and letters to A to
    ''' Z, then types it through Teclear, so the window's key handlers decide what is kept.
    ''' </summary>
    Private Shared Sub Escribir(ByVal Caja As TextBox, ByVal Texto As String)
        For Each c As Char In Texto
            Teclear(Caja, If(Char.IsDigit(c), Keys.D0 + Val(c), Keys.A + Asc(Char.ToUpper(c)) - Asc("A"c)), c)
        Next
    End Sub

    <Fact>
    Public Sub KeyWindowShowsCodeAndAcceptsOnlyTheRightKey()
        Dim Guardada As String = GetSetting("Vis_pr", "Inicio", "KeyNeed", "")
        Run(Sub()
                Dim Pass As Form = Formulario("frmPass")
                Pass.Show()
                Dim Clave As TextBox = Control(Of TextBox)(Pass, "TxValidacion")
                Dim Codigo As String = Control(Of TextBox)(Pass, "TxPuesto").Text
                Assert.StartsWith("Ver. ", Control(Of Control)(Pass, "TxtVersion").Text)
                ' The workstation code is nine comma-separated numbers of one or two digits.
                Assert.Matches("^(\d{1,2},){8}\d{1,2}$", Codigo)
                Assert.True(Clave.Enabled)
                Escribir(Clave, "a1b")
                ' Typing a1b leaves only 1, because the key handler refuses the letters.
                Assert.Equal("1", Clave.Text)
                ' OK stays hidden until the key is right.
                Assert.False(Control(Of Control)(Pass, "BtOk").Visible)
                ' The rule of the key, on the example of its comment: code 1..9 gives 6718464.
                Control(Of TextBox)(Pass, "TxPuesto").Text = "1,2,3,4,5,6,7,8,9"
                Clave.Clear()
                ' A key one below the right one keeps OK hidden.
                Escribir(Clave, "6718463")
                Assert.False(Control(Of Control)(Pass, "BtOk").Visible)
                Clave.Clear()
                Escribir(Clave, "6718464")
                Assert.True(Control(Of Control)(Pass, "BtOk").Visible)
                ' Once the key matches, the box locks and OK appears.
                Assert.False(Clave.Enabled)
                CType(Control(Of Control)(Pass, "BtOk"), Button).PerformClick()
                ' OK shows the main window and hides the key window.
                Assert.True(Formulario("frmInformes").Visible)
                Assert.False(Pass.Visible)
            End Sub)
        ' The accepted key is stored in the setting; the earlier value is put back afterwards.
        Assert.Equal("6718464", GetSetting("Vis_pr", "Inicio", "KeyNeed", ""))
        SaveSetting("Vis_pr", "Inicio", "KeyNeed", Guardada)
    End Sub

    <Fact>
    Public Sub ValidStartAssociatesCubesAndOpensTheSampleCube()
        Run(Sub()
                Dim Informes As ZalriDor.frmInformes = Formulario("frmInformes")
                ' The sample cube resource is written to the documents folder and opened directly,
                ' and its tab takes the file name as its caption.
                Dim Cubo As Byte() = New Resources.ResourceManager("ZalriDor.Resources", GetType(ZalriDor.frmInformes).Assembly).GetObject("cubo")
                Dim Archivo As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Garronia\Visualizer\cubo.cube"
                Directory.CreateDirectory(Path.GetDirectoryName(Archivo))
                File.WriteAllBytes(Archivo, Cubo)
                Informes.AbrirCubo(Archivo, "")
                Assert.Equal("cubo.cube", Control(Of FarsiLibrary.Win.FATabStrip)(Informes, "FatTabCnt").SelectedItem.Caption)
                ' Writes the association under the current user's classes: .cube points to the
                ' program id, whose default value is the description and whose open command quotes
                ' the program path and %1.
                ZalriDor.UtilRegistry.AsociarExtension("cube", "/opt/ZalriDor.exe", "PELRAVEL", "open", "PELRAVEL CUBE")
            End Sub)
        Using Clases As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Classes")
            Assert.Equal("PELRAVEL", Clases.OpenSubKey(".cube").GetValue(""))
            Assert.Equal("PELRAVEL CUBE", Clases.OpenSubKey("PELRAVEL").GetValue(""))
            Assert.Equal("""/opt/ZalriDor.exe"" ""%1""", Clases.OpenSubKey("PELRAVEL\shell\open\command").GetValue(""))
        End Using
    End Sub
End Class
