Namespace _Organisationseinheit
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class _Organisationseinheit
        Inherits System.Windows.Forms.UserControl

        'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Wird vom Windows Form-Designer benötigt.
        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.lblBezeichnung = New System.Windows.Forms.Label()
            Me.txtBezeichnung = New System.Windows.Forms.TextBox()
            Me.btnSpeichern = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            '
            'lblBezeichnung
            '
            Me.lblBezeichnung.AutoSize = True
            Me.lblBezeichnung.Location = New System.Drawing.Point(12, 15)
            Me.lblBezeichnung.Name = "lblBezeichnung"
            Me.lblBezeichnung.Text = "Bezeichnung"
            '
            'txtBezeichnung
            '
            Me.txtBezeichnung.Location = New System.Drawing.Point(110, 12)
            Me.txtBezeichnung.Name = "txtBezeichnung"
            Me.txtBezeichnung.Size = New System.Drawing.Size(300, 20)
            Me.txtBezeichnung.TabIndex = 0
            '
            'btnSpeichern
            '
            Me.btnSpeichern.Location = New System.Drawing.Point(110, 45)
            Me.btnSpeichern.Name = "btnSpeichern"
            Me.btnSpeichern.Size = New System.Drawing.Size(100, 23)
            Me.btnSpeichern.TabIndex = 1
            Me.btnSpeichern.Text = "Speichern"
            '
            '_Organisationseinheit
            '
            Me.Controls.Add(Me.lblBezeichnung)
            Me.Controls.Add(Me.txtBezeichnung)
            Me.Controls.Add(Me.btnSpeichern)
            Me.Name = "_Organisationseinheit"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents lblBezeichnung As System.Windows.Forms.Label
        Friend WithEvents txtBezeichnung As System.Windows.Forms.TextBox
        Friend WithEvents btnSpeichern As System.Windows.Forms.Button
    End Class
End Namespace
