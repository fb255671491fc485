''' <summary>
''' The error report that MyApplication_UnhandledException fills in and shows.
''' </summary>
Public Class frmException
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
