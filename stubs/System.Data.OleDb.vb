' Stand-in for the OLE DB licence database, which is a licence server that can't be had here: it
' always refuses the connection, so VerifyKey finds no key valid. Nothing here throws on Dispose or
' from a finalizer.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Public Property ConnectionString As String

        Public Sub Open()
            Throw New InvalidOperationException("The licence database refused the connection: " & ConnectionString)
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand()
        End Function

        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' A connection never opens, so every command fails as one on a closed connection does.
    ''' </summary>
    Public Class OleDbCommand
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Function ExecuteNonQuery() As Integer
            Throw New InvalidOperationException("The connection is not open.")
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of KeyValuePair(Of String, Object))

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Add(New KeyValuePair(Of String, Object)(parameterName, value))
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Public ReadOnly Property SelectCommand As New OleDbCommand
        Public Property InsertCommand As OleDbCommand

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand.CommandText = selectCommandText
        End Sub

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Throw New InvalidOperationException("The connection is not open.")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
