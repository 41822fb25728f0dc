Option Strict On
Option Explicit On

Imports System.Net.NetworkInformation
    Imports System.Threading

'Purpose: make sure we have a network connection to the server
Public Class CheckNetwork
    ''' <summary>
    ''' The address to ping, set by the constructor and read on each PingIP call.
    ''' </summary>
    Public strIPaddress As String
    '------------------------------
    Public Sub New(strIPaddPass As String)
        MyBase.New()
        strIPaddress = strIPaddPass
    End Sub
    '---------------------
    Public Function PingIP(ByRef strMessage As String) As Boolean
        ' Stays False unless a reply succeeds, so an empty address or an unavailable network
        ' returns False.
        Dim myPingResult As Boolean = False
        Dim strServerName As String = ""
        Try
            If My.Computer.Network.IsAvailable Then
                Using ping As New Ping()
                    ' With an empty address no ping is sent and strMessage is left unchanged.
                    If Not strIPaddress = "" Then
                        strServerName = strIPaddress
                        ' Waits up to 1500 ms for a reply. A timeout or an unreachable host gives
                        ' a non-success status, which returns False without a message.
                        Dim reply As System.Net.NetworkInformation.PingReply = ping.Send(strIPaddress, 1500)
                        If reply.Status = IPStatus.Success Then
                            myPingResult = True
                        Else
                            myPingResult = False
                        End If
                    End If
                End Using
                ' Pauses 50 ms after each attempt, whatever the outcome.
                Thread.Sleep(50)
            Else
                strMessage = "Network not available."
            End If
        Catch ex As Exception
            ' The message starts with the address only if the failure came after it was recorded.
            ' Otherwise it starts with an empty line.
            strMessage = strServerName & vbCrLf & "Network Error." & vbCrLf & ex.Message
        End Try
        Return myPingResult
    End Function
End Class
