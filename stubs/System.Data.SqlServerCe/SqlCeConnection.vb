' Stand-in for SQL Server Compact, a Windows-only engine that no registry here serves: the
' connection opens the .sdf file named by its data source as a SQLite database.

Public NotInheritable Class SqlCeConnection
    Inherits DbConnection

    Private _connectionString As String = ""
    Friend Inner As SqliteConnection

    Public Sub New()
    End Sub

    Public Sub New(ByVal connectionString As String)
        _connectionString = connectionString
    End Sub

    Public Overrides Property ConnectionString() As String
        Get
            Return _connectionString
        End Get
        Set(ByVal value As String)
            _connectionString = value
        End Set
    End Property

    ''' <summary>
    ''' The full path of the database file. |DataDirectory| is the AppDomain's DataDirectory when
    ''' set, else the program's folder; Windows separators are taken as this system's.
    ''' </summary>
    Public Overrides ReadOnly Property DataSource() As String
        Get
            Dim oCS As New DbConnectionStringBuilder With {.ConnectionString = _connectionString}
            Dim lcDir As String = CStr(AppDomain.CurrentDomain.GetData("DataDirectory"))
            If String.IsNullOrEmpty(lcDir) Then lcDir = AppDomain.CurrentDomain.BaseDirectory
            Dim lcFile As String = CStr(oCS("Data Source")).Replace("|DataDirectory|", lcDir & "\")
            Return IO.Path.GetFullPath(lcFile.Replace("\"c, IO.Path.DirectorySeparatorChar))
        End Get
    End Property

    Public Overrides ReadOnly Property Database() As String
        Get
            Return DataSource
        End Get
    End Property

    Public Overrides ReadOnly Property ServerVersion() As String
        Get
            Return Inner.ServerVersion
        End Get
    End Property

    Public Overrides ReadOnly Property State() As ConnectionState
        Get
            If Inner Is Nothing Then Return ConnectionState.Closed
            Return Inner.State
        End Get
    End Property

    Public Overrides Sub Open()
        If Inner Is Nothing Then Inner = New SqliteConnection("Data Source=" & DataSource)
        Inner.Open()
    End Sub

    Public Overrides Sub Close()
        If Inner IsNot Nothing Then Inner.Close()
    End Sub

    Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
        Throw New NotSupportedException()
    End Sub

    Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
        Return New SqlCeTransaction(Me, Inner.BeginTransaction(isolationLevel))
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Return New SqlCeCommand With {.Connection = Me}
    End Function
End Class
