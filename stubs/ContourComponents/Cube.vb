' A small stand-in for the ContourComponents.OLAP cube engine (cube files, slices, views, axes, cells), written for ZalriDor.
Imports System.Net

Namespace ContourComponents.OLAP

    Public Enum DimAxis
        Horizontal
        Vertical
    End Enum

    Public Enum CubeLoadSaveMode
        Binary
    End Enum

    ''' <summary>Loads and saves cube files (.cube: layout and rows) and format files (.cmtd: layout only).</summary>
    Public Class MicroCube
        Public Property Cube As ContourCube

        Public Shared Function LoadCube(ByVal path As String) As MicroCube
            Return FromXml(Read(path))
        End Function

        Public Shared Function DownloadCube(ByVal url As String) As MicroCube
            Using wc As New WebClient With {.Encoding = Text.Encoding.UTF8}
                Return FromXml(XDocument.Parse(wc.DownloadString(url)).Root)
            End Using
        End Function

        Public Shared Sub SaveCube(ByVal cube As ContourCube, ByVal path As String)
            cube.ToXml(True).Save(path)
        End Sub

        Public Shared Sub SaveMetadata(ByVal cube As ContourCube, ByVal path As String, ByVal mode As CubeLoadSaveMode)
            cube.ToXml(False).Save(path)
        End Sub

        Public Shared Function LoadMetadata(ByVal path As String, ByVal mode As CubeLoadSaveMode) As MicroCube
            Return FromXml(Read(path))
        End Function

        ''' <summary>Reads through File so that the path is a plain file path, never a URI.</summary>
        Friend Shared Function Read(ByVal path As String) As XElement
            Return XDocument.Parse(IO.File.ReadAllText(path)).Root
        End Function

        ''' <summary>Builds a cube with one slice and one view holding the file's layout and rows.</summary>
        Private Shared Function FromXml(ByVal x As XElement) As MicroCube
            Dim cube As New ContourCube With {.Title = x.@Title}
            cube.ReadRows(x)
            Dim sl As New ContourSlice(cube)
            Dim v As New ContourView(sl)
            sl.Views.Add(v)
            For Each a In x.<Axis>
                Dim ax As ViewAxis = If(a.@Name = "Horizontal", v.AxisA, v.AxisB)
                For Each d In a.<Dim>
                    ax.Dims.Add(New AxisDim With {.Name = d.@Name})
                    If d.<Excluded>.Any Then sl.DimensionsFilter.Excluded(d.@Name) = d.<Excluded>.Select(Function(e) e.Value).ToList()
                Next
                ax.DrillDownLevel = CInt(a.@DrillDownLevel)
            Next
            For Each f In x.<Fact>
                v.Facts.Add(New ViewFact(f.@Name, CBool(f.@Visible)) With {.Caption = f.@Caption})
            Next
            v.Transposed = CBool(x.@Transposed)
            Return New MicroCube With {.Cube = cube}
        End Function
    End Class

    ''' <summary>The cube: its title, its slices, and the fact rows (one string per column).</summary>
    Public Class ContourCube
        Public Property Title As String
        Public ReadOnly Property Slices As New List(Of ContourSlice)
        Friend Cols As New List(Of String)
        Friend Rows As New List(Of String())

        ''' <summary>Fills the layout held with the rows of another cube file (that file's layout is ignored).</summary>
        Public Sub SetDataBinding(ByVal source As Object, ByVal path As String)
            Dim x As XElement = MicroCube.Read(path)
            Dim cols As String() = Split(x.<Rows>.@Columns, "|")
            Dim v As ContourView = Slices(0).Views(0)
            For Each n In v.AxisA.Dims.Concat(v.AxisB.Dims).Select(Function(d) d.Name).Concat(v.Facts.Select(Function(f) f.Name))
                If Not cols.Contains(n) Then Throw New ArgumentException("The layout does not fit the cube " & path & ": it has no column """ & n & """.")
            Next
            ReadRows(x)
            For Each s In Slices
                s.DimensionsFilter.Apply()
            Next
        End Sub

        Friend Sub ReadRows(ByVal x As XElement)
            Dim r As XElement = x.<Rows>.FirstOrDefault
            If r Is Nothing Then Return
            Cols = Split(r.@Columns, "|").ToList()
            Rows = r.<R>.Select(Function(e) Split(e.Value, "|")).ToList()
        End Sub

        ''' <summary>The layout of the first view, plus the rows when withRows.</summary>
        Friend Function ToXml(ByVal withRows As Boolean) As XDocument
            Dim v As ContourView = Slices(0).Views(0)
            Dim x = <Cube Title=<%= Title %> Transposed=<%= v.Transposed %>>
                        <%= AxisXml("Horizontal", v.AxisA) %>
                        <%= AxisXml("Vertical", v.AxisB) %>
                        <%= From f In v.Facts Select <Fact Name=<%= f.Name %> Caption=<%= f.Caption %> Visible=<%= f.Visible %>/> %>
                    </Cube>
            If withRows Then x.Add(<Rows Columns=<%= Join(Cols.ToArray(), "|") %>><%= From r In Rows Select <R><%= Join(r, "|") %></R> %></Rows>)
            Return New XDocument(x)
        End Function

        Private Function AxisXml(ByVal name As String, ByVal a As ViewAxis) As XElement
            Return <Axis Name=<%= name %> DrillDownLevel=<%= a.DrillDownLevel %>>
                       <%= From d In a.Dims Select <Dim Name=<%= d.Name %>><%= From e In Slices(0).DimensionsFilter.Values(d.Name) Select <Excluded><%= e %></Excluded> %></Dim> %>
                   </Axis>
        End Function
    End Class

    Public Class ContourSlice
        Public ReadOnly Property Cube As ContourCube
        Public ReadOnly Property Views As New List(Of ContourView)
        Public Property Active As Boolean = True
        Public ReadOnly Property DimensionsFilter As SliceFilter

        Public Sub New(ByVal cube As ContourCube)
            Me.Cube = cube
            DimensionsFilter = New SliceFilter(Me)
            cube.Slices.Add(Me)
        End Sub
    End Class

    ''' <summary>The values filtered out of each dimension.</summary>
    Public Class SliceFilter
        Friend Excluded As New Dictionary(Of String, List(Of String))
        Private ReadOnly Slice As ContourSlice

        Friend Sub New(ByVal slice As ContourSlice)
            Me.Slice = slice
        End Sub

        Public Sub Reset()
            Excluded.Clear()
        End Sub

        ''' <summary>Recomputes the slice's views and repaints their grids.</summary>
        Public Sub Apply()
            For Each v In Slice.Views
                v.Changed()
            Next
        End Sub

        Friend Function Values(ByVal dimName As String) As List(Of String)
            Return If(Excluded.ContainsKey(dimName), Excluded(dimName), New List(Of String))
        End Function

        Friend Function Excludes(ByVal row As String(), ByVal cols As List(Of String)) As Boolean
            Return Excluded.Any(Function(kv) cols.Contains(kv.Key) AndAlso kv.Value.Contains(row(cols.IndexOf(kv.Key))))
        End Function

        ''' <summary>One line per active filter, e.g. "Region: not West".</summary>
        Friend Function Lines() As IEnumerable(Of String)
            Return From kv In Excluded Where kv.Value.Count > 0 Select kv.Key & ": not " & Join(kv.Value.ToArray(), ", ")
        End Function
    End Class

    ''' <summary>A view over a slice: two axes (AxisA shown horizontally unless Transposed), facts and totals settings.</summary>
    Public Class ContourView
        Public ReadOnly Property Slice As ContourSlice
        Public Property Facts As New List(Of ViewFact)
        Friend AxisA, AxisB As ViewAxis
        Friend mRows As New List(Of String())
        Friend mClient As ContourGrid
        Private mActive, mTransposed, mNoTotals, mNoGrandTotals As Boolean

        ''' <summary>A new view with the slice's axis layout (that of its first view), no facts, not transposed, inactive.</summary>
        Public Sub New(ByVal slice As ContourSlice)
            Me.Slice = slice
            AxisA = If(slice.Views.Count > 0, slice.Views(0).AxisA.Copy(Me, False), New ViewAxis(Me))
            AxisB = If(slice.Views.Count > 0, slice.Views(0).AxisB.Copy(Me, False), New ViewAxis(Me))
            Changed()
        End Sub

        Public ReadOnly Property Cube As ContourCube
            Get
                Return Slice.Cube
            End Get
        End Property

        Public ReadOnly Property Client As ContourGrid
            Get
                If mClient Is Nothing Then mClient = New ContourGrid With {.View = Me}
                Return mClient
            End Get
        End Property

        Public Property Active As Boolean
            Get
                Return mActive
            End Get
            Set(ByVal value As Boolean)
                mActive = value
                Changed()
            End Set
        End Property

        Public Property Transposed As Boolean
            Get
                Return mTransposed
            End Get
            Set(ByVal value As Boolean)
                mTransposed = value
                Changed()
            End Set
        End Property

        Public Property NoTotals As Boolean
            Get
                Return mNoTotals
            End Get
            Set(ByVal value As Boolean)
                mNoTotals = value
                Changed()
            End Set
        End Property

        Public Property NoGrandTotals As Boolean
            Get
                Return mNoGrandTotals
            End Get
            Set(ByVal value As Boolean)
                mNoGrandTotals = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property HorizontalAxis As ViewAxis
            Get
                Return If(mTransposed, AxisB, AxisA)
            End Get
        End Property

        Public ReadOnly Property VerticalAxis As ViewAxis
            Get
                Return If(mTransposed, AxisA, AxisB)
            End Get
        End Property

        Public ReadOnly Property VisibleFacts As List(Of ViewFact)
            Get
                Return Facts.Where(Function(f) f.Visible).ToList()
            End Get
        End Property

        Public Function Cell(ByVal x As Integer, ByVal y As Integer) As ViewCell
            Return New ViewCell With {.View = Me, .X = x, .Y = y}
        End Function

        ''' <summary>A copy of this view (layout, facts, sorting, state) over the same slice, without a grid.</summary>
        Public Function Clone() As ContourView
            Dim c As ContourView = CType(MemberwiseClone(), ContourView)
            c.AxisA = AxisA.Copy(c, True)
            c.AxisB = AxisB.Copy(c, True)
            c.Facts = Facts.Select(Function(f) New ViewFact(f.Name, f.Visible) With {.Caption = f.Caption}).ToList()
            c.mClient = Nothing
            c.Changed()
            Return c
        End Function

        Public Sub CancelFactSorting(ByVal axis As DimAxis)
            If axis = DimAxis.Horizontal Then HorizontalAxis.SortFact = Nothing Else VerticalAxis.SortFact = Nothing
            Changed()
        End Sub

        ''' <summary>Drops the filtered-out rows, rebuilds both axes and repaints the grid.</summary>
        Friend Sub Changed()
            Dim f As SliceFilter = Slice.DimensionsFilter
            mRows = Cube.Rows.Where(Function(r) Not f.Excludes(r, Cube.Cols)).ToList()
            AxisA.Build()
            AxisB.Build()
            If mClient IsNot Nothing Then mClient.Invalidate()
        End Sub

        ''' <summary>The sum of a fact over the rows matching every datapoint given; not valid when none does.</summary>
        Friend Function Calc(ByVal fact As String, ByVal ParamArray points() As ContourDatapoint) As CalcResult
            Dim r As New CalcResult
            Dim c As Integer = Cube.Cols.IndexOf(fact)
            For Each row In mRows
                If points.All(Function(p) p.Matches(row, Cube.Cols)) Then r.IsValid = True : r.Value += Val(row(c))
            Next
            Return r
        End Function
    End Class

    Public Class AxisDim
        Public Property Name As String
    End Class

    ''' <summary>An axis of a view: its dims, drill level, sort and computed sections.</summary>
    Public Class ViewAxis
        Public Property Dims As New List(Of AxisDim)
        Public Property Sections As New List(Of AxisSection)
        Friend SortFact As String
        Friend SortKey As ContourDatapoint
        Private Owner As ContourView
        Private mLevel As Integer

        Friend Sub New(ByVal owner As ContourView)
            Me.Owner = owner
        End Sub

        Public ReadOnly Property Width As Integer
            Get
                Return Dims.Count
            End Get
        End Property

        Public ReadOnly Property Length As Integer
            Get
                Return Sections.Count
            End Get
        End Property

        Public Property DrillDownLevel As Integer
            Get
                Return mLevel
            End Get
            Set(ByVal value As Integer)
                mLevel = Math.Max(0, Math.Min(value, Dims.Count - 1))
                Owner.Changed()
            End Set
        End Property

        Friend Function Copy(ByVal owner As ContourView, ByVal keepSort As Boolean) As ViewAxis
            Dim a As ViewAxis = CType(MemberwiseClone(), ViewAxis)
            a.Owner = owner
            a.Dims = New List(Of AxisDim)(Dims)
            If Not keepSort Then a.SortFact = Nothing
            Return a
        End Function

        ''' <summary>Distinct values down to the drill level (first-appearance order, or by the sort fact, largest first),
        ''' a subtotal after each group unless NoTotals, the grand total last unless NoGrandTotals.</summary>
        Friend Sub Build()
            Sections = New List(Of AxisSection)
            If Dims.Count > 0 Then
                AddLevel(0, New String() {})
                If Owner.NoGrandTotals Then Return
            End If
            Sections.Add(New AxisSection With {.Datapoint = Point(New String() {})})
        End Sub

        Private Sub AddLevel(ByVal k As Integer, ByVal prefix As String())
            Dim dp As ContourDatapoint = Point(prefix)
            Dim cols As List(Of String) = Owner.Cube.Cols
            Dim c As Integer = cols.IndexOf(Dims(k).Name)
            Dim vals = Owner.mRows.Where(Function(r) dp.Matches(r, cols)).Select(Function(r) r(c)).Distinct()
            If SortFact IsNot Nothing Then vals = vals.OrderByDescending(Function(v) Owner.Calc(SortFact, Point(prefix.Concat({v}).ToArray()), SortKey).Value)
            For Each v In vals.ToList()
                Dim p As String() = prefix.Concat({v}).ToArray()
                If k < mLevel Then AddLevel(k + 1, p)
                If k = mLevel OrElse Not Owner.NoTotals Then Sections.Add(New AxisSection With {.Datapoint = Point(p)})
            Next
        End Sub

        Private Function Point(ByVal vals As String()) As ContourDatapoint
            Return New ContourDatapoint With {.Names = Dims.Take(vals.Length).Select(Function(d) d.Name).ToArray(), .Values = vals}
        End Function
    End Class

    Public Class AxisSection
        Public Property Datapoint As ContourDatapoint
    End Class

    ''' <summary>The values of the first Cardinality dims of an axis (fewer than its depth for totals).</summary>
    Public Class ContourDatapoint
        Friend Names, Values As String()

        Public ReadOnly Property Cardinality As Integer
            Get
                Return Values.Length
            End Get
        End Property

        Public Function GetDimValue(ByVal i As Integer) As Object
            Return Values(i)
        End Function

        Friend Function Matches(ByVal row As String(), ByVal cols As List(Of String)) As Boolean
            For i As Integer = 0 To Names.Length - 1
                If row(cols.IndexOf(Names(i))) <> Values(i) Then Return False
            Next
            Return True
        End Function
    End Class

    Public Class ViewFact
        Public Property Name As String
        Public Property Caption As String
        Public Property Visible As Boolean
        Public Property Appearance As New FactAppearance

        Public Sub New(ByVal name As String, ByVal visible As Boolean)
            Me.Name = name
            Caption = name
            Me.Visible = visible
        End Sub
    End Class

    Public Class FactAppearance
        Public Property FontName As String = "Arial"
        Public Property FontSize As Single = 8
    End Class

    ''' <summary>The cell at horizontal section X and vertical section Y of a view.</summary>
    Public Class ViewCell
        Friend View As ContourView
        Friend X, Y As Integer

        Public Function GetValue(ByVal fact As ViewFact) As CalcResult
            Return View.Calc(fact.Name, View.HorizontalAxis.Sections(X).Datapoint, View.VerticalAxis.Sections(Y).Datapoint)
        End Function
    End Class

    Public Class CalcResult
        Public Property IsValid As Boolean
        Public Property Value As Double
    End Class

End Namespace
