' Stand-in for the Jet OLE DB provider (System.Data.OleDb and the Access .mdb file), which Mono
' lacks. It opens the connection string's Data Source file as an SQLite database through
' Mono.Data.Sqlite and runs the given SQL unchanged. Only the members the forms call are here.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Integer] = 3
        [Date] = 7
        VarChar = 200
    End Enum

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Dim source As String = Text.RegularExpressions.Regex.Match(connectionString, "Data Source=([^;]*)").Groups(1).Value
            Sqlite = New SqliteConnection("Data Source=" & source.Trim().Replace("\"c, IO.Path.DirectorySeparatorChar))
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Name As String
        Public Type As OleDbType
        Public Value As Object
    End Class

    Public Class OleDbParameterCollection
        Inherits Collections.ObjectModel.KeyedCollection(Of String, OleDbParameter)

        Protected Overrides Function GetKeyForItem(ByVal item As OleDbParameter) As String
            Return item.Name
        End Function

        Public Overloads Function Add(ByVal name As String, ByVal type As OleDbType, Optional ByVal size As Integer = 0) As OleDbParameter
            Dim parameter As New OleDbParameter With {.Name = name, .Type = type}
            Add(parameter)
            Return parameter
        End Function
    End Class

    Public Class OleDbCommand
        Public ReadOnly Parameters As New OleDbParameterCollection
        Private ReadOnly Sql As String
        Private ReadOnly Connection As OleDbConnection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Me.Sql = sql
            Me.Connection = connection
        End Sub

        Friend Function ToSqlite() As SqliteCommand
            Dim command As New SqliteCommand(Sql, Connection.Sqlite)
            For Each parameter As OleDbParameter In Parameters
                ' Jet takes a date parameter's text as a date in the current culture.
                Dim value As Object = parameter.Value
                If parameter.Type = OleDbType.Date AndAlso TypeOf value Is String Then value = CDate(value)
                command.Parameters.AddWithValue(parameter.Name, value)
            Next
            Return command
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return ToSqlite().ExecuteNonQuery()
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly Command As OleDbCommand

        Public Sub New(ByVal command As OleDbCommand)
            Me.Command = command
        End Sub

        Public Function Fill(ByVal table As DataTable) As Integer
            Return New SqliteDataAdapter(Command.ToSqlite()).Fill(table)
        End Function
    End Class

End Namespace
