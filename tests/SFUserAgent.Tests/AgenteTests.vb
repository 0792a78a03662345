Imports DALSATRA.SF.Comunicaciones.SFDBTableAdapters

''' <summary>The jobs of SF UserAgent, driven through its forms as the program builds them.</summary>
Public Class AgenteTests
    Implements IDisposable

    Private ReadOnly oAgente As SF_UserAgent.SFAgente

    Public Sub New()
        ' SRV01/Gestion goes in first because the tray text and the balloon tip both name the
        ' first system.
        Nueva_Base({"SRV01", "GES", "10.0.0.1", "Gestion"}, {"SRV02", "ERP", "10.0.0.2", "Contable"})
        ' The service file reads Stopped, so the agent starts with Start enabled and Stop
        ' disabled.
        Instalar_Servicio("Stopped")
        ' Iniciar_Agente waits until the form has hidden itself, so every test begins with the
        ' agent in the tray.
        oAgente = Iniciar_Agente()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Cerrar sets DebeCerrar before calling Close, so the agent is really disposed rather than
        ' only hidden as the X does.
        Cerrar(oAgente)
    End Sub

    Private Function Servers() As DataTable
        Return New ServersTableAdapter().GetData()
    End Function

    <Fact>
    Public Sub Start_loads_the_data_names_the_first_system_in_the_tray_and_hides()
        Assert.False(oAgente.Visible)
        ' The tray text is "SF - " plus Descripcion, then ": \\" plus Server, a backslash and
        ' System.
        Assert.Equal("SF - Gestion: \\SRV01\GES", oAgente.NotifyIcon1.Text)
        Assert.Equal("Stopped", oAgente.EST_SVC.Text)
        ' Two rows, one for each server added in the constructor.
        Assert.Equal(2, CType(oAgente.dgServers.DataSource, DataTable).Rows.Count)
        Assert.False(oAgente.dgServers.Columns("ID").Visible)
    End Sub

    <Fact>
    Public Sub Tray_double_click_shows_the_window_with_the_data_reloaded_and_the_balloon_lists_the_first_system()
        ' The row goes straight into the table after the agent has loaded its data, so only a
        ' reload on the double click can show it.
        Call New ServersTableAdapter().Insert("SRV03", "CRM", "10.0.0.3", "Ventas")
        Provocar(oAgente.NotifyIcon1, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        Assert.True(oAgente.Visible)
        ' Four rows are the three servers plus the grid's blank row for adding.
        Assert.Equal(4, oAgente.dgServers.Rows.Count)

        ' The balloon text is checked after the shown event is raised, where the agent fills it;
        ' Contains allows more text after the IP line.
        Provocar(oAgente.NotifyIcon1, "OnBalloonTipShown", EventArgs.Empty)
        Assert.Equal("Sistema: Gestion", oAgente.NotifyIcon1.BalloonTipTitle)
        Assert.Contains("Servidor: SRV01" & vbCrLf & "Recurso: GES" & vbCrLf & "IP: 10.0.0.1", oAgente.NotifyIcon1.BalloonTipText)
    End Sub

    <Fact>
    Public Sub Servers_grid_edits_are_saved_once_when_the_window_closes()
        ' Mostrar shows the window so that Close goes through the X path.
        oAgente.Mostrar()
        Dim oGrid As DataTable = CType(oAgente.dgServers.DataSource, DataTable)
        ' One row changed, one deleted and one added, so the save must perform an update, a delete
        ' and an insert.
        oGrid.Rows(0)("Descripcion") = "Gestion central"
        oGrid.Rows(1).Delete()
        oGrid.Rows.Add("SRV09", "BI", "10.0.0.9", "Informes")
        ' The X saves on closing and again as it hides; each edit must reach the table once.
        oAgente.Close()

        ' The rows are read back through a new adapter; the exact two-item list fails on a
        ' repeated insert or a lost delete.
        Dim oServers As DataTable = Servers()
        Assert.Equal({"Gestion central", "Informes"}, oServers.Rows.Cast(Of DataRow).Select(Function(r) r("Descripcion")))
    End Sub

    <Fact>
    Public Sub Registro_grid_shows_the_logged_requests()
        ' The request is logged before the window opens, so Mostrar must load Registro from the
        ' database; a Respuesta sends no answers.
        Call New Protocolo_Control().Recibir(New MSG With {.IP = "10.9.9.9", .Port = "5001", .Clase = MSG_Clase.MSGC_System, .Tipo = Tipo_MSG.TMSG_Respuesta})
        oAgente.Mostrar()
        Assert.Equal("10.9.9.9", oAgente.dgRegistro.Rows(0).Cells("Equipo").Value)
        Assert.IsType(Of Date)(oAgente.dgRegistro.Rows(0).Cells("Fecha").Value)
        Assert.False(oAgente.dgRegistro.Columns("ID").Visible)
    End Sub

    <Fact>
    Public Sub Ocultar_saves_the_system_data_refreshes_the_tray_and_hides_and_the_X_only_hides()
        oAgente.Mostrar()
        ' oMSGS(0) holds the first system's data.
        oAgente.oMSGS(0).System_Descr = "Nueva"
        oAgente.btOK.PerformClick()
        Assert.False(oAgente.Visible)
        Assert.Equal("SF - Nueva: \\SRV01\GES", oAgente.NotifyIcon1.Text)
        Dim oLeidos As New MSG_System_Coll
        ' A new collection reads the data from storage, which shows that btOK saved the change
        ' rather than only keeping it in memory.
        oLeidos.Leer_Datos()
        Assert.Equal("Nueva", oLeidos(0).System_Descr)

        oAgente.Mostrar()
        oAgente.oMSGS(0).System_Descr = "Departamento de Gestion Comercial, Contable y Financiera"
        oAgente.btOK.PerformClick()
        ' The expected text is the full tray string cut to 63 characters, so a longer description
        ' must be truncated before it reaches the tray icon.
        Assert.Equal("SF - Departamento de Gestion Comercial, Contable y Financiera: \\SRV01\GES".Substring(0, 63), oAgente.NotifyIcon1.Text)

        oAgente.Mostrar()
        oAgente.Close()
        ' Without DebeCerrar, the X only hides the agent and never disposes it.
        Assert.False(oAgente.Visible)
        Assert.False(oAgente.IsDisposed)
    End Sub

    <Fact>
    Public Sub Salir_closes_the_agent_only_when_confirmed()
        oAgente.Mostrar()
        ' The answering timer starts before the click because the message box is modal and
        ' PerformClick returns only after it is answered.
        Responder_MsgBox("No")
        oAgente.btCancelar.PerformClick()
        Assert.False(oAgente.IsDisposed)

        Responder_MsgBox("Yes")
        oAgente.btCancelar.PerformClick()
        ' Yes lets btCancelar close and dispose the agent.
        Assert.True(oAgente.IsDisposed)
    End Sub

    <Fact>
    Public Sub Service_buttons_start_and_stop_it_and_follow_its_state()
        oAgente.Mostrar()
        oAgente.btSVC_Start.PerformClick()
        ' The new state arrives asynchronously, so Esperar pumps messages until the label and both
        ' buttons agree.
        Assert.True(Esperar(Function() oAgente.EST_SVC.Text = "Running" AndAlso oAgente.btSVC_STOP.Enabled AndAlso Not oAgente.btSVC_Start.Enabled))
        oAgente.btSVC_STOP.PerformClick()
        Assert.True(Esperar(Function() oAgente.EST_SVC.Text = "Stopped" AndAlso oAgente.btSVC_Start.Enabled AndAlso Not oAgente.btSVC_STOP.Enabled))
    End Sub

    <Fact>
    Public Sub Missing_service_reads_No_Instalado_shows_Instalar_and_is_found_once_installed()
        ' The service file is removed after start-up, and the shorter timer interval lets the
        ' agent notice its return within Esperar's five seconds.
        Instalar_Servicio(Nothing)
        oAgente.tmr_SVC.Interval = 100
        oAgente.Mostrar()
        Assert.Equal("No Instalado", oAgente.EST_SVC.Text)
        Assert.True(oAgente.btInstalar.Visible)
        Assert.False(oAgente.btSVC_Start.Enabled)
        Dim oRespuesta As Timer = Responder_MsgBox("OK")
        oAgente.btInstalar.PerformClick()
        ' The timer stops only when it clicks a modal button, so a disabled timer shows that
        ' btInstalar raised a message box and OK answered it.
        Assert.False(oRespuesta.Enabled)

        Instalar_Servicio("Stopped")
        ' After the reinstall, the agent must hide Instalar and enable Start again.
        Assert.True(Esperar(Function() oAgente.EST_SVC.Text = "Stopped" AndAlso Not oAgente.btInstalar.Visible AndAlso oAgente.btSVC_Start.Enabled))
    End Sub

    <Fact>
    Public Sub SFDB_label_click_shows_the_database_path()
        Provocar(oAgente.lbTabla, "OnClick", EventArgs.Empty)
        ' The path is built from the DataDirectory that Nueva_Base pointed at the test's own
        ' folder.
        Assert.Equal(IO.Path.Combine(CStr(AppDomain.CurrentDomain.GetData("DataDirectory")), "SFDB.sdf"), oAgente.lbTabla.Text)
    End Sub
End Class
