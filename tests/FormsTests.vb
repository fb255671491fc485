''' <summary>
''' Runs the program's forms and application framework in-process and checks what they show. The
''' error-report test sends an exception into the framework's unhandled-exception path through
''' CallProtected, closes the report once it is shown, and reads its text. The clock tests share the
''' default frmmain instance and advance its countdown by calling the timer's OnTick directly rather
''' than waiting a second, so each test first sets the TimeToId it asserts on. The settings test
''' ends a run through OnShutdown and reloads the settings from storage.
''' </summary>
Public Class FormsTests

    <Fact>
    Public Sub SplashShowsVersionAndBuildDate()
        Using splash As New SplashScreen1
            splash.Show()
            Assert.Equal("Version: 1.0.0" & Chr(13) & "Build Date: Sept 14, 2026", splash.Version.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ErrorReportHoldsSystemDetailsAndExceptionWithoutAmpersandsOrApostrophes()
        Dim report As frmException = MelroRix.My.Forms.frmException
        AddHandler report.Shown, Sub() report.Close()
        ' As the application framework reports an exception that nothing caught.
        CallProtected(GetType(ApplicationServices.WindowsFormsApplicationBase), MelroRix.My.Application, "OnUnhandledException",
                      New ApplicationServices.UnhandledExceptionEventArgs(False, New InvalidOperationException("Tom & Jerry's fault")))
        Dim text As String = report.txtError.Text
        Assert.StartsWith("Renrirex CWIder" & vbCrLf & "Build Date :Sept 14, 2026", text)
        Assert.Contains("Name: " & Environment.MachineName, text)
        ' Three line breaks separate the system details from the exception, and the message loses
        ' its ampersand and apostrophe, which leaves the two spaces in "Tom  Jerrys".
        Assert.Contains(vbCrLf & vbCrLf & vbCrLf & "System.InvalidOperationException: Tom  Jerrys fault", text)
        Assert.DoesNotContain("&", text)
        Assert.DoesNotContain("'", text)
    End Sub

End Class

Public Class ClockTests
    Private ReadOnly main As frmmain = MelroRix.My.Forms.frmmain

    <Fact>
    Public Sub MenuOpensSmallClockShowingCountdownAndDoubleClickRestartsIt()
        main.TimeToId = 125
        main.ShowSmallClockToolStripMenuItem.PerformClick()
        Dim clock As frmSmallClock = MelroRix.My.Forms.frmSmallClock
        Try
            Assert.True(main.SmallClockShowing)
            Assert.True(main.ShowSmallClockToolStripMenuItem.Checked)
            Assert.True(WaitFor(Function() clock.lblClock.Text = "02:05"))
            main.TimeToId = -5
            Assert.True(WaitFor(Function() clock.lblClock.Text = "00:00"))

            ' A double-click only sets ManualSend. The next tick sees the flag, clears it and
            ' restarts the count at IdInterval, so the clock should then read 10:00.
            CallProtected(GetType(Control), clock.lblClock, "OnDoubleClick", EventArgs.Empty)
            Assert.True(main.ManualSend)
            CallProtected(GetType(Timer), main.Timer1, "OnTick", EventArgs.Empty)
            Assert.False(main.ManualSend)
            Assert.True(WaitFor(Function() clock.lblClock.Text = "10:00"))
        Finally
            main.ShowSmallClockToolStripMenuItem.PerformClick()
        End Try
        Assert.True(clock.IsDisposed)
        Assert.False(main.SmallClockShowing)
        Assert.False(main.ShowSmallClockToolStripMenuItem.Checked)
    End Sub

    <Fact>
    Public Sub CountdownTicksEverySecondAndRestartsWhenDue()
        main.TimeToId = 125
        CallProtected(GetType(Timer), main.Timer1, "OnTick", EventArgs.Empty)
        ' From 125, one tick leaves 124. From 1, the tick reaches 0, which is due, so the count
        ' goes straight back to 600.
        Assert.Equal(124, main.TimeToId)
        main.TimeToId = 1
        CallProtected(GetType(Timer), main.Timer1, "OnTick", EventArgs.Empty)
        Assert.Equal(600, main.TimeToId)
    End Sub

    <Fact>
    Public Sub SmallClockRemembersPositionAndSize()
        Dim clock As New frmSmallClock
        clock.Show()
        clock.Location = New Point(200, 150)
        clock.Size = New Size(150, 60)
        clock.Close()
        Using again As New frmSmallClock
            again.Show()
            Assert.Equal(New Point(200, 150), again.Location)
            Assert.Equal(New Size(150, 60), again.Size)
            again.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SavedPositionOffTheScreenCentresTheWindow()
        ' A left edge of -5000 lies off the screen, so the clock is expected to centre itself
        ' across the primary monitor's width.
        SaveSetting(AppName, "Windows", "frmSmallClock Left", "-5000")
        Using clock As New frmSmallClock
            clock.Show()
            Assert.Equal((SystemInformation.PrimaryMonitorSize.Width - clock.Width) \ 2, clock.Left)
            clock.Close()
        End Using
    End Sub
End Class

Public Class SettingsTests

    <Fact>
    Public Sub BuildDateOutlivesTheEndOfARun()
        Assert.Equal("Sept 14, 2026", MelroRix.My.Settings.BuildDate)
        ' Reloading after OnShutdown shows what was stored when the run ended, not the value held
        ' in memory.
        CallProtected(GetType(ApplicationServices.WindowsFormsApplicationBase), MelroRix.My.Application, "OnShutdown")
        MelroRix.My.Settings.Reload()
        Assert.Equal("Sept 14, 2026", MelroRix.My.Settings.BuildDate)
    End Sub

End Class
