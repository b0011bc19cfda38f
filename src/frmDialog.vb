''' <summary>
''' Progress window that frmInformes shows while it prepares an e-mail.
''' </summary>
Public Class frmDialog

End Class

Module Dialogo
    ''' <summary>
    ''' Shows the progress window without blocking, with Pasos as the bar's maximum.
    ''' </summary>
    Public Sub MostrarProgressBar(ByVal Titulo As String, ByVal Texto As String, ByVal Pasos As Integer)
        With frmDialog
            .Text = Titulo
            .LblTexto.Text = Texto
            .Barra.Maximum = Pasos
            .Barra.Value = 0
            .Show()
            .Refresh()
        End With
    End Sub

    Public Sub PerformStep(ByVal Texto As String)
        With frmDialog
            .LblTexto.Text = Texto
            .Barra.PerformStep()
            .Refresh()
        End With
    End Sub
End Module
