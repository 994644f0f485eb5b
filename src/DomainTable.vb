Imports Npgsql

Namespace Sysadmin
    ''' <summary>The rows of one table for the table editor, read and written through the global connection.</summary>
    Public Class DomainTable
        Private adapter As NpgsqlDataAdapter
        Private builder As NpgsqlCommandBuilder
        Public ReadOnly Property Tablename As String
        ''' <summary>Tables(0) holds the rows.</summary>
        Public ReadOnly Property Tabledata As New DataSet

        ''' <summary>Reads the row whose key (the first column) is Keyvalue, or with Keyvalue 0
        ''' the rows that Filter selects, all of them when Filter is empty.</summary>
        Public Sub New(ByVal Tablename As String, ByVal Keyvalue As Long, ByVal Filter As String)
            Me.Tablename = Tablename
            adapter = New NpgsqlDataAdapter("select * from " & Tablename, conn)
            adapter.FillSchema(Tabledata, SchemaType.Source, Tablename)
            If Keyvalue <> 0 Then
                Filter = Tabledata.Tables(0).Columns(0).ColumnName & " = @key"
                adapter.SelectCommand.Parameters.AddWithValue("key", Keyvalue)
            End If
            If Filter <> "" Then adapter.SelectCommand.CommandText &= " where " & Filter
            builder = New NpgsqlCommandBuilder(adapter)
            adapter.Fill(Tabledata, Tablename)
        End Sub

        ''' <summary>Writes the added, changed and deleted rows to the database.</summary>
        Public Sub Save_Data()
            adapter.Update(Tabledata, Tablename)
        End Sub

        Public Sub dispose()
            builder.Dispose()
            adapter.Dispose()
            Tabledata.Dispose()
        End Sub
    End Class
End Namespace
