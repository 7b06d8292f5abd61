Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Mono.Data.Sqlite

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

' Runs the jobs as the program joins them: the forms' default instances, the working folder's main and pic/,
' and the stand-in news service reached through the proxy setting.
Friend Module Harness
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Service As New Lazy(Of Integer)(AddressOf StartService)

    Public ReadOnly Property Forms As Daily.My.MyProject.MyForms
        Get
            Return Daily.My.MyProject.Forms
        End Get
    End Property

    ' Mono's Windows Forms posts every asynchronous completion to one thread, so all jobs run on this one.
    Private ReadOnly Jobs As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly JobThread As New Thread(
        Sub()
            For Each job As Action In Jobs.GetConsumingEnumerable()
                job()
            Next
        End Sub) With {.IsBackground = True}

    ' Runs body on the jobs' thread, in the caller's culture, with new default instances of the forms, in a new
    ' working folder with pic/. A timer closes each modal window: a message box's text goes to Messages; any other
    ' window is first handed to onDialog.
    Public Sub Run(ByVal body As Action, Optional ByVal onDialog As Action(Of Form) = Nothing)
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "pic")).Parent.FullName
        Messages.Clear()
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        Dim culture As Globalization.CultureInfo = Thread.CurrentThread.CurrentCulture
        Jobs.Add(
            Sub()
                Thread.CurrentThread.CurrentCulture = culture
                Dim handling As New List(Of Form)
                Dim timer As New Windows.Forms.Timer With {.Interval = 100}
                AddHandler timer.Tick,
                    Sub()
                        For Each window As Form In Application.OpenForms.Cast(Of Form).ToList()
                            If Not window.Modal OrElse Not window.Visible OrElse handling.Contains(window) Then Continue For
                            handling.Add(window)
                            ' Handled after this tick, so that the timer ticks on in a window that this one opens.
                            window.BeginInvoke(
                                Sub()
                                    Dim text As FieldInfo = window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                    Try
                                        If text IsNot Nothing Then Messages.Add(text.GetValue(window)) Else onDialog(window)
                                    Catch ex As Exception
                                        failure = If(failure, ex)
                                    End Try
                                    window.Close()
                                    handling.Remove(window)
                                End Sub)
                        Next
                    End Sub
                ' An exception in an event handler goes to this event, not to the caller.
                Dim onException As ThreadExceptionEventHandler = Sub(sender, e) failure = If(failure, e.Exception)
                AddHandler Application.ThreadException, onException
                timer.Start()
                Try
                    body()
                Catch ex As Exception
                    failure = If(failure, ex)
                End Try
                timer.Dispose()
                ' Closing Form1 calls Application.Exit, whose quit message would end the next Run's first window at once.
                Application.DoEvents()
                RemoveHandler Application.ThreadException, onException
                Forms.LoginForm = Nothing
                Forms.Form1 = Nothing
                Forms.OptionsDlg = Nothing
                Forms.LoadNewsDlg = Nothing
                done.Set()
            End Sub)
        If Not JobThread.IsAlive Then JobThread.Start()
        done.Wait()
        If failure IsNot Nothing Then Throw New Exception("The job failed", failure)
    End Sub

    ' Runs SQL, its values bound by position, on the working folder's main, made from main.sql as the program
    ' makes it when it is missing; gives the rows.
    Public Function Sql(ByVal text As String, ParamArray values() As Object) As List(Of Object())
        Dim isNew As Boolean = Not File.Exists("main")
        Using connection As New SqliteConnection("Data Source=main")
            connection.Open()
            If isNew Then
                Call New SqliteCommand(File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(Daily.LoginForm).Assembly.Location), "main.sql")), connection).ExecuteNonQuery()
            End If
            Dim command As New SqliteCommand(text, connection)
            For Each value As Object In values
                command.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            Sql = New List(Of Object())
            Using reader As SqliteDataReader = command.ExecuteReader()
                While reader.Read()
                    Dim row(reader.FieldCount - 1) As Object
                    reader.GetValues(row)
                    Sql.Add(row)
                End While
            End Using
        End Using
    End Function

    ' Points main's proxy row at the stand-in news service, started once on a free loopback port.
    Public Sub UseStandIn()
        Sql("update proxy set server = '127.000.000.001', port = ?, isused = 1 where id = 1", Service.Value)
    End Sub

    Private Function StartService() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Call New Thread(Sub() Global.NewsService.NewsService.Serve(listener)) With {.IsBackground = True}.Start()
        Return CType(listener.LocalEndpoint, IPEndPoint).Port
    End Function

    ' Picks the dates in the dialog, presses Load, and waits until the download has ended.
    Public Sub LoadNews(ByVal dialog As Daily.LoadNewsDlg, ByVal first As Date, ByVal last As Date)
        dialog.Date1.Value = first
        dialog.Date2.Value = last
        dialog.Button1.PerformClick()
        Dim deadline As Date = Now.AddSeconds(30)
        Do Until dialog.Button1.Enabled OrElse Now > deadline
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub
End Module
