<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared set-up of the database tests: logs in through the program's own start, once per run,
''' as the employee whose Tgnummer is "root" (seeded in db/).
''' </summary>
Public Module TestDb
    Private angemeldet As Boolean

    Public Sub Anmelden()
        If angemeldet Then Exit Sub
        Assert.True(Start.Anmelden("root"))
        angemeldet = True
    End Sub
End Module
