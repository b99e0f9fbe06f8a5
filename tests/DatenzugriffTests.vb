Imports Themenmanagement.DB

''' <summary>
''' The data-access core against MariaDB behind the SQL Server stand-in.
''' </summary>
Public Class DatenzugriffTests

    <Fact>
    Public Sub Get_dbkey_hands_out_increasing_numbers_per_name()
        TestDb.Anmelden()
        Dim k As New clsMyKey_Tabelle
        k.cpMainConnectionProvider = Globals.conn
        ' A fresh GUID name for each run. The test assumes no start value for it and checks only
        ' steps of one from the first number handed out.
        Dim name = "Test_" & Guid.NewGuid().ToString("N")
        Dim erster = k.get_dbkey(name)
        Assert.Equal(erster + 1, k.get_dbkey(name))
        ' A second name starts its own count at 1 and leaves the first name's counter alone, as
        ' the next assertion shows.
        Assert.Equal(1L, k.get_dbkey(name & "_b"))
        Assert.Equal(erster + 2, k.get_dbkey(name))
        k.Dispose()
    End Sub

    <Fact>
    Public Sub Get_Mutierer_names_a_known_employee_and_braces_an_unknown_one()
        TestDb.Anmelden()
        Dim kb As New clsKB
        Assert.Equal("Muster Anna, amuster", kb.Get_Mutierer(2))
        ' Employee 2 comes out as surname, first name and login; a number with no employee comes
        ' back as itself in braces.
        Assert.Equal("{999}", kb.Get_Mutierer(999))
    End Sub

    <Fact>
    Public Sub Stammdaten_are_ordered_as_asked_and_committees_filtered_by_type()
        TestDb.Anmelden()
        Dim s As New clsStammdaten
        Dim dt = s.Get_Stammdaten("KB_Parameter", "Bezeichnung")
        Dim namen = dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Bezeichnung"))).ToList()
        Assert.True(namen.Count >= 4)
        ' The returned order must equal an ordinal sort of the same names, so the second argument
        ' of Get_Stammdaten sets the sort column.
        Assert.Equal(namen.OrderBy(Function(n) n, StringComparer.Ordinal).ToList(), namen)
        Dim g = s.Get_Gremium(1, 1)
        Assert.Equal({"Geschäftsleitung", "Verwaltungsrat"}, g.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Bezeichnung"))).ToArray())
        Assert.Equal(1, s.Get_Gremium(1, 2).Rows.Count)
    End Sub
End Class
