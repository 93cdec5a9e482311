Imports System.Collections.Concurrent
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The test's own data server on 127.0.0.1. It serves Files under the path the program asks for,
''' answers 404 to anything else, and records the name of every file asked for.
''' </summary>
Friend Module Server
    Friend Const FilesPath As String = "/Jalsanex/obmenia-database/master/orarFiles/"
    Friend ReadOnly Files As New ConcurrentDictionary(Of String, Byte())
    Friend ReadOnly Requests As New ConcurrentQueue(Of String)
    Friend ReadOnly Host As String = Start()

    Private Function Start() As String
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim prefix = "http://127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port & "/"
        probe.Stop()
        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Dim serving As New Thread(Sub() Serve(listener)) With {.IsBackground = True}
        serving.Start()
        Environment.SetEnvironmentVariable("ORAR_SERVER", prefix)
        Return prefix
    End Function

    Private Sub Serve(listener As HttpListener)
        While True
            Dim context = listener.GetContext()
            Dim path = context.Request.Url.AbsolutePath
            Dim body As Byte() = Nothing
            Requests.Enqueue(path.Substring(path.LastIndexOf("/"c) + 1))
            If path.StartsWith(FilesPath) AndAlso Files.TryGetValue(path.Substring(FilesPath.Length), body) Then
                context.Response.OutputStream.Write(body, 0, body.Length)
            Else
                context.Response.StatusCode = 404
            End If
            context.Response.Close()
        End While
    End Sub

    Friend Sub Serve(name As String, content As String)
        Files(name) = Text.Encoding.UTF8.GetBytes(content)
    End Sub
End Module

''' <summary>
''' Every form lives on one thread of its own, as in the program; tests hand their bodies to it.
''' </summary>
Friend Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                For Each queued In work.GetConsumingEnumerable()
                                    queued()
                                Next
                            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    Friend Sub Run(body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Pumps the message loop until condition holds, for at most 20 seconds.</summary>
    Friend Sub WaitFor(condition As Func(Of Boolean))
        Dim deadline = Date.Now.AddSeconds(20)
        While Not condition()
            If Date.Now > deadline Then Throw New TimeoutException()
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Runs action and answers the modal box it opens, as a user would: a message box gets the
    ''' button of result, the save dialog gets the path saveAs and its Save button. Returns the
    ''' message box's text, or Nothing when no box opened.
    ''' </summary>
    Friend Function Answer(action As Action, Optional result As DialogResult = DialogResult.OK, Optional saveAs As String = Nothing) As String
        Dim text As String = Nothing
        Dim answered As New HashSet(Of Form)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each box As Form In Application.OpenForms
                                       If Not answered.Add(box) Then Continue For
                                       Select Case box.GetType().Name
                                           Case "MessageBoxForm"
                                               timer.Stop()
                                               text = CStr(Field(box, "msgbox_text"))
                                               box.DialogResult = result
                                               Return
                                           Case "DialogForm"
                                               Dim dialog = Field(box, "owner")
                                               CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = saveAs
                                               CType(Field(dialog, "openSaveButton"), Button).PerformClick()
                                               Return
                                       End Select
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return text
    End Function

    Private Function Field(owner As Object, name As String) As Object
        Dim type = owner.GetType()
        While type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic) Is Nothing
            type = type.BaseType
        End While
        Return type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(owner)
    End Function
End Module

''' <summary>
''' Each test starts with no served files, no cached schedule and no open forms, and closes the
''' forms it opened.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected Shared ReadOnly Cached As String = Path.GetTempPath() & "Orar.png"
    Protected Shared ReadOnly Stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs"))
    Friend Shared ReadOnly Forms As Global.Orar.My.MyProject.MyForms = Global.Orar.My.MyProject.Forms

    Protected Sub New()
        Server.Files.Clear()
        While Server.Requests.TryDequeue(Nothing)
        End While
        If File.Exists(Cached) Then File.Delete(Cached)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub()
                   Forms.orar = Nothing
                   Forms.eventsPanel = Nothing
                   Forms.assignmentsPanel = Nothing
                   Forms.materialsPanel = Nothing
               End Sub)
    End Sub

    ''' <summary>A PNG picture of the given width, as the server or the cache holds it.</summary>
    Protected Shared Function Picture(width As Integer) As Byte()
        Using image As New Bitmap(width, 20), stream As New MemoryStream()
            image.Save(stream, Imaging.ImageFormat.Png)
            Return stream.ToArray()
        End Using
    End Function
End Class
