Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Opens the program's main form, the default instance of Form1, as its start does, in a fresh
' working folder that holds the given settings.ini (none when ini is Nothing).
Module FormHelper
    ''' <summary>
    ''' Each call makes a new, uniquely named temp folder and makes it the process's current
    ''' directory, so a settings.ini written there is found by relative path and tests don't share
    ''' files.
    ''' </summary>
    Sub UseFolder(ini As String)
        Dim dir As String = Path.Combine(Path.GetTempPath(), "mtcdash-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        If ini IsNot Nothing Then File.WriteAllText(Path.Combine(dir, "settings.ini"), ini)
        Environment.CurrentDirectory = dir
    End Sub

    Function ShowForm(ini As String) As Form1
        UseFolder(ini)
        ' Assigning Nothing to the My.Forms default instance disposes any earlier Form1, so the
        ' next read constructs and loads a fresh one for each test.
        Global.MTCsimpledash.My.MyProject.Forms.Form1 = Nothing
        Dim f As Form1 = Global.MTCsimpledash.My.MyProject.Forms.Form1
        f.Show()
        ' Lets the window messages queued by Show be processed before the test inspects the form.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Runs the message loop by hand so timer ticks fire on this test thread. It stops when done
    ''' returns True or after ms milliseconds (15 seconds by default), and returns either way, so
    ''' callers assert afterwards.
    ''' </summary>
    Sub PumpUntil(done As Func(Of Boolean), Optional ms As Integer = 15000)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until done() OrElse sw.ElapsedMilliseconds > ms
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Binding to port 0 makes the OS pick an unused loopback port, which is read back and then
    ''' released. Nothing listens on it afterwards, which lets a test use it as a dead address.
    ''' </summary>
    Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    ' An HTTP server on a loopback port that answers every request with Status and Body.
    Class Agent
        Implements IDisposable
        ''' <summary>
        ''' The port is taken from FreePort when the object is created, before the constructor adds
        ''' it to the listener prefix.
        ''' </summary>
        Public ReadOnly Port As Integer = FreePort()
        ''' <summary>
        ''' Status and Body are read on every request, so a test can change them between fetches to
        ''' the same agent.
        ''' </summary>
        Public Status As Integer = 200
        Public Body As String = ""
        Private ReadOnly listener As New HttpListener()

        Sub New()
            listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
            listener.Start()
            ' Serving runs on a background thread so that the blocking GetContext doesn't stall
            ' the test and the thread doesn't keep the process alive.
            Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
            t.Start()
        End Sub

        ''' <summary>
        ''' Requests are handled one at a time. Once Dispose closes the listener, GetContext throws
        ''' and the Catch ends the loop.
        ''' </summary>
        Private Sub Serve()
            Try
                Do
                    Dim ctx As HttpListenerContext = listener.GetContext()
                    Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(Body)
                    ctx.Response.StatusCode = Status
                    ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
                    ctx.Response.Close()
                Loop
            Catch ex As Exception
            End Try
        End Sub

        Sub Dispose() Implements IDisposable.Dispose
            listener.Close()
        End Sub
    End Class
End Module
