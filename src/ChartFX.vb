''' <summary>
''' Builds ChartFX charts from the view of a ContourComponents OLAP grid and shows each one in a new
''' tab of frmChartFx. Both chart routines first pass a clone of the grid's view through
''' MakeViewClone and keep the result in the shared field mview. They stop if that view is inactive
''' and ask for confirmation when the chart would be large. They then fill one chart series per
''' vertical-axis section and one point per horizontal-axis section from the cell values, label axes
''' and series, apply styling, clear mview, and add a tab numbered from IdPestGrafico. mview is only
''' cleared at the end, so an early exit leaves it holding the last clone.
''' </summary>
Module ChartFX
    ' ------------------------------------------------------
    '
    ' Utilities
    '
    ' ------------------------------------------------------

    Private mview As ContourComponents.OLAP.ContourView    ' Modified view

    Public IdPest As Integer = 0
    Public IdPestGrafico As Integer = 0

    ''' <summary>
    ''' Returns a new view over the same slice as MycView. It copies only the visible facts, in
    ''' their visible order, along with the transpose setting. It switches off totals and grand
    ''' totals so that no total rows or columns become chart series or points. The callers rely on
    ''' the Active flag copied here to decide whether to draw anything.
    ''' </summary>
    Private Function MakeViewClone(ByVal MycView As ContourComponents.OLAP.ContourView, ByVal collapse As Boolean) As ContourComponents.OLAP.ContourView
        Dim ncView As New ContourComponents.OLAP.ContourView(MycView.Slice)
        Dim nField As ContourComponents.OLAP.ViewFact
        For Each nField In MycView.VisibleFacts ' Copy visible facts from original view
            ncView.Facts.Add(New ContourComponents.OLAP.ViewFact(nField.Name, True))
        Next
        ncView.Transposed = MycView.Transposed ' Copy transpose setting
        ' When the vertical axis holds a single dimension, its drill-down level is left unchanged,
        ' so collapsing never removes the only series dimension.
        If collapse Then ' Remove some dimensions to view
            ' Don't collapse last dimension
            If ncView.VerticalAxis.Dims.Count > 1 Then
                ncView.VerticalAxis.DrillDownLevel = 0
            End If
        End If
        ncView.NoTotals = True ' Remove totals
        ncView.NoGrandTotals = True
            
        ' Active is only ever raised here, never lowered, so an inactive slice yields a view whose
        ' Active flag is left at the constructor's value.
        If MycView.Slice.Active Then ' Clone active state
            ncView.Active = True
        End If

        Return ncView

    End Function


#Region "AgregarTab"
    ''' <summary>
    ''' Draws the first visible fact as one series per vertical-axis section. When a second fact is
    ''' visible, it is drawn in a second pane as another block of series. BarrasOLineas sets the
    ''' chart gallery, and Pie additionally turns on 3D.
    ''' </summary>
    Sub Generar_Grafico(cgrid As ContourComponents.OLAP.ContourGrid, strtab As String, Optional BarrasOLineas As Global.ChartFX.WinForms.Gallery = Global.ChartFX.WinForms.Gallery.Bar)
            Dim Str As String = ""
            Dim vResult As ContourComponents.OLAP.CalcResult  ' Rdo. de agregac.
            Dim nChart As New Global.ChartFX.WinForms.Chart          ' Nuevo grafico
            Dim contV As Integer = 0
            Dim cell As ContourComponents.OLAP.ViewCell

            ' The module field is overwritten on every call, so only one chart can be built at a
            ' time.
            mview = MakeViewClone(cgrid.View.Clone, True) ' Clone original view

            Dim nv_x, nv_yint, nv_y, nv_yndx As Long

            If Not mview.Active Then
                Exit Sub
            End If
            ' Asks before drawing more than 1000 cells. For example, 50 vertical sections times 30
            ' horizontal sections gives 1500, which triggers the prompt; answering No leaves
            ' without creating any tab.
            If mview.VerticalAxis.Length * mview.HorizontalAxis.Length > 1000 Then
                If MsgBox("The graph is going to generate: " & vbCrLf & FormatNumber(mview.VerticalAxis.Length, 0, , , True) & " series and" & vbCrLf & FormatNumber(mview.HorizontalAxis.Length, 0, , , True) & " points by serie." & vbCrLf & vbCrLf & _
                "Are you sure you want to draw the graph?", vbInformation + vbYesNo, "ZalriDor") = vbNo Then
                    Exit Sub
                End If
            End If

            With nChart
                .Data.Clear()
                ' With two visible facts, the series count is doubled. Series 0 to Length-1 hold
                ' the first fact, and series Length to 2*Length-1 hold the second.
                If mview.VisibleFacts.Count > 1 Then
                    .Data.Series = mview.VerticalAxis.Length * 2
                Else
                    .Data.Series = mview.VerticalAxis.Length
                End If
                .Data.Points = mview.HorizontalAxis.Length

                ' Recorro los puntos
                For nv_y = 0 To mview.VerticalAxis.Length - 1
                    ' Only the first-fact series are set to Bar here; the second-fact series get
                    ' BarrasOLineas further down unless it is Pie.
                    .Series(nv_y).Gallery = Global.ChartFX.WinForms.Gallery.Bar
                    For nv_x = 0 To mview.HorizontalAxis.Length - 1
                        cell = mview.Cell(nv_x, nv_y)
                        vResult = cell.GetValue(mview.VisibleFacts(0))

                        ' An invalid cell value is plotted as 0 and writes no X label, so that
                        ' column keeps whatever label another row or fact gave it.
                        If vResult.IsValid Then
                            Dim Punto As ContourComponents.OLAP.ContourDatapoint
                            Punto = mview.HorizontalAxis.Sections(nv_x).Datapoint

                            ' The X label is the point's last dimension value, prefixed with its
                            ' first dimension value when there are several. For example, values A,
                            ' B and C give "A/C", and a single value A gives "A". If the last
                            ' value is Nothing, the label stays empty.
                            If Punto.Cardinality > 0 Then
                                If Not IsNothing(Punto.GetDimValue(Punto.Cardinality - 1)) Then ' Etiquetas ejes
                                    Str = Punto.GetDimValue(Punto.Cardinality - 1).ToString
                                    If Punto.Cardinality > 1 Then
                                        Str = Punto.GetDimValue(0).ToString & "/" & Str
                                    End If
                                End If
                            End If

                            .Data(nv_y, nv_x) = vResult.Value
                            .AxisX.Labels(nv_x) = Str
                            ' Str is shared with the series-label code below, so it is emptied
                            ' after each use to stop one label leaking into the next.
                            Str = ""
                        Else
                            .Data(nv_y, nv_x) = 0
                        End If
                    Next

                    ' The series label joins every non-Nothing dimension value of the vertical
                    ' section with "/" and then drops the trailing slash. For example, X, Nothing
                    ' and Z give "X/Z". When all values are Nothing, the text is set to empty.
                    If mview.VerticalAxis.Sections(nv_y).Datapoint.Cardinality > 0 Then
                        Dim Punto As ContourComponents.OLAP.ContourDatapoint ' Etiquetas series
                        Punto = mview.VerticalAxis.Sections(nv_y).Datapoint
                        For contV = 0 To Punto.Cardinality - 1
                            If Not IsNothing(Punto.GetDimValue(contV)) Then
                                Str = Str & (Punto.GetDimValue(contV)).ToString & "/"
                            End If
                        Next
                        If Str <> "" Then
                            Str = Str.Substring(0, Str.Length - 1)
                            .Series(nv_y).Text = Str
                        Else
                            .Series(nv_y).Text = ""
                        End If
                    End If
                    Str = ""
                    ' nv_yndx ends equal to VerticalAxis.Length and becomes the offset of the
                    ' second fact's series block. For example, with 3 rows, the second fact uses
                    ' series 3, 4 and 5.
                    nv_yndx = nv_yndx + 1
                Next
                .ContextMenus = True
                .ToolBar.Visible = True
                .DataGrid.Visible = True
                .DataSourceSettings.Style = Global.ChartFX.WinForms.DataSourceStyles.ExcelClipboard
                .DataGrid.Dock = Global.ChartFX.WinForms.DockArea.Bottom
                .DataGrid.Font = New Font("Univers Condensed", 8)
                .Highlight.PointAttributes.PointLabels.Visible = True
                .Highlight.Speed = Global.ChartFX.WinForms.HighlightSpeed.Slow
                ' The gallery chosen by the caller is applied to the whole chart after the data is
                ' filled.
                .Gallery = BarrasOLineas
                If BarrasOLineas = Global.ChartFX.WinForms.Gallery.Pie Then
                    .View3D.Enabled = True
                End If
                .AllSeries.Line.Width = 2
                .AllSeries.MarkerShape = Global.ChartFX.WinForms.MarkerShape.None
                .AxisX.Staggered = True
                .AxisX.DataFormat.CustomFormat = "#,0"
                .AxisX.LabelsFormat.CustomFormat = "#,0"
                .AxisX.Font = New Font("Univers Condensed", 8)
                .AxisY.Staggered = True
                .AxisY.DataFormat.CustomFormat = "#,0"
                .AxisY.LabelsFormat.CustomFormat = "#,0"
                .AxisY.Font = New Font("Univers Condensed", 8)
                .LegendBox.Visible = False
                .LegendBox.Font = New Font("Univers Condensed", 8)
            End With

            ' Recorro la segunda medida
            If mview.VisibleFacts.Count > 1 Then
                With nChart
                    ' The added pane becomes Panes(1), and each second-fact series is moved into
                    ' it so that the two facts get separate Y axes.
                    .Panes.Add(New Global.ChartFX.WinForms.Pane)
                    For nv_yint = 0 To mview.VerticalAxis.Length - 1
                        .Series(nv_yint + nv_yndx).Pane = .Panes.Item(1)
                        If BarrasOLineas <> Global.ChartFX.WinForms.Gallery.Pie Then
                            .Series(nv_yint + nv_yndx).Gallery = BarrasOLineas
                        End If
                        ' Same per-cell logic as the first fact, but it reads VisibleFacts(1) and
                        ' writes into the offset series. Valid cells rewrite the shared X labels
                        ' with identical text.
                        For nv_x = 0 To mview.HorizontalAxis.Length - 1
                            cell = mview.Cell(nv_x, nv_yint)
                            vResult = cell.GetValue(mview.VisibleFacts(1))
                            If vResult.IsValid Then
                                Dim Punto As ContourComponents.OLAP.ContourDatapoint
                                Punto = mview.HorizontalAxis.Sections(nv_x).Datapoint

                                If Punto.Cardinality > 0 AndAlso Not IsNothing(Punto.GetDimValue(Punto.Cardinality - 1)) Then
                                    Str = (Punto.GetDimValue(Punto.Cardinality - 1)).ToString ' Etiquetas ejes
                                    If Punto.Cardinality > 1 Then
                                        Str = Punto.GetDimValue(0).ToString & "/" & Str
                                    End If
                                End If

                                .Data(nv_yint + nv_yndx, nv_x) = vResult.Value
                                .AxisX.Labels(nv_x) = Str
                                Str = ""
                            Else
                                .Data(nv_yint + nv_yndx, nv_x) = 0
                            End If
                        Next

                        If mview.VerticalAxis.Sections(nv_yint).Datapoint.Cardinality > 0 Then
                            Dim Punto As ContourComponents.OLAP.ContourDatapoint ' Etiquetas series
                            Punto = mview.VerticalAxis.Sections(nv_yint).Datapoint
                            For contV = 0 To Punto.Cardinality - 1
                                If Not IsNothing(Punto.GetDimValue(contV)) Then Str = Str & (Punto.GetDimValue(contV)).ToString & "/"
                            Next
                            If Str <> "" Then Str = Str.Substring(0, Str.Length - 1)
                            .Series(nv_yint + nv_yndx).Text = Str
                        End If
                        Str = ""
                    Next
                   
                    .Panes(1).AxisY.Staggered = True
                    .Panes(1).AxisY.DataFormat.CustomFormat = "#,0"
                    .Panes(1).AxisY.LabelsFormat.CustomFormat = "#,0"
                    .Panes(1).AxisY.Font = New Font("Univers Condensed", 8)

                    ' Ajusto panel 1
                    .Panes(0).Proportion = 17
                    ' Each pane is titled with its fact's caption. Pane proportions of 17 and 13
                    ' give the first fact the larger share of the height.
                    .Panes(0).Title.Text = mview.VisibleFacts(0).Caption
                    .Panes(0).Title.Font = New Font("Univers Condensed", 8, FontStyle.Bold)
                    .Panes(0).Separation = 10
                    ' Ajusto panel 2
                    .Panes(1).Proportion = 13
                    .Panes(1).Title.Text = mview.VisibleFacts(1).Caption
                    .Panes(1).Title.Font = New Font("Univers Condensed", 8, FontStyle.Bold)
                    .Panes(1).Separation = 10
                End With
            End If
            ' The clone is only needed while the data is copied; from here on the chart holds its
            ' own values.
            mview = Nothing

            ' The form is shown before the tab is added, and the counter is incremented first, so
            ' tabs read "Graph 1: …", "Graph 2: …" across both chart routines.
            frmChartFx.Show()
            With nChart
                .Dock = DockStyle.Fill
            End With

            IdPestGrafico += 1
            Dim tab1 As New FarsiLibrary.Win.FATabStripItem("Graph " & IdPestGrafico & ": " & strtab, Nothing)
            frmChartFx.FatTabCnt.AddTab(tab1, True)
            tab1.Controls.Add(nChart)
        End Sub


        ''' <summary>
        ''' Draws a bubble chart from two facts. The second fact gives each bubble's Y value and the
        ''' first fact gives its size. BubbleSize selects how the first fact's value is turned into
        ''' a size.
        ''' </summary>
        Sub Grafico_burbuja(cgrid As ContourComponents.OLAP.ContourGrid, strtab As String, BubbleSize As Long)
            Dim Str As String = ""
            Dim vResult_1, vResult_2 As ContourComponents.OLAP.CalcResult  ' Rdo. de agregac.
            Dim nChart As New Global.ChartFX.WinForms.Chart          ' Nuevo grafico
            Dim bsize As Double

            mview = MakeViewClone(cgrid.View.Clone, True) ' Clone original view

            Dim nv_x, nv_y, SerieTamanos, SerieValores As Long
            If Not mview.Active Then
                Exit Sub
            End If
            ' With fewer than two visible facts there is no size value, so the user is told and
            ' nothing is drawn.
            If mview.VisibleFacts.Count < 2 Then
                MsgBox("To draw a bubble chart requires two dimensions," & vbCrLf & _
                "the first dimension gives the bubble size and" & vbCrLf & _
                "the second dimension is plotted on the 'Y' axis.", vbInformation, "ZalriDor")
                Exit Sub
            ElseIf mview.VerticalAxis.Length * mview.HorizontalAxis.Length > 250 Then
                If MsgBox("The graph is going to generate: " & vbCrLf & FormatNumber(mview.VerticalAxis.Length, 0, , , True) & " series and" & vbCrLf & FormatNumber(mview.HorizontalAxis.Length, 0, , , True) & " points by serie." & vbCrLf & vbCrLf & _
                "Are you sure you want to draw the graph?", vbInformation + vbYesNo, "ZalriDor") = vbNo Then
                    Exit Sub
                End If
            End If

            Dim cell As ContourComponents.OLAP.ViewCell
            With nChart
                .Data.Clear()
                .Data.Series = mview.VerticalAxis.Length * 2
                .Data.Points = mview.HorizontalAxis.Length

                ' Recorro los puntos
                For nv_y = 0 To mview.VerticalAxis.Length - 1
                    ' The series pair for row nv_y is SerieValores = 2*nv_y (values) and
                    ' SerieTamanos = 2*nv_y+1 (sizes). For example, rows 0, 1 and 2 use pairs 0/1,
                    ' 2/3 and 4/5, which is why Data.Series is twice the vertical length.
                    SerieValores = SerieTamanos + 1
                    ' Resets the pair for the first row, because SerieTamanos still holds its
                    ' value from earlier rows only after the first iteration.
                    If nv_y = 0 Then SerieValores = 0
                    SerieTamanos = SerieValores + 1
                    ' Size series are bound to the secondary Y axis, which is hidden below, so
                    ' their values do not rescale the visible Y axis.
                    .Series(SerieTamanos).AxisY = .AxisY2
                    For nv_x = 0 To mview.HorizontalAxis.Length - 1
                        cell = mview.Cell(nv_x, nv_y)
                        vResult_1 = cell.GetValue(mview.VisibleFacts(0)) ' Variable utilizada para determinar el tamaño de las burbujas.

                        vResult_2 = cell.GetValue(mview.VisibleFacts(1))

                        ' A point gets data only when the size fact is valid. If either fact is
                        ' invalid, both the value and the size are written as 0.
                        If vResult_1.IsValid Then
                            Dim Punto As ContourComponents.OLAP.ContourDatapoint
                            Punto = mview.HorizontalAxis.Sections(nv_x).Datapoint

                            If Punto.Cardinality > 0 AndAlso Not IsNothing(Punto.GetDimValue(Punto.Cardinality - 1)) Then
                                Str = (Punto.GetDimValue(Punto.Cardinality - 1)).ToString ' Etiquetas ejes
                                If Punto.Cardinality > 1 Then
                                    Str = Punto.GetDimValue(0).ToString & "/" & Str
                                End If
                            End If
                            If vResult_2.IsValid Then                 ' Calculo balores para el eje secundario SizeY
                                .Data(SerieValores, nv_x) = vResult_2.Value
                                ' Mode 1 uses the raw value, mode 2 the radius of a sphere with
                                ' that surface area, and mode 3 the radius of a sphere with that
                                ' volume. For example, 400 gives 400, about 5.64, or about 4.57.
                                ' Any other BubbleSize leaves bsize at its previous value, which
                                ' is 0 on the first cell.
                                If BubbleSize = 1 Then
                                    bsize = vResult_1.Value
                                ElseIf BubbleSize = 2 Then
                                    bsize = Math.Sqrt(vResult_1.Value / (4 * Math.PI))
                                ElseIf BubbleSize = 3 Then
                                    bsize = Math.Pow(vResult_1.Value / (4 * Math.PI / 3), 1 / 3)
                                End If
                                .Data(SerieTamanos, nv_x) = bsize
                            Else
                                .Data(SerieValores, nv_x) = 0
                                .Data(SerieTamanos, nv_x) = 0
                            End If
                            ' The X label is written whenever the size fact is valid, even if the
                            ' Y fact is not.
                            .AxisX.Labels(nv_x) = Str
                            Str = ""
                        Else
                            .Data(SerieValores, nv_x) = 0
                            .Data(SerieTamanos, nv_x) = 0
                        End If
                    Next

                    If mview.VerticalAxis.Sections(nv_y).Datapoint.Cardinality > 0 Then
                        Dim Punto As ContourComponents.OLAP.ContourDatapoint
                        Punto = mview.VerticalAxis.Sections(nv_y).Datapoint
                        For t As Integer = 0 To Punto.Cardinality - 1
                            If Not IsNothing(Punto.GetDimValue(t)) Then Str = Str & (Punto.GetDimValue(t)).ToString & "/"
                        Next
                        If Str <> "" Then Str = Str.Substring(0, Str.Length - 1)
                        ' The value series takes the joined dimension label, while its paired size
                        ' series is always labelled "Size".
                        .Series(SerieValores).Text = Str
                        .Series(SerieTamanos).Text = "Size"
                    End If

                    Str = ""
                Next
                .ContextMenus = True
                .ToolBar.Visible = True
                .DataGrid.Visible = True
                .DataSourceSettings.Style = Global.ChartFX.WinForms.DataSourceStyles.ExcelClipboard
                .DataGrid.Dock = Global.ChartFX.WinForms.DockArea.Bottom
                .DataGrid.Font = New Font("Univers Condensed", 8)
                .Highlight.PointAttributes.PointLabels.Visible = True
                .Highlight.Speed = Global.ChartFX.WinForms.HighlightSpeed.Slow
                .Gallery = Global.ChartFX.WinForms.Gallery.Bubble
                .AllSeries.Line.Width = 2
                .AllSeries.MarkerShape = Global.ChartFX.WinForms.MarkerShape.Marble
                .AxisX.Staggered = True
                .AxisX.DataFormat.CustomFormat = "#,0"
                .AxisX.LabelsFormat.CustomFormat = "#,0"
                .AxisX.Font = New Font("Univers Condensed", 8)
                .AxisY.Staggered = True
                .AxisY.DataFormat.CustomFormat = "#,0"
                .AxisY.LabelsFormat.CustomFormat = "#,0"
                .AxisY.Font = New Font("Univers Condensed", 8)
                .LegendBox.Visible = False
                .LegendBox.Font = New Font("Univers Condensed", 8)
                ' Clustered 3D with volume 500 gives each series its own depth row of bubbles.
                .View3D.Enabled = True
                .View3D.Cluster = True
                .AllSeries.Volume = 500
                ' The secondary axis that carries the size series is formatted but kept invisible.
                .AxisY2.Visible = False
                .AxisY2.Staggered = True
                .AxisY2.DataFormat.CustomFormat = "#,0"
                .AxisY2.LabelsFormat.CustomFormat = "#,0"
                .AxisY2.Font = New Font("Univers Condensed", 8)

            End With
            ' The clone is released here, as in Generar_Grafico. The tab is then added under the
            ' same shared counter, so bubble and bar charts share one numbering.
            mview = Nothing

            frmChartFx.Show()
            nChart.Dock = DockStyle.Fill

            IdPestGrafico += 1
            Dim tab1 As New FarsiLibrary.Win.FATabStripItem("Graph " & IdPestGrafico & ": " & strtab, Nothing)
            frmChartFx.FatTabCnt.AddTab(tab1, True)
            tab1.Controls.Add(nChart)
        End Sub

#End Region


End Module
