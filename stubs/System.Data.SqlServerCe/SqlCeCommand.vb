' Stand-in for SQL Server Compact: a command whose SQL runs as written on SQLite, which takes the
' [bracketed] names and @p parameters of the table adapters. Values are always bound as parameters.

Public NotInheritable Class SqlCeCommand
    Inherits DbCommand

    Private ReadOnly _parameters As New SqlCeParameterCollection

    Public Overrides Property CommandText() As String
    Public Overrides Property CommandTimeout() As Integer
    Public Overrides Property CommandType() As CommandType
    Public Overrides Property DesignTimeVisible() As Boolean
    Public Overrides Property UpdatedRowSource() As UpdateRowSource
    Protected Overrides Property DbConnection() As DbConnection
    Protected Overrides Property DbTransaction() As DbTransaction

    Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
        Get
            Return _parameters
        End Get
    End Property

    ''' <summary>The SQLite command for this text, connection, transaction and parameter values.</summary>
    Private Function Preparar() As SqliteCommand
        Dim oCmd As New SqliteCommand(CommandText, CType(DbConnection, SqlCeConnection).Inner)
        If DbTransaction IsNot Nothing Then oCmd.Transaction = CType(DbTransaction, SqlCeTransaction).Inner
        For Each oPar As DbParameter In _parameters
            oCmd.Parameters.AddWithValue(oPar.ParameterName, If(oPar.Value, DBNull.Value))
        Next
        Return oCmd
    End Function

    Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
        Return Preparar().ExecuteReader(behavior)
    End Function

    Public Overrides Function ExecuteNonQuery() As Integer
        Using oCmd As SqliteCommand = Preparar()
            Return oCmd.ExecuteNonQuery()
        End Using
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Using oCmd As SqliteCommand = Preparar()
            Return oCmd.ExecuteScalar()
        End Using
    End Function

    Public Overrides Sub Prepare()
    End Sub

    Public Overrides Sub Cancel()
    End Sub

    Protected Overrides Function CreateDbParameter() As DbParameter
        Return New SqlCeParameter
    End Function
End Class
