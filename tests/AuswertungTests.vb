''' <summary>Report files of table Auswertung, kept through the editor's context menu (MyDocMgmt).</summary>
Public Class AuswertungTests
    Implements IDisposable
    Private ReadOnly editor As frmDomainEditor
    Private ReadOnly datei As String = IO.Path.Combine(Tempfilepath, "KPI-Test.rpt")
    Private ReadOnly kopie As String = IO.Path.Combine(Tempfilepath, "KPI-Kopie.rpt")

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from a fresh database that
    ''' holds one Auswertung row with key 1 and no stored file, with the copy deleted from disk.
    ''' </summary>
    Public Sub New()
        Datenbank_neu()
        Ausfuehren("insert into auswertung values (1, 'Monatsbericht', null)")
        editor = New frmDomainEditor("Auswertung")
        editor.Show()
        ' Fixed bytes that the tests compare with what the database holds and with the file
        ' written back.
        IO.File.WriteAllBytes(datei, {0, 1, 2, 255, 13, 10})
        IO.File.Delete(kopie)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        editor.Dispose()
    End Sub

    ''' <summary>Answers the file dialog's next showing with pfad, by its OK or its Cancel button.</summary>
    Private Sub Waehlen(ByVal dialog As FileDialog, ByVal pfad As String, ByVal ok As Boolean)
        dialog.FileName = pfad
        ' Pressing AcceptButton or CancelButton answers the dialog as the user's OK or Cancel
        ' would.
        Dialog_beantworten(Sub(d)
                               Dim knopf As IButtonControl = If(ok, d.AcceptButton, d.CancelButton)
                               knopf.PerformClick()
                           End Sub)
    End Sub

    <Fact>
    Public Sub Reportdatei_in_die_DB_haelt_die_Bytes_und_zeigt_den_Dateinamen()
        ' Only the editor for table Auswertung carries this context menu on its grid.
        Assert.Same(editor.ContextMenuStripAuswertung, editor.C1Daten.ContextMenuStrip)
        Waehlen(editor.OpenFileDialog1, datei, True)
        editor.ReportdateiDBToolStripMenuItem.PerformClick()
        ' Column Filename gets only the file's name. The bytes go to auswertung_datei under key 1.
        Assert.Equal("KPI-Test.rpt", editor.C1Daten.Columns("Filename").Value)
        Assert.Equal(New Byte() {0, 1, 2, 255, 13, 10}, Ausfuehren("select datei from auswertung_datei where auswertungnr = 1"))
        ' A second upload with other content replaces the stored bytes under the same key and adds
        ' no second row.
        IO.File.WriteAllBytes(datei, {7})
        Waehlen(editor.OpenFileDialog1, datei, True)
        editor.ReportdateiDBToolStripMenuItem.PerformClick()
        Assert.Equal(New Byte() {7}, Ausfuehren("select datei from auswertung_datei where auswertungnr = 1"))
        editor.TSBtnSave.PerformClick()
    End Sub

    <Fact>
    Public Sub Reportdatei_ins_Dateisystem_schreibt_die_Bytes_zurueck()
        Waehlen(editor.OpenFileDialog1, datei, True)
        editor.ReportdateiDBToolStripMenuItem.PerformClick()
        ' The row is saved, and then the stored bytes are written to the copy, which must match
        ' the original byte for byte.
        editor.TSBtnSave.PerformClick()
        Waehlen(editor.SaveFileDialog1, kopie, True)
        editor.ReportdateiFilesystemToolStripMenuItem.PerformClick()
        Assert.Equal(IO.File.ReadAllBytes(datei), IO.File.ReadAllBytes(kopie))
    End Sub

    <Fact>
    Public Sub Abbrechen_der_Dateiwahl_aendert_nichts()
        Waehlen(editor.OpenFileDialog1, datei, False)
        editor.ReportdateiDBToolStripMenuItem.PerformClick()
        Waehlen(editor.SaveFileDialog1, kopie, False)
        editor.ReportdateiFilesystemToolStripMenuItem.PerformClick()
        ' Cancelling both dialogs leaves Filename unset, stores no bytes and writes no copy.
        Assert.Equal(DBNull.Value, editor.C1Daten.Columns("Filename").Value)
        Assert.Equal(0L, Ausfuehren("select count(*) from auswertung_datei"))
        Assert.False(IO.File.Exists(kopie))
    End Sub
End Class
