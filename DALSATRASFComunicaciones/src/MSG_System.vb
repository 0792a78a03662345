''' <summary>
''' A system that the agent announces: the resource System on the server System_Name, at System_IP,
''' described by System_Descr.
''' </summary>
Public Class MSG_System
    Public System As String
    Public System_Name As String
    Public System_IP As String
    Public System_Descr As String

    ''' <summary>The four fields as one line of text, separated by "|".</summary>
    Public Function Serializar() As String
        Return System_Descr & "|" & System_Name & "|" & System & "|" & System_IP
    End Function
End Class
