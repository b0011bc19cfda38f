Imports System.Security.Cryptography
Imports System.Text
Module Puesto
    'Puesto de trabajo, clave y rutas de la aplicacion
    Public KeySeed As String = CodigoPuesto()
    Public KeyNeed As String = ClaveDePuesto(KeySeed)
    Public KeyReg As String = GetSetting("Vis_pr", "Inicio", "KeyNeed", "")
    Public Path, PathTemp As String

    ''' <summary>
    ''' Nine numbers from 0 to 99 taken from this machine's name, the same on every start.
    ''' </summary>
    Private Function CodigoPuesto() As String
        Dim Hash() As Byte = MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(Environment.MachineName))
        Dim Campos(8) As String
        For i As Integer = 0 To 8
            Campos(i) = (Hash(i) Mod 100).ToString
        Next
        Return String.Join(",", Campos)
    End Function

    ''' <summary>
    ''' The key for a workstation code, by the rule of frmPass.TxtValidacion_KeyUp.
    ''' </summary>
    Private Function ClaveDePuesto(ByVal Codigo As String) As String
        Dim sp() As String = Split(Codigo, ",")
        Return CLng(((CInt(sp(0)) + CInt(sp(2)) + CInt(sp(4))) * (CInt(sp(1)) + CInt(sp(3)) + CInt(sp(5))) * (CInt(sp(6)) + CInt(sp(7)) + CInt(sp(8)))) ^ 2).ToString
    End Function

    ''' <summary>
    ''' Waits the given seconds while the windows keep painting.
    ''' </summary>
    Public Sub Espera(ByVal Segundos As Integer)
        Dim Fin As Date = Now.AddSeconds(Segundos)
        While Now < Fin
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub
End Module
