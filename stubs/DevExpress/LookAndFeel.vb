' A small stand-in for the DevExpress look-and-feel component, written for ZalriDor.
Namespace DevExpress.LookAndFeel

    ''' <summary>Holds the application's skin name (the name is recorded; nothing is repainted).</summary>
    Public Class DefaultLookAndFeel
        Inherits System.ComponentModel.Component

        Public ReadOnly Property LookAndFeel As New UserLookAndFeel

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub
    End Class

    Public Class UserLookAndFeel
        Public Property SkinName As String = ""

        Public Sub SetSkinStyle(ByVal skinName As String)
            Me.SkinName = skinName
        End Sub
    End Class

End Namespace
