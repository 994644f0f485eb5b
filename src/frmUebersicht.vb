' Shows an organisation tree for one month beside an editor for the selected employee or unit
' node. The month is kept as text in ToolStripLabelper. Load sets it, the previous and next
' buttons shift it, and every change fires TextChanged, which rebuilds the tree through
' clsUebersicht.Load_Treeview. Node tags hold a three-character prefix, "MA_" or "OE_", followed
' by a key, and selecting a node passes that key and the shared connection settings to the
' matching user control. Save events raised on the shared Generic_Event_Handler rebuild the tree
' and reselect the saved node with FindNode.
Imports System
Imports System.Math
Imports System.Data.OleDb
Public Class frmUebersicht
    ''' <summary>
    ''' Builds the tree and searches it when a node is reselected after a save.
    ''' </summary>
    Dim uebersicht As New clsUebersicht
    ''' <summary>
    ''' WithEvents lets this form receive the Mitarbeiter_Saved and Organisationseinheit_Saved
    ''' events from the same Generic_Event_Handler value that both editor controls are given.
    ''' </summary>
    Private WithEvents evh As _Generic_Event_Handler.Generic_Event_Handler = Generic_Event_Handler


    Private Sub frmUebersicht_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Builds a day-first string, for example "01.7." followed by the year for July. The day is
        ' fixed at 1 so adding months never clamps. Setting Text fires TextChanged, so the first
        ' tree load happens here. Parsing it later depends on the current culture reading
        ' day.month.year.
        ToolStripLabelper.Text = "01." & Now.Month.ToString & "." & Now.Year.ToString

    End Sub
    ''' <summary>
    ''' A label that is not a date does nothing and leaves the old tree. Any exception in the first
    ''' build discards the tree and retries once on a fresh TreeView. Exceptions raised during that
    ''' retry reach the caller.
    ''' </summary>
    Sub Refresh_Tree()

        Try

            If IsDate(ToolStripLabelper.Text) = True Then

                ' BeginUpdate and EndUpdate suppress repainting while nodes are added.
                TreeStruktur.BeginUpdate()
                TreeStruktur.Nodes.Clear()
                uebersicht.Load_Treeview(TreeStruktur, CType(ToolStripLabelper.Text, Date))
                ' If Load_Treeview adds no nodes, the tree stays empty and nothing is selected.
                If TreeStruktur.Nodes.Count > 0 Then TreeStruktur.SelectedNode = TreeStruktur.Nodes(0)
                TreeStruktur.ExpandAll()

                Try

                    ' SelectedNode is Nothing when the tree is empty. The empty Catch swallows the
                    ' resulting exception so that EndUpdate still runs.
                    TreeStruktur.SelectedNode.EnsureVisible()
                Catch ex As Exception

                End Try

                TreeStruktur.EndUpdate()
            End If

        Catch

            ' Replacing a WithEvents field moves its Handles clauses to the new TreeView, so
            ' AfterSelect and NodeMouseClick follow it. The old tree is disposed, which also takes it
            ' out of Panel1.
            TreeStruktur.Dispose()
            TreeStruktur = New TreeView()
            If IsDate(ToolStripLabelper.Text) = True Then

                TreeStruktur.BeginUpdate()
                TreeStruktur.Nodes.Clear()
                uebersicht.Load_Treeview(TreeStruktur, CType(ToolStripLabelper.Text, Date))
                If TreeStruktur.Nodes.Count > 0 Then TreeStruktur.SelectedNode = TreeStruktur.Nodes(0)
                TreeStruktur.ExpandAll()
                TreeStruktur.EndUpdate()

                ' The new tree has to be added to Panel1, docked and given the image list and the
                ' context menu here, because the designer only set these on the first instance.
                SplitContainer1.Panel1.Controls.Add(TreeStruktur)
                TreeStruktur.Dock = DockStyle.Fill
                TreeStruktur.ImageList = ImageList1
                TreeStruktur.ContextMenuStrip = ctxMenuStruktur
                Try

                    TreeStruktur.SelectedNode.EnsureVisible()
                Catch ex As Exception

                End Try
            End If
        End Try
    End Sub
    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        Me.Close()

    End Sub

    Private Sub SchliessenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchliessenToolStripMenuItem.Click
        Me.TSBtnQuit_Click(sender, e)
    End Sub


    Private Sub TreeStruktur_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeStruktur.AfterSelect
        Try

            ' The first three tag characters choose the editor, and the key is the rest, so
            ' "OE_42" gives "42". A tag shorter than three characters makes Substring throw, which
            ' shows a message box. A tag with neither prefix leaves the visibility of both
            ' controls unchanged.
            If TreeStruktur.SelectedNode.Tag.ToString.Substring(0, 3) = "MA_" Then
                _Mitarbeiter1.Visible = True
                _Organisationseinheit1.Visible = False
                _Mitarbeiter1.Dock = DockStyle.Fill
                _Mitarbeiter1.Generic_Event_Handler = Generic_Event_Handler
                ' All shared settings are copied before KeyValue, which is assigned last in both
                ' branches.
                _Mitarbeiter1.ConnectionFilename = ConnectionFileName
                _Mitarbeiter1.ConnectionString = sConnectionString
                _Mitarbeiter1.TempFilePath = Tempfilepath
                _Mitarbeiter1.Mitarbeiternr = Mitarbeiternr
                _Mitarbeiter1.KeyValue = TreeStruktur.SelectedNode.Tag.ToString.Substring(3, Len(TreeStruktur.SelectedNode.Tag) - 3)

            End If

            If TreeStruktur.SelectedNode.Tag.ToString.Substring(0, 3) = "OE_" Then
                _Mitarbeiter1.Visible = False
                _Organisationseinheit1.Visible = True
                _Organisationseinheit1.Dock = DockStyle.Fill
                _Organisationseinheit1.Generic_Event_Handler = Generic_Event_Handler
                _Organisationseinheit1.ConnectionFilename = ConnectionFileName
                _Organisationseinheit1.ConnectionString = sConnectionString
                _Organisationseinheit1.TempFilePath = Tempfilepath
                _Organisationseinheit1.Mitarbeiternr = Mitarbeiternr
                _Organisationseinheit1.KeyValue = TreeStruktur.SelectedNode.Tag.ToString.Substring(3, Len(TreeStruktur.SelectedNode.Tag) - 3)

            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub ToolStripLabelper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabelper.Click

    End Sub

    ''' <summary>
    ''' Parses the label, adds one calendar month and writes it back in the culture's short date
    ''' format. That fires TextChanged and rebuilds the tree. An unparseable label makes CType throw
    ''' here.
    ''' </summary>
    Private Sub TSBtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnNext.Click
        Dim mydate As New Date
        mydate = CType(Me.ToolStripLabelper.Text, Date)
        mydate = mydate.AddMonths(1)
        Me.ToolStripLabelper.Text = mydate.ToShortDateString

    End Sub

    Private Sub ToolStripLabelper_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabelper.TextChanged
        Refresh_Tree()
    End Sub

    Private Sub TSBtnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnPrevious.Click
        Dim mydate As New Date
        mydate = CType(Me.ToolStripLabelper.Text, Date)
        mydate = mydate.AddMonths(-1)
        Me.ToolStripLabelper.Text = mydate.ToShortDateString

    End Sub

    ''' <summary>
    ''' The rebuild leaves the first node selected, so the saved node is looked up by its key and
    ''' selected again. Any failure of the lookup is swallowed.
    ''' </summary>
    Private Sub evh_Mitarbeiter_Saved(ByVal Keyvalue As String) Handles evh.Mitarbeiter_Saved
        Refresh_Tree()
        Try
            TreeStruktur.SelectedNode = uebersicht.FindNode(TreeStruktur.Nodes, Keyvalue, "")

        Catch
        End Try

    End Sub

    Private Sub evh_Organisationseinheit_Saved(ByVal Keyvalue As String) Handles evh.Organisationseinheit_Saved
        Refresh_Tree()
        ' Unlike the employee handler, no Try surrounds this lookup, so an exception from FindNode
        ' propagates to the raiser of the event.
        TreeStruktur.SelectedNode = uebersicht.FindNode(TreeStruktur.Nodes, Keyvalue, "")
    End Sub

    Private Sub NeueOrganisationseinheitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeueOrganisationseinheitToolStripMenuItem.Click
        Dim pkey As Integer
        ' The context menu disables this entry on employee nodes, so normally a unit is selected.
        ' Its key after "OE_" becomes the parent key, and "OE_7" gives 7 through implicit
        ' string-to-Integer conversion. A non-numeric key throws.
        If TreeStruktur.SelectedNode.Tag.ToString.Substring(0, 3) = "OE_" Then
            pkey = TreeStruktur.SelectedNode.Tag.ToString.Substring(3, Len(TreeStruktur.SelectedNode.Tag.ToString) - 3)
        Else
            pkey = TreeStruktur.SelectedNode.Tag.ToString.Substring(3, Len(TreeStruktur.SelectedNode.Parent.Tag.ToString) - 3)
        End If

        _Organisationseinheit1.Generic_Event_Handler = Generic_Event_Handler
        _Organisationseinheit1.ConnectionFilename = ConnectionFileName
        _Organisationseinheit1.ConnectionString = sConnectionString
        ' Connection settings are set just before Add_New_OE, because the control may not have
        ' received them yet if no unit node was selected before.
        _Organisationseinheit1.Add_New_OE(pkey)

    End Sub

    Private Sub NeuerMitarbeiterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuerMitarbeiterToolStripMenuItem.Click
        Dim pkey As Integer
        If TreeStruktur.SelectedNode.Tag.ToString.Substring(0, 3) = "OE_" Then
            pkey = TreeStruktur.SelectedNode.Tag.ToString.Substring(3, Len(TreeStruktur.SelectedNode.Tag.ToString) - 3)
        Else
            pkey = TreeStruktur.SelectedNode.Tag.ToString.Substring(3, Len(TreeStruktur.SelectedNode.Parent.Tag.ToString) - 3)
        End If

        Me._Mitarbeiter1.Generic_Event_Handler = Generic_Event_Handler
        _Mitarbeiter1.ConnectionFilename = ConnectionFileName
        _Mitarbeiter1.ConnectionString = sConnectionString

        ' Besides the parent unit key, the new employee gets the month currently shown in the
        ' label, parsed as a Date.
        _Mitarbeiter1.AddNewMa(pkey, CType(ToolStripLabelper.Text, Date))
    End Sub

    Private Sub FaktorenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FaktorenToolStripMenuItem.Click
        ' Each call opens a new table editor as a sibling child of the same MDI parent. The string
        ' argument selects the table to edit.
        Dim edit As New frmDomainEditor("Faktoren")
        edit.MdiParent = Me.MdiParent
        edit.Width = 1000
        edit.Height = 800
        edit.Text = "Tabellen-Editor: Faktoren"
        edit.Show()

    End Sub

    Private Sub MitarbeitertypToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MitarbeitertypToolStripMenuItem.Click
        Dim edit As New frmDomainEditor("Mitarbeitertyp")
        edit.MdiParent = Me.MdiParent
        edit.Width = 1000
        edit.Height = 800
        edit.Text = "Tabellen-Editor: Mitarbeitertyp"
        edit.Show()

    End Sub

    Private Sub JahrestabelleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JahrestabelleToolStripMenuItem.Click
        ' Unlike the other two editors, this one keeps its default size and title.
        Dim edit As New frmDomainEditor("Jahrestabelle")
        edit.MdiParent = Me.MdiParent
        edit.Show()
    End Sub

    Private Sub ctxMenuStruktur_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxMenuStruktur.Opening
        ' Items(0) and Items(1) are the new-unit and new-employee entries in designer order.
        ' Reordering the menu breaks this. Employee nodes cannot be parents, and with no node
        ' selected (an empty tree) there is no parent either.
        If TreeStruktur.SelectedNode Is Nothing OrElse TreeStruktur.SelectedNode.Tag.ToString.Substring(0, 2) = "MA" Then
            ctxMenuStruktur.Items(0).Enabled = False
            ctxMenuStruktur.Items(1).Enabled = False
        Else
            ctxMenuStruktur.Items(0).Enabled = True
            ctxMenuStruktur.Items(1).Enabled = True
        End If

    End Sub

    Private Sub TreeStruktur_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeStruktur.NodeMouseClick

        ' A right-click does not select a node in a TreeView by itself. Selecting the clicked node
        ' here makes the Opening check and the new-item handlers act on it, and also fires
        ' AfterSelect, which switches the editor.
        If e.Button = Windows.Forms.MouseButtons.Left Or e.Button = Windows.Forms.MouseButtons.Right Then
            TreeStruktur.SelectedNode = e.Node
        End If
    End Sub


End Class
