Imports Npgsql

''' <summary>
''' Fills the overview's tree: the organisational units, nested under their parents, each with
''' the employees who work in the month shown.
''' </summary>
Public Class clsUebersicht

    ''' <summary>Adds the units and the employees who entered by the last day of Datum's month
    ''' and did not leave before its first day. Each node's Name is its tag.</summary>
    Public Sub Load_Treeview(ByVal Tree As TreeView, ByVal Datum As Date)
        Dim monatsanfang As New Date(Datum.Year, Datum.Month, 1)
        Dim einheiten As New DataTable
        Dim mitarbeiter As New DataTable
        Using da As New NpgsqlDataAdapter("select organisationseinheitnr, parentnr, bezeichnung from organisationseinheit order by bezeichnung", conn)
            da.Fill(einheiten)
        End Using
        Using da As New NpgsqlDataAdapter("select mitarbeiternr, organisationseinheitnr, name, vorname from mitarbeiter " &
                                          "where eintritt <= @bis and (austritt is null or austritt >= @von) order by name, vorname", conn)
            da.SelectCommand.Parameters.AddWithValue("von", monatsanfang)
            da.SelectCommand.Parameters.AddWithValue("bis", monatsanfang.AddMonths(1).AddDays(-1))
            da.Fill(mitarbeiter)
        End Using
        Add_Einheiten(Tree.Nodes, "parentnr is null", einheiten, mitarbeiter)
    End Sub

    Private Sub Add_Einheiten(ByVal Nodes As TreeNodeCollection, ByVal Filter As String, ByVal einheiten As DataTable, ByVal mitarbeiter As DataTable)
        For Each einheit As DataRow In einheiten.Select(Filter)
            Dim key As String = einheit("organisationseinheitnr").ToString
            Dim node As TreeNode = Nodes.Add("OE_" & key, einheit("bezeichnung").ToString, 0, 0)
            node.Tag = node.Name
            Add_Einheiten(node.Nodes, "parentnr = " & key, einheiten, mitarbeiter)
            For Each ma As DataRow In mitarbeiter.Select("organisationseinheitnr = " & key)
                Dim manode As TreeNode = node.Nodes.Add("MA_" & ma("mitarbeiternr").ToString, ma("name") & " " & ma("vorname"), 1, 1)
                manode.Tag = manode.Name
            Next
        Next
    End Sub

    ''' <summary>The node whose tag is Prefix &amp; Keyvalue, at any depth; Nothing if none.</summary>
    Public Function FindNode(ByVal Nodes As TreeNodeCollection, ByVal Keyvalue As String, ByVal Prefix As String) As TreeNode
        Dim gefunden() As TreeNode = Nodes.Find(Prefix & Keyvalue, True)
        If gefunden.Length = 0 Then Return Nothing
        Return gefunden(0)
    End Function
End Class
