' AgentStub: a stand-in for an MTConnect agent, not the real one. It serves the current values of
' one device from a data file, so the dashboard has an agent to poll on this machine.
'   mono AgentStub.exe PORT DEVICE DATAFILE
' listens on http://127.0.0.1:PORT/ until stopped. GET /current and GET /DEVICE/current answer an
' MTConnectStreams document; anything else answers 404 with an MTConnectError document. DATAFILE is
' read on every request: one item a line, Name=value or Name.SUBTYPE=value; $$ starts a comment.
Imports System.IO
Imports System.Net
Imports System.Xml

Module AgentStub
    Private ReadOnly InstanceId As Long = CLng((DateTime.UtcNow - New DateTime(1970, 1, 1)).TotalSeconds)
    Private Sequence As Long = 1

    Sub Main(args() As String)
        If args.Length <> 3 Then
            Console.Error.WriteLine("usage: AgentStub.exe PORT DEVICE DATAFILE")
            Environment.Exit(2)
        End If
        Dim device As String = args(1)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("MTConnect agent stand-in for device " & device & " on http://127.0.0.1:" & args(0) & "/")
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Dim path As String = ctx.Request.Url.AbsolutePath
            Dim status As Integer = 200
            Dim body As New MemoryStream()
            Using w As XmlWriter = XmlWriter.Create(body, New XmlWriterSettings With {.Indent = True, .Encoding = New Text.UTF8Encoding(False)})
                ' A real MTConnect agent also answers /probe, /sample and /assets, but this stub
                ' serves only the current request and returns 404 for those paths.
                If ctx.Request.HttpMethod = "GET" AndAlso (path = "/current" OrElse path = "/" & device & "/current") Then
                    WriteStreams(w, device, args(2))
                Else
                    status = 404
                    WriteError(w, If(path.EndsWith("/current"), "NO_DEVICE", "UNSUPPORTED"), "Could not find " & path)
                End If
            End Using
            Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") & "  " & ctx.Request.HttpMethod & " " & path & "  " & status)
            ctx.Response.StatusCode = status
            ctx.Response.ContentType = "text/xml"
            ctx.Response.OutputStream.Write(body.ToArray(), 0, CInt(body.Length))
            ctx.Response.Close()
        Loop
    End Sub

    Private Sub WriteHeader(w As XmlWriter)
        w.WriteStartElement("Header")
        w.WriteAttributeString("creationTime", DateTime.UtcNow.ToString("yyyy-MM-ddTHH:mm:ssZ"))
        w.WriteAttributeString("sender", "AgentStub")
        w.WriteAttributeString("instanceId", InstanceId.ToString())
        w.WriteAttributeString("version", "1.3")
        ' The bufferSize and firstSequence values are fixed here, whereas a real agent reports its
        ' own buffer.
        w.WriteAttributeString("bufferSize", "131072")
        w.WriteAttributeString("firstSequence", "1")
        w.WriteAttributeString("nextSequence", Sequence.ToString())
        w.WriteAttributeString("lastSequence", (Sequence - 1).ToString())
        w.WriteEndElement()
    End Sub

    Private Sub WriteStreams(w As XmlWriter, device As String, dataFile As String)
        Dim items As New List(Of String())
        For Each line As String In File.ReadAllLines(dataFile)
            Dim eq As Integer = line.IndexOf("="c)
            If line.TrimStart().StartsWith("$$") OrElse eq < 0 Then Continue For
            items.Add({line.Substring(0, eq).Trim(), line.Substring(eq + 1).Trim()})
        Next
        Dim timestamp As String = DateTime.UtcNow.ToString("yyyy-MM-ddTHH:mm:ss.ffffffZ")
        Dim seq As Long = Sequence
        Sequence += items.Count
        w.WriteStartElement("MTConnectStreams", "urn:mtconnect.org:MTConnectStreams:1.3")
        WriteHeader(w)
        w.WriteStartElement("Streams")
        w.WriteStartElement("DeviceStream")
        w.WriteAttributeString("name", device)
        w.WriteAttributeString("uuid", device)
        ' Observations are written straight under DeviceStream, without the ComponentStream and
        ' Samples/Events/Condition elements that a real agent nests them in, and every request
        ' takes new sequence numbers even when no value changed.
        For Each item As String() In items
            Dim nameAndSubType() As String = Split(item(0), ".", 2)
            w.WriteStartElement(nameAndSubType(0))
            w.WriteAttributeString("dataItemId", item(0).ToLower().Replace("."c, "_"c))
            w.WriteAttributeString("timestamp", timestamp)
            w.WriteAttributeString("sequence", seq.ToString())
            If nameAndSubType.Length > 1 Then w.WriteAttributeString("subType", nameAndSubType(1))
            w.WriteString(item(1))
            w.WriteEndElement()
            seq += 1
        Next
        w.WriteEndElement()
        w.WriteEndElement()
        w.WriteEndElement()
    End Sub

    Private Sub WriteError(w As XmlWriter, code As String, text As String)
        w.WriteStartElement("MTConnectError", "urn:mtconnect.org:MTConnectError:1.3")
        WriteHeader(w)
        w.WriteStartElement("Errors")
        w.WriteStartElement("Error")
        w.WriteAttributeString("errorCode", code)
        w.WriteString(text)
        w.WriteEndElement()
        w.WriteEndElement()
        w.WriteEndElement()
    End Sub
End Module
