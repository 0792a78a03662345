Namespace SFDBTableAdapters

    '''<summary>
    '''Represents the connection and commands used to retrieve and save the Config table.
    '''</summary>
    Public Class ConfigTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _adapter As SqlServerCe.SqlCeDataAdapter

        Private _connection As SqlServerCe.SqlCeConnection

        Protected Friend ReadOnly Property Adapter() As SqlServerCe.SqlCeDataAdapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property

        Friend ReadOnly Property Connection() As SqlServerCe.SqlCeConnection
            Get
                If (Me._connection Is Nothing) Then
                    Me.InitConnection
                End If
                Return Me._connection
            End Get
        End Property

        Private Sub InitAdapter()
            Me._adapter = New SqlServerCe.SqlCeDataAdapter()
            Me._adapter.SelectCommand = New SqlServerCe.SqlCeCommand()
            Me._adapter.SelectCommand.Connection = Me.Connection
            Me._adapter.SelectCommand.CommandText = "SELECT [ID], [Server_Port], [Client_Port], [Sistema] FROM [Config]"
            Me._adapter.SelectCommand.CommandType = CommandType.Text
            Me._adapter.InsertCommand = New SqlServerCe.SqlCeCommand()
            Me._adapter.InsertCommand.Connection = Me.Connection
            Me._adapter.InsertCommand.CommandText = "INSERT INTO [Config] ([Server_Port], [Client_Port], [Sistema]) VALUES (@p1, @p2, @p3)"
            Me._adapter.InsertCommand.CommandType = CommandType.Text
            Me._adapter.InsertCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("@p1", SqlDbType.Int, 0, ParameterDirection.Input, true, CType(0,Byte), CType(0,Byte), "Server_Port", DataRowVersion.Current, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("@p2", SqlDbType.Int, 0, ParameterDirection.Input, true, CType(0,Byte), CType(0,Byte), "Client_Port", DataRowVersion.Current, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("@p3", SqlDbType.NVarChar, 0, ParameterDirection.Input, true, CType(0,Byte), CType(0,Byte), "Sistema", DataRowVersion.Current, Nothing))
            Me._adapter.UpdateCommand = New SqlServerCe.SqlCeCommand()
            Me._adapter.UpdateCommand.Connection = Me.Connection
            Me._adapter.UpdateCommand.CommandText = "UPDATE [Config] SET [Server_Port] = @p1, [Client_Port] = @p2, [Sistema] = @p3 WHERE (([ID] = @p4))"
            Me._adapter.UpdateCommand.CommandType = CommandType.Text
            Me._adapter.UpdateCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("@p1", SqlDbType.Int, 0, ParameterDirection.Input, true, CType(0,Byte), CType(0,Byte), "Server_Port", DataRowVersion.Current, Nothing))
            Me._adapter.UpdateCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("@p2", SqlDbType.Int, 0, ParameterDirection.Input, true, CType(0,Byte), CType(0,Byte), "Client_Port", DataRowVersion.Current, Nothing))
            Me._adapter.UpdateCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("@p3", SqlDbType.NVarChar, 0, ParameterDirection.Input, true, CType(0,Byte), CType(0,Byte), "Sistema", DataRowVersion.Current, Nothing))
            Me._adapter.UpdateCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("@p4", SqlDbType.Int, 0, ParameterDirection.Input, true, CType(0,Byte), CType(0,Byte), "ID", DataRowVersion.Original, Nothing))
        End Sub

        Private Sub InitConnection()
            Me._connection = New SqlServerCe.SqlCeConnection()
            Me._connection.ConnectionString = My.MySettings.Default.SFDBConnectionString
        End Sub

        Public Overridable Function Fill(ByVal dataTable As SFDB.ConfigDataTable) As Integer
            dataTable.Clear
            Return Me.Adapter.Fill(dataTable)
        End Function

        Public Overloads Overridable Function Update(ByVal dataTable As SFDB.ConfigDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function

        Public Overloads Overridable Function Update(ByVal dataRow As DataRow) As Integer
            Return Me.Adapter.Update(New DataRow() {dataRow})
        End Function
    End Class

End Namespace
