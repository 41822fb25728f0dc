Option Strict On
Option Explicit On

Imports System.IO

Public Module AppSupport
    ' return the version number to the user
    Public Function AppVer() As String
        Dim sVer As String
        Dim ArrayVer() As String
        ArrayVer = Split(My.Application.Info.Version.ToString, ".")
        If ArrayVer.Length > 2 Then
            sVer = ArrayVer(0) & "." & ArrayVer(1) & "    (beta, not released)"
        Else
            ' With two or fewer parts the real version is replaced by a fixed placeholder rather
            ' than shown partly.
            sVer = "0.0.0.0"
        End If
        Return sVer
    End Function
    '- - - - - - - - - - - - - - - - -
    Public Function AppVerAll() As String
        Dim sVer As String
        Dim sTmp As String = ""
        sTmp = My.Application.Info.Version.ToString
        Dim ArrayVer() As String
        ArrayVer = Split(sTmp, ".")
        If ArrayVer.Length > 2 Then
            sVer = ArrayVer(0) & "." & ArrayVer(1) & "." & ArrayVer(2) & "." & ArrayVer(3)
        Else
            sVer = "0.0.0.0"
        End If
        ' get the file info.
        Try
            ' The executable's path is built from the product name, so the file date is that of a
            ' file named after the product in the application directory.
            sTmp = My.Application.Info.DirectoryPath & "\" & My.Application.Info.ProductName & ".exe"
            Dim FileAttri As System.IO.FileInfo = New System.IO.FileInfo(sTmp)
            sVer = sVer & "  (file date : " & FileAttri.LastWriteTime.ToShortDateString & ")"
        Catch ex As Exception
            ' This text is appended directly after the version with no separating space.
            sVer = sVer & "!! can't get file information !!"
        End Try
        sVer = My.Application.Info.ProductName & "     ver:" & sVer
        Return sVer
    End Function
    '- - - - - - - - - - - -
    Public Function AppPath() As String

        Dim strTmpPath As String = ""
        Dim sPath As String

        Try
            ' Get the current app path
            strTmpPath = My.Application.Info.DirectoryPath & "\"
            ' The returned folder always ends in a backslash, so callers can append a file name
            ' directly.
            sPath = strTmpPath
        Catch ex As Exception
            ' If the directory can't be read, the root of drive C is returned as a fallback.
            sPath = "C:\"
        End Try
        Return sPath

    End Function
    '- - - - - - - - - - - - - - - - -
    Public Function AppPathFull() As String

        Dim strTmpPath As String = ""

        Try
            ' Get the current app path
            strTmpPath = AppPath() & My.Application.Info.ProductName & ".exe"
        Catch ex As Exception
            ' On failure a directory path, not a file path, is returned.
            strTmpPath = "C:\"
        End Try
        Return strTmpPath

    End Function
    '- - - - - - - - - -
    ' determine if we have a number or not
    Public Function IsNum(strValue As String) As Boolean
        Dim fltValue As Single
        Try
            ' In VB, Nothing compares equal to "", so both an empty and a missing value count as
            ' valid here.
            If strValue = "" Then
                Return True
            End If
            ' Any comma rejects the value, so "1,000" is False even where commas are accepted as
            ' group separators.
            If strValue.Contains(",") Then
                Return False
            End If
            ' A value too large for Single makes this conversion throw, and the Catch then returns
            ' False.
            fltValue = CSng(Val(strValue))
            ' IsNumeric makes the final decision, for example "12.5" gives True and "abc" gives
            ' False.
            If IsNumeric(strValue) Then
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False

    End Function

    ' (- - - - - - - - - - - - - - -
    ' determine if we have an integer
    Public Function IsInt(strValue As String) As Boolean
        Dim intValue As Integer
        Try
            If strValue = "" Then
                Return True
            End If
            If strValue.Contains(",") Then
                Return False
            End If
            ' Any decimal point is rejected, so "12.0" is False even though its value is whole.
            If strValue.Contains(".") Then
                Return False
            End If
            ' A value outside the Integer range, such as "3000000000", makes CInt throw, so the
            ' result is False.
            intValue = CInt(Val(strValue))

            If IsNumeric(strValue) Then
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    ' (- - - - - - - - - - - - - - -
    ' determine if we have an integer and its POSITIVE
    Public Function IsIntPos(strValue As String) As Boolean
        Dim intValue As Integer
        ' initialize to false and return result in the case of error
        IsIntPos = False
        Try
            If strValue = "" Then
                Return True
            End If
            If strValue.Contains(",") Then
                Return False
            End If
            If strValue.Contains(".") Then
                Return False
            End If
            intValue = CInt(Val(strValue))

            ' Zero and negatives fail this test: "7" gives True, but "0" and "-5" give False,
            ' though an empty string has already returned True.
            If IsNumeric(strValue) AndAlso intValue > 0 Then
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    '--------------
    ' get the current date and time. 
    Public Function DateTimeStamp() As String
        DateTimeStamp = ""
        ' The date part follows the current culture's short date format. The time part is 24-hour
        ' with two digits, for example 9:05:07 becomes "09:05:07".
        DateTimeStamp = Now.ToShortDateString & "   " & Now.Hour.ToString("00") & ":" & Now.Minute.ToString("00") & ":" & Now.Second.ToString("00")
    End Function

    ''' <summary>
    ''' Builds year, month and day, then an underscore, then hour, minute and second. Every part
    ''' after the year is padded to two digits, so names sort in time order as text and do not
    ''' depend on the culture's date format.
    ''' </summary>
    Public Function DateTime4File() As String
        DateTime4File = ""
        Dim intDay As Integer = 0
        Dim strDay As String = ""

        Dim intMonth As Integer = 0
        Dim strMonth As String = ""

        Dim intYear As Integer = 0
        Dim strDate As String = ""
        Dim strHour As String = ""
        Dim dteCurr As Date
        ' Now is read once, so all the date and time parts come from the same moment.
        dteCurr = Now

        intDay = dteCurr.Day
        intMonth = dteCurr.Month
        intYear = dteCurr.Year
        strDay = Trim(intDay.ToString)
        strMonth = Trim(intMonth.ToString)
        ' Month and day are padded to two digits, so March becomes "03".
        If Len(strDay) = 1 Then
            strDay = "0" & Trim(strDay)
        End If
        If Len(strMonth) = 1 Then
            strMonth = "0" & Trim(strMonth)
        End If
        strDate = Trim(intYear.ToString) & strMonth & strDay
        strHour = dteCurr.Hour.ToString()
        ' The same padding applies to the time, so 9:05:07 becomes "090507" after the underscore.
        If Not strHour.Trim.Length >= 2 Then
            strHour = "0" & strHour
        End If
        Dim strMin As String = dteCurr.Minute.ToString()
        If Not strMin.Trim.Length >= 2 Then
            strMin = "0" & strMin
        End If

        Dim strSecs As String = dteCurr.Second.ToString()
        If Not strSecs.Trim.Length >= 2 Then
            strSecs = "0" & strSecs
        End If
        DateTime4File = strDate & "_" & strHour & strMin & strSecs
    End Function

End Module
