''' <summary>
''' The start's login (Start.Anmelden) and the tooltips from the database (clsToolTips). Every
''' test leaves employee 1 ("root") logged in.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Login_finds_the_employee_of_the_user_name_and_fills_Globals()
        Assert.True(Start.Anmelden())
        Assert.Equal(1, Globals.clsmitarbeiter.iMitarbeiternr.Value)
        Assert.Equal("root", Globals.clsmitarbeiter.sTgnummer.Value)
        Assert.Equal("Administrator", Globals.clsmitarbeiter.sName.Value)
        Assert.Equal("/tmp/Themenmanagement", Globals.clsapplication.sTmp_filepath.Value)
        Assert.True(IO.Directory.Exists("/tmp/Themenmanagement"))
        Assert.True(Globals.Spaltendaten.Select("Tabelle = 'Themenuebersicht'").Length > 0)
        ' Role 1 of employee 1 shows the senders.
        Assert.False(New Utils.MySecurity().Check_DataObjectReadonly("Show_Absender"))
    End Sub

    <Fact>
    Public Sub Login_loads_the_rights_of_the_employees_role()
        Try
            ' Employee 2 has role 2, for which the senders are read-only.
            Assert.True(Start.Anmelden("amuster"))
            Assert.Equal(2, Globals.clsmitarbeiter.iMitarbeiternr.Value)
            Assert.True(New Utils.MySecurity().Check_DataObjectReadonly("Show_Absender"))
        Finally
            Assert.True(Start.Anmelden("root"))
        End Try
        Assert.False(New Utils.MySecurity().Check_DataObjectReadonly("Show_Absender"))
    End Sub

    <Fact>
    Public Sub Login_of_an_unknown_name_is_refused()
        Assert.True(Start.Anmelden("root"))
        Assert.False(Start.Anmelden("niemand"))
        Assert.Equal(1, Globals.clsmitarbeiter.iMitarbeiternr.Value)
    End Sub

    <Fact>
    Public Sub Set_ToolTips_puts_the_active_texts_on_the_controls()
        TestDb.Anmelden()
        Using f As New frm_KBParam
            Dim tips As New QUAVAREL.VV.Utils.clsToolTips
            tips.Set_ToolTips(f)
            Assert.Equal("Rolle wählen, deren Parameter angezeigt werden", tips.MyTooltip.GetToolTip(f.LBRolle))
            ' A row of "Allgemein" applies to every form; an inactive row to none.
            Assert.Equal("Schliessen, Neu, Kopieren und Löschen", tips.MyTooltip.GetToolTip(f.ToolStrip1))
            Assert.Equal("", tips.MyTooltip.GetToolTip(f.clbAbsender))

            ' Texts that cannot be loaded leave the form without tooltips.
            Dim geladen = Globals.ToolTipDaten.Tables(0)
            Globals.ToolTipDaten.Tables.Remove(geladen)
            Try
                Dim ohne As New QUAVAREL.VV.Utils.clsToolTips
                TestDb.Ohne_Datenbank(Sub() ohne.Set_ToolTips(f))
                Assert.Equal("", ohne.MyTooltip.GetToolTip(f.LBRolle))
            Finally
                Globals.ToolTipDaten.Tables.Add(geladen)
            End Try
        End Using
    End Sub
End Class
