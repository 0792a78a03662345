''' <summary>
''' The systems this agent announces: the rows of SFDB's Servers table, one MSG_System each, in
''' the order they are read.
''' </summary>
Public Class MSG_System_Coll
    Inherits List(Of MSG_System)

    Private oSE_TA As New SFDBTableAdapters.ServersTableAdapter
    Private oSE_DT As New SFDB.ServersDataTable

    Public Sub Leer_Datos()
        Clear()
        oSE_TA.Fill(oSE_DT)
        For Each oRow As DataRow In oSE_DT.Rows
            Add(New MSG_System With {.System_Descr = oRow("Descripcion").ToString, _
                                     .System_Name = oRow("Server").ToString, _
                                     .System = oRow("System").ToString, _
                                     .System_IP = oRow("IP").ToString})
        Next
    End Sub

    ''' <summary>Writes each system's values back to the row it was read from.</summary>
    Public Sub Grabar_Datos()
        For i As Integer = 0 To Count - 1
            Dim oRow As DataRow = oSE_DT.Rows(i)
            oRow("Descripcion") = Me(i).System_Descr
            oRow("Server") = Me(i).System_Name
            oRow("System") = Me(i).System
            oRow("IP") = Me(i).System_IP
        Next
        oSE_TA.Update(oSE_DT)
    End Sub

    ''' <summary>The full path of the database file that SFDBConnectionString names.</summary>
    Public ReadOnly Property Database_Path() As String
        Get
            Return oSE_TA.Connection.DataSource
        End Get
    End Property
End Class
