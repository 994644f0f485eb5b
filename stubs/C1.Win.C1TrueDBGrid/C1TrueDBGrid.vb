' Stand-in for the grid control C1.Win.C1TrueDBGrid, which no package registry serves.
' It is built on the framework's DataGridView and holds only the members that KPI calls: it
' shows and edits the bound table, lets the user add rows, and raises AfterColUpdate,
' AfterInsert and FetchCellTips. The designer's other properties are kept and do nothing more.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Drawing.Printing

Namespace C1.Win.C1TrueDBGrid

    Public Enum CellTipEnum
        Floating
    End Enum

    Public Enum TabActionEnum
        ColumnNavigation
    End Enum

    Public Class ColEventArgs
        Inherits EventArgs
        Public ReadOnly Property ColIndex As Integer

        Public Sub New(ByVal colIndex As Integer)
            Me.ColIndex = colIndex
        End Sub
    End Class

    Public Class FetchCellTipsEventArgs
        Inherits EventArgs
        Public ReadOnly Property ColIndex As Integer
        Public Property CellTip As String

        Public Sub New(ByVal colIndex As Integer)
            Me.ColIndex = colIndex
        End Sub
    End Class

    Public Class PreviewInfo
        Public Property Location As Point
        Public Property Size As Size
        Public Property ZoomFactor As Double
    End Class

    Public Class PrintInfo
        Public Property PageSettings As PageSettings
    End Class

    ''' <summary>A column of the grid, seen through its bound field.</summary>
    Public Class C1DataColumn
        Private ReadOnly grid As C1TrueDBGrid
        Private ReadOnly column As DataGridViewColumn

        Friend Sub New(ByVal grid As C1TrueDBGrid, ByVal column As DataGridViewColumn)
            Me.grid = grid
            Me.column = column
        End Sub

        Public ReadOnly Property DataField As String
            Get
                Return column.DataPropertyName
            End Get
        End Property

        Public Property Caption As String
            Get
                Return column.HeaderText
            End Get
            Set(ByVal value As String)
                column.HeaderText = value
            End Set
        End Property

        ''' <summary>The current row's value; DBNull in an unset cell of a new row.</summary>
        Public Property Value As Object
            Get
                Return grid.CurrentRowView()(DataField)
            End Get
            Set(ByVal value As Object)
                grid.CurrentRowView()(DataField) = value
                grid.Invalidate()
            End Set
        End Property
    End Class

    Public Class C1DataColumnCollection
        Private ReadOnly grid As C1TrueDBGrid

        Friend Sub New(ByVal grid As C1TrueDBGrid)
            Me.grid = grid
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return grid.GridColumns.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As C1DataColumn
            Get
                Return New C1DataColumn(grid, grid.GridColumns(index))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As C1DataColumn
            Get
                For Each column As DataGridViewColumn In grid.GridColumns
                    If String.Equals(column.DataPropertyName, name, StringComparison.OrdinalIgnoreCase) Then
                        Return New C1DataColumn(grid, column)
                    End If
                Next
                Throw New ArgumentException("Keine Spalte " & name)
            End Get
        End Property
    End Class

    Public Class C1TrueDBGrid
        Inherits DataGridView

        Public Event AfterColUpdate(ByVal sender As Object, ByVal e As ColEventArgs)
        Public Event AfterInsert(ByVal sender As Object, ByVal e As EventArgs)
        Public Event FetchCellTips(ByVal sender As Object, ByVal e As FetchCellTipsEventArgs)

        Public Property AlternatingRows As Boolean
        Public Property CellTips As CellTipEnum
        Public Property FilterBar As Boolean
        Public Property GroupByCaption As String
        Public Property TabAction As TabActionEnum
        Public Property PropBag As String
        Public ReadOnly Property Images As New List(Of Image)
        Public ReadOnly Property PreviewInfo As New PreviewInfo
        Public ReadOnly Property PrintInfo As New PrintInfo
        Friend ReadOnly CellTipWindow As New ToolTip
        Private newRowPending As Boolean
        Private targetColumn As Integer

        Public Property AllowAddNew As Boolean
            Get
                Return AllowUserToAddRows
            End Get
            Set(ByVal value As Boolean)
                AllowUserToAddRows = value
            End Set
        End Property

        Public Shadows ReadOnly Property Columns As C1DataColumnCollection
            Get
                Return New C1DataColumnCollection(Me)
            End Get
        End Property

        Friend ReadOnly Property GridColumns As DataGridViewColumnCollection
            Get
                Return MyBase.Columns
            End Get
        End Property

        Private ReadOnly Property Binding As CurrencyManager
            Get
                Return CType(BindingContext(DataSource, DataMember), CurrencyManager)
            End Get
        End Property

        Friend Function CurrentRowView() As DataRowView
            Return CType(Binding.Current, DataRowView)
        End Function

        Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellEndEdit(e)
            RaiseEvent AfterColUpdate(Me, New ColEventArgs(e.ColumnIndex))
            Binding.EndCurrentEdit()
            newRowPending = False
        End Sub

        Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean,
                                                               ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
            targetColumn = columnIndex
            Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
        End Function

        ''' <summary>Mono's DataGridView adds a new row to the list here each time the current
        ''' cell moves within the new row; it is added once, until an edit commits it.</summary>
        Protected Overrides Sub OnUserAddedRow(ByVal e As DataGridViewRowEventArgs)
            If newRowPending Then Exit Sub
            newRowPending = True
            Dim column As Integer = targetColumn
            MyBase.OnUserAddedRow(e)
            ' In an empty list, adding the row moves the current cell to the first column.
            If CurrentCellAddress.X <> column Then CurrentCell = CurrentRow.Cells(column)
            RaiseEvent AfterInsert(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Mono's DataGridView shows no cell tips, so the grid shows FetchCellTips' tip itself.</summary>
        Protected Overrides Sub OnCellMouseEnter(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellMouseEnter(e)
            Dim tip As New FetchCellTipsEventArgs(e.ColumnIndex)
            RaiseEvent FetchCellTips(Me, tip)
            CellTipWindow.SetToolTip(Me, tip.CellTip)
        End Sub
    End Class

End Namespace
