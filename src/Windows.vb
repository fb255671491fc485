''' <summary>
''' Saves and restores a form's screen position in the per-user VB settings store. The values are
''' keyed by the application product name, a "Windows" section, and the form name plus " Left" or "
''' Top". On restore, each stored coordinate is checked against the virtual screen. If a coordinate
''' would put the form partly off-screen, the form is centred on the primary monitor instead.
''' </summary>
Module Windows
    Private DarkMode As Boolean = True

    Public Sub SaveWindowPos(ByRef _form As Form)
        Dim lf As Integer
        Dim tp As Integer
        lf = _form.Left
        tp = _form.Top
        ' While the form is minimised or maximised, Left and Top give that state's position, so
        ' RestoreBounds is used to save the normal window's location.
        If _form.WindowState <> FormWindowState.Normal Then
            lf = _form.RestoreBounds.Left
            tp = _form.RestoreBounds.Top
        End If
        SaveSetting(Application.ProductName, "Windows", _form.Name & " Left", CStr(lf))
        SaveSetting(Application.ProductName, "Windows", _form.Name & " Top", CStr(tp))
    End Sub

    Public Sub SetWindowsPos(ByRef _form As Form)
        SetDarkMode(_form)

        Dim s As String
        s = GetSetting(Application.ProductName, "Windows", _form.Name & " Left", CStr(_form.Left))
        ' The current Left is the default, so with nothing saved the form's own position is
        ' checked. For example, on a virtual screen from 0 to 1920, a form 800 wide with a saved
        ' Left of 1500 gives 2300 > 1920, so the form is centred.
        If (s < SystemInformation.VirtualScreen.Left) Or (s + _form.Width > SystemInformation.VirtualScreen.Right) Then
            _form.Left = (SystemInformation.PrimaryMonitorSize.Width - _form.Width) \ 2
            _form.Top = (SystemInformation.PrimaryMonitorSize.Height - _form.Height) \ 2
            Exit Sub
        End If
        _form.Left = CInt(s)
        s = GetSetting(Application.ProductName, "Windows", _form.Name & " Top", CStr(_form.Top))
        ' On failure, centring also overwrites the Left that was already applied above.
        If (s < SystemInformation.VirtualScreen.Top) Or (s + _form.Height > SystemInformation.VirtualScreen.Bottom) Then
            _form.Left = (SystemInformation.PrimaryMonitorSize.Width - _form.Width) \ 2
            _form.Top = (SystemInformation.PrimaryMonitorSize.Height - _form.Height) \ 2
            Exit Sub
        End If
        _form.Top = CInt(s)
    End Sub

    Private Sub SetDarkMode(ByRef _form As Form)
    End Sub

End Module
