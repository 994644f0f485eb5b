''' <summary>The detail panels of frmUebersicht: _Organisationseinheit and _Mitarbeiter.</summary>
Public Class PanelTests
    Implements IDisposable
    Private ReadOnly f As frmUebersicht

    ''' <summary>
    ''' The database must be laid anew and filled before the form is created and shown, because
    ''' showing the form fills the tree from the tables. xUnit builds a new instance for each test,
    ''' so each test starts from the same data and its own form.
    ''' </summary>
    Public Sub New()
        Datenbank_neu()
        Beispieldaten()
        f = New frmUebersicht
        f.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Find matches a node's Name, so this relies on nodes being named like their tags; it searches
    ''' all levels, and if no node matches, indexing the empty result throws.
    ''' </summary>
    Private Sub Waehlen(ByVal tag As String)
        f.TreeStruktur.SelectedNode = f.TreeStruktur.Nodes.Find(tag, True)(0)
    End Sub

    <Fact>
    Public Sub Einheit_waehlen_zeigt_ihre_Daten()
        ' Selecting the node alone switches the panels, showing the unit panel and hiding the
        ' employee panel.
        Waehlen("OE_2")
        Assert.True(f._Organisationseinheit1.Visible)
        Assert.False(f._Mitarbeiter1.Visible)
        Assert.Equal("Informatik", f._Organisationseinheit1.txtBezeichnung.Text)
    End Sub

    <Fact>
    Public Sub Einheit_speichern_schreibt_den_Namen_und_zeigt_ihn_im_Baum()
        Waehlen("OE_2")
        f._Organisationseinheit1.txtBezeichnung.Text = "Informatik und Logistik"
        f._Organisationseinheit1.btnSpeichern.PerformClick()
        Assert.Equal("Informatik und Logistik", Ausfuehren("select bezeichnung from organisationseinheit where organisationseinheitnr = 2"))
        ' Mutierer holds 1, the Mitarbeiternr the start settings load, and saving also sets the
        ' change time.
        Assert.Equal(1, Ausfuehren("select mutierer from organisationseinheit where organisationseinheitnr = 2 and mutiert_am is not null"))
        ' After saving, the tree is filled again and the node with the same key is selected, now
        ' showing the new name.
        Assert.Equal("OE_2", f.TreeStruktur.SelectedNode.Tag)
        Assert.Equal("Informatik und Logistik", f.TreeStruktur.SelectedNode.Text)
    End Sub

    <Fact>
    Public Sub Neue_Einheit_kommt_mit_neuem_Schluessel_unter_die_gewaehlte()
        Waehlen("OE_2")
        ' The menu opens an empty unit panel for a new unit under the selected one.
        f.NeueOrganisationseinheitToolStripMenuItem.PerformClick()
        Assert.Equal("", f._Organisationseinheit1.txtBezeichnung.Text)
        f._Organisationseinheit1.txtBezeichnung.Text = "Support"
        f._Organisationseinheit1.btnSpeichern.PerformClick()
        ' The new key is 3 because Beispieldaten left the unit counter in key_tabelle at 2.
        Assert.Equal(2, Ausfuehren("select parentnr from organisationseinheit where organisationseinheitnr = 3 and bezeichnung = 'Support'"))
        Assert.Equal("OE_3", f.TreeStruktur.SelectedNode.Tag)
        Assert.Equal("OE_2", f.TreeStruktur.SelectedNode.Parent.Tag)
    End Sub

    <Fact>
    Public Sub Mitarbeiter_waehlen_zeigt_seine_Daten()
        Waehlen("MA_2")
        Dim ma As _Mitarbeiter._Mitarbeiter = f._Mitarbeiter1
        Assert.True(ma.Visible)
        Assert.False(f._Organisationseinheit1.Visible)
        Assert.Equal("Aebi", ma.txtName.Text)
        Assert.Equal("Hans", ma.txtVorname.Text)
        ' Type 2 is the mitarbeitertypnr that Mitarbeiter_anlegen writes; the combo shows the name
        ' of that type.
        Assert.Equal(2, ma.cboMitarbeitertyp.SelectedValue)
        Assert.Equal("Temporär", ma.cboMitarbeitertyp.Text)
        Assert.Equal(Monat.AddYears(-1), ma.dtpEintritt.Value.Date)
        ' Austritt was written as DBNull, so the exit picker stays unchecked.
        Assert.False(ma.dtpAustritt.Checked)
    End Sub

    <Fact>
    Public Sub Mitarbeiter_speichern_schreibt_und_Austritt_nimmt_ihn_aus_dem_Monat()
        Waehlen("MA_2")
        f._Mitarbeiter1.txtVorname.Text = "Heidi"
        f._Mitarbeiter1.btnSpeichern.PerformClick()
        Assert.Equal("Heidi", Ausfuehren("select vorname from mitarbeiter where mitarbeiternr = 2 and mutierer = 1 and mutiert_am is not null"))
        Assert.Equal("MA_2", f.TreeStruktur.SelectedNode.Tag)
        ' The node text is name, then first name.
        Assert.Equal("Aebi Heidi", f.TreeStruktur.SelectedNode.Text)
        f._Mitarbeiter1.dtpAustritt.Checked = True
        ' An exit on the last day of the previous month means the employee no longer works in the
        ' shown month, so the refilled tree drops his node.
        f._Mitarbeiter1.dtpAustritt.Value = Monat.AddDays(-1)
        f._Mitarbeiter1.btnSpeichern.PerformClick()
        Assert.Empty(f.TreeStruktur.Nodes.Find("MA_2", True))
    End Sub

    <Fact>
    Public Sub Neuer_Mitarbeiter_kommt_mit_neuem_Schluessel_unter_die_Einheit()
        Waehlen("OE_2")
        f.NeuerMitarbeiterToolStripMenuItem.PerformClick()
        Dim ma As _Mitarbeiter._Mitarbeiter = f._Mitarbeiter1
        Assert.True(ma.Visible)
        Assert.Equal("", ma.txtName.Text)
        ' The entry date defaults to the first of the shown month, and the new key is 5, after the
        ' counter of 4.
        Assert.Equal(Monat, ma.dtpEintritt.Value.Date)
        ma.txtName.Text = "Egli"
        ma.btnSpeichern.PerformClick()
        Assert.Equal(2, Ausfuehren("select organisationseinheitnr from mitarbeiter where mitarbeiternr = 5 and name = 'Egli' and eintritt = @p0", Monat))
        Assert.Equal("MA_5", f.TreeStruktur.SelectedNode.Tag)
        Assert.Equal("OE_2", f.TreeStruktur.SelectedNode.Parent.Tag)
    End Sub
End Class
