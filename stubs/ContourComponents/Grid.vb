' A small stand-in for the ContourComponents.OLAP pivot grid and its print report, written for ZalriDor.

Namespace ContourComponents.OLAP

    Public Enum PrintReportFlags
        ShowPrintPreview = 1
    End Enum

    ''' <summary>Colours, font and switches of one part of the grid; a change repaints the grid.</summary>
    Public Class GridStyle
        Private ReadOnly Owner As Control
        Private mBack, mFore As Color
        Private mFont As Font
        Private mVisible As Boolean
        Public Property Alignment As HorizontalAlignment = HorizontalAlignment.Center
        Public Property AlwaysVisible As Boolean
        Public Property UseOnExport As Boolean
        Public Property UseParentColor As Boolean

        Friend Sub New(ByVal owner As Control, ByVal back As Color, ByVal fore As Color, ByVal bold As Boolean)
            Me.Owner = owner
            mBack = back
            mFore = fore
            mFont = New Font("Arial", 8.25!, If(bold, FontStyle.Bold, FontStyle.Regular))
        End Sub

        Public Property BackColor As Color
            Get
                Return mBack
            End Get
            Set(ByVal value As Color)
                mBack = value
                Owner.Invalidate()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return mFore
            End Get
            Set(ByVal value As Color)
                mFore = value
                Owner.Invalidate()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return mFont
            End Get
            Set(ByVal value As Font)
                mFont = value
                Owner.Invalidate()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                Owner.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>The data cell last clicked: Col = horizontal section * visible facts + fact, Row = vertical section.</summary>
    Public Class GridCell
        Public Property Col As Integer
        Public Property Row As Integer
    End Class

    ''' <summary>Shows a view as a pivot table.</summary>
    Public Class ContourGrid
        Inherits UserControl

        Private mView As ContourView
        Private mWrap As Boolean
        ' Layout of the last screen painting, for mouse clicks.
        Private mColX() As Integer
        Private mLeftCols, mTop, mRowH As Integer

        Public ReadOnly Property CurrentCell As New GridCell
        Public ReadOnly Property Footer As New GridStyle(Me, Color.White, Color.Black, False)
        Public ReadOnly Property Header As New GridStyle(Me, Color.White, Color.Black, True)
        Public ReadOnly Property TitleSettings As New GridStyle(Me, Color.DarkSlateGray, Color.White, True)
        Public ReadOnly Property DimTitleStyle As New GridStyle(Me, Color.SteelBlue, Color.White, True)
        Public ReadOnly Property DimValueStyle As New GridStyle(Me, Color.AliceBlue, Color.Black, False)
        Public ReadOnly Property DimTotalValueStyle As New GridStyle(Me, Color.LightSteelBlue, Color.Black, True)
        Public ReadOnly Property DimGrandTotalValueStyle As New GridStyle(Me, Color.LightSteelBlue, Color.Black, True)
        Public ReadOnly Property FactsHeading As New GridStyle(Me, Color.LightGoldenrodYellow, Color.Black, False)
        Public ReadOnly Property FactsList As New GridStyle(Me, Color.DarkGreen, Color.White, True)
        Public ReadOnly Property DimFilter As New GridStyle(Me, Color.LightGoldenrodYellow, Color.Black, False)
        Public ReadOnly Property DimTitleFilteredStyle As New GridStyle(Me, Color.SteelBlue, Color.White, True)
        Public ReadOnly Property DimTitleInactiveStyle As New GridStyle(Me, Color.SteelBlue, Color.White, True)
        Public ReadOnly Property DimTitleDraggingStyle As New GridStyle(Me, Color.SteelBlue, Color.White, True)
        Public ReadOnly Property DimTitleFilteredFactStyle As New GridStyle(Me, Color.SteelBlue, Color.White, True)
        Public Property DimLevelGradient As Color
        Public Property DimLevelGradientStep As Integer
        Public Property DataGridColor As Color = Color.LightGray
        Public Property FlatStyle As FlatStyle
        Public Property FocusRectColor As Color
        Public Property OutsideBarBackColor As Color
        Public Property UnusedDataAreaColor As Color
        Public Property InfoURL As String

        Public Sub New()
            DoubleBuffered = True
            AutoScroll = True
            BackColor = Color.White
        End Sub

        Public Property View As ContourView
            Get
                Return mView
            End Get
            Set(ByVal value As ContourView)
                mView = value
                value.mClient = Me
                Invalidate()
            End Set
        End Property

        Public Property Active As Boolean
            Get
                Return mView IsNot Nothing AndAlso mView.Active
            End Get
            Set(ByVal value As Boolean)
                mView.Active = value
            End Set
        End Property

        ''' <summary>Wraps header text into taller rows.</summary>
        Public Property WordWrap As Boolean
            Get
                Return mWrap
            End Get
            Set(ByVal value As Boolean)
                mWrap = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Vertical: orders the vertical sections by data column col. Horizontal: orders the horizontal
        ''' sections by data row row, for the fact at col Mod facts. Largest first, within each group.</summary>
        Public Sub SortByFact(ByVal axis As DimAxis, ByVal col As Integer, ByVal row As Integer)
            Dim facts As List(Of ViewFact) = mView.VisibleFacts
            Dim target As ViewAxis = If(axis = DimAxis.Vertical, mView.VerticalAxis, mView.HorizontalAxis)
            target.SortKey = If(axis = DimAxis.Vertical, mView.HorizontalAxis.Sections(col \ facts.Count), mView.VerticalAxis.Sections(row)).Datapoint
            target.SortFact = facts(col Mod facts.Count).Name
            mView.Changed()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            Dim s As Size = DrawTable(e.Graphics, False)
            If s <> AutoScrollMinSize Then AutoScrollMinSize = s
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If mColX Is Nothing Then Return
            Dim px As Integer = e.X - AutoScrollPosition.X
            Dim py As Integer = e.Y - AutoScrollPosition.Y
            Dim c As Integer = Array.FindLastIndex(mColX, Function(x) x <= px) - mLeftCols
            Dim r As Integer = CInt(Math.Floor((py - mTop) / mRowH))
            If c >= 0 AndAlso c < mColX.Length - 1 - mLeftCols AndAlso r >= 0 AndAlso r < mView.VerticalAxis.Length Then
                CurrentCell.Col = c
                CurrentCell.Row = r
                Invalidate()
            End If
        End Sub

        ''' <summary>Draws the table (title when TitleSettings.Visible, footer when Footer.Visible on screen or
        ''' Footer.UseOnExport when printing) and returns its size. Used for the screen and for printing.</summary>
        Friend Function DrawTable(ByVal g As Graphics, ByVal printing As Boolean) As Size
            If mView Is Nothing OrElse Not mView.Active Then Return Size.Empty
            Dim hAx As ViewAxis = mView.HorizontalAxis, vAx As ViewAxis = mView.VerticalAxis
            Dim facts As List(Of ViewFact) = mView.VisibleFacts
            Dim nf As Integer = facts.Count
            Dim left As Integer = Math.Max(1, vAx.Width)
            Dim rh As Integer = CInt({Font, DimTitleStyle.Font, DimValueStyle.Font, FactsHeading.Font}.Max(Function(f) f.GetHeight(g))) + 6
            Dim hh As Integer = If(mWrap, rh * 2, rh)
            Dim w(left + hAx.Length * nf - 1) As Integer
            Dim vals(w.Length - 1, vAx.Length - 1) As String
            Dim Fit = Sub(c As Integer, s As String, f As Font, head As Boolean)
                          ' A wrapped header needs only its longest word on one line.
                          Dim parts As String() = If(head And mWrap, s.Split(" "c), {s})
                          w(c) = Math.Max(w(c), CInt(parts.Max(Function(p) g.MeasureString(p, f).Width)) + 10)
                      End Sub
            ' Column widths.
            For j As Integer = 0 To left - 1
                Fit(j, If(j < vAx.Width, vAx.Dims(j).Name, ""), DimTitleStyle.Font, True)
                For y As Integer = 0 To vAx.Length - 1
                    Fit(j, Label(vAx.Sections(y).Datapoint, j), StyleOf(vAx.Sections(y).Datapoint, vAx).Font, False)
                Next
            Next
            For Each d In hAx.Dims
                Fit(left - 1, d.Name, DimTitleStyle.Font, True)
            Next
            For x As Integer = 0 To hAx.Length - 1
                For f As Integer = 0 To nf - 1
                    Dim c As Integer = left + x * nf + f
                    Fit(c, facts(f).Caption, FactsHeading.Font, True)
                    For j As Integer = 0 To hAx.Width - 1
                        Fit(c, Label(hAx.Sections(x).Datapoint, j), StyleOf(hAx.Sections(x).Datapoint, hAx).Font, True)
                    Next
                    For y As Integer = 0 To vAx.Length - 1
                        Dim r As CalcResult = mView.Cell(x, y).GetValue(facts(f))
                        vals(c, y) = If(r.IsValid, r.Value.ToString("#,0.##"), "")
                        Fit(c, vals(c, y), Font, False)
                    Next
                Next
            Next
            Dim xs(w.Length) As Integer
            For c As Integer = 0 To w.Length - 1
                xs(c + 1) = xs(c) + w(c)
            Next
            Dim right As Integer = xs(w.Length)
            Dim top As Integer = 0
            ' Title.
            If TitleSettings.Visible Then
                Dim th As Integer = CInt(TitleSettings.Font.GetHeight(g)) + 8
                Box(g, mView.Cube.Title, 0, right, top, th, TitleSettings, CType({0, 2, 1}(TitleSettings.Alignment), StringAlignment))
                top += th
            End If
            ' One header row per horizontal dim, then the facts heading row.
            For j As Integer = 0 To hAx.Width - 1
                Box(g, hAx.Dims(j).Name, 0, xs(left), top, hh, DimTitleStyle, StringAlignment.Near)
                For x As Integer = 0 To hAx.Length - 1
                    Dim dp As ContourDatapoint = hAx.Sections(x).Datapoint
                    Box(g, Label(dp, j), xs(left + x * nf), xs(left + (x + 1) * nf), top, hh, StyleOf(dp, hAx), StringAlignment.Center)
                Next
                top += hh
            Next
            For j As Integer = 0 To left - 1
                Box(g, If(j < vAx.Width, vAx.Dims(j).Name, ""), xs(j), xs(j + 1), top, hh, DimTitleStyle, StringAlignment.Near)
            Next
            For c As Integer = left To w.Length - 1
                Box(g, facts((c - left) Mod nf).Caption, xs(c), xs(c + 1), top, hh, FactsHeading, StringAlignment.Center)
            Next
            top += hh
            If Not printing Then mColX = xs : mLeftCols = left : mTop = top : mRowH = rh
            ' Data rows.
            For y As Integer = 0 To vAx.Length - 1
                Dim dp As ContourDatapoint = vAx.Sections(y).Datapoint
                For j As Integer = 0 To left - 1
                    Box(g, Label(dp, j), xs(j), xs(j + 1), top, rh, StyleOf(dp, vAx), StringAlignment.Near)
                Next
                For c As Integer = left To w.Length - 1
                    Dim sel As Boolean = Not printing AndAlso c - left = CurrentCell.Col AndAlso y = CurrentCell.Row
                    Box(g, vals(c, y), xs(c), xs(c + 1), top, rh, If(sel, SystemColors.Highlight, BackColor), If(sel, SystemColors.HighlightText, ForeColor), Font, StringAlignment.Far)
                Next
                top += rh
            Next
            ' Footer: one line per active filter.
            If If(printing, Footer.UseOnExport, Footer.Visible) Then
                Using b As New SolidBrush(Footer.ForeColor)
                    For Each s In mView.Slice.DimensionsFilter.Lines()
                        top += 2
                        g.DrawString(s, Footer.Font, b, 0, top)
                        top += CInt(Footer.Font.GetHeight(g))
                    Next
                End Using
            End If
            Return New Size(right + 1, top + 1)
        End Function

        ''' <summary>The header text of a section for dim j: its value, "Total"/"Grand total" just after its values.</summary>
        Private Shared Function Label(ByVal dp As ContourDatapoint, ByVal j As Integer) As String
            If j < dp.Cardinality Then Return CStr(dp.GetDimValue(j))
            If j > dp.Cardinality Then Return ""
            Return If(j = 0, "Grand total", "Total")
        End Function

        Private Function StyleOf(ByVal dp As ContourDatapoint, ByVal ax As ViewAxis) As GridStyle
            If dp.Cardinality = 0 Then Return DimGrandTotalValueStyle
            Return If(dp.Cardinality <= ax.DrillDownLevel, DimTotalValueStyle, DimValueStyle)
        End Function

        Private Sub Box(ByVal g As Graphics, ByVal s As String, ByVal x0 As Integer, ByVal x1 As Integer, ByVal y As Integer, ByVal h As Integer, ByVal st As GridStyle, ByVal align As StringAlignment)
            Box(g, s, x0, x1, y, h, st.BackColor, st.ForeColor, st.Font, align)
        End Sub

        Private Sub Box(ByVal g As Graphics, ByVal s As String, ByVal x0 As Integer, ByVal x1 As Integer, ByVal y As Integer, ByVal h As Integer, ByVal back As Color, ByVal fore As Color, ByVal f As Font, ByVal align As StringAlignment)
            Using b As New SolidBrush(back), p As New Pen(DataGridColor), tb As New SolidBrush(fore), sf As New StringFormat With {.Alignment = align, .LineAlignment = StringAlignment.Center}
                If Not mWrap Then sf.FormatFlags = StringFormatFlags.NoWrap
                g.FillRectangle(b, x0, y, x1 - x0, h)
                g.DrawRectangle(p, x0, y, x1 - x0, h)
                g.DrawString(s, f, tb, New RectangleF(x0 + 4, y, x1 - x0 - 8, h), sf)
            End Using
        End Sub
    End Class

    ''' <summary>Prints a grid's table through a print preview.</summary>
    ''' <summary>The print preview: the page drawn as a picture in a window of its own, so that it needs no printer.</summary>
    Public Class ContourPrintReport
        Public Shared Sub Print(ByVal grid As ContourGrid, ByVal flags As PrintReportFlags)
            Dim Medida As Size
            Using g As Graphics = Graphics.FromImage(New Bitmap(1, 1))
                Medida = grid.DrawTable(g, True)
            End Using
            Dim Pagina As New Bitmap(Math.Max(850, Medida.Width + 100), Math.Max(1100, Medida.Height + 100))
            Using g As Graphics = Graphics.FromImage(Pagina)
                g.Clear(Color.White)
                g.TranslateTransform(50, 50)
                grid.DrawTable(g, True)
            End Using
            Using dlg As New Form With {.Text = "Print preview", .Size = New Size(900, 700), .AutoScroll = True, .StartPosition = FormStartPosition.CenterParent}
                dlg.Controls.Add(New PictureBox With {.Image = Pagina, .SizeMode = PictureBoxSizeMode.AutoSize})
                dlg.ShowDialog()
            End Using
        End Sub
    End Class

End Namespace
