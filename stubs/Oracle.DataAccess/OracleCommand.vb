' Stand-in for ODP.NET (Oracle.DataAccess.Client) OracleCommand: translates the SQL and runs it through Npgsql.
Imports Npgsql
Imports NpgsqlTypes

Namespace Oracle.DataAccess.Client

    Public Class OracleCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal sql As String, ByVal conn As OracleConnection)
            CommandText = sql
            Connection = conn
        End Sub

        Public Property CommandText As String = ""
        Public Property CommandType As CommandType = CommandType.Text
        Public Property Connection As OracleConnection

        ''' <summary>False (the default): the Nth distinct :marker takes the Nth parameter.
        ''' True: each :marker takes the parameter of the same name.</summary>
        Public Property BindByName As Boolean = False

        Public ReadOnly Property Parameters As New OracleParameterCollection()

        Public Function ExecuteReader() As OracleDataReader
            Dim cmd As NpgsqlCommand = BuildCommand()
            Try
                Return New OracleDataReader(cmd, cmd.ExecuteReader())
            Catch
                cmd.Dispose()
                Throw
            End Try
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As NpgsqlCommand = BuildCommand()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using cmd As NpgsqlCommand = BuildCommand()
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>An Npgsql command with the translated text and one parameter @pN per distinct marker.</summary>
        Private Function BuildCommand() As NpgsqlCommand
            If Connection Is Nothing Then Throw New InvalidOperationException("The command has no connection.")
            Dim markers As New List(Of String)
            Dim cmd As New NpgsqlCommand(OracleSql.ToPostgreSql(CommandText, markers), Connection.Inner)
            cmd.CommandType = CommandType
            For i As Integer = 0 To markers.Count - 1
                Dim source As OracleParameter
                If BindByName Then
                    source = Parameters(markers(i))
                Else
                    source = If(i < Parameters.Count, Parameters(i), Nothing)
                End If
                If source Is Nothing Then
                    cmd.Dispose()
                    Throw New InvalidOperationException("Not all variables bound: :" & markers(i))
                End If
                Dim target As New NpgsqlParameter("p" & (i + 1), If(source.Value, DBNull.Value))
                ' Strings go untyped so the server converts them to the column's type, as Oracle does.
                If TypeOf source.Value Is String Then target.NpgsqlDbType = NpgsqlDbType.Unknown
                cmd.Parameters.Add(target)
            Next
            Return cmd
        End Function

    End Class

End Namespace
