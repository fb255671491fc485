Public Class LicenseTests

    <Fact>
    Public Sub VerifyKeyRefusesAWrongStoredKeyWithoutAMessageBox()
        SaveSetting(AppName, "License", "License", "0123456789ABCDEF0123")
        Dim check As Task(Of Boolean) = Task.Run(AddressOf VerifyKey)
        Assert.True(check.Wait(TimeSpan.FromSeconds(30)), "VerifyKey did not return: a message box is waiting")
        Assert.False(check.Result)
    End Sub

    <Fact>
    Public Sub MachineIdIsStableLongEnoughAndEndsWithThisComputersDomainSid()
        Dim id As String = MachineId.GetMachineId()
        Assert.Equal(id, MachineId.GetMachineId())
        Assert.True(id.Length >= 50, id)
        Dim sid As String = MachineId.GetSID()
        Assert.Matches("^S-1-5-21-\d+-\d+-\d+$", sid)
        Assert.EndsWith(sid, id)
    End Sub

    <Fact>
    Public Sub VerifyOldKeyRefusesAnEmptyKeyOrCodeAndAWrongCode()
        Assert.False(VerifyOldKey("", "ZZZZZZZZZZZZZZZZZZZZ"))
        Assert.False(VerifyOldKey("W1AW", ""))
        ' No character of a valid code is above "N" except at 65 plus its position, so this code
        ' is wrong for every key.
        Assert.False(VerifyOldKey("W1AW", "ZZZZZZZZZZZZZZZZZZZZ"))
    End Sub

End Class
