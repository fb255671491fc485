' Stand-in for a NIST daytime server (time.nist.gov, port 13), which this machine can't reach. It
' listens on port 13 of this machine and answers each connection with one line in the NIST daytime
' format, computed from the current UTC time, then closes it.
Module DaytimeServer

    Sub Main()
        Dim listener As New TcpListener(IPAddress.Loopback, 13)
        listener.Start()
        Console.WriteLine("Daytime stand-in listening on 127.0.0.1:13")
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Dim reply As Byte() = Text.Encoding.ASCII.GetBytes(DaytimeLine(DateTime.UtcNow))
                client.GetStream().Write(reply, 0, reply.Length)
            End Using
        Loop
    End Sub

    ''' <summary>
    ''' "JJJJJ YR-MO-DA HH:MM:SS TT L H msADV UTC(NIST) *" between newlines: the Modified Julian Day,
    ''' the date and time, the US daylight-saving code, no leap second pending, a healthy server, and
    ''' no advance for network delay, as this server is on the same machine.
    ''' </summary>
    Function DaytimeLine(ByVal utc As DateTime) As String
        Dim julianDay As Integer = CInt((utc.Date - New DateTime(1858, 11, 17)).TotalDays)
        Return String.Format(CultureInfo.InvariantCulture, "{0}{1:00000} {2:yy-MM-dd HH:mm:ss} {3:00} 0 0 {4,5:0.0} UTC(NIST) * {0}",
                             vbLf, julianDay, utc, DaylightSavingCode(utc.Date), 0.0)
    End Function

    ''' <summary>
    ''' 0 in standard time and 50 in daylight-saving time; in the 49 days before a change it counts
    ''' down to it: 50 plus the days left before daylight-saving time begins, the days left before it
    ''' ends. US rules: it begins on the second Sunday in March and ends on the first Sunday in
    ''' November.
    ''' </summary>
    Function DaylightSavingCode(ByVal day As DateTime) As Integer
        Dim begins As DateTime = FirstSunday(day.Year, 3).AddDays(7)
        Dim ends As DateTime = FirstSunday(day.Year, 11)
        If day >= begins AndAlso day < ends Then
            Dim daysLeft As Integer = CInt((ends - day).TotalDays)
            Return If(daysLeft <= 49, daysLeft, 50)
        End If
        If day >= ends Then begins = FirstSunday(day.Year + 1, 3).AddDays(7)
        Dim daysToBegin As Integer = CInt((begins - day).TotalDays)
        Return If(daysToBegin <= 49, 50 + daysToBegin, 0)
    End Function

    Private Function FirstSunday(ByVal year As Integer, ByVal month As Integer) As DateTime
        Dim first As New DateTime(year, month, 1)
        Return first.AddDays((7 - first.DayOfWeek) Mod 7)
    End Function

End Module
