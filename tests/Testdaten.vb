<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the database laid anew from KPI.sql, with the globals set as the start
''' sets them, and answers to the program's modal dialogs.
''' </summary>
Module Testdaten
    Public ReadOnly Monat As New Date(Today.Year, Today.Month, 1)

    Sub Datenbank_neu()
        If conn Is Nothing Then Einstellungen_laden()
        Ausfuehren(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KPI.sql")))
        Spaltendaten.Rows.Clear()
        ToolTipDaten.Tables.Clear()
        ' A form of an earlier test still listens on the handler it was given.
        Generic_Event_Handler = New _Generic_Event_Handler.Generic_Event_Handler
    End Sub

    ''' <summary>Unit 2 under unit 1; employees who work in the month (2 in unit 2, 4 in unit 1)
    ''' and who do not (1 enters next month, 3 left last month).</summary>
    Sub Beispieldaten()
        Ausfuehren("insert into organisationseinheit (organisationseinheitnr, parentnr, bezeichnung) values (2, 1, 'Informatik')")
        Mitarbeiter_anlegen(2, 2, "Aebi", Monat.AddYears(-1), DBNull.Value)
        Mitarbeiter_anlegen(1, 1, "Brun", Monat.AddMonths(1), DBNull.Value)
        Mitarbeiter_anlegen(3, 2, "Cina", Monat.AddYears(-1), Monat.AddDays(-1))
        Mitarbeiter_anlegen(4, 1, "Dubs", Monat.AddMonths(1).AddDays(-1), Monat)
        Ausfuehren("update key_tabelle set keynr = 2 where tabelle = 'Organisationseinheit'")
        Ausfuehren("insert into key_tabelle values ('Mitarbeiter', 4)")
    End Sub

    ''' <summary>Runs sql with the values as @p0, @p1, ... and returns the first value read.</summary>
    Function Ausfuehren(ByVal sql As String, ByVal ParamArray werte() As Object) As Object
        Using cmd As New NpgsqlCommand(sql, conn)
            For i As Integer = 0 To werte.Length - 1
                cmd.Parameters.AddWithValue("p" & i, werte(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Sub Mitarbeiter_anlegen(ByVal nr As Integer, ByVal oe As Integer, ByVal name As String, ByVal eintritt As Date, ByVal austritt As Object)
        Ausfuehren("insert into mitarbeiter (mitarbeiternr, organisationseinheitnr, name, vorname, mitarbeitertypnr, eintritt, austritt) " &
                   "values (@p0, @p1, @p2, 'Hans', 2, @p3, @p4)", nr, oe, name, eintritt, austritt)
    End Sub

    Function Tags(ByVal nodes As TreeNodeCollection) As String()
        Return nodes.Cast(Of TreeNode).Select(Function(n) n.Tag.ToString).ToArray()
    End Function

    ''' <summary>Once the next modal dialog is open, hands it to antwort.</summary>
    Sub Dialog_beantworten(ByVal antwort As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal Then
                                       t.Stop()
                                       antwort(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub
End Module
