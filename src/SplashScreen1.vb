Option Compare Text

Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set up the dialog text at runtime according to the application's assembly information.  

        'Application title
        Me.SendToBack()
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            'If the application title is missing, use the application name, without the extension
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        Version.Text = "Version: " & System.Windows.Forms.Application.ProductVersion.Substring(0, 5) & vbCr & "Build Date: " & My.Settings.BuildDate

        'Copyright info
        Copyright.Text = My.Application.Info.Copyright

    End Sub

End Class
