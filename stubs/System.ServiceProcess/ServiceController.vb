' Stand-in for the Windows service control manager, which these machines lack. A service is
' installed when a file named after it stands in the folder "services" of the temp folder
' (/tmp/services/GESSFCTRL); the file holds its status, so every ServiceController and every
' process sees what Start and Stop did. Start and Stop take effect at once.

Public Enum ServiceControllerStatus
    Stopped = 1
    StartPending = 2
    StopPending = 3
    Running = 4
End Enum

Public Class ServiceController
    Private ReadOnly _name As String
    Private ReadOnly _file As String

    Public Sub New(ByVal name As String)
        _name = name
        _file = IO.Path.Combine(IO.Path.GetTempPath(), "services", name)
    End Sub

    ''' <summary>The status in the service's file; as on Windows, a missing service throws.</summary>
    Public ReadOnly Property Status() As ServiceControllerStatus
        Get
            If Not IO.File.Exists(_file) Then
                Throw New InvalidOperationException("Service " & _name & " was not found on computer '.'.")
            End If
            Return CType([Enum].Parse(GetType(ServiceControllerStatus), IO.File.ReadAllText(_file).Trim), ServiceControllerStatus)
        End Get
    End Property

    ''' <summary>Status reads the file each time, so there is nothing cached to refresh.</summary>
    Public Sub Refresh()
    End Sub

    Public Sub Start()
        Cambiar(ServiceControllerStatus.Stopped, ServiceControllerStatus.Running)
    End Sub

    Public Sub [Stop]()
        Cambiar(ServiceControllerStatus.Running, ServiceControllerStatus.Stopped)
    End Sub

    ''' <summary>As on Windows, a service is started only when stopped and stopped only when running.</summary>
    Private Sub Cambiar(ByVal Desde As ServiceControllerStatus, ByVal Hasta As ServiceControllerStatus)
        If Status <> Desde Then
            Throw New InvalidOperationException("Service " & _name & " is " & Status.ToString & ".")
        End If
        IO.File.WriteAllText(_file, Hasta.ToString)
    End Sub
End Class
