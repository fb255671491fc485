' Stand-in for System.DirectoryServices' WinNT provider, which works on Windows only. A computer
' entry has one child, a local account whose binary SID has this machine's domain part, taken from
' /etc/machine-id, so the domain SID stays the same from run to run.
Namespace Global.System.DirectoryServices

    Public Class DirectoryEntry
        Private ReadOnly path As String
        Private ReadOnly sid As Byte()

        Public Sub New(ByVal path As String)
            Me.path = path
        End Sub

        Private Sub New(ByVal path As String, ByVal sid As Byte())
            Me.path = path
            Me.sid = sid
        End Sub

        ''' <summary>
        ''' A computer's child is the first local account Windows would create: S-1-5-21-a-b-c-1000,
        ''' where a, b and c are the first 12 bytes of the machine ID.
        ''' </summary>
        Public ReadOnly Property Children As IEnumerable(Of DirectoryEntry)
            Get
                Dim machineId As String = IO.File.ReadAllText("/etc/machine-id").Trim()
                Dim binary As New List(Of Byte) From {1, 5, 0, 0, 0, 0, 0, 5}
                binary.AddRange(BitConverter.GetBytes(21UI))
                For i As Integer = 0 To 11
                    binary.Add(Convert.ToByte(machineId.Substring(2 * i, 2), 16))
                Next
                binary.AddRange(BitConverter.GetBytes(1000UI))
                Return {New DirectoryEntry(path.Replace(",Computer", "/" & Environment.UserName), binary.ToArray())}
            End Get
        End Property

        Public Function InvokeGet(ByVal propertyName As String) As Object
            If propertyName.Equals("objectSID", StringComparison.OrdinalIgnoreCase) Then Return sid
            Return Nothing
        End Function
    End Class

End Namespace
