Public Class SyncTimeTests

    Public Sub New()
        MelroRix.My.Settings("TimeServer") = "localhost"
    End Sub

    <Fact>
    Public Sub GetNISTTimeReadsTheStandInAndFailsOnceItStops()
        Dim standIn As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(SyncTimeTests).Assembly.Location), "DaytimeServer.exe")
        Dim server As Process = Process.Start(New ProcessStartInfo("mono", """" & standIn & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            server.StandardOutput.ReadLine()
            Dim time As DateTime = SyncTime.GetNISTTime()
            Assert.InRange(time, DateTime.UtcNow.AddSeconds(-5), DateTime.UtcNow.AddSeconds(5))
        Finally
            server.Kill()
            server.WaitForExit()
        End Try
        Assert.Equal(DateTime.MinValue, SyncTime.GetNISTTime())
    End Sub

    ''' <summary>
    ''' Only the first row gives a time: its Modified Julian Day, 51000, falls in 1998, and that
    ''' supplies the century for the two-digit year 98. Every other row, including a reply that is
    ''' no time line at all, is expected as MinValue.
    ''' </summary>
    <Theory>
    <InlineData(vbLf & "51000 98-07-06 01:02:03 00 0 0  50.0 UTC(NIST) * " & vbLf, "1998-07-06 01:02:03")>
    <InlineData(vbLf & "60300 24-01-02 12:34:56 00 0 0  50.0 UTC(USNO) * " & vbLf, "0001-01-01 00:00:00")>
    <InlineData(vbLf & "60300 24-01-02 12:34:56 00 0 2  50.0 UTC(NIST) * " & vbLf, "0001-01-01 00:00:00")>
    <InlineData(vbLf & "15000 99-12-31 12:34:56 00 0 0  50.0 UTC(NIST) * " & vbLf, "0001-01-01 00:00:00")>
    <InlineData("Rate limit exceeded" & vbLf, "0001-01-01 00:00:00")>
    Public Sub GetNISTTimeTakesTheCenturyFromTheJulianDayAndRejectsBadReplies(ByVal reply As String, ByVal expected As String)
        Dim listener As New TcpListener(IPAddress.Loopback, 13)
        ' ReuseAddress lets each row bind port 13 again while the previous row's socket may still
        ' be closing.
        listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        listener.Start()
        Try
            Dim answer As Task = Task.Run(
                Sub()
                    Using client As TcpClient = listener.AcceptTcpClient()
                        Dim bytes As Byte() = Text.Encoding.ASCII.GetBytes(reply)
                        client.GetStream().Write(bytes, 0, bytes.Length)
                    End Using
                End Sub)
            Assert.Equal(DateTime.Parse(expected, Globalization.CultureInfo.InvariantCulture), SyncTime.GetNISTTime())
            answer.Wait()
        Finally
            listener.Stop()
        End Try
    End Sub

End Class

Public Class SynchronizeInvokeTests

    <Fact>
    Public Sub ChangesAskedForFromAWorkerThreadReachTheControlOnItsOwnThread()
        Using form As New Form
            Dim box As New TextBox With {.Multiline = True}
            form.Controls.Add(box)
            form.Show()
            Dim changedOn As New List(Of Integer)
            AddHandler box.TextChanged, Sub() changedOn.Add(Threading.Thread.CurrentThread.ManagedThreadId)
            AddHandler box.ForeColorChanged, Sub() changedOn.Add(Threading.Thread.CurrentThread.ManagedThreadId)
            Dim worker As New Threading.Thread(
                Sub()
                    ChangeText(box, "CQ CQ")
                    ChangeTextAppend(box, " DE W1AW")
                    ChangeForeColor(box, Color.Red)
                End Sub)
            worker.Start()
            ' The expected text shows that the appended part ends with a CrLf, while ChangeText
            ' adds none.
            Assert.True(WaitFor(Function() Not worker.IsAlive AndAlso box.Text = "CQ CQ DE W1AW" & vbCrLf))
            Assert.Equal(Color.Red, box.ForeColor)
            Assert.NotEmpty(changedOn)
            Assert.All(changedOn, Sub(id) Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, id))
            form.Close()
        End Using
    End Sub

End Class
