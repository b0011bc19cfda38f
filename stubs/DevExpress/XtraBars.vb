' A small stand-in for the DevExpress bar manager, written for ZalriDor: the main bar becomes the form's MenuStrip.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraBars

    Public Enum BarDockStyle
        None
        Top
    End Enum

    Public Enum BarItemPaintStyle
        Standard
        CaptionGlyph
        CaptionInMenu
    End Enum

    Public Enum MenuDrawMode
        [Default]
        LargeImagesText
    End Enum

    Public Enum BarItemLinkAlignment
        [Default]
        Right
    End Enum

    Public Delegate Sub ItemClickEventHandler(ByVal sender As Object, ByVal e As ItemClickEventArgs)

    Public Class ItemClickEventArgs
        Inherits EventArgs

        Public ReadOnly Property Item As BarItem

        Public Sub New(ByVal item As BarItem)
            Me.Item = item
        End Sub
    End Class

    ''' <summary>
    ''' On EndInit, builds a MenuStrip from MainMenu's links, adds it to Form and makes it Form.MainMenuStrip.
    ''' Each item becomes a ToolStripMenuItem (Text = Caption, Name = item Name); a sub item's links become its drop-down.
    ''' </summary>
    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Public ReadOnly Property Bars As New List(Of Bar)
        Public ReadOnly Property DockControls As New List(Of BarDockControl)
        Public ReadOnly Property Items As New List(Of BarItem)
        Public Property Form As Form
        Public Property Images As ImageList
        Public Property MainMenu As Bar
        Public Property MaxItemId As Integer

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If Form Is Nothing OrElse MainMenu Is Nothing Then Return
            Dim menu As New MenuStrip With {.Name = MainMenu.BarName, .Dock = DockStyle.Top}
            If Images IsNot Nothing Then menu.ImageScalingSize = Images.ImageSize
            ' Right-aligned entries are laid out from the right edge, so they go in reversed to keep their order.
            Dim lista As List(Of ToolStripItem) = Entradas(MainMenu.LinksPersistInfo, True)
            menu.Items.AddRange(lista.Where(Function(i) i.Alignment = ToolStripItemAlignment.Left).Concat(
                                lista.Where(Function(i) i.Alignment = ToolStripItemAlignment.Right).Reverse()).ToArray())
            Form.Controls.Add(menu)
            Form.MainMenuStrip = menu
        End Sub

        ''' <summary>Entries for links; on the bar itself an item with an image shows only the image (PaintStyle Standard or CaptionInMenu).</summary>
        Private Function Entradas(ByVal links As List(Of LinkPersistInfo), ByVal enBarra As Boolean) As List(Of ToolStripItem)
            Dim lista As New List(Of ToolStripItem)
            For Each link As LinkPersistInfo In links
                Dim entrada As ToolStripMenuItem = link.Item.Enlazar(Images)
                If enBarra AndAlso entrada.Image IsNot Nothing AndAlso (link.Item.PaintStyle = BarItemPaintStyle.Standard OrElse link.Item.PaintStyle = BarItemPaintStyle.CaptionInMenu) Then
                    entrada.DisplayStyle = ToolStripItemDisplayStyle.Image
                End If
                If link.BeginGroup Then lista.Add(New ToolStripSeparator With {.Alignment = entrada.Alignment})
                If TypeOf link.Item Is BarSubItem Then
                    entrada.DropDownItems.AddRange(Entradas(CType(link.Item, BarSubItem).LinksPersistInfo, False).ToArray())
                End If
                lista.Add(entrada)
            Next
            Return lista
        End Function
    End Class

    ''' <summary>A bar: the links it shows and its settings (only MainMenu's links are used).</summary>
    Public Class Bar
        Public Property BarName As String
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle
        Public Property Text As String
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
        Public ReadOnly Property OptionsBar As New BarOptions
    End Class

    Public Class BarOptions
        Public Property AllowQuickCustomization As Boolean
        Public Property DisableClose As Boolean
        Public Property DisableCustomization As Boolean
        Public Property DrawDragBorder As Boolean
        Public Property MultiLine As Boolean
        Public Property UseWholeRow As Boolean
    End Class

    ''' <summary>A link to an item; BeginGroup puts a separator before it.</summary>
    Public Class LinkPersistInfo
        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property BeginGroup As Boolean

        Public Sub New(ByVal item As BarItem, Optional ByVal beginGroup As Boolean = False)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub
    End Class

    ''' <summary>A menu command. A click on its entry (or PerformClick) raises ItemClick; Enabled greys the entry.</summary>
    Public Class BarItem
        Inherits Component

        Private _enabled As Boolean = True
        Private Entrada As ToolStripMenuItem

        Public Property Caption As String = ""
        Public Property Id As Integer
        Public Property ImageIndex As Integer = -1
        Public Property Name As String
        Public Property SuperTip As SuperToolTip
        Public Property Alignment As BarItemLinkAlignment
        Public Property PaintStyle As BarItemPaintStyle

        Public Event ItemClick As ItemClickEventHandler

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
                If Entrada IsNot Nothing Then Entrada.Enabled = value
            End Set
        End Property

        Public Sub PerformClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub

        ''' <summary>Makes the item's menu entry, its image taken from images by ImageIndex.</summary>
        Friend Function Enlazar(ByVal images As ImageList) As ToolStripMenuItem
            Entrada = New ToolStripMenuItem(Caption) With {.Name = Name, .Enabled = Enabled}
            If Alignment = BarItemLinkAlignment.Right Then Entrada.Alignment = ToolStripItemAlignment.Right
            If images IsNot Nothing AndAlso ImageIndex >= 0 AndAlso ImageIndex < images.Images.Count Then Entrada.Image = images.Images(ImageIndex)
            Dim titulo As ToolTipItem = If(SuperTip Is Nothing, Nothing, SuperTip.Items.OfType(Of ToolTipTitleItem).FirstOrDefault())
            If titulo IsNot Nothing Then Entrada.ToolTipText = titulo.Text
            AddHandler Entrada.Click, AddressOf AlPulsar
            Return Entrada
        End Function

        ''' <summary>A click runs the item only if its entry and every menu above it are enabled.</summary>
        Private Sub AlPulsar(ByVal sender As Object, ByVal e As EventArgs)
            Dim i As ToolStripItem = Entrada
            Do While i IsNot Nothing
                If Not i.Enabled Then Return
                i = i.OwnerItem
            Loop
            PerformClick()
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    ''' <summary>An item whose links open as its drop-down.</summary>
    Public Class BarSubItem
        Inherits BarItem

        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
        Public Property MenuDrawMode As MenuDrawMode
    End Class

    ''' <summary>Docking edge of the bars; the menu docks itself, so it stays hidden and takes no space.</summary>
    Public Class BarDockControl
        Inherits Control

        Public Sub New()
            Visible = False
        End Sub
    End Class

End Namespace
