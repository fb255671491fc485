''' <summary>
''' Shows frmmain.TimeToId as a minutes:seconds readout that refreshes on each timer tick, and keeps
''' frmmain's SmallClockShowing flag and menu check in step with whether this window is open, saving
''' and restoring its size between runs.
''' </summary>
Public Class frmSmallClock
    Private Sub frmSmallClock_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Windows.SaveWindowPos(Me)
        SaveSetting(Application.ProductName, "Windows", Me.Name & "Height", Me.Height)
        SaveSetting(Application.ProductName, "Windows", Me.Name & "Width", Me.Width)

        frmmain.SmallClockShowing = False
        frmmain.ShowSmallClockToolStripMenuItem.Checked = False
        Timer1.Dispose()
    End Sub

    Private Sub frmSmallClock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Windows.SetWindowsPos(Me)
        ' A default of -1 means no size has been saved yet, so the designer size is kept.
        If GetSetting(Application.ProductName, "Windows", Me.Name & "Height", -1) <> -1 Then
            Me.Height = GetSetting(Application.ProductName, "Windows", Me.Name & "Height")
            Me.Width = GetSetting(Application.ProductName, "Windows", Me.Name & "Width")
        End If
        frmmain.SmallClockShowing = True
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim id_min As Int64
        Dim id_sec As Int64
        Try
            ' Integer division and Mod split the seconds, e.g. 125 gives 2 and 5, shown as
            ' "02:05".
            id_min = frmmain.TimeToId \ 60
            id_sec = frmmain.TimeToId Mod 60
            ' Mod keeps the sign of the dividend, so -5 gives 0 and -5, which this clamps to
            ' "00:00".
            If id_sec < 0 Then id_sec = 0
            lblClock.Text = Format(id_min, "00") & ":" & Format(id_sec, "00")
        Catch

        End Try
    End Sub

    Private Sub lblClock_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClock.DoubleClick
        ' Double-clicking only sets a flag on frmmain.
        frmmain.ManualSend = True
    End Sub
End Class
