''' <summary>
''' Both e-mail items show the progress window for their two steps and leave one message
''' in the mail client's outbox with the file of the selected tab attached.
''' </summary>
Public Class MailTests
    <Fact>
    Public Sub SendCubeAndSendExcelLeaveAMessageWithTheFileAttached()
        Dim Salida As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Outbox")
        Dim Antes As Integer = If(Directory.Exists(Salida), Directory.GetFiles(Salida).Length, 0)
        Dim Cubo As String = Temporal("cube")
        Dim Pasos As New List(Of Integer)
        ' Hooks the progress window before each send and records the bar's value when it closes;
        ' both sends must end at 2.
        Dim Seguir = Sub()
                         Dim Dialogo As Form = Formulario("frmDialog")
                         AddHandler Dialogo.FormClosed, Sub() Pasos.Add(Control(Of ProgressBar)(Dialogo, "Barra").Value)
                     End Sub
        Run(Sub()
                ' The first tab holds a cube with Sales of 1234567 so that the Excel attachment
                ' can be recognised; the cube is sent from the second tab and the Excel file from
                ' the first.
                Abrir(Muestra.Replace("|1200|30<", "|1234567|30<"))
                Dim Primera As FarsiLibrary.Win.FATabStripItem = Pestanas.SelectedItem
                Abrir()
                Seguir()
                ' Only the cube send asks for a file path, and the bytes saved there are compared
                ' with the attachment.
                Responder(Archivo(Cubo))
                Menu(Informes, "Email", "Send a 'cube' file")
                Pestanas.SelectedItem = Primera
                Seguir()
                Menu(Informes, "Email", "Send an 'excel' file")
            End Sub)
        Assert.Equal({2, 2}, Pasos)
        ' The new messages are the files beyond the earlier count, oldest first, so index 0 is the
        ' cube send.
        Dim Mensajes = Directory.GetFiles(Salida).OrderBy(Function(f) File.GetLastWriteTime(f)).Skip(Antes).Select(Function(f) File.ReadAllText(f)).ToArray
        Assert.Equal(2, Mensajes.Length)
        Assert.All(Mensajes, Sub(m) Assert.Contains("Subject: Visualizer Garronia report", m))
        ' The attachments are base64 split into lines; removing the line breaks lets the first 60
        ' characters be found.
        Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(Cubo)).Substring(0, 60), Mensajes(0).Replace(vbCrLf, ""))
        Assert.Contains("fileExcelOutlook", Mensajes(1))
        ' The Excel attachment is written as fileExcelOutlook in the current directory.
        Assert.StartsWith("<?xml", File.ReadAllText("fileExcelOutlook"))
        Assert.Contains(">1234567<", File.ReadAllText("fileExcelOutlook"))
        Assert.Contains(Convert.ToBase64String(File.ReadAllBytes("fileExcelOutlook")).Substring(0, 60), Mensajes(1).Replace(vbCrLf, ""))
    End Sub
End Class
