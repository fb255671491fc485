Option Compare Text

Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_NetworkAvailabilityChanged(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs) Handles Me.NetworkAvailabilityChanged
        End Sub

        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown
        End Sub

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        End Sub

        Public Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            My.Forms.frmException.txtError.Text = "Renrirex CW'Ider"
            My.Forms.frmException.txtError.Text &= vbCrLf & "Build Date :" & My.Settings.BuildDate.ToString()
            My.Forms.frmException.txtError.Text &= vbCrLf & "OS Version: " & My.Computer.Info.OSFullName
            My.Forms.frmException.txtError.Text &= vbCrLf & "Name: " & My.Computer.Name
            ' Ampersands are removed only from the exception text. The blank lines set it apart
            ' from the system details above.
            My.Forms.frmException.txtError.Text &= vbCrLf & vbCrLf & vbCrLf & Replace(e.Exception.ToString(), "&", "")
            ' Runs after every append, so apostrophes are stripped from the whole report,
            ' including the title line, not only from the exception text.
            My.Forms.frmException.txtError.Text = Replace(My.Forms.frmException.txtError.Text, "'", "")
            My.Forms.frmException.ShowDialog()
        End Sub

        ''' <summary>
        ''' Because IsSingleInstance is set, a second launch ends up here instead of opening another
        ''' window.
        ''' </summary>
        Public Sub Me_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            My.Forms.frmmain.BringToFront()
            My.Forms.frmmain.Show()
        End Sub

    End Class

End Namespace
