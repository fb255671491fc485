''' <summary>
''' Shows and changes the e-mail and licence key that VerifyKey reads, and checks the key on
''' register.
''' </summary>
Public Class frmLicenseManager
    ''' <summary>
    ''' Loads both boxes from the License section that register writes, leaving them empty where
    ''' nothing is stored yet.
    ''' </summary>
    Private Sub frmLicenseManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        txtEmail.Text = GetSetting(Application.ProductName, "License", "Email", "")
        txtLicenseKey.Text = GetSetting(Application.ProductName, "License", "License", "")
        lblStatus.Text = ""
    End Sub

    ''' <summary>
    ''' Both values are saved before VerifyKey runs, since it reads the stored ones, and they stay
    ''' saved even when the key is refused. The result sets the flag that decides whether frmmain
    ''' shows the nag again when it closes.
    ''' </summary>
    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        SaveSetting(Application.ProductName, "License", "Email", txtEmail.Text)
        SaveSetting(Application.ProductName, "License", "License", txtLicenseKey.Text)
        frmmain.LicenseGood = VerifyKey()
        If frmmain.LicenseGood Then
            MsgBox("The license key was accepted. Thank you.", MsgBoxStyle.Information, Application.ProductName)
            Me.Close()
        Else
            lblStatus.Text = "The license key is not valid."
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
