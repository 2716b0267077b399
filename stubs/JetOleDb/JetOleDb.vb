' Stand-in for the Microsoft Jet 4.0 OLE DB provider behind System.Data.OleDb, which Mono does not
' implement (New OleDbConnection throws there). It is compiled into TorneLix.TS under
' Namespace Global.System.Data.OleDb, so the TS table adapters bind to these source types instead of
' System.Data's without a change. It runs the adapters' SQL text unchanged on SQLite (Mono.Data.Sqlite
' over Debian's libsqlite3): the "?" parameters are bound by position, and the Data Source of the
' connection string (the .mdb path) names the SQLite file. Only the members the adapters call.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        WChar = 130
    End Enum

    Public Class OleDbConnection
        Private _sqlite As SqliteConnection

        Public Property ConnectionString As String = ""

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(_sqlite Is Nothing, ConnectionState.Closed, _sqlite.State)
            End Get
        End Property

        ''' <summary>Opens the SQLite file that the connection string's Data Source names. A missing file fails as with Jet.</summary>
        Public Sub Open()
            Dim builder As New Common.DbConnectionStringBuilder() With {.ConnectionString = ConnectionString}
            Dim path As String = CStr(builder("Data Source")).Replace("\"c, IO.Path.DirectorySeparatorChar)
            _sqlite = New SqliteConnection("Data Source=" & path & ";FailIfMissing=True")
            _sqlite.Open()
        End Sub

        Public Sub Close()
            If _sqlite IsNot Nothing Then _sqlite.Dispose()
            _sqlite = Nothing
        End Sub

        Friend Function CreateCommand(command As OleDbCommand) As SqliteCommand
            Dim result As New SqliteCommand(command.CommandText, _sqlite)
            For Each parameter As OleDbParameter In command.Parameters
                result.Parameters.Add(New SqliteParameter() With {.Value = If(parameter.Value, DBNull.Value)})
            Next
            Return result
        End Function
    End Class

    Public Class OleDbParameter
        Public Property Value As Object

        Public Sub New(name As String, dataType As OleDbType, size As Integer, direction As ParameterDirection, precision As Byte, scale As Byte, sourceColumn As String, sourceVersion As DataRowVersion, sourceColumnNullMapping As Boolean, value As Object)
            Me.Value = value
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Inherits ObjectModel.Collection(Of OleDbParameter)
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String = ""
        Public Property CommandType As CommandType = CommandType.Text
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Public Function ExecuteScalar() As Object
            Using command As SqliteCommand = Connection.CreateCommand(Me)
                Return command.ExecuteScalar()
            End Using
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = Connection.CreateCommand(Me)
                Return command.ExecuteNonQuery()
            End Using
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand
        Public Property InsertCommand As OleDbCommand
        Public Property UpdateCommand As OleDbCommand

        ''' <summary>Adds the rows of SelectCommand to the table by column name, as unchanged rows. Opens and closes a closed connection.</summary>
        Public Function Fill(dataTable As DataTable) As Integer
            Dim connection As OleDbConnection = SelectCommand.Connection
            Dim wasClosed As Boolean = connection.State = ConnectionState.Closed
            If wasClosed Then connection.Open()
            Dim count As Integer = 0
            Try
                Using command As SqliteCommand = connection.CreateCommand(SelectCommand), reader As SqliteDataReader = command.ExecuteReader()
                    While reader.Read()
                        Dim row As DataRow = dataTable.NewRow()
                        For i As Integer = 0 To reader.FieldCount - 1
                            Dim column As DataColumn = dataTable.Columns(reader.GetName(i))
                            If column IsNot Nothing Then row(column) = reader.GetValue(i)
                        Next
                        dataTable.Rows.Add(row)
                        count += 1
                    End While
                End Using
            Finally
                If wasClosed Then connection.Close()
            End Try
            dataTable.AcceptChanges()
            Return count
        End Function
    End Class

End Namespace
