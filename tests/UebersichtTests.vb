''' <summary>The start and the overview's tree (frmUebersicht, clsUebersicht).</summary>
Public Class UebersichtTests
    ''' <summary>
    ''' No form field here; each test makes its own form, mostly in Using, so it is disposed even
    ''' when an assert fails.
    ''' </summary>
    Public Sub New()
        Datenbank_neu()
        Beispieldaten()
    End Sub

    <Fact>
    Public Sub Start_liest_Einstellungen_und_Load_fuellt_den_Baum()
        ' Closing the shared connection lets the start's loading run again, and the test checks
        ' the connection string and user number it sets.
        conn.Close()
        Einstellungen_laden()
        Assert.Equal("Host=localhost;Username=kpi;Password=kpi;Database=kpi", sConnectionString)
        Assert.Equal(1, Mitarbeiternr)
        Using f As New frmUebersicht
            f.Show()
            Assert.Equal("Führungslisten", f.Text)
            ' The label shows the first of the month with no leading zero on the month, so month 3
            ' gives 01.3. followed by the year.
            Assert.Equal("01." & Today.Month & "." & Today.Year, f.ToolStripLabelper.Text)
            Assert.Equal("Geschäftsleitung", f.TreeStruktur.Nodes(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub Datei_Schliessen_schliesst_das_Fenster()
        ' No Using block here, because the close command itself must dispose the form.
        Dim f As New frmUebersicht
        f.Show()
        f.SchliessenToolStripMenuItem.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub Baum_zeigt_Einheiten_verschachtelt_mit_den_Mitarbeitern_des_Monats()
        Using f As New frmUebersicht
            f.Show()
            Dim oberste As TreeNode = f.TreeStruktur.Nodes(0)
            ' Unit 1 is the only top-level node; unit 2 hangs under it.
            Assert.Equal({"OE_1"}, Tags(f.TreeStruktur.Nodes))
            Assert.Same(oberste, f.TreeStruktur.SelectedNode)
            Assert.True(oberste.IsExpanded)
            ' Brun enters next month, Cina left last month; Dubs enters on the last day and leaves on the first.
            Assert.Equal({"OE_2", "MA_4"}, Tags(oberste.Nodes))
            ' Cina, who left last month, is missing under unit 2.
            Assert.Equal({"MA_2"}, Tags(oberste.Nodes(0).Nodes))
            ' Image index 0 marks a unit and 1 an employee.
            Assert.Equal(0, oberste.Nodes(0).ImageIndex)
            Assert.Equal("Dubs Hans", oberste.Nodes(1).Text)
            Assert.Equal(1, oberste.Nodes(1).ImageIndex)
        End Using
    End Sub

    <Fact>
    Public Sub Vor_und_Zurueck_zeigen_den_Nachbarmonat()
        Using f As New frmUebersicht
            f.Show()
            ' In the next month, Brun has entered, and Dubs, who left on the first of this month,
            ' is gone.
            f.TSBtnNext.PerformClick()
            Assert.Equal(Monat.AddMonths(1), CDate(f.ToolStripLabelper.Text))
            Assert.Equal({"OE_2", "MA_1"}, Tags(f.TreeStruktur.Nodes(0).Nodes))
            f.TSBtnPrevious.PerformClick()
            f.TSBtnPrevious.PerformClick()
            ' Two steps back from the next month reach the previous month, where Cina still counts
            ' because she left on its last day.
            Assert.Equal(Monat.AddMonths(-1), CDate(f.ToolStripLabelper.Text))
            Assert.Equal({"MA_2", "MA_3"}, Tags(f.TreeStruktur.Nodes(0).Nodes(0).Nodes))
            ' A refresh that fails once puts a new tree in the old one's place.
            Dim alt As TreeView = f.TreeStruktur
            ' Any selection now throws, so the refresh of the next click fails.
            AddHandler alt.AfterSelect, Sub() Throw New InvalidOperationException()
            f.TSBtnNext.PerformClick()
            Assert.True(alt.IsDisposed)
            ' The old tree is gone from the panel, and the new one alone takes its place with the
            ' same context menu.
            Assert.Equal({f.TreeStruktur}, f.SplitContainer1.Panel1.Controls.Cast(Of Control)())
            Assert.Same(f.ctxMenuStruktur, f.TreeStruktur.ContextMenuStrip)
            ' The new tree shows the current month again, one step on from the previous one.
            Assert.Equal({"OE_2", "MA_4"}, Tags(f.TreeStruktur.Nodes(0).Nodes))
        End Using
    End Sub

    <Fact>
    Public Sub Nach_dem_Speichern_ist_der_Knoten_gewaehlt_auch_bei_gleichem_Schluessel()
        Using f As New frmUebersicht
            f.Show()
            ' The saved events reach the form through the shared handler that Datenbank_neu
            ' renews, and the form selects the node with the given key.
            Generic_Event_Handler.Raise_Mitarbeiter_Saved("MA_2")
            Assert.Equal("MA_2", f.TreeStruktur.SelectedNode.Tag)
            Generic_Event_Handler.Raise_Organisationseinheit_Saved("OE_2")
            Assert.Equal("OE_2", f.TreeStruktur.SelectedNode.Tag)
        End Using
    End Sub

    <Fact>
    Public Sub Kontextmenue_bietet_Neues_nur_auf_Einheiten()
        Using f As New frmUebersicht
            f.Show()
            ' This is Dubs, an employee node, so nothing new may be created under it.
            f.TreeStruktur.SelectedNode = f.TreeStruktur.Nodes(0).Nodes(1)
            f.ctxMenuStruktur.Show(f.TreeStruktur, 0, 0)
            Assert.False(f.NeueOrganisationseinheitToolStripMenuItem.Enabled)
            Assert.False(f.NeuerMitarbeiterToolStripMenuItem.Enabled)
            f.ctxMenuStruktur.Close()
            ' This is unit 2, under which new units and employees may be created.
            f.TreeStruktur.SelectedNode = f.TreeStruktur.Nodes(0).Nodes(0)
            f.ctxMenuStruktur.Show(f.TreeStruktur, 0, 0)
            Assert.True(f.NeueOrganisationseinheitToolStripMenuItem.Enabled)
            Assert.True(f.NeuerMitarbeiterToolStripMenuItem.Enabled)
            f.ctxMenuStruktur.Close()
        End Using
        ' With no units the tree starts empty, and the menu offers nothing.
        Ausfuehren("delete from organisationseinheit")
        Using f As New frmUebersicht
            f.Show()
            ' With no units in the table, the tree has no nodes at all.
            Assert.Empty(f.TreeStruktur.Nodes)
            f.ctxMenuStruktur.Show(f.TreeStruktur, 0, 0)
            Assert.False(f.NeueOrganisationseinheitToolStripMenuItem.Enabled)
            f.ctxMenuStruktur.Close()
        End Using
    End Sub
End Class
