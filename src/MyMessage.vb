Namespace Utils
    ''' <summary>The program's numbered questions to the user.</summary>
    Public Class MyMessage
        Private Shared ReadOnly Meldungen As New Dictionary(Of Integer, String) From {
            {3, "Die Daten wurden geändert. Sollen die Änderungen gespeichert werden?"}}

        ''' <summary>Asks question Nr with the buttons Yes, No and Cancel.</summary>
        Public Function Show_MessageYesNoCancel(ByVal Nr As Integer) As MsgBoxResult
            Return MsgBox(Meldungen(Nr), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
        End Function
    End Class
End Namespace
