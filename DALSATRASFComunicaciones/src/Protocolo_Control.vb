''' <summary>
''' Logs every incoming message's IP with the current time, then handles only system-class messages:
''' a question triggers one Responder event per stored system record, and a response is passed on
''' unchanged through Respuesta.
''' </summary>
Public Class Protocolo_Control


#Region "Eventos"
    Public Event Responder(ByVal oMSG As MSG, ByVal Host As String, ByVal Port As String)
    Public Event Respuesta(ByVal oMSG As MSG)
#End Region
#Region "TCP TX-RX"
    Public Sub Recibir(ByVal oMSG As MSG)
        Dim tbHost As New SFDBTableAdapters.RegistroTableAdapter
        tbHost.Insert(oMSG.IP, Now)

        Select Case oMSG.Clase
            Case MSG_Clase.MSGC_System
                RCV_System(oMSG)
        End Select

    End Sub
#End Region
#Region "MSG by Clases"
    Public Sub RCV_System(ByVal oMSG As MSG)
        Dim Host As String = oMSG.IP
        ' CInt throws if Port is not numeric text, before any event is raised.
        Dim Port As Integer = CInt(oMSG.Port)
        Select Case oMSG.Tipo
            Case Tipo_MSG.TMSG_Pregunta
                Dim oRGL_Coll As New MSG_System_Coll
                oRGL_Coll.Leer_Datos()
                For Each MSG_O As MSG_System In oRGL_Coll

                    ' The same message object is reused and overwritten on each pass, so handlers
                    ' that keep it will see later records. An empty collection sends no reply.
                    oMSG.Tipo = Tipo_MSG.TMSG_Respuesta
                    oMSG.Mensaje = MSG_O.Serializar
                    RaiseEvent Responder(oMSG, Host, CStr(Port))
                Next
            Case Tipo_MSG.TMSG_Respuesta
                RaiseEvent Respuesta(oMSG)

        End Select

    End Sub
#End Region

End Class
