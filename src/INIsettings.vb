' Builds a set of connection settings, data-item descriptions and text names, starting from
' defaults in New and then overwriting them from "settings.ini" in FileRead. New must run first,
' because FileRead adds to colDataItems and colFiles, which only New creates. FileRead tests each
' line against every key, so one line can set several values, a repeated scalar key leaves the
' last value read, and repeated list keys each add an entry. Both methods report through a ByRef
' message string rather than throwing, and FileRead also returns whether the whole file was read.
Imports System.IO

Public Class INIsettings
    Public intPortNumber As Integer
    Public strIPaddress As String
    ''' <summary>
    ''' Filled by FileRead with one clsMTCdataitem per "dataitem=" line, in file order. It is never
    ''' cleared, so a second FileRead call appends to the items already there.
    ''' </summary>
    Public colDataItems As Collection
    Public intInterval As Integer
    Public strMTCurl As String
    ''' <summary>
    ''' Trimmed values of "file=" lines in file order, duplicates kept. Like colDataItems, it only
    ''' grows across FileRead calls.
    ''' </summary>
    Public colFiles As Collection
    ''' <summary>
    ''' strPgm through strSpindleOverride keep the text defaults set in New unless a matching key in
    ''' the file replaces them. Some key names differ from the field names; for example
    ''' "RotaryVelocityOverride=" sets strSpindleOverride.
    ''' </summary>
    Public strPgm As String
    Public strPgmCmt As String
    Public strPgmActive As String
    Public strPgmCmtActive As String
    Public strControlMode As String
    Public strExec As String
    Public strToolNo As String
    Public strGroupNo As String
    Public strPalletNo As String
    Public strAvailability As String
    Public strPartCountActual As String
    Public strPartCountTarget As String
    Public strSpindleSpeed As String
    Public strPathFeedrate As String
    Public strRapidOverride As String
    Public strFeedOverride As String
    Public strSpindleOverride As String
    ''' <summary>
    ''' strMess is overwritten here, whereas FileRead appends to it, so a caller can pass the same
    ''' string to both and keep both messages.
    ''' </summary>
    Public Sub New(ByRef strMess As String)
        intPortNumber = 5000
        strIPaddress = "127.0.0.1"
        intInterval = 2
        strMTCurl = ""
        strPgm = "prog"
        strPgmCmt = "progcmt"
        strPgmActive = "prog"
        strPgmCmtActive = "progcmt"
        strControlMode = "mode"
        strExec = "exec"
        strToolNo = "toolnumber"
        strGroupNo = "groupnumber"
        strPalletNo = "palletnumber"
        strAvailability = "avail"
        strPartCountActual = "pc"
        strPartCountTarget = "pctarget"
        strSpindleSpeed = "Srpm"
        strPathFeedrate = "Fact"
        strRapidOverride = "Frapidovr"
        strFeedOverride = "Feedovr"
        strSpindleOverride = "Spndlovr"
        Try
            colFiles = New Collection
            colDataItems = New Collection
            strMess = "[new INI] ready."
        Catch ex As Exception
            strMess = "[INIsettings new] failed : " & ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the loop reaches end of file without an exception. On failure, fields
    ''' and collection entries set from lines before the failing one keep their new values.
    ''' </summary>
    Public Function FileRead(ByRef strMess As String) As Boolean
        Dim blnFlag As Boolean = False
        Dim strTag As String = ""
        Dim intPos As Integer = 0
        Dim objnewFileReader As System.IO.StreamReader = Nothing
        Try
            Dim objStreamReader As System.IO.StreamReader
            ' The path is relative, so it resolves against the process's current directory. If the
            ' file cannot be opened, the exception goes straight to the Catch before any parsing.
            ' The line read here is replaced before it is used.
            objStreamReader = My.Computer.FileSystem.OpenTextFileReader("settings.ini")
            Dim stLine As String = objStreamReader.ReadLine()
            objStreamReader.Close()
            objStreamReader = Nothing
            Dim strFile As String = "settings.ini"
            ' FileShare.Read lets other readers open the file while this parse runs.
            Dim objFileStream As New System.IO.FileStream(strFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
            objnewFileReader = New System.IO.StreamReader(objFileStream)
            Dim objnewDataItem As clsMTCdataitem
            ' Peek returns -1 at end of stream, which ends the loop.
            Do While objnewFileReader.Peek > -1
                stLine = objnewFileReader.ReadLine
                ' Only lines whose first two characters are "$$" are skipped. A line with leading
                ' spaces before "$$" is still tested against every key.
                If Left(stLine, 2).Trim = "$$" Then Continue Do
                strTag = "port="
                ' The key can appear anywhere in the lower-cased line, not only at its start. For
                ' example, "transport=80" contains "port=" and sets intPortNumber to 80.
                If InStr(stLine.ToLower, strTag.ToLower) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    ' CInt throws on non-numeric text such as "abc", which ends the whole read
                    ' with False.
                    intPortNumber = CInt(strTag.Trim)
                End If
                strTag = "ipaddress="
                If InStr(stLine.ToLower, strTag.ToLower) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strIPaddress = strTag.Trim
                End If
                strTag = "interval="
                If InStr(stLine.ToLower, strTag.ToLower) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    intInterval = CInt(strTag.Trim)
                End If
                strTag = "mtcurl="
                If InStr(stLine.ToLower, strTag.ToLower) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strMTCurl = strTag.Trim
                End If
                strTag = "dataitem="
                If InStr(stLine.ToLower, strTag.ToLower) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    ' "Path.Feedrate" splits into type "Path" and subtype "Feedrate". "Avail" or
                    ' "a.b.c" gives a length other than 2, so the whole value becomes the type.
                    ' These parts are not trimmed, unlike the other values.
                    Dim arrTypeSubtype() As String = strTag.Split(".")
                    If arrTypeSubtype.Length = 2 Then
                        objnewDataItem = New clsMTCdataitem(arrTypeSubtype(0))
                        objnewDataItem.strSubType = arrTypeSubtype(1)
                    Else
                        objnewDataItem = New clsMTCdataitem(strTag)
                    End If
                    ' Each matching line adds a new item, even when the same value appears twice.
                    colDataItems.Add(objnewDataItem)
                End If
                strTag = "file="
                If InStr(stLine.ToLower, strTag.ToLower) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    colFiles.Add(strTag.Trim)
                End If
                ' These keys are lower-cased once here, and the line is lowered before comparing,
                ' so matching ignores case as in the checks above.
                strTag = "ControllerMode=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strControlMode = strTag.Trim
                End If
                strTag = "Execution=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strExec = strTag.Trim
                End If
                ' "ProgramComment=x" does not match "program=", because "program" is followed by
                ' "c" rather than "=". So the Program, ProgramComment, ProgramActive and
                ' ProgramCommentActive keys each set only their own field.
                strTag = "Program=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strPgm = strTag.Trim
                End If
                strTag = "ProgramComment=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strPgmCmt = strTag.Trim
                End If
                strTag = "ProgramActive=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strPgmActive = strTag.Trim
                End If
                strTag = "ProgramCommentActive=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strPgmCmtActive = strTag.Trim
                End If

                strTag = "ToolNo=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strToolNo = strTag.Trim
                End If
                strTag = "GroupNo=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strGroupNo = strTag.Trim
                End If
                strTag = "PalletNo=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strPalletNo = strTag.Trim
                End If
                strTag = "Availability=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strAvailability = strTag.Trim
                End If
                strTag = "PartCountAct=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strPartCountActual = strTag.Trim
                End If
                strTag = "PartCountTarget=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strPartCountTarget = strTag.Trim
                End If
                strTag = "SpindleSpeed=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strSpindleSpeed = strTag.Trim
                End If
                strTag = "PathFeedrate=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strPathFeedrate = strTag.Trim
                End If
                strTag = "PathRapidOverride=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strRapidOverride = strTag.Trim
                End If
                ' "PathFeedrateOverride=" does not contain "pathfeedrate=", so it sets only
                ' strFeedOverride.
                strTag = "PathFeedrateOverride=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strFeedOverride = strTag.Trim
                End If
                strTag = "RotaryVelocityOverride=".ToLower
                If InStr(stLine.ToLower, strTag) <> 0 Then
                    intPos = stLine.IndexOf("=") + 1
                    strTag = stLine.Substring(intPos)
                    strSpindleOverride = strTag.Trim
                End If
            Loop
            ' These closes run only on the success path. If an exception occurs, the Finally block
            ' closes the reader instead.
            objFileStream.Close()
            objnewFileReader.Close()
            If Not IsNothing(objStreamReader) Then
                objStreamReader.Close()
            End If
            objFileStream = Nothing
            objnewFileReader = Nothing
            objStreamReader = Nothing
            ' Reached only after every line has been processed.
            blnFlag = True
        Catch ex As Exception
            ' The error is appended to whatever text strMess already holds, such as the message
            ' from New.
            strMess = strMess & "  [INIsettings FileRead]  error : " & ex.Message
            blnFlag = False
        Finally
            ' Closing the reader also closes its file stream, when a line stopped the read.
            If Not IsNothing(objnewFileReader) Then
                objnewFileReader.Close()
            End If
        End Try
        Return blnFlag
    End Function
End Class
