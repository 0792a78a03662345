Imports DALSATRA.SF.Comunicaciones.SFDBTableAdapters

''' <summary>The library calls of DALSATRA.SF.Comunicaciones.</summary>
Public Class ComunicacionesTests
    ''' <summary>
    ''' Mensaje uses the same Descripcion|Server|System|IP layout as the answers that Recibir sends.
    ''' </summary>
    Private Function Pregunta(ByVal Tipo As Tipo_MSG) As MSG
        Return New MSG With {.IP = "10.9.9.9", .Port = "5001", .Clase = MSG_Clase.MSGC_System, .Tipo = Tipo, .Mensaje = "Gestion|SRV01|GES|10.0.0.1"}
    End Function

    <Fact>
    Public Sub Recibir_logs_every_message_answers_each_system_and_hands_on_answers()
        Nueva_Base({"SRV01", "GES", "10.0.0.1", "Gestion"}, {"SRV02", "ERP", "10.0.0.2", "Contable"})
        Dim oProtocolo As New Protocolo_Control
        Dim Respuestas As New List(Of String)
        Dim oRespuesta As MSG = Nothing
        ' Each answer is recorded as its text plus the host and port it goes to, which shows that
        ' answers return to the sender's IP and port.
        AddHandler oProtocolo.Responder, Sub(oMSG, Host, Port) Respuestas.Add(oMSG.Mensaje & " " & Host & ":" & Port)
        AddHandler oProtocolo.Respuesta, Sub(oMSG) oRespuesta = oMSG

        oProtocolo.Recibir(Pregunta(Tipo_MSG.TMSG_Pregunta))
        Assert.Equal({"Gestion|SRV01|GES|10.0.0.1 10.9.9.9:5001", "Contable|SRV02|ERP|10.0.0.2 10.9.9.9:5001"}, Respuestas)
        Assert.Null(oRespuesta)

        Dim oAnswer As MSG = Pregunta(Tipo_MSG.TMSG_Respuesta)
        oProtocolo.Recibir(oAnswer)
        ' An answer is handed on as the same object and triggers no further Responder.
        Assert.Same(oAnswer, oRespuesta)
        Assert.Equal(2, Respuestas.Count)

        Dim oRegistro As New SFDB.RegistroDataTable
        ' Fill returns the row count: the question and the answer are both logged.
        Assert.Equal(2, New RegistroTableAdapter().Fill(oRegistro))
        Assert.All(oRegistro.Rows.Cast(Of DataRow), Sub(r) Assert.Equal("10.9.9.9", r("Equipo")))

        ' With no servers there is nothing to announce.
        Nueva_Base()
        ' Nueva_Base() switches DataDirectory to an empty database, and Recibir reads the current
        ' one, so no answer is sent.
        oProtocolo.Recibir(Pregunta(Tipo_MSG.TMSG_Pregunta))
        Assert.Equal(2, Respuestas.Count)
    End Sub

    <Fact>
    Public Sub ServersTableAdapter_inserts_finds_updates_and_deletes()
        Nueva_Base({"SRV01", "GES", "10.0.0.1", "Gestion"})
        Dim oTA As New ServersTableAdapter
        Assert.Equal(1, oTA.Insert("SRV02", "ERP", "10.0.0.2", Nothing))
        Dim oDT As New SFDB.ServersDataTable
        Assert.Equal(2, oTA.Fill(oDT))
        ' A Nothing description is stored as DBNull.
        Assert.Equal(DBNull.Value, oDT.Rows(1)("Descripcion"))
        Dim ID1 As Integer = CInt(oDT.Rows(0)("ID")), ID2 As Integer = CInt(oDT.Rows(1)("ID"))
        Assert.Equal(1, oTA.FillByID(oDT, ID2))
        ' Row 0 is SRV02, so FillByID leaves only the found row in the table.
        Assert.Equal("SRV02", oDT.Rows(0)("Server"))

        ' Changed, deleted and added rows of a filled table, through the dataset's Servers table.
        Dim oDS As New SFDB
        oTA.Fill(oDS.Tables("Servers"))
        oDS.Tables("Servers").Rows(0)("IP") = "10.0.0.100"
        oDS.Tables("Servers").Rows(1).Delete()
        oDS.Tables("Servers").Rows.Add("SRV03", "CRM", "10.0.0.3", "Ventas")
        ' Three affected rows: one update, one delete and one insert.
        Assert.Equal(3, oTA.Update(oDS))
        ' With SRV02 deleted, row 1 is the new SRV03.
        Dim ID3 As Integer = CInt(oTA.GetData().Rows(1)("ID"))

        Assert.Equal(1, oTA.Update("SRV03", "CRM", "10.0.0.33", "Ventas", ID3))
        Assert.Equal(1, oTA.Delete(ID1))
        Assert.Equal("10.0.0.33", oTA.GetDataByID(ID3).Rows(0)("IP"))
        Assert.Equal(1, oTA.GetData().Rows.Count)

        ' A row that is gone from the table cannot be saved.
        oDT = oTA.GetData()
        oTA.Delete(ID3)
        oDT.Rows(0)("IP") = "10.0.0.4"
        ' The row's ID no longer exists, so the update affects no rows and the adapter throws
        ' DBConcurrencyException.
        Assert.Throws(Of DBConcurrencyException)(Function() oTA.Update(oDT.Rows(0)))
    End Sub

    <Fact>
    Public Sub SVCCtrl_starts_stops_reports_changes_and_restarts_on_do_restart()
        Instalar_Servicio("Stopped")
        Dim oSVC As New SVCCtrl("GESSFCTRL")
        Dim Eventos As New Concurrent.ConcurrentQueue(Of String)
        ' The queue gathers events that arrive later, while Esperar waits.
        AddHandler oSVC.svc_control, Sub(r) Eventos.Enqueue("control " & r.ToString)
        AddHandler oSVC.svc_refresh, Sub(e) Eventos.Enqueue("refresh " & e.ToString)
        AddHandler oSVC.svc_Restart_Motivo, Sub(m) Eventos.Enqueue("restart " & m.ToString)
        AddHandler oSVC.Ctrl_Estado, Sub(e) Eventos.Enqueue("estado " & e.ToString)

        oSVC.Do_Start()
        oSVC.Do_Start()
        ' A second start on a running service reports Fallo.
        Assert.Equal({"control OK", "control Fallo"}, Eventos.Take(2))
        Assert.Equal(ServiceProcess.ServiceControllerStatus.Running, oSVC.svc_Estado)
        Assert.True(Esperar(Function() Eventos.Contains("refresh Running")))

        oSVC.Estado = Estados.Incompleto
        oSVC.Estado = Estados.Incompleto
        ' Setting the same Estado twice raises Ctrl_Estado only once; Incompleto prints as 0.
        Assert.Single(Eventos.Where(Function(e) e.StartsWith("estado")), "estado 0")

        oSVC.do_restart = True
        Assert.True(Esperar(Function() Eventos.Contains("restart Pedido")))
        Assert.False(oSVC.do_restart)
        ' A restart is a stop and a start, each reporting OK, followed by the Pedido reason; the
        ' flag then resets and the service is running again.
        Assert.Equal({"control OK", "control OK", "restart Pedido"}, Eventos.Skip(Eventos.Count - 3))
        Assert.Equal(ServiceProcess.ServiceControllerStatus.Running, oSVC.svc_Estado)

        oSVC.Do_Stop()
        Instalar_Servicio(Nothing)
        ' Once the service file is gone, a new controller reports the service as not present.
        Assert.False(New SVCCtrl("GESSFCTRL").svc_present)
    End Sub
End Class
