' Stand-in for Infragistics.Win.UltraWinGrid, written from the calls that 001 and 002 make: the
' layout model (layout, bands, columns, headers, override, groups, group-by box), column filters,
' event arguments and enums. The rows and the controls are in UltraWinGridRows.vb and
' UltraWinGridControls.vb. Not the maker's code.
Imports System.Drawing
Imports System.Text.RegularExpressions

Namespace Infragistics.Win.UltraWinGrid

    Public Enum Activation
        [Default] = 0
        AllowEdit = 1
    End Enum

    Public Enum AllowAddNew
        [Default] = 0
        No = 1
    End Enum

    Public Enum AutoFitStyle
        None = 0
        ResizeAllColumns = 1
    End Enum

    Public Enum CellClickAction
        [Default] = 0
        EditAndSelectText = 1
        RowSelect = 2
    End Enum

    Public Enum ColumnStyle
        [Default] = 0
        CheckBox = 1
    End Enum

    Public Enum FilterComparisionOperator
        Match = 1
        Contains = 2
        GreaterThanOrEqualTo = 3
        LessThanOrEqualTo = 4
    End Enum

    Public Enum FilterLogicalOperator
        [And] = 0
        [Or] = 1
    End Enum

    Public Enum FilterUIType
        [Default] = 0
        FilterRow = 1
    End Enum

    Public Enum HeaderClickAction
        [Default] = 0
        SortSingle = 1
        SortMulti = 2
    End Enum

    Public Enum ScrollBounds
        [Default] = 0
        ScrollToFill = 1
    End Enum

    Public Enum ScrollStyle
        [Default] = 0
        Immediate = 1
    End Enum

    Public Enum SelectType
        [Default] = 0
        None = 1
        [Single] = 2
        Extended = 3
        ExtendedAutoDrag = 4
    End Enum

    Public Enum UltraComboAction
        Dropdown = 1
        NextItem = 2
    End Enum

    Public Enum ViewStyleBand
        [Default] = 0
        OutlookGroupBy = 1
    End Enum

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Friend Sub New(ByVal layout As UltraGridLayout)
            Me.Layout = layout
        End Sub
        Public ReadOnly Property Layout As UltraGridLayout
    End Class

    Public Class AfterSelectChangeEventArgs
        Inherits EventArgs
    End Class

    Public Class BeforeRowsDeletedEventArgs
        Inherits EventArgs
        ''' <summary>True (the default for Delete()) asks the user before the rows go.</summary>
        Public Property DisplayPromptMsg As Boolean
    End Class

    ''' <summary>A cell as drawn; given to draw filters.</summary>
    Public Class CellUIElement
        Inherits UIElement
        Friend Sub New(ByVal rect As Rectangle)
            MyBase.New(rect)
        End Sub
    End Class

    ''' <summary>Settings shared by a layout or one band. Only Select*, Allow*, CellClickAction,
    ''' HeaderClickAction and RowSelectors change the grid's behaviour; the rest is kept.</summary>
    Public Class UltraGridOverride
        Friend Owner As UltraGridBase
        Private mSelectTypeRow As SelectType
        Private mAllowUpdate As DefaultableBoolean
        Private mCellClickAction As CellClickAction
        Private mHeaderClickAction As HeaderClickAction
        Private mRowSelectors As DefaultableBoolean

        Friend Sub New(ByVal owner As UltraGridBase)
            Me.Owner = owner
        End Sub

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.ApplyLayout()
        End Sub

        Public Property SelectTypeRow As SelectType
            Get
                Return mSelectTypeRow
            End Get
            Set(ByVal value As SelectType)
                mSelectTypeRow = value
                Changed()
            End Set
        End Property
        Public Property AllowUpdate As DefaultableBoolean
            Get
                Return mAllowUpdate
            End Get
            Set(ByVal value As DefaultableBoolean)
                mAllowUpdate = value
                Changed()
            End Set
        End Property
        Public Property CellClickAction As CellClickAction
            Get
                Return mCellClickAction
            End Get
            Set(ByVal value As CellClickAction)
                mCellClickAction = value
                Changed()
            End Set
        End Property
        Public Property HeaderClickAction As HeaderClickAction
            Get
                Return mHeaderClickAction
            End Get
            Set(ByVal value As HeaderClickAction)
                mHeaderClickAction = value
                Changed()
            End Set
        End Property
        Public Property RowSelectors As DefaultableBoolean
            Get
                Return mRowSelectors
            End Get
            Set(ByVal value As DefaultableBoolean)
                mRowSelectors = value
                Changed()
            End Set
        End Property
        ' The grid offers no user deletion or adding of rows, so these two are honoured as set.
        Public Property AllowDelete As DefaultableBoolean
        Public Property AllowAddNew As AllowAddNew
        Public Property SelectTypeCell As SelectType
        Public Property SelectTypeCol As SelectType
        Public Property FilterUIType As FilterUIType
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property HeaderStyle As HeaderStyle
        Public Property CellPadding As Integer
        Public Property MinRowHeight As Integer
        Public Property DefaultRowHeight As Integer
        Public Property ActiveCellAppearance As New Appearance
        Public Property ActiveRowAppearance As New Appearance
        Public Property CardAreaAppearance As New Appearance
        Public Property CellAppearance As New Appearance
        Public Property EditCellAppearance As New Appearance
        Public Property GroupByRowAppearance As New Appearance
        Public Property HeaderAppearance As New Appearance
        Public Property RowAlternateAppearance As New Appearance
        Public Property RowAppearance As New Appearance
        Public Property RowSelectorAppearance As New Appearance
        Public Property SelectedRowAppearance As New Appearance
        Public Property TemplateAddRowAppearance As New Appearance
    End Class

    ''' <summary>The box above a grid where columns are dropped to group rows; kept only.</summary>
    Public Class GroupByBox
        Public Property Appearance As New Appearance
        Public Property BandLabelAppearance As New Appearance
        Public Property PromptAppearance As New Appearance
        Public Property BorderStyle As UIElementBorderStyle
        Public Property Hidden As Boolean
    End Class

    ''' <summary>The look and structure of a grid or of a combo's drop-down list.</summary>
    Public Class UltraGridLayout
        Private ReadOnly mOwner As UltraGridBase
        Private mAutoFitStyle As AutoFitStyle

        Friend Sub New(ByVal owner As UltraGridBase)
            mOwner = owner
            Override = New UltraGridOverride(owner)
            Bands = New BandsCollection(owner)
        End Sub

        Public ReadOnly Property Bands As BandsCollection
        Public ReadOnly Property Override As UltraGridOverride
        Public ReadOnly Property GroupByBox As New GroupByBox
        Public Property Appearance As New Appearance

        ''' <summary>ResizeAllColumns makes the columns fill the grid's width.</summary>
        Public Property AutoFitStyle As AutoFitStyle
            Get
                Return mAutoFitStyle
            End Get
            Set(ByVal value As AutoFitStyle)
                mAutoFitStyle = value
                mOwner.ApplyLayout()
            End Set
        End Property

        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
        Public Property BorderStyle As UIElementBorderStyle
        Public Property CaptionVisible As DefaultableBoolean
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public Property ViewStyleBand As ViewStyleBand
        Public Property UseFixedHeaders As Boolean
    End Class

    ''' <summary>The bands of a layout. The data is flat, so there is always exactly band 0; it is
    ''' made anew, with no columns, on every change of DataSource.</summary>
    Public Class BandsCollection
        Private ReadOnly mOwner As UltraGridBase
        Friend Band As UltraGridBand

        Friend Sub New(ByVal owner As UltraGridBase)
            mOwner = owner
            Band = New UltraGridBand(owner)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridBand
            Get
                If index <> 0 Then Throw New ArgumentOutOfRangeException("index")
                Return Band
            End Get
        End Property
    End Class

    ''' <summary>One level of rows: its columns, column groups and filters.</summary>
    Public Class UltraGridBand
        Private ReadOnly mOwner As UltraGridBase
        Private mColHeadersVisible As Boolean = True

        Friend Sub New(ByVal owner As UltraGridBase)
            mOwner = owner
            Columns = New ColumnsCollection(owner)
            ColumnFilters = New ColumnFiltersCollection(owner)
            RowFilters = New ColumnFiltersCollection(owner)
            Override = New UltraGridOverride(owner)
        End Sub

        Public ReadOnly Property Columns As ColumnsCollection
        Public ReadOnly Property ColumnFilters As ColumnFiltersCollection
        ''' <summary>The filters of the band's Rows (RowsCollection.ColumnFilters).</summary>
        Friend ReadOnly RowFilters As ColumnFiltersCollection
        Public ReadOnly Property Groups As New GroupsCollection
        Public ReadOnly Property Override As UltraGridOverride

        Public Property ColHeadersVisible As Boolean
            Get
                Return mColHeadersVisible
            End Get
            Set(ByVal value As Boolean)
                mColHeadersVisible = value
                mOwner.ApplyLayout()
            End Set
        End Property

        ''' <summary>Adds a row to the bound table at once and returns it.</summary>
        Public Function AddNew() As UltraGridRow
            Return mOwner.AddNewRow()
        End Function
    End Class

    ''' <summary>The columns of a band; keys are matched without regard to case.</summary>
    Public Class ColumnsCollection
        Implements IEnumerable(Of UltraGridColumn)
        Private ReadOnly mOwner As UltraGridBase
        Friend ReadOnly List As New List(Of UltraGridColumn)

        Friend Sub New(ByVal owner As UltraGridBase)
            mOwner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridColumn
            Get
                Return List(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal key As String) As UltraGridColumn
            Get
                Dim i As Integer = IndexOf(key)
                If i < 0 Then Throw New ArgumentException("No column '" & key & "'.", "key")
                Return List(i)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function Exists(ByVal key As String) As Boolean
            Return IndexOf(key) >= 0
        End Function

        Public Sub Remove(ByVal index As Integer)
            Dim col As UltraGridColumn = List(index)
            List.RemoveAt(index)
            mOwner.ColumnRemoved(col)
        End Sub

        Friend Function IndexOf(ByVal key As String) As Integer
            Return List.FindIndex(Function(c) String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function GetEnumerator() As IEnumerator(Of UltraGridColumn) Implements IEnumerable(Of UltraGridColumn).GetEnumerator
            Return List.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    ''' <summary>A column of a band, named after the data column it shows.</summary>
    Public Class UltraGridColumn
        Private ReadOnly mOwner As UltraGridBase
        Private mHidden As Boolean
        Private mWidth As Integer = 100
        Private mFormat As String
        Private mStyle As ColumnStyle
        Private mCellActivation As Activation
        Friend View As Windows.Forms.DataGridViewColumn

        Friend Sub New(ByVal owner As UltraGridBase, ByVal key As String)
            mOwner = owner
            Me.Key = key
            Header = New ColumnHeader(Me)
        End Sub

        Friend ReadOnly Property Key As String
        Public ReadOnly Property Header As ColumnHeader
        Public Property CellAppearance As New Appearance
        Public Property Group As UltraGridGroup

        Public Property Hidden As Boolean
            Get
                Return mHidden
            End Get
            Set(ByVal value As Boolean)
                mHidden = value
                If View IsNot Nothing Then View.Visible = Not value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(ByVal value As Integer)
                mWidth = value
                If View IsNot Nothing AndAlso value > 0 Then View.Width = value
            End Set
        End Property

        ''' <summary>A .NET format string applied to the cells' Text and display.</summary>
        Public Property Format As String
            Get
                Return mFormat
            End Get
            Set(ByVal value As String)
                mFormat = value
                If View IsNot Nothing Then View.DefaultCellStyle.Format = value
            End Set
        End Property

        ''' <summary>CheckBox shows the cells as check boxes.</summary>
        Public Property Style As ColumnStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As ColumnStyle)
                mStyle = value
                mOwner.ColumnsChanged()
            End Set
        End Property

        ''' <summary>AllowEdit lets the cells be edited even where the grid is read-only.</summary>
        Public Property CellActivation As Activation
            Get
                Return mCellActivation
            End Get
            Set(ByVal value As Activation)
                mCellActivation = value
                mOwner.ApplyLayout()
            End Set
        End Property
    End Class

    ''' <summary>The header of a column: its caption and place.</summary>
    Public Class ColumnHeader
        Private ReadOnly mColumn As UltraGridColumn
        Private mCaption As String
        Private mVisiblePosition As Integer = -1

        Friend Sub New(ByVal column As UltraGridColumn)
            mColumn = column
            mCaption = column.Key
        End Sub

        Public Property Appearance As New Appearance

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(ByVal value As String)
                mCaption = value
                If mColumn.View IsNot Nothing Then mColumn.View.HeaderText = value
            End Set
        End Property

        ''' <summary>The display position of the column, 0 being first.</summary>
        Public Property VisiblePosition As Integer
            Get
                Return mVisiblePosition
            End Get
            Set(ByVal value As Integer)
                mVisiblePosition = value
                If mColumn.View IsNot Nothing AndAlso mColumn.View.DataGridView IsNot Nothing Then
                    mColumn.View.DisplayIndex = Math.Max(0, Math.Min(value, mColumn.View.DataGridView.Columns.Count - 1))
                End If
            End Set
        End Property
    End Class

    ''' <summary>The column groups of a band, by key.</summary>
    Public Class GroupsCollection
        Private ReadOnly mGroups As New Dictionary(Of String, UltraGridGroup)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal key As String) As UltraGridGroup
            Get
                Return mGroups(key)
            End Get
        End Property

        Public Function Add(ByVal key As String) As UltraGridGroup
            Dim g As New UltraGridGroup
            mGroups.Add(key, g)
            Return g
        End Function
    End Class

    ''' <summary>A group of columns under one header.</summary>
    Public Class UltraGridGroup
        Public ReadOnly Property Header As New GroupHeader
    End Class

    Public Class GroupHeader
        Public Property Caption As String
        Public Property Appearance As New Appearance
    End Class

    ''' <summary>
    ''' The filters of a band, or of the grid's Rows, one per column; a row shows when it passes
    ''' both sets. It passes a set when the columns that have conditions pass, all of them (And)
    ''' or any one (Or); a column passes when all its conditions hold.
    ''' </summary>
    Public Class ColumnFiltersCollection
        Private ReadOnly mOwner As UltraGridBase
        Private ReadOnly mFilters As New Dictionary(Of String, ColumnFilter)(StringComparer.OrdinalIgnoreCase)
        Private mLogicalOperator As FilterLogicalOperator

        Friend Sub New(ByVal owner As UltraGridBase)
            mOwner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal key As String) As ColumnFilter
            Get
                Dim f As ColumnFilter = Nothing
                If Not mFilters.TryGetValue(key, f) Then
                    f = New ColumnFilter(mOwner, key)
                    mFilters.Add(key, f)
                End If
                Return f
            End Get
        End Property

        ''' <summary>The filter of the band's column at index.</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As ColumnFilter
            Get
                Return Item(mOwner.DisplayLayout.Bands(0).Columns(index).Key)
            End Get
        End Property

        Public Property LogicalOperator As FilterLogicalOperator
            Get
                Return mLogicalOperator
            End Get
            Set(ByVal value As FilterLogicalOperator)
                mLogicalOperator = value
                mOwner.FiltersChanged()
            End Set
        End Property

        ''' <summary>Removes every condition; LogicalOperator stays.</summary>
        Public Sub ClearAllFilters()
            For Each f As ColumnFilter In mFilters.Values
                f.FilterConditions.List.Clear()
            Next
            mOwner.FiltersChanged()
        End Sub

        Friend Function Passes(ByVal row As UltraGridRow) As Boolean
            Dim tested As Boolean = False
            For Each f As ColumnFilter In mFilters.Values
                If f.FilterConditions.List.Count = 0 Then Continue For
                tested = True
                Dim ok As Boolean = f.Passes(row)
                If ok And mLogicalOperator = FilterLogicalOperator.Or Then Return True
                If Not ok And mLogicalOperator = FilterLogicalOperator.And Then Return False
            Next
            Return Not tested OrElse mLogicalOperator = FilterLogicalOperator.And
        End Function
    End Class

    ''' <summary>The conditions on one column.</summary>
    Public Class ColumnFilter
        Private ReadOnly mKey As String

        Friend Sub New(ByVal owner As UltraGridBase, ByVal key As String)
            mKey = key
            FilterConditions = New FilterConditionsCollection(owner)
        End Sub

        Public ReadOnly Property FilterConditions As FilterConditionsCollection

        Friend Function Passes(ByVal row As UltraGridRow) As Boolean
            If Not row.HasColumn(mKey) Then Return True
            Dim cell As UltraGridCell = row.Cells(mKey)
            For Each c As KeyValuePair(Of FilterComparisionOperator, Object) In FilterConditions.List
                If Not Holds(c.Key, cell.Value, cell.Text, c.Value) Then Return False
            Next
            Return True
        End Function

        Private Shared Function Holds(ByVal op As FilterComparisionOperator, ByVal value As Object, ByVal text As String, ByVal operand As Object) As Boolean
            Select Case op
                Case FilterComparisionOperator.Match
                    Return Regex.IsMatch(text, CStr(operand), RegexOptions.IgnoreCase)
                Case FilterComparisionOperator.Contains
                    Return text.IndexOf(CStr(operand), StringComparison.OrdinalIgnoreCase) >= 0
                Case Else
                    If value Is Nothing OrElse IsDBNull(value) OrElse operand Is Nothing Then Return False
                    Dim cmp As Integer
                    If TypeOf value Is Date Then
                        cmp = Date.Compare(CDate(value), CDate(operand))
                    ElseIf IsNumeric(value) AndAlso IsNumeric(operand) Then
                        cmp = CDbl(value).CompareTo(CDbl(operand))
                    Else
                        cmp = String.Compare(text, CStr(operand), StringComparison.CurrentCultureIgnoreCase)
                    End If
                    If op = FilterComparisionOperator.GreaterThanOrEqualTo Then Return cmp >= 0
                    Return cmp <= 0
            End Select
        End Function
    End Class

    ''' <summary>The conditions of a column filter, all of which must hold.</summary>
    Public Class FilterConditionsCollection
        Private ReadOnly mOwner As UltraGridBase
        Friend ReadOnly List As New List(Of KeyValuePair(Of FilterComparisionOperator, Object))

        Friend Sub New(ByVal owner As UltraGridBase)
            mOwner = owner
        End Sub

        Public Sub Add(ByVal comparisionOperator As FilterComparisionOperator, ByVal compareValue As Object)
            List.Add(New KeyValuePair(Of FilterComparisionOperator, Object)(comparisionOperator, compareValue))
            mOwner.FiltersChanged()
        End Sub

        Public Sub Clear()
            List.Clear()
            mOwner.FiltersChanged()
        End Sub
    End Class

End Namespace
