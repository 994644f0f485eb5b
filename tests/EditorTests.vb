Imports System.Reflection
Imports C1.Win.C1TrueDBGrid

''' <summary>The table editor frmDomainEditor, opened as the Stammdaten menu opens it.</summary>
Public Class EditorTests
    Implements IDisposable
    ''' <summary>
    ''' The overview whose Stammdaten menu items open the editors that these tests drive.
    ''' </summary>
    Private ReadOnly uebersicht As frmUebersicht

    ''' <summary>
    ''' Every test gets a fresh database with one Jahrestabelle row, key 1, whose counter in
    ''' key_tabelle stands at 1, so the next key drawn for it is 2.
    ''' </summary>
    Public Sub New()
        Datenbank_neu()
        Ausfuehren("insert into jahrestabelle (jahrestabellenr, jahr, monat, plantage, faktornr) values (1, 2026, 1, 0, 1)")
        Ausfuehren("insert into key_tabelle values ('Jahrestabelle', 1)")
        uebersicht = New frmUebersicht
        uebersicht.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        uebersicht.Dispose()
    End Sub

    ''' <summary>
    ''' The new editor is taken as the last open frmDomainEditor, which holds because each click
    ''' opens a fresh one.
    ''' </summary>
    Private Function Oeffnen(ByVal menu As ToolStripMenuItem) As frmDomainEditor
        menu.PerformClick()
        Return Application.OpenForms.OfType(Of frmDomainEditor).Last()
    End Function

    ''' <summary>
    ''' grid is typed DataGridView, so Columns here is the base collection, looked up by column
    ''' name. EndEdit reaches the wrapper's OnCellEndEdit, which raises AfterColUpdate and commits
    ''' the row. A row index one past the stored rows is the grid's new row, so typing there adds a
    ''' row.
    ''' </summary>
    Private Sub Eingeben(ByVal editor As frmDomainEditor, ByVal zeile As Integer, ByVal feld As String, ByVal text As String)
        Dim grid As DataGridView = editor.C1Daten
        grid.CurrentCell = grid.Rows(zeile).Cells(grid.Columns(feld).Index)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        grid.EndEdit()
    End Sub

    <Fact>
    Public Sub Stammdaten_oeffnen_den_Editor_mit_allen_Zeilen_und_Spaltentiteln()
        Dim faktoren As frmDomainEditor = Oeffnen(uebersicht.FaktorenToolStripMenuItem)
        ' Row counts include the empty new row at the bottom, hence one stored row gives 1 + 1.
        Assert.Equal(1 + 1, faktoren.C1Daten.Rows.Count)
        Assert.Equal("Faktor produktive Tage", faktoren.C1Daten.Columns("faktor_prod_tage").Caption)
        ' The Jahrestabelle menu shows only in the editor for that table.
        Assert.False(faktoren.JahrestabelleToolStripMenuItem.Available)
        Dim typen As frmDomainEditor = Oeffnen(uebersicht.MitarbeitertypToolStripMenuItem)
        Assert.Equal(2 + 1, typen.C1Daten.Rows.Count)
        Assert.Equal("Bezeichnung", typen.C1Daten.Columns("bezeichnung").Caption)
        Dim jahre As frmDomainEditor = Oeffnen(uebersicht.JahrestabelleToolStripMenuItem)
        Assert.Equal("Arbeitstage", jahre.C1Daten.Columns("arbeitstage").Caption)
        Assert.True(jahre.JahrestabelleToolStripMenuItem.Available)
        faktoren.Close()
        typen.Close()
        jahre.Close()
    End Sub

    <Fact>
    Public Sub Bearbeiten_stempelt_neue_Zeile_bekommt_Schluessel_und_Speichern_schreibt()
        Dim typen As frmDomainEditor = Oeffnen(uebersicht.MitarbeitertypToolStripMenuItem)
        ' Row 0 is the first stored type, and row 2 is the new row after the two stored ones.
        ' Saving stamps the edited row with mutierer and a recent mutiert_am, and gives the new
        ' row key 3 together with mandantnr 1, aktiv and erstellt_am.
        Eingeben(typen, 0, "bezeichnung", "Fest")
        Eingeben(typen, 2, "bezeichnung", "Lernende")
        typen.TSBtnSave.PerformClick()
        Assert.Equal(1, Ausfuehren("select mutierer from mitarbeitertyp where mitarbeitertypnr = 1 and bezeichnung = 'Fest' and mutiert_am > now() - interval '1 minute'"))
        Assert.Equal(1, Ausfuehren("select mandantnr from mitarbeitertyp where mitarbeitertypnr = 3 and bezeichnung = 'Lernende' and aktiv and erstellt_am is not null"))
        typen.Close()
    End Sub

    <Fact>
    Public Sub Speichern_von_Spalten_und_Tooltip_leert_ihren_Cache()
        ' Reading a tip and opening Faktoren first fills both caches. The tip and the caption can
        ' only show "Neu" afterwards if saving Spalten and Tooltip emptied those caches.
        Dim tip As New _KPI.Utils.Tabellenspalte With {.Tabelle = "Faktoren", .Feld = "faktor_prod_tage"}
        tip.getspalte()
        Oeffnen(uebersicht.FaktorenToolStripMenuItem).Close()
        For Each tabelle As String In {"Spalten", "Tooltip"}
            Dim editor As New frmDomainEditor(tabelle)
            editor.Show()
            If tabelle = "Spalten" Then Eingeben(editor, 2, "spaltentitel", "Neu") Else Eingeben(editor, 0, "tiptext", "Neu")
            editor.TSBtnSave.PerformClick()
            editor.Close()
        Next
        tip.getspalte()
        Assert.Equal("Neu", tip.TipText)
        Dim faktoren As frmDomainEditor = Oeffnen(uebersicht.FaktorenToolStripMenuItem)
        Assert.Equal("Neu", faktoren.C1Daten.Columns("faktor_prod_tage").Caption)
        faktoren.Close()
    End Sub

    <Fact>
    Public Sub Jahrestabelle_rechnet_Arbeitstage_aus_Plantage_und_Faktor()
        Dim jahre As frmDomainEditor = Oeffnen(uebersicht.JahrestabelleToolStripMenuItem)
        ' Plantage 20 gives 18 working days for the first row. The new row gives 9 from 10 with
        ' the same faktornr, the same ratio in both cases.
        Eingeben(jahre, 0, "plantage", "20")
        Assert.Equal(18D, CDec(jahre.C1Daten.Columns("Arbeitstage").Value))
        ' A new row: Plantage and Faktornr are unset until entered.
        Eingeben(jahre, 1, "jahr", "2027")
        Eingeben(jahre, 1, "plantage", "10")
        Eingeben(jahre, 1, "faktornr", "1")
        Assert.Equal(9D, CDec(jahre.C1Daten.Columns("Arbeitstage").Value))
        jahre.TSBtnSave.PerformClick()
        jahre.Close()
    End Sub

    <Fact>
    Public Sub Einträge_generieren_weist_Ungueltiges_ab_und_legt_zwoelf_Monate_an()
        Dim jahre As frmDomainEditor = Oeffnen(uebersicht.JahrestabelleToolStripMenuItem)
        Dim meldung As String = Nothing
        ' The outer handler answers the input box with "zwanzig" and queues an inner one for the
        ' message that follows. That inner handler reads the message text through reflection and
        ' confirms it.
        Dialog_beantworten(Sub(eingabe)
                               Dialog_beantworten(Sub(m)
                                                      meldung = m.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m)
                                                      m.DialogResult = DialogResult.OK
                                                  End Sub)
                               eingabe.Controls.OfType(Of TextBox).First().Text = "zwanzig"
                               eingabe.DialogResult = DialogResult.OK
                           End Sub)
        jahre.EinträgeFürJahrGenerierenToolStripMenuItem.PerformClick()
        Assert.Contains("'zwanzig' ist ungültig", meldung)
        ' The invalid year adds no rows: still one stored row plus the new row.
        Assert.Equal(1 + 1, jahre.C1Daten.Rows.Count)
        Dialog_beantworten(Sub(eingabe)
                               eingabe.Controls.OfType(Of TextBox).First().Text = "2027"
                               eingabe.DialogResult = DialogResult.OK
                           End Sub)
        jahre.EinträgeFürJahrGenerierenToolStripMenuItem.PerformClick()
        jahre.TSBtnSave.PerformClick()
        ' The valid year yields one row for each month 1 to 12, each with faktornr 1, once saved.
        Assert.Equal(12L, Ausfuehren("select count(distinct monat) from jahrestabelle where jahr = 2027 and faktornr = 1 and monat between 1 and 12"))
        jahre.Close()
    End Sub

    <Fact>
    Public Sub Schliessen_mit_Aenderungen_fragt_Ja_speichert_Nein_verwirft_Abbrechen_bleibt()
        Dim typen As frmDomainEditor = Oeffnen(uebersicht.MitarbeitertypToolStripMenuItem)
        Eingeben(typen, 0, "bezeichnung", "Ja")
        ' Cancel keeps the form open. Yes saves and closes. No closes without saving, so the
        ' stored name stays "Ja".
        Dialog_beantworten(Sub(frage) frage.DialogResult = DialogResult.Cancel)
        typen.Close()
        Assert.False(typen.IsDisposed)
        Dialog_beantworten(Sub(frage) frage.DialogResult = DialogResult.Yes)
        typen.Close()
        Assert.True(typen.IsDisposed)
        typen = Oeffnen(uebersicht.MitarbeitertypToolStripMenuItem)
        Eingeben(typen, 0, "bezeichnung", "Nein")
        Dialog_beantworten(Sub(frage) frage.DialogResult = DialogResult.No)
        typen.Close()
        Assert.True(typen.IsDisposed)
        Assert.Equal("Ja", Ausfuehren("select bezeichnung from mitarbeitertyp where mitarbeitertypnr = 1"))
    End Sub

    <Fact>
    Public Sub Zelle_zeigt_den_Tip_ihrer_Spalte()
        Dim faktoren As frmDomainEditor = Oeffnen(uebersicht.FaktorenToolStripMenuItem)
        Dim grid As DataGridView = faktoren.C1Daten
        ' DataGridView's OnCellMouseEnter is invoked through reflection, and virtual dispatch
        ' reaches the wrapper's override. That override raises FetchCellTips and puts the tip for
        ' column faktor_prod_tage into CellTipWindow.
        GetType(DataGridView).GetMethod("OnCellMouseEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(
            grid, {New DataGridViewCellEventArgs(grid.Columns("faktor_prod_tage").Index, 0)})
        Assert.Equal("Anteil der Plantage, der produktiv gearbeitet wird", faktoren.C1Daten.CellTipWindow.GetToolTip(grid))
        faktoren.Close()
    End Sub

    <Fact>
    Public Sub Beenden_und_Schliessknopf_schliessen_den_Editor()
        Dim a As frmDomainEditor = Oeffnen(uebersicht.FaktorenToolStripMenuItem)
        ' Both the toolbar's quit button and the menu item Beenden close and dispose the editor.
        a.TSBtnQuit.PerformClick()
        Assert.True(a.IsDisposed)
        Dim b As frmDomainEditor = Oeffnen(uebersicht.FaktorenToolStripMenuItem)
        b.BeendenToolStripMenuItem.PerformClick()
        Assert.True(b.IsDisposed)
    End Sub
End Class
