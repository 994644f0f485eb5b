Imports Npgsql

Namespace DB
    ''' <summary>Hands out each table's next key, counted in table Key_Tabelle.</summary>
    Public Class clsMyKey_Tabelle
        ''' <summary>The open connection to use; it stays the caller's.</summary>
        Public Property cpMainConnectionProvider As NpgsqlConnection

        ''' <summary>The next key of Tablename; a table not yet counted starts at 1.</summary>
        Public Function get_dbkey(ByVal Tablename As String) As Long
            Using cmd As New NpgsqlCommand("insert into key_tabelle (tabelle, keynr) values (@tabelle, 1) " &
                                           "on conflict (tabelle) do update set keynr = key_tabelle.keynr + 1 returning keynr", cpMainConnectionProvider)
                cmd.Parameters.AddWithValue("tabelle", Tablename)
                Return CLng(cmd.ExecuteScalar())
            End Using
        End Function

        Public Sub Dispose()
            cpMainConnectionProvider = Nothing
        End Sub
    End Class
End Namespace
