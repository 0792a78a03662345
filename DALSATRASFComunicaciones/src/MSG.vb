''' <summary>What a message is about.</summary>
Public Enum MSG_Clase
    MSGC_System
End Enum

''' <summary>Whether a message asks or answers.</summary>
Public Enum Tipo_MSG
    TMSG_Pregunta
    TMSG_Respuesta
End Enum

''' <summary>
''' A message between agents: the host and port it came from, its class and type, and its text.
''' </summary>
Public Class MSG
    Public IP As String
    Public Port As String
    Public Clase As MSG_Clase
    Public Tipo As Tipo_MSG
    Public Mensaje As String
End Class
