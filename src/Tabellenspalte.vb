Imports Npgsql

Namespace Utils
    ''' <summary>Column titles (table Spalten) and tips (table Tooltip) per table and field,
    ''' read through the caches Globals.Spaltendaten and Globals.ToolTipDaten.</summary>
    Public Class Tabellenspalte
        Public Property Tabelle As String
        Public Property Feld As String
        Public Property TipText As String

        ''' <summary>Gives each grid column of Daten the title that table Spalten holds for its
        ''' field; with Captions_setzen the columns of Daten get it as their Caption too.</summary>
        Public Sub Spaltentitel_aktualisieren(ByVal Grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal Tabelle As String,
                                              ByVal Daten As DataTable, ByVal Captions_setzen As Boolean)
            If Spaltendaten.Rows.Count = 0 Then
                Using da As New NpgsqlDataAdapter("select * from spalten", conn)
                    da.Fill(Spaltendaten)
                End Using
            End If
            For Each spalte As DataRow In Spaltendaten.Select("tabelle = '" & Tabelle & "'")
                Dim feldname As String = spalte("feld").ToString
                If Daten.Columns.Contains(feldname) Then
                    Grid.Columns(feldname).Caption = spalte("spaltentitel").ToString
                    If Captions_setzen Then Daten.Columns(feldname).Caption = spalte("spaltentitel").ToString
                End If
            Next
        End Sub

        ''' <summary>Sets TipText to the tip of Feld in Tabelle, empty if there is none.</summary>
        Public Sub getspalte()
            If ToolTipDaten.Tables.Count = 0 Then
                Using da As New NpgsqlDataAdapter("select * from tooltip", conn)
                    da.Fill(ToolTipDaten, "tooltip")
                End Using
            End If
            Dim tips() As DataRow = ToolTipDaten.Tables(0).Select("tabelle = '" & Tabelle & "' and feld = '" & Feld & "'")
            TipText = If(tips.Length = 0, "", tips(0)("tiptext").ToString)
        End Sub
    End Class
End Namespace
