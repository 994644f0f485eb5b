Namespace _Mitarbeiter
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class _Mitarbeiter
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
            Me.lblName = New System.Windows.Forms.Label()
            Me.txtName = New System.Windows.Forms.TextBox()
            Me.lblVorname = New System.Windows.Forms.Label()
            Me.txtVorname = New System.Windows.Forms.TextBox()
            Me.lblMitarbeitertyp = New System.Windows.Forms.Label()
            Me.cboMitarbeitertyp = New System.Windows.Forms.ComboBox()
            Me.lblEintritt = New System.Windows.Forms.Label()
            Me.dtpEintritt = New System.Windows.Forms.DateTimePicker()
            Me.lblAustritt = New System.Windows.Forms.Label()
            Me.dtpAustritt = New System.Windows.Forms.DateTimePicker()
            Me.btnSpeichern = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            '
            'lblName
            '
            Me.lblName.AutoSize = True
            Me.lblName.Location = New System.Drawing.Point(12, 15)
            Me.lblName.Name = "lblName"
            Me.lblName.Text = "Name"
            '
            'txtName
            '
            Me.txtName.Location = New System.Drawing.Point(110, 12)
            Me.txtName.Name = "txtName"
            Me.txtName.Size = New System.Drawing.Size(200, 20)
            Me.txtName.TabIndex = 0
            '
            'lblVorname
            '
            Me.lblVorname.AutoSize = True
            Me.lblVorname.Location = New System.Drawing.Point(12, 45)
            Me.lblVorname.Name = "lblVorname"
            Me.lblVorname.Text = "Vorname"
            '
            'txtVorname
            '
            Me.txtVorname.Location = New System.Drawing.Point(110, 42)
            Me.txtVorname.Name = "txtVorname"
            Me.txtVorname.Size = New System.Drawing.Size(200, 20)
            Me.txtVorname.TabIndex = 1
            '
            'lblMitarbeitertyp
            '
            Me.lblMitarbeitertyp.AutoSize = True
            Me.lblMitarbeitertyp.Location = New System.Drawing.Point(12, 75)
            Me.lblMitarbeitertyp.Name = "lblMitarbeitertyp"
            Me.lblMitarbeitertyp.Text = "Mitarbeitertyp"
            '
            'cboMitarbeitertyp
            '
            Me.cboMitarbeitertyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cboMitarbeitertyp.Location = New System.Drawing.Point(110, 72)
            Me.cboMitarbeitertyp.Name = "cboMitarbeitertyp"
            Me.cboMitarbeitertyp.Size = New System.Drawing.Size(200, 20)
            Me.cboMitarbeitertyp.TabIndex = 2
            '
            'lblEintritt
            '
            Me.lblEintritt.AutoSize = True
            Me.lblEintritt.Location = New System.Drawing.Point(12, 105)
            Me.lblEintritt.Name = "lblEintritt"
            Me.lblEintritt.Text = "Eintritt"
            '
            'dtpEintritt
            '
            Me.dtpEintritt.Format = System.Windows.Forms.DateTimePickerFormat.Short
            Me.dtpEintritt.Location = New System.Drawing.Point(110, 102)
            Me.dtpEintritt.Name = "dtpEintritt"
            Me.dtpEintritt.Size = New System.Drawing.Size(200, 20)
            Me.dtpEintritt.TabIndex = 3
            '
            'lblAustritt
            '
            Me.lblAustritt.AutoSize = True
            Me.lblAustritt.Location = New System.Drawing.Point(12, 135)
            Me.lblAustritt.Name = "lblAustritt"
            Me.lblAustritt.Text = "Austritt"
            '
            'dtpAustritt
            '
            Me.dtpAustritt.Format = System.Windows.Forms.DateTimePickerFormat.Short
            Me.dtpAustritt.ShowCheckBox = True
            Me.dtpAustritt.Location = New System.Drawing.Point(110, 132)
            Me.dtpAustritt.Name = "dtpAustritt"
            Me.dtpAustritt.Size = New System.Drawing.Size(200, 20)
            Me.dtpAustritt.TabIndex = 4
            '
            'btnSpeichern
            '
            Me.btnSpeichern.Location = New System.Drawing.Point(110, 165)
            Me.btnSpeichern.Name = "btnSpeichern"
            Me.btnSpeichern.Size = New System.Drawing.Size(100, 23)
            Me.btnSpeichern.TabIndex = 5
            Me.btnSpeichern.Text = "Speichern"
            '
            '_Mitarbeiter
            '
            Me.Controls.Add(Me.lblName)
            Me.Controls.Add(Me.txtName)
            Me.Controls.Add(Me.lblVorname)
            Me.Controls.Add(Me.txtVorname)
            Me.Controls.Add(Me.lblMitarbeitertyp)
            Me.Controls.Add(Me.cboMitarbeitertyp)
            Me.Controls.Add(Me.lblEintritt)
            Me.Controls.Add(Me.dtpEintritt)
            Me.Controls.Add(Me.lblAustritt)
            Me.Controls.Add(Me.dtpAustritt)
            Me.Controls.Add(Me.btnSpeichern)
            Me.Name = "_Mitarbeiter"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents lblName As System.Windows.Forms.Label
        Friend WithEvents txtName As System.Windows.Forms.TextBox
        Friend WithEvents lblVorname As System.Windows.Forms.Label
        Friend WithEvents txtVorname As System.Windows.Forms.TextBox
        Friend WithEvents lblMitarbeitertyp As System.Windows.Forms.Label
        Friend WithEvents cboMitarbeitertyp As System.Windows.Forms.ComboBox
        Friend WithEvents lblEintritt As System.Windows.Forms.Label
        Friend WithEvents dtpEintritt As System.Windows.Forms.DateTimePicker
        Friend WithEvents lblAustritt As System.Windows.Forms.Label
        Friend WithEvents dtpAustritt As System.Windows.Forms.DateTimePicker
        Friend WithEvents btnSpeichern As System.Windows.Forms.Button
    End Class
End Namespace
