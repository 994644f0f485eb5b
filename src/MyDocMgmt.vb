Imports Npgsql

Namespace QUAVAREL.VV.Utils
    ''' <summary>Keeps the report files of table Auswertung in table Auswertung_Datei, outside
    ''' the columns that the table editor shows.</summary>
    Public Class MyDocMgmt

        ''' <summary>Keeps the file's bytes under Auswertungnr, in place of any kept before, and
        ''' returns the file's name for column Filename.</summary>
        Public Function Save_RptDatei(ByVal Auswertungnr As Integer, ByVal Dateipfad As String) As String
            Using cmd As New NpgsqlCommand("insert into auswertung_datei (auswertungnr, datei) values (@nr, @datei) " &
                                           "on conflict (auswertungnr) do update set datei = excluded.datei", conn)
                cmd.Parameters.AddWithValue("nr", Auswertungnr)
                cmd.Parameters.AddWithValue("datei", IO.File.ReadAllBytes(Dateipfad))
                cmd.ExecuteNonQuery()
            End Using
            Return IO.Path.GetFileName(Dateipfad)
        End Function

        ''' <summary>Writes the bytes kept under Auswertungnr to the file Dateipfad.</summary>
        Public Sub Get_RptDatei(ByVal Auswertungnr As Integer, ByVal Dateipfad As String)
            Using cmd As New NpgsqlCommand("select datei from auswertung_datei where auswertungnr = @nr", conn)
                cmd.Parameters.AddWithValue("nr", Auswertungnr)
                IO.File.WriteAllBytes(Dateipfad, CType(cmd.ExecuteScalar(), Byte()))
            End Using
        End Sub
    End Class
End Namespace
