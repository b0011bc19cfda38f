Imports ContourComponents.OLAP
Imports FarsiLibrary.Win

''' <summary>
''' The main window as the tests reach it, and the sample cube that the program ships.
''' </summary>
Public Module Programa
    Public ReadOnly Muestra As String = Text.Encoding.UTF8.GetString(New Resources.ResourceManager("ZalriDor.Resources", GetType(ZalriDor.frmInformes).Assembly).GetObject("cubo"))

    Public Function Informes() As Form
        Dim Forma As Form = Formulario("frmInformes")
        Forma.Show()
        Return Forma
    End Function

    Public Function Pestanas() As FATabStrip
        Return Control(Of FATabStrip)(Informes, "FatTabCnt")
    End Function

    Public Function Temporal(ByVal Extension As String) As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & "." & Extension)
    End Function

    ''' <summary>
    ''' Opens a copy of the sample cube (or the given cube text) with "Open new cube".
    ''' </summary>
    Public Function Abrir(Optional ByVal Cubo As String = Nothing) As ContourGrid
        Dim Ruta As String = Temporal("cube")
        File.WriteAllText(Ruta, If(Cubo, Muestra))
        Responder(Archivo(Ruta))
        Menu(Informes, "Open new cube")
        Return Pestanas.SelectedItem.Controls(0)
    End Function

    ''' <summary>
    ''' The value a cell of the grid shows for a fact (0 Sales, 1 Units); Nothing where none.
    ''' </summary>
    Public Function Valor(ByVal Grid As ContourGrid, ByVal x As Integer, ByVal y As Integer, Optional ByVal Hecho As Integer = 0) As Object
        Dim Resultado As CalcResult = Grid.View.Cell(x, y).GetValue(Grid.View.VisibleFacts(Hecho))
        Return If(Resultado.IsValid, Resultado.Value, Nothing)
    End Function

    Public Function Total(ByVal Grid As ContourGrid) As Object
        Return Valor(Grid, Grid.View.HorizontalAxis.Length - 1, Grid.View.VerticalAxis.Length - 1)
    End Function

    Public Function Miembros(ByVal Eje As Object) As String
        Dim Lista As New List(Of String)
        For i As Integer = 0 To Eje.Length - 1
            Dim Punto As ContourDatapoint = Eje.Sections(i).Datapoint
            Lista.Add(If(Punto.Cardinality = 0, "*", CStr(Punto.GetDimValue(Punto.Cardinality - 1))))
        Next
        Return String.Join(",", Lista)
    End Function
End Module
