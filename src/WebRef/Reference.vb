Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebRef

    ''' <summary>
    ''' SOAP client for a single remote "MyReader" operation, which returns a DataSet either
    ''' synchronously or through the event-based async pattern. It also keeps the base class's
    ''' default-credential setting consistent with whether the endpoint is local.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://www.valtatix.com/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Completion callback handed to InvokeAsync. It is created on the first async call and
        ''' reused by every later call.
        ''' </summary>
        Private MyReaderOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Records whether UseDefaultCredentials was chosen deliberately. While False, moving the
        ''' Url away from a local endpoint switches default credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            ' Assigning through the shadowing Url property, rather than MyBase.Url, runs its
            ' credential check against the configured address.
            Me.Url = Global.ZalriDor.My.MySettings.Default.ZalriDor_WebRef_Service
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any direct assignment, even one to the current value, stops Url changes from
                ' overriding this setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        Public Event MyReaderCompleted As MyReaderCompletedEventHandler

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valtatix.com/MyReader", RequestNamespace:="http://www.valtatix.com/", ResponseNamespace:="http://www.valtatix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MyReader(ByVal sql As String, ByVal ToReader As Boolean, ByVal password As String, ByVal TableName As String, ByVal MyProduct As String) As System.Data.DataSet
            ' Blocks until the response arrives. Arguments are passed by position and must match
            ' the SOAP parameter order.
            Dim results() As Object = Me.Invoke("MyReader", New Object() {sql, ToReader, password, TableName, MyProduct})
            ' The first result element is the operation's return value. A non-DataSet value makes
            ' this cast throw.
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub MyReaderAsync(ByVal sql As String, ByVal ToReader As Boolean, ByVal password As String, ByVal TableName As String, ByVal MyProduct As String)
            Me.MyReaderAsync(sql, ToReader, password, TableName, MyProduct, Nothing)
        End Sub

        Public Overloads Sub MyReaderAsync(ByVal sql As String, ByVal ToReader As Boolean, ByVal password As String, ByVal TableName As String, ByVal MyProduct As String, ByVal userState As Object)
            If (Me.MyReaderOperationCompleted Is Nothing) Then
                Me.MyReaderOperationCompleted = AddressOf Me.OnMyReaderOperationCompleted
            End If
            ' userState travels with the call and is the key that CancelAsync uses to cancel it.
            Me.InvokeAsync("MyReader", New Object() {sql, ToReader, password, TableName, MyProduct}, Me.MyReaderOperationCompleted, userState)
        End Sub

        Private Sub OnMyReaderOperationCompleted(ByVal arg As Object)
            ' MyReaderCompletedEvent is the event's implicit delegate field. Checking it skips
            ' building event arguments when nobody is subscribed.
            If (Not (Me.MyReaderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised through the SendOrPostCallback, which InvokeAsync posts back to the
                ' caller's synchronization context when one exists.
                RaiseEvent MyReaderCompleted(Me, New MyReaderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Cancels the pending call started with the same userState. Its completion then reports
        ''' Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' An endpoint counts as local only when its host is localhost (case-insensitive) and its
        ''' port is 1024 or higher. For example, localhost:80 returns False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address throws UriFormatException here instead of returning
            ' False.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MyReaderCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The raw result array from the completed call. Only element 0 is read.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws when the call failed or was cancelled, so reading Result only succeeds
                ' after success.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")>  _
    Public Delegate Sub MyReaderCompletedEventHandler(ByVal sender As Object, ByVal e As MyReaderCompletedEventArgs)

End Namespace
