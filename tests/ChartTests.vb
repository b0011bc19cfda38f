Imports ChartFX.WinForms
Imports FarsiLibrary.Win

''' <summary>
''' Each chart item adds a numbered tab to the chart window, drawn with the numbers of
''' the grid, its vertical axis collapsed and without totals.
''' </summary>
Public Class ChartTests
    ''' <summary>
    ''' Clicks the menu path on the main window, then returns the selected tab of the chart window's
    ''' tab strip, which is the tab the item has just added.
    ''' </summary>
    Private Shared Function Graficar(ByVal ParamArray Camino() As String) As FATabStripItem
        Menu(Informes, Camino)
        Return Control(Of FATabStrip)(Formulario("frmChartFx"), "FatTabCnt").SelectedItem
    End Function

    <Fact>
    Public Sub LinesBarsAndPiesAddNumberedTabsWithTheGridsNumbers()
        Run(Sub()
                Abrir()
                Dim Cubo As String = Pestanas.SelectedItem.Caption
                Dim Lineas As FATabStripItem = Graficar("Graphics module", "Lines")
                ' The number is read from the caption instead of being fixed, so the test holds
                ' whatever charts were drawn earlier in the process; the Bars tab below must then
                ' carry the next number.
                Dim Numero As Integer = CInt(Text.RegularExpressions.Regex.Match(Lineas.Caption, "^Graph (\d+): ").Groups(1).Value)
                Assert.Equal("Graph " & Numero & ": " & Cubo, Lineas.Caption)
                Dim Grafico As Chart = Lineas.Controls(0)
                ' With the vertical axis collapsed to East and West and two facts, four series
                ' result, two per fact; the five points are the quarters 2022 Q1 and Q2 and 2023
                ' Q1, Q2 and Q3, with no year or grand totals.
                Assert.Equal({2, 5}, {Grafico.Data.Series / 2, Grafico.Data.Points})
                ' Series 0 is East Sales and series 2 is East Units: for 2022 Q1, Boston 1200 plus
                ' Miami 800 gives 2000, and their units add up to 50.
                Assert.Equal({2000.0, 50.0}, {Grafico.Data(0, 0), Grafico.Data(2, 0)})
                Assert.Equal({"East", "2022/Q1"}, {Grafico.Series(0).Text, Grafico.AxisX.Labels(0)})
                Assert.Equal({Gallery.Lines, Gallery.Lines}, {Grafico.Series(0).Gallery, Grafico.Series(2).Gallery})
                ' The Units series are drawn in a second pane.
                Assert.Same(Grafico.Panes(1), Grafico.Series(2).Pane)
                Assert.Equal("Graph " & Numero + 1 & ": " & Cubo, Graficar("Graphics module", "Bars").Caption)
                Dim Tartas As Chart = Graficar("Graphics module", "Pies").Controls(0)
                Assert.Equal(Gallery.Pie, Tartas.Series(2).Gallery)
            End Sub)
    End Sub

    <Fact>
    Public Sub BubblesAreSizedByTheFirstFactAndNeedTwoFacts()
        Run(Sub()
                Abrir()
                ' Each call opens a new bubble tab in the given size mode and returns its chart.
                Dim Tamano = Function(Modo As String) CType(Graficar("Graphics module", "Bubbles", Modo).Controls(0), Chart)
                Dim Radio As Chart = Tamano("By differences in Radio")
                Assert.Equal({50.0, 2000.0}, {Radio.Data(0, 0), Radio.Data(1, 0)})
                Assert.Equal("Size", Radio.Series(1).Text)
                ' In Area mode the size is the radius of a sphere whose surface is 2000, sqrt(2000
                ' / 4π) ≈ 12.62; in Volume mode it is the radius of a sphere whose volume is 2000,
                ' about 7.82.
                Assert.Equal(Math.Sqrt(2000 / (4 * Math.PI)), Tamano("By differences in Area").Data(1, 0), 6)
                Assert.Equal(Math.Pow(2000 / (4 * Math.PI / 3), 1 / 3), Tamano("By differences in Volume").Data(1, 0), 6)
                ' Hiding Units leaves one visible fact, so the item refuses to draw; no answer is
                ' queued, so the refusal dialog is closed and its text kept in Mensajes.
                Abrir(Muestra.Replace("Caption=""Units"" Visible=""true""", "Caption=""Units"" Visible=""false"""))
                Menu(Informes, "Graphics module", "Bubbles", "By differences in Radio")
            End Sub)
        Assert.Single(Mensajes)
        Assert.StartsWith("To draw a bubble chart requires two dimensions", Mensajes(0))
    End Sub
End Class
