Imports System.Reflection

' The tests share one database folder and one stand-in service, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests share: a database of their own, the stand-in service, and the forms' events.</summary>
Module Ayuda
    Public ReadOnly Servicio As String = IO.Path.Combine(IO.Path.GetTempPath(), "services", "GESSFCTRL")

    ''' <summary>
    ''' Makes a new SFDB from the shipped schema, as the agent's build does, in a folder of its own,
    ''' points |DataDirectory| at it and adds the servers given as Server, System, IP, Descripcion.
    ''' </summary>
    Public Function Nueva_Base(ByVal ParamArray Servers()() As String) As String
        Dim lcDir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(lcDir)
        Dim lcDB As String = IO.Path.Combine(lcDir, "SFDB.sdf")
        Process.Start(New ProcessStartInfo("sqlite3", """" & lcDB & """ "".read SFDB.sql""") With {
            .UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}).WaitForExit()
        AppDomain.CurrentDomain.SetData("DataDirectory", lcDir)
        Dim oTA As New SFDBTableAdapters.ServersTableAdapter
        For Each oServer As String() In Servers
            oTA.Insert(oServer(0), oServer(1), oServer(2), oServer(3))
        Next
        Return lcDB
    End Function

    ''' <summary>Installs the stand-in GESSFCTRL service with the status given, or removes it for Nothing.</summary>
    Public Sub Instalar_Servicio(ByVal Estado As String)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Servicio))
        If Estado Is Nothing Then
            IO.File.Delete(Servicio)
        Else
            IO.File.WriteAllText(Servicio, Estado)
        End If
    End Sub

    ''' <summary>Runs the form's messages until the condition holds, for five seconds at most.</summary>
    Public Function Esperar(ByVal Condicion As Func(Of Boolean)) As Boolean
        Dim Limite As Date = Date.Now.AddSeconds(5)
        Do Until Condicion() OrElse Date.Now > Limite
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return Condicion()
    End Function

    ''' <summary>Starts the agent as the program does: the main form is shown, then hides to the tray.</summary>
    Public Function Iniciar_Agente() As SF_UserAgent.SFAgente
        Dim oAgente As New SF_UserAgent.SFAgente
        oAgente.Show()
        Esperar(Function() Not oAgente.Visible)
        Return oAgente
    End Function

    ''' <summary>Closes the agent for good; its service controller's events no longer reach it.</summary>
    Public Sub Cerrar(ByVal oAgente As SF_UserAgent.SFAgente)
        oAgente.SFSVC = Nothing
        oAgente.DebeCerrar = True
        oAgente.Close()
        Esperar(Function() oAgente.IsDisposed)
        ' Mono's tray icon shows itself again while it is disposed and is left to a finalizer, which
        ' fails once the display is gone and would stop the test run; turned off, it leaves nothing.
        oAgente.NotifyIcon1.Visible = False
    End Sub

    ''' <summary>Raises a component's protected event method, as a user's click or the tray does.</summary>
    Public Sub Provocar(ByVal Origen As Object, ByVal Metodo As String, ByVal e As EventArgs)
        Origen.GetType().GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(Origen, {e})
    End Sub

    ''' <summary>Answers the next message box with the button whose text is given; the timer stops then.</summary>
    Public Function Responder_MsgBox(ByVal Boton As String) As Timer
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms
                                        For Each oBoton As Button In oForm.Controls.OfType(Of Button)()
                                            If oBoton.Text = Boton AndAlso oForm.Modal Then
                                                oTimer.Stop()
                                                oBoton.PerformClick()
                                                Exit Sub
                                            End If
                                        Next
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function
End Module
