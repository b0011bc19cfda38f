' A small stand-in for the ChartFX.WinForms chart control, written for ZalriDor.
Imports System.Collections.Generic
Imports System.Drawing.Drawing2D
Imports System.Linq

Namespace ChartFX.WinForms

    ''' <summary>
    ''' This stub's Gallery has only four kinds; the ChartFX Gallery has more, such as Area and
    ''' Scatter.
    ''' </summary>
    Public Enum Gallery
        Lines
        Bar
        Pie
        Bubble
    End Enum

    ' Values match DockStyle.
    Public Enum DockArea
        Top = 1
        Bottom
        Left
        Right
    End Enum

    Public Enum DataSourceStyles
        ExcelClipboard
    End Enum

    Public Enum HighlightSpeed
        Slow
    End Enum

    Public Enum MarkerShape
        None
        Marble
    End Enum

    ''' <summary>A part of the chart that can be shown, with its font and text.</summary>
    Public Class ChartElement
        Public Property Visible As Boolean
        Public Property Font As Font
        Public Property Text As String = ""
    End Class

    Public Class GridElement
        Inherits ChartElement
        Public Property Dock As DockArea = DockArea.Bottom
    End Class

    Public Class ValueFormat
        Public Property CustomFormat As String = ""
    End Class

    Public Class Axis
        Inherits ChartElement
        Private ReadOnly lbl As New Dictionary(Of Integer, String)
        Public Property Staggered As Boolean
        Public Property DataFormat As New ValueFormat
        Public Property LabelsFormat As New ValueFormat

        Public Sub New()
            Visible = True
        End Sub

        Public Property Labels(i As Integer) As String
            Get
                Dim s As String = Nothing
                Return If(lbl.TryGetValue(i, s), s, "")
            End Get
            Set(value As String)
                lbl(i) = value
            End Set
        End Property
    End Class

    ''' <summary>A horizontal band of the chart; it takes Proportion of the height.</summary>
    Public Class Pane
        Public Property Proportion As Double = 1
        Public Property Separation As Integer
        Public Property Title As New ChartElement
        Public Property AxisY As New Axis
    End Class

    Public Class View3D
        ''' <summary>
        ''' Enabled and Cluster are only stored here, and the stub always draws flat. ChartFX draws
        ''' the chart in 3D when Enabled is set.
        ''' </summary>
        Public Property Enabled As Boolean
        Public Property Cluster As Boolean
    End Class

    Public Class DataSourceSettings
        ''' <summary>
        ''' Style is only stored here, since the stub has no clipboard support. ChartFX uses this
        ''' setting when it moves data through the clipboard.
        ''' </summary>
        Public Property Style As DataSourceStyles
    End Class

    Public Class PointAttributes
        Public Property PointLabels As New ChartElement
    End Class

    Public Class Highlight
        Public Property PointAttributes As New PointAttributes
        Public Property Speed As HighlightSpeed
    End Class

    Public Class LineAttributes
        Public Property Width As Integer = 1
    End Class

    Public Class AllSeriesAttributes
        Public Property Line As New LineAttributes
        ''' <summary>
        ''' MarkerShape and Volume are ignored here, so the stub draws lines without markers.
        ''' ChartFX draws point markers in the shape chosen.
        ''' </summary>
        Public Property MarkerShape As MarkerShape
        Public Property Volume As Integer
    End Class

    ''' <summary>One series: without its own Gallery or Pane it uses the chart's Gallery and Panes(0).</summary>
    Public Class ChartSeries
        Private ReadOnly owner As Chart
        Private ownGallery As Gallery?
        Private ownPane As Pane
        Public Property Text As String = ""
        Public Property AxisY As Axis

        Friend Sub New(c As Chart)
            owner = c
        End Sub

        Public Property Gallery As Gallery
            Get
                Return If(ownGallery, owner.Gallery)
            End Get
            Set(value As Gallery)
                ownGallery = value
            End Set
        End Property

        Friend Sub UsarGaleriaDelGrafico()
            ownGallery = Nothing
        End Sub

        Public Property Pane As Pane
            Get
                Return If(ownPane, owner.Panes(0))
            End Get
            Set(value As Pane)
                ownPane = value
            End Set
        End Property
    End Class

    ''' <summary>The values: Data(series, point).</summary>
    Public Class ChartData
        Private v As Double()() = {}
        Private np As Integer
        Friend Changed As Boolean = True

        Public Property Series As Integer
            Get
                Return v.Length
            End Get
            Set(value As Integer)
                ReDim Preserve v(value - 1)
                Points = np
            End Set
        End Property

        Public Property Points As Integer
            Get
                Return np
            End Get
            Set(value As Integer)
                np = value
                For i = 0 To v.Length - 1
                    ReDim Preserve v(i)(value - 1)
                Next
                Changed = True
            End Set
        End Property

        Public Sub Clear()
            Series = 0
            Points = 0
        End Sub

        Default Public Property Item(series As Integer, point As Integer) As Double
            Get
                Return v(series)(point)
            End Get
            Set(value As Double)
                v(series)(point) = value
                Changed = True
            End Set
        End Property
    End Class

    Public Class Chart
        Inherits Control
        Private ReadOnly plot As New PictureBox With {.Dock = DockStyle.Fill, .BackColor = Color.White}
        Private ReadOnly grid As New DataGridView With {.ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersWidth = 140}
        Private ReadOnly ser As New List(Of ChartSeries)
        Private Shared ReadOnly Colores As Color() = {Color.SteelBlue, Color.OrangeRed, Color.SeaGreen, Color.Goldenrod, Color.MediumPurple, Color.Sienna, Color.HotPink, Color.Teal}

        Public Property Data As New ChartData
        Private chartGallery As Gallery

        ''' <summary>The gallery of all series: setting it drops the galleries they had of their own.</summary>
        Public Property Gallery As Gallery
            Get
                Return chartGallery
            End Get
            Set(value As Gallery)
                chartGallery = value
                ser.ForEach(Sub(s) s.UsarGaleriaDelGrafico())
            End Set
        End Property
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis
        Public Property AxisY2 As New Axis
        Public ReadOnly Property Panes As New List(Of Pane)
        Public Property View3D As New View3D
        ''' <summary>
        ''' LegendBox and ToolBar are only stored here, and no legend or toolbar is ever drawn.
        ''' ChartFX shows them when they are visible.
        ''' </summary>
        Public Property LegendBox As New ChartElement
        Public Property ToolBar As New ChartElement
        Public Property DataGrid As New GridElement
        Public Property DataSourceSettings As New DataSourceSettings
        ''' <summary>
        ''' Highlight is only stored here, and the stub highlights nothing under the mouse. ChartFX
        ''' highlights series and points as the pointer moves over them.
        ''' </summary>
        Public Property Highlight As New Highlight
        Public Property AllSeries As New AllSeriesAttributes
        ''' <summary>
        ''' ContextMenus is only stored here, and the stub shows no context menu. ChartFX shows its
        ''' right-click menus when this is set.
        ''' </summary>
        Public Property ContextMenus As Boolean

        Public Sub New()
            Panes.Add(New Pane With {.AxisY = AxisY})
            Controls.Add(plot)
            Controls.Add(grid)
            AddHandler plot.Paint, AddressOf Dibujar
            AddHandler plot.Resize, Sub() plot.Invalidate()
        End Sub

        Public ReadOnly Property Series(i As Integer) As ChartSeries
            Get
                While ser.Count <= i
                    ser.Add(New ChartSeries(Me))
                End While
                Return ser(i)
            End Get
        End Property

        Protected Overrides Sub OnResize(e As EventArgs)
            grid.Size = New Size(Width \ 3, Height \ 3)
            MyBase.OnResize(e)
        End Sub

        ' Series by points, series Text as row header, AxisX labels as column headers.
        Private Sub LlenarTabla()
            grid.Rows.Clear()
            grid.ColumnCount = Data.Points
            For j = 0 To Data.Points - 1
                grid.Columns(j).HeaderText = AxisX.Labels(j)
            Next
            For i = 0 To Data.Series - 1
                Dim s = i
                grid.Rows(grid.Rows.Add(Enumerable.Range(0, Data.Points).Select(Function(j) CObj(Data(s, j))).ToArray())).HeaderCell.Value = Series(i).Text
            Next
            Data.Changed = False
        End Sub

        Private Sub Dibujar(sender As Object, e As PaintEventArgs)
            grid.Visible = DataGrid.Visible
            grid.Dock = CType(DataGrid.Dock, DockStyle)
            grid.Font = If(DataGrid.Font, Font)
            If Data.Changed AndAlso grid.Visible Then LlenarTabla()
            Dim g = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim r = plot.ClientRectangle
            Dim total = Panes.Sum(Function(p) p.Proportion)
            Dim y0 As Single = r.Top
            For Each p In Panes
                Dim h = CSng(r.Height * p.Proportion / total)
                DibujarPanel(g, p, New RectangleF(r.Left, y0, r.Width, h - p.Separation))
                y0 += h
            Next
        End Sub

        Private Sub Texto(g As Graphics, s As String, f As Font, x As Single, y As Single)
            g.DrawString(s, f, Brushes.Black, x - g.MeasureString(s, f).Width / 2, y)
        End Sub

        Private Sub DibujarPanel(g As Graphics, p As Pane, a As RectangleF)
            If p.Title.Text <> "" Then
                Dim ft = If(p.Title.Font, Font)
                Texto(g, p.Title.Text, ft, a.X + a.Width / 2, a.Y)
                a = New RectangleF(a.X, a.Y + ft.Height, a.Width, a.Height - ft.Height)
            End If
            Dim enPanel = Enumerable.Range(0, Data.Series).Where(Function(i) Series(i).Pane Is p).ToList()
            Dim idx = enPanel.Where(Function(i) Series(i).AxisY IsNot AxisY2).ToList()
            If idx.Count = 0 Then Return
            Dim ax = p.AxisY
            Dim fy = If(ax.Font, Font)
            Dim fmt = ax.LabelsFormat.CustomFormat
            Dim n = Data.Points
            If idx.All(Function(i) Series(i).Gallery = Gallery.Pie) Then
                Dim pw = a.Width / idx.Count
                For k = 0 To idx.Count - 1
                    DibujarTarta(g, idx(k), New RectangleF(a.X + k * pw, a.Y, pw, a.Height), fy, fmt)
                Next
                Return
            End If
            idx.RemoveAll(Function(i) Series(i).Gallery = Gallery.Pie)

            Dim valores = idx.SelectMany(Function(i) Enumerable.Range(0, n).Select(Function(j) Data(i, j))).ToList()
            Dim lo = Math.Min(0, valores.Min()), hi = Math.Max(0, valores.Max())
            If hi = lo Then hi = lo + 1
            Dim paso = Math.Pow(10, Math.Floor(Math.Log10((hi - lo) / 4)))
            paso *= {1, 2, 5, 10}.First(Function(k) paso * k * 4 >= hi - lo)
            lo = Math.Floor(lo / paso) * paso
            hi = Math.Ceiling(hi / paso) * paso
            Dim fx = If(AxisX.Font, Font)
            Dim pr As New RectangleF(a.X + 70, a.Y + 8, a.Width - 80, a.Height - 12 - fx.Height * If(AxisX.Staggered, 2, 1))
            Dim Yv = Function(v As Double) CSng(pr.Bottom - (v - lo) / (hi - lo) * pr.Height)
            Dim w = pr.Width / Math.Max(n, 1)
            Dim Xv = Function(j As Integer) pr.Left + (j + 0.5F) * w

            For v = lo To hi + paso / 2 Step paso
                g.DrawLine(Pens.Gainsboro, pr.Left, Yv(v), pr.Right, Yv(v))
                If ax.Visible Then
                    Dim s = v.ToString(fmt)
                    g.DrawString(s, fy, Brushes.Black, pr.Left - g.MeasureString(s, fy).Width - 2, Yv(v) - fy.Height / 2)
                End If
            Next
            g.DrawLine(Pens.Black, pr.Left, pr.Top, pr.Left, pr.Bottom)
            g.DrawLine(Pens.Black, pr.Left, Yv(0), pr.Right, Yv(0))
            For j = 0 To n - 1
                Texto(g, AxisX.Labels(j), fx, Xv(j), pr.Bottom + 2 + If(AxisX.Staggered AndAlso j Mod 2 = 1, fx.Height, 0))
            Next

            Dim barras = idx.Where(Function(i) Series(i).Gallery = Gallery.Bar).ToList()
            ' Bubble sizes come from the next series (on AxisY2), scaled to the largest size of the pane.
            Dim maxSize = enPanel.Except(idx).SelectMany(Function(i) Enumerable.Range(0, n).Select(Function(j) Math.Abs(Data(i, j)))).DefaultIfEmpty(0).Max()
            If maxSize = 0 Then maxSize = 1
            Dim maxR = Math.Min(w / 2, pr.Height / 4)
            For Each i In idx
                Dim c = Colores(i Mod Colores.Length)
                For j = 0 To n - 1
                    Dim y = Yv(Data(i, j))
                    Select Case Series(i).Gallery
                        Case Gallery.Bar
                            Dim bw = w * 0.8F / barras.Count
                            g.FillRectangle(New SolidBrush(c), Xv(j) - w * 0.4F + barras.IndexOf(i) * bw, Math.Min(y, Yv(0)), bw, Math.Abs(y - Yv(0)))
                        Case Gallery.Lines
                            If j > 0 Then g.DrawLine(New Pen(c, AllSeries.Line.Width), Xv(j - 1), Yv(Data(i, j - 1)), Xv(j), y)
                        Case Gallery.Bubble
                            Dim rad = CSng(If(i + 1 < Data.Series, maxR * Math.Abs(Data(i + 1, j)) / maxSize, maxR / 2))
                            g.FillEllipse(New SolidBrush(Color.FromArgb(170, c)), Xv(j) - rad, y - rad, 2 * rad, 2 * rad)
                            g.DrawEllipse(New Pen(c), Xv(j) - rad, y - rad, 2 * rad, 2 * rad)
                    End Select
                Next
            Next
        End Sub

        ' One pie per series, with the series Text above it and "label: value" on each slice.
        Private Sub DibujarTarta(g As Graphics, i As Integer, a As RectangleF, f As Font, fmt As String)
            Texto(g, Series(i).Text, f, a.X + a.Width / 2, a.Y)
            Dim tot = Enumerable.Range(0, Data.Points).Sum(Function(j) Math.Abs(Data(i, j)))
            If tot = 0 Then Return
            Dim d = Math.Min(a.Width, a.Height - f.Height) * 0.85F
            Dim cx = a.X + a.Width / 2, cy = a.Y + f.Height + (a.Height - f.Height) / 2
            For pasada = 0 To 1 ' slices first, then their labels on top
                Dim ang = -90.0
                For j = 0 To Data.Points - 1
                    Dim sw = 360 * Math.Abs(Data(i, j)) / tot
                    Dim m = (ang + sw / 2) * Math.PI / 180
                    If pasada = 0 Then
                        g.FillPie(New SolidBrush(Colores(j Mod Colores.Length)), cx - d / 2, cy - d / 2, d, d, CSng(ang), CSng(sw))
                    Else
                        Texto(g, AxisX.Labels(j) & ": " & Data(i, j).ToString(fmt), f, CSng(cx + Math.Cos(m) * d * 0.32), CSng(cy + Math.Sin(m) * d * 0.32 - f.Height / 2))
                    End If
                    ang += sw
                Next
            Next
        End Sub
    End Class

End Namespace
