' Stand-in for Infragistics.Win.UltraWinGrid, written from the calls that 001 and 002 make: the
' binding core shared by UltraGrid and UltraCombo, and the rows, cells and selection over the
' bound DataTable. Not the maker's code.
Imports System.ComponentModel
Imports System.Data
Imports System.Windows.Forms

Namespace Infragistics.Win.UltraWinGrid

    ''' <summary>
    ''' What UltraGrid and UltraCombo share: the bound table, one row object per data row, the
    ''' layout and InitializeLayout. Every control keeps its own rows and position, so one table
    ''' can be bound to several controls.
    ''' </summary>
    Public MustInherit Class UltraGridBase
        Inherits Control
        Implements ISupportInitialize

        Private mDataSource As Object
        Friend Table As DataTable
        Friend ReadOnly AllRows As New List(Of UltraGridRow)
        Private ReadOnly mRowOf As New Dictionary(Of DataRow, UltraGridRow)

        Public Event InitializeLayout As EventHandler(Of InitializeLayoutEventArgs)

        Protected Sub New()
            DisplayLayout = New UltraGridLayout(Me)
            Rows = New RowsCollection(Me)
        End Sub

        Public ReadOnly Property DisplayLayout As UltraGridLayout
        Public ReadOnly Property Rows As RowsCollection
        Public Property DrawFilter As IUIElementDrawFilter
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean

        ''' <summary>
        ''' A DataTable, or a list of plain values (a String()) shown as one column. Setting it
        ''' makes the columns, raises InitializeLayout and then shows the rows; Nothing empties it.
        ''' </summary>
        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(ByVal value As Object)
                If Table IsNot Nothing Then
                    RemoveHandler Table.RowChanged, AddressOf Table_RowChanged
                    RemoveHandler Table.RowDeleted, AddressOf Table_RowDeleted
                    RemoveHandler Table.TableCleared, AddressOf Table_TableCleared
                End If
                mDataSource = value
                Table = Nothing
                If TypeOf value Is DataTable Then
                    Table = CType(value, DataTable)
                ElseIf TypeOf value Is DataView Then
                    Table = CType(value, DataView).Table
                ElseIf TypeOf value Is IEnumerable Then
                    Table = New DataTable
                    Table.Columns.Add("Value", GetType(Object))
                    For Each item As Object In CType(value, IEnumerable)
                        Table.Rows.Add(item)
                    Next
                End If
                DisplayLayout.Bands.Band = New UltraGridBand(Me)
                If Table IsNot Nothing Then
                    For Each dc As DataColumn In Table.Columns
                        DisplayLayout.Bands.Band.Columns.List.Add(New UltraGridColumn(Me, dc.ColumnName))
                    Next
                    AddHandler Table.RowChanged, AddressOf Table_RowChanged
                    AddHandler Table.RowDeleted, AddressOf Table_RowDeleted
                    AddHandler Table.TableCleared, AddressOf Table_TableCleared
                End If
                LoadRows()
                Bound()
                If Table IsNot Nothing Then RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(DisplayLayout))
                ApplyLayout()
                RefreshView()
            End Set
        End Property

        Private Sub LoadRows()
            AllRows.Clear()
            mRowOf.Clear()
            If Table Is Nothing Then Return
            For Each dr As DataRow In Table.Rows
                If dr.RowState <> DataRowState.Deleted And dr.RowState <> DataRowState.Detached Then AddRow(dr)
            Next
        End Sub

        Private Function AddRow(ByVal dr As DataRow) As UltraGridRow
            Dim r As New UltraGridRow(Me, dr)
            AllRows.Add(r)
            mRowOf(dr) = r
            Return r
        End Function

        Private Sub Table_RowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
            Dim r As UltraGridRow = Nothing
            If e.Action = DataRowAction.Add Then
                If Not mRowOf.ContainsKey(e.Row) Then RowAdded(AddRow(e.Row))
            ElseIf mRowOf.TryGetValue(e.Row, r) Then
                RowChanged(r)
            End If
        End Sub

        Private Sub Table_RowDeleted(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
            Dim r As UltraGridRow = Nothing
            If mRowOf.TryGetValue(e.Row, r) Then
                AllRows.Remove(r)
                mRowOf.Remove(e.Row)
                RowRemoved(r)
            End If
        End Sub

        Private Sub Table_TableCleared(ByVal sender As Object, ByVal e As DataTableClearEventArgs)
            LoadRows()
            RefreshView()
        End Sub

        ''' <summary>Whether the row passes both the band's filters and those of its Rows.</summary>
        Friend Function Passes(ByVal row As UltraGridRow) As Boolean
            Return DisplayLayout.Bands.Band.ColumnFilters.Passes(row) AndAlso DisplayLayout.Bands.Band.RowFilters.Passes(row)
        End Function

        Friend Function AddNewRow() As UltraGridRow
            If Table Is Nothing Then Throw New InvalidOperationException("The grid is not bound.")
            Dim dr As DataRow = Table.NewRow()
            Table.Rows.Add(dr)
            Dim r As UltraGridRow = mRowOf(dr)
            NewRowAdded(r)
            Return r
        End Function

        ''' <summary>The value of a band override if set there, else the layout's.</summary>
        Friend Function EffectiveOverride(Of T)(ByVal pick As Func(Of UltraGridOverride, T)) As T
            Dim v As T = pick(DisplayLayout.Bands.Band.Override)
            If Convert.ToInt32(v) = 0 Then v = pick(DisplayLayout.Override)
            Return v
        End Function

        ''' <summary>The rows shown, in the order shown.</summary>
        Friend MustOverride Function VisibleRows() As List(Of UltraGridRow)
        ''' <summary>The columns were made anew for a new DataSource; the rows not yet shown.</summary>
        Friend MustOverride Sub Bound()
        ''' <summary>Shows the rows again after a new binding or a change of filters.</summary>
        Friend MustOverride Sub RefreshView()
        ''' <summary>Applies the override and layout settings that change behaviour.</summary>
        Friend MustOverride Sub ApplyLayout()
        Friend MustOverride Sub ColumnsChanged()
        Friend MustOverride Sub ColumnRemoved(ByVal column As UltraGridColumn)
        Friend MustOverride Sub RowAdded(ByVal row As UltraGridRow)
        Friend MustOverride Sub RowChanged(ByVal row As UltraGridRow)
        Friend MustOverride Sub RowRemoved(ByVal row As UltraGridRow)
        Friend MustOverride Sub SetRowSelected(ByVal row As UltraGridRow, ByVal value As Boolean)
        Friend MustOverride Function IsRowSelected(ByVal row As UltraGridRow) As Boolean
        Friend MustOverride Sub ActivateRow(ByVal row As UltraGridRow)
        Friend MustOverride Sub DeleteRow(ByVal row As UltraGridRow, ByVal displayPrompt As Boolean)
        Friend Overridable Sub NewRowAdded(ByVal row As UltraGridRow)
        End Sub

        Friend Sub FiltersChanged()
            RefreshView()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The rows of a grid or combo as shown: filtered out rows are left out.</summary>
    Public Class RowsCollection
        Implements IEnumerable(Of UltraGridRow)
        Private ReadOnly mOwner As UltraGridBase

        Friend Sub New(ByVal owner As UltraGridBase)
            mOwner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridRow
            Get
                Return mOwner.VisibleRows()(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mOwner.VisibleRows().Count
            End Get
        End Property

        ''' <summary>Filters of their own, beside DisplayLayout.Bands(0).ColumnFilters.</summary>
        Public ReadOnly Property ColumnFilters As ColumnFiltersCollection
            Get
                Return mOwner.DisplayLayout.Bands(0).RowFilters
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of UltraGridRow) Implements IEnumerable(Of UltraGridRow).GetEnumerator
            Return mOwner.VisibleRows().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>A row over one DataRow of the bound table.</summary>
    Public Class UltraGridRow
        Friend ReadOnly Owner As UltraGridBase
        Friend ReadOnly DataRow As DataRow
        Friend View As DataGridViewRow

        Friend Sub New(ByVal owner As UltraGridBase, ByVal dataRow As DataRow)
            Me.Owner = owner
            Me.DataRow = dataRow
            Cells = New CellsCollection(Me)
        End Sub

        Public ReadOnly Property Cells As CellsCollection

        ''' <summary>The place of the row among the rows shown, or -1.</summary>
        Public ReadOnly Property Index As Integer
            Get
                Return Owner.VisibleRows().IndexOf(Me)
            End Get
        End Property

        Public Property Selected As Boolean
            Get
                Return Owner.IsRowSelected(Me)
            End Get
            Set(ByVal value As Boolean)
                Owner.SetRowSelected(Me, value)
            End Set
        End Property

        ''' <summary>Makes this the active row.</summary>
        Public Sub Activate()
            Owner.ActivateRow(Me)
        End Sub

        ''' <summary>Deletes the data row; raises BeforeRowsDeleted and, unless its
        ''' DisplayPromptMsg is then False, asks the user first.</summary>
        Public Sub Delete(Optional ByVal displayPrompt As Boolean = True)
            Owner.DeleteRow(Me, displayPrompt)
        End Sub

        Friend Function HasColumn(ByVal key As String) As Boolean
            Return DataRow.Table.Columns.Contains(key)
        End Function
    End Class

    ''' <summary>The cells of a row, by the band's column index or by column key (any case).</summary>
    Public Class CellsCollection
        Private ReadOnly mRow As UltraGridRow

        Friend Sub New(ByVal row As UltraGridRow)
            mRow = row
        End Sub

        Default Public ReadOnly Property Item(ByVal key As String) As UltraGridCell
            Get
                Dim dc As DataColumn = mRow.DataRow.Table.Columns(key)
                If dc Is Nothing Then Throw New ArgumentException("No column '" & key & "'.", "key")
                Return New UltraGridCell(mRow, dc)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridCell
            Get
                Return Item(mRow.Owner.DisplayLayout.Bands(0).Columns(index).Key)
            End Get
        End Property
    End Class

    ''' <summary>One value of a row; setting it writes to the DataRow.</summary>
    Public Class UltraGridCell
        Private ReadOnly mRow As UltraGridRow
        Private ReadOnly mColumn As DataColumn

        Friend Sub New(ByVal row As UltraGridRow, ByVal column As DataColumn)
            mRow = row
            mColumn = column
        End Sub

        ''' <summary>The stored value (DBNull when empty). An empty string set into a column
        ''' that is not text stores DBNull.</summary>
        Public Property Value As Object
            Get
                Return mRow.DataRow(mColumn)
            End Get
            Set(ByVal value As Object)
                If value Is Nothing OrElse (mColumn.DataType IsNot GetType(String) AndAlso TypeOf value Is String AndAlso CStr(value) = "") Then
                    value = DBNull.Value
                End If
                mRow.DataRow(mColumn) = value
            End Set
        End Property

        ''' <summary>The value as shown, with the column's Format applied.</summary>
        Public ReadOnly Property Text As String
            Get
                Dim v As Object = Value
                If v Is Nothing OrElse IsDBNull(v) Then Return ""
                Dim cols As ColumnsCollection = mRow.Owner.DisplayLayout.Bands(0).Columns
                Dim i As Integer = cols.IndexOf(mColumn.ColumnName)
                If i >= 0 AndAlso Not String.IsNullOrEmpty(cols(i).Format) AndAlso TypeOf v Is IFormattable Then
                    Return CType(v, IFormattable).ToString(cols(i).Format, Nothing)
                End If
                Return v.ToString()
            End Get
        End Property
    End Class

    ''' <summary>What is selected in a grid.</summary>
    Public Class GridSelection
        Friend Sub New(ByVal owner As UltraGrid)
            Rows = New SelectedRowsCollection(owner)
        End Sub

        Public ReadOnly Property Rows As SelectedRowsCollection
    End Class

    ''' <summary>The selected rows, in the order they were selected.</summary>
    Public Class SelectedRowsCollection
        Private ReadOnly mOwner As UltraGrid
        Friend ReadOnly List As New List(Of UltraGridRow)

        Friend Sub New(ByVal owner As UltraGrid)
            mOwner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridRow
            Get
                Return List(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Sub Clear()
            mOwner.ClearSelection()
        End Sub
    End Class

End Namespace
