' Holds one named data value that starts as "UNAVAILABLE" and is filled in by MTCdatafetch, which
' matches each item by name and, when strSubType is set, by the element's subType attribute; each
' item can also carry a collection of simple name/value attribute pairs.
Option Strict On
Option Explicit On

Public Class clsMTCdataitem
    Public strName As String = ""
    Public strValue As String = "UNAVAILABLE"
    ''' <summary>
    ''' Left empty, the item takes the text of any element with its name, whatever its subType.
    ''' </summary>
    Public strSubType As String = ""
    Public colAttributes As Microsoft.VisualBasic.Collection
    '---------------
    Public Sub New(strNamePass As String)
        MyBase.New()
        Me.strName = strNamePass
        Me.colAttributes = New Microsoft.VisualBasic.Collection
    End Sub
    '----------------
    Public Function AddXMLattribute(ByVal MyXMLattrib As clsXMLattribute, ByRef strMess As String) As Boolean
        Try
            If Not IsNothing(colAttributes) Then
                colAttributes.Add(MyXMLattrib)
                Return True
            Else
                strMess = "[AddXMLattribute] error : colAttributes failed. "
                Return False
            End If
        Catch ex As Exception
            strMess = "[AddXMLattribute] error : " & ex.Message
            Return False
        End Try
    End Function
End Class

Public Class clsXMLattribute
    Public strAttbName As String = ""
    Public strAttbValue As String = "UNAVAILABLE"
End Class
