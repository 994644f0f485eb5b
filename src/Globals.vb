Imports Npgsql

''' <summary>
''' What the forms read without a prefix, and the start of the program.
''' </summary>
Public Module Globals
    Public Generic_Event_Handler As New _Generic_Event_Handler.Generic_Event_Handler
    ''' <summary>The settings file beside the program: the connection string on its first line,
    ''' the user's employee number on its second.</summary>
    Public ConnectionFileName As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KPI.conn")
    Public sConnectionString As String
    Public Tempfilepath As String = IO.Path.GetTempPath()
    ''' <summary>The user's employee number, stamped into "mutierer".</summary>
    Public Mitarbeiternr As Integer
    Public conn As NpgsqlConnection
    ''' <summary>Cache of table Spalten, read again when empty.</summary>
    Public Spaltendaten As New DataTable
    ''' <summary>Cache of table Tooltip, read again when empty.</summary>
    Public ToolTipDaten As New DataSet

    Public Sub Main()
        Einstellungen_laden()
        Application.EnableVisualStyles()
        Application.Run(New frmUebersicht)
    End Sub

    ''' <summary>Reads the settings file and opens the connection.</summary>
    Public Sub Einstellungen_laden()
        Dim zeilen() As String = IO.File.ReadAllLines(ConnectionFileName)
        sConnectionString = zeilen(0)
        Mitarbeiternr = CInt(zeilen(1))
        conn = New NpgsqlConnection(sConnectionString)
        conn.Open()
    End Sub
End Module
