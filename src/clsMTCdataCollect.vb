Option Strict On
Option Explicit On

Imports System.Net
Imports System.Xml
Imports System.IO
Public Class clsMTCdatacollect
    Private mvarstrURL As String = "http://127.0.0.1:5000"
    Private mvarstrIP As String
    '------------------
    Public Sub New(strURL As String, strIP As String)
        MyBase.New()
        mvarstrURL = strURL
        mvarstrIP = strIP
    End Sub
    '----------------------
    Public Function MTCdatafetch(ByRef MyLocalINI As INIsettings, ByRef strMessPass As String) As Boolean
        Dim strCurrTag As String = ""
        Dim strCurrSubtype As String = ""
        Dim strCurrValue As String = ""
        Dim strMessFromCheckPing As String = ""
        Try
            ' Check
            Dim myCheckSERV As New CheckNetwork(mvarstrIP)
            If Not myCheckSERV.PingIP(strMessFromCheckPing) Then
                strMessPass = "[MTCdatafetch] failed to ping IP : " & mvarstrIP
                If Not strMessFromCheckPing.Trim = "" Then
                    strMessPass = strMessPass & "    message : " & strMessFromCheckPing
                End If
                Return False
            Else
                strMessFromCheckPing = ""
            End If
            ' Load the Xml.
            Dim xrdrTest As XmlNodeReader
            Dim xdoc As New XmlDocument()
            ' With no resolver, Load does not fetch external resources that the document refers
            ' to.
            xdoc.XmlResolver = Nothing
            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(mvarstrURL), HttpWebRequest)

            ' The request timeout is half the polling interval, with a floor of 500 ms. An
            ' interval of 3000 gives 1500 ms, and 800 gives 500 ms.
            If Form1.Timer1.Interval < 1000 Then
                request.Timeout = 500
            Else
                request.Timeout = CInt(Form1.Timer1.Interval / 2)
            End If

            Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                Using s As Stream = response.GetResponseStream()
                    xdoc.Load(s)
                End Using
            End Using
            xrdrTest = New XmlNodeReader(xdoc)

            Dim strSubType As String = ""

            ' Get one node at a time as we read the file. So much easier.
            Do While xrdrTest.Read
                strSubType = ""
                Select Case xrdrTest.NodeType
                    Case XmlNodeType.Element
                        strCurrTag = xrdrTest.Name
                        strCurrSubtype = ""
                        ' See if there are attributes
                        If xrdrTest.HasAttributes Then
                            ' GetAttribute returns Nothing when the element has no subType. In
                            ' that case strCurrSubtype stays empty.
                            strSubType = xrdrTest.GetAttribute("subType")
                            If Not IsNothing(strSubType) Then
                                strCurrSubtype = strSubType
                            End If
                        End If
                    Case XmlNodeType.Attribute
                    Case XmlNodeType.Text
                        ' A text node belongs to the last element started. Its value goes to every
                        ' item with that tag name, not just the first.
                        strCurrValue = xrdrTest.Value
                        ' Select the appropriate item and set value  
                        For Each itm As clsMTCdataitem In MyLocalINI.colDataItems
                            ' Names are compared case-insensitively, and surrounding spaces are
                            ' ignored.
                            If itm.strName.ToLower.Trim = strCurrTag.ToLower.Trim Then
                                ' for this particular tag make sure there is a match for type.
                                If itm.strSubType = "" Then
                                    itm.strValue = strCurrValue
                                ElseIf itm.strSubType.ToLower.Trim = strCurrSubtype.ToLower.Trim Then
                                    itm.strValue = strCurrValue
                                    ' Each element start resets the subtype too. Clearing it here
                                    ' leaves a later item with the same name and subType unmatched.
                                    strCurrSubtype = ""
                                End If
                            End If
                        Next
                    Case XmlNodeType.EndElement
                End Select
            Loop
            Return True
        Catch ex As Exception
            strMessPass = "[MTCdataFetch] error : " & ex.Message & vbCrLf
            Return False
        End Try
    End Function


End Class
