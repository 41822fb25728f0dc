Imports System.Text.RegularExpressions

' The classes behind the jobs: settings.ini, AppSupport, the data items and the fetch.
Public Class LogicTests

    <Fact>
    Sub INI_defaults_then_key_rules()
        Dim msg As String = ""
        Dim ini As New INIsettings(msg)
        Assert.Equal("[new INI] ready.", msg)
        Assert.Equal(5000, ini.intPortNumber)
        Assert.Equal("127.0.0.1", ini.strIPaddress)
        Assert.Equal(2, ini.intInterval)
        Assert.Equal(0, ini.colDataItems.Count)

        UseFolder(String.Join(vbLf, "$$ port=1", "PORT=5100", "agent IPAddress= 127.0.0.5 ", "port=5200",
                              "dataitem=Execution", "DataItem=PathFeedrate.ACTUAL", "dataitem=Execution",
                              "dataitem=a.b.c", "file=one.txt", "FILE= two.txt"))
        ' FileRead runs after UseFolder, so it reads the settings.ini in the current working
        ' folder at call time.
        Assert.True(ini.FileRead(msg))
        ' The $$ line is skipped, keys match in any case, and the later port 5200 wins over 5100.
        ' The "agent IPAddress" line still sets the address, with its value trimmed.
        Assert.Equal(5200, ini.intPortNumber)
        Assert.Equal("127.0.0.5", ini.strIPaddress)
        Assert.Equal(2, ini.intInterval)
        Dim names As New List(Of String)
        For Each itm As clsMTCdataitem In ini.colDataItems
            names.Add(itm.strName & "|" & itm.strSubType)
        Next
        ' Items keep file order and duplicates. A single dot splits name from subType, while
        ' a.b.c, with two dots, stays whole with no subType.
        Assert.Equal({"Execution|", "PathFeedrate|ACTUAL", "Execution|", "a.b.c|"}, names)
        ' colFiles is indexed from 1, and the text after FILE= is trimmed.
        Assert.Equal("one.txt", ini.colFiles(1))
        Assert.Equal("two.txt", ini.colFiles(2))
    End Sub

    <Fact>
    Sub INI_non_numeric_value_stops_the_read()
        Dim msg As String = ""
        Dim ini As New INIsettings(msg)
        UseFolder("interval=9" & vbLf & "port=abc" & vbLf & "interval=8")
        ' port=abc stops the read: FileRead returns False and appends its error after the
        ' constructor's text. The interval keeps 9 from before that line and never reaches the
        ' later 8.
        Assert.False(ini.FileRead(msg))
        Assert.Contains("[new INI] ready.  [INIsettings FileRead]  error : ", msg)
        Assert.Equal(9, ini.intInterval)
    End Sub

    <Fact>
    Sub AppSupport_texts_and_number_checks()
        Assert.Matches("^\d+\.\d+    \(beta, not released\)$", AppVer())
        Assert.Matches(" +ver:\d+\.\d+\.\d+\.\d+", AppVerAll())
        Assert.EndsWith("\", AppPath())
        Assert.StartsWith(AppPath(), AppPathFull())
        Assert.EndsWith(".exe", AppPathFull())
        Assert.True(IsNum("2.5"))
        ' Only a dot counts as the decimal separator, so "1,5" fails IsNum.
        Assert.False(IsNum("1,5"))
        Assert.False(IsNum("abc"))
        Assert.True(IsInt("12"))
        Assert.False(IsInt("2.5"))
        Assert.False(IsInt("x"))
        Assert.True(IsIntPos("3"))
        Assert.False(IsIntPos("-3"))
        ' IsIntPos rejects both zero and negative values.
        Assert.False(IsIntPos("0"))
        ' An empty string passes all three checks.
        Assert.True(IsNum("") And IsInt("") And IsIntPos(""))
        Assert.Matches("^\S+   \d\d:\d\d:\d\d$", DateTimeStamp())
        Dim stamp As Date = Date.ParseExact(DateTime4File(), "yyyyMMdd_HHmmss", Nothing)
        ' DateTime4File gives local time to the second, so the parsed stamp lies within 2 seconds
        ' of Now.
        Assert.InRange((Now - stamp).TotalSeconds, 0, 2)
    End Sub

    <Fact>
    Sub AddXMLattribute_adds_to_colAttributes()
        Dim msg As String = ""
        Dim itm As New clsMTCdataitem("PathFeedrate")
        Dim attr As New clsXMLattribute With {.strAttbName = "subType", .strAttbValue = "ACTUAL"}
        Assert.True(itm.AddXMLattribute(attr, msg))
        ' Items are indexed from 1, and the collection holds the very object that was passed in.
        Assert.Same(attr, itm.colAttributes(1))
        itm.colAttributes = Nothing
        ' With colAttributes set to Nothing, the add returns False with this message instead of
        ' throwing.
        Assert.False(itm.AddXMLattribute(attr, msg))
        Assert.Equal("[AddXMLattribute] error : colAttributes failed. ", msg)
    End Sub

    ''' <summary>
    ''' Builds an INIsettings that holds only the given items and fetches from the test agent's
    ''' /ACME/current. The ip argument goes to clsMTCdatacollect, which checks it by ping first.
    ''' </summary>
    Private Shared Function Fetch(agent As Agent, ip As String, ByRef msg As String, ParamArray items() As clsMTCdataitem) As Boolean
        Dim ini As New INIsettings(msg)
        For Each itm As clsMTCdataitem In items
            ini.colDataItems.Add(itm)
        Next
        Return New clsMTCdatacollect("http://127.0.0.1:" & agent.Port & "/ACME/current", ip).MTCdatafetch(ini, msg)
    End Function

    <Fact>
    Sub MTCdatafetch_matches_names_and_subTypes()
        Using agent As New Agent()
            agent.Body = "<MTConnectStreams><Header instanceId='1'/><Streams><DeviceStream name='ACME'>" &
                "<execution dataItemId='e'>READY</execution><PathFeedrate subType='OVERRIDE'>100</PathFeedrate>" &
                "<PathFeedrate subType='ACTUAL'>42</PathFeedrate><Load subType='X'>7</Load></DeviceStream></Streams></MTConnectStreams>"
            ' "EXECUTION " matches execution, ignoring case and spaces, and "actual" picks ACTUAL
            ' 42 over OVERRIDE 100. An item with no subType, such as Load, takes any subtype's
            ' value, here 7.
            Dim exec As New clsMTCdataitem("EXECUTION ")
            Dim actual As New clsMTCdataitem("PathFeedrate") With {.strSubType = "actual"}
            Dim anyLoad As New clsMTCdataitem("Load")
            Dim missing As New clsMTCdataitem("Program")
            Dim msg As String = ""
            Assert.True(Fetch(agent, "127.0.0.1", msg, exec, actual, anyLoad, missing), msg)
            Assert.Equal("READY", exec.strValue)
            Assert.Equal("42", actual.strValue)
            Assert.Equal("7", anyLoad.strValue)
            ' An item absent from the stream gets UNAVAILABLE.
            Assert.Equal("UNAVAILABLE", missing.strValue)
        End Using
    End Sub

    <Fact>
    Sub MTCdatafetch_failures_return_False_with_the_reason()
        Using agent As New Agent()
            Dim msg As String = ""
            agent.Status = 404
            agent.Body = "<MTConnectError/>"
            Assert.False(Fetch(agent, "127.0.0.1", msg))
            ' An HTTP error status fails the fetch and appears in msg.
            Assert.Contains("404", msg)
            agent.Status = 200
            agent.Body = "not xml"
            For i As Integer = 1 To 3
                ' msg is reset each time, so the prefix check sees only that call's message.
                msg = ""
                Assert.False(Fetch(agent, "127.0.0.1", msg))
                Assert.StartsWith("[MTCdataFetch] error : ", msg)
            Next
            ' Each answer is closed after the read, so an unread one holds no connection.
            agent.Body = "<MTConnectStreams/>"
            ' An empty streams document with no items counts as success.
            Assert.True(Fetch(agent, "127.0.0.1", msg), msg)
            msg = ""
            Assert.False(Fetch(agent, "", msg))
            ' An empty ip fails before any fetch, with exactly this message, spelled MTCdatafetch
            ' where the fetch error has MTCdataFetch.
            Assert.Equal("[MTCdatafetch] failed to ping IP : ", msg)
        End Using
    End Sub
End Class
