''' <summary>
''' Checks the trial nag, which adds the session between frmmain's AppStartTime and AppEndTime to
''' the stored time used and shows the total against a limit. StoreTimeUsed writes the five stored
''' copies of the time used. SetSession fixes a session of a given length on the default frmmain,
''' which the nag reads when it is shown. ShowNag opens and closes a nag and returns its two labels.
''' The last two tests reach the nag through frmmain's own load and close, and through the licence
''' manager.
''' </summary>
Public Class NagTests
    Private ReadOnly main As frmmain = MelroRix.My.Forms.frmmain

    ''' <summary>
    ''' Writes the five copies of the time used, in the order the nag reads them.
    ''' </summary>
    Private Sub StoreTimeUsed(ByVal ParamArray copies As Object())
        Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Dalnevo Software(Cw)", "TimeUsed", copies(0))
        Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Adobe\Applications", "NetTimeUsed(Cw)", copies(1))
        SaveSetting(AppName, "License", "TimeUsed", copies(2))
        Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Version(Cw)", "Version", copies(3))
        Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Google\Mapper(Cw)", "Coordinates", copies(4))
    End Sub

    Private Sub SetSession(ByVal seconds As Integer)
        main.AppStartTime = New DateTime(2026, 12, 1, 20, 0, 0)
        main.AppEndTime = main.AppStartTime.AddSeconds(seconds)
    End Sub

    Private Function ShowNag(ByVal sessionSeconds As Integer) As String()
        SetSession(sessionSeconds)
        Using nag As New frmNag
            nag.Show()
            nag.Close()
            Return {nag.lblTimeUsed.Text, nag.lblTimeLeft.Text}
        End Using
    End Function

    <Fact>
    Public Sub NagAddsSessionToLargestStoredCopyAndShowsTimeUsedAndLeft()
        StoreTimeUsed(100, 5000, 200, 300, 400)
        ' The largest copy, 5000, plus the 60-second session gives 5060 seconds, which is
        ' 01:24:20. With 06:05:40 left, the limit is 27000 seconds. The new total is then expected
        ' in the copies written back.
        Assert.Equal({"Cumulative Time Used : 01:24:20", "Time Remaining : 06:05:40"}, ShowNag(60))
        Assert.Equal("5060", GetSetting(AppName, "License", "TimeUsed"))
        Assert.Equal("5060", Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Google\Mapper(Cw)", "Coordinates", 0).ToString())
    End Sub

    <Fact>
    Public Sub CopyThatCannotBeReadLeavesTheCopiesAfterItUncounted()
        StoreTimeUsed(100, "tampered", 200, 9000, 400)
        ' The second copy can't be read, so only the first is counted: 100 plus 60 gives 160
        ' seconds, 02:40, and the later 9000 is ignored.
        Assert.Equal("Cumulative Time Used : 00:02:40", ShowNag(60)(0))
    End Sub

    <Fact>
    Public Sub StartWithNoRecordedStartTimeCountsTenSeconds()
        StoreTimeUsed(0, 0, 0, 0, 0)
        ' Nothing is DateTime.MinValue. The nag counts it as 10 seconds and records a real start
        ' time, which the last assertion checks.
        main.AppStartTime = Nothing
        main.AppEndTime = Now()
        Using nag As New frmNag
            nag.Show()
            Assert.Equal("Cumulative Time Used : 00:00:10", nag.lblTimeUsed.Text)
            nag.Close()
        End Using
        Assert.NotEqual(DateTime.MinValue, main.AppStartTime)
    End Sub

    <Fact>
    Public Sub UnlicensedRunShowsTheNagAtStartAndAddsTheSessionAtClose()
        StoreTimeUsed(0, 0, 0, 0, 0)
        Dim timesShown As New List(Of String)
        ' Closes each dialog as soon as it waits for the user, noting the time used that a nag shows.
        Dim closeDialogs As EventHandler =
            Sub()
                ' Closes only the modal forms. The list is copied first because closing a form
                ' changes Application.OpenForms during the loop.
                For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                    If TypeOf dialog Is frmNag Then timesShown.Add(DirectCast(dialog, frmNag).lblTimeUsed.Text)
                    dialog.Close()
                Next
            End Sub
        AddHandler Application.Idle, closeDialogs
        Try
            Dim window As frmmain = MelroRix.My.Forms.frmmain
            window.AppStartTime = Nothing
            window.Show()
            Assert.Equal({"Cumulative Time Used : 00:00:10"}, timesShown)
            Assert.False(window.LicenseGood)
            Assert.True(window.Timer1.Enabled)
            ' A session of a minute, besides the 10 seconds counted at start.
            window.AppStartTime = window.AppStartTime.AddSeconds(-60)
            window.Close()
            Assert.Equal({"Cumulative Time Used : 00:00:10", "Cumulative Time Used : 00:01:20"}, timesShown)
        Finally
            RemoveHandler Application.Idle, closeDialogs
        End Try
    End Sub

    <Fact>
    Public Sub LicenceManagerFromTheNagRefusesAnEmptyKey()
        StoreTimeUsed(0, 0, 0, 0, 0)
        SetSession(0)
        Dim manager As frmLicenseManager = MelroRix.My.Forms.frmLicenseManager
        Dim answer As String = Nothing
        ' Acts as the user in the licence manager that the nag's second button opens. The empty
        ' key should be refused, the e-mail still saved, and the nag left open with that button
        ' enabled.
        AddHandler manager.Shown,
            Sub()
                Try
                    manager.txtEmail.Text = "op@example.org"
                    manager.txtLicenseKey.Text = ""
                    manager.btnRegister.PerformClick()
                    answer = manager.lblStatus.Text
                Finally
                    manager.Close()
                End Try
            End Sub
        Using nag As New frmNag
            nag.Show()
            nag.Button2.PerformClick()
            Assert.Equal("The license key is not valid.", answer)
            Assert.False(main.LicenseGood)
            Assert.True(nag.Visible)
            Assert.True(nag.Button2.Enabled)
            nag.Close()
        End Using
        Assert.Equal("op@example.org", GetSetting(AppName, "License", "Email"))
    End Sub
End Class
