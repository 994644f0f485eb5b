Namespace _Generic_Event_Handler
    ''' <summary>
    ''' Carries the save events of the detail controls to the overview. One instance is shared:
    ''' Globals.Generic_Event_Handler. Keyvalue is the saved node's tag, "MA_" or "OE_" and the key,
    ''' since keys come per table.
    ''' </summary>
    Public Class Generic_Event_Handler
        Public Event Mitarbeiter_Saved(ByVal Keyvalue As String)
        Public Event Organisationseinheit_Saved(ByVal Keyvalue As String)

        Public Sub Raise_Mitarbeiter_Saved(ByVal Keyvalue As String)
            RaiseEvent Mitarbeiter_Saved(Keyvalue)
        End Sub

        Public Sub Raise_Organisationseinheit_Saved(ByVal Keyvalue As String)
            RaiseEvent Organisationseinheit_Saved(Keyvalue)
        End Sub
    End Class
End Namespace
