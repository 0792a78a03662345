Imports DALSATRA.SF.Comunicaciones.SFDBTableAdapters

''' <summary>The Configuración dialog on the first Config row.</summary>
Public Class ConfiguracionTests
    ''' <summary>
    ''' Reads every Config row fresh from the current database.
    ''' </summary>
    Private Function Config() As SFDB.ConfigDataTable
        Dim oDT As New SFDB.ConfigDataTable
        Call New ConfigTableAdapter().Fill(oDT)
        Return oDT
    End Function

    Private Sub Editar(ByVal Server As String, ByVal Cliente As String, ByVal Sistema As String, ByVal Boton As String)
        Using oConfig As New SF_UserAgent.Configuracion
            oConfig.Show()
            oConfig.tbServer.Text = Server
            oConfig.tbCliente.Text = Cliente
            oConfig.tbSistema.Text = Sistema
            ' The search includes nested controls, so the named button is found wherever it sits
            ' in the dialog.
            CType(oConfig.Controls.Find(Boton, True)(0), Button).PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub OK_saves_a_new_row_then_updates_it_and_Cancel_saves_nothing()
        Nueva_Base()
        ' On an empty database the first OK inserts the row, and a new dialog loads it back.
        Editar("5000", "5001", "GES", "OK_Button")
        Using oConfig As New SF_UserAgent.Configuracion
            Assert.Equal({"5000", "5001", "GES"}, {oConfig.tbServer.Text, oConfig.tbCliente.Text, oConfig.tbSistema.Text})
        End Using

        ' Val keeps the leading number of what is typed.
        Editar("6000", "80a", "ERP", "OK_Button")
        ' Cancel saves nothing, so the earlier OK has updated the single row in place and "80a"
        ' has become 80.
        Editar("7000", "7001", "XXX", "Cancel_Button")
        Dim oDT As SFDB.ConfigDataTable = Config()
        Assert.Equal(1, oDT.Rows.Count)
        Dim oRow As SFDB.ConfigRow = CType(oDT.Rows(0), SFDB.ConfigRow)
        Assert.Equal({6000, 80}, {oRow.Server_Port, oRow.Client_Port})
        Assert.Equal("ERP", oRow.Sistema)
    End Sub
End Class
