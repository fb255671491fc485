''' <summary>
''' Marshals property changes on Windows Forms controls onto the thread that owns each control. Each
''' public Sub checks InvokeRequired; if it is called from another thread, it calls itself again on
''' the UI thread through a delegate with the same arguments, and on that pass it sets the property
''' directly or appends a line of text. Ten helpers use Invoke and wait for the UI thread, while
''' ChangeText and ChangeTextAppend use BeginInvoke and return at once. ChangeEnableValue does
''' nothing until the control's handle exists, and it and ChangeText discard any exception. The
''' module keeps no state.
''' </summary>
Public Module SynchronizeInvoke

    Public Delegate Sub ChangeValueDelegate(ByVal ctrl As ProgressBar, ByVal v As Integer)
    Public Delegate Sub ChangeProgressBarStyleDelegate(ByVal ctrl As Control, ByVal v As Integer)
    Public Delegate Sub ChangeMenuEnableValueDelegate(ByVal ctrl As MenuStrip, ByVal v As Long)
    Public Delegate Sub ChangeRadioCheckedDelegate(ByVal ctrl As Control, ByVal v As Boolean)
    Public Delegate Sub ChangeEnableDelegate(ByVal ctrl As Control, ByVal v As Boolean)
    Public Delegate Sub ChangeSliderValueDelegate(ByVal ctrl As TrackBar, ByVal v As Long)
    Public Delegate Sub ChangeComboItemDelegate(ByVal ctrl As ComboBox, ByVal v As String)
    Public Delegate Sub ChangeComboIndexDelegate(ByVal ctrl As ComboBox, ByVal v As Integer)
    Public Delegate Sub ChangeTextAppendDelegate(ByVal ctrl As TextBox, ByVal v As String)
    Public Delegate Sub ChangeTextDelegate(ByVal ctrl As Control, ByVal v As String)
    Public Delegate Sub ChangeForeColorDelegate(ByVal ctrl As Control, ByVal v As Color)
    Public Delegate Sub ChangeVisibleDelegate(ByVal ctrl As ToolStrip, ByVal v As Boolean)
    Public Sub ChangeMenuEnable(ByVal ctrl As MenuStrip, ByVal v As Integer)
        If Not ctrl Is Nothing AndAlso ctrl.InvokeRequired Then
            ctrl.Invoke(New ChangeMenuEnableValueDelegate(AddressOf ChangeMenuEnable), ctrl, v)
        Else
            ctrl.Enabled = v
        End If
    End Sub
    Public Sub ChangeValue(ByVal ctrl As ProgressBar, ByVal v As Integer)
        If Not ctrl Is Nothing AndAlso ctrl.InvokeRequired Then
            ctrl.Invoke(New ChangeValueDelegate(AddressOf ChangeValue), ctrl, v)
        Else
            ctrl.Value = v
        End If
    End Sub
    Public Sub ChangeBarStyle(ByVal ctrl As ProgressBar, ByVal v As Integer)
        If Not ctrl Is Nothing AndAlso ctrl.InvokeRequired Then
            ctrl.Invoke(New ChangeValueDelegate(AddressOf ChangeBarStyle), ctrl, v)
        Else
            ctrl.Style = v
        End If
    End Sub
    Public Sub ChangeRadioChecked(ByVal ctrl As RadioButton, ByVal v As Boolean)
        If Not ctrl Is Nothing AndAlso ctrl.InvokeRequired Then
            ctrl.Invoke(New ChangeRadioCheckedDelegate(AddressOf ChangeRadioChecked), ctrl, v)
        Else
            ctrl.Checked = v
        End If
    End Sub
    Public Sub ChangeForeColor(ByVal ctrl As Control, ByVal v As Color)
        If Not ctrl Is Nothing AndAlso ctrl.InvokeRequired Then
            ctrl.Invoke(New ChangeForeColorDelegate(AddressOf ChangeForeColor), ctrl, v)
        Else
            ctrl.ForeColor = v
        End If
    End Sub
    Public Sub ChangeText(ByVal ctrl As Control, ByVal v As String)
        Try
            If Not ctrl Is Nothing AndAlso ctrl.IsHandleCreated AndAlso ctrl.InvokeRequired Then
                ctrl.BeginInvoke(New ChangeTextDelegate(AddressOf ChangeText), ctrl, v)
            Else
                ctrl.Text = v
            End If
        Catch ex As System.Exception
        End Try
    End Sub
    Public Sub ChangeTextAppend(ByVal ctrl As TextBox, ByVal v As String)
        If Not ctrl Is Nothing AndAlso ctrl.InvokeRequired Then
            Try
                ctrl.BeginInvoke(New ChangeTextDelegate(AddressOf ChangeTextAppend), ctrl, v)
            Catch ex As System.Exception
            End Try
        Else
            ctrl.AppendText(v + vbCrLf)
        End If
    End Sub

    Public Sub ChangeEnableValue(ByVal ctrl As Control, ByVal v As Boolean)
        Try
            If Not ctrl Is Nothing Then
                If ctrl.IsHandleCreated Then
                    If ctrl.InvokeRequired Then
                        ctrl?.Invoke(New ChangeEnableDelegate(AddressOf ChangeEnableValue), ctrl, v)
                    Else
                        ctrl.Enabled = v
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub ChangeSliderValue(ByVal ctrl As TrackBar, ByVal v As Long)
        If Not ctrl Is Nothing AndAlso ctrl.InvokeRequired Then
            ctrl.Invoke(New ChangeSliderValueDelegate(AddressOf ChangeSliderValue), ctrl, v)
        Else
            ctrl.Value = v
        End If
    End Sub
    Public Sub ChangeComboBoxItem(ByVal ctrl As ComboBox, ByVal v As String)
        If Not ctrl Is Nothing AndAlso ctrl.InvokeRequired Then
            ctrl.Invoke(New ChangeComboItemDelegate(AddressOf ChangeComboBoxItem), ctrl, v)
        Else
            ctrl.SelectedItem = v
        End If
    End Sub
    Public Sub ChangeComboBoxIndex(ByVal ctrl As ComboBox, ByVal v As Integer)
        If Not ctrl Is Nothing AndAlso ctrl.InvokeRequired Then
            ctrl.Invoke(New ChangeComboIndexDelegate(AddressOf ChangeComboBoxIndex), ctrl, v)
        Else
            ctrl.SelectedIndex = v
        End If
    End Sub
    Public Sub ChangeVisible(ByVal ctrl As ToolStrip, ByVal v As Boolean)
        If Not ctrl Is Nothing AndAlso ctrl.InvokeRequired Then
            ctrl.Invoke(New ChangeVisibleDelegate(AddressOf ChangeVisible), ctrl, v)
        Else
            ctrl.Visible = v
        End If
    End Sub

End Module
