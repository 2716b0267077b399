Option Strict Off
Option Explicit On

Namespace dstTanisuhyoMasterTableAdapters

    '''<summary>
    '''単位数表マスタの各 TableAdapter が共有するコマンドの作成と実行。
    '''パラメータは SQL の「?」の順に並ぶ (Jet OLE DB は位置で結び付ける)。
    '''</summary>
    Friend Module TanisuhyoAdapterCommon

        ''' <summary>
        ''' Builds a plain-text command whose parameters are created in the order of parameterNames.
        ''' Callers pass the names in the same order as the "?" marks in commandText. A call with no
        ''' names gives a command with no parameters.
        ''' </summary>
        Friend Function CreateCommand(ByVal connection As Global.System.Data.OleDb.OleDbConnection, ByVal commandText As String, ByVal ParamArray parameterNames() As String) As Global.System.Data.OleDb.OleDbCommand
            Dim command As New Global.System.Data.OleDb.OleDbCommand()
            command.Connection = connection
            command.CommandText = commandText
            command.CommandType = Global.System.Data.CommandType.Text
            For Each name As String In parameterNames
                ' Every parameter is declared as WChar with size 0 and gets its name as
                ' SourceColumn, whatever the real column type is. SetValues later assigns each
                ' value as a String, or DBNull for Nothing.
                command.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter(name, Global.System.Data.OleDb.OleDbType.WChar, 0, Global.System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), name, Global.System.Data.DataRowVersion.Current, False, Nothing))
            Next
            Return command
        End Function

        '''<summary>表の全列を入れる INSERT。</summary>
        Friend Function CreateInsertCommand(ByVal connection As Global.System.Data.OleDb.OleDbConnection, ByVal dataTable As Global.System.Data.DataTable) As Global.System.Data.OleDb.OleDbCommand
            ' Column names are taken in DataTable.Columns order, and the same array supplies both
            ' the column list and the parameter names, so the placeholders stay aligned. For
            ' example, columns A and B give "INSERT INTO T (A, B) VALUES (?, ?)" with parameters A
            ' and B.
            Dim names As String() = (From column As Global.System.Data.DataColumn In dataTable.Columns Select column.ColumnName).ToArray()
            Return CreateCommand(connection, "INSERT INTO " & dataTable.TableName & " (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", names.Select(Function(name) "?")) & ")", names)
        End Function

        '''<summary>全列を更新し、全列が元の値 (Null は Null) の行だけを対象にする UPDATE。元の値は列ごとに二度結び付ける。</summary>
        Friend Function CreateUpdateCommand(ByVal connection As Global.System.Data.OleDb.OleDbConnection, ByVal dataTable As Global.System.Data.DataTable) As Global.System.Data.OleDb.OleDbCommand
            Dim names As String() = (From column As Global.System.Data.DataColumn In dataTable.Columns Select column.ColumnName).ToArray()
            ' Each column gets two names, Original_X and IsNull_X, one after the other. They match
            ' the two "?" marks that each column adds to the WHERE clause, in the same order. The
            ' SET values are followed by all the originals, so n columns need 3n values.
            Dim originals As String() = names.SelectMany(Function(name) {"Original_" & name, "IsNull_" & name}).ToArray()
            ' Example for columns A and B: "UPDATE T SET A = ?, B = ? WHERE (A = ? OR (? IS NULL
            ' AND A IS NULL)) AND (B = ? OR (? IS NULL AND B IS NULL))" with parameters A, B,
            ' Original_A, IsNull_A, Original_B, IsNull_B. Callers pass each original value twice,
            ' once for each of its two marks.
            Return CreateCommand(connection, "UPDATE " & dataTable.TableName & " SET " & String.Join(", ", names.Select(Function(name) name & " = ?")) &
                                 " WHERE " & String.Join(" AND ", names.Select(Function(name) "(" & name & " = ? OR (? IS NULL AND " & name & " IS NULL))")), names.Concat(originals).ToArray())
        End Function

        ''' <summary>
        ''' Binds values by position: values(i) goes to Parameters(i). Parameters after the last
        ''' value keep whatever Value an earlier call on the same command left there. Passing more
        ''' values than the command has parameters throws.
        ''' </summary>
        Private Sub SetValues(ByVal command As Global.System.Data.OleDb.OleDbCommand, ByVal values() As String)
            For i As Integer = 0 To values.Length - 1
                command.Parameters(i).Value = If(values(i) Is Nothing, CObj(Global.System.DBNull.Value), values(i))
            Next
        End Sub

        '''<summary>SELECT を実行して表に行を足す。</summary>
        Friend Function FillTable(ByVal adapter As Global.System.Data.OleDb.OleDbDataAdapter, ByVal command As Global.System.Data.OleDb.OleDbCommand, ByVal dataTable As Global.System.Data.DataTable, ByVal clearBeforeFill As Boolean, ByVal ParamArray values() As String) As Integer
            ' The adapter's SelectCommand is replaced on each call. This lets one adapter be
            ' reused for different queries. Fill opens a closed connection and closes it again by
            ' itself, so no explicit open is needed here.
            adapter.SelectCommand = command
            SetValues(command, values)
            ' When clearBeforeFill is False, the rows are added to what the table already holds.
            ' In that case, a table with a primary key has rows with matching keys updated instead
            ' of duplicated.
            If clearBeforeFill Then
                dataTable.Clear()
            End If
            ' Returns the number of rows that Fill added or refreshed.
            Return adapter.Fill(dataTable)
        End Function

        '''<summary>COUNT 等の値を一つ返す。閉じていた接続は閉じ直す。DBNull は Nothing。</summary>
        Friend Function ExecuteScalar(ByVal command As Global.System.Data.OleDb.OleDbCommand, ByVal ParamArray values() As String) As Object
            Return Execute(command, values, Function() command.ExecuteScalar())
        End Function

        Friend Function ExecuteNonQuery(ByVal command As Global.System.Data.OleDb.OleDbCommand, ByVal ParamArray values() As String) As Integer
            ' The affected-row count comes back boxed through Execute, which only ever maps DBNull
            ' to Nothing, so CInt receives the integer unchanged.
            Return CInt(Execute(command, values, Function() command.ExecuteNonQuery()))
        End Function

        ''' <summary>
        ''' Shared by ExecuteScalar and ExecuteNonQuery: values are bound first, then the delegate
        ''' runs against an open connection.
        ''' </summary>
        Private Function Execute(ByVal command As Global.System.Data.OleDb.OleDbCommand, ByVal values() As String, ByVal run As Global.System.Func(Of Object)) As Object
            SetValues(command, values)
            ' Tests the Open bit of the State flags. A connection that is already open is left as
            ' it is, and Finally closes only a connection this call opened itself. A caller that
            ' holds the connection open across several commands keeps it open.
            Dim wasClosed As Boolean = (command.Connection.State And Global.System.Data.ConnectionState.Open) <> Global.System.Data.ConnectionState.Open
            If wasClosed Then
                command.Connection.Open()
            End If
            Try
                Dim returnValue As Object = run()
                ' A DBNull result becomes Nothing. When the query returns no rows, ExecuteScalar
                ' already gives Nothing, so callers cannot tell "no row" from "null value".
                Return If(returnValue Is Global.System.DBNull.Value, Nothing, returnValue)
            Finally
                If wasClosed Then
                    command.Connection.Close()
                End If
            End Try
        End Function
    End Module
End Namespace
