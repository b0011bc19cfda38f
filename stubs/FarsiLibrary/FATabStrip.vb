' A small stand-in for the FarsiLibrary.Win tab strip, written for ZalriDor.
Namespace FarsiLibrary.Win

    ''' <summary>
    ''' Tab strip: its child controls are its tabs (nothing else). Headers are painted in a strip
    ''' at the top, with a close button ("x") at the right that removes the selected tab.
    ''' </summary>
    Public Class FATabStrip
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private Const AltoCabecera As Integer = 22
        Private _SelectedItem As FATabStripItem

        Public ReadOnly Property Items As FATabStripItemCollection

        Public Sub New()
            Items = New FATabStripItemCollection(Me)
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        ''' <summary>Setting it shows that item's page and hides the others.</summary>
        Public Property SelectedItem As FATabStripItem
            Get
                Return _SelectedItem
            End Get
            Set(ByVal value As FATabStripItem)
                _SelectedItem = value
                For Each Pest As FATabStripItem In Controls
                    Pest.Visible = Pest Is value
                Next
                Invalidate()
            End Set
        End Property

        Public Sub AddTab(ByVal item As FATabStripItem, ByVal [select] As Boolean)
            Controls.Add(item)
            SelectedItem = If([select], item, _SelectedItem)
        End Sub

        Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
            ' The last remaining tab takes the place of a removed selected tab.
            If e.Control Is _SelectedItem Then SelectedItem = If(Controls.Count > 0, Controls(Controls.Count - 1), Nothing)
            Invalidate()
            MyBase.OnControlRemoved(e)
        End Sub

        ''' <summary>Pages fill the area under the header strip.</summary>
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return New Rectangle(0, AltoCabecera, Width, Math.Max(0, Height - AltoCabecera))
            End Get
        End Property

        Private ReadOnly Property BotonCerrar As Rectangle
            Get
                Return New Rectangle(Width - AltoCabecera, 0, AltoCabecera, AltoCabecera)
            End Get
        End Property

        ''' <summary>Header rectangles, one per tab in Controls order.</summary>
        Private Function Cabeceras() As List(Of Rectangle)
            Dim Lista As New List(Of Rectangle)
            Dim X As Integer = 0
            For Each Pest As FATabStripItem In Controls
                Dim Ancho As Integer = TextRenderer.MeasureText(Pest.Caption, Font).Width + 12
                Lista.Add(New Rectangle(X, 0, Ancho, AltoCabecera))
                X += Ancho
            Next
            Return Lista
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim G As Graphics = e.Graphics
            G.FillRectangle(SystemBrushes.Control, 0, 0, Width, AltoCabecera)
            Dim Rects As List(Of Rectangle) = Cabeceras()
            For i As Integer = 0 To Rects.Count - 1
                Dim Pest As FATabStripItem = Controls(i)
                G.FillRectangle(If(Pest Is _SelectedItem, SystemBrushes.Window, SystemBrushes.ControlLight), Rects(i))
                G.DrawRectangle(SystemPens.ControlDark, Rects(i))
                If Pest Is _SelectedItem Then G.FillRectangle(SystemBrushes.Highlight, Rects(i).X, 0, Rects(i).Width, 3)
                TextRenderer.DrawText(G, Pest.Caption, Font, Rects(i), ForeColor)
            Next
            TextRenderer.DrawText(G, "x", Font, BotonCerrar, ForeColor)
            G.DrawLine(SystemPens.ControlDark, 0, AltoCabecera - 1, Width, AltoCabecera - 1)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If BotonCerrar.Contains(e.Location) Then
                If _SelectedItem IsNot Nothing Then Items.Remove(_SelectedItem)
                Exit Sub
            End If
            Dim Rects As List(Of Rectangle) = Cabeceras()
            For i As Integer = 0 To Rects.Count - 1
                If Rects(i).Contains(e.Location) Then SelectedItem = Controls(i)
            Next
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The strip's tabs, read from its child controls.</summary>
    Public Class FATabStripItemCollection
        Private ReadOnly Strip As FATabStrip

        Friend Sub New(ByVal owner As FATabStrip)
            Strip = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As FATabStripItem
            Get
                Return Strip.Controls(index)
            End Get
        End Property

        Public ReadOnly Property VisibleCount As Integer
            Get
                Return Strip.Controls.Count
            End Get
        End Property

        ''' <summary>Removes the tab from the strip's controls (ControlRemoved fires).</summary>
        Public Sub Remove(ByVal item As FATabStripItem)
            Strip.Controls.Remove(item)
        End Sub
    End Class

    ''' <summary>One tab: its Controls hold the page shown under the header strip.</summary>
    Public Class FATabStripItem
        Inherits Control

        Private _Caption As String

        Public Sub New(ByVal caption As String, ByVal control As Control)
            _Caption = caption
            Dock = DockStyle.Fill
            If control IsNot Nothing Then Controls.Add(control)
        End Sub

        Public Property Caption As String
            Get
                Return _Caption
            End Get
            Set(ByVal value As String)
                _Caption = value
                If Parent IsNot Nothing Then Parent.Invalidate()
            End Set
        End Property

        Public Shadows Sub [Select]()
            CType(Parent, FATabStrip).SelectedItem = Me
        End Sub
    End Class

End Namespace
