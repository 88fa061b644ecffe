' Stand-in for ODP.NET (Oracle.DataAccess.Client) OracleDataReader: reads rows from an Npgsql data reader.
Imports Npgsql

Namespace Oracle.DataAccess.Client

    ''' <summary>Forward-only rows of a query. Columns are found by name regardless of case,
    ''' since PostgreSQL folds unquoted aliases to lower case.</summary>
    Public NotInheritable Class OracleDataReader

        Private ReadOnly mCommand As NpgsqlCommand
        Private ReadOnly mReader As NpgsqlDataReader
        Private mOrdinals As Dictionary(Of String, Integer)

        Friend Sub New(ByVal command As NpgsqlCommand, ByVal reader As NpgsqlDataReader)
            mCommand = command
            mReader = reader
        End Sub

        Public Function Read() As Boolean
            Return mReader.Read()
        End Function

        ''' <summary>The column's value as a .NET type, or DBNull.Value for NULL.</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return mReader.GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Function GetOrdinal(ByVal name As String) As Integer
            If mOrdinals Is Nothing Then
                mOrdinals = New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
                For i As Integer = 0 To mReader.FieldCount - 1
                    If Not mOrdinals.ContainsKey(mReader.GetName(i)) Then mOrdinals.Add(mReader.GetName(i), i)
                Next
            End If
            Dim ordinal As Integer
            If mOrdinals.TryGetValue(name, ordinal) Then Return ordinal
            Throw New IndexOutOfRangeException("Column not found: " & name)
        End Function

        Public Sub Close()
            mReader.Close()
            mCommand.Dispose()
        End Sub

    End Class

End Namespace
