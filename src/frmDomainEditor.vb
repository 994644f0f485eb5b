''' <summary>
''' Edits one database domain table, chosen by name, in a grid, and writes changes back on Save or
''' when the form is closed. The constructor loads the table, Load binds it to C1Daten, and every
''' cell edit stamps change fields, giving a new row its key and defaults on its first edit. For
''' "Jahrestabelle", Load also reads the "Faktoren" table; cell edits use it to compute Arbeitstage,
''' and a menu command adds twelve monthly rows for a year. For "Auswertung", a context menu moves
''' report files between the database and disk.
''' </summary>
Public Class frmDomainEditor
    Private Domaintable As _KPI.Sysadmin.DomainTable
    Private faktoren As _KPI.Sysadmin.DomainTable
    Private faktornr As Integer
    Private tablename As String
    Private SpaltenTitel As New _KPI.Utils.Tabellenspalte

    Public Sub New(ByVal tblname As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie die Initialisierung nach dem InitializeComponent()-Aufruf hinzu.
        Domaintable = New _KPI.Sysadmin.DomainTable(tblname, 0, "")
        Me.Text = "Domaineditor: " & tblname
        tablename = tblname
        ' The year-generation command reads faktoren, which Load only creates for "Jahrestabelle",
        ' so its menu item is shown only for that table.
        If tablename = "Jahrestabelle" Then
            Me.JahrestabelleToolStripMenuItem.Visible = True
        Else
            Me.JahrestabelleToolStripMenuItem.Visible = False
        End If

    End Sub

    Private Sub frmDomainEditor_Load(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) _
                                          Handles Me.Load
        ' These exact, case-sensitive name checks differ from the UCase comparisons used for
        ' "SPALTEN" and "TOOLTIP".
        If Domaintable.Tablename = "Auswertung" Then
            Me.C1Daten.ContextMenuStrip = Me.ContextMenuStripAuswertung
        End If
        If Domaintable.Tablename = "Jahrestabelle" Then
            faktoren = New _KPI.Sysadmin.DomainTable("Faktoren", 0, "")
        End If
        Me.C1Daten.DataSource = Domaintable.Tabledata
        ' The grid binds to the first DataTable of the loaded DataSet; the other handlers also
        ' read only Tables(0).
        Me.C1Daten.DataMember = Domaintable.Tabledata.Tables(0).TableName
        Me.SpaltenTitel.Spaltentitel_aktualisieren(Me.C1Daten, Me.tablename, Domaintable.Tabledata.Tables(0), True)
    End Sub

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles BeendenToolStripMenuItem.Click
        Me.Close()

    End Sub

    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles TSBtnQuit.Click
        Me.BeendenToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub frmDomainEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel stops the close and skips disposal, Yes saves before disposing, and No closes
        ' without saving.
        If Domaintable.Tabledata.HasChanges Then
            Dim MsgB As New _KPI.Utils.MyMessage
            Dim Msg As MsgBoxResult
            Msg = MsgB.Show_MessageYesNoCancel(3)
            If Msg = MsgBoxResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
            If Msg = MsgBoxResult.Yes Then
                Domaintable.Save_Data()
            End If
        End If
        ' When the edited table is Spalten, the rows held in Globals.Spaltendaten are emptied on
        ' every close, whether or not anything was saved.
        If UCase(tablename) = "SPALTEN" Then
            Globals.Spaltendaten.Rows.Clear()
        End If
        Domaintable.dispose()
        ' faktoren is still Nothing unless the table is "Jahrestabelle"; the empty Catch absorbs
        ' the resulting exception.
        Try
            faktoren.dispose()
        Catch
        End Try
    End Sub

    Private Sub TSBtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnSave.Click
        ' A failed save or clear is only reported in a message box; the form stays open and the
        ' grid keeps its unsaved edits.
        Try
            Domaintable.Save_Data()
            If UCase(tablename) = "SPALTEN" Then
                Globals.Spaltendaten.Rows.Clear()
            End If
            If UCase(tablename) = "TOOLTIP" Then
                Globals.ToolTipDaten.Tables.Clear()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub C1Daten_AfterColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles C1Daten.AfterColUpdate
        Dim cls As _KPI.DB.clsMyKey_Tabelle
        Dim dbkey As Long
        'Mutations- und Erstelldatum und MitarbeiterNr setzen
        Try
            Dim spaltennr As Integer
            ' Matching is by lowercased DataField, so any column named mutiert_am or mutierer gets
            ' stamped after every column edit, not only on the first.
            For spaltennr = 0 To Me.C1Daten.Columns.Count - 1
                If LCase(Me.C1Daten.Columns(spaltennr).DataField) = "mutiert_am" Then
                    Me.C1Daten.Columns(spaltennr).Value = Now()
                End If
                If LCase(Me.C1Daten.Columns(spaltennr).DataField) = "mutierer" Then
                    Me.C1Daten.Columns(spaltennr).Value = Mitarbeiternr
                End If
            Next
            'Falls kein DBKEY vorliegt: DBKEY, Standards und ErstellMit laden
            If Me.C1Daten.Columns(0).Value Is DBNull.Value Then
                cls = New _KPI.DB.clsMyKey_Tabelle
                cls.cpMainConnectionProvider = conn
                ' One key is requested per new row, using the table name as it was passed to the
                ' constructor.
                dbkey = cls.get_dbkey(tablename)
                Me.C1Daten.Columns(0).Value = dbkey
                For spaltennr = 0 To Me.C1Daten.Columns.Count - 1
                    If LCase(Me.C1Daten.Columns(spaltennr).DataField) = "mandantnr" Then
                        ' New rows get mandantnr 1 and aktiv 1 wherever those columns exist; other
                        ' tables simply have no match.
                        Me.C1Daten.Columns(spaltennr).Value = 1
                    End If
                    If LCase(Me.C1Daten.Columns(spaltennr).DataField) = "erstellt_am" Then
                        Me.C1Daten.Columns(spaltennr).Value = Now()
                    End If
                    If LCase(Me.C1Daten.Columns(spaltennr).DataField) = "aktiv" Then
                        Me.C1Daten.Columns(spaltennr).Value = 1
                    End If
                Next
                cls.Dispose()
            End If
        Catch
        End Try
        ' Jahrestabelle: Arbeitstage berechnen
        If tablename = "Jahrestabelle" Then
            ' Arbeitstage = Plantage * Faktor_Prod_Tage of the Faktoren row whose Eintragnr equals
            ' Faktornr, e.g. 20 * 0.9 = 18. If no row matches, or Plantage or Faktornr of a new row
            ' is still unset, Arbeitstage keeps its old value.
            ' This runs after every column edit, not only edits to Plantage.
            If Not IsDBNull(Me.C1Daten.Columns("Plantage").Value) AndAlso Me.C1Daten.Columns("Plantage").Value > 0 Then
                Dim row As DataRow
                For Each row In faktoren.Tabledata.Tables(0).Rows
                    If row("Eintragnr").Equals(Me.C1Daten.Columns("Faktornr").Value) Then
                        ' If several Faktoren rows share the Eintragnr, each overwrites the
                        ' result, so the last matching row wins.
                        Me.C1Daten.Columns("Arbeitstage").Value = _
                            Me.C1Daten.Columns("Plantage").Value * row("Faktor_Prod_Tage")
                    End If
                Next
            End If
        End If
    End Sub
    Private Sub C1Daten_AfterInsert(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Daten.AfterInsert
    End Sub

    Private Sub C1Daten_FetchCellTips(ByVal sender As Object, _
                                      ByVal e As C1.Win.C1TrueDBGrid.FetchCellTipsEventArgs) _
                                      Handles C1Daten.FetchCellTips
        ' A new lookup is built for each tip request, keyed by table name and the hovered column's
        ' DataField; any failure simply leaves the cell without a tip.
        Dim spalte As _KPI.Utils.Tabellenspalte = New _KPI.Utils.Tabellenspalte
        spalte.Tabelle = Me.tablename
        Try
            spalte.Feld = Me.C1Daten.Columns(e.ColIndex).DataField
            spalte.getspalte()
            e.CellTip = spalte.TipText
        Catch ex As Exception

        End Try
        spalte = Nothing
    End Sub

    Private Sub ReportdateiDBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles ReportdateiDBToolStripMenuItem.Click
        'Reportdatei öffnen
        Me.OpenFileDialog1.Filter = "Report-Dateien|*.rpt|Alle Dateien|*.*"
        If Me.OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        If Me.OpenFileDialog1.FileName = "" Then Exit Sub
        'Auswertung in DB speichern
        Dim docmgmt As _KPI.QUAVAREL.VV.Utils.MyDocMgmt = New _KPI.QUAVAREL.VV.Utils.MyDocMgmt
        ' The selected file is stored under the current row's Auswertungnr, and the value
        ' Save_RptDatei returns is written into that row's Filename column.
        Me.C1Daten.Columns("Filename").Value = docmgmt.Save_RptDatei(Me.C1Daten.Columns("Auswertungnr").Value, Me.OpenFileDialog1.FileName)
        docmgmt = Nothing
    End Sub
    Private Sub ReportdateiFilesystemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportdateiFilesystemToolStripMenuItem.Click
        'Reportdatei speichern
        Me.SaveFileDialog1.Filter = "Report-Dateien|*.rpt|Alle Dateien|*.*"
        If Me.SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        If Me.SaveFileDialog1.FileName = "" Then Exit Sub
        'Auswertung aus DB in Datei schreiben
        Dim docmgmt As _KPI.QUAVAREL.VV.Utils.MyDocMgmt = New _KPI.QUAVAREL.VV.Utils.MyDocMgmt
        ' Writes the report stored for the current row's Auswertungnr to the chosen path.
        docmgmt.Get_RptDatei(Me.C1Daten.Columns("Auswertungnr").Value, Me.SaveFileDialog1.FileName)
        docmgmt = Nothing
    End Sub

    Private Sub EinträgeFürJahrGenerierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EinträgeFürJahrGenerierenToolStripMenuItem.Click
        Dim cls As _KPI.DB.clsMyKey_Tabelle = New _KPI.DB.clsMyKey_Tabelle
        Dim Jahr As String
        Dim neueZeile As DataRow
        Dim row As DataRow
        Dim FaktorStandard As Integer = 0
        ' FaktorStandard takes column 0 of the last row flagged Standard; with no such row it
        ' stays 0.
        For Each row In faktoren.Tabledata.Tables(0).Rows
            If row("Standard") = True Then
                FaktorStandard = row(0)
            End If
        Next


        'Abfrage des Jahres
        Jahr = InputBox("Bitte Jahreszahl (z.B: 2013) für die Generierung eingeben")
        ' A cancelled InputBox returns an empty string, which fails IsNumeric and leads to the
        ' message; the check does not limit the year's range.
        If Not IsNumeric(Jahr) Then
            MsgBox("Der eingegebene Wert '" & Jahr & "' ist ungültig.")
            cls.Dispose()
            Exit Sub
        End If

        For i As Integer = 1 To 12
            'neue Datenzeile generieren und füllen
            cls.cpMainConnectionProvider = conn
            ' Values are set by position, so the table's column order must be key, year, month,
            ' then the remaining fields as listed.
            neueZeile = Me.Domaintable.Tabledata.Tables(0).NewRow
            neueZeile(0) = cls.get_dbkey(tablename)
            ' For input 2013 this adds rows for months 1 to 12 of 2013, each with its own key and
            ' the standard factor.
            neueZeile(1) = Jahr
            neueZeile(2) = i
            neueZeile(3) = 0
            neueZeile(4) = FaktorStandard 'Standard Produktivtage
            neueZeile(5) = 0
            neueZeile(6) = True
            neueZeile(7) = Now()
            neueZeile(8) = Now()
            neueZeile(9) = Mitarbeiternr
            'neue Datenzeile hinzufügen
            Me.Domaintable.Tabledata.Tables(0).Rows.Add(neueZeile)
        Next
        cls.Dispose()
        ' Clearing DataSource before rebinding makes the grid reload the table, so the twelve
        ' added rows appear and column titles are applied again.
        Me.C1Daten.DataSource = Nothing
        Me.C1Daten.DataSource = Domaintable.Tabledata
        Me.C1Daten.DataMember = Domaintable.Tabledata.Tables(0).TableName
        Me.SpaltenTitel.Spaltentitel_aktualisieren(Me.C1Daten, Me.tablename, Domaintable.Tabledata.Tables(0), True)

    End Sub
End Class
