<global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUebersicht
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUebersicht))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchliessenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StammdatenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaktorenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MitarbeitertypToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JahrestabelleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSBtnQuit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabelper = New System.Windows.Forms.ToolStripLabel()
        Me.TSBtnPrevious = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsBtnSuchArt = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ApplikationSucheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStriptxtSuche = New System.Windows.Forms.ToolStripTextBox()
        Me.TSBtnSuche = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnFilterAufheben = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnFirst = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnLast = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnReadonly = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TreeStruktur = New System.Windows.Forms.TreeView()
        Me.ctxMenuStruktur = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NeueOrganisationseinheitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuerMitarbeiterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me._Organisationseinheit1 = New _Organisationseinheit._Organisationseinheit()
        Me._Mitarbeiter1 = New _Mitarbeiter._Mitarbeiter()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ctxMenuStruktur.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.StammdatenToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(974, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SchliessenToolStripMenuItem})
        Me.DateiToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "&Datei"
        '
        'SchliessenToolStripMenuItem
        '
        Me.SchliessenToolStripMenuItem.Name = "SchliessenToolStripMenuItem"
        Me.SchliessenToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.SchliessenToolStripMenuItem.Text = "&Schliessen"
        '
        'StammdatenToolStripMenuItem
        '
        Me.StammdatenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FaktorenToolStripMenuItem, Me.MitarbeitertypToolStripMenuItem, Me.JahrestabelleToolStripMenuItem})
        Me.StammdatenToolStripMenuItem.Name = "StammdatenToolStripMenuItem"
        Me.StammdatenToolStripMenuItem.Size = New System.Drawing.Size(87, 20)
        Me.StammdatenToolStripMenuItem.Text = "&Stammdaten"
        '
        'FaktorenToolStripMenuItem
        '
        Me.FaktorenToolStripMenuItem.Name = "FaktorenToolStripMenuItem"
        Me.FaktorenToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.FaktorenToolStripMenuItem.Text = "&Faktoren"
        '
        'MitarbeitertypToolStripMenuItem
        '
        Me.MitarbeitertypToolStripMenuItem.Name = "MitarbeitertypToolStripMenuItem"
        Me.MitarbeitertypToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.MitarbeitertypToolStripMenuItem.Text = "&Mitarbeitertyp"
        '
        'JahrestabelleToolStripMenuItem
        '
        Me.JahrestabelleToolStripMenuItem.Name = "JahrestabelleToolStripMenuItem"
        Me.JahrestabelleToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.JahrestabelleToolStripMenuItem.Text = "Jahrestabelle"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnQuit, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.ToolStripLabelper, Me.TSBtnPrevious, Me.TSBtnNext, Me.ToolStripSeparator2, Me.TsBtnSuchArt, Me.ToolStriptxtSuche, Me.TSBtnSuche, Me.TSBtnFilterAufheben, Me.ToolStripButton1, Me.TSBtnFirst, Me.TSBtnLast, Me.tsbtnReadonly, Me.ToolStripButton2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(974, 25)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TSBtnQuit
        '
        Me.TSBtnQuit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnQuit.Image = CType(resources.GetObject("TSBtnQuit.Image"), System.Drawing.Image)
        Me.TSBtnQuit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnQuit.Name = "TSBtnQuit"
        Me.TSBtnQuit.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnQuit.Text = "ToolStripButton1"
        Me.TSBtnQuit.ToolTipText = "Anwendung beenden"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(24, 22)
        Me.ToolStripLabel1.Text = "Per"
        '
        'ToolStripLabelper
        '
        Me.ToolStripLabelper.Name = "ToolStripLabelper"
        Me.ToolStripLabelper.Size = New System.Drawing.Size(43, 22)
        Me.ToolStripLabelper.Text = "Datum"
        '
        'TSBtnPrevious
        '
        Me.TSBtnPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnPrevious.Image = CType(resources.GetObject("TSBtnPrevious.Image"), System.Drawing.Image)
        Me.TSBtnPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnPrevious.Name = "TSBtnPrevious"
        Me.TSBtnPrevious.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnPrevious.Text = "Vorheriger Datensatz"
        '
        'TSBtnNext
        '
        Me.TSBtnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnNext.Image = CType(resources.GetObject("TSBtnNext.Image"), System.Drawing.Image)
        Me.TSBtnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnNext.Name = "TSBtnNext"
        Me.TSBtnNext.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnNext.Text = "Nächster Datensatz"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'TsBtnSuchArt
        '
        Me.TsBtnSuchArt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsBtnSuchArt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ApplikationSucheToolStripMenuItem})
        Me.TsBtnSuchArt.Image = CType(resources.GetObject("TsBtnSuchArt.Image"), System.Drawing.Image)
        Me.TsBtnSuchArt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsBtnSuchArt.Name = "TsBtnSuchArt"
        Me.TsBtnSuchArt.Size = New System.Drawing.Size(59, 22)
        Me.TsBtnSuchArt.Text = "Suchen"
        '
        'ApplikationSucheToolStripMenuItem
        '
        Me.ApplikationSucheToolStripMenuItem.Name = "ApplikationSucheToolStripMenuItem"
        Me.ApplikationSucheToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.ApplikationSucheToolStripMenuItem.Text = "Filtern"
        '
        'ToolStriptxtSuche
        '
        Me.ToolStriptxtSuche.Name = "ToolStriptxtSuche"
        Me.ToolStriptxtSuche.Size = New System.Drawing.Size(150, 25)
        '
        'TSBtnSuche
        '
        Me.TSBtnSuche.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnSuche.Image = CType(resources.GetObject("TSBtnSuche.Image"), System.Drawing.Image)
        Me.TSBtnSuche.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnSuche.Name = "TSBtnSuche"
        Me.TSBtnSuche.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnSuche.Text = "ToolStripButton1"
        '
        'TSBtnFilterAufheben
        '
        Me.TSBtnFilterAufheben.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnFilterAufheben.Image = CType(resources.GetObject("TSBtnFilterAufheben.Image"), System.Drawing.Image)
        Me.TSBtnFilterAufheben.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnFilterAufheben.Name = "TSBtnFilterAufheben"
        Me.TSBtnFilterAufheben.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnFilterAufheben.Text = "Filter aufheben"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'TSBtnFirst
        '
        Me.TSBtnFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnFirst.Image = CType(resources.GetObject("TSBtnFirst.Image"), System.Drawing.Image)
        Me.TSBtnFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnFirst.Name = "TSBtnFirst"
        Me.TSBtnFirst.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnFirst.Text = "Erster Datensatz"
        '
        'TSBtnLast
        '
        Me.TSBtnLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnLast.Image = CType(resources.GetObject("TSBtnLast.Image"), System.Drawing.Image)
        Me.TSBtnLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnLast.Name = "TSBtnLast"
        Me.TSBtnLast.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnLast.Text = "Letzter Datensatz"
        '
        'tsbtnReadonly
        '
        Me.tsbtnReadonly.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnReadonly.Image = CType(resources.GetObject("tsbtnReadonly.Image"), System.Drawing.Image)
        Me.tsbtnReadonly.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnReadonly.Name = "tsbtnReadonly"
        Me.tsbtnReadonly.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnReadonly.Text = "ReadonlyButton"
        Me.tsbtnReadonly.Visible = False
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeStruktur)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me._Organisationseinheit1)
        Me.SplitContainer1.Panel2.Controls.Add(Me._Mitarbeiter1)
        Me.SplitContainer1.Size = New System.Drawing.Size(974, 433)
        Me.SplitContainer1.SplitterDistance = 324
        Me.SplitContainer1.TabIndex = 7
        '
        'TreeStruktur
        '
        Me.TreeStruktur.AllowDrop = True
        Me.TreeStruktur.ContextMenuStrip = Me.ctxMenuStruktur
        Me.TreeStruktur.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeStruktur.FullRowSelect = True
        Me.TreeStruktur.HideSelection = False
        Me.TreeStruktur.ImageIndex = 0
        Me.TreeStruktur.ImageList = Me.ImageList1
        Me.TreeStruktur.Location = New System.Drawing.Point(0, 0)
        Me.TreeStruktur.Name = "TreeStruktur"
        Me.TreeStruktur.SelectedImageIndex = 0
        Me.TreeStruktur.Size = New System.Drawing.Size(324, 433)
        Me.TreeStruktur.TabIndex = 1
        '
        'ctxMenuStruktur
        '
        Me.ctxMenuStruktur.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeueOrganisationseinheitToolStripMenuItem, Me.NeuerMitarbeiterToolStripMenuItem})
        Me.ctxMenuStruktur.Name = "ctxMenuStruktur"
        Me.ctxMenuStruktur.Size = New System.Drawing.Size(215, 70)
        '
        'NeueOrganisationseinheitToolStripMenuItem
        '
        Me.NeueOrganisationseinheitToolStripMenuItem.Name = "NeueOrganisationseinheitToolStripMenuItem"
        Me.NeueOrganisationseinheitToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.NeueOrganisationseinheitToolStripMenuItem.Text = "&Neue Organisationseinheit"
        '
        'NeuerMitarbeiterToolStripMenuItem
        '
        Me.NeuerMitarbeiterToolStripMenuItem.Name = "NeuerMitarbeiterToolStripMenuItem"
        Me.NeuerMitarbeiterToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.NeuerMitarbeiterToolStripMenuItem.Text = "&Neuer Mitarbeiter"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "chart-organisation-icon.png")
        Me.ImageList1.Images.SetKeyName(1, "Person-Male-Light-icon.png")
        Me.ImageList1.Images.SetKeyName(2, "chart-organisation-add-icon.png")
        Me.ImageList1.Images.SetKeyName(3, "Actions-user-group-new-icon.png")
        Me.ImageList1.Images.SetKeyName(4, "security-unlock-icon.png")
        Me.ImageList1.Images.SetKeyName(5, "security-unlock-icon_grp.png")
        Me.ImageList1.Images.SetKeyName(6, "rules-icon.png")
        Me.ImageList1.Images.SetKeyName(7, "rules-icon_grp.png")
        Me.ImageList1.Images.SetKeyName(8, "Home-Server-icon.png")
        Me.ImageList1.Images.SetKeyName(9, "Home-Server-icon.png")
        Me.ImageList1.Images.SetKeyName(10, "Maint_1.png")
        Me.ImageList1.Images.SetKeyName(11, "Maint_1.png")
        Me.ImageList1.Images.SetKeyName(12, "Main_2.png")
        Me.ImageList1.Images.SetKeyName(13, "Main_2.png")
        '
        '_Organisationseinheit1
        '
        Me._Organisationseinheit1.ConnectionFilename = Nothing
        Me._Organisationseinheit1.ConnectionString = Nothing
        Me._Organisationseinheit1.Generic_Event_Handler = Nothing
        Me._Organisationseinheit1.KeyValue = 0
        Me._Organisationseinheit1.Location = New System.Drawing.Point(17, 23)
        Me._Organisationseinheit1.Mitarbeiternr = 0
        Me._Organisationseinheit1.Name = "_Organisationseinheit1"
        Me._Organisationseinheit1.Size = New System.Drawing.Size(585, 388)
        Me._Organisationseinheit1.TabIndex = 1
        Me._Organisationseinheit1.TempFilePath = Nothing
        '
        '_Mitarbeiter1
        '
        Me._Mitarbeiter1.ConnectionFilename = Nothing
        Me._Mitarbeiter1.ConnectionString = Nothing
        Me._Mitarbeiter1.Generic_Event_Handler = Nothing
        Me._Mitarbeiter1.KeyValue = 0
        Me._Mitarbeiter1.Location = New System.Drawing.Point(33, 23)
        Me._Mitarbeiter1.Mitarbeiternr = 0
        Me._Mitarbeiter1.Name = "_Mitarbeiter1"
        Me._Mitarbeiter1.Size = New System.Drawing.Size(558, 398)
        Me._Mitarbeiter1.TabIndex = 0
        Me._Mitarbeiter1.TempFilePath = Nothing
        '
        'frmUebersicht
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(974, 482)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "frmUebersicht"
        Me.Text = "Führungslisten"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ctxMenuStruktur.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SchliessenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSBtnQuit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TsBtnSuchArt As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ApplikationSucheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStriptxtSuche As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents TSBtnSuche As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnFilterAufheben As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnReadonly As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeStruktur As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents _Mitarbeiter1 As _Mitarbeiter._Mitarbeiter
    Friend WithEvents ToolStripLabelper As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents _Organisationseinheit1 As _Organisationseinheit._Organisationseinheit
    Friend WithEvents ctxMenuStruktur As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NeueOrganisationseinheitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuerMitarbeiterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StammdatenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FaktorenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MitarbeitertypToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JahrestabelleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
