' Startup form that gates access to the reports window. On load it prepares the working folders
' and the skin, then acts in one of three ways: opens frmInformes straight away when KeyReg equals
' KeyNeed, asks for a validation code when they differ, or shows only panel P1 at a larger size
' when ShowFromInformes is set. Code entry uses three events in order: KeyDown flags non-digit
' keys, KeyPress drops them, and KeyUp compares the text with a value derived from TxPuesto. A
' match reveals BtOk, which stores the code and opens the reports window.
Imports System.IO
Public Class frmPass
    ''' <summary>
    ''' Set by KeyDown and read by the KeyPress event that follows it for the same key.
    ''' </summary>
    Dim nonNumberEntered As Boolean = False

    Public ShowFromInformes As Boolean = False

    Private Sub frmPass_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Show()
        TxtVersion.Text = "Ver. " & System.Windows.Forms.Application.ProductVersion
        TxPuesto.Text = KeySeed
        TxValidacion.Text = KeyReg
        Path = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Garronia\Visualizer\"
        PathTemp = Path & "temp\"
        If Not My.Computer.FileSystem.DirectoryExists(PathTemp) Then
            My.Computer.FileSystem.CreateDirectory(PathTemp)
        End If
        ' On first run the setting is missing, so a default skin is chosen and saved for later
        ' sessions.
        Tema = GetSetting("Vis_pr", "Inicio", "Tema", "SinTema")
        If Tema = "SinTema" Then
            Tema = "DevExpress Style"
            SaveSetting("Vis_pr", "Inicio", "Tema", "DevExpress Style")
        End If

        DefaultLookAndFeel1.LookAndFeel.SetSkinStyle(Tema)


        If Not ShowFromInformes Then
            If KeyReg = KeyNeed Then
                Gr1.Visible = True
                Gr2.Visible = True
                Gr4.Visible = True
                Gr3.Visible = True
                P1.Visible = False
                Me.Width = 415
                Me.Height = 262
                Espera(2)


                ' Writes the embedded cube resource to disk, because AbrirCubo opens cubes by file
                ' path.
                Dim sFile As String = Path & "cubo.cube"
                Dim fsVar As New FileStream(sFile, FileMode.Create, FileAccess.Write)

                fsVar.Write(My.Resources.cubo, 0, My.Resources.cubo.Length)
                fsVar.Close()
                With frmInformes
                    Tab = New FarsiLibrary.Win.FATabStripItem(sFile, Nothing)
                    .AbrirCubo(sFile, "")
                    .FatTabCnt.Items.Remove(Tab)

                End With

                ' Registers the .cube extension so that opening such a file launches this
                ' executable.
                UtilRegistry.AsociarExtension("cube", System.Windows.Forms.Application.ExecutablePath, "PELRAVEL", "open", "PELRAVEL CUBE")
                frmInformes.Show()
                Me.Close()

                ' Only the text before the first comma of the first argument is used as the cube
                ' path.
                If My.Application.CommandLineArgs.Count > 0 Then

                    Dim sp() As String = Split(My.Application.CommandLineArgs(0), ",")


                    frmInformes.AbrirCubo(sp(0), "")

                End If



            Else ' Clave no válida

                Me.Width = 415
                Me.Height = 262
                Gr1.Visible = True
                Gr2.Visible = True
                Gr4.Visible = True
                Gr3.Visible = True
                P1.Visible = False
                With TxValidacion
                    .Enabled = True
                    .Focus()
                End With

            End If
        Else
            Gr1.Visible = False
            Gr2.Visible = False
            Gr4.Visible = False
            Gr3.Visible = False
            P1.Visible = True
            Me.Width = 815
            Me.Height = 745
        End If

    End Sub

    Private Sub TxValidacion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxValidacion.KeyDown
        nonNumberEntered = False

        ' Top-row digits, keypad digits and Backspace are allowed, and every other key sets the
        ' flag.
        If e.KeyCode < Keys.D0 OrElse e.KeyCode > Keys.D9 Then
            If e.KeyCode < Keys.NumPad0 OrElse e.KeyCode > Keys.NumPad9 Then
                If e.KeyCode <> Keys.Back Then
                    nonNumberEntered = True
                End If
            End If
        End If
    End Sub

    Private Sub TxValidacion_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxValidacion.KeyPress
        If nonNumberEntered = True Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtValidacion_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxValidacion.KeyUp
        If TxValidacion.Text = "" Then

        Else
            Dim dd As Long
            Dim sp() As String = Split(TxPuesto.Text, ",")
            ' TxPuesto must hold at least nine comma-separated integers. Fields 0+2+4, 1+3+5 and
            ' 6+7+8 are summed, the three sums are multiplied, and the product is squared. For
            ' example, nine 1s give (3·3·3)² = 729.
            dd = ((CInt(sp(0)) + CInt(sp(2)) + CInt(sp(4))) * (CInt(sp(1)) + CInt(sp(3)) + CInt(sp(5))) * (CInt(sp(6)) + CInt(sp(7)) + CInt(sp(8)))) ^ 2

            If dd = CDbl(TxValidacion.Text) Then
                With TxValidacion
                    .Enabled = False
                    .Width = 70
                End With
                BtOk.Visible = True
            End If
        End If

    End Sub

    Private Sub BtOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtOk.Click
        ' The accepted code is saved under the KeyNeed setting.
        SaveSetting("Vis_pr", "Inicio", "KeyNeed", Me.TxValidacion.Text)
        frmInformes.Show()
        Me.Close()
    End Sub


End Class
