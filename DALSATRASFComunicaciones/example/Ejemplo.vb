''' <summary>
''' Example of DALSATRA.SF.Comunicaciones: Protocolo_Control gets a System question from a host and
''' port, answers it once per system in SFDB's Servers table, then gets an answer and hands it on.
''' </summary>
Module Ejemplo
    WithEvents oProtocolo As New Protocolo_Control

    Sub Main()
        oProtocolo.Recibir(New MSG With {.IP = "127.0.0.1", .Port = "5001", .Clase = MSG_Clase.MSGC_System, .Tipo = Tipo_MSG.TMSG_Pregunta})
        oProtocolo.Recibir(New MSG With {.IP = "127.0.0.2", .Port = "5001", .Clase = MSG_Clase.MSGC_System, .Tipo = Tipo_MSG.TMSG_Respuesta, .Mensaje = "Contable|SRV02|ERP|127.0.0.2"})
    End Sub

    Private Sub oProtocolo_Responder(ByVal oMSG As MSG, ByVal Host As String, ByVal Port As String) Handles oProtocolo.Responder
        Console.WriteLine("Responder a " & Host & ":" & Port & ": " & oMSG.Mensaje)
    End Sub

    Private Sub oProtocolo_Respuesta(ByVal oMSG As MSG) Handles oProtocolo.Respuesta
        Console.WriteLine("Respuesta de " & oMSG.IP & ": " & oMSG.Mensaje)
    End Sub
End Module
