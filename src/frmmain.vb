''' <summary>
''' The main window: counts down to the next station ID, opens the small ID clock and runs the
''' trial nag while the licence key is not good.
''' </summary>
Public Class frmmain
    ''' <summary>
    ''' Seconds between station IDs: 10 minutes.
    ''' </summary>
    Const IdInterval As Integer = 600

    Public TimeToId As Integer = IdInterval
    Public ManualSend As Boolean = False
    Public SmallClockShowing As Boolean = False
    Public LicenseGood As Boolean = False
    Public AppStartTime As DateTime
    Public AppEndTime As DateTime

    ''' <summary>
    ''' The licence database that VerifyKey opens when the stored key is not this machine's.
    ''' </summary>
    Public Shared Function GetConnectionString() As String
        Return "Provider=SQLOLEDB;Data Source=localhost;Initial Catalog=Licenses;Integrated Security=SSPI"
    End Function

    Private Sub frmmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LicenseGood = VerifyKey()
        ' With AppStartTime still unset, the nag counts this start as 10 seconds.
        If Not LicenseGood Then ShowNag()
        Timer1.Start()
    End Sub

    Private Sub frmmain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not LicenseGood Then ShowNag()
    End Sub

    ''' <summary>
    ''' The nag adds AppEndTime - AppStartTime to the time used, so AppEndTime is set to now first.
    ''' </summary>
    Private Sub ShowNag()
        AppEndTime = Now()
        Using nag As New frmNag
            nag.ShowDialog()
        End Using
    End Sub

    Private Sub ShowSmallClockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowSmallClockToolStripMenuItem.Click
        ' frmSmallClock clears the flag and this check when it closes.
        If SmallClockShowing Then
            frmSmallClock.Close()
        Else
            frmSmallClock.Show()
            ShowSmallClockToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TimeToId -= 1
        If TimeToId <= 0 Or ManualSend Then
            ' The ID is sent here; the CW keying is not part of these files.
            ManualSend = False
            TimeToId = IdInterval
        End If
    End Sub
End Class
