' Stand-in for Infragistics.Win.UltraWinGrid, written from the calls that 001 and 002 make: the
' UltraGrid control (a DataGridView inside) and the UltraCombo control (a ComboBox inside).
' Not the maker's code.
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms

Namespace Infragistics.Win.UltraWinGrid

    ''' <summary>
    ''' A grid of the bound table's rows in a DataGridView. Rows that fail the column filters are
    ''' left out; a header click sorts where HeaderClickAction asks for it; cells are editable
    ''' unless AllowUpdate is False or CellClickAction is RowSelect (columns set to AllowEdit stay
    ''' editable), and edits are written to the DataRow.
    ''' </summary>
    Public Class UltraGrid
        Inherits UltraGridBase

        Private ReadOnly mView As New GridView
        Private mFilling As Boolean
        Private mBatch As Boolean
        Private mActive As UltraGridRow
        Private mVisible As List(Of UltraGridRow)

        Public Event AfterSelectChange As EventHandler(Of AfterSelectChangeEventArgs)
        Public Event BeforeRowsDeleted As EventHandler(Of BeforeRowsDeletedEventArgs)

        Public Sub New()
            Selected = New GridSelection(Me)
            With mView
                .Dock = DockStyle.Fill
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .BackgroundColor = SystemColors.Window
                .RowHeadersWidth = 24
            End With
            Controls.Add(mView)
            AddHandler mView.SelectionChanged, AddressOf View_SelectionChanged
            AddHandler mView.CurrentCellChanged, AddressOf View_CurrentCellChanged
            AddHandler mView.CellValueChanged, AddressOf View_CellValueChanged
            AddHandler mView.CurrentCellDirtyStateChanged, AddressOf View_CurrentCellDirtyStateChanged
            AddHandler mView.CellContentClick, AddressOf View_CellContentClick
            AddHandler mView.CellPainting, AddressOf View_CellPainting
            AddHandler mView.DataError, Sub(s, e) e.ThrowException = False
            AddHandler mView.Sorted, Sub(s, e) mVisible = Nothing
        End Sub

        Public ReadOnly Property Selected As GridSelection
        Public Property FlatMode As Boolean

        ''' <summary>The row that has the focus; a selection change makes the last selected row
        ''' active when the active row is not among the selected ones.</summary>
        Public Property ActiveRow As UltraGridRow
            Get
                Return mActive
            End Get
            Set(ByVal value As UltraGridRow)
                mActive = value
            End Set
        End Property

        Friend Overrides Function VisibleRows() As List(Of UltraGridRow)
            If mVisible Is Nothing Then
                mVisible = New List(Of UltraGridRow)
                For Each vr As DataGridViewRow In mView.Rows
                    mVisible.Add(CType(vr.Tag, UltraGridRow))
                Next
            End If
            Return mVisible
        End Function

        Friend Overrides Sub Bound()
            mActive = Nothing
            Selected.Rows.List.Clear()
            BuildColumns()
        End Sub

        Private Sub BuildColumns()
            mFilling = True
            mView.Rows.Clear()
            mView.Columns.Clear()
            mVisible = Nothing
            For Each col As UltraGridColumn In DisplayLayout.Bands(0).Columns
                Dim type As Type = Table.Columns(col.Key).DataType
                Dim v As DataGridViewColumn
                If col.Style = ColumnStyle.CheckBox Then
                    ' Shown as True/False; FillViewRow and View_CellValueChanged convert.
                    v = New DataGridViewCheckBoxColumn
                    type = GetType(Boolean)
                Else
                    v = New DataGridViewTextBoxColumn
                End If
                v.Name = col.Key
                v.HeaderText = col.Header.Caption
                v.ValueType = type
                v.Visible = Not col.Hidden
                v.Width = col.Width
                v.DefaultCellStyle.Format = col.Format
                col.View = v
                mView.Columns.Add(v)
            Next
            For Each col As UltraGridColumn In DisplayLayout.Bands(0).Columns
                If col.Header.VisiblePosition >= 0 Then col.Header.VisiblePosition = col.Header.VisiblePosition
            Next
            mFilling = False
        End Sub

        Friend Overrides Sub ColumnsChanged()
            If Table Is Nothing Then Return
            BuildColumns()
            ApplyLayout()
            RefreshView()
        End Sub

        Friend Overrides Sub ColumnRemoved(ByVal column As UltraGridColumn)
            If column.View IsNot Nothing AndAlso column.View.DataGridView Is mView Then mView.Columns.Remove(column.View)
            column.View = Nothing
        End Sub

        Friend Overrides Sub RefreshView()
            mFilling = True
            Dim sortCol As DataGridViewColumn = mView.SortedColumn
            Dim sortDir As SortOrder = mView.SortOrder
            mView.Rows.Clear()
            For Each r As UltraGridRow In AllRows
                r.View = Nothing
                If Passes(r) Then AddViewRow(r)
            Next
            If sortCol IsNot Nothing AndAlso sortCol.DataGridView Is mView Then
                mView.Sort(sortCol, If(sortDir = SortOrder.Descending, System.ComponentModel.ListSortDirection.Descending, System.ComponentModel.ListSortDirection.Ascending))
            End If
            Selected.Rows.List.RemoveAll(Function(r) r.View Is Nothing OrElse Not AllRows.Contains(r))
            ShowSelection()
            mVisible = Nothing
            mFilling = False
        End Sub

        Private Sub AddViewRow(ByVal row As UltraGridRow)
            If mView.Columns.Count = 0 Then Return
            Dim vr As DataGridViewRow = mView.Rows(mView.Rows.Add())
            vr.Tag = row
            row.View = vr
            FillViewRow(row)
        End Sub

        Private Sub FillViewRow(ByVal row As UltraGridRow)
            For Each col As UltraGridColumn In DisplayLayout.Bands(0).Columns
                If col.View Is Nothing Then Continue For
                Dim v As Object = row.DataRow(col.Key)
                If IsDBNull(v) Then v = Nothing
                If col.Style = ColumnStyle.CheckBox Then v = v IsNot Nothing AndAlso CBool(v)
                Dim cell As DataGridViewCell = row.View.Cells(col.View.Index)
                If Not Object.Equals(cell.Value, v) Then cell.Value = v
            Next
        End Sub

        Friend Overrides Sub RowAdded(ByVal row As UltraGridRow)
            If Not Passes(row) Then Return
            mFilling = True
            AddViewRow(row)
            mVisible = Nothing
            ShowSelection()
            mFilling = False
        End Sub

        Friend Overrides Sub RowChanged(ByVal row As UltraGridRow)
            ' A changed value may let the row through the filters or stop it.
            If row.View Is Nothing Then
                RowAdded(row)
            ElseIf Not Passes(row) Then
                RowRemoved(row)
            Else
                mFilling = True
                FillViewRow(row)
                mFilling = False
            End If
        End Sub

        Friend Overrides Sub RowRemoved(ByVal row As UltraGridRow)
            Selected.Rows.List.Remove(row)
            If row.View Is Nothing Then Return
            mFilling = True
            mView.Rows.Remove(row.View)
            row.View = Nothing
            mVisible = Nothing
            ShowSelection()
            mFilling = False
        End Sub

        Friend Overrides Sub NewRowAdded(ByVal row As UltraGridRow)
            mActive = row
        End Sub

        Friend Overrides Sub ApplyLayout()
            Dim band As UltraGridBand = DisplayLayout.Bands(0)
            mView.MultiSelect = EffectiveOverride(Function(o) o.SelectTypeRow) <> SelectType.Single
            Dim canEdit As Boolean = EffectiveOverride(Function(o) o.AllowUpdate) <> DefaultableBoolean.False AndAlso
                EffectiveOverride(Function(o) o.CellClickAction) <> CellClickAction.RowSelect
            Dim sortable As Boolean = EffectiveOverride(Function(o) o.HeaderClickAction) <> HeaderClickAction.Default
            For Each col As UltraGridColumn In band.Columns
                If col.View Is Nothing Then Continue For
                col.View.ReadOnly = Not (canEdit OrElse col.CellActivation = Activation.AllowEdit)
                col.View.SortMode = If(sortable, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            Next
            mView.RowHeadersVisible = EffectiveOverride(Function(o) o.RowSelectors) <> DefaultableBoolean.False
            mView.ColumnHeadersVisible = band.ColHeadersVisible
            mView.AutoSizeColumnsMode = If(DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            ' Mono fills the width only when the view is laid out or resized, not when Fill is set.
            If mView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill Then mView.PerformLayout()
        End Sub

        Friend Overrides Function IsRowSelected(ByVal row As UltraGridRow) As Boolean
            Return Selected.Rows.List.Contains(row)
        End Function

        Friend Overrides Sub SetRowSelected(ByVal row As UltraGridRow, ByVal value As Boolean)
            If row.View Is Nothing Then Return
            mBatch = True
            If value AndAlso Not mView.MultiSelect Then mView.ClearSelection()
            row.View.Selected = value
            mBatch = False
            SyncSelection()
        End Sub

        Friend Sub ClearSelection()
            mBatch = True
            mView.ClearSelection()
            mBatch = False
            SyncSelection()
        End Sub

        Friend Overrides Sub ActivateRow(ByVal row As UltraGridRow)
            mActive = row
        End Sub

        Friend Overrides Sub DeleteRow(ByVal row As UltraGridRow, ByVal displayPrompt As Boolean)
            Dim e As New BeforeRowsDeletedEventArgs With {.DisplayPromptMsg = displayPrompt}
            RaiseEvent BeforeRowsDeleted(Me, e)
            If e.DisplayPromptMsg AndAlso MessageBox.Show("Delete the selected row?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
            row.DataRow.Delete()
        End Sub

        ''' <summary>Takes the DataGridView's selection into Selected.Rows, keeping the order of
        ''' selection, and raises AfterSelectChange when it changed.</summary>
        Private Sub SyncSelection()
            Dim now As New List(Of UltraGridRow)
            For Each vr As DataGridViewRow In mView.SelectedRows
                now.Add(CType(vr.Tag, UltraGridRow))
            Next
            Dim list As List(Of UltraGridRow) = Selected.Rows.List
            Dim result As List(Of UltraGridRow) = list.Where(Function(r) now.Contains(r)).ToList()
            result.AddRange(now.Except(list).OrderBy(Function(r) r.View.Index))
            If result.SequenceEqual(list) Then Return
            list.Clear()
            list.AddRange(result)
            If result.Count > 0 AndAlso (mActive Is Nothing OrElse Not result.Contains(mActive)) Then mActive = result(result.Count - 1)
            RaiseEvent AfterSelectChange(Me, New AfterSelectChangeEventArgs)
        End Sub

        ''' <summary>Takes a selection made by the user; one the DataGridView makes by itself
        ''' (it selects the first row when shown) is put back to Selected.Rows.</summary>
        Private Sub View_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mFilling OrElse mBatch OrElse Disposing OrElse mView.Disposing Then Return
            If mView.UserInput Then
                SyncSelection()
                Return
            End If
            ShowSelection()
        End Sub

        ''' <summary>Shows Selected.Rows as the DataGridView's selection, also after the view has
        ''' moved its current row by itself.</summary>
        Private Sub ShowSelection()
            mBatch = True
            mView.ClearSelection()
            For Each r As UltraGridRow In Selected.Rows.List
                If r.View.DataGridView Is mView Then r.View.Selected = True
            Next
            mBatch = False
        End Sub

        Private Sub View_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mView.UserInput AndAlso mView.CurrentRow IsNot Nothing Then mActive = CType(mView.CurrentRow.Tag, UltraGridRow)
        End Sub

        Private Sub View_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' A ticked check box is written at once, not when the cell is left.
            If TypeOf mView.CurrentCell Is DataGridViewCheckBoxCell AndAlso mView.IsCurrentCellDirty Then mView.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        ''' <summary>Mono toggles a check box cell without marking it dirty, so the tick is written here.</summary>
        Private Sub View_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If e.RowIndex >= 0 AndAlso TypeOf mView.CurrentCell Is DataGridViewCheckBoxCell Then mView.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub View_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If mFilling OrElse e.RowIndex < 0 Then Return
            Dim row As UltraGridRow = CType(mView.Rows(e.RowIndex).Tag, UltraGridRow)
            Dim v As Object = mView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            Dim key As String = mView.Columns(e.ColumnIndex).Name
            If TypeOf mView.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn AndAlso Table.Columns(key).DataType IsNot GetType(Boolean) Then
                v = If(v IsNot Nothing AndAlso CBool(v), 1, 0)
            End If
            Try
                row.Cells(key).Value = v
            Catch ex As ArgumentException
                FillViewRow(row)
            End Try
        End Sub

        ''' <summary>Lets DrawFilter take over the borders, focus and cell data of each cell.
        ''' BeforeDrawCellData lets the filter draw over the cell's background; the cell's text is
        ''' drawn after it.</summary>
        Private Sub View_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
            If DrawFilter Is Nothing OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim p As New UIElementDrawParams(New CellUIElement(e.CellBounds), e.Graphics, mView.GridColor)
            Dim parts As DataGridViewPaintParts = e.PaintParts
            If p.Filter(DrawFilter, DrawPhase.BeforeDrawBorders) Then parts = parts And Not DataGridViewPaintParts.Border
            If p.Filter(DrawFilter, DrawPhase.BeforeDrawFocus) Then parts = parts And Not DataGridViewPaintParts.Focus
            Dim front As DataGridViewPaintParts = DataGridViewPaintParts.ContentForeground Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.ErrorIcon
            e.Paint(e.ClipBounds, parts And Not front)
            p.Filter(DrawFilter, DrawPhase.BeforeDrawCellData)
            e.Paint(e.ClipBounds, parts And front)
            e.Handled = True
        End Sub
    End Class

    ''' <summary>A DataGridView that tells whether a change comes from the mouse or keyboard.</summary>
    Friend Class GridView
        Inherits DataGridView
        Friend UserInput As Boolean

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            UserInput = True
            Try
                MyBase.OnMouseDown(e)
            Finally
                UserInput = False
            End Try
        End Sub

        Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
            UserInput = True
            Try
                Return MyBase.ProcessDataGridViewKey(e)
            Finally
                UserInput = False
            End Try
        End Function
    End Class

    ''' <summary>
    ''' A drop-down list of the bound table's rows, showing the DisplayMember column (when that is
    ''' not set, the first column not Hidden) and giving the ValueMember column as Value (when that
    ''' is not set, the shown column).
    ''' </summary>
    Public Class UltraCombo
        Inherits UltraGridBase

        Private ReadOnly mBox As New ComboBox
        Private mDisplayMember As String = ""
        Private mValueMember As String = ""
        Private mSelected As UltraGridRow
        Private mValue As Object
        Private mUpdating As Boolean
        Private mInnerLostFocus As Boolean
        Private mVisible As List(Of UltraGridRow)

        Public Event ValueChanged As EventHandler
        Public Event AfterCloseUp As EventHandler

        Public Sub New()
            mBox.Dock = DockStyle.Fill
            mBox.DropDownStyle = ComboBoxStyle.DropDown
            Controls.Add(mBox)
            AddHandler mBox.SelectedIndexChanged, AddressOf Box_SelectedIndexChanged
            AddHandler mBox.TextChanged, AddressOf Box_TextChanged
            AddHandler mBox.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler mBox.LostFocus, AddressOf Box_LostFocus
            AddHandler mBox.DropDownClosed, Sub(s, e) RaiseEvent AfterCloseUp(Me, EventArgs.Empty)
        End Sub

        Public Property Appearance As New Appearance
        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Property BorderStyle As UIElementBorderStyle
        Public Property CharacterCasing As CharacterCasing
        Public Property LimitToList As Boolean
        Public Property AllowNull As DefaultableBoolean

        Public Property DisplayMember As String
            Get
                Return mDisplayMember
            End Get
            Set(ByVal value As String)
                mDisplayMember = If(value, "")
                If Table IsNot Nothing Then RefreshView()
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return mValueMember
            End Get
            Set(ByVal value As String)
                mValueMember = If(value, "")
            End Set
        End Property

        Public Property DropDownWidth As Integer
            Get
                Return mBox.DropDownWidth
            End Get
            Set(ByVal value As Integer)
                mBox.DropDownWidth = Math.Max(1, value)
            End Set
        End Property

        Public ReadOnly Property IsDroppedDown As Boolean
            Get
                Return mBox.DroppedDown
            End Get
        End Property

        ''' <summary>Dropdown opens the list; NextItem selects the row after the selected one.</summary>
        Public Sub PerformAction(ByVal action As UltraComboAction)
            If action = UltraComboAction.Dropdown Then
                mBox.DroppedDown = True
            Else
                Dim rows As List(Of UltraGridRow) = VisibleRows()
                Dim i As Integer = If(mSelected Is Nothing, -1, rows.IndexOf(mSelected))
                If i + 1 < rows.Count Then SelectRow(rows(i + 1))
            End If
        End Sub

        ''' <summary>Setting it selects the row whose value equals it; with no such row the value
        ''' is kept as given and shown as text.</summary>
        Public Property Value As Object
            Get
                If mSelected IsNot Nothing Then Return RowValue(mSelected)
                Return mValue
            End Get
            Set(ByVal value As Object)
                Dim old As Object = Me.Value
                Dim r As UltraGridRow = VisibleRows().FirstOrDefault(Function(x) SameValue(RowValue(x), value))
                mValue = value
                ShowRow(r, If(value Is Nothing, "", value.ToString()))
                RaiseIfChanged(old)
            End Set
        End Property

        ''' <summary>Setting it selects the row showing that text; with no such row the text
        ''' becomes the Value ("" becomes Nothing).</summary>
        Public Overrides Property Text As String
            Get
                If mBox Is Nothing Then Return MyBase.Text
                Return mBox.Text
            End Get
            Set(ByVal value As String)
                If mBox Is Nothing Then
                    MyBase.Text = value
                    Return
                End If
                Dim old As Object = Me.Value
                Dim t As String = If(value, "")
                Dim r As UltraGridRow = FindByText(t)
                mValue = If(r IsNot Nothing, RowValue(r), If(t = "", Nothing, t))
                ShowRow(r, t)
                RaiseIfChanged(old)
            End Set
        End Property

        ''' <summary>The selected row; setting Nothing clears the selection and the text.</summary>
        Public Property SelectedRow As UltraGridRow
            Get
                Return mSelected
            End Get
            Set(ByVal value As UltraGridRow)
                If value IsNot Nothing Then
                    SelectRow(value)
                    Return
                End If
                Dim old As Object = Me.Value
                mValue = Nothing
                ShowRow(Nothing, "")
                RaiseIfChanged(old)
            End Set
        End Property

        Public ReadOnly Property ActiveRow As UltraGridRow
            Get
                Return mSelected
            End Get
        End Property

        Private Function Column(ByVal member As String) As String
            If member <> "" AndAlso Table IsNot Nothing AndAlso Table.Columns.Contains(member) Then Return member
            Dim cols As ColumnsCollection = DisplayLayout.Bands(0).Columns
            For Each c As UltraGridColumn In cols
                If Not c.Hidden Then Return c.Key
            Next
            If cols.Count > 0 Then Return cols(0).Key
            Return Nothing
        End Function

        Private Function DisplayText(ByVal row As UltraGridRow) As String
            Dim key As String = Column(mDisplayMember)
            If key Is Nothing Then Return ""
            Return row.Cells(key).Text
        End Function

        Private Function RowValue(ByVal row As UltraGridRow) As Object
            Dim key As String = Column(If(mValueMember <> "", mValueMember, mDisplayMember))
            If key Is Nothing Then Return Nothing
            Return row.Cells(key).Value
        End Function

        Private Function FindByText(ByVal text As String) As UltraGridRow
            Return VisibleRows().FirstOrDefault(Function(x) DisplayText(x) = text)
        End Function

        Private Shared Function SameValue(ByVal a As Object, ByVal b As Object) As Boolean
            Dim aNull As Boolean = a Is Nothing OrElse IsDBNull(a)
            Dim bNull As Boolean = b Is Nothing OrElse IsDBNull(b)
            If aNull Or bNull Then Return aNull And bNull
            Return a.Equals(b) OrElse String.Equals(a.ToString(), b.ToString(), StringComparison.OrdinalIgnoreCase)
        End Function

        Private Sub RaiseIfChanged(ByVal old As Object)
            If Not SameValue(old, Value) Then RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub SelectRow(ByVal row As UltraGridRow)
            Dim old As Object = Value
            mValue = RowValue(row)
            ShowRow(row, DisplayText(row))
            RaiseIfChanged(old)
        End Sub

        ''' <summary>Makes row the selected one and shows text (the row's text if it has one).</summary>
        Private Sub ShowRow(ByVal row As UltraGridRow, ByVal text As String)
            mSelected = row
            mUpdating = True
            Dim i As Integer = If(row Is Nothing, -1, VisibleRows().IndexOf(row))
            If i >= 0 Then
                mBox.SelectedIndex = i
            Else
                mBox.SelectedIndex = -1
                mBox.Text = text
            End If
            mUpdating = False
        End Sub

        Private Sub Box_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mUpdating OrElse mBox.SelectedIndex < 0 Then Return
            SelectRow(VisibleRows()(mBox.SelectedIndex))
        End Sub

        Private Sub Box_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mUpdating Then Return
            Dim t As String = mBox.Text
            If mSelected IsNot Nothing AndAlso DisplayText(mSelected) = t Then Return
            ' Typed by the user: take the row showing that text, if any, without touching the box.
            Dim old As Object = Value
            mSelected = FindByText(t)
            mValue = If(mSelected IsNot Nothing, RowValue(mSelected), If(t = "", Nothing, t))
            RaiseIfChanged(old)
        End Sub

        Private Sub Box_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
            mInnerLostFocus = True
            OnLostFocus(e)
            mInnerLostFocus = False
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            mBox.Focus()
        End Sub

        ''' <summary>LostFocus is raised when the focus leaves the inner box, not when this
        ''' control hands it on to the box.</summary>
        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            If mInnerLostFocus Then MyBase.OnLostFocus(e)
        End Sub

        Friend Overrides Function VisibleRows() As List(Of UltraGridRow)
            If mVisible Is Nothing Then mVisible = AllRows.Where(Function(r) Passes(r)).ToList()
            Return mVisible
        End Function

        Friend Overrides Sub Bound()
            mSelected = Nothing
        End Sub

        ''' <summary>Fills the list again and selects the row of the current value, if any.</summary>
        Friend Overrides Sub RefreshView()
            mVisible = Nothing
            Dim rows As List(Of UltraGridRow) = VisibleRows()
            Dim text As String = mBox.Text
            mUpdating = True
            mBox.Items.Clear()
            mBox.Items.AddRange(rows.Select(Function(r) CObj(DisplayText(r))).ToArray())
            mUpdating = False
            If mSelected Is Nothing OrElse Not rows.Contains(mSelected) Then
                mSelected = If(mValue Is Nothing, Nothing, rows.FirstOrDefault(Function(x) SameValue(RowValue(x), mValue)))
            End If
            ShowRow(mSelected, text)
        End Sub

        Friend Overrides Sub ApplyLayout()
        End Sub

        Friend Overrides Sub ColumnsChanged()
        End Sub

        Friend Overrides Sub ColumnRemoved(ByVal column As UltraGridColumn)
        End Sub

        Friend Overrides Sub RowAdded(ByVal row As UltraGridRow)
            RefreshView()
        End Sub

        Friend Overrides Sub RowChanged(ByVal row As UltraGridRow)
            RefreshView()
        End Sub

        Friend Overrides Sub RowRemoved(ByVal row As UltraGridRow)
            If mSelected Is row Then mSelected = Nothing
            RefreshView()
        End Sub

        Friend Overrides Function IsRowSelected(ByVal row As UltraGridRow) As Boolean
            Return mSelected Is row
        End Function

        Friend Overrides Sub SetRowSelected(ByVal row As UltraGridRow, ByVal value As Boolean)
            If value Then
                SelectRow(row)
            ElseIf mSelected Is row Then
                SelectedRow = Nothing
            End If
        End Sub

        Friend Overrides Sub ActivateRow(ByVal row As UltraGridRow)
            SelectRow(row)
        End Sub

        Friend Overrides Sub DeleteRow(ByVal row As UltraGridRow, ByVal displayPrompt As Boolean)
            row.DataRow.Delete()
        End Sub
    End Class

End Namespace
