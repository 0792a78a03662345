''' <summary>The controller's own state, which its user sets around a stop.</summary>
Public Enum Estados
    Incompleto = 1
End Enum

''' <summary>How a start or stop went.</summary>
Public Enum Respuestas
    OK
    Fallo
End Enum

''' <summary>Why the service was restarted.</summary>
Public Enum Motivo
    Pedido
End Enum

''' <summary>
''' Watches and controls one Windows service. Every second its timer runs a restart asked for by
''' do_restart and raises svc_refresh when the status has changed; both come on the timer's thread.
''' </summary>
Public Class SVCCtrl
    Public Event svc_refresh(ByVal xEstado As ServiceProcess.ServiceControllerStatus)
    Public Event svc_control(ByVal xEstado As Respuestas)
    Public Event Ctrl_Estado(ByVal Estado_Anterior As Estados)
    Public Event svc_Restart_Motivo(ByVal Motivo As Motivo)

    Public do_restart As Boolean
    Private oSVC As ServiceProcess.ServiceController
    Private oEstado As Estados
    Private oUltimo As ServiceProcess.ServiceControllerStatus
    Private tmr As Threading.Timer

    Public Sub New(ByVal Servicio As String)
        oSVC = New ServiceProcess.ServiceController(Servicio)
        oUltimo = svc_Estado
        ' The first tick comes one interval from now, after the owner's controls exist.
        tmr = New Threading.Timer(AddressOf Vigilar, Nothing, 1000, 1000)
    End Sub

    ''' <summary>The service's status now, or 0 when it is not installed.</summary>
    Public ReadOnly Property svc_Estado() As ServiceProcess.ServiceControllerStatus
        Get
            Try
                oSVC.Refresh()
                Return oSVC.Status
            Catch ex As InvalidOperationException
                Return 0
            End Try
        End Get
    End Property

    Public ReadOnly Property svc_present() As Boolean
        Get
            Return svc_Estado <> 0
        End Get
    End Property

    Public Property Estado() As Estados
        Get
            Return oEstado
        End Get
        Set(ByVal value As Estados)
            If value = oEstado Then Exit Property
            Dim Estado_Anterior As Estados = oEstado
            oEstado = value
            RaiseEvent Ctrl_Estado(Estado_Anterior)
        End Set
    End Property

    Public Sub Do_Start()
        Controlar(AddressOf oSVC.Start)
    End Sub

    Public Sub Do_Stop()
        Controlar(AddressOf oSVC.Stop)
    End Sub

    Private Sub Controlar(ByVal Accion As Action)
        Try
            Accion()
            RaiseEvent svc_control(Respuestas.OK)
        Catch ex As InvalidOperationException
            RaiseEvent svc_control(Respuestas.Fallo)
        End Try
    End Sub

    Private Sub Vigilar(ByVal state As Object)
        If do_restart Then
            do_restart = False
            Do_Stop()
            Do_Start()
            RaiseEvent svc_Restart_Motivo(Motivo.Pedido)
        End If
        Dim xEstado As ServiceProcess.ServiceControllerStatus = svc_Estado
        If xEstado <> oUltimo Then
            oUltimo = xEstado
            RaiseEvent svc_refresh(xEstado)
        End If
    End Sub
End Class
