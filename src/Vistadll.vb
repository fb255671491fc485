''' <summary>
''' Wraps functions exported by a native sound DLL that read and set mixer levels, mutes, mic boost,
''' monitoring, bass/mid/treble and record volumes. SetVistaSoundControls takes a comma-separated
''' string and applies thirteen fields in a fixed order: master volume and mute, line playback and
''' mute, mic playback and mute, mic boost, no-monitor, bass, midrange, treble, mic record and line
''' record volume. GetVistaSettings reads the same controls in the same order and builds such a
''' string, so the two methods must keep matching field orders. Every wrapped call passes a ByRef
''' err integer, but neither method inspects it after the call.
''' </summary>
Module Vistadll

    '' Level handeler
    Declare Function GetPlayBackDevice Lib "RenriRexSound.dll" (ByVal MixerNumber As Integer, ByVal Name As String, ByVal Guid As String) As Integer
    Declare Function GetRecordDevice Lib "RenriRexSound.dll" (ByVal MixerNumber As Integer, ByVal Name As String, ByVal Guid As String) As Integer
    Declare Function GetNumberPlayDevices Lib "RenriRexSound.dll" (ByVal Number As Integer) As Integer
    Declare Function GetNumberRecordDevices Lib "RenriRexSound.dll" (ByVal Number As Integer) As Integer
    Declare Function OpenDefaultDevices Lib "RenriRexSound.dll" () As Integer
    Declare Function GetDeviceNames Lib "RenriRexSound.dll" (ByVal output As String, ByVal LINE As String, ByVal Mic As String) As Integer
    Declare Function OpenSoundCard Lib "RenriRexSound.dll" (ByVal Guid As String, ByVal MicGuid As String, ByVal LineGuid As String) As Integer
    Declare Function CloseSoundCard Lib "RenriRexSound.dll" (ByVal RestoreSettings As Boolean) As Integer


    ''' <summary>
    ''' Volume and mute setters take the new value by value and hand back a status through the ByRef
    ''' error argument, while the matching getters return the level itself as the function result.
    ''' </summary>
    Declare Function SetMasterVolume Lib "RenriRexSound.dll" (ByVal volume As Integer, ByRef error1 As Integer) As Integer
    Declare Function GetMasterVolume Lib "RenriRexSound.dll" (ByRef error11 As Integer) As Integer
    Declare Function GetMasterMute Lib "RenriRexSound.dll" (ByRef error11 As Integer) As Boolean
    Declare Function SetMasterMute Lib "RenriRexSound.dll" (ByVal mute As Boolean, ByRef error11 As Integer) As Integer

    Declare Function SetLinePlayBack Lib "RenriRexSound.dll" (ByVal volume As Integer, ByRef error11 As Integer) As Integer
    Declare Function GetLinePlayBack Lib "RenriRexSound.dll" (ByRef error11 As Integer) As Integer
    Declare Function SetLinePlayBackMute Lib "RenriRexSound.dll" (ByVal mute As Boolean, ByRef error11 As Integer) As Integer
    Declare Function GetLinePlayBackMute Lib "RenriRexSound.dll" (ByRef error11 As Integer) As Boolean

    Declare Function SetMicPlayBack Lib "RenriRexSound.dll" (ByVal volume As Integer, ByRef error11 As Integer) As Integer
    Declare Function GetMicPlayBack Lib "RenriRexSound.dll" (ByRef error11 As Integer) As Integer
    Declare Function SetMicPlayBackMute Lib "RenriRexSound.dll" (ByVal mute As Boolean, ByRef error11 As Integer) As Integer
    Declare Function GetMicPlayBackMute Lib "RenriRexSound.dll" (ByRef error1 As Integer) As Boolean
    ''' <summary>
    ''' The level argument is an Integer even though callers pass a Boolean, so VB converts it
    ''' implicitly.
    ''' </summary>
    Declare Function SetMicBoost Lib "RenriRexSound.dll" (ByVal mute As Integer, ByRef error1 As Integer) As Integer
    Declare Function GetMicBoost Lib "RenriRexSound.dll" (ByRef error1 As Integer) As Boolean

    Declare Function SetNoMonitor Lib "RenriRexSound.dll" (ByVal mute As Boolean, ByRef error1 As Integer) As Integer
    Declare Function GetNoMonitor Lib "RenriRexSound.dll" (ByRef error1 As Integer) As Boolean

    Declare Function GetEQRange Lib "RenriRexSound.dll" (ByVal min As Double, ByVal max As Double, ByVal step1 As Double) As Integer
    Declare Function SetBass Lib "RenriRexSound.dll" (ByVal value As Double, ByRef error1 As Integer) As Integer
    ''' <summary>
    ''' Unlike the volume getters, tone getters return the level through the ByRef Double and keep
    ''' the function result separate.
    ''' </summary>
    Declare Function GetBass Lib "RenriRexSound.dll" (ByRef value As Double, ByRef error1 As Integer) As Integer
    Declare Function SetTreble Lib "RenriRexSound.dll" (ByVal value As Double, ByRef error1 As Integer) As Integer
    Declare Function GetTreble Lib "RenriRexSound.dll" (ByRef value As Double, ByRef error1 As Integer) As Integer
    Declare Function SetMidRange Lib "RenriRexSound.dll" (ByVal value As Double, ByRef error1 As Integer) As Integer
    Declare Function GetMidRange Lib "RenriRexSound.dll" (ByRef value As Double, ByRef error1 As Integer) As Integer


    Declare Function SetMicRecordVolume Lib "RenriRexSound.dll" (ByVal volume As Integer, ByRef error1 As Integer) As Integer
    Declare Function GetMicRecordVolume Lib "RenriRexSound.dll" (ByRef error1 As Integer) As Integer
    Declare Function SetLineRecordVolume Lib "RenriRexSound.dll" (ByVal volume As Integer, ByRef error1 As Integer) As Integer
    Declare Function GetLineRecordVolume Lib "RenriRexSound.dll" (ByRef error1 As Integer) As Integer

    Declare Function SetWavePlayBack Lib "RenriRexSound.dll" (ByVal volume As Integer, ByRef error1 As Integer) As Integer
    Declare Function GetWavePlayBack Lib "RenriRexSound.dll" (ByRef error1 As Integer) As Integer

    Declare Function OpenVirtual_1 Lib "RenriRexSound.dll" (ByVal Guid As String) As Integer
    Declare Function CloseVirtual_1 Lib "RenriRexSound.dll" () As Integer
    Declare Function GetVirtualVolume Lib "RenriRexSound.dll" (ByRef error1 As Integer) As Integer
    Declare Function SetVirtualVolume Lib "RenriRexSound.dll" (ByVal volume As Integer, ByRef error1 As Integer) As Integer
    Declare Function SetVirtualMute Lib "RenriRexSound.dll" (ByVal mute As Integer, ByRef error1 As Integer) As Integer
    Declare Function GetVirtualMute Lib "RenriRexSound.dll" (ByRef error1 As Integer) As Boolean
    '----------------------------------------------------------------------
    Public Sub SetVistaSoundControls(ByVal Settings As String)
        Dim err As Integer
        Dim SoundCardLevels() As String
        ' A string built by GetVistaSettings ends with a comma, so splitting it gives 14 entries;
        ' the last one is empty and is never read.
        SoundCardLevels = Settings.Split(CChar(","))
        Try
            ' Fields are applied one by one, so if a later field fails to parse, or fewer than 13
            ' fields are present, the settings already sent to the device stay applied.
            SetMasterVolume(Convert.ToInt32(SoundCardLevels(0)), err)
            SetMasterMute(Convert.ToBoolean(SoundCardLevels(1)), err)
            SetLinePlayBack(Convert.ToInt32(SoundCardLevels(2)), err)
            SetLinePlayBackMute(Convert.ToBoolean(SoundCardLevels(3)), err)
            SetMicPlayBack(Convert.ToInt32(SoundCardLevels(4)), err)
            SetMicPlayBackMute(Convert.ToBoolean(SoundCardLevels(5)), err)
            ' A Boolean passed to the Integer parameter becomes -1 for True and 0 for False under
            ' VB's implicit conversion.
            SetMicBoost(Convert.ToBoolean(SoundCardLevels(6)), err)
            SetNoMonitor(Convert.ToBoolean(SoundCardLevels(7)), err)
            ' Tone values are parsed with InvariantCulture so that "." is read as the decimal
            ' point on any locale, matching Str, which always writes "." when the string is built.
            SetBass(Convert.ToDouble(SoundCardLevels(8), System.Globalization.CultureInfo.InvariantCulture), err)
            SetMidRange(Convert.ToDouble(SoundCardLevels(9), System.Globalization.CultureInfo.InvariantCulture), err)
            SetTreble(Convert.ToDouble(SoundCardLevels(10), System.Globalization.CultureInfo.InvariantCulture), err)
            SetMicRecordVolume(Convert.ToInt32(SoundCardLevels(11)), err)
            SetLineRecordVolume(Convert.ToInt32(SoundCardLevels(12)), err)
        Catch ex As Exception
            ' Any conversion or index failure ends up here: the user sees a message and no
            ' exception is raised to the caller.
            MsgBox("Invalid Registry Entry for Sound Device Levels." + Chr(13) + "Please check Sound Card Levels", MsgBoxStyle.Information, Application.ProductName)
        End Try
    End Sub
    Public Function GetVistaSettings() As String
        Dim err As Integer
        Dim var As Double
        Dim Settings As String
        ' Any runtime error in the reads below jumps to the label, so the caller gets an empty
        ' string instead of a partial one.
        On Error GoTo Here
        ' Str puts a leading space before non-negative numbers, for example Str(75) gives " 75",
        ' so Trim is applied before each field is joined.
        Settings = Trim(Str(GetMasterVolume(err))) + "," + Trim(Str(GetMasterMute(err))) + "," + Trim(Str(GetLinePlayBack(err))) + "," + Trim(Str(GetLinePlayBackMute(err))) + "," + Trim(Str(GetMicPlayBack(err))) + "," + Trim(Str(GetMicPlayBackMute(err))) + "," + Trim(Str(GetMicBoost(err))) + "," + Trim(Str(GetNoMonitor(err))) + ","
        ' The same var is overwritten by each tone getter before it is appended, so the append
        ' must come right after each call.
        GetBass(var, err)
        Settings = Settings + Trim(Str(var)) + ","
        GetMidRange(var, err)
        Settings = Settings + Trim(Str(var)) + ","
        GetTreble(var, err)
        ' The string ends with a comma after the thirteenth field, so any parser must tolerate an
        ' empty trailing entry.
        Settings = Settings + Trim(Str(var)) + "," + Trim(Str(GetMicRecordVolume(err))) + "," + Trim(Str(GetLineRecordVolume(err))) + ","
        ' Returning here keeps the normal path from falling through into the error label.
        Return Settings
Here:
        MsgBox("Corrupt Registry sound card settings" + Chr(13) + "Please check sound card levels.", MsgBoxStyle.Information, Application.ProductName)
        Return ""
    End Function

End Module
