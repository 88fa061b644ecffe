' Stand-in for ODP.NET (Oracle.DataAccess.Client) OracleParameter and its collection: name/value pairs handed on to Npgsql.

Namespace Oracle.DataAccess.Client

    Public Class OracleParameter

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        ''' <summary>The bind name, with or without the leading colon.</summary>
        Public Property ParameterName As String

        Public Property Value As Object

    End Class

    Public Class OracleParameterCollection

        Private ReadOnly mItems As New List(Of OracleParameter)

        Public Function Add(ByVal parameter As OracleParameter) As OracleParameter
            mItems.Add(parameter)
            Return parameter
        End Function

        Public Function Add(ByVal name As String, ByVal value As Object) As OracleParameter
            Return Add(New OracleParameter(name, value))
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As OracleParameter
            Get
                Return mItems(index)
            End Get
        End Property

        ''' <summary>The parameter whose name matches the bind name (":name" or "name", any case), or Nothing.</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As OracleParameter
            Get
                Dim key As String = name.TrimStart(":"c)
                Return mItems.FirstOrDefault(Function(p) String.Equals(If(p.ParameterName, "").TrimStart(":"c), key, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

    End Class

End Namespace
