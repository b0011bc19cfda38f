' Shows OLAP cube reports as tabs in a tab strip: each cube tab holds its grid at Controls(0), and
' a tab captioned "Help" holds a web browser instead. Most toolbar handlers follow one pattern:
' store the selected tab in Export.Tab, stop if it is the Help tab, then pivot, drill, sort,
' print, save, chart or export that grid, often through the Export module. AbrirCubo loads a cube
' from a file or a download. It styles the grid with CrearCgrid, colours it with
' AplicarTemaAlCubo, adds the tab and enables the toolbar. HabilitarBotones disables the toolbar
' again when the last tab is removed. Form-wide state is Export.Tab, Export.Tema, IdPest and the
' two toggles SwapChk and JustChk.
Imports ContourComponents.OLAP
Imports FarsiLibrary.Win
Imports ChartFX.WinForms

Public Class frmInformes
    ''' <summary>
    ''' Transpose toggle kept once for the whole form, not per tab, so a click on any tab sets
    ''' Transposed to the opposite of the last value set on any tab.
    ''' </summary>
    Dim SwapChk As Boolean
    ''' <summary>
    ''' Word-wrap toggle, also shared by all tabs in the same way as SwapChk.
    ''' </summary>
    Dim JustChk As Boolean

    Private Sub BtnCubeAlternar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRotate.ItemClick
        ' Export.Tab is set before anything else because the Export routines called from other
        ' handlers work on whatever tab it holds.
        Export.Tab = Me.FatTabCnt.SelectedItem
        ' The Help tab holds a WebBrowser at Controls(0), so this exit keeps the next line from
        ' assigning a browser to a ContourGrid variable.
        If Export.Tab.Caption = "Help" Then Exit Sub
        Dim MyGrid As ContourGrid
        MyGrid = Export.Tab.Controls.Item(0)
        ' The two branches only flip the flag, the same result as SwapChk = Not SwapChk.
        If SwapChk = False Then
            SwapChk = True
        Else
            If SwapChk = True Then SwapChk = False
        End If
        MyGrid.View.Transposed = SwapChk
    End Sub

    Private Sub BtnCubeComprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCollapse.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Dim MyGrid As ContourGrid
        MyGrid = Export.Tab.Controls.Item(0)
        ' Level 0 collapses an axis to its outermost level; an axis with no dimensions is left
        ' untouched.
        If MyGrid.View.HorizontalAxis.Dims.Count > 0 Then MyGrid.View.HorizontalAxis.DrillDownLevel = 0
        If MyGrid.View.VerticalAxis.Dims.Count > 0 Then MyGrid.View.VerticalAxis.DrillDownLevel = 0
    End Sub

    Private Sub BtnCubeExpandir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExpand.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Dim MyGrid As ContourGrid
        MyGrid = Export.Tab.Controls.Item(0)
        ' Sets each axis to Width minus one, the last level when levels count from 0; for example,
        ' a width of 3 gives level 2, so every level is expanded.
        MyGrid.View.HorizontalAxis.DrillDownLevel = MyGrid.View.HorizontalAxis.Width - 1
        MyGrid.View.VerticalAxis.DrillDownLevel = MyGrid.View.VerticalAxis.Width - 1
    End Sub

    Private Sub BtnCubeOrdabajo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOrdenarAbajo.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Dim MyGrid As ContourGrid = Export.Tab.Controls.Item(0)
        ' Sorts by fact values along the vertical axis, using the current cell's column and row to
        ' choose which fact line is the sort key.
        MyGrid.SortByFact(DimAxis.Vertical, MyGrid.CurrentCell.Col, MyGrid.CurrentCell.Row)

    End Sub

    Private Sub BtnCubeOrdderecha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOrdenDer.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Dim MyGrid As ContourGrid = Export.Tab.Controls.Item(0)
        ' Same as the downward sort, but orders along the horizontal axis.
        MyGrid.SortByFact(DimAxis.Horizontal, MyGrid.CurrentCell.Col, MyGrid.CurrentCell.Row)
    End Sub

    Private Sub BtnCubeSinOrden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQuitarOrden.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Dim MyGrid As ContourGrid = Export.Tab.Controls.Item(0)
        ' Both axes are cancelled, so no fact sorting is left whichever direction was used before.
        MyGrid.View.CancelFactSorting(DimAxis.Horizontal)
        MyGrid.View.CancelFactSorting(DimAxis.Vertical)
    End Sub

    Private Sub BtnCubeJustificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnJustificar.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Dim MyGrid As ContourGrid = Export.Tab.Controls.Item(0)
        If JustChk = False Then
            JustChk = True
        Else
            If JustChk = True Then JustChk = False
        End If
        ' Wrapping follows the shared JustChk flag, so its first use on any tab turns wrapping on.
        MyGrid.WordWrap = JustChk
    End Sub


    Private Sub BtnCubeImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Dim MyGrid As ContourGrid = Export.Tab.Controls.Item(0)
        ' The footer goes into the printout only while it is shown on screen; the header is always
        ' left out.
        If MyGrid.Footer.Visible Then
            MyGrid.Footer.UseOnExport = True
        Else
            MyGrid.Footer.UseOnExport = False
        End If
        MyGrid.Header.UseOnExport = False
        ' CrearCgrid hides the title, so it is shown only for the print preview and hidden again
        ' once Print returns.
        MyGrid.TitleSettings.Visible = True
        ContourPrintReport.Print(MyGrid, PrintReportFlags.ShowPrintPreview)
        MyGrid.TitleSettings.Visible = False
    End Sub

    Private Sub BtnCubeGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Dim MyGrid As ContourGrid
        MyGrid = Export.Tab.Controls.Item(0)
        Dim SaveFile As New SaveFileDialog
        SaveFile.DefaultExt = "cube"
        SaveFile.Filter = "Cube files (*.cube)|*.cube"
        SaveFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ' Nothing is saved unless the user confirms a file name.
        Dim result As DialogResult = SaveFile.ShowDialog()
        If result = DialogResult.OK Then
            Dim ArchivoCube As String = SaveFile.FileName
            Cursor.Current = Cursors.WaitCursor
            Try
                ' Saves the whole cube behind the grid to the chosen file; on failure the message
                ' box reports it and the wait cursor is cleared.
                MicroCube.SaveCube(MyGrid.View.Cube, ArchivoCube)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "ZalriDor")
                Cursor.Current = Cursors.Default
            End Try
            Cursor.Current = Cursors.Default
        End If

    End Sub

    Private Sub BtnCubeAbrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAbrir.ItemClick
        Dim ArchivoCube As OpenFileDialog = New OpenFileDialog()
        Try
            ArchivoCube.DefaultExt = "cube"
            ArchivoCube.Filter = "Cube files (*.cube)|*.cube"
            ArchivoCube.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            Dim result As DialogResult = ArchivoCube.ShowDialog()
            If result = DialogResult.OK Then
                ' Calling AbrirCubo without a name takes its local-file branch, which loads the
                ' file and titles the tab from it.
                Call Me.AbrirCubo(ArchivoCube.FileName)
            End If
            ArchivoCube.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub CmenuClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnLines.ItemClick, BtnBars.ItemClick, BtnPies.ItemClick, BtnArea.ItemClick, BtnRadio.ItemClick, BtnVolume.ItemClick
        Dim MyEstilBur As Integer
        Dim MyEstilGraf As Gallery
        Dim IdGraf As Integer
        ' Maps the menu caption to a chart kind: codes 1 to 3 pick a ChartFX gallery, and codes 4
        ' to 6 pick bubble style 1 to 3. An unknown caption exits before the tab is read.
        Select Case e.Item.Caption
            Case "Lines"
                IdGraf = 1
                MyEstilGraf = Gallery.Lines
            Case "Bars"
                IdGraf = 2
                MyEstilGraf = Gallery.Bar
            Case "Pies"
                IdGraf = 3
                MyEstilGraf = Gallery.Pie
            Case "By differences in Radio"
                IdGraf = 4
                MyEstilBur = 1
            Case "By differences in Area"
                IdGraf = 5
                MyEstilBur = 2
            Case "By differences in Volume"
                IdGraf = 6
                MyEstilBur = 3
            Case Else
                Exit Sub
        End Select
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Dim MyGrid As ContourGrid = Export.Tab.Controls.Item(0)
        ' Only the style variable set for the chosen kind is used: MyEstilGraf for the gallery
        ' charts and MyEstilBur for the bubble charts.
        Select Case IdGraf
            Case 1 To 3
                Generar_Grafico(MyGrid, Export.Tab.Caption, MyEstilGraf)
                ' After the chart is built from the grid, focus moves to frmChartFx.
                frmChartFx.Focus()
            Case 4 To 6
                Grafico_burbuja(MyGrid, Export.Tab.Caption, MyEstilBur)
                frmChartFx.Focus()
        End Select

    End Sub


    Private Sub BtnCubeFooter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFooter.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Dim MyGrid As ContourGrid = Export.Tab.Controls.Item(0)
        If MyGrid.Footer.Visible = False Then
            ' The footer font is set again each time the footer is turned on.
            MyGrid.Footer.Font = New Font("Calibri", 11.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            MyGrid.Footer.Visible = True
        Else
            MyGrid.Footer.Visible = False
        End If
    End Sub

    Private Sub BtnCubeHtml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHtml.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        ' The export works on the tab stored in Export.Tab just above; the completion message
        ' appears whenever ExportCube returns without throwing.
        Export.ExportCube(3, 0, False, "")
        MessageBox.Show("Export process completed.", "ZalriDor", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtnCubeWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnWord.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Export.ExportCube(2, 0, False, "")
        MessageBox.Show("Export process completed.", "ZalriDor", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub frmInformes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' With On Error Resume Next, an error while closing another form is skipped and the loop
        ' goes on to the next one.
        On Error Resume Next
        ' The title shows the version and the close reason. The default button is Cancel
        ' (Button2), so pressing Enter keeps the application open.
        If MessageBox.Show("Do you really want to close the application?", "ZalriDor   Ver. " & Application.ProductVersion & "       " & e.CloseReason.ToString, MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
            e.Cancel = True
            Exit Sub
        Else
            Dim I As Integer = Application.OpenForms.Count - 1
            ' Closes every other open form, from the last, as each close takes it out of the list.
            ' This form is already closing and is left out.
            While I >= 0
                ' Forms are matched by Name, so any form named "frmInformes" is skipped.
                If Application.OpenForms.Item(I).Name <> "frmInformes" Then Application.OpenForms.Item(I).Close()
                I = I - 1
            End While
        End If

    End Sub

    Private Sub frmInformes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = Me.Text & "   {Ver. " & Application.ProductVersion & "}"
        ' Until a cube is opened, all toolbar actions are disabled and the tab strip is hidden.
        HabilitarBotones(False)
        frmPass.Close()
    End Sub

    ''' <summary>
    ''' A single flag drives every cube-related button and the tab strip's visibility, so the form
    ''' is either in its empty state or its working state.
    ''' </summary>
    Private Sub HabilitarBotones(ByVal Hab As Boolean)
        BtnExcel.Enabled = Hab
        BtnSave.Enabled = Hab
        BtnPrint.Enabled = Hab
        BtnRotate.Enabled = Hab
        BtnCollapse.Enabled = Hab
        BtnExpand.Enabled = Hab
        BtnOrdenarAbajo.Enabled = Hab
        BtnOrdenDer.Enabled = Hab
        BtnQuitarOrden.Enabled = Hab
        BtnJustificar.Enabled = Hab
        BtnFooter.Enabled = Hab
        BtnGraphics.Enabled = Hab
        BtnHtml.Enabled = Hab
        BtnWord.Enabled = Hab
        Btnpdf.Enabled = Hab
        BtnEmail.Enabled = Hab
        BtnFormat.Enabled = Hab
        BtnFilters.Enabled = Hab
        Me.FatTabCnt.Visible = Hab
    End Sub

    Private Sub FatTabCnt_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles FatTabCnt.ControlRemoved
        ' When the last tab is removed, the form returns to the empty state it had on load.
        If FatTabCnt.Controls.Count < 1 Then HabilitarBotones(False)
    End Sub

    ''' <summary>
    ''' Applies the fixed base styling to a newly loaded grid. AbrirCubo then calls
    ''' AplicarTemaAlCubo, which overwrites the title, filter and facts colours set here with the
    ''' theme's colours.
    ''' </summary>
    Private Sub CrearCgrid(ByRef Cgrid As ContourGrid)

        Cgrid.BackColor = Color.White
        Cgrid.BorderStyle = Windows.Forms.BorderStyle.None

        ' DataGridColor and OutsideBarBackColor are assigned again further down, and those later
        ' values are the ones that stay.
        Cgrid.DataGridColor = Color.White
        Cgrid.DimFilter.BackColor = Color.LightGoldenrodYellow
        Cgrid.DimFilter.Font = New Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

        Cgrid.DimTitleDraggingStyle.BackColor = Color.FromArgb(72, 125, 187)
        Cgrid.DimTitleDraggingStyle.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Cgrid.DimTitleDraggingStyle.ForeColor = Color.White
        Cgrid.DimTitleInactiveStyle.BackColor = Color.FromArgb(72, 125, 187)
        Cgrid.DimTitleInactiveStyle.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Cgrid.DimTitleInactiveStyle.ForeColor = Color.White
        Cgrid.DimTitleStyle.BackColor = Color.FromArgb(72, 125, 187)
        Cgrid.DimTitleStyle.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Cgrid.DimTitleStyle.ForeColor = Color.White


        Cgrid.DimValueStyle.BackColor = Color.FromArgb(237, 242, 249)

        Cgrid.DimValueStyle.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Cgrid.DimValueStyle.ForeColor = Color.FromArgb(14, 66, 121)

        Cgrid.FactsHeading.AlwaysVisible = True
        Cgrid.FactsHeading.BackColor = Color.LightGoldenrodYellow
        Cgrid.FactsHeading.Font = New Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Cgrid.FactsHeading.ForeColor = Color.Black
        Cgrid.FactsList.BackColor = Color.FromArgb(0, 77, 4)
        Cgrid.FactsList.Font = New Font("Arial", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Cgrid.FactsList.ForeColor = Color.White

        Cgrid.FlatStyle = FlatStyle.Standard
        Cgrid.FocusRectColor = Color.White
        Cgrid.Font = New Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Cgrid.Footer.Font = New Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Cgrid.Footer.UseParentColor = False

        Cgrid.ForeColor = Color.FromArgb(14, 66, 121)
        Cgrid.Header.Font = New Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Cgrid.Header.UseParentColor = False

        Cgrid.Name = "Cgrid"
        Cgrid.OutsideBarBackColor = Color.White
        Cgrid.TabIndex = 2

        ' The title stays hidden on screen; the print handler shows it only for the time of
        ' printing.
        Cgrid.TitleSettings.Visible = False
        Cgrid.TitleSettings.Alignment = HorizontalAlignment.Center
        Cgrid.TitleSettings.BackColor = Color.DarkSlateGray
        Cgrid.TitleSettings.Font = New Font("Calibri", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Cgrid.TitleSettings.ForeColor = Color.White
        Cgrid.InfoURL = "http://help.example/analyzer/"
        Cgrid.DataGridColor = Color.LightGray
        Cgrid.OutsideBarBackColor = Color.White
        Cgrid.UnusedDataAreaColor = Color.White


        ' Facts are handled late-bound through Object. Every fact gets font size 8. A fact whose
        ' name starts with "GRAPH" in any letter case keeps its font name; all other facts get
        ' Arial. For example, "Sales" gets Arial and "graph1" keeps its font.
        Dim ObjLienzo As Object
        For Each ObjLienzo In Cgrid.View.Facts
            ' Names shorter than 5 characters go straight to Arial, because Substring(0, 5) would
            ' throw on them.
            If ObjLienzo.name.ToString.Length >= 5 Then
                If ObjLienzo.name.ToString.ToUpper.Substring(0, 5) <> "GRAPH" Then
                    ObjLienzo.appearance.fontname = "Arial"
                End If
            Else
                ObjLienzo.appearance.fontname = "Arial"
            End If
            ObjLienzo.appearance.fontsize = 8
        Next

    End Sub

    Private Sub BtnCubePestanas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExportPestañas.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        ' Exports the cube once per tab through the Export module.
        Export.ExportCubeByPestanas()
        MessageBox.Show("Export process completed.", "ZalriDor", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Loads a cube into a new tab. With Name empty, MyFile is a local path and the tab title is
    ''' the file name. Otherwise the cube is downloaded from MyFile and Name becomes the title.
    ''' </summary>
    Public Sub AbrirCubo(ByVal MyFile As String, Optional ByVal Name As String = "")

        Cursor.Current = Cursors.WaitCursor
        Try


            Dim GridCubo As ContourGrid
            Dim CuboMicro As MicroCube
            Dim Titulo As String = ""
            If Name = "" Then
                CuboMicro = MicroCube.LoadCube(MyFile)
                ' Takes the text after the last backslash. For "C:\Data\sales.cube" the last
                ' backslash is at 7 and the length is 18, so Substring(8, 10) gives "sales.cube".
                ' With no backslash the index is -1, and the whole string is kept.
                Titulo = MyFile.Substring(MyFile.LastIndexOfAny("\") + 1, MyFile.Length - MyFile.LastIndexOfAny("\") - 1)
            Else
                CuboMicro = MicroCube.DownloadCube(MyFile)
                Titulo = Name
            End If

            ' The loaded cube supplies its own grid: the client control of the first view of its
            ' first slice.
            GridCubo = CType(CuboMicro.Cube.Slices(0).Views(0), ContourView).Client
            GridCubo.Dock = DockStyle.Fill

            CrearCgrid(GridCubo)

            GridCubo.Active = True
            Export.Tab = New FATabStripItem(Titulo, Nothing)

            With Me
                .FatTabCnt.AddTab(Export.Tab, True)
                ' The grid is the tab's first control, which is where every other handler reads it
                ' from, as Controls(0).
                Export.Tab.Controls.Add(GridCubo)
                Call AplicarTemaAlCubo(GridCubo)
                IdPest = IdPest + 1
                ' Tag keeps the source path or download address. BtnAbrirFormato reads it to
                ' reject "http:" sources and to bind a loaded format to the same data.
                Export.Tab.Tag = MyFile
            End With


            Cursor.Current = Cursors.Default
            ' The toolbar is enabled only after the whole load succeeds; on an exception the
            ' handler only shows the message and resets the cursor.
            HabilitarBotones(True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "ZalriDor")
            Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub BtnExportNormal_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnExportNormal.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Export.ExportCube(1, 1, True, "")
        MessageBox.Show("Export process completed.", "ZalriDor", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtnExportWoFormat_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnExportWoFormat.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Export.ExportSinFormato(1)
        MessageBox.Show("Export process completed.", "ZalriDor", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtnInf_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnInf.ItemClick
        ' ShowFromInformes is set only while the dialog is open and is cleared once ShowDialog
        ' returns.
        frmPass.ShowFromInformes = True
        frmPass.StartPosition = FormStartPosition.CenterParent
        frmPass.ShowDialog()
        frmPass.ShowFromInformes = False

    End Sub

    Private Sub Btnpdf_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles Btnpdf.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Export.ExportCube(6, 2, False, "")
        MessageBox.Show("Export process completed.", "ZalriDor", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Show HELP
    ''' </summary>
    Private Sub BtnHelp_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnHelp.ItemClick
        ' If a Help tab already exists among the visible items, it is selected and no second one
        ' is made.
        Dim i As Integer = 0
        Dim Pest As FATabStripItem
        While i <= Me.FatTabCnt.Items.VisibleCount - 1
            Pest = Me.FatTabCnt.Items(i)
            If Pest.Caption = "Help" Then
                Me.FatTabCnt.SelectedItem = Pest
                Pest.Select()
                Exit Sub
            End If
            i = i + 1
        End While

        Dim Web1 As New WebBrowser
        With Web1
            .Dock = DockStyle.Fill
            .Name = "Web1"
            .TabIndex = 0
        End With
        Export.Tab = New FATabStripItem("Help", Nothing)
        Me.FatTabCnt.AddTab(Export.Tab, True)
        Export.Tab.Controls.Add(Web1)
        IdPest = IdPest + 1
        Export.Tab.Tag = "Help"
        Web1.Navigate(New Uri("http://help.example/analyzer/"))
        ' The tab strip is made visible even when no cube is open, while the cube buttons stay
        ' disabled.
        Me.FatTabCnt.Visible = True
    End Sub

    Private Sub BtnEmailCube_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnEmailCube.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Dim MyGrid As ContourGrid = Export.Tab.Controls.Item(0)
        Dim ArchivoCube As String = ""

        Dim ArchivoCu As SaveFileDialog = New SaveFileDialog()
        ArchivoCu.DefaultExt = "cube"
        ArchivoCu.Filter = "Cube files (*.cube)|*.cube"
        ArchivoCu.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        Dim result As DialogResult = ArchivoCu.ShowDialog()

        If result = DialogResult.OK Then
            ArchivoCube = ArchivoCu.FileName
            ' The progress dialog is set for 2 steps, one for each PerformStep call below;
            ' frmDialog is closed at the end.
            MostrarProgressBar("Email", "Saving report...", 2)
            PerformStep("Saving report...")
            MicroCube.SaveCube(MyGrid.View.Cube, ArchivoCube)
            PerformStep("Opening email application...")
            ' SendMail uses only the attachment and display arguments; its subject and body are
            ' fixed inside it, and the empty address strings are not read.
            SendMail("", "", "", "", "", ArchivoCube, True)
            frmDialog.Close()
        End If
    End Sub

    Private Sub BtnEmailExcel_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnEmailExcel.ItemClick
        ' The same fixed string goes to ExportCube as its last argument and to SendMail as the
        ' attachment path.
        Dim ArchivoCube As String = "fileExcelOutlook"
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        MostrarProgressBar("Email", "Saving report...", 2)
        PerformStep("Saving report...")
        Export.ExportCube(1, 1, True, ArchivoCube)
        PerformStep("Opening email application...")
        SendMail("", "", "", "", "", ArchivoCube, True)
        frmDialog.Close()
    End Sub

    ''' <summary>
    ''' Signs on to MAPI reusing an existing session without a logon prompt, composes one message
    ''' with the file attached and sends it with the dialog flag set. With On Error Resume Next, any
    ''' failing step is skipped and the function still reaches Return True.
    ''' </summary>
    Private Function SendMail(ByVal EM_TO As String, ByVal Em_CC As String, ByVal EM_BCC As String, ByVal EM_Subject As String, ByVal EM_Body As String, ByVal EM_Attachment As String, ByVal Display As Boolean)
        On Error Resume Next
        Dim MAPISession As New MSMAPI.MAPISessionClass
        Dim MapiMessage As New MSMAPI.MAPIMessagesClass

        With MAPISession
            .DownLoadMail = False
            .LogonUI = False
            .NewSession = False
            .SignOn()
        End With

        With MapiMessage
            .AddressModifiable = False
            .AddressResolveUI = False
            .FetchSorted = False
            .FetchUnreadOnly = False
            .SessionID = MAPISession.SessionID
        End With

        With MapiMessage
            .Compose()
            .MsgReceiptRequested = True
            .MsgSubject = "Visualizer Garronia report "
            .MsgNoteText = "Visualizer Garronia report "
            ' Right after Compose the attachment count is 0, so the file goes in at index 0, the
            ' next free slot.
            .AttachmentIndex = MapiMessage.AttachmentCount
            .AttachmentPathName = EM_Attachment
            .AttachmentName = EM_Attachment
            .AttachmentType = 0
            .Send(True)
        End With

        MAPISession.SignOff()
        Return True
    End Function

    ''' <summary>
    ''' Switches the skin through frmPass's look-and-feel component, records the skin name in
    ''' Export.Tema for AplicarTemaAlCubo, and stores it in the application's saved settings under
    ''' "Vis_pr".
    ''' </summary>
    Private Sub CambiarTema(ByVal MyTema As String)
        frmPass.DefaultLookAndFeel1.LookAndFeel.SetSkinStyle(MyTema)
        Export.Tema = MyTema
        SaveSetting("Vis_pr", "Inicio", "Tema", MyTema)
    End Sub

    Private Sub Themes_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ThLilian.ItemClick, ThBlue.ItemClick, ThBlack.ItemClick, Thimaginary.ItemClick, ThDevexpress.ItemClick, ThMoney.ItemClick, ThDev.ItemClick, ThCaramel.ItemClick
        ' The menu caption is used directly as the skin name.
        CambiarTema(e.Item.Caption)
        Dim I As Integer = 0
        Dim Pest As FATabStripItem
        ' Export.Tema is already updated at this point, so each non-Help tab among the visible
        ' items is recoloured to the new theme.
        While I <= Me.FatTabCnt.Items.VisibleCount - 1
            Pest = Me.FatTabCnt.Items(I)
            If Pest.Caption <> "Help" Then AplicarTemaAlCubo(CType(Pest.Controls.Item(0), ContourGrid))
            I = I + 1
        End While
    End Sub

    ''' <summary>
    ''' Colours every dimension title, value, filter and facts style of a grid from GrpPelravel. Any
    ''' exception is caught and ignored, so a grid may stay partly coloured.
    ''' </summary>
    Private Sub AplicarTemaAlCubo(ByRef MyGrid As ContourGrid)
        ' Grid bar colours are taken from GrpPelravel so the grids match the rest of the form.
        Dim MiColorBarras As Color = GrpPelravel.BackColor
        Dim MiColorLetras(1) As Color
        Dim index As Integer = 0
        Try
            MiColorLetras(0) = Color.FromArgb(14, 66, 121)
            MiColorLetras(1) = GrpPelravel.ForeColor
            ' Dark style uses GrpPelravel's text colour and a gradient step of 5. Other themes use
            ' dark blue (14, 66, 121) and a step of 30.
            If Export.Tema = "DevExpress Dark Style" Then index = 1
            With MyGrid
                .DimLevelGradient = MiColorBarras
                .DimLevelGradientStep = 30
                If Export.Tema = "DevExpress Dark Style" Then .DimLevelGradientStep = 5
                .DimTitleStyle.BackColor = MiColorBarras
                .DimTitleStyle.ForeColor = MiColorLetras(index)
                .DimValueStyle.ForeColor = MiColorLetras(index)
                .DimTotalValueStyle.ForeColor = MiColorLetras(index)
                .DimGrandTotalValueStyle.ForeColor = MiColorLetras(index)
                .DimTitleFilteredStyle.BackColor = MiColorBarras
                .DimTitleFilteredStyle.ForeColor = MiColorLetras(index)
                .DimTitleInactiveStyle.BackColor = MiColorBarras
                .DimTitleInactiveStyle.ForeColor = MiColorLetras(index)
                .DimTitleDraggingStyle.BackColor = MiColorBarras
                .DimTitleDraggingStyle.ForeColor = MiColorLetras(index)
                .DimFilter.BackColor = MiColorBarras
                .DimFilter.ForeColor = MiColorLetras(index)
                .DimTitleFilteredFactStyle.Font = .DimTitleFilteredFactStyle.Font
                .FactsList.BackColor = MiColorBarras
                .FactsList.ForeColor = MiColorLetras(index)
                .FactsHeading.BackColor = MiColorBarras
                .FactsHeading.ForeColor = MiColorLetras(index)
            End With

        Catch ex As Exception

        End Try


    End Sub

    Private Sub BtnAbrirFormato_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnAbrirFormato.ItemClick
        Dim ArchivoFormato As OpenFileDialog = New OpenFileDialog()

        Try

            Export.Tab = Me.FatTabCnt.SelectedItem
            If Export.Tab.Caption = "Help" Then Exit Sub
            ' Formats are refused for cubes whose Tag holds a web address, because the format is
            ' rebound to that Tag as a data source.
            If Export.Tab.Tag.Contains("http:") Then
                MessageBox.Show("Automatic formatting does not apply with " & vbCrLf & "'cubes' stored on the Internet.", "ZalriDor", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim MyGrid As ContourGrid = Export.Tab.Controls.Item(0)
            ArchivoFormato.DefaultExt = "cmtd"
            ArchivoFormato.Filter = "Format files (*.cmtd)|*.cmtd"
            ArchivoFormato.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            Dim result As DialogResult = ArchivoFormato.ShowDialog()
            If result = DialogResult.OK Then
                Cursor.Current = Cursors.WaitCursor

                ' Loads only the format's metadata in binary form, then binds its cube to the data
                ' source stored in the tab's Tag. A format that does not fit throws here, before
                ' the old grid is touched.
                Dim MiCubo As MicroCube = MicroCube.LoadMetadata(ArchivoFormato.FileName, CubeLoadSaveMode.Binary)
                MiCubo.Cube.SetDataBinding(Nothing, Export.Tab.Tag)

                ' The old grid is removed only once the format has loaded and fits the cube, so a
                ' refused format leaves the tab as it was. The grid built from the format file then
                ' takes its place at Controls(0).
                Export.Tab.Controls.Remove(MyGrid)
                MyGrid = CType(MiCubo.Cube.Slices(0).Views(0), ContourView).Client
                MyGrid.Dock = DockStyle.Fill

                MyGrid.View.Active = True
                Export.Tab.Controls.Add(MyGrid)

                Cursor.Current = Cursors.Default

            End If
        Catch ex As Exception
            ' Err.Number and Err.Description are the VB error values filled in for the caught
            ' exception.
            MessageBox.Show("Error Number:  " & Err.Number & vbCrLf & vbCrLf & "Description:     " & Err.Description & vbCrLf & vbCrLf & "Make sure the format is trying to load is " & vbCrLf & "compatible with the 'cube' selected.", "ZalriDor", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub BtnGuardarFormato_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnGuardarFormato.ItemClick
        Dim ArchivoFormato As SaveFileDialog = New SaveFileDialog()

        Try
            Export.Tab = Me.FatTabCnt.SelectedItem
            If Export.Tab.Caption = "Help" Then Exit Sub
            Dim MyGrid As ContourGrid = Export.Tab.Controls.Item(0)
            ArchivoFormato.DefaultExt = "cmtd"
            ArchivoFormato.Filter = "Format files (*.cmtd)|*.cmtd"
            ArchivoFormato.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            Dim result As DialogResult = ArchivoFormato.ShowDialog()
            If result = DialogResult.OK Then
                ' Writes the grid's cube metadata in binary form, the same form that
                ' BtnAbrirFormato reads back.
                MicroCube.SaveMetadata(MyGrid.View.Cube, ArchivoFormato.FileName, CubeLoadSaveMode.Binary)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "ZalriDor", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try


    End Sub

    Private Sub BtnFilters_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFilters.Disposed
    End Sub

    Private Sub BtnFilters_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnFilters.ItemClick
        Export.Tab = Me.FatTabCnt.SelectedItem
        If Export.Tab.Caption = "Help" Then Exit Sub
        Dim MyGrid As ContourGrid
        MyGrid = Export.Tab.Controls.Item(0)
        ' Clears every dimension filter on the first slice, then applies the empty filter so the
        ' grid shows all data.
        MyGrid.View.Cube.Slices(0).DimensionsFilter.Reset()
        MyGrid.View.Cube.Slices(0).DimensionsFilter.Apply()
    End Sub

    Private Sub BtnDatabase_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnDatabase.ItemClick
        ' Opens frmGridCubos as a modal dialog centred on this form.
        frmGridCubos.StartPosition = FormStartPosition.CenterParent
        frmGridCubos.ShowDialog()
    End Sub

End Class
