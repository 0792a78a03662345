'''<summary>
'''The agent's database: the Servers it announces, the Registro of requests and its Config.
'''</summary>
Partial Public Class SFDB
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "SFDB"
        Me.Tables.Add(New ServersDataTable)
        Me.Tables.Add(New RegistroDataTable)
        Me.Tables.Add(New ConfigDataTable)
    End Sub

    '''<summary>
    '''Adds the identity key ID. New rows count down from -1 until the database numbers them.
    '''</summary>
    Private Shared Sub AddIDColumn(ByVal table As DataTable)
        Dim column As DataColumn = table.Columns.Add("ID", GetType(Integer))
        column.AutoIncrement = True
        column.AutoIncrementSeed = -1
        column.AutoIncrementStep = -1
    End Sub

    Public Class ServersDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("Servers")
            Me.Columns.Add("Server", GetType(String))
            Me.Columns.Add("System", GetType(String))
            Me.Columns.Add("IP", GetType(String))
            Me.Columns.Add("Descripcion", GetType(String))
            AddIDColumn(Me)
        End Sub
    End Class

    Public Class RegistroDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("Registro")
            AddIDColumn(Me)
            Me.Columns.Add("Equipo", GetType(String))
            Me.Columns.Add("Fecha", GetType(Date))
        End Sub
    End Class

    Public Class ConfigDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("Config")
            AddIDColumn(Me)
            Me.Columns.Add("Server_Port", GetType(Integer))
            Me.Columns.Add("Client_Port", GetType(Integer))
            Me.Columns.Add("Sistema", GetType(String))
        End Sub

        Public Function NewConfigRow() As ConfigRow
            Return CType(Me.NewRow, ConfigRow)
        End Function

        Public Sub AddConfigRow(ByVal row As ConfigRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ConfigRow(builder)
        End Function
    End Class

    Public Class ConfigRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property Server_Port() As Integer
            Get
                Return CType(Me("Server_Port"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Server_Port") = value
            End Set
        End Property

        Public Property Client_Port() As Integer
            Get
                Return CType(Me("Client_Port"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Client_Port") = value
            End Set
        End Property

        Public Property Sistema() As String
            Get
                Return CType(Me("Sistema"), String)
            End Get
            Set(ByVal value As String)
                Me("Sistema") = value
            End Set
        End Property
    End Class
End Class
