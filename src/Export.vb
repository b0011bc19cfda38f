Imports System.Globalization
Imports System.IO
Imports System.Security
Imports System.Text
Imports ContourComponents.OLAP
Imports FarsiLibrary.Win

''' <summary>
''' Exports the grid of Export.Tab (its ContourGrid at Controls(0)) as it is shown. The format
''' number is the one frmInformes passes: 1 Excel, 2 Word, 3 HTML, 6 PDF.
''' </summary>
Module Export
    ''' <summary>
    ''' The tab the menu handlers work on. frmPass sets it too, unqualified.
    ''' </summary>
    Public Tab As FATabStripItem
    Public Tema As String

    Private ReadOnly Extension As New Dictionary(Of Integer, String) From {{1, "xls"}, {2, "doc"}, {3, "html"}, {6, "pdf"}}

    ''' <summary>
    ''' Kinds of cell, each coloured by its own grid style.
    ''' </summary>
    Private Enum Tipo
        Valor
        Titulo
        Miembro
        Total
        Hecho
    End Enum

    Private Structure Celda
        Dim Texto As String
        Dim Numero As Object
        Dim Clase As Tipo
    End Structure

    ''' <summary>
    ''' With Archivo "" the user picks the file; a cancelled dialog writes nothing. The second
    ''' argument has no use.
    ''' </summary>
    Public Sub ExportCube(ByVal Formato As Integer, ByVal n As Integer, ByVal ConFormato As Boolean, ByVal Archivo As String)
        If Archivo = "" Then Archivo = PedirArchivo(Extension(Formato))
        If Archivo = "" Then Exit Sub
        Dim MyGrid As ContourGrid = Tab.Controls.Item(0)
        Select Case Formato
            Case 1
                File.WriteAllText(Archivo, Libro(New List(Of FATabStripItem) From {Tab}, ConFormato))
            Case 6
                EscribirPdf(Archivo, LeerRejilla(MyGrid))
            Case Else
                File.WriteAllText(Archivo, Html(MyGrid, ConFormato))
        End Select
    End Sub

    Public Sub ExportSinFormato(ByVal Formato As Integer)
        ExportCube(Formato, 0, False, "")
    End Sub

    ''' <summary>
    ''' One Excel workbook with a worksheet per cube tab of the strip that holds Export.Tab.
    ''' </summary>
    Public Sub ExportCubeByPestanas()
        Dim Archivo As String = PedirArchivo(Extension(1))
        If Archivo = "" Then Exit Sub
        Dim Pestanas As New List(Of FATabStripItem)
        Dim Strip As FATabStrip = Tab.Parent
        For i As Integer = 0 To Strip.Items.VisibleCount - 1
            If Strip.Items(i).Caption <> "Help" Then Pestanas.Add(Strip.Items(i))
        Next
        File.WriteAllText(Archivo, Libro(Pestanas, True))
    End Sub

    Private Function PedirArchivo(ByVal Ext As String) As String
        Dim SaveFile As New SaveFileDialog
        SaveFile.DefaultExt = Ext
        SaveFile.Filter = Ext.ToUpper & " files (*." & Ext & ")|*." & Ext
        SaveFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        If SaveFile.ShowDialog() = DialogResult.OK Then Return SaveFile.FileName
        Return ""
    End Function

    ''' <summary>
    ''' The grid as a table: a row per horizontal level with the axis titles, the facts heading
    ''' row, then a row per vertical section with its headers and every visible fact's values.
    ''' </summary>
    Private Function LeerRejilla(ByVal MyGrid As ContourGrid) As List(Of Celda())
        Dim View As ContourView = MyGrid.View
        Dim Horizontal = View.HorizontalAxis, Vertical = View.VerticalAxis
        Dim Hechos As Integer = View.VisibleFacts.Count
        Dim Niveles As Integer = Horizontal.Width, Columnas As Integer = Math.Max(1, Vertical.Width)
        Dim Tabla As New List(Of Celda())
        For r As Integer = 0 To Niveles
            Dim Fila(Columnas + Horizontal.Length * Hechos - 1) As Celda
            For j As Integer = 0 To Columnas - 1
                If r = Niveles AndAlso j < Vertical.Dims.Count Then
                    Fila(j) = Texto(Vertical.Dims(j).Name, Tipo.Titulo)
                ElseIf r < Niveles AndAlso j = Columnas - 1 Then
                    Fila(j) = Texto(Horizontal.Dims(r).Name, Tipo.Titulo)
                Else
                    Fila(j) = Texto("", Tipo.Titulo)
                End If
            Next
            For x As Integer = 0 To Horizontal.Length - 1
                For f As Integer = 0 To Hechos - 1
                    If r = Niveles Then
                        Fila(Columnas + x * Hechos + f) = Texto(View.VisibleFacts(f).Caption, Tipo.Hecho)
                    Else
                        Fila(Columnas + x * Hechos + f) = Cabecera(Horizontal, x, r, f > 0)
                    End If
                Next
            Next
            Tabla.Add(Fila)
        Next
        For y As Integer = 0 To Vertical.Length - 1
            Dim Fila(Columnas + Horizontal.Length * Hechos - 1) As Celda
            For j As Integer = 0 To Columnas - 1
                Fila(j) = Cabecera(Vertical, y, j, False)
            Next
            For x As Integer = 0 To Horizontal.Length - 1
                Dim Totales As Boolean = EsTotal(Vertical, y) OrElse EsTotal(Horizontal, x)
                For f As Integer = 0 To Hechos - 1
                    Dim Resultado As CalcResult = View.Cell(x, y).GetValue(View.VisibleFacts(f))
                    Dim c As Integer = Columnas + x * Hechos + f
                    Fila(c) = Texto("", If(Totales, Tipo.Total, Tipo.Valor))
                    If Resultado.IsValid Then
                        Fila(c).Numero = CDbl(Resultado.Value)
                        Fila(c).Texto = CDbl(Resultado.Value).ToString("#,0.##")
                    End If
                Next
            Next
            Tabla.Add(Fila)
        Next
        Return Tabla
    End Function

    ''' <summary>
    ''' The header of an axis' section for one of its dimensions, as the grid shows it: its value,
    ''' "Total" just after its values on a subtotal, "Grand total" on the grand total.
    ''' </summary>
    Private Function Cabecera(ByVal Eje As Object, ByVal Seccion As Integer, ByVal Nivel As Integer, ByVal Vacia As Boolean) As Celda
        Dim Punto As ContourDatapoint = Eje.Sections(Seccion).Datapoint
        Dim Clase As Tipo = If(EsTotal(Eje, Seccion), Tipo.Total, Tipo.Miembro)
        If Vacia OrElse Nivel > Punto.Cardinality Then Return Texto("", Clase)
        If Nivel < Punto.Cardinality Then Return Texto(CStr(Punto.GetDimValue(Nivel)), Clase)
        Return Texto(If(Punto.Cardinality = 0, "Grand total", "Total"), Clase)
    End Function

    ''' <summary>
    ''' A subtotal or the grand total: a section above the axis' drill-down level.
    ''' </summary>
    Private Function EsTotal(ByVal Eje As Object, ByVal Seccion As Integer) As Boolean
        Return Eje.Sections(Seccion).Datapoint.Cardinality <= Eje.DrillDownLevel
    End Function

    Private Function Texto(ByVal Valor As String, ByVal Clase As Tipo) As Celda
        Return New Celda With {.Texto = Valor, .Clase = Clase}
    End Function

    ''' <summary>
    ''' The grid style that colours each kind of cell; values take the grid's own colours.
    ''' </summary>
    Private Function Estilo(ByVal MyGrid As ContourGrid, ByVal Clase As Tipo) As Object
        Select Case Clase
            Case Tipo.Titulo : Return MyGrid.DimTitleStyle
            Case Tipo.Miembro : Return MyGrid.DimValueStyle
            Case Tipo.Total : Return MyGrid.DimTotalValueStyle
            Case Tipo.Hecho : Return MyGrid.FactsHeading
        End Select
        Return MyGrid
    End Function

    Private Function Hex(ByVal Color As Color) As String
        Return String.Format("#{0:X2}{1:X2}{2:X2}", Color.R, Color.G, Color.B)
    End Function

    ''' <summary>
    ''' An XML Spreadsheet 2003 workbook, a worksheet per tab, named after the tab.
    ''' </summary>
    Private Function Libro(ByVal Pestanas As List(Of FATabStripItem), ByVal ConFormato As Boolean) As String
        Dim Estilos As New StringBuilder, Hojas As New StringBuilder
        Dim Nombres As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For i As Integer = 0 To Pestanas.Count - 1
            Dim MyGrid As ContourGrid = Pestanas(i).Controls.Item(0)
            If ConFormato Then
                For Each Clase As Tipo In [Enum].GetValues(GetType(Tipo))
                    Dim e As Object = Estilo(MyGrid, Clase)
                    Estilos.Append("<Style ss:ID=""s" & i & "_" & CInt(Clase) & """><Font ss:FontName=""" & e.Font.Name & """ ss:Size=""" & CSng(e.Font.Size).ToString(CultureInfo.InvariantCulture) & """ ss:Color=""" & Hex(e.ForeColor) & """" & If(e.Font.Bold, " ss:Bold=""1""", "") & "/>" & If(e.BackColor.A > 0, "<Interior ss:Color=""" & Hex(e.BackColor) & """ ss:Pattern=""Solid""/>", "") & "</Style>")
                Next
            End If
            Hojas.Append("<Worksheet ss:Name=""" & SecurityElement.Escape(NombreHoja(Pestanas(i).Caption, Nombres)) & """><Table>")
            For Each Fila As Celda() In LeerRejilla(MyGrid)
                Hojas.Append("<Row>")
                For Each c As Celda In Fila
                    Hojas.Append("<Cell" & If(ConFormato, " ss:StyleID=""s" & i & "_" & CInt(c.Clase) & """", "") & "><Data ss:Type=")
                    If c.Numero Is Nothing Then
                        Hojas.Append("""String"">" & SecurityElement.Escape(c.Texto))
                    Else
                        Hojas.Append("""Number"">" & CDbl(c.Numero).ToString(CultureInfo.InvariantCulture))
                    End If
                    Hojas.Append("</Data></Cell>")
                Next
                Hojas.Append("</Row>")
            Next
            Hojas.Append("</Table></Worksheet>")
        Next
        Return "<?xml version=""1.0""?>" & vbCrLf & "<?mso-application progid=""Excel.Sheet""?>" & vbCrLf &
            "<Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet"">" &
            "<Styles>" & Estilos.ToString & "</Styles>" & Hojas.ToString & "</Workbook>"
    End Function

    ''' <summary>
    ''' A worksheet name that Excel takes: the caption without : \ / ? * [ ], at most 31 characters,
    ''' and, where an earlier sheet of the workbook has it (in any case), a number at its end.
    ''' </summary>
    Private Function NombreHoja(ByVal Caption As String, ByVal Nombres As HashSet(Of String)) As String
        Dim Base As String = String.Concat(Caption.Where(Function(c) Not ":\/?*[]".Contains(c)))
        Dim Nombre As String = Left(Base, 31)
        Dim n As Integer = 1
        While Not Nombres.Add(Nombre)
            n += 1
            Dim Numero As String = " (" & n & ")"
            Nombre = Left(Base, 31 - Numero.Length) & Numero
        End While
        Return Nombre
    End Function

    ''' <summary>
    ''' An HTML table; Word opens the same page saved as .doc.
    ''' </summary>
    Private Function Html(ByVal MyGrid As ContourGrid, ByVal ConFormato As Boolean) As String
        Dim sb As New StringBuilder("<html><head><meta charset=""utf-8""><title>" & SecurityElement.Escape(Tab.Caption) & "</title></head><body><table border=""1"" cellspacing=""0"">")
        For Each Fila As Celda() In LeerRejilla(MyGrid)
            sb.Append("<tr>")
            For Each c As Celda In Fila
                Dim e As Object = Estilo(MyGrid, c.Clase)
                sb.Append("<td" & If(c.Numero Is Nothing, "", " align=""right""") & If(ConFormato, " style=""color:" & Hex(e.ForeColor) & ";background:" & Hex(e.BackColor) & ";font-family:" & e.Font.Name & """", "") & ">" & SecurityElement.Escape(c.Texto) & "</td>")
            Next
            sb.Append("</tr>")
        Next
        Return sb.Append("</table></body></html>").ToString
    End Function

    ''' <summary>
    ''' A small PDF: the tab's caption and the table as lines of Courier text, 60 lines a page.
    ''' </summary>
    Private Sub EscribirPdf(ByVal Archivo As String, ByVal Tabla As List(Of Celda()))
        Dim Ancho(Tabla(0).Length - 1) As Integer
        For Each Fila As Celda() In Tabla
            For i As Integer = 0 To Fila.Length - 1
                Ancho(i) = Math.Max(Ancho(i), Fila(i).Texto.Length)
            Next
        Next
        Dim Lineas As New List(Of String) From {Tab.Caption, ""}
        For Each Fila As Celda() In Tabla
            Dim Linea As New StringBuilder
            For i As Integer = 0 To Fila.Length - 1
                Linea.Append(If(Fila(i).Numero Is Nothing, Fila(i).Texto.PadRight(Ancho(i)), Fila(i).Texto.PadLeft(Ancho(i))) & "  ")
            Next
            Lineas.Add(Linea.ToString.TrimEnd)
        Next
        Dim AnchoPagina As Integer = Math.Max(595, 80 + Lineas.Max(Function(l) l.Length) * 6)
        Dim Paginas As Integer = (Lineas.Count + 59) \ 60
        Dim Objetos As New List(Of String) From {"<< /Type /Catalog /Pages 2 0 R >>", "", "<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>"}
        Dim Hijos As New StringBuilder
        For p As Integer = 0 To Paginas - 1
            Dim Contenido As New StringBuilder("BT /F1 10 Tf 12 TL 40 812 Td")
            For Each l As String In Lineas.Skip(p * 60).Take(60)
                Contenido.Append(" (" & l.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") '")
            Next
            Contenido.Append(" ET")
            Hijos.Append(Objetos.Count + 1 & " 0 R ")
            Objetos.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & AnchoPagina & " 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & Objetos.Count + 2 & " 0 R >>")
            Objetos.Add("<< /Length " & Contenido.Length & " >>" & vbLf & "stream" & vbLf & Contenido.ToString & vbLf & "endstream")
        Next
        Objetos(1) = "<< /Type /Pages /Kids [" & Hijos.ToString & "] /Count " & Paginas & " >>"
        ' Latin-1 writes one byte a character, so the text's lengths are the byte offsets.
        Dim Pdf As New StringBuilder("%PDF-1.4" & vbLf)
        Dim Posiciones As New List(Of Integer)
        For i As Integer = 0 To Objetos.Count - 1
            Posiciones.Add(Pdf.Length)
            Pdf.Append(i + 1 & " 0 obj" & vbLf & Objetos(i) & vbLf & "endobj" & vbLf)
        Next
        Dim Xref As Integer = Pdf.Length
        Pdf.Append("xref" & vbLf & "0 " & Objetos.Count + 1 & vbLf & "0000000000 65535 f " & vbLf)
        For Each Posicion As Integer In Posiciones
            Pdf.Append(Posicion.ToString("0000000000") & " 00000 n " & vbLf)
        Next
        Pdf.Append("trailer" & vbLf & "<< /Size " & Objetos.Count + 1 & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & Xref & vbLf & "%%EOF")
        File.WriteAllBytes(Archivo, Encoding.GetEncoding(28591).GetBytes(Pdf.ToString))
    End Sub
End Module
