' Stand-in for SQL Server Compact: a command parameter. Its type is left to SQLite, which stores
' each value as it comes.

Public NotInheritable Class SqlCeParameter
    Inherits DbParameter

    Public Overrides Property DbType() As DbType
    Public Overrides Property Direction() As ParameterDirection = ParameterDirection.Input
    Public Overrides Property IsNullable() As Boolean
    Public Overrides Property ParameterName() As String
    Public Overrides Property Size() As Integer
    Public Overrides Property SourceColumn() As String
    Public Overrides Property SourceColumnNullMapping() As Boolean
    Public Overrides Property SourceVersion() As DataRowVersion = DataRowVersion.Current
    Public Overrides Property Value() As Object

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The dbType, precision and scale arguments are dropped in this stub, unlike SQL Server
    ''' Compact's SqlCeParameter, which keeps them.
    ''' </summary>
    Public Sub New(ByVal parameterName As String, ByVal dbType As SqlDbType, ByVal size As Integer, _
                   ByVal direction As ParameterDirection, ByVal isNullable As Boolean, _
                   ByVal precision As Byte, ByVal scale As Byte, ByVal sourceColumn As String, _
                   ByVal sourceVersion As DataRowVersion, ByVal value As Object)
        Me.ParameterName = parameterName
        Me.Size = size
        Me.Direction = direction
        Me.IsNullable = isNullable
        Me.SourceColumn = sourceColumn
        Me.SourceVersion = sourceVersion
        Me.Value = value
    End Sub

    Public Overrides Sub ResetDbType()
    End Sub
End Class
