''' <summary>
''' Tracks cumulative evaluation time across runs and ends the program once the total passes TimeOut
''' seconds (27000 s, or 7.5 h). On Load it reads five stored copies of the elapsed seconds and
''' keeps the highest, then adds this session's length from frmmain.AppStartTime to AppEndTime,
''' using a start ten seconds back if none was set. It shows used and remaining time with
''' ConvertSeconds (27000 becomes "07:30:00") and writes the new total back to all five places. On
''' closing, a total above TimeOut shows a message and calls End. When the license dialog opened by
''' Button2 leaves frmmain.LicenseGood set, only the settings copy is reset to zero and the form
''' closes.
''' </summary>
Public Class frmNag
    '
    ' Five Copies of TimeUsed are stored, and highest value is used, to prevent tampering
    '
    Dim TimeUsed As Long
    Const TimeOut As Double = 27000  '  7.5 Hours
    Private Sub frmNag_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveWindowPos(Me)
        If TimeUsed > TimeOut Then
            MsgBox("Evaluation Time has Expired", MsgBoxStyle.Information, Application.ProductName)
            End
        End If
    End Sub

    Private Sub frmNag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetWindowsPos(Me)
        Dim nT(0 To 4) As Long
        Label1.Text = "Thank you for Evaluating the RenriRex Automatic CW Identifier and Pulser" & vbCr & vbCr & _
            "You may use the Evaluation Copy for a total of" & (7.5).ToString & " cumulative hours."
        SaveSetting(Application.ProductName, "License", "TrialVersion", True)
        SaveSetting(Application.ProductName, "License", "TrialLicense", "0000000000000000000000000")
        Try
            nT(0) = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Dalnevo Software(Cw)\", "TimeUsed", 0)
            nT(1) = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Adobe\Applications", "NetTimeUsed(Cw)", 0)
            nT(2) = GetSetting(Application.ProductName, "License", "TimeUsed", 0)
            nT(3) = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Version(Cw)", "Version", 0)
            nT(4) = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Google\Mapper(Cw)", "Coordinates", 0)
        Catch ex As System.Exception
        End Try

        TimeUsed = nT(0)
        For i As Integer = 0 To 4
            If nT(i) > TimeUsed Then TimeUsed = nT(i)
        Next
        If frmmain.AppStartTime = Nothing Then frmmain.AppStartTime = Now() - TimeSpan.FromSeconds(10)
        TimeUsed += (frmmain.AppEndTime - frmmain.AppStartTime).TotalSeconds
        lblTimeUsed.Text = "Cumulative Time Used : " & ConvertSeconds(TimeUsed)
        lblTimeLeft.Text = "Time Remaining : " & ConvertSeconds(TimeOut - TimeUsed)
        SaveSetting(Application.ProductName, "License", "TimeUsed", TimeUsed)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Dalnevo Software(Cw)\", "TimeUsed", TimeUsed)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Adobe\Applications\", "NetTimeUsed(Cw)", TimeUsed)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Microsoft\Version(Cw)\", "Version", TimeUsed)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\Google\Mapper(Cw)", "Coordinates", TimeUsed)
    End Sub
    Private Function ConvertSeconds(ByVal nTimeinSeconds As Long) As String
        '
        ' Take seconds passed and convert to hours, minutes and seconds to display on console

        Dim ss As Long = 0
        Dim mm As Long = 0
        Dim hh As Long = 0

        hh = nTimeinSeconds \ 3600
        nTimeinSeconds = nTimeinSeconds Mod 3600
        mm = nTimeinSeconds \ 60
        ss = nTimeinSeconds Mod 60
        Return (Format(hh, "00") & ":" & Format(mm, "00") & ":" & Format(ss, "00"))

    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.TopMost = False
        frmLicenseManager.ShowDialog()
        If frmmain.LicenseGood Then
            Button2.Enabled = False
            TimeUsed = 0
            SaveSetting(Application.ProductName, "License", "TimeUsed", TimeUsed)
            Me.Close()
        End If
    End Sub
End Class
