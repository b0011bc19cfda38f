' A small stand-in for the MSMAPI mail session and message controls, written for ZalriDor.
Namespace MSMAPI

    ''' <summary>Mail session: SignOn opens a session with a new SessionID, SignOff closes it.</summary>
    Public Class MAPISessionClass
        Friend Shared ReadOnly Abiertas As New List(Of Integer)
        Private Shared Ultima As Integer

        Public Property DownLoadMail As Boolean
        Public Property LogonUI As Boolean
        Public Property NewSession As Boolean
        Public Property SessionID As Integer

        ''' <summary>
        ''' SignOn only hands out the next number and ignores LogonUI, DownLoadMail and NewSession,
        ''' whereas the MSMAPI session control logs on to a mail profile and can show a logon
        ''' dialog.
        ''' </summary>
        Public Sub SignOn()
            Ultima += 1
            SessionID = Ultima
            Abiertas.Add(SessionID)
        End Sub

        Public Sub SignOff()
            Abiertas.Remove(SessionID)
            SessionID = 0
        End Sub
    End Class

    ''' <summary>Message: Send writes it as one .eml file into My Documents/Outbox.</summary>
    Public Class MAPIMessagesClass
        Private Class Adjunto
            Public PathName As String
            Public Name As String
        End Class

        Private ReadOnly Adjuntos As New List(Of Adjunto)
        Private Shared Contador As Integer

        Public Property AddressModifiable As Boolean
        Public Property AddressResolveUI As Boolean
        ''' <summary>
        ''' FetchSorted and FetchUnreadOnly are only stored: this stub has no Fetch and reads no
        ''' mail, unlike the MSMAPI messages control.
        ''' </summary>
        Public Property FetchSorted As Boolean
        Public Property FetchUnreadOnly As Boolean
        Public Property SessionID As Integer
        Public Property MsgReceiptRequested As Boolean
        Public Property MsgSubject As String = ""
        Public Property MsgNoteText As String = ""
        Public Property AttachmentIndex As Integer
        Public Property AttachmentType As Integer

        Public ReadOnly Property AttachmentCount As Integer
            Get
                Return Adjuntos.Count
            End Get
        End Property

        ''' <summary>The attachment at AttachmentIndex; an index equal to AttachmentCount adds one.</summary>
        Private Function Actual() As Adjunto
            If AttachmentIndex = Adjuntos.Count Then Adjuntos.Add(New Adjunto)
            Return Adjuntos(AttachmentIndex)
        End Function

        Public WriteOnly Property AttachmentPathName As String
            Set(ByVal value As String)
                Actual().PathName = value
            End Set
        End Property

        Public WriteOnly Property AttachmentName As String
            Set(ByVal value As String)
                Actual().Name = value
            End Set
        End Property

        Public Sub Compose()
            Adjuntos.Clear()
            AttachmentIndex = 0
            MsgSubject = ""
            MsgNoteText = ""
            MsgReceiptRequested = False
        End Sub

        ''' <summary>Hands the message to the outbox; showDialog has no window here.</summary>
        Public Sub Send(ByVal showDialog As Boolean)
            If Not MAPISessionClass.Abiertas.Contains(SessionID) Then Throw New InvalidOperationException("MAPI: no valid session")
            Dim Limite As String = "=_" & Guid.NewGuid().ToString("N")
            Dim Eml As String = "Subject: " & MsgSubject & vbCrLf & "Date: " & Date.UtcNow.ToString("r") & vbCrLf & "MIME-Version: 1.0" & vbCrLf &
                "Content-Type: multipart/mixed; boundary=""" & Limite & """" & vbCrLf & vbCrLf &
                "--" & Limite & vbCrLf & "Content-Type: text/plain; charset=utf-8" & vbCrLf & vbCrLf & MsgNoteText & vbCrLf
            For Each A As Adjunto In Adjuntos
                Dim Nombre As String = A.Name.Substring(A.Name.LastIndexOfAny({"/"c, "\"c}) + 1)
                Eml &= "--" & Limite & vbCrLf & "Content-Type: application/octet-stream; name=""" & Nombre & """" & vbCrLf &
                    "Content-Transfer-Encoding: base64" & vbCrLf & "Content-Disposition: attachment; filename=""" & Nombre & """" & vbCrLf & vbCrLf &
                    Convert.ToBase64String(IO.File.ReadAllBytes(A.PathName), Base64FormattingOptions.InsertLineBreaks) & vbCrLf
            Next
            Eml &= "--" & Limite & "--" & vbCrLf

            Dim Carpeta As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "/Outbox"
            IO.Directory.CreateDirectory(Carpeta)
            Dim Archivo As String
            Do
                Contador += 1
                Archivo = Carpeta & "/" & Now.ToString("yyyyMMddHHmmss") & "_" & Contador & ".eml"
            Loop While IO.File.Exists(Archivo)
            IO.File.WriteAllText(Archivo, Eml)
        End Sub
    End Class

End Namespace
