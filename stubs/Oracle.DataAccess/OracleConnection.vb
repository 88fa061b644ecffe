' Stand-in for ODP.NET (Oracle.DataAccess.Client) OracleConnection: hands on to Npgsql and a local PostgreSQL.
Imports Npgsql

Namespace Oracle.DataAccess.Client

    ''' <summary>A database connection. The connection string is an Npgsql one
    ''' (Host=...;Port=...;Database=...;Username=...;Password=...).</summary>
    Public Class OracleConnection
        Implements IDisposable

        Private mConnectionString As String = ""
        Friend ReadOnly Inner As New NpgsqlConnection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return mConnectionString
            End Get
            Set(ByVal value As String)
                mConnectionString = If(value, "")
                Inner.ConnectionString = mConnectionString
            End Set
        End Property

        ''' <summary>Closed until Open succeeds, and again after Close.</summary>
        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

    End Class

End Namespace
