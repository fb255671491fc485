Option Compare Text

Imports System.IO
Imports System.Net.Sockets

Public Class SyncTime
    Private _inProcess As Boolean = False

    ''' <summary>
    ''' Returns the time as UTC with Kind Unspecified, or DateTime.MinValue for any rejected
    ''' reply, so callers must test for that value.
    ''' </summary>
    Public Shared Function GetNISTTime() As DateTime
        Dim timeServer As System.Net.Sockets.TcpClient
        Dim dateString As String
        Dim reader As System.IO.StreamReader

        Try
            ' connect to NIST over TCP on port 13
            timeServer = New System.Net.Sockets.TcpClient(My.Settings.TimeServer, 13)

            reader = New System.IO.StreamReader(timeServer.GetStream())
            ' The daytime service sends one line and then closes, so reading to the end
            ' collects the whole reply.
            dateString = reader.ReadToEnd()
            reader.Close()
        Catch ex As System.Net.Sockets.SocketException
            ' return invalid time
            Return DateTime.MinValue
        Catch ex As System.Exception
            ' return invalid time
            Return DateTime.MinValue
        Finally
            ' closing the client also closes its stream when reading failed
            If timeServer IsNot Nothing Then timeServer.Close()
        End Try

        ' check for a reply too short to hold the UTC(NIST) mark, an empty one included
        If dateString.Length < 47 Then
            ' return invalid time
            Return DateTime.MinValue
        End If

        ' check that it is UTC(NIST)
        If dateString.Substring(38, 9) <> "UTC(NIST)" Then
            ' return invalid time
            Return DateTime.MinValue
        End If

        ' check that NIST signal leap second, if so discard sample
        If dateString.Substring(30, 1) <> "0" Then
            ' return invalid time
            Return DateTime.MinValue
        End If

        ' Offsets follow the NIST daytime line, which begins with a newline: Modified Julian
        ' Day at 1, YY-MM-DD at 7, HH:MM:SS at 16.
        Dim myJulianDate As Integer
        myJulianDate = Integer.Parse(dateString.Substring(1, 5))

        Dim myYear, myMonth, myDay, myHour, myMin, mySec As Integer
        myYear = Integer.Parse(dateString.Substring(7, 2))
        myMonth = Integer.Parse(dateString.Substring(10, 2))
        myDay = Integer.Parse(dateString.Substring(13, 2))
        myHour = Integer.Parse(dateString.Substring(16, 2))
        myMin = Integer.Parse(dateString.Substring(19, 2))
        mySec = Integer.Parse(dateString.Substring(22, 2))

        If myJulianDate < 15020 Then
            ' return invalid time
            Return DateTime.MinValue
        End If

        ' The reply gives a two-digit year, so the Modified Julian Day supplies the century,
        ' 51544 being 1 January 2000.
        If myJulianDate > 51544 Then
            myYear += 2000
        Else
            myYear += 1900
        End If

        Return New DateTime(myYear, myMonth, myDay, myHour, myMin, mySec)
    End Function
End Class
