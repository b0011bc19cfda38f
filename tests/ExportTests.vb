''' <summary>
''' Each export item writes the grid as shown, headers and numbers, into the file the
''' user picks; a cancelled dialog writes nothing.
''' </summary>
Public Class ExportTests
    ''' <summary>
    ''' Shared so that the assertions after Run can read the styles of the grid that was exported.
    ''' </summary>
    Private Shared Grid As ContourComponents.OLAP.ContourGrid

    ''' <summary>
    ''' Opens the sample cube, queues the file-dialog answer and then an OK on the completion
    ''' message, and clicks the menu path; the completion text must be the only dialog text. The
    ''' file is decoded with code page 28591 so that each byte reads back as one character.
    ''' </summary>
    Private Shared Function Exportar(ByVal Extension As String, ByVal ParamArray Camino() As String) As String
        Dim Ruta As String = Temporal(Extension)
        Run(Sub()
                Grid = Abrir()
                Responder(Archivo(Ruta), Pulsar("OK"))
                Menu(Informes, Camino)
            End Sub)
        Assert.Equal({"Export process completed."}, Mensajes)
        Return File.ReadAllText(Ruta, Text.Encoding.GetEncoding(28591))
    End Function

    <Fact>
    Public Sub ExcelWithFormatKeepsValuesAndColours()
        Dim Libro As String = Exportar("xls", "Export to excel", "Export with format")
        Dim Hoja = Xml.Linq.XDocument.Parse(Libro).Root
        Dim ss As Xml.Linq.XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
        ' Each Row becomes the array of its cell values, in document order.
        Dim Filas = Hoja.Descendants(ss + "Row").Select(Function(r) r.Elements(ss + "Cell").Select(Function(c) c.Value).ToArray).ToArray
        ' The first two rows carry the horizontal headers; each section spans two cells, Sales and
        ' Units, and the second of them is left empty.
        Assert.Equal({"", "Year", "2022", "", "2022", "", "2022", ""}, Filas(0).Take(8))
        Assert.Equal({"", "Quarter", "Q1", "", "Q2", "", "Total", ""}, Filas(1).Take(8))
        Assert.Equal({"Region", "City", "Sales", "Units"}, Filas(2).Take(4))
        Assert.Equal({"East", "Boston", "1200", "30"}, Filas(3).Take(4))
        ' Row 8 is the grand total, after two header rows, the fact-title row and the five
        ' vertical members; columns 16 and 17 follow two title columns and seven sections of two
        ' facts each.
        Assert.Equal({"Grand total", "", "15865.5", "394"}, {Filas(8)(0), Filas(8)(1), Filas(8)(16), Filas(8)(17)})
        ' Finds the style of the Region title cell and checks that the workbook defines it with
        ' the grid's dimension-title font, size 9, bold, and its fore and back colours as hex RGB.
        Dim Titulo As String = Hoja.Descendants(ss + "Cell").First(Function(c) c.Value = "Region").Attribute(ss + "StyleID").Value
        Dim Fondo As Color = Grid.DimTitleStyle.BackColor
        Assert.Contains(String.Format("<Style ss:ID=""{0}""><Font ss:FontName=""{7}"" ss:Size=""9"" ss:Color=""#{1:X2}{2:X2}{3:X2}"" ss:Bold=""1""/><Interior ss:Color=""#{4:X2}{5:X2}{6:X2}""", Titulo, Grid.DimTitleStyle.ForeColor.R, Grid.DimTitleStyle.ForeColor.G, Grid.DimTitleStyle.ForeColor.B, Fondo.R, Fondo.G, Fondo.B, Grid.DimTitleStyle.Font.Name), Libro)
    End Sub

    <Fact>
    Public Sub ExcelWithoutFormatHasNoStyles()
        Dim Libro As String = Exportar("xls", "Export to excel", "Export without format")
        Assert.Contains("<Data ss:Type=""Number"">15865.5</Data>", Libro)
        ' Without format, no cell refers to a style.
        Assert.DoesNotContain("ss:StyleID", Libro)
    End Sub

    <Fact>
    Public Sub MultipleSheetsWriteAWorksheetPerCubeTab()
        Dim Ruta As String = Temporal("xls")
        Dim Cubos As Integer
        Run(Sub()
                Abrir()
                Menu(Informes, "About..", "Help")
                Abrir()
                ' Counts the cube tabs, leaving out the Help tab, which holds no grid; one
                ' worksheet is expected for each.
                Cubos = Enumerable.Range(0, Pestanas.Items.VisibleCount).Count(Function(i) Pestanas.Items(i).Caption <> "Help")
                Responder(Archivo(Ruta), Pulsar("OK"))
                Menu(Informes, "Export to excel", "Export to multiple sheets")
            End Sub)
        Assert.Equal(Cubos, Text.RegularExpressions.Regex.Matches(File.ReadAllText(Ruta), "<Worksheet ").Count)
    End Sub

    <Fact>
    Public Sub MultipleSheetsNameEachSheetAsExcelTakesIt()
        ' Opening the same cube file twice gives two tabs with one caption, which is longer than
        ' 31 characters and holds ':' or '/'.
        Dim Cubo As String = Temporal("cube"), Ruta As String = Temporal("xls")
        File.WriteAllText(Cubo, Muestra)
        Dim Caption As String = Nothing
        Run(Sub()
                For Each Vez In {1, 2}
                    Responder(Archivo(Cubo))
                    Menu(Informes, "Open new cube")
                Next
                Caption = Pestanas.SelectedItem.Caption
                Responder(Archivo(Ruta), Pulsar("OK"))
                Menu(Informes, "Export to excel", "Export to multiple sheets")
            End Sub)
        Assert.True(Caption.Length > 31 AndAlso Caption.IndexOfAny(":/".ToCharArray) >= 0, Caption)
        Dim ss As Xml.Linq.XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
        Dim Nombres = Xml.Linq.XDocument.Load(Ruta).Descendants(ss + "Worksheet").Select(Function(h) h.Attribute(ss + "Name").Value).ToList
        ' Every sheet name has 1 to 31 characters and none of : \ / ? * [ ], and the names differ
        ' even when case is ignored, although both tabs share one caption.
        Assert.All(Nombres, Sub(n) Assert.Matches("^[^:\\/?*\[\]]{1,31}$", n))
        Assert.Equal(Nombres.Count, Nombres.Distinct(StringComparer.OrdinalIgnoreCase).Count)
        ' Both names start with the first 25 characters of the caption with '/' removed.
        Assert.Equal(2, Nombres.Where(Function(n) n.StartsWith(Caption.Replace("/", "").Substring(0, 25))).Count)
    End Sub

    <Fact>
    Public Sub HtmlAndWordWriteTheGridAsATable()
        For Each Formato In {({"html", "Export to html"}), ({"doc", "Export to word"})}
            Dim Pagina As String = Exportar(Formato(0), Formato(1))
            ' Numbers are right-aligned with thousands separators, so 1200 is shown as 1,200.
            Assert.Contains("<td>East</td><td>Boston</td><td align=""right"">1,200</td>", Pagina)
            Assert.Contains("<td align=""right"">15,865.5</td>", Pagina)
        Next
    End Sub

    <Fact>
    Public Sub PdfWritesTheGridAsTextLines()
        Dim Pdf As String = Exportar("pdf", "Export to pdf")
        Assert.StartsWith("%PDF-1.4", Pdf)
        Assert.Matches("\(East +Boston +1,200 +30 ", Pdf)
        ' startxref gives the byte offset of the xref table; since the file is read one character
        ' per byte, the text at that offset must begin with xref.
        Dim Xref As Integer = CInt(Text.RegularExpressions.Regex.Match(Pdf, "startxref\n(\d+)").Groups(1).Value)
        Assert.StartsWith("xref", Pdf.Substring(Xref))
    End Sub

    <Fact>
    Public Sub CancelledDialogWritesNothing()
        ' Counts the html files in the temp folder before and after. Cancel dismisses the save
        ' dialog; the spare OK covers any message that follows and is dropped when Run ends.
        Dim Antes As Integer = Directory.GetFiles(Path.GetTempPath(), "*.html").Length
        Run(Sub()
                Abrir()
                Responder(Pulsar("Cancel"), Pulsar("OK"))
                Menu(Informes, "Export to html")
            End Sub)
        Assert.Equal(Antes, Directory.GetFiles(Path.GetTempPath(), "*.html").Length)
    End Sub
End Class
