' A small stand-in for the DevExpress editors (form, group, text box, label, button, scroll panel), written for ZalriDor.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors

    ''' <summary>
    ''' This stub's enum has only Default and None, while the DevExpress LabelAutoSizeMode also has
    ''' Horizontal and Vertical.
    ''' </summary>
    Public Enum LabelAutoSizeMode
        [Default]
        None
    End Enum

    ''' <summary>A Form whose background image and layout are also reachable under the "Store" names.</summary>
    Public Class XtraForm
        Inherits Form

        Public Property BackgroundImageStore As Image
            Get
                Return BackgroundImage
            End Get
            Set(ByVal value As Image)
                BackgroundImage = value
            End Set
        End Property

        Public Property BackgroundImageLayoutStore As ImageLayout
            Get
                Return BackgroundImageLayout
            End Get
            Set(ByVal value As ImageLayout)
                BackgroundImageLayout = value
            End Set
        End Property
    End Class

    ''' <summary>Panel with a border, a caption bar (Text) and an optional content image; children sit below the caption.</summary>
    Public Class GroupControl
        Inherits Panel
        Implements ISupportInitialize

        Private Const AltoTitulo As Integer = 20
        Private _showCaption As Boolean = True

        Public ReadOnly Property AppearanceCaption As New AppearanceObject
        Public Property ContentImage As Image
        Public Property ContentImageAlignment As ContentAlignment = ContentAlignment.MiddleCenter

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            ShowCaption = True
        End Sub

        Public Property ShowCaption As Boolean
            Get
                Return _showCaption
            End Get
            Set(ByVal value As Boolean)
                _showCaption = value
                Padding = New Padding(2, If(value, AltoTitulo + 2, 2), 2, 2)
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim zona As Rectangle = DisplayRectangle
            If ContentImage IsNot Nothing Then
                Dim a As Integer = ContentImageAlignment
                Dim x As Integer = zona.X + If((a And &H444) <> 0, zona.Width - ContentImage.Width, If((a And &H222) <> 0, (zona.Width - ContentImage.Width) \ 2, 0))
                Dim y As Integer = zona.Y + If(a >= &H100, zona.Height - ContentImage.Height, If(a >= &H10, (zona.Height - ContentImage.Height) \ 2, 0))
                g.DrawImage(ContentImage, x, y, ContentImage.Width, ContentImage.Height)
            End If
            If ShowCaption Then
                Dim titulo As New Rectangle(1, 1, Width - 2, AltoTitulo)
                g.FillRectangle(SystemBrushes.GradientInactiveCaption, titulo)
                titulo.Inflate(-4, 0)
                TextRenderer.DrawText(g, Text, If(AppearanceCaption.Font, Font), titulo, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            End If
            ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The text box itself (its text, keys and focus are a TextBox's); Properties holds the editor settings.</summary>
    Public Class TextEdit
        Inherits TextBox

        Public ReadOnly Property Properties As TextEditProperties

        Public Sub New()
            Properties = New TextEditProperties(Me)
        End Sub
    End Class

    ''' <summary>Editor settings of a TextEdit; the alignment in Appearance is applied at EndInit.</summary>
    Public Class TextEditProperties
        Implements ISupportInitialize

        Private ReadOnly Caja As TextEdit
        Public ReadOnly Property Appearance As New AppearanceObject

        Friend Sub New(ByVal caja As TextEdit)
            Me.Caja = caja
        End Sub

        Public Property PasswordChar As Char
            Get
                Return Caja.PasswordChar
            End Get
            Set(ByVal value As Char)
                Caja.PasswordChar = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' Only Center or Left can result, and only when EndInit runs; VAlignment and any later
        ''' change to Appearance are ignored, whereas a DevExpress editor applies its appearance
        ''' whenever it repaints.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Caja.TextAlign = If(Appearance.TextOptions.HAlignment = HorzAlignment.Center, HorizontalAlignment.Center, HorizontalAlignment.Left)
        End Sub
    End Class

    ''' <summary>Label painted from its Appearance (background, optional vertical gradient, font, colour, alignment).</summary>
    Public Class LabelControl
        Inherits Control

        Public ReadOnly Property Appearance As New AppearanceObject
        ''' <summary>
        ''' Stored but never read in this stub, so the label keeps the size it is given; a
        ''' DevExpress LabelControl in the Default mode resizes itself to fit its text.
        ''' </summary>
        Public Property AutoSizeMode As LabelAutoSizeMode

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim a As AppearanceObject = Appearance
            If (a.BackColor.A > 0 OrElse a.BackColor2.A > 0) AndAlso Width > 0 AndAlso Height > 0 Then
                Using b As New LinearGradientBrush(ClientRectangle, a.BackColor, If(a.BackColor2.IsEmpty, a.BackColor, a.BackColor2), 90.0F)
                    e.Graphics.FillRectangle(b, ClientRectangle)
                End Using
            End If
            Dim f As TextFormatFlags = TextFormatFlags.WordBreak
            If a.TextOptions.HAlignment = HorzAlignment.Center Then f = f Or TextFormatFlags.HorizontalCenter
            If a.TextOptions.VAlignment = VertAlignment.Center Then f = f Or TextFormatFlags.VerticalCenter
            TextRenderer.DrawText(e.Graphics, Text, If(a.Font, Font), ClientRectangle, If(a.ForeColor.IsEmpty, ForeColor, a.ForeColor), f)
        End Sub
    End Class

    ''' <summary>Push button showing its Image before its Text.</summary>
    Public Class CheckButton
        Inherits Button

        ''' <summary>
        ''' Unlike the DevExpress CheckButton, which keeps a Checked state that each click toggles,
        ''' this stub is a plain push button with no checked state.
        ''' </summary>
        Public Sub New()
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub
    End Class

    ''' <summary>Panel that scrolls when its children do not fit.</summary>
    Public Class XtraScrollableControl
        Inherits Panel

        Public Sub New()
            AutoScroll = True
        End Sub
    End Class

End Namespace
