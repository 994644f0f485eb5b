Imports Npgsql

Namespace _Organisationseinheit
    ''' <summary>
    ''' Detail panel of one organisational unit in the overview: shows its row of table
    ''' Organisationseinheit, saves it and raises Organisationseinheit_Saved.
    ''' </summary>
    Public Class _Organisationseinheit
        ''' <summary>
        ''' 0 for a unit not yet stored. The save then inserts, and the key drawn stays here for
        ''' later updates.
        ''' </summary>
        Private mKeyValue As Integer
        Private Parentnr As Object = DBNull.Value

        Public Property Generic_Event_Handler As _Generic_Event_Handler.Generic_Event_Handler
        Public Property ConnectionFilename As String
        Public Property ConnectionString As String
        Public Property TempFilePath As String
        Public Property Mitarbeiternr As Integer

        ''' <summary>The unit shown. 0, which the designer sets before there is a connection, shows none.</summary>
        Public Property KeyValue As Integer
            Get
                Return mKeyValue
            End Get
            Set(ByVal value As Integer)
                mKeyValue = value
                ' Storing first and then returning on 0 or no connection string leaves
                ' txtBezeichnung and Parentnr as they were.
                If value = 0 OrElse ConnectionString Is Nothing Then Exit Property
                Using cn As New NpgsqlConnection(ConnectionString)
                    cn.Open()
                    Dim cmd As New NpgsqlCommand("select parentnr, bezeichnung from organisationseinheit where organisationseinheitnr = @nr", cn)
                    cmd.Parameters.AddWithValue("nr", value)
                    Using r As NpgsqlDataReader = cmd.ExecuteReader()
                        r.Read()
                        ' The parent is kept as read, DBNull included. Only an insert writes it,
                        ' because the update sets just bezeichnung and the audit columns.
                        Parentnr = r("parentnr")
                        txtBezeichnung.Text = r("bezeichnung").ToString
                    End Using
                End Using
            End Set
        End Property

        ''' <summary>Empties the panel for a new unit under the unit Parentkey.</summary>
        Public Sub Add_New_OE(ByVal Parentkey As Integer)
            ' Unlike AddNewMa, this does not dock, show or reload anything. It resets only the
            ' key, the parent and the text.
            mKeyValue = 0
            Parentnr = Parentkey
            txtBezeichnung.Text = ""
        End Sub

        ''' <summary>Updates the unit shown, or inserts the new one with the next key.</summary>
        Private Sub btnSpeichern_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSpeichern.Click
            Using cn As New NpgsqlConnection(ConnectionString)
                cn.Open()
                Dim cmd As New NpgsqlCommand("update organisationseinheit set bezeichnung = @bezeichnung, mutiert_am = now(), mutierer = @mutierer " &
                                             "where organisationseinheitnr = @nr", cn)
                ' Key 0 draws the next key for Organisationseinheit on this connection, and the
                ' command becomes an insert that stamps erstellt_am and mutiert_am with now().
                If mKeyValue = 0 Then
                    Dim keys As New _KPI.DB.clsMyKey_Tabelle
                    keys.cpMainConnectionProvider = cn
                    mKeyValue = keys.get_dbkey("Organisationseinheit")
                    keys.Dispose()
                    cmd.CommandText = "insert into organisationseinheit (organisationseinheitnr, parentnr, bezeichnung, erstellt_am, mutiert_am, mutierer) " &
                                      "values (@nr, @parentnr, @bezeichnung, now(), now(), @mutierer)"
                End If
                cmd.Parameters.AddWithValue("nr", mKeyValue)
                ' Parentnr is either the Integer from Add_New_OE, the value read, or DBNull for a
                ' unit at the top.
                cmd.Parameters.AddWithValue("parentnr", Parentnr)
                cmd.Parameters.AddWithValue("bezeichnung", txtBezeichnung.Text)
                cmd.Parameters.AddWithValue("mutierer", Mitarbeiternr)
                cmd.ExecuteNonQuery()
            End Using
            ' "OE_" and the key matches the unit node names in the overview's tree, for example
            ' "OE_7".
            Generic_Event_Handler.Raise_Organisationseinheit_Saved("OE_" & mKeyValue)
        End Sub
    End Class
End Namespace
