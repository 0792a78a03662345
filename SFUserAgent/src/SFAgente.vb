' Runs a tray agent window that shows the current system's message settings, a Servers table and a
' Registro table, and controls the GESSFCTRL Windows service through SVCCtrl. Mostrar loads
' everything from oMSGS and the table adapters and shows the form. Ocultar saves pending table
' edits and hides the form behind the notification icon, which is also what a user close does
' unless DebeCerrar is set. Service state reaches the form through SVCCtrl events and timers.
' While the service is absent, tmr_SVC keeps recreating the controller until it appears.
Imports DALSATRA.SF.Comunicaciones

Public Class SFAgente
    Inherits System.Windows.Forms.Form
    ''----------------------------------------------------
    ''Tipos generales
    Public oMSG As New MSG_System
    Public oMSGS As New MSG_System_Coll
    ''' <summary>
    ''' Gate for FormClosing: while False, a user close only hides the form. btCancelar sets it
    ''' after confirmation so the close goes through.
    ''' </summary>
    Public DebeCerrar As Boolean = False
    Public Iniciando As Boolean = True
    ''' <summary>
    ''' WithEvents means that reassigning this field in tmr_SVC_Tick moves the Handles bindings to
    ''' the new controller.
    ''' </summary>
    Public WithEvents SFSVC As New SVCCtrl("GESSFCTRL")
    Private oSE_TA As New SFDBTableAdapters.ServersTableAdapter
    Private oSE_DT As New SFDB.ServersDataTable
    Private oRE_TA As New SFDBTableAdapters.RegistroTableAdapter
    Private oRE_DT As New SFDB.RegistroDataTable
    Private oCE_TA As New SFDBTableAdapters.ConfigTableAdapter
    Private oCE_DT As New SFDB.ConfigDataTable
    Private oCE_RW As SFDB.ConfigRow

    Private Sub NotifyIcon1_BalloonTipShown(ByVal sender As Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles NotifyIcon1.BalloonTipShown
        ' Filled from whatever oMSG holds at the moment, so after a Grabar or a reload the balloon
        ' reflects the current system.
        NotifyIcon1.BalloonTipTitle = "Sistema: " & oMSG.System_Descr
        NotifyIcon1.BalloonTipText = "Sistema: " & oMSG.System_Descr & vbCrLf & _
                                     "Servidor: " & oMSG.System_Name & vbCrLf & _
                                     "Recurso: " & oMSG.System & vbCrLf & _
                                     "IP: " & oMSG.System_IP & vbCrLf

    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, _
                                             ByVal e As System.Windows.Forms.MouseEventArgs) _
                                             Handles NotifyIcon1.MouseDoubleClick
        Mostrar()
    End Sub

    ''' <summary>
    ''' GetChanges returns Nothing when a table has no edits, so no Update is sent. Servers are
    ''' saved before Registro. Saved edits are accepted, so that the next save does not send them
    ''' again.
    ''' </summary>
    Public Sub Actualizar_Tablas()
        Dim lctTB As System.Data.DataTable
        lctTB = oSE_DT.GetChanges
        If Not lctTB Is Nothing Then
            oSE_TA.Update(lctTB)
            oSE_DT.AcceptChanges()
        End If

        lctTB = oRE_DT.GetChanges
        If Not lctTB Is Nothing Then
            oRE_TA.Update(lctTB)
            oRE_DT.AcceptChanges()
        End If
    End Sub

    Private Sub SFAgente_FormClosing(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                     Handles Me.FormClosing
        ' Edits are saved on every close attempt, including the ones cancelled below. The save in
        ' Ocultar then finds nothing left to send.
        Actualizar_Tablas()

        ' Only a user close is turned into a hide, so closes with any other CloseReason still end
        ' the form.
        If e.CloseReason = CloseReason.UserClosing And Not DebeCerrar Then
            e.Cancel = True
            Ocultar()
        End If
    End Sub

    Private Sub Cargar_Servers()
        ''Servers
        ' Bound anew on each load: Mono's grid, with its new-row line, loses the last row when
        ' the table under it is cleared and refilled.
        dgServers.DataSource = Nothing
        oSE_TA.Fill(oSE_DT)
        dgServers.DataSource = oSE_DT
        Dim oCol As DataGridViewColumn
        For Each oCol In dgServers.Columns
            ' Each column is first reset to a fixed width. DESCRIPCION is then the only column
            ' that stretches to take the remaining width, and ID is kept in the table but hidden.
            oCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            Select Case oCol.Name.ToUpper
                Case "SERVER"
                    oCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    oCol.Width = 100
                Case "IP"
                    oCol.Width = 100
                Case "SYSTEM"
                    oCol.Width = 100
                Case "DESCRIPCION"
                    oCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    oCol.Width = 300
                Case "ID"
                    oCol.Visible = False
            End Select
        Next
    End Sub

    Private Sub Cargar_Config()
        ''Config
        oCE_TA.Fill(oCE_DT)
        ' With an empty Config table, oCE_RW is not assigned and keeps its previous value, which
        ' is Nothing on the first load.
        If oCE_DT.Rows.Count > 0 Then
            oCE_RW = oCE_DT.Rows(0)
        End If
    End Sub
    Private Sub Cargar_Registro()
        ''Registro
        oRE_TA.Fill(oRE_DT)
        dgRegistro.DataSource = oRE_DT
        Dim oCol As DataGridViewColumn
        For Each oCol In dgRegistro.Columns
            oCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            Select Case oCol.Name.ToUpper
                Case "EQUIPO"
                    oCol.Width = 100
                Case "FECHA"
                    ' FECHA takes the leftover width; EQUIPO stays at 100 pixels.
                    oCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    oCol.Width = 100
                Case "ID"
                    oCol.Visible = False
            End Select
        Next
    End Sub

    Private Sub SFAgente_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Mostrar loads the data and shows the form, and Ocultar hides it straight away so the
        ' agent starts in the tray. tmr_Init hides it once more on its first tick, after the show
        ' that raised Load has finished.
        Iniciando = False

        Mostrar()
        Ocultar()
        tmr_Init.Enabled = True
    End Sub

    Public Sub Actualizar_Estado(ByVal xEstado As ServiceProcess.ServiceControllerStatus)
        If SFSVC.svc_present Then
            ' The enum is tested as a number, so a status value of zero is shown as "No Instalado"
            ' just like a missing service.
            If xEstado Then
                EST_SVC.Text = xEstado.ToString
            Else
                EST_SVC.Text = "No Instalado"
            End If
        Else
            EST_SVC.Text = "No Instalado"
        End If
    End Sub

    Public Sub Mostrar()
        Actualizar_Estado(SFSVC.svc_Estado)
        ' The install button and the polling timer are active only while the service is missing.
        ' Start and Stop are enabled only when it is present.
        btInstalar.Visible = Not SFSVC.svc_present
        btSVC_Start.Enabled = SFSVC.svc_present
        btSVC_STOP.Enabled = SFSVC.svc_present
        tmr_SVC.Enabled = Not SFSVC.svc_present

        oMSGS.Leer_Datos()
        ' Takes the first entry read by Leer_Datos, so the collection must hold at least one item
        ' after reading.
        oMSG = oMSGS(0)
        Mostrar_MSG()

        Cargar_Servers()
        Cargar_Registro()
        Cargar_Config()

        Me.Show()
    End Sub

    Public Sub Mostrar_MSG()

        ' NotifyIcon.Text accepts at most 63 characters, so longer names are cut to fit.
        NotifyIcon1.Text = Strings.Left("SF - " & oMSG.System_Descr & ": \\" & oMSG.System_Name & "\" & oMSG.System, 63)

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs)

    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) _
                           Handles btOK.Click

        Grabar()
        Ocultar()
    End Sub

    Public Sub Grabar()
        oMSGS.Grabar_Datos()
        Mostrar_MSG()
    End Sub

    Public Sub Ocultar()
        ' The icon is made visible before hiding, so the agent can still be reached by
        ' double-clicking it.
        NotifyIcon1.Visible = True
        Actualizar_Tablas()
        Me.Hide()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs)

        Ocultar()
    End Sub


#Region "Thread functions"

    Delegate Sub SetLBCallback(ByVal Motivo As Motivo)
    Delegate Sub SetTextCallback(ByVal text As String, ByRef oCtrl As TextBox)
    Delegate Sub SetEnabledCallback(ByVal Enabled As Boolean, ByRef oCtrl As Button)

    Private Sub SetLB(ByVal Motivo As Motivo)

        ' From another thread, the call is re-sent to the form's thread through Invoke, which
        ' blocks until it has run there.
        If EST_SVC.InvokeRequired Then
            Dim d As New SetLBCallback(AddressOf SetLB)
            Me.Invoke(d, New Object() {Motivo})
        Else
        End If

    End Sub

    Private Sub SetText(ByVal text As String, ByRef oCtrl As TextBox)

        If EST_SVC.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.Invoke(d, New Object() {text, oCtrl})
        Else
            ' A text of "0", ignoring spaces, leaves the control's current text unchanged.
            If text.Trim = "0" Then
            Else
                oCtrl.Text = text
            End If
        End If

    End Sub

    Private Sub SetEnabled(ByVal Enabled As Boolean, ByRef oCtrl As Button)

        If EST_SVC.InvokeRequired Then
            Dim d As New SetEnabledCallback(AddressOf SetEnabled)
            Me.Invoke(d, New Object() {Enabled, oCtrl})
        Else
            oCtrl.Enabled = Enabled
        End If
    End Sub
#End Region

    Private Sub SFSVC_Ctrl_Estado(ByVal Estado_Anterior As Estados) Handles SFSVC.Ctrl_Estado

    End Sub

    Private Sub SFSVC_svc_control(ByVal xEstado As Respuestas) Handles SFSVC.svc_control

    End Sub

    Private Sub GMRefresh(ByVal xEstado As System.ServiceProcess.ServiceControllerStatus) Handles SFSVC.svc_refresh

        ' Reads the controller's current state and does not use the event argument. A missing
        ' service gives "No Instalado", which matches neither comparison below, so both buttons
        ' are disabled.
        Dim SRV_State As String = If(SFSVC.svc_present, SFSVC.svc_Estado.ToString, "No Instalado")


        SetText(SRV_State, EST_SVC)
        ' Example: with the state "Running", Start is disabled and Stop is enabled. With
        ' "Stopped", it is the other way round. Any other state disables both.
        SetEnabled(SRV_State = ServiceProcess.ServiceControllerStatus.Stopped.ToString, btSVC_Start)
        SetEnabled(SRV_State = ServiceProcess.ServiceControllerStatus.Running.ToString, btSVC_STOP)
    End Sub
    Private Sub GMRestart(ByVal Motivo As Motivo) Handles SFSVC.svc_Restart_Motivo
        SetLB(Motivo)
    End Sub
    Private Sub tmRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmRefresh.Tick
        Actualizar_Estado(SFSVC.svc_Estado)
    End Sub

    Private Sub btSVC_Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSVC_Start.Click
        SFSVC.Do_Start()
    End Sub

    Private Sub btSVC_STOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSVC_STOP.Click
        ' The controller's Estado is set to Incompleto before the stop request is issued.
        SFSVC.Estado = Estados.Incompleto
        SFSVC.Do_Stop()
    End Sub

    Private Sub btSVC_Restart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SFSVC.do_restart = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancelar.Click
        ' Any answer other than Yes keeps the agent running, and DebeCerrar stays False.
        If MsgBox("¿Realmente desea cerrar el agente?", vbQuestion + vbYesNo) <> vbYes Then Exit Sub
        DebeCerrar = True
        Me.Close()

    End Sub


    Private Sub tmr_SVC_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_SVC.Tick
        ' The timer is switched off while the controller is rebuilt, and it is switched back on at
        ' the end only if the service is still not found.
        tmr_SVC.Enabled = False
        SFSVC = New SVCCtrl("GESSFCTRL")
        Actualizar_Estado(SFSVC.svc_Estado)
        btInstalar.Visible = Not SFSVC.svc_present
        btSVC_Start.Enabled = SFSVC.svc_present
        btSVC_STOP.Enabled = SFSVC.svc_present
        tmr_SVC.Enabled = Not SFSVC.svc_present
    End Sub

    Private Sub btInstalar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btInstalar.Click
        MsgBox("Por ahora el servicio solo se instala usando el instalador.")
    End Sub

    Private Sub tmr_Init_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Init.Tick
        ' Runs once, because the timer disables itself before hiding the form.
        tmr_Init.Enabled = False
        Ocultar()

    End Sub

    Private Sub btConfiguracion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfiguracion.Click
        Dim mConfig As New Configuracion
        mConfig.ShowDialog(Me)
        ' Config is reloaded after the modal dialog returns, so oCE_RW reflects what the database
        ' holds at that point.
        Cargar_Config()
    End Sub

    Private Sub lbTabla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbTabla.Click
        ' Clicking the label replaces its caption with the database path reported by oMSGS.
        lbTabla.Text = oMSGS.Database_Path
    End Sub

    Private Sub dgServers_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgServers.CellContentClick

    End Sub


End Class
