Imports System.Management
Imports System.Threading
Imports System.Text


''' <summary>
''' Builds a hardware-and-SID string that VerifyKey hashes into the machine key.
''' </summary>
Module MachineId

    ''' <summary>
    ''' Concatenates properties of the first usable processor, IDE controller and BIOS entries. It
    ''' lowercases the result, converts each byte to hex, and appends the computer's account-domain
    ''' SID.
    ''' </summary>
    Public Function GetMachineId() As String

        Dim CPUId As String = Nothing
        Dim BoardId As String = ""
        Dim BiosId As String = Nothing
        Dim ex As Exception = Nothing
        Dim searcher As ManagementObjectCollection = Nothing
        Dim success As Boolean = False
        Dim tries As Integer = 0

        ' Each failed processor query waits 300 ms. After the fourth failure, the user chooses: No
        ' exits the application, and Yes resets the counter. The loop leaves only after a
        ' successful query.
        Do
            Try

                searcher = New ManagementClass("Win32_processor").GetInstances()
                success = True

            Catch ex1 As Exception
                ex = ex1
                success = False
            End Try

            If success = False Then
                Thread.Sleep(300)
                tries += 1
            End If

            If tries > 3 Then
                Dim DlgR As MsgBoxResult = MsgBox("There is an error in the 'Windows Management Instrumentation'" & vbCr & vbCr _
                    & "Exception: " & ex.Message & vbCr & vbCr & "Unable to register this computer. Try again?", vbCritical + vbYesNo + vbMsgBoxSetForeground, Application.ProductName)

                If DlgR = vbNo Then
                    Try

                        ' If Exit throws, End terminates the process outright.
                        Application.Exit()

                    Catch ex1 As Exception

                        End

                    End Try

                Else
                    tries = 0
                End If

            End If

        Loop Until success


        Try

            'Retrieve processor info
            For Each devicex As ManagementObject In searcher

                Try
                    ' Each property has its own Try, so a missing or Nothing value only skips that
                    ' property. VB string concatenation treats the initial Nothing as empty.
                    CPUId += devicex.Properties("ProcessorID").Value.ToString()
                Catch ex1 As Exception
                End Try

                Try
                    CPUId += devicex.Properties("SocketDesignation").Value.ToString()
                Catch ex1 As Exception
                End Try

                Try
                    CPUId += devicex.Properties("MaxClockSpeed").Value.ToString()
                Catch ex1 As Exception
                End Try

                Try
                    CPUId += devicex.Properties("NumberOfCores").Value.ToString()
                Catch ex1 As Exception
                End Try

                Try
                    CPUId += devicex.Properties("NumberOfLogicalProcessors").Value.ToString()
                Catch ex1 As Exception
                End Try

                ' The loop stops at the first processor that contributed any property. Otherwise
                ' it tries the next instance.
                If Not CPUId Is Nothing Then
                    Exit For
                End If

            Next

            If CPUId Is Nothing Then
                CPUId = ""
            End If

            'Retrieve motherboard  info
            searcher = New ManagementClass("Win32_IDEController").GetInstances()

            ' BoardId starts as "", not Nothing, so the check below is true after the first
            ' controller. Only that controller contributes.
            For Each devicex As ManagementObject In searcher

                Try
                    BoardId += devicex.Properties("DeviceId").Value.ToString()
                Catch ex1 As Exception
                End Try

                Try
                    BoardId += devicex.Properties("Manufacturer").Value.ToString()
                Catch ex1 As Exception
                End Try

                Try
                    BoardId += devicex.Properties("Caption").Value.ToString()
                Catch ex1 As Exception
                End Try

                If Not BoardId Is Nothing Then
                    Exit For
                End If

            Next

            If BoardId Is Nothing Then
                BoardId = ""
            End If

            'Retrieve bios  info
            searcher = New ManagementClass("Win32_BIOS").GetInstances()

            For Each devicex As ManagementObject In searcher

                Try
                    BiosId += devicex.Properties("Description").Value.ToString()
                Catch ex1 As Exception
                End Try

                Try
                    BiosId += devicex.Properties("Manufacturer").Value.ToString()
                Catch ex1 As Exception
                End Try

                Try
                    BiosId += devicex.Properties("Name").Value.ToString()
                Catch ex1 As Exception
                End Try

                ' As with the processor, the first BIOS entry that yields any property ends the
                ' loop.
                If Not BiosId Is Nothing Then
                    Exit For
                End If


            Next

            If BiosId Is Nothing Then
                BiosId = ""
            End If

        Catch ex1 As Exception

            ' A failure while enumerating any of the three queries returns an empty identifier
            ' after the message.
            MsgBox("There is an error/corruption in the 'Windows Management Instrumentation'" & vbCr & vbCr _
                      & "Exception: " & ex1.Message & vbCr & vbCr & "Unable to register this computer.", vbCritical + +vbMsgBoxSetForeground, Application.ProductName)
            Return ""
        End Try

        ' The Substring length equals the whole string's length, so the entire lowercased text is
        ' encoded using the system's default ANSI code page.
        Dim hashed As Byte() = System.Text.Encoding.Default.GetBytes((CPUId + BoardId + BiosId).ToLower().Substring(0, (BoardId + CPUId + BiosId).Length))
        Dim output As String = ""
        For Each b As Byte In hashed
            ' X does not pad, so a byte of 10 gives "A" and a byte of 97 gives "61". The output is
            ' the concatenation of these variable-width hex values.
            output = output & b.ToString("X")
        Next

        'Free data
        searcher.Dispose()

        ' The SID is appended as plain text, not hex-converted.
        Return output & GetSID()
    End Function

    ''' <summary>
    ''' Uses the WinNT directory provider for the local computer and reads objectSID from its first
    ''' child entry. It returns that SID's account-domain part, so S-1-5-21-a-b-c-500 becomes
    ''' S-1-5-21-a-b-c.
    ''' </summary>
    Public Function GetSID() As String

        Dim entry As New System.DirectoryServices.DirectoryEntry(String.Format("WinNT://{0},Computer", System.Environment.MachineName))
        Dim properties = entry.Children.Cast(Of System.DirectoryServices.DirectoryEntry)()


        ' First throws if the computer entry has no children, and GetMachineId does not catch
        ' that.
        Dim sidData = DirectCast(properties.First().InvokeGet("objectSID"), Byte())
        Dim computerSID As New System.Security.Principal.SecurityIdentifier(sidData, 0)
        Dim computerDomainSid As String = computerSID.AccountDomainSid.ToString()
        Return computerDomainSid

    End Function

End Module
