Option Compare Text

Imports System.Text

''' <summary>
''' Holds two independent key checks: a machine-bound key kept in the per-user application settings,
''' and a character-mapping check for older registration keys.
''' </summary>
Public Module License

    ''' <summary>
    ''' Returns True if the stored key matches this machine's key. If it doesn't match, the method
    ''' rebinds this machine to the key, but only when exactly one row in id_license matches this
    ''' computer and its stored settings. In that case it writes the new key to both the database
    ''' and the settings.
    ''' </summary>
    Public Function VerifyKey() As Boolean

        Dim RefMachineId As String
        Dim Product As String
        Dim Key() As Byte
        Dim hashOfProductId() As Byte
        Dim machineKey As StringBuilder
        Dim MyConnection As OleDb.OleDbConnection
        Dim Myds As DataSet
        Dim constring As String
        Dim Keyisvalid As Boolean
        Dim email As String
        Dim LicenseKey As String
        Dim DBFriendlyName As String
        Dim FriendlyName As String
        Dim sql As String
        Dim myCommand As OleDb.OleDbDataAdapter

        RefMachineId = GetSetting(Application.ProductName, "License", "License", "")
        ' Both the stored key and the computed key are 20 characters long. A missing setting
        ' yields the empty default, which fails here before WMI or the database is touched.
        If RefMachineId.Length <> 20 Then
            Return False
        End If


        Dim thisMachineId As String = ""

        ' Get the machine ID
        Try
            thisMachineId = MachineId.GetMachineId()
        Catch ex As Exception

            MsgBox("Unable to Verify License, Windows Instrumentation (WMI) may be corrupt." & vbCr & vbCr & "Exception message: " & ex.Message, vbInformation + vbMsgBoxSetForeground, Application.ProductName)
            Return False
        End Try

        'Compute  the key (in bytes) for this user
        Product = Application.ProductName + thisMachineId
        Key = System.Text.ASCIIEncoding.ASCII.GetBytes(Product)
        ' MD5 yields 16 bytes, which become 32 hex characters below. Only the first 20 of those
        ' characters are used as the key.
        hashOfProductId = New System.Security.Cryptography.MD5CryptoServiceProvider().ComputeHash(Key)

        'Truncate for reference
        thisMachineId = thisMachineId.Substring(0, 50)

        'Convert to string for compare with the reference
        machineKey = New StringBuilder(hashOfProductId.Length)
        For i = 0 To hashOfProductId.Length - 1
            ' X2 pads each byte to two uppercase hex digits, so a byte of 10 becomes "0A". This
            ' keeps positions fixed, so the first 20 characters always come from the first 10
            ' bytes.
            machineKey.Append(hashOfProductId(i).ToString("X2"))
        Next

        ' Option Compare Text makes this comparison case-insensitive.
        If RefMachineId = machineKey.ToString().Substring(0, 20) Then
            Return True
        End If

        '----------------------------------------------------
        ' If here then make new local registration

        ' Connect to the database
        MyConnection = New OleDb.OleDbConnection
        Myds = New DataSet
        constring = frmMain.GetConnectionString
        MyConnection.ConnectionString = constring

        Try
            MyConnection.Open()
        Catch ex As Exception

            ' An unreachable database just returns False, with no message.
            Return False
        End Try

        Keyisvalid = False

        ' Update the database
        email = GetSetting(Application.ProductName, "License", "Email", "")
        ' This is the same stored value as RefMachineId, the key that just failed to match. It is
        ' used to find the row to rebind.
        LicenseKey = GetSetting(Application.ProductName, "License", "License", "")

        'Get the friendly name (server comment) of this computer
        FriendlyName = "Not Available"
        Try
            ' If the value is absent, GetValue returns Nothing and ToString throws. The Catch then
            ' falls back to "Not Available".
            FriendlyName = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\services\LanmanServer\Parameters\", "srvcomment", Nothing).ToString
        Catch ex As Exception
            FriendlyName = "Not Available"
        End Try
        If FriendlyName = "" Then FriendlyName = "Not Available"


        DBFriendlyName = My.Computer.Name


        ' OleDb binds ? placeholders by position, not by name. The parameters must therefore be
        ' added in placeholder order.
        sql = "SELECT * from id_license where computer_name=? and License_key= ? and email=? and friendly_name =?"

        myCommand = New OleDb.OleDbDataAdapter(sql, MyConnection)
        myCommand.SelectCommand.Parameters.AddWithValue("computer_name", DBFriendlyName)
        myCommand.SelectCommand.Parameters.AddWithValue("License_key", LicenseKey)
        myCommand.SelectCommand.Parameters.AddWithValue("email", email)
        myCommand.SelectCommand.Parameters.AddWithValue("friendly_name", FriendlyName)
        Try
            myCommand.Fill(Myds)


            'See if exactly one record matches
            If Myds.Tables(0).Rows.Count = 1 Then


                ' This command is run directly with ExecuteNonQuery, not through the adapter's
                ' update mechanism.
                myCommand.InsertCommand = MyConnection.CreateCommand

                sql = _
                   "UPDATE id_license SET " & _
                   "machine_id =?, " & _
                   "license_key =?" & _
                   " where computer_name=? and License_key= ? and email=? and friendly_name =?"


                myCommand.InsertCommand.CommandText = sql
                myCommand.InsertCommand.Parameters.AddWithValue("machine_id", thisMachineId)
                myCommand.InsertCommand.Parameters.AddWithValue("license_key", machineKey.ToString.Substring(0, 20))
                myCommand.InsertCommand.Parameters.AddWithValue("computer_name", DBFriendlyName)
                ' Parameter order is the two SET values, then the four WHERE values. This one
                ' fills the second License_key placeholder with the old key, so the row found
                ' above is the one updated.
                myCommand.InsertCommand.Parameters.AddWithValue("License_key_old", LicenseKey)
                myCommand.InsertCommand.Parameters.AddWithValue("email", email)
                myCommand.InsertCommand.Parameters.AddWithValue("friendly_name", FriendlyName)

                myCommand.InsertCommand.ExecuteNonQuery()

                ' Saving the new key makes the next call succeed at the first comparison, without
                ' needing the database.
                SaveSetting(Application.ProductName, "License", "License", machineKey.ToString.Substring(0, 20))
                Keyisvalid = True

            Else
                Keyisvalid = False
            End If

        Catch ex As Exception
            Keyisvalid = False
        End Try

        MyConnection.Close()
        myCommand.Dispose()
        Myds.Dispose()
        MyConnection.Dispose()

        Return Keyisvalid


    End Function


    ' Verification of old style registration key
    Public Function VerifyOldKey(ByVal key As String, ByVal Regkey As String) As Boolean
        ' Any runtime error jumps to ErrorHandler, which returns False.
        On Error GoTo ErrorHandler

        If key = "" Or Regkey = "" Then Return False

        Dim ctr As Int16
        Dim nc As Int16

        'Create Comparison Key
        Dim bavkey As String = "lkx}:dsarj1987|}d;@3)!m&2nvwwe"
        bavkey = UCase(bavkey)

        ' The appended suffix guarantees at least 20 characters, so every Substring in the loop is
        ' in range.
        key = UCase(key & "ljd9043n78(*&@BY@GAGjgwq723")

        Dim bav As String = ""

        For ctr = 1 To 20
            ' InStr gives the 1-based position of the key character in the table, or 0 if the
            ' character is absent. It is case-insensitive here.
            nc = InStr(1, bavkey, key.Substring(ctr - 1, 1), vbTextCompare)
            ' Adding 48 turns the position into a character code starting at "0". An absent
            ' character (0) gives 48, which is "0", and position 9 gives 57, which is "9".
            nc = nc + 48
            ' Codes 58–64 fall between digits and letters, so they are replaced with 65+ctr. For
            ' example, position 12 gives 60; at ctr=1 that becomes 66, which is "B".
            If nc > 57 And nc < 65 Then nc = 65 + ctr
            If nc > 90 Then nc = 90 - ctr
            bav = bav & Chr(nc).ToString
        Next


        ' Regkey must equal the 20 derived characters. Option Compare Text makes this
        ' case-insensitive.
        If Not Regkey = bav Then Return False

        Return True

ErrorHandler:
        Return False


    End Function


End Module
