<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared set-up of the database tests: logs in through the program's own start, once per run,
''' as the employee whose Tgnummer is "root" (seeded in db/).
''' </summary>
Public Module TestDb
    Private angemeldet As Boolean

    ''' <summary>
    ''' The file in which the xdg-open of the tests notes each file the program asks it to open.
    ''' </summary>
    Public Geoeffnet As String

    Public Sub Anmelden()
        If angemeldet Then Exit Sub
        Oeffner_Umleiten()
        ' An error that the program leaves to Mono's error dialog fails the test instead of waiting.
        AddHandler Application.ThreadException, Sub(sender, e) Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(e.Exception).Throw()
        Assert.True(Start.Anmelden("root"))
        angemeldet = True
    End Sub

    ''' <summary>
    ''' Raises an event of a control as a user's action does, through its protected On... method.
    ''' </summary>
    Public Sub Ausloesen(ByVal ctrl As Control, ByVal methode As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(methode, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctrl, {e})
    End Sub

    ''' <summary>
    ''' The value of a private field of a form or control.
    ''' </summary>
    Public Function Feld(ByVal obj As Object, ByVal name As String) As Object
        Return obj.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(obj)
    End Function

    ''' <summary>
    ''' Runs the action with the program's connection string pointing at a port of this machine
    ''' where no database listens.
    ''' </summary>
    Public Sub Ohne_Datenbank(ByVal aktion As Action)
        Dim verbindung = Globals.sConnectionString
        Globals.sConnectionString = Text.RegularExpressions.Regex.Replace(verbindung, "127\.0\.0\.1,\d+", "127.0.0.1,1") & ";Connect Timeout=1"
        Try
            aktion()
        Finally
            Globals.sConnectionString = verbindung
        End Try
    End Sub

    ''' <summary>
    ''' Puts an xdg-open first in PATH that only notes the files it is given, so no test starts a
    ''' real program.
    ''' </summary>
    Private Sub Oeffner_Umleiten()
        Dim bin = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        Geoeffnet = IO.Path.Combine(bin, "geoeffnet")
        IO.File.WriteAllText(IO.Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & Geoeffnet & """" & vbLf)
        Process.Start("chmod", "+x " & bin & "/xdg-open").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>
    ''' The last file handed to xdg-open since the last call, waiting a moment for the opener.
    ''' </summary>
    Public Function Zuletzt_Geoeffnet() As String
        For i = 1 To 50
            If IO.File.Exists(Geoeffnet) Then
                Dim zeilen = IO.File.ReadAllLines(Geoeffnet)
                IO.File.Delete(Geoeffnet)
                Return zeilen.Last()
            End If
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function
End Module
