Imports System.Reflection

' The jobs a user does in the window, through the program's own Form1.
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' This is the shared default settings object, so values written or reloaded here are the ones
    ''' the form sees.
    ''' </summary>
    Private ReadOnly Settings As MTCsimpledash.My.MySettings = MTCsimpledash.My.MySettings.Default

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with no saved agent address
    ''' and port.
    ''' </summary>
    Sub New()
        Settings.strMTCagentaddress = ""
        Settings.intMTCagentport = 0
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        ' Disposes the test's form through the My.Forms setter after each test.
        Global.MTCsimpledash.My.MyProject.Forms.Form1 = Nothing
    End Sub

    <Fact>
    Sub Start_reads_settings_ini_into_the_window()
        Dim items As String = ""
        ' Builds eleven dataitem lines, the second with an .ACTUAL subtype. The count line should
        ' say 11, while labels are checked only up to Item10.
        For i As Integer = 1 To 11
            items &= "dataitem=Item" & i & If(i = 2, ".ACTUAL", "") & vbLf
        Next
        Dim f As Form1 = ShowForm("ipaddress=127.0.0.1" & vbLf & "port=5500" & vbLf & "interval=7" & vbLf & items)
        Assert.StartsWith("MTCsimpledash v", f.Text)
        Assert.Contains("--> Set to expire : ", f.rtbInfo.Text)
        Assert.Contains(" expiration = ", f.rtbInfo.Text)
        Assert.Contains("INI file read OK", f.rtbInfo.Text)
        Assert.Contains(" MTC data item count : 11", f.rtbInfo.Text)
        Assert.Equal("Item1", f.lblMTCitem01.Text)
        Assert.Equal("Item2.ACTUAL", f.lblMTCitem02.Text)
        Assert.Equal("Item10", f.lblMTCitem10.Text)
        Assert.Equal("http://127.0.0.1", f.txtMTCagentaddress.Text)
        Assert.Equal(5500D, f.nudMTCagentport.Value)
        ' interval=7, in seconds, becomes a timer interval of 7000 ms.
        Assert.Equal(7000, f.Timer1.Interval)
        Assert.Equal("http://127.0.0.1:5500/ACME/current", f.txtMTCURL.Text)
    End Sub

    <Fact>
    Sub Start_refuses_port_and_interval_out_of_range_and_takes_the_INI_URL()
        Dim f As Form1 = ShowForm("port=6001" & vbLf & "interval=31" & vbLf & "mtcurl=http://127.0.0.1:1/x" & vbLf & "dataitem=A" & vbLf & "dataitem=B")
        Assert.Contains("INI port number not asccepted : 6001", f.rtbInfo.Text)
        Assert.Contains("INI loop interval not asccepted : 31", f.rtbInfo.Text)
        ' Port 6001 and interval 31 are rejected and the defaults stay: port 5000, and a timer
        ' equal to the refresh box value times 1000.
        Assert.Equal(5000D, f.nudMTCagentport.Value)
        Assert.Equal(f.nudRefreshInterval.Value * 1000, f.Timer1.Interval)
        ' An mtcurl key replaces the URL that would be built from address and port.
        Assert.Equal("http://127.0.0.1:1/x", f.txtMTCURL.Text)
        Assert.Equal("B", f.lblMTCitem02.Text)
        ' With only two data items, the third label keeps its designer text, which is its own
        ' control name.
        Assert.Equal("lblMTCitem03", f.lblMTCitem03.Text)
    End Sub

    <Fact>
    Sub Address_and_port_persist_and_a_good_INI_overrides_them()
        ' No settings.ini is written, so the read fails and address and port come from the saved
        ' settings.
        Dim f As Form1 = ShowForm(Nothing)
        Assert.Contains("INI file read error/fail", f.rtbInfo.Text)
        f.txtMTCagentaddress.Text = "http://127.0.0.9"
        f.nudMTCagentport.Value = 5123
        ' Exit should close and dispose the form and save the edited address and port. Reload then
        ' reads the stored values back, replacing those in memory.
        f.ExitToolStripMenuItem.PerformClick()
        Assert.True(f.IsDisposed)
        Settings.Reload()

        f = ShowForm(Nothing)
        Assert.Equal("http://127.0.0.9", f.txtMTCagentaddress.Text)
        Assert.Equal(5123D, f.nudMTCagentport.Value)
        ' When an INI is present, its address and port win over the values saved a moment ago.
        f = ShowForm("ipaddress=127.0.0.1" & vbLf & "port=5200")
        Assert.Equal("http://127.0.0.1", f.txtMTCagentaddress.Text)
        Assert.Equal(5200D, f.nudMTCagentport.Value)
    End Sub

    <Fact>
    Sub URL_follows_address_port_and_device()
        Dim f As Form1 = ShowForm(Nothing)
        f.txtMTCagentaddress.Text = "http://agent"
        f.nudMTCagentport.Value = 5100
        ' The device name is trimmed, and a blank name drops the device segment, giving /current.
        f.txtMTCdevicename.Text = " DEV "
        Assert.Equal("http://agent:5100/DEV/current", f.txtMTCURL.Text)
        f.txtMTCdevicename.Text = "  "
        Assert.Equal("http://agent:5100/current", f.txtMTCURL.Text)
    End Sub

    <Fact>
    Sub Start_locks_inputs_and_stop_unlocks_them()
        Dim f As Form1 = ShowForm(Nothing)
        ' These are the controls that shape the URL, plus the info button. All should be disabled
        ' while polling and enabled again after Stop.
        Dim inputs() As Control = {f.txtMTCURL, f.txtMTCdevicename, f.nudMTCagentport, f.txtMTCagentaddress, f.btnInfo}
        f.btnStart.PerformClick()
        Assert.True(f.Timer1.Enabled)
        Assert.All(inputs, Sub(c) Assert.False(c.Enabled))
        Assert.Contains("Start at ", f.rtbErrors.Text)
        f.btnStop.PerformClick()
        Assert.False(f.Timer1.Enabled)
        Assert.All(inputs, Sub(c) Assert.True(c.Enabled))
        Assert.Contains("Stop at ", f.rtbErrors.Text)
    End Sub

    <Fact>
    Sub Interval_sets_the_timer_while_stopped_and_polling()
        Dim f As Form1 = ShowForm(Nothing)
        ' A refresh of 9 seconds becomes 9000 ms at once. A change while running updates the
        ' interval without stopping the timer.
        f.nudRefreshInterval.Value = 9
        Assert.Equal(9000, f.Timer1.Interval)
        f.btnStart.PerformClick()
        f.nudRefreshInterval.Value = 12
        Assert.Equal(12000, f.Timer1.Interval)
        Assert.True(f.Timer1.Enabled)
        f.btnStop.PerformClick()
    End Sub

    <Fact>
    Sub Info_button_appends_and_the_log_clears()
        Dim f As Form1 = ShowForm(Nothing)
        ' Only the text added after this length is checked, because loading already wrote to the
        ' info box.
        Dim before As Integer = f.rtbInfo.TextLength
        f.btnInfo.PerformClick()
        Assert.StartsWith("MTCsimpledash v", f.rtbInfo.Text.Substring(before))
        ' OnDoubleClick is protected, so reflection raises the double-click, which the test
        ' expects to clear the box.
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.rtbInfo, {EventArgs.Empty})
        Assert.Equal(0, f.rtbInfo.TextLength)
        ' The box should keep 9999 characters and then empty when two more bring it to 10001.
        f.rtbInfo.AppendText(New String("x"c, 9999))
        Assert.Equal(9999, f.rtbInfo.TextLength)
        f.rtbInfo.AppendText("xx")
        Assert.Equal(0, f.rtbInfo.TextLength)
    End Sub

    <Fact>
    Sub Help_about_shows_name_and_version_and_OK_closes_it()
        Dim f As Form1 = ShowForm(Nothing)
        ' This is the My.Forms default instance, the one the menu item is expected to show.
        Dim about As AboutBox1 = Global.MTCsimpledash.My.MyProject.Forms.AboutBox1
        Dim shown As String = Nothing
        ' The menu click blocks while the box is shown modally. A form timer, which ticks inside
        ' that modal loop, reads the label and clicks OK to end it.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If about.Visible Then
                                   t.Stop()
                                   shown = about.lblProduct.Text
                                   about.OKButton.PerformClick()
                               End If
                           End Sub
        t.Start()
        f.AboutToolStripMenuItem.PerformClick()
        t.Stop()
        ' shown stays Nothing if the box never became visible, and then this check fails.
        Assert.Equal(AppVerAll(), shown)
        Assert.False(about.Visible)
    End Sub
End Class

' Polling an agent on a loopback port through the running form.
Public Class PollTests
    Implements IDisposable

    Sub Dispose() Implements IDisposable.Dispose
        Global.MTCsimpledash.My.MyProject.Forms.Form1 = Nothing
    End Sub

    Private Shared Function StartPolling(port As Integer) As Form1
        ' Uses a 1-second interval, an mtcurl on the given port, which overrides address and port,
        ' and three items. The third item, Program, is one the test agent won't report.
        Dim f As Form1 = ShowForm("interval=1" & vbLf & "mtcurl=http://127.0.0.1:" & port & "/ACME/current" & vbLf &
                                  "dataitem=Execution" & vbLf & "dataitem=PathFeedrate.ACTUAL" & vbLf & "dataitem=Program")
        f.btnStart.PerformClick()
        Return f
    End Function

    <Fact>
    Sub Tick_puts_agent_values_in_the_value_labels()
        Using agent As New Agent()
            agent.Body = "<MTConnectStreams><Streams><DeviceStream name='ACME'><Execution>ACTIVE</Execution>" &
                "<PathFeedrate subType='ACTUAL'>12.5</PathFeedrate></DeviceStream></Streams></MTConnectStreams>"
            Dim f As Form1 = StartPolling(agent.Port)
            ' Pumping lets Timer1 tick and fetch. Stopping before the asserts keeps later ticks
            ' from changing the values.
            PumpUntil(Function() f.lblMTCitemValue01.Text = "ACTIVE")
            f.btnStop.PerformClick()
            Assert.Equal("ACTIVE", f.lblMTCitemValue01.Text)
            Assert.Equal("12.5", f.lblMTCitemValue02.Text)
            ' An item absent from the agent's answer shows UNAVAILABLE.
            Assert.Equal("UNAVAILABLE", f.lblMTCitemValue03.Text)
            ' The first successful fetch is expected to leave the progress bar at 1.
            Assert.Equal(1, f.ProgressBar1.Value)
            Assert.Contains(" MTC URL  = http://127.0.0.1:" & agent.Port & "/ACME/current", f.rtbInfo.Text)
        End Using
    End Sub

    <Fact>
    Sub Failed_tick_logs_blanks_the_values_and_polls_on()
        ' Nothing listens on a fresh FreePort, so every fetch fails to connect.
        Dim f As Form1 = StartPolling(FreePort())
        PumpUntil(Function() f.rtbErrors.Text.Contains("!!!! MTC data collect failed"))
        Assert.Contains("[MTCdataFetch] error : ", f.rtbErrors.Text)
        Dim values() As Label = {f.lblMTCitemValue01, f.lblMTCitemValue02, f.lblMTCitemValue03, f.lblMTCitemValue04, f.lblMTCitemValue05,
                                 f.lblMTCitemValue06, f.lblMTCitemValue07, f.lblMTCitemValue08, f.lblMTCitemValue09, f.lblMTCitemValue10}
        ' All ten value labels show the tilde filler after a failure, not just the three
        ' configured items.
        Assert.All(values, Sub(l) Assert.Equal("~~~~~~~~~~~~~~~~~~", l.Text))
        ' A failed tick doesn't stop the timer, so polling goes on.
        Assert.True(f.Timer1.Enabled)
        f.btnStop.PerformClick()
    End Sub
End Class
