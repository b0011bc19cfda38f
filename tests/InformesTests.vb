Imports ContourComponents.OLAP

''' <summary>
''' The cube jobs of the main window, each run from its menu item on a copy of the sample cube
''' (vertical Region/City, horizontal Year/Quarter, Sales and Units, City Seattle filtered out).
''' </summary>
Public Class InformesTests
    <Fact>
    Public Sub OpenNewCubeShowsItsGridAndEnablesTheCubeItems()
        Run(Sub()
                Dim Grid As ContourGrid = Abrir()
                ' Opening a cube enables the cube items, checked here through Save cube.
                Assert.True(Informes.MainMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Save cube").Enabled)
                ' Miembros lists each section by its deepest member, with * for the grand total,
                ' so the cities come before their region total.
                Assert.Equal("Boston,Miami,East,Denver,West,*", Miembros(Grid.View.VerticalAxis))
                Assert.Equal("Q1,Q2,2022,Q1,Q2,Q3,2023,*", Miembros(Grid.View.HorizontalAxis))
                ' Valor takes the column and then the row: (0,0) is Boston 2022 Q1 Sales.
                Assert.Equal(1200.0, Valor(Grid, 0, 0))
                ' Column 7 is the grand total column and row 2 is the East total, so this is East
                ' Sales over all quarters.
                Assert.Equal(11800.0, Valor(Grid, 7, 2))
                Assert.Equal(15865.5, Total(Grid))
                ' Fact 1 selects Units, and (7,5) is the overall total cell.
                Assert.Equal(394.0, Valor(Grid, 7, 5, 1))
            End Sub)
    End Sub

    <Fact>
    Public Sub SavedCubeOpensWithTheSameGrid()
        Dim Ruta As String = Temporal("cube")
        Run(Sub()
                Abrir()
                ' Collapsing before saving shows that the file keeps the layout as well as the
                ' data: the reopened cube lists only the regions.
                Menu(Informes, "Collapse cube")
                Responder(Archivo(Ruta))
                Menu(Informes, "Save cube")
                Responder(Archivo(Ruta))
                Menu(Informes, "Open new cube")
                ' The newly selected tab holds the grid of the reopened file.
                Dim Grid As ContourGrid = Pestanas.SelectedItem.Controls(0)
                Assert.Equal("East,West,*", Miembros(Grid.View.VerticalAxis))
                Assert.Equal(15865.5, Total(Grid))
            End Sub)
    End Sub

    <Fact>
    Public Sub FormatSavedOnOneTabAppliesToAnotherAndNotToADownloadedCube()
        Dim Formato As String = Temporal("cmtd")
        Run(Sub()
                Abrir()
                Menu(Informes, "Collapse cube")
                Responder(Archivo(Formato))
                Menu(Informes, "Format", "Save format")
                ' The second cube has Boston 2022 Q1 Sales of 2200 instead of 1200, so its total
                ' becomes 16865.5; it opens expanded until the format is applied.
                Dim Otro As ContourGrid = Abrir(Muestra.Replace("|1200|30<", "|2200|30<"))
                Assert.Equal("Boston,Miami,East,Denver,West,*", Miembros(Otro.View.VerticalAxis))
                Responder(Archivo(Formato))
                Menu(Informes, "Format", "Open format")
                Dim Grid As ContourGrid = Pestanas.SelectedItem.Controls(0)
                Assert.Equal("East,West,*", Miembros(Grid.View.VerticalAxis))
                ' The format collapses the second tab while it keeps its own data.
                Assert.Equal(16865.5, Total(Grid))
                ' With a server address as its tag, the tab counts as downloaded and Open format
                ' is refused with the first message; a file dialog would have added a third
                ' message.
                Pestanas.SelectedItem.Tag = "http://127.0.0.1:8089/Cubos/ventas.cube"
                Menu(Informes, "Format", "Open format")
                ' Renaming Region to Zona makes the cube unlike the saved format; the second
                ' message reports this and the grid stays in place.
                Abrir(Muestra.Replace("Region", "Zona"))
                Responder(Archivo(Formato))
                Menu(Informes, "Format", "Open format")
                Assert.IsType(Of ContourGrid)(Pestanas.SelectedItem.Controls(0))
                ' Clicking at the right end of the strip header closes the selected tab.
                Clic(Pestanas, Pestanas.Width - 5, 5)
            End Sub)
        ' Exactly two dialogs were raised, so no other prompt appeared.
        Assert.Equal(2, Mensajes.Count)
        Assert.StartsWith("Automatic formatting does not apply", Mensajes(0))
        Assert.Contains("compatible with the 'cube' selected.", Mensajes(1))
    End Sub

    <Fact>
    Public Sub PrintPreviewShowsTheGridWithItsTitle()
        Dim Pagina As Image = Nothing
        Run(Sub()
                Dim Grid As ContourGrid = Abrir()
                Responder(Sub(f)
                              ' The first picture box of the preview window holds the rendered
                              ' page; it is captured and the window is closed so that the menu
                              ' call returns.
                              Pagina = Todos(f).OfType(Of PictureBox).First().Image
                              f.Close()
                          End Sub)
                Menu(Informes, "Print preview")
                ' The preview leaves the grid's title hidden afterwards.
                Assert.False(Grid.TitleSettings.Visible)
            End Sub)
        Assert.True(Pagina.Height > 100)
    End Sub

    <Fact>
    Public Sub RotateSwapsTheAxesAndCollapseAndExpandChangeTheLevels()
        Run(Sub()
                Dim Grid As ContourGrid = Abrir()
                Menu(Informes, "Rotate cube")
                ' Each rotation toggles Transposed, so the check is for a change rather than a
                ' value.
                Dim Girado As Boolean = Grid.View.Transposed
                Menu(Informes, "Rotate cube")
                Assert.NotEqual(Girado, Grid.View.Transposed)
                ' Rotating once more when transposed, then once again, always ends transposed,
                ' with the regions on the horizontal axis.
                If Grid.View.Transposed Then Menu(Informes, "Rotate cube")
                Menu(Informes, "Rotate cube")
                Assert.Equal("Boston,Miami,East,Denver,West,*", Miembros(Grid.View.HorizontalAxis))
                Assert.Equal(1200.0, Valor(Grid, 0, 0))
                ' Collapse cuts each axis to its top level, the years vertically and the regions
                ' horizontally, and leaves the total unchanged.
                Menu(Informes, "Collapse cube")
                Assert.Equal("2022,2023,*", Miembros(Grid.View.VerticalAxis))
                Assert.Equal("East,West,*", Miembros(Grid.View.HorizontalAxis))
                Assert.Equal(15865.5, Total(Grid))
                ' Expand brings back the quarters on the vertical axis.
                Menu(Informes, "ExpandCube")
                Assert.Equal("Q1,Q2,2022,Q1,Q2,Q3,2023,*", Miembros(Grid.View.VerticalAxis))
            End Sub)
    End Sub

    <Fact>
    Public Sub SortByTheSelectedCellKeepsGroupsAndRemoveOrderRestoresIt()
        Run(Sub()
                ' Miami 2022 Q1 Sales of 5000 places Miami above Boston's 1200 when sorted by that
                ' column, largest first, with both cities still under East.
                Dim Grid As ContourGrid = Abrir(Muestra.Replace("|Miami|2022|Q1|800|", "|Miami|2022|Q1|5000|"))
                ' The 2022 Q1 Sales column (data columns: section * facts + fact).
                Grid.CurrentCell.Col = 0
                ' Row 0 is Boston.
                Grid.CurrentCell.Row = 0
                Menu(Informes, "Sort by column")
                Assert.Equal("Miami,Boston,East,Denver,West,*", Miembros(Grid.View.VerticalAxis))
                ' The grand total row.
                Grid.CurrentCell.Row = 5
                ' Sorting by the grand total row orders the quarters within each year and the
                ' years by their totals, largest first, so 2023 comes before 2022.
                Menu(Informes, "Sort by row")
                Assert.Equal("Q2,Q3,Q1,2023,Q1,Q2,2022,*", Miembros(Grid.View.HorizontalAxis))
                ' Remove order brings back the original member order on both axes.
                Menu(Informes, "Remove order")
                Assert.Equal("Boston,Miami,East,Denver,West,*", Miembros(Grid.View.VerticalAxis))
                Assert.Equal("Q1,Q2,2022,Q1,Q2,Q3,2023,*", Miembros(Grid.View.HorizontalAxis))
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteFiltersBringsTheFilteredRowsBackAndTheFooterListsThem()
        Run(Sub()
                Dim Grid As ContourGrid = Abrir()
                Menu(Informes, "View footer")
                Assert.True(Grid.Footer.Visible)
                ' Seattle returns under West, and its values raise the total from 15865.5 to
                ' 24425.5, a difference of 8560.
                Menu(Informes, "Delete Filters")
                Assert.Equal("Boston,Miami,East,Denver,Seattle,West,*", Miembros(Grid.View.VerticalAxis))
                Assert.Equal(24425.5, Total(Grid))
                Menu(Informes, "View footer")
                Assert.False(Grid.Footer.Visible)
                ' Justify text toggles word wrap; only the change is checked.
                Menu(Informes, "Justify text")
                Dim Ajuste As Boolean = Grid.WordWrap
                Menu(Informes, "Justify text")
                Assert.NotEqual(Ajuste, Grid.WordWrap)
            End Sub)
    End Sub

    <Fact>
    Public Sub HelpAddsOneTabAndInformationShowsTheAboutPicture()
        Dim Picture As Boolean
        Run(Sub()
                ' Choosing Help twice, with a cube opened in between, still leaves one Help tab,
                ' and it is selected.
                Menu(Informes, "About..", "Help")
                Abrir()
                Menu(Informes, "About..", "Help")
                Assert.Equal("Help", Pestanas.SelectedItem.Caption)
                Assert.IsType(Of WebBrowser)(Pestanas.SelectedItem.Controls(0))
                Assert.Single(Enumerable.Range(0, Pestanas.Items.VisibleCount).Where(Function(i) Pestanas.Items(i).Caption = "Help"))
                ' The cube items do nothing on the Help tab.
                Menu(Informes, "Graphics module", "Lines")
                Menu(Informes, "Email", "Send a 'cube' file")
                Menu(Informes, "Email", "Send an 'excel' file")
                ' The cube items raise no dialog while the Help tab is selected.
                Assert.Empty(Mensajes)
                Responder(Sub(f)
                              ' Reads P1's visibility inside the answer, while the About window is
                              ' still open.
                              Picture = Control(Of PictureBox)(f, "P1").Visible
                              f.Close()
                          End Sub)
                Menu(Informes, "About..", "Information")
            End Sub)
        Assert.True(Picture)
    End Sub

    <Fact>
    Public Sub ThemeIsAppliedToTheGridsAndRemembered()
        ' The theme is a stored setting, so it is read here and put back after the test.
        Dim Anterior As String = GetSetting("Vis_pr", "Inicio", "Tema", "SinTema")
        Run(Sub()
                Dim Grid As ContourGrid = Abrir()
                Menu(Informes, "About..", "Themes", "DevExpress Dark Style")
                ' After this theme, the grid's value colour matches the fore colour of a control
                ' on the main window; with Black it is RGB 14, 66, 121.
                Assert.Equal(Control(Of Control)(Informes, "GrpPelravel").ForeColor, Grid.DimValueStyle.ForeColor)
                Menu(Informes, "About..", "Themes", "Black")
                Assert.Equal(Color.FromArgb(14, 66, 121), Grid.DimValueStyle.ForeColor)
            End Sub)
        ' Choosing a theme writes its name to the setting.
        Assert.Equal("Black", GetSetting("Vis_pr", "Inicio", "Tema", ""))
        SaveSetting("Vis_pr", "Inicio", "Tema", Anterior)
    End Sub

    <Fact>
    Public Sub ClickedTabTakesTheJobsAndClosingTheLastTabGreysTheCubeItems()
        Run(Sub()
                ' Closes every open tab by clicking the close area at the right of the strip
                ' header, so the test starts with none.
                While Pestanas.Items.VisibleCount > 0
                    Clic(Pestanas, Pestanas.Width - 5, 5)
                End While
                Dim Primero As ContourGrid = Abrir(), Segundo As ContourGrid = Abrir()
                ' Clicking the left end selects the first tab, and Collapse then acts on that grid
                ' only.
                Clic(Pestanas, 5, 5)
                Assert.Same(Primero, Pestanas.SelectedItem.Controls(0))
                Menu(Informes, "Collapse cube")
                Assert.Equal({"East,West,*", "Boston,Miami,East,Denver,West,*"}, {Miembros(Primero.View.VerticalAxis), Miembros(Segundo.View.VerticalAxis)})
                ' Two closes remove both tabs; the strip hides and the cube items turn grey.
                Clic(Pestanas, Pestanas.Width - 5, 5)
                Clic(Pestanas, Pestanas.Width - 5, 5)
                Assert.False(Pestanas.Visible)
                Assert.False(Informes.MainMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Save cube").Enabled)
                ' Cancel on the closing question keeps the main window open, and the question's
                ' text is kept as the first message.
                Responder(Pulsar("Cancel"))
                Informes.Close()
                Assert.True(Informes.Visible)
            End Sub)
        Assert.StartsWith("Do you really want to close", Mensajes(0))
    End Sub
End Class
