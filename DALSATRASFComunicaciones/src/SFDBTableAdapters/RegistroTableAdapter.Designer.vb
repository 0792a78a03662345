Namespace SFDBTableAdapters

    '''<summary>
    '''Represents the connection and commands used to retrieve and save the Registro table.
    '''</summary>
    Public Class RegistroTableAdapter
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
            Me._adapter.SelectCommand.CommandText = "SELECT [ID], [Equipo], [Fecha] FROM [Registro]"
            Me._adapter.SelectCommand.CommandType = CommandType.Text
            Me._adapter.DeleteCommand = New SqlServerCe.SqlCeCommand()
            Me._adapter.DeleteCommand.Connection = Me.Connection
            Me._adapter.DeleteCommand.CommandText = "DELETE FROM [Registro] WHERE (([ID] = @p1))"
            Me._adapter.DeleteCommand.CommandType = CommandType.Text
            Me._adapter.DeleteCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("@p1", SqlDbType.Int, 0, ParameterDirection.Input, true, CType(0,Byte), CType(0,Byte), "ID", DataRowVersion.Original, Nothing))
            Me._adapter.InsertCommand = New SqlServerCe.SqlCeCommand()
            Me._adapter.InsertCommand.Connection = Me.Connection
            Me._adapter.InsertCommand.CommandText = "INSERT INTO [Registro] ([Equipo], [Fecha]) VALUES (@p1, @p2)"
            Me._adapter.InsertCommand.CommandType = CommandType.Text
            Me._adapter.InsertCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("@p1", SqlDbType.NVarChar, 0, ParameterDirection.Input, true, CType(0,Byte), CType(0,Byte), "Equipo", DataRowVersion.Current, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("@p2", SqlDbType.DateTime, 0, ParameterDirection.Input, true, CType(0,Byte), CType(0,Byte), "Fecha", DataRowVersion.Current, Nothing))
        End Sub

        Private Sub InitConnection()
            Me._connection = New SqlServerCe.SqlCeConnection()
            Me._connection.ConnectionString = My.MySettings.Default.SFDBConnectionString
        End Sub

        Public Overridable Function Fill(ByVal dataTable As SFDB.RegistroDataTable) As Integer
            dataTable.Clear
            Return Me.Adapter.Fill(dataTable)
        End Function

        Public Overridable Function Update(ByVal dataTable As SFDB.RegistroDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function

        Public Overridable Function Insert(ByVal p1 As String, ByVal p2 As Date) As Integer
            If (p1 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(0).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(0).Value = p1
            End If
            Me.Adapter.InsertCommand.Parameters(1).Value = p2
            Dim previousConnectionState As ConnectionState = Me.Adapter.InsertCommand.Connection.State
            If ((Me.Adapter.InsertCommand.Connection.State And ConnectionState.Open) <> ConnectionState.Open) Then
                Me.Adapter.InsertCommand.Connection.Open
            End If
            Try
                Return Me.Adapter.InsertCommand.ExecuteNonQuery
            Finally
                If (previousConnectionState = ConnectionState.Closed) Then
                    Me.Adapter.InsertCommand.Connection.Close
                End If
            End Try
        End Function
    End Class

End Namespace
