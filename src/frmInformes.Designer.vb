<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
 Partial Class frmInformes
    Inherits DevExpress.XtraEditors.XtraForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInformes))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip39 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip40 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip41 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip42 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip43 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip44 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip45 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip46 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem9 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip47 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem10 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip48 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem11 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip49 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem12 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip50 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem13 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip51 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem14 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip52 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem15 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip53 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem16 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip54 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem17 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip55 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem18 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip56 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem19 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip57 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem20 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip58 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem21 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip59 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem22 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip60 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem23 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip61 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem24 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.FatTabCnt = New FarsiLibrary.Win.FATabStrip()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BtnAbrir = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnFormat = New DevExpress.XtraBars.BarSubItem()
        Me.BtnAbrirFormato = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnGuardarFormato = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnRotate = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnCollapse = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnExpand = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnOrdenarAbajo = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnOrdenDer = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnQuitarOrden = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnFilters = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnJustificar = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnFooter = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnGraphics = New DevExpress.XtraBars.BarSubItem()
        Me.BtnLines = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnBars = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnPies = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnBubbles = New DevExpress.XtraBars.BarSubItem()
        Me.BtnRadio = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnArea = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnVolume = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnExcel = New DevExpress.XtraBars.BarSubItem()
        Me.BtnExportNormal = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnExportWoFormat = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnExportPestañas = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnHtml = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnWord = New DevExpress.XtraBars.BarButtonItem()
        Me.Btnpdf = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnEmail = New DevExpress.XtraBars.BarSubItem()
        Me.BtnEmailCube = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnEmailExcel = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnAyuda = New DevExpress.XtraBars.BarSubItem()
        Me.BtnHelp = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnInf = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnTelf = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnTheme = New DevExpress.XtraBars.BarSubItem()
        Me.ThDev = New DevExpress.XtraBars.BarButtonItem()
        Me.ThCaramel = New DevExpress.XtraBars.BarButtonItem()
        Me.ThMoney = New DevExpress.XtraBars.BarButtonItem()
        Me.ThLilian = New DevExpress.XtraBars.BarButtonItem()
        Me.ThDevexpress = New DevExpress.XtraBars.BarButtonItem()
        Me.Thimaginary = New DevExpress.XtraBars.BarButtonItem()
        Me.ThBlack = New DevExpress.XtraBars.BarButtonItem()
        Me.ThBlue = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnDatabase = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.Image24 = New System.Windows.Forms.ImageList(Me.components)
        Me.BtnDev = New DevExpress.XtraBars.BarButtonItem()
        Me.GrpPelravel = New DevExpress.XtraEditors.GroupControl()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.FatTabCnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrpPelravel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpPelravel.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FatTabCnt
        '
        Me.FatTabCnt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.FatTabCnt.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FatTabCnt.Location = New System.Drawing.Point(0, 35)
        Me.FatTabCnt.Name = "FatTabCnt"
        Me.FatTabCnt.Size = New System.Drawing.Size(989, 647)
        Me.FatTabCnt.TabIndex = 64
        Me.FatTabCnt.Text = "FaTabStrip1"
        Me.FatTabCnt.Visible = False
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Images = Me.Image24
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BtnAbrir, Me.BtnSave, Me.BtnPrint, Me.BtnRotate, Me.BtnCollapse, Me.BtnExpand, Me.BtnOrdenarAbajo, Me.BtnOrdenDer, Me.BtnQuitarOrden, Me.BtnJustificar, Me.BtnFooter, Me.BtnWord, Me.BtnHtml, Me.Btnpdf, Me.BtnInf, Me.BtnHelp, Me.BtnExcel, Me.BtnExportNormal, Me.BtnExportWoFormat, Me.BtnExportPestañas, Me.BtnGraphics, Me.BtnLines, Me.BtnBars, Me.BtnBubbles, Me.BtnRadio, Me.BtnArea, Me.BtnVolume, Me.BtnPies, Me.BtnTelf, Me.BtnEmail, Me.BtnEmailCube, Me.BtnEmailExcel, Me.BtnTheme, Me.ThDev, Me.ThCaramel, Me.ThMoney, Me.ThLilian, Me.ThDevexpress, Me.Thimaginary, Me.ThBlack, Me.ThBlue, Me.BtnFormat, Me.BtnAbrirFormato, Me.BtnGuardarFormato, Me.BtnFilters, Me.BtnAyuda, Me.BtnDatabase})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 55
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnAbrir), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnSave), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnFormat), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnPrint, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnRotate), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnCollapse), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnExpand), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnOrdenarAbajo, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnOrdenDer), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnQuitarOrden), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnFilters), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnJustificar, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnFooter), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnGraphics, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnExcel, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnHtml), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnWord), New DevExpress.XtraBars.LinkPersistInfo(Me.Btnpdf), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnEmail), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnAyuda), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnDatabase, True)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'BtnAbrir
        '
        Me.BtnAbrir.Caption = "Open new cube"
        Me.BtnAbrir.Id = 0
        Me.BtnAbrir.ImageIndex = 3
        Me.BtnAbrir.Name = "BtnAbrir"
        ToolTipTitleItem1.Appearance.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        ToolTipTitleItem1.Appearance.Options.UseImage = True
        ToolTipTitleItem1.Image = CType(resources.GetObject("ToolTipTitleItem1.Image"), System.Drawing.Image)
        ToolTipTitleItem1.Text = "Open new cube."
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        Me.BtnAbrir.SuperTip = SuperToolTip1
        '
        'BtnSave
        '
        Me.BtnSave.Caption = "Save cube"
        Me.BtnSave.Id = 1
        Me.BtnSave.ImageIndex = 4
        Me.BtnSave.Name = "BtnSave"
        ToolTipTitleItem2.Appearance.Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        ToolTipTitleItem2.Appearance.Options.UseImage = True
        ToolTipTitleItem2.Image = CType(resources.GetObject("ToolTipTitleItem2.Image"), System.Drawing.Image)
        ToolTipTitleItem2.Text = "Save cube."
        SuperToolTip39.Items.Add(ToolTipTitleItem2)
        Me.BtnSave.SuperTip = SuperToolTip39
        '
        'BtnFormat
        '
        Me.BtnFormat.Caption = "Format"
        Me.BtnFormat.Id = 49
        Me.BtnFormat.ImageIndex = 24
        Me.BtnFormat.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnAbrirFormato), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnGuardarFormato, True)})
        Me.BtnFormat.Name = "BtnFormat"
        Me.BtnFormat.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        ToolTipTitleItem3.Appearance.Image = CType(resources.GetObject("resource.Image2"), System.Drawing.Image)
        ToolTipTitleItem3.Appearance.Options.UseImage = True
        ToolTipTitleItem3.Image = CType(resources.GetObject("ToolTipTitleItem3.Image"), System.Drawing.Image)
        ToolTipTitleItem3.Text = "Save or Open predefined" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "formats for Dimensions" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and Measures."
        SuperToolTip40.Items.Add(ToolTipTitleItem3)
        Me.BtnFormat.SuperTip = SuperToolTip40
        '
        'BtnAbrirFormato
        '
        Me.BtnAbrirFormato.Caption = "Open format"
        Me.BtnAbrirFormato.Id = 50
        Me.BtnAbrirFormato.Name = "BtnAbrirFormato"
        '
        'BtnGuardarFormato
        '
        Me.BtnGuardarFormato.Caption = "Save format"
        Me.BtnGuardarFormato.Id = 51
        Me.BtnGuardarFormato.Name = "BtnGuardarFormato"
        '
        'BtnPrint
        '
        Me.BtnPrint.Caption = "Print preview"
        Me.BtnPrint.Id = 2
        Me.BtnPrint.ImageIndex = 6
        Me.BtnPrint.Name = "BtnPrint"
        ToolTipTitleItem4.Appearance.Image = CType(resources.GetObject("resource.Image3"), System.Drawing.Image)
        ToolTipTitleItem4.Appearance.Options.UseImage = True
        ToolTipTitleItem4.Image = CType(resources.GetObject("ToolTipTitleItem4.Image"), System.Drawing.Image)
        ToolTipTitleItem4.Text = "Print preview."
        SuperToolTip41.Items.Add(ToolTipTitleItem4)
        Me.BtnPrint.SuperTip = SuperToolTip41
        '
        'BtnRotate
        '
        Me.BtnRotate.Caption = "Rotate cube"
        Me.BtnRotate.Id = 3
        Me.BtnRotate.ImageIndex = 23
        Me.BtnRotate.Name = "BtnRotate"
        ToolTipTitleItem5.Appearance.Image = CType(resources.GetObject("resource.Image4"), System.Drawing.Image)
        ToolTipTitleItem5.Appearance.Options.UseImage = True
        ToolTipTitleItem5.Image = CType(resources.GetObject("ToolTipTitleItem5.Image"), System.Drawing.Image)
        ToolTipTitleItem5.Text = "Rotate cube."
        SuperToolTip42.Items.Add(ToolTipTitleItem5)
        Me.BtnRotate.SuperTip = SuperToolTip42
        '
        'BtnCollapse
        '
        Me.BtnCollapse.Caption = "Collapse cube"
        Me.BtnCollapse.Id = 4
        Me.BtnCollapse.ImageIndex = 9
        Me.BtnCollapse.Name = "BtnCollapse"
        ToolTipTitleItem6.Appearance.Image = CType(resources.GetObject("resource.Image5"), System.Drawing.Image)
        ToolTipTitleItem6.Appearance.Options.UseImage = True
        ToolTipTitleItem6.Image = CType(resources.GetObject("ToolTipTitleItem6.Image"), System.Drawing.Image)
        ToolTipTitleItem6.Text = "Collapse cube."
        SuperToolTip43.Items.Add(ToolTipTitleItem6)
        Me.BtnCollapse.SuperTip = SuperToolTip43
        '
        'BtnExpand
        '
        Me.BtnExpand.Caption = "ExpandCube"
        Me.BtnExpand.Id = 5
        Me.BtnExpand.ImageIndex = 8
        Me.BtnExpand.Name = "BtnExpand"
        ToolTipTitleItem7.Appearance.Image = CType(resources.GetObject("resource.Image6"), System.Drawing.Image)
        ToolTipTitleItem7.Appearance.Options.UseImage = True
        ToolTipTitleItem7.Image = CType(resources.GetObject("ToolTipTitleItem7.Image"), System.Drawing.Image)
        ToolTipTitleItem7.Text = "Expand cube."
        SuperToolTip44.Items.Add(ToolTipTitleItem7)
        Me.BtnExpand.SuperTip = SuperToolTip44
        '
        'BtnOrdenarAbajo
        '
        Me.BtnOrdenarAbajo.Caption = "Sort by column"
        Me.BtnOrdenarAbajo.Id = 6
        Me.BtnOrdenarAbajo.ImageIndex = 1
        Me.BtnOrdenarAbajo.Name = "BtnOrdenarAbajo"
        ToolTipTitleItem8.Appearance.Image = CType(resources.GetObject("resource.Image7"), System.Drawing.Image)
        ToolTipTitleItem8.Appearance.Options.UseImage = True
        ToolTipTitleItem8.Image = CType(resources.GetObject("ToolTipTitleItem8.Image"), System.Drawing.Image)
        ToolTipTitleItem8.Text = "Sort by column."
        SuperToolTip45.Items.Add(ToolTipTitleItem8)
        Me.BtnOrdenarAbajo.SuperTip = SuperToolTip45
        '
        'BtnOrdenDer
        '
        Me.BtnOrdenDer.Caption = "Sort by row"
        Me.BtnOrdenDer.Id = 7
        Me.BtnOrdenDer.ImageIndex = 0
        Me.BtnOrdenDer.Name = "BtnOrdenDer"
        ToolTipTitleItem9.Appearance.Image = CType(resources.GetObject("resource.Image8"), System.Drawing.Image)
        ToolTipTitleItem9.Appearance.Options.UseImage = True
        ToolTipTitleItem9.Image = CType(resources.GetObject("ToolTipTitleItem9.Image"), System.Drawing.Image)
        ToolTipTitleItem9.Text = "Sort by row."
        SuperToolTip46.Items.Add(ToolTipTitleItem9)
        Me.BtnOrdenDer.SuperTip = SuperToolTip46
        '
        'BtnQuitarOrden
        '
        Me.BtnQuitarOrden.Caption = "Remove order"
        Me.BtnQuitarOrden.Id = 8
        Me.BtnQuitarOrden.ImageIndex = 5
        Me.BtnQuitarOrden.Name = "BtnQuitarOrden"
        ToolTipTitleItem10.Appearance.Image = CType(resources.GetObject("resource.Image9"), System.Drawing.Image)
        ToolTipTitleItem10.Appearance.Options.UseImage = True
        ToolTipTitleItem10.Image = CType(resources.GetObject("ToolTipTitleItem10.Image"), System.Drawing.Image)
        ToolTipTitleItem10.Text = "Remove order."
        SuperToolTip47.Items.Add(ToolTipTitleItem10)
        Me.BtnQuitarOrden.SuperTip = SuperToolTip47
        '
        'BtnFilters
        '
        Me.BtnFilters.Caption = "Delete Filters"
        Me.BtnFilters.Id = 52
        Me.BtnFilters.ImageIndex = 25
        Me.BtnFilters.Name = "BtnFilters"
        ToolTipTitleItem11.Appearance.Image = CType(resources.GetObject("resource.Image10"), System.Drawing.Image)
        ToolTipTitleItem11.Appearance.Options.UseImage = True
        ToolTipTitleItem11.Image = CType(resources.GetObject("ToolTipTitleItem11.Image"), System.Drawing.Image)
        ToolTipTitleItem11.Text = "Disable all filters"
        SuperToolTip48.Items.Add(ToolTipTitleItem11)
        Me.BtnFilters.SuperTip = SuperToolTip48
        '
        'BtnJustificar
        '
        Me.BtnJustificar.Caption = "Justify text"
        Me.BtnJustificar.Id = 9
        Me.BtnJustificar.ImageIndex = 7
        Me.BtnJustificar.Name = "BtnJustificar"
        ToolTipTitleItem12.Text = "Justify text."
        SuperToolTip49.Items.Add(ToolTipTitleItem12)
        Me.BtnJustificar.SuperTip = SuperToolTip49
        '
        'BtnFooter
        '
        Me.BtnFooter.Caption = "View footer"
        Me.BtnFooter.Id = 10
        Me.BtnFooter.ImageIndex = 15
        Me.BtnFooter.Name = "BtnFooter"
        ToolTipTitleItem13.Appearance.Image = CType(resources.GetObject("resource.Image11"), System.Drawing.Image)
        ToolTipTitleItem13.Appearance.Options.UseImage = True
        ToolTipTitleItem13.Image = CType(resources.GetObject("ToolTipTitleItem13.Image"), System.Drawing.Image)
        ToolTipTitleItem13.Text = "View footer."
        SuperToolTip50.Items.Add(ToolTipTitleItem13)
        Me.BtnFooter.SuperTip = SuperToolTip50
        '
        'BtnGraphics
        '
        Me.BtnGraphics.Caption = "Graphics module"
        Me.BtnGraphics.Id = 23
        Me.BtnGraphics.ImageIndex = 11
        Me.BtnGraphics.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnLines), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnBars), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnPies), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnBubbles)})
        Me.BtnGraphics.Name = "BtnGraphics"
        Me.BtnGraphics.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        ToolTipTitleItem14.Appearance.Image = CType(resources.GetObject("resource.Image12"), System.Drawing.Image)
        ToolTipTitleItem14.Appearance.Options.UseImage = True
        ToolTipTitleItem14.Image = CType(resources.GetObject("ToolTipTitleItem14.Image"), System.Drawing.Image)
        ToolTipTitleItem14.Text = "Graphics module."
        SuperToolTip51.Items.Add(ToolTipTitleItem14)
        Me.BtnGraphics.SuperTip = SuperToolTip51
        '
        'BtnLines
        '
        Me.BtnLines.Caption = "Lines"
        Me.BtnLines.Id = 24
        Me.BtnLines.Name = "BtnLines"
        '
        'BtnBars
        '
        Me.BtnBars.Caption = "Bars"
        Me.BtnBars.Id = 25
        Me.BtnBars.Name = "BtnBars"
        '
        'BtnPies
        '
        Me.BtnPies.Caption = "Pies"
        Me.BtnPies.Id = 30
        Me.BtnPies.Name = "BtnPies"
        '
        'BtnBubbles
        '
        Me.BtnBubbles.Caption = "Bubbles"
        Me.BtnBubbles.Id = 26
        Me.BtnBubbles.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnRadio), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnArea), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnVolume)})
        Me.BtnBubbles.Name = "BtnBubbles"
        '
        'BtnRadio
        '
        Me.BtnRadio.Caption = "By differences in Radio"
        Me.BtnRadio.Id = 27
        Me.BtnRadio.Name = "BtnRadio"
        '
        'BtnArea
        '
        Me.BtnArea.Caption = "By differences in Area"
        Me.BtnArea.Id = 28
        Me.BtnArea.Name = "BtnArea"
        '
        'BtnVolume
        '
        Me.BtnVolume.Caption = "By differences in Volume"
        Me.BtnVolume.Id = 29
        Me.BtnVolume.Name = "BtnVolume"
        '
        'BtnExcel
        '
        Me.BtnExcel.Caption = "Export to excel"
        Me.BtnExcel.Id = 18
        Me.BtnExcel.ImageIndex = 10
        Me.BtnExcel.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnExportNormal), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnExportWoFormat), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnExportPestañas)})
        Me.BtnExcel.Name = "BtnExcel"
        Me.BtnExcel.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        ToolTipTitleItem15.Appearance.Image = CType(resources.GetObject("resource.Image13"), System.Drawing.Image)
        ToolTipTitleItem15.Appearance.Options.UseImage = True
        ToolTipTitleItem15.Image = CType(resources.GetObject("ToolTipTitleItem15.Image"), System.Drawing.Image)
        ToolTipTitleItem15.Text = "Export to excel."
        SuperToolTip52.Items.Add(ToolTipTitleItem15)
        Me.BtnExcel.SuperTip = SuperToolTip52
        '
        'BtnExportNormal
        '
        Me.BtnExportNormal.Caption = "Export with format"
        Me.BtnExportNormal.Id = 19
        Me.BtnExportNormal.Name = "BtnExportNormal"
        '
        'BtnExportWoFormat
        '
        Me.BtnExportWoFormat.Caption = "Export without format"
        Me.BtnExportWoFormat.Id = 20
        Me.BtnExportWoFormat.Name = "BtnExportWoFormat"
        '
        'BtnExportPestañas
        '
        Me.BtnExportPestañas.Caption = "Export to multiple sheets"
        Me.BtnExportPestañas.Id = 21
        Me.BtnExportPestañas.Name = "BtnExportPestañas"
        '
        'BtnHtml
        '
        Me.BtnHtml.Caption = "Export to html"
        Me.BtnHtml.Id = 14
        Me.BtnHtml.ImageIndex = 12
        Me.BtnHtml.Name = "BtnHtml"
        ToolTipTitleItem16.Appearance.Image = CType(resources.GetObject("resource.Image14"), System.Drawing.Image)
        ToolTipTitleItem16.Appearance.Options.UseImage = True
        ToolTipTitleItem16.Image = CType(resources.GetObject("ToolTipTitleItem16.Image"), System.Drawing.Image)
        ToolTipTitleItem16.Text = "Export to html."
        SuperToolTip53.Items.Add(ToolTipTitleItem16)
        Me.BtnHtml.SuperTip = SuperToolTip53
        '
        'BtnWord
        '
        Me.BtnWord.Caption = "Export to word"
        Me.BtnWord.Id = 13
        Me.BtnWord.ImageIndex = 14
        Me.BtnWord.Name = "BtnWord"
        ToolTipTitleItem17.Appearance.Image = CType(resources.GetObject("resource.Image15"), System.Drawing.Image)
        ToolTipTitleItem17.Appearance.Options.UseImage = True
        ToolTipTitleItem17.Image = CType(resources.GetObject("ToolTipTitleItem17.Image"), System.Drawing.Image)
        ToolTipTitleItem17.Text = "Export to word."
        SuperToolTip54.Items.Add(ToolTipTitleItem17)
        Me.BtnWord.SuperTip = SuperToolTip54
        '
        'Btnpdf
        '
        Me.Btnpdf.Caption = "Export to pdf"
        Me.Btnpdf.Id = 15
        Me.Btnpdf.ImageIndex = 13
        Me.Btnpdf.Name = "Btnpdf"
        ToolTipTitleItem18.Appearance.Image = CType(resources.GetObject("resource.Image16"), System.Drawing.Image)
        ToolTipTitleItem18.Appearance.Options.UseImage = True
        ToolTipTitleItem18.Image = CType(resources.GetObject("ToolTipTitleItem18.Image"), System.Drawing.Image)
        ToolTipTitleItem18.Text = "Export to pdf."
        SuperToolTip55.Items.Add(ToolTipTitleItem18)
        Me.Btnpdf.SuperTip = SuperToolTip55
        '
        'BtnEmail
        '
        Me.BtnEmail.Caption = "Email"
        Me.BtnEmail.Id = 34
        Me.BtnEmail.ImageIndex = 22
        Me.BtnEmail.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnEmailCube), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnEmailExcel)})
        Me.BtnEmail.Name = "BtnEmail"
        Me.BtnEmail.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        ToolTipTitleItem19.Appearance.Image = CType(resources.GetObject("resource.Image17"), System.Drawing.Image)
        ToolTipTitleItem19.Appearance.Options.UseImage = True
        ToolTipTitleItem19.Image = CType(resources.GetObject("ToolTipTitleItem19.Image"), System.Drawing.Image)
        ToolTipTitleItem19.Text = "Export and send by email."
        SuperToolTip56.Items.Add(ToolTipTitleItem19)
        Me.BtnEmail.SuperTip = SuperToolTip56
        '
        'BtnEmailCube
        '
        Me.BtnEmailCube.Caption = "Send a 'cube' file"
        Me.BtnEmailCube.Id = 35
        Me.BtnEmailCube.Name = "BtnEmailCube"
        '
        'BtnEmailExcel
        '
        Me.BtnEmailExcel.Caption = "Send an 'excel' file"
        Me.BtnEmailExcel.Id = 36
        Me.BtnEmailExcel.Name = "BtnEmailExcel"
        '
        'BtnAyuda
        '
        Me.BtnAyuda.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BtnAyuda.Caption = "About.."
        Me.BtnAyuda.Id = 53
        Me.BtnAyuda.ImageIndex = 17
        Me.BtnAyuda.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnHelp), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnInf), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnTelf), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnTheme, True)})
        Me.BtnAyuda.Name = "BtnAyuda"
        Me.BtnAyuda.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'BtnHelp
        '
        Me.BtnHelp.Caption = "Help"
        Me.BtnHelp.Id = 17
        Me.BtnHelp.ImageIndex = 17
        Me.BtnHelp.Name = "BtnHelp"
        ToolTipTitleItem20.Appearance.Image = CType(resources.GetObject("resource.Image18"), System.Drawing.Image)
        ToolTipTitleItem20.Appearance.Options.UseImage = True
        ToolTipTitleItem20.Image = CType(resources.GetObject("ToolTipTitleItem20.Image"), System.Drawing.Image)
        ToolTipTitleItem20.Text = "Help using the cube."
        SuperToolTip57.Items.Add(ToolTipTitleItem20)
        Me.BtnHelp.SuperTip = SuperToolTip57
        '
        'BtnInf
        '
        Me.BtnInf.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BtnInf.Caption = "Information"
        Me.BtnInf.Id = 16
        Me.BtnInf.ImageIndex = 16
        Me.BtnInf.Name = "BtnInf"
        ToolTipTitleItem21.Appearance.Image = CType(resources.GetObject("resource.Image19"), System.Drawing.Image)
        ToolTipTitleItem21.Appearance.Options.UseImage = True
        ToolTipTitleItem21.Image = CType(resources.GetObject("ToolTipTitleItem21.Image"), System.Drawing.Image)
        ToolTipTitleItem21.Text = "Information and" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "methodology."
        SuperToolTip58.Items.Add(ToolTipTitleItem21)
        Me.BtnInf.SuperTip = SuperToolTip58
        '
        'BtnTelf
        '
        Me.BtnTelf.Caption = "Helpline" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "+00 000 000 000"
        Me.BtnTelf.Id = 32
        Me.BtnTelf.ImageIndex = 19
        Me.BtnTelf.Name = "BtnTelf"
        ToolTipTitleItem22.Appearance.Image = CType(resources.GetObject("resource.Image20"), System.Drawing.Image)
        ToolTipTitleItem22.Appearance.Options.UseImage = True
        ToolTipTitleItem22.Image = CType(resources.GetObject("ToolTipTitleItem22.Image"), System.Drawing.Image)
        ToolTipTitleItem22.Text = "Helpline."
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "+00 000 000 000"
        SuperToolTip59.Items.Add(ToolTipTitleItem22)
        SuperToolTip59.Items.Add(ToolTipItem1)
        Me.BtnTelf.SuperTip = SuperToolTip59
        '
        'BtnTheme
        '
        Me.BtnTheme.Caption = "Themes"
        Me.BtnTheme.Id = 38
        Me.BtnTheme.ImageIndex = 21
        Me.BtnTheme.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ThDev), New DevExpress.XtraBars.LinkPersistInfo(Me.ThCaramel), New DevExpress.XtraBars.LinkPersistInfo(Me.ThMoney), New DevExpress.XtraBars.LinkPersistInfo(Me.ThLilian), New DevExpress.XtraBars.LinkPersistInfo(Me.ThDevexpress), New DevExpress.XtraBars.LinkPersistInfo(Me.Thimaginary), New DevExpress.XtraBars.LinkPersistInfo(Me.ThBlack), New DevExpress.XtraBars.LinkPersistInfo(Me.ThBlue)})
        Me.BtnTheme.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.BtnTheme.Name = "BtnTheme"
        Me.BtnTheme.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        ToolTipTitleItem23.Appearance.Image = CType(resources.GetObject("resource.Image21"), System.Drawing.Image)
        ToolTipTitleItem23.Appearance.Options.UseImage = True
        ToolTipTitleItem23.Image = CType(resources.GetObject("ToolTipTitleItem23.Image"), System.Drawing.Image)
        ToolTipTitleItem23.Text = "Application color themes."
        SuperToolTip60.Items.Add(ToolTipTitleItem23)
        Me.BtnTheme.SuperTip = SuperToolTip60
        '
        'ThDev
        '
        Me.ThDev.Caption = "DevExpress Style"
        Me.ThDev.Id = 39
        Me.ThDev.Name = "ThDev"
        '
        'ThCaramel
        '
        Me.ThCaramel.Caption = "Caramel"
        Me.ThCaramel.Id = 40
        Me.ThCaramel.Name = "ThCaramel"
        '
        'ThMoney
        '
        Me.ThMoney.Caption = "Money Twins"
        Me.ThMoney.Id = 41
        Me.ThMoney.Name = "ThMoney"
        '
        'ThLilian
        '
        Me.ThLilian.Caption = "Lilian"
        Me.ThLilian.Id = 42
        Me.ThLilian.Name = "ThLilian"
        '
        'ThDevexpress
        '
        Me.ThDevexpress.Caption = "DevExpress Dark Style"
        Me.ThDevexpress.Id = 43
        Me.ThDevexpress.Name = "ThDevexpress"
        '
        'Thimaginary
        '
        Me.Thimaginary.Caption = "iMaginary"
        Me.Thimaginary.Id = 44
        Me.Thimaginary.Name = "Thimaginary"
        '
        'ThBlack
        '
        Me.ThBlack.Caption = "Black"
        Me.ThBlack.Id = 45
        Me.ThBlack.Name = "ThBlack"
        '
        'ThBlue
        '
        Me.ThBlue.Caption = "Blue"
        Me.ThBlue.Id = 46
        Me.ThBlue.Name = "ThBlue"
        '
        'BtnDatabase
        '
        Me.BtnDatabase.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BtnDatabase.Caption = "DataBase"
        Me.BtnDatabase.Id = 54
        Me.BtnDatabase.ImageIndex = 26
        Me.BtnDatabase.Name = "BtnDatabase"
        ToolTipTitleItem24.Appearance.Image = CType(resources.GetObject("resource.Image22"), System.Drawing.Image)
        ToolTipTitleItem24.Appearance.Options.UseImage = True
        ToolTipTitleItem24.Image = CType(resources.GetObject("ToolTipTitleItem24.Image"), System.Drawing.Image)
        ToolTipTitleItem24.Text = "Remote access to user cubes."
        SuperToolTip61.Items.Add(ToolTipTitleItem24)
        Me.BtnDatabase.SuperTip = SuperToolTip61
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(989, 34)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 683)
        Me.barDockControlBottom.Size = New System.Drawing.Size(989, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 34)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 649)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(989, 34)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 649)
        '
        'Image24
        '
        Me.Image24.ImageStream = CType(resources.GetObject("Image24.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Image24.TransparentColor = System.Drawing.Color.Transparent
        Me.Image24.Images.SetKeyName(0, "arrow.png")
        Me.Image24.Images.SetKeyName(1, "arrow-270.png")
        Me.Image24.Images.SetKeyName(2, "bin.png")
        Me.Image24.Images.SetKeyName(3, "blue-folder-horizontal-open.png")
        Me.Image24.Images.SetKeyName(4, "disk-black.png")
        Me.Image24.Images.SetKeyName(5, "lifebuoy.png")
        Me.Image24.Images.SetKeyName(6, "printer.png")
        Me.Image24.Images.SetKeyName(7, "receipt-text.png")
        Me.Image24.Images.SetKeyName(8, "table-export.png")
        Me.Image24.Images.SetKeyName(9, "table-import.png")
        Me.Image24.Images.SetKeyName(10, "excel _2.png")
        Me.Image24.Images.SetKeyName(11, "Column-Chart-icon.png")
        Me.Image24.Images.SetKeyName(12, "html.png")
        Me.Image24.Images.SetKeyName(13, "pdf.png")
        Me.Image24.Images.SetKeyName(14, "word.png")
        Me.Image24.Images.SetKeyName(15, "footer.png")
        Me.Image24.Images.SetKeyName(16, "information.png")
        Me.Image24.Images.SetKeyName(17, "help.png")
        Me.Image24.Images.SetKeyName(18, "REfresh.png")
        Me.Image24.Images.SetKeyName(19, "telephone.png")
        Me.Image24.Images.SetKeyName(20, "email.png")
        Me.Image24.Images.SetKeyName(21, "Themes.png")
        Me.Image24.Images.SetKeyName(22, "email_attach_2.png")
        Me.Image24.Images.SetKeyName(23, "Rotate_2.png")
        Me.Image24.Images.SetKeyName(24, "format.png")
        Me.Image24.Images.SetKeyName(25, "Funnel_delete.png")
        Me.Image24.Images.SetKeyName(26, "database-import.png")
        '
        'BtnDev
        '
        Me.BtnDev.Caption = "DevExpress Style"
        Me.BtnDev.Id = 39
        Me.BtnDev.Name = "BtnDev"
        '
        'GrpPelravel
        '
        Me.GrpPelravel.AppearanceCaption.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpPelravel.AppearanceCaption.Options.UseFont = True
        Me.GrpPelravel.ContentImageAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.GrpPelravel.Controls.Add(Me.PictureBox2)
        Me.GrpPelravel.Controls.Add(Me.LabelControl1)
        Me.GrpPelravel.Location = New System.Drawing.Point(4, 588)
        Me.GrpPelravel.Name = "GrpPelravel"
        Me.GrpPelravel.Size = New System.Drawing.Size(277, 91)
        Me.GrpPelravel.TabIndex = 77
        Me.GrpPelravel.Text = "PELRAVEL Visualizer"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(166, 45)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(100, 44)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 71
        Me.PictureBox2.TabStop = False
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelControl1.Location = New System.Drawing.Point(2, 22)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(273, 67)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = " © Contoso Analytics Ltd." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "     All rights re" & _
            "served" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "     Copyright © 2011"
        '
        'frmInformes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayoutStore = System.Windows.Forms.ImageLayout.Center
        Me.BackgroundImageStore = CType(resources.GetObject("$this.BackgroundImageStore"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(989, 683)
        Me.Controls.Add(Me.FatTabCnt)
        Me.Controls.Add(Me.GrpPelravel)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1005, 719)
        Me.Name = "frmInformes"
        Me.Text = "ZalriDor"
        CType(Me.FatTabCnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrpPelravel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpPelravel.ResumeLayout(False)
        Me.GrpPelravel.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FatTabCnt As FarsiLibrary.Win.FATabStrip
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BtnAbrir As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnRotate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnCollapse As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnExpand As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnOrdenarAbajo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnOrdenDer As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnQuitarOrden As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnJustificar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnFooter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Image24 As System.Windows.Forms.ImageList
    Friend WithEvents BtnExcel As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BtnExportNormal As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnExportWoFormat As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnExportPestañas As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnHtml As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnWord As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Btnpdf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnInf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnHelp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BtnGraphics As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BtnLines As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnBars As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnBubbles As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BtnRadio As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnArea As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnVolume As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnPies As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnTelf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnEmail As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BtnEmailCube As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnEmailExcel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnTheme As DevExpress.XtraBars.BarSubItem
    Friend WithEvents ThDev As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ThCaramel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ThMoney As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ThLilian As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ThDevexpress As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Thimaginary As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ThBlack As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ThBlue As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnDev As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GrpPelravel As DevExpress.XtraEditors.GroupControl
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BtnFormat As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BtnAbrirFormato As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnGuardarFormato As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnFilters As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnAyuda As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BtnDatabase As DevExpress.XtraBars.BarButtonItem
End Class
