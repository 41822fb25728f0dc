''' <summary>
''' Polls a data agent on a fixed interval and shows up to ten named data items and their latest
''' values. Form1_Load restores the agent address and port from saved settings, then lets a
''' successful INI read override them and supply the item list, poll interval and URL. Start and
''' Stop switch Timer1 and lock or unlock the URL inputs. Each tick builds a clsMTCdatacollect for
''' the current URL, fetches into MyINI's items, and copies names and values into the paired labels.
''' The rtbInfo box logs activity and rtbErrors logs failures, and closing the form saves the
''' address and port.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Holds the INI settings and the data item list that both Form1_Load and every Timer1 tick
    ''' read, so it must be built in Form1_Load before the first tick.
    ''' </summary>
    Private MyINI As INIsettings
    ''' <summary>
    ''' A shared position counter, reset before each loop that maps items onto the ten label slots
    ''' and reset again by Stop.
    ''' </summary>
    Private intCount As Integer = 0
    ''' <summary>
    ''' Replaced with a new instance on every tick, so nothing from one fetch carries into the next
    ''' through this field.
    ''' </summary>
    Private MyMTCdatacollect As clsMTCdatacollect
    ''' <summary>
    ''' Captured once when the form is created and used only in the Start and Stop log lines. Each
    ''' tick reads TimeZone.CurrentTimeZone afresh instead.
    ''' </summary>
    Private MyTimeZone As TimeZone = TimeZone.CurrentTimeZone

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strINIresp As String = ""

        Try 'To update the form's text title bar with the Application info.
            Me.Text = System.Windows.Forms.Application.ProductName & " v" & Application.ProductVersion
            AppInfo()
        Catch ex As Exception
            rtbInfo.AppendText("Form text setting error : " & ex.Message & vbNewLine)
        End Try

        Try 'to look at expireication setting
            ' The expiry moment is fixed here and written into My.Settings on every load, so any
            ' stored value is overwritten before the check below reads it.
            Dim dteExpire As New Date(2027, 1, 1, 12, 59, 50)
            My.Settings.dteExpire() = dteExpire
            rtbInfo.AppendText("--> Set to expire : " & My.Settings.dteExpire().ToShortDateString & " <--" & vbNewLine)
            ' End stops the program at once, so Form1_Closing does not run and the address and
            ' port are not saved on this path.
            If Now > My.Settings.dteExpire Then
                MsgBox("Application has expired." & Chr(32) & Chr(32) & Chr(32) & dteExpire.ToShortDateString & vbNewLine & _
                       Chr(32) & Chr(32) & Chr(32) & "Ending now.", vbInformation)
                End
            End If
        Catch ex As Exception
            rtbInfo.AppendText("[Form load] error for expiration : " & ex.Message & vbNewLine)
        End Try

        Try 'Do what we can to setup.
            rtbInfo.AppendText(Now.ToLongTimeString & " started." & vbNewLine)
            AppInfo()

            ' The INI object is created before the settings and INI values are applied. If this
            ' throws, MyINI stays Nothing and each later tick fails into its Catch.
            MyINI = New INIsettings(strINIresp) 'defaulting constructor.
            rtbInfo.AppendText("INI settings response (new) : " & strINIresp & vbNewLine)

            ' Saved settings are applied first so that a successful INI read below can replace
            ' them. Changing the address or port text fires UpdateMTCurl, which rebuilds txtMTCURL
            ' each time.
            If My.Settings.strMTCagentaddress <> "" Then 'From settings file/persist.
                txtMTCagentaddress.Text = My.Settings.strMTCagentaddress
            End If

            If My.Settings.intMTCagentport > 0 Then 'From settings file/persist.
                nudMTCagentport.Value = My.Settings.intMTCagentport
            End If

            strINIresp = ""
            If MyINI.FileRead(strINIresp) Then
                rtbInfo.AppendText("INI file read OK : " & strINIresp & vbNewLine)
                txtMTCagentaddress.Text = "http://" & MyINI.strIPaddress
                ' Only ports from 5000 through 6000 inclusive are taken from the INI. For example,
                ' 5000 is used, but 4999 is logged and leaves the saved-settings port in place.
                If (MyINI.intPortNumber <= 6000) And (MyINI.intPortNumber >= 5000) Then
                    nudMTCagentport.Value = MyINI.intPortNumber
                Else
                    rtbInfo.AppendText("INI port number not asccepted : " & MyINI.intPortNumber.ToString & vbNewLine)
                End If
                ' The interval is in seconds and is accepted from 1 through 30 inclusive.
                ' Out-of-range values are logged and the designer's value stays.
                If (MyINI.intInterval <= 30) And (MyINI.intInterval >= 1) Then
                    nudRefreshInterval.Value = MyINI.intInterval
                Else
                    rtbInfo.AppendText("INI loop interval not asccepted : " & MyINI.intInterval.ToString & vbNewLine)
                End If
                rtbInfo.AppendText(" MTC data item count : " & MyINI.colDataItems.Count.ToString & vbNewLine)
                intCount = 0
                Dim objMTCdataitem As clsMTCdataitem
                ' Only the first ten items get a label, because items past the tenth still raise
                ' intCount but match no Case. A blank strSubType shows just the name, otherwise it
                ' shows "name.subtype".
                For Each objMTCdataitem In MyINI.colDataItems
                    intCount += 1 'update the count
                    Select Case intCount
                        Case 1
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem01.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem01.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                        Case 2
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem02.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem02.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                        Case 3
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem03.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem03.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                        Case 4
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem04.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem04.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                        Case 5
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem05.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem05.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                        Case 6
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem06.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem06.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                        Case 7
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem07.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem07.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                        Case 8
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem08.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem08.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                        Case 9
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem09.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem09.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                        Case 10
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem10.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem10.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                    End Select
                Next

                ' This runs after the address and port assignments because each of those rewrites
                ' txtMTCURL through UpdateMTCurl. A non-empty INI URL therefore wins only because
                ' it is set last.
                If MyINI.strMTCurl <> "" Then 'From INI file.
                    txtMTCURL.Text = MyINI.strMTCurl
                End If
            Else
                rtbInfo.AppendText("INI file read error/fail : " & strINIresp & vbNewLine)
            End If

            ' Converts seconds to the milliseconds Timer1 expects, for example 5 becomes 5000.
            ' This runs whether or not the INI read succeeded.
            Timer1.Interval = nudRefreshInterval.Value() * 1000 'To set the Timer1 INTRA = RefreshInterval (1000 = 1 second)

        Catch ex As Exception
            rtbInfo.AppendText("[app start] error : " & ex.Message & vbNewLine)
        End Try
        rtbInfo.AppendText("=======================================" & vbNewLine)
    End Sub

    Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        AppInfo()
    End Sub

    ''' <summary>
    ''' Writes a version and expiry header to rtbInfo. Form1_Load calls it twice, and the Info
    ''' button calls it again.
    ''' </summary>
    Private Sub AppInfo()
        rtbInfo.AppendText(Application.ProductName & " v" & Application.ProductVersion & vbNewLine)
        rtbInfo.AppendText(" expiration = " & My.Settings.dteExpire.ToLongDateString() & vbNewLine)
        rtbInfo.AppendText(" using .NET Framework 3.5 " & vbNewLine)
        rtbInfo.AppendText("----------------------------------------" & vbNewLine) 'represents the END of a section.
    End Sub

    ''' <summary>
    ''' Also runs when Exit calls Me.Close. The Decimal port value is converted to the Integer
    ''' setting, and the next Form1_Load reads both values back.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'Save the application specific settings in MySettings/persist storage.
        My.Settings.intMTCagentport = nudMTCagentport.Value
        My.Settings.strMTCagentaddress = txtMTCagentaddress.Text
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' One handler serves the address text, the port value and the device name, so editing any of
    ''' them rebuilds the URL.
    ''' </summary>
    Private Sub txtMTCagentaddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMTCagentaddress.TextChanged, nudMTCagentport.ValueChanged, txtMTCdevicename.TextChanged
        UpdateMTCurl()
    End Sub

    Private Sub UpdateMTCurl()

        If txtMTCdevicename.Text.Trim = "" Then
            txtMTCURL.Text = txtMTCagentaddress.Text & ":" & nudMTCagentport.Value.ToString.Trim & "/current" 'The MTC URL
        Else
            txtMTCURL.Text = txtMTCagentaddress.Text & ":" & nudMTCagentport.Value.ToString.Trim & "/" & txtMTCdevicename.Text.Trim & "/current" 'The MTC URL
        End If

    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Try
            ' The Forms timer fires its first tick only after one full interval, not immediately.
            ' The inputs below are disabled so the URL cannot change while polling.
            Timer1.Enabled = True
            btnStart.Enabled = False
            txtMTCURL.Enabled = Not Timer1.Enabled
            txtMTCdevicename.Enabled = Not Timer1.Enabled
            nudMTCagentport.Enabled = Not Timer1.Enabled
            txtMTCagentaddress.Enabled = Not Timer1.Enabled
            btnInfo.Enabled = Not Timer1.Enabled
            If Timer1.Enabled Then
                rtbErrors.AppendText("---------------------------------- " & vbNewLine)
                rtbErrors.AppendText("Start at " & Now.ToLongTimeString & Chr(32) & MyTimeZone.StandardName & vbNewLine)
            End If
        Catch ex As Exception
            rtbInfo.AppendText("[Start] error : " & ex.Message & vbNewLine)
        End Try
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Try
            Timer1.Enabled = False
            btnStart.Enabled = True
            ' Resetting the counter here has no effect on display, because each loop resets it
            ' again before use.
            intCount = 0
            txtMTCURL.Enabled = Not Timer1.Enabled
            txtMTCdevicename.Enabled = Not Timer1.Enabled
            nudMTCagentport.Enabled = Not Timer1.Enabled
            txtMTCagentaddress.Enabled = Not Timer1.Enabled
            btnInfo.Enabled = Not Timer1.Enabled
            If Timer1.Enabled = False Then
                rtbErrors.AppendText("Stop at " & Now.ToLongTimeString & Chr(32) & MyTimeZone.StandardName & vbNewLine)
            End If
        Catch ex As Exception
            rtbInfo.AppendText("[Start] error : " & ex.Message & vbNewLine)
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim strResp As String = ""
        ' The timer is paused for the whole tick and re-enabled after the Try block. The next tick
        ' is therefore timed from the end of this fetch, and polling resumes even after an
        ' exception.
        Timer1.Enabled = False

        Try
            rtbInfo.AppendText("[Timer1] " & Now.ToString() & Chr(32) & TimeZone.CurrentTimeZone.StandardName & vbNewLine)

            Dim objTms As TimeZone = TimeZone.CurrentTimeZone
            Dim dtmCurrent As Date = DateTime.Now
            Dim tspDiff As TimeSpan = objTms.GetUtcOffset(dtmCurrent)
            ' The UTC time computed here is also printed in the failure log below, next to local
            ' time.
            Dim dtmUniv As Date = objTms.ToUniversalTime(dtmCurrent)

            rtbInfo.AppendText(" Local UTC offset = " & tspDiff.ToString & vbNewLine)
            rtbInfo.AppendText(" current UTC = " & dtmUniv.ToString & vbNewLine)

            rtbInfo.AppendText(" MTC URL  = " & txtMTCURL.Text & vbNewLine)


            ' Advances the progress bar one step per tick as a heartbeat.
            Call PBupdate(1)

            ' The fetch receives MyINI and the loop below reads strValue from MyINI.colDataItems.
            ' The fetched values therefore have to land in those same item objects.
            MyMTCdatacollect = New clsMTCdatacollect(txtMTCURL.Text, MyINI.strIPaddress) 'Make/reuse object
            intCount = 0
            Dim objMTCdataitem As clsMTCdataitem
            If MyMTCdatacollect.MTCdatafetch(MyINI, strResp) Then
                ' Same ten-slot mapping as in Form1_Load, but each label name is refreshed along
                ' with its value. Items past the tenth are ignored.
                For Each objMTCdataitem In MyINI.colDataItems
                    intCount += 1 'update the count
                    Select Case intCount
                        Case 1
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem01.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem01.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                            lblMTCitemValue01.Text = objMTCdataitem.strValue
                        Case 2
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem02.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem02.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                            lblMTCitemValue02.Text = objMTCdataitem.strValue
                        Case 3
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem03.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem03.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                            lblMTCitemValue03.Text = objMTCdataitem.strValue
                        Case 4
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem04.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem04.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                            lblMTCitemValue04.Text = objMTCdataitem.strValue
                        Case 5
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem05.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem05.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                            lblMTCitemValue05.Text = objMTCdataitem.strValue
                        Case 6
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem06.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem06.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                            lblMTCitemValue06.Text = objMTCdataitem.strValue
                        Case 7
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem07.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem07.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                            lblMTCitemValue07.Text = objMTCdataitem.strValue
                        Case 8
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem08.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem08.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                            lblMTCitemValue08.Text = objMTCdataitem.strValue
                        Case 9
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem09.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem09.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                            lblMTCitemValue09.Text = objMTCdataitem.strValue
                        Case 10
                            If objMTCdataitem.strSubType = "" Then
                                lblMTCitem10.Text = objMTCdataitem.strName
                            Else
                                lblMTCitem10.Text = objMTCdataitem.strName & "." & objMTCdataitem.strSubType
                            End If
                            lblMTCitemValue10.Text = objMTCdataitem.strValue
                    End Select
                Next
            Else
                ' On failure, every value label is overwritten with tildes so stale values are not
                ' shown as current. The name labels keep their last text.
                rtbErrors.AppendText(Now.ToLongTimeString & "  " & dtmUniv & "{UTC}" & _
                                     "   !!!! MTC data collect failed : " & vbNewLine & _
                                     "  " & strResp & vbNewLine)

                lblMTCitemValue01.Text = "~~~~~~~~~~~~~~~~~~"
                lblMTCitemValue02.Text = "~~~~~~~~~~~~~~~~~~"
                lblMTCitemValue03.Text = "~~~~~~~~~~~~~~~~~~"
                lblMTCitemValue04.Text = "~~~~~~~~~~~~~~~~~~"
                lblMTCitemValue05.Text = "~~~~~~~~~~~~~~~~~~"
                lblMTCitemValue06.Text = "~~~~~~~~~~~~~~~~~~"
                lblMTCitemValue07.Text = "~~~~~~~~~~~~~~~~~~"
                lblMTCitemValue08.Text = "~~~~~~~~~~~~~~~~~~"
                lblMTCitemValue09.Text = "~~~~~~~~~~~~~~~~~~"
                lblMTCitemValue10.Text = "~~~~~~~~~~~~~~~~~~"

            End If

            ' Forces a repaint before the tick returns so label changes appear even while the UI
            ' thread is busy.
            Me.Refresh() 'To help make the UI update -- since this is the "intensive" part of this application.

        Catch ex As Exception
            rtbInfo.AppendText("[Timer] error : " & ex.Message & vbNewLine)
            rtbErrors.AppendText("[Timer] error : " & ex.Message & vbNewLine)
        End Try

        rtbInfo.AppendText("---------------------------------" & vbNewLine) 'represents the END of a section.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Steps the bar and wraps it to zero instead of exceeding Maximum. With Maximum 100, a value
    ''' of 99 plus 1 becomes 100, and the following tick resets it to 0. Zero or negative increments
    ''' do nothing.
    ''' </summary>
    Private Sub PBupdate(ByVal intIncrement As Integer) 'PB = ProgressBar
        Try
            If intIncrement > 0 Then
                If ProgressBar1.Value + intIncrement <= ProgressBar1.Maximum Then
                    ProgressBar1.Value += intIncrement
                Else
                    ProgressBar1.Value = 0
                End If
            End If
        Catch ex As Exception
            rtbInfo.AppendText("[ProgressBar] error : " & ex.Message & vbNewLine)
        End Try
    End Sub

    Private Sub rtbInfo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtbInfo.TextChanged
        ' Caps the log at 10,000 characters by clearing it entirely. Clear raises TextChanged
        ' again with length zero, so it does not repeat.
        If rtbInfo.TextLength > 10000 Then
            rtbInfo.Clear()
        End If

        rtbInfo.ScrollToCaret()
    End Sub

    Private Sub rtbInfo_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtbInfo.DoubleClick
        rtbInfo.Clear()
    End Sub

    ''' <summary>
    ''' Unlike rtbInfo, this box is never trimmed and grows for as long as the program runs.
    ''' </summary>
    Private Sub rtbErrors_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtbErrors.TextChanged
        rtbErrors.ScrollToCaret()
    End Sub

    Private Sub nudRefreshInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudRefreshInterval.ValueChanged
        Try
            ' While running, the timer is stopped and restarted so the new interval starts a fresh
            ' countdown. When stopped, only the interval is stored for the next Start.
            If Timer1.Enabled Then
                Timer1.Enabled = False
                Timer1.Interval = nudRefreshInterval.Value * 1000 'To set the Timer1 INTRA = RefreshInterval (1000 = 1 second)
                Timer1.Enabled = True 'start it
            Else
                Timer1.Interval = nudRefreshInterval.Value * 1000 'To set the Timer1 INTRA = RefreshInterval (1000 = 1 second)
            End If
        Catch ex As Exception
            rtbInfo.AppendText("[Refresh Interval] error : " & ex.Message & vbNewLine)
        End Try
    End Sub

    Private Sub lblMTCURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMTCURL.Click
        Try
            rtbInfo.AppendText("Open browser with  " & Chr(32) & Chr(32) & txtMTCURL.Text & vbNewLine)
            ' Hands the URL text to the shell, which opens it with the system's default handler. A
            ' bad or empty URL raises an error that is logged here.
            System.Diagnostics.Process.Start(txtMTCURL.Text)
        Catch ex As Exception
            rtbInfo.AppendText("[MTC URL] error : " & ex.Message & vbNewLine)
        End Try
    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Try
            ' Shown modally, so the main form is blocked until the box closes. Timer ticks still
            ' arrive, because a modal dialog keeps the message loop running.
            AboutBox1.ShowDialog()
        Catch ex As Exception
            rtbInfo.AppendText("[Help About] error : " & ex.Message & vbNewLine)
        End Try
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Try
            ' Closing through here raises Form1_Closing, so the address and port are saved.
            Me.Close()
        Catch ex As Exception
            rtbInfo.AppendText("[File Exit] error : " & ex.Message & vbNewLine)
        End Try
    End Sub
End Class
