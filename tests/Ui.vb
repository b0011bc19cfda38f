Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one UI thread and answers its modal dialogs as a user would:
''' each queued answer takes the next dialog; a dialog with no answer waiting is closed and its
''' text kept in Mensajes.
''' </summary>
Public Module Ui
    Public ReadOnly Mensajes As New List(Of String)
    Private ReadOnly Respuestas As New Queue(Of Action(Of Form))
    Private Marshal As Control
    Private Pendiente As Boolean
    Private ReadOnly Fallos As New List(Of Exception)

    Public Sub Run(ByVal Accion As Action)
        If Marshal Is Nothing Then Iniciar()
        Mensajes.Clear()
        Dim Fallo As Exception = Nothing
        Dim Llamada = Marshal.BeginInvoke(Sub()
                                              Try
                                                  Accion()
                                              Catch ex As Exception
                                                  Fallo = ex
                                              End Try
                                          End Sub)
        If Not Llamada.AsyncWaitHandle.WaitOne(60000) Then Throw New TimeoutException("UI action still running")
        Respuestas.Clear()
        If Fallo Is Nothing Then Fallo = Fallos.FirstOrDefault()
        Fallos.Clear()
        If Fallo IsNot Nothing Then ExceptionDispatchInfo.Capture(Fallo).Throw()
    End Sub

    Public Sub Responder(ByVal ParamArray Acciones() As Action(Of Form))
        For Each Accion As Action(Of Form) In Acciones
            Respuestas.Enqueue(Accion)
        Next
    End Sub

    ''' <summary>
    ''' The program's own instance of a form (My.Forms), as its code reaches it.
    ''' </summary>
    Public Function Formulario(ByVal Nombre As String) As Form
        Dim Forms As Object = GetType(ZalriDor.frmInformes).Assembly.GetType("ZalriDor.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return Forms.GetType().GetProperty(Nombre).GetValue(Forms)
    End Function

    Public Function Control(Of T As Control)(ByVal Padre As Control, ByVal Nombre As String) As T
        Return Padre.Controls.Find(Nombre, True).Cast(Of T).First()
    End Function

    Public Function Todos(ByVal Padre As Control) As IEnumerable(Of Control)
        Return Padre.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Todos(c)))
    End Function

    ''' <summary>
    ''' Clicks a menu entry of a form's main menu, found by its caption path.
    ''' </summary>
    Public Sub Menu(ByVal Forma As Form, ByVal ParamArray Camino() As String)
        Dim Items As ToolStripItemCollection = Forma.MainMenuStrip.Items
        Dim Item As ToolStripMenuItem = Nothing
        For Each Caption As String In Camino
            Item = Items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text = Caption)
            Items = Item.DropDownItems
        Next
        Item.PerformClick()
    End Sub

    Public Function Pulsar(ByVal Texto As String) As Action(Of Form)
        Return Sub(f)
                   Mensajes.Add(Leer(f))
                   Todos(f).OfType(Of Button).First(Function(b) b.Text = Texto).PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Types a path into a file dialog's name box and confirms it.
    ''' </summary>
    Public Function Archivo(ByVal Ruta As String) As Action(Of Form)
        Return Sub(f)
                   Todos(f).OfType(Of ComboBox).ElementAt(1).Text = Ruta
                   Todos(f).OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Types a key as the keyboard does: KeyDown, KeyPress (the character goes in unless a
    ''' handler refuses it), KeyUp.
    ''' </summary>
    Public Sub Teclear(ByVal Caja As TextBox, ByVal Tecla As Keys, ByVal Caracter As Char)
        Dim Pulsacion As New KeyPressEventArgs(Caracter)
        Invocar(Caja, "OnKeyDown", New KeyEventArgs(Tecla))
        Invocar(Caja, "OnKeyPress", Pulsacion)
        If Not Pulsacion.Handled Then Caja.AppendText(Caracter)
        Invocar(Caja, "OnKeyUp", New KeyEventArgs(Tecla))
    End Sub

    Public Sub Clic(ByVal Objeto As Control, ByVal x As Integer, ByVal y As Integer)
        Invocar(Objeto, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        Invocar(Objeto, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    Private Sub Invocar(ByVal Objeto As Object, ByVal Metodo As String, ByVal Argumento As Object)
        Objeto.GetType().GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Objeto, {Argumento})
    End Sub

    Private Function Leer(ByVal f As Form) As String
        Dim Campo As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(Campo Is Nothing, f.Text, CStr(Campo.GetValue(f)))
    End Function

    Private Sub Iniciar()
        ' The test host reads its own config: the setting is pointed at this machine as in App.config.
        Dim Ajustes As Object = GetType(ZalriDor.frmInformes).Assembly.GetType("ZalriDor.My.MySettings").GetProperty("Default").GetValue(Nothing)
        Ajustes("ZalriDor_WebRef_Service") = Xml.Linq.XDocument.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ZalriDor.exe.config")).Descendants("value").First().Value
        Dim Listo As New ManualResetEvent(False)
        Dim Hilo As New Thread(Sub()
                                   Marshal = New Form
                                   Marshal.CreateControl()
                                   Dim h As IntPtr = Marshal.Handle
                                   Dim Reloj As New Windows.Forms.Timer With {.Interval = 150}
                                   AddHandler Reloj.Tick, AddressOf Contestar
                                   Reloj.Start()
                                   Listo.Set()
                                   Application.Run()
                               End Sub)
        Hilo.SetApartmentState(ApartmentState.STA)
        Hilo.IsBackground = True
        Hilo.Start()
        Listo.WaitOne()
    End Sub

    ''' <summary>
    ''' Answers the newest modal dialog. The answer is posted, so that the timer goes on ticking
    ''' while it runs and can answer a dialog that the answer opens in turn.
    ''' </summary>
    Private Sub Contestar(ByVal sender As Object, ByVal e As EventArgs)
        If Pendiente Then Exit Sub
        Dim Dialogo As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If Dialogo Is Nothing Then Exit Sub
        Dim Respuesta As Action(Of Form) = If(Respuestas.Count > 0, Respuestas.Dequeue(), AddressOf Cerrar)
        Pendiente = True
        Marshal.BeginInvoke(Sub()
                                Pendiente = False
                                Try
                                    Respuesta(Dialogo)
                                Catch ex As Exception
                                    Fallos.Add(ex)
                                    Dialogo.Close()
                                End Try
                            End Sub)
    End Sub

    Private Sub Cerrar(ByVal f As Form)
        Mensajes.Add(Leer(f))
        f.Close()
    End Sub
End Module
