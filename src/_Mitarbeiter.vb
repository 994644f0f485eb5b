Imports Npgsql

Namespace _Mitarbeiter
    ''' <summary>
    ''' Detail panel of one employee in the overview: shows the row of table Mitarbeiter, saves
    ''' it and raises Mitarbeiter_Saved.
    ''' </summary>
    Public Class _Mitarbeiter
        ''' <summary>
        ''' Backing value of KeyValue. 0 marks an employee not yet stored, so btnSpeichern_Click
        ''' inserts, and after that it holds the key that was drawn, so later saves update.
        ''' </summary>
        Private mKeyValue As Integer
        ''' <summary>
        ''' Unit of the employee shown, read in the KeyValue setter or given to AddNewMa. Only the
        ''' insert writes it, because the update statement has no organisationseinheitnr.
        ''' </summary>
        Private Organisationseinheitnr As Integer

        ''' <summary>
        ''' btnSpeichern_Click calls Raise_Mitarbeiter_Saved through this without a check, so it
        ''' must be set before the first save.
        ''' </summary>
        Public Property Generic_Event_Handler As _Generic_Event_Handler.Generic_Event_Handler
        Public Property ConnectionFilename As String
        ''' <summary>
        ''' Every load and save opens its own connection from this string instead of the global one.
        ''' While it is Nothing, the KeyValue setter loads nothing.
        ''' </summary>
        Public Property ConnectionString As String
        Public Property TempFilePath As String
        ''' <summary>
        ''' Written into column mutierer by both the insert and the update.
        ''' </summary>
        Public Property Mitarbeiternr As Integer

        ''' <summary>The employee shown. 0, which the designer sets before there is a connection, shows none.</summary>
        Public Property KeyValue As Integer
            Get
                Return mKeyValue
            End Get
            Set(ByVal value As Integer)
                mKeyValue = value
                ' The value is stored before this check, so KeyValue reads back the new number
                ' even when nothing is loaded. With 0 or no connection string, the fields keep
                ' what they showed.
                If value = 0 OrElse ConnectionString Is Nothing Then Exit Property
                Using cn As New NpgsqlConnection(ConnectionString)
                    cn.Open()
                    ' The type list is bound before the row is read, so the SelectedValue set
                    ' below finds its entry in the list just loaded.
                    Mitarbeitertypen_laden(cn)
                    Dim cmd As New NpgsqlCommand("select * from mitarbeiter where mitarbeiternr = @nr", cn)
                    cmd.Parameters.AddWithValue("nr", value)
                    Using r As NpgsqlDataReader = cmd.ExecuteReader()
                        r.Read()
                        Organisationseinheitnr = r("organisationseinheitnr")
                        txtName.Text = r("name").ToString
                        txtVorname.Text = r("vorname").ToString
                        cboMitarbeitertyp.SelectedValue = r("mitarbeitertypnr")
                        dtpEintritt.Value = r("eintritt")
                        ' A NULL austritt shows as an unchecked picker. Only a stored date is
                        ' copied into Value, because Value takes a Date and not DBNull.
                        dtpAustritt.Checked = Not IsDBNull(r("austritt"))
                        If dtpAustritt.Checked Then dtpAustritt.Value = r("austritt")
                    End Using
                End Using
            End Set
        End Property

        ''' <summary>Brings the panel into view, empty, for a new employee of the unit
        ''' Organisationseinheitnr who enters on Eintritt.</summary>
        Public Sub AddNewMa(ByVal Organisationseinheitnr As Integer, ByVal Eintritt As Date)
            ' Resetting the key makes the next save an insert. The type list is reloaded, but no
            ' row is read.
            mKeyValue = 0
            Me.Organisationseinheitnr = Organisationseinheitnr
            Using cn As New NpgsqlConnection(ConnectionString)
                cn.Open()
                Mitarbeitertypen_laden(cn)
            End Using
            txtName.Text = ""
            txtVorname.Text = ""
            dtpEintritt.Value = Eintritt
            ' Austritt starts unchecked, so the save writes NULL for it unless the user checks it.
            dtpAustritt.Checked = False
            ' Fills the container and is raised in front, so it covers whatever else shares that
            ' container.
            Dock = DockStyle.Fill
            Visible = True
            BringToFront()
        End Sub

        Private Sub Mitarbeitertypen_laden(ByVal cn As NpgsqlConnection)
            Dim typen As New DataTable
            Using da As New NpgsqlDataAdapter("select mitarbeitertypnr, bezeichnung from mitarbeitertyp order by bezeichnung", cn)
                da.Fill(typen)
            End Using
            ' DisplayMember and ValueMember are set before DataSource, so the list binds with the
            ' right members.
            cboMitarbeitertyp.DisplayMember = "bezeichnung"
            cboMitarbeitertyp.ValueMember = "mitarbeitertypnr"
            cboMitarbeitertyp.DataSource = typen
        End Sub

        ''' <summary>Updates the employee shown, or inserts the new one with the next key.</summary>
        Private Sub btnSpeichern_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSpeichern.Click
            Using cn As New NpgsqlConnection(ConnectionString)
                cn.Open()
                Dim cmd As New NpgsqlCommand("update mitarbeiter set name = @name, vorname = @vorname, mitarbeitertypnr = @typ, eintritt = @eintritt, " &
                                             "austritt = @austritt, mutiert_am = now(), mutierer = @mutierer where mitarbeiternr = @nr", cn)
                ' Key 0 marks an unsaved employee. The next key for Mitarbeiter is drawn on this
                ' same connection (a counter at 41 gives 42, a table not yet counted gives 1), and
                ' the command becomes an insert that sets erstellt_am and mutiert_am both to
                ' now().
                If mKeyValue = 0 Then
                    Dim keys As New _KPI.DB.clsMyKey_Tabelle
                    keys.cpMainConnectionProvider = cn
                    mKeyValue = keys.get_dbkey("Mitarbeiter")
                    keys.Dispose()
                    cmd.CommandText = "insert into mitarbeiter (mitarbeiternr, organisationseinheitnr, name, vorname, mitarbeitertypnr, eintritt, austritt, " &
                                      "erstellt_am, mutiert_am, mutierer) values (@nr, @oe, @name, @vorname, @typ, @eintritt, @austritt, now(), now(), @mutierer)"
                End If
                ' One set of parameters serves both statements. The update text has no @oe.
                cmd.Parameters.AddWithValue("nr", mKeyValue)
                cmd.Parameters.AddWithValue("oe", Organisationseinheitnr)
                cmd.Parameters.AddWithValue("name", txtName.Text)
                cmd.Parameters.AddWithValue("vorname", txtVorname.Text)
                ' An empty combo selection gives Nothing, which If turns into DBNull, so the
                ' column is stored as NULL.
                cmd.Parameters.AddWithValue("typ", If(cboMitarbeitertyp.SelectedValue, DBNull.Value))
                cmd.Parameters.AddWithValue("eintritt", dtpEintritt.Value.Date)
                ' CObj gives both branches of If the type Object, so the unchecked case can pass
                ' DBNull. Both dates keep only their date part.
                cmd.Parameters.AddWithValue("austritt", If(dtpAustritt.Checked, CObj(dtpAustritt.Value.Date), DBNull.Value))
                cmd.Parameters.AddWithValue("mutierer", Mitarbeiternr)
                cmd.ExecuteNonQuery()
            End Using
            ' "MA_" and the key, for example "MA_42", matches the node names that clsUebersicht
            ' builds, so the overview can find the saved node. It is raised only after the
            ' connection is closed.
            Generic_Event_Handler.Raise_Mitarbeiter_Saved("MA_" & mKeyValue)
        End Sub
    End Class
End Namespace
