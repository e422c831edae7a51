' Stand-in for DevExpress.XtraGrid (not served by any registry here): a grid control that shows the
' rows of its DataSource through its grid view in a read-only DataGridView, the view's columns and
' options, and the navigator strip under the grid.
Imports System.Collections
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid

    Public Enum FormatConditionEnum
        Equal
        Expression
    End Enum

    ''' <summary>
    ''' A rule that colours rows; kept for the designer, not drawn.
    ''' </summary>
    Public Class StyleFormatCondition
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property ApplyToRow As Boolean
        Public Property Column As GridColumn
        Public Property Condition As FormatConditionEnum
        Public Property Expression As String
        Public Property Value1 As Object
    End Class

    ''' <summary>
    ''' Shows the rows of DataSource (a list of objects) through MainView in a read-only DataGridView,
    ''' which is its first child control. With UseEmbeddedNavigator the navigator strip shows under it.
    ''' </summary>
    Public Class GridControl
        Inherits Control
        Implements ISupportInitialize

        Private _dataSource As Object
        Private _useEmbeddedNavigator As Boolean

        Public Sub New()
            Grid = New DataGridView With {
                .Dock = DockStyle.Fill, .ReadOnly = True, .MultiSelect = False, .RowHeadersVisible = False,
                .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False,
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
            EmbeddedNavigator = New ControlNavigator(Me) With {.Dock = DockStyle.Bottom, .Visible = False}
            Controls.Add(Grid)
            Controls.Add(EmbeddedNavigator)
        End Sub

        Friend ReadOnly Property Grid As DataGridView
        Public ReadOnly Property EmbeddedNavigator As ControlNavigator
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        Public Property MainView As GridView
        Public Property MenuManager As Object
        Public ReadOnly Property ViewCollection As New List(Of BaseView)

        Public Property UseEmbeddedNavigator As Boolean
            Get
                Return _useEmbeddedNavigator
            End Get
            Set(value As Boolean)
                _useEmbeddedNavigator = value
                EmbeddedNavigator.Visible = value
            End Set
        End Property

        ''' <summary>
        ''' The rows to show, a list of objects; setting it shows them.
        ''' </summary>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                RefreshDataSource()
            End Set
        End Property

        ''' <summary>
        ''' Reads the rows of DataSource again and shows them.
        ''' </summary>
        Public Sub RefreshDataSource()
            MainView.RefreshData()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub

        ''' <summary>
        ''' Shows the column headers once the designer has set up the view.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RefreshDataSource()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Columns

    Public Class GridColumn
        Public ReadOnly Property AppearanceCell As New AppearanceObject
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public Property Caption As String
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public Property FieldName As String
        Public ReadOnly Property ImageOptions As New ImageOptions
        Public Property MaxWidth As Integer
        Public Property MinWidth As Integer
        Public Property Name As String
        Public Property UnboundType As UnboundColumnType
        Public Property Visible As Boolean
        Public Property VisibleIndex As Integer = -1
        Public Property Width As Integer

        ''' <summary>
        ''' The value of the row object's property named FieldName; Nothing when it has no such
        ''' property.
        ''' </summary>
        Friend Function GetValue(row As Object) As Object
            Return row.GetType().GetProperty(FieldName)?.GetValue(row)
        End Function
    End Class

    Public Class GridColumnSortInfo
        Public Sub New(column As GridColumn, sortOrder As ColumnSortOrder)
            Me.Column = column
            Me.SortOrder = sortOrder
        End Sub

        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property SortOrder As ColumnSortOrder
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

    ''' <summary>
    ''' A view of a grid control's data.
    ''' </summary>
    Public MustInherit Class BaseView
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit : End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit : End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

    Public Enum DrawFocusRectStyle
        None
    End Enum

    ''' <summary>
    ''' The rows of the grid control's DataSource in display order, ordered by SortInfo (which is how
    ''' grouping shows here). A row handle is a row's place in that order. The visible columns show
    ''' in VisibleIndex order.
    ''' </summary>
    Public Class GridView
        Inherits BaseView

        Private _gridControl As GridControl
        Private _rows As New List(Of Object)
        Private _focusedRowHandle As Integer = DataControllerBase.InvalidRow
        Private _shownColumns As List(Of GridColumn)
        Private _updatingGrid As Boolean

        ''' <summary>
        ''' Raised, with the view as sender, when a data row is double-clicked, after it is focused.
        ''' </summary>
        Public Event DoubleClick As EventHandler

        Public ReadOnly Property Appearance As New GridViewAppearances
        Public ReadOnly Property Columns As New List(Of GridColumn)
        Public Property FocusRectStyle As DrawFocusRectStyle
        Public ReadOnly Property FormatConditions As New List(Of StyleFormatCondition)
        Public Property GroupCount As Integer
        Public Property Name As String
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
        Public ReadOnly Property OptionsLayout As New GridOptionsLayout
        Public ReadOnly Property OptionsMenu As New GridOptionsMenu
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection
        Public ReadOnly Property OptionsView As New GridOptionsView
        Public Property RowHeight As Integer
        Public ReadOnly Property SortInfo As New List(Of GridColumnSortInfo)

        Public Property GridControl As GridControl
            Get
                Return _gridControl
            End Get
            Set(value As GridControl)
                _gridControl = value
                AddHandler value.Grid.CellDoubleClick, AddressOf Grid_CellDoubleClick
                AddHandler value.Grid.CurrentCellChanged, AddressOf Grid_CurrentCellChanged
            End Set
        End Property

        ''' <summary>
        ''' The handle of the focused row, or InvalidRow when there is none.
        ''' </summary>
        Public Property FocusedRowHandle As Integer
            Get
                Return _focusedRowHandle
            End Get
            Set(value As Integer)
                _focusedRowHandle = If(value >= 0 AndAlso value < _rows.Count, value, DataControllerBase.InvalidRow)
                If _focusedRowHandle >= 0 AndAlso _gridControl.Grid.ColumnCount > 0 Then
                    _updatingGrid = True
                    _gridControl.Grid.CurrentCell = _gridControl.Grid.Rows(_focusedRowHandle).Cells(0)
                    _updatingGrid = False
                End If
            End Set
        End Property

        Public Function GetRow(rowHandle As Integer) As Object
            Return If(rowHandle >= 0 AndAlso rowHandle < _rows.Count, _rows(rowHandle), Nothing)
        End Function

        Public Function GetFocusedRow() As Object
            Return GetRow(_focusedRowHandle)
        End Function

        ''' <summary>
        ''' The focused row's handle, or none.
        ''' </summary>
        Public Function GetSelectedRows() As Integer()
            Return If(_focusedRowHandle >= 0, {_focusedRowHandle}, New Integer() {})
        End Function

        ''' <summary>
        ''' The first row at or after startRowHandle whose value in column equals value, or InvalidRow.
        ''' </summary>
        Public Function LocateByValue(startRowHandle As Integer, column As GridColumn, value As Object) As Integer
            For rowHandle As Integer = Math.Max(0, startRowHandle) To _rows.Count - 1
                If Equals(column.GetValue(_rows(rowHandle)), value) Then Return rowHandle
            Next
            Return DataControllerBase.InvalidRow
        End Function

        ''' <summary>
        ''' Reads the rows of the grid control's DataSource again, orders them by SortInfo (a stable
        ''' sort) and shows them. The focused handle stays, within the rows there are.
        ''' </summary>
        Public Sub RefreshData()
            Dim source As IEnumerable(Of Object) = If(TryCast(_gridControl.DataSource, IEnumerable)?.Cast(Of Object)(), Enumerable.Empty(Of Object)())
            Dim ordered As IOrderedEnumerable(Of Object) = Nothing
            For Each info As GridColumnSortInfo In SortInfo
                Dim key As Func(Of Object, Object) = AddressOf info.Column.GetValue
                Dim descending As Boolean = info.SortOrder = ColumnSortOrder.Descending
                If ordered Is Nothing Then
                    ordered = If(descending, source.OrderByDescending(key), source.OrderBy(key))
                Else
                    ordered = If(descending, ordered.ThenByDescending(key), ordered.ThenBy(key))
                End If
            Next
            _rows = If(ordered, source).ToList()
            ShowRows()
            FocusedRowHandle = Math.Min(Math.Max(_focusedRowHandle, 0), _rows.Count - 1)
        End Sub

        ''' <summary>
        ''' Widens each column to its contents.
        ''' </summary>
        Public Sub BestFitColumns()
            _gridControl.Grid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub

        ''' <summary>
        ''' Groups are always expanded here, so this has nothing to do.
        ''' </summary>
        Public Sub SetGroupLevelExpanded(level As Integer, expanded As Boolean, recursive As Boolean)
        End Sub

        ''' <summary>
        ''' What a double-click on a data row does: focuses the row and raises DoubleClick.
        ''' </summary>
        Public Sub DoubleClickRow(rowHandle As Integer)
            FocusedRowHandle = rowHandle
            RaiseEvent DoubleClick(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Shows the rows in the visible columns. The columns are set up the first time only, so that
        ''' their widths stay as BestFitColumns or the user left them. Headers and rows are made high
        ''' enough for their font (Mono draws no text that does not fit).
        ''' </summary>
        Private Sub ShowRows()
            Dim grid As DataGridView = _gridControl.Grid
            If _shownColumns Is Nothing Then ShowColumns(grid)
            _updatingGrid = True
            grid.Rows.Clear()
            For Each row As Object In _rows
                grid.Rows.Add(_shownColumns.Select(Function(c) c.GetValue(row)).ToArray())
            Next
            _updatingGrid = False
        End Sub

        Private Sub ShowColumns(grid As DataGridView)
            _shownColumns = Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList()
            grid.DefaultCellStyle.Font = Appearance.Row.Font
            grid.ColumnHeadersDefaultCellStyle.Font = Appearance.HeaderPanel.Font
            grid.ColumnHeadersHeight = If(Appearance.HeaderPanel.Font, grid.Font).Height + 8
            grid.RowTemplate.Height = Math.Max(RowHeight, If(Appearance.Row.Font, grid.Font).Height + 8)
            For Each column As GridColumn In _shownColumns
                Dim gridColumn As New DataGridViewTextBoxColumn With {.HeaderText = column.Caption}
                gridColumn.DefaultCellStyle.Format = column.DisplayFormat.FormatString
                If column.Width > 0 Then gridColumn.Width = column.Width
                grid.Columns.Add(gridColumn)
            Next
        End Sub

        Private Sub Grid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex >= 0 Then DoubleClickRow(e.RowIndex)
        End Sub

        Private Sub Grid_CurrentCellChanged(sender As Object, e As EventArgs)
            If Not _updatingGrid AndAlso _gridControl.Grid.CurrentCell IsNot Nothing Then
                _focusedRowHandle = _gridControl.Grid.CurrentCell.RowIndex
            End If
        End Sub
    End Class

    Public Class GridViewAppearances
        Public ReadOnly Property GroupRow As New AppearanceObject
        Public ReadOnly Property HeaderPanel As New AppearanceObject
        Public ReadOnly Property Row As New AppearanceObject
    End Class

    Public Class GridOptionsBehavior
        Public Property AlignGroupSummaryInGroupRow As DefaultBoolean
        Public Property AllowAddRows As DefaultBoolean
        Public Property AllowDeleteRows As DefaultBoolean
        Public Property Editable As Boolean = True
        Public Property [ReadOnly] As Boolean
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowColumnMoving As Boolean = True
    End Class

    Public Class GridOptionsLayout
        Public ReadOnly Property Columns As New OptionsColumnLayout
    End Class

    Public Class OptionsColumnLayout
        Public Property AddNewColumns As Boolean = True
        Public Property RemoveOldColumns As Boolean = True
    End Class

    Public Class GridOptionsMenu
        Public Property EnableColumnMenu As Boolean = True
        Public Property EnableFooterMenu As Boolean = True
        Public Property EnableGroupPanelMenu As Boolean = True
        Public Property ShowGroupSortSummaryItems As Boolean = True
    End Class

    Public Class GridOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
    End Class

    Public Class GridOptionsView
        Public Property ColumnHeaderAutoHeight As DefaultBoolean
        Public Property RowAutoHeight As Boolean
        Public Property ShowGroupPanel As Boolean = True
    End Class

End Namespace

Namespace DevExpress.XtraEditors

    Public Enum NavigatorButtonType
        Append
        Remove
        Edit
        EndEdit
        CancelEdit
    End Enum

    ''' <summary>
    ''' A navigator button, shown as a button on the strip while Visible.
    ''' </summary>
    Public Class NavigatorButton
        Private ReadOnly _navigator As ControlNavigator
        Private ReadOnly _control As Button
        Private _enabled As Boolean = True
        Private _visible As Boolean = True

        Friend Sub New(navigator As ControlNavigator, buttonType As NavigatorButtonType)
            _navigator = navigator
            Me.ButtonType = buttonType
            _control = New Button With {.Text = buttonType.ToString(), .AutoSize = True}
            AddHandler _control.Click, Sub() PerformClick()
            navigator.Controls.Add(_control)
        End Sub

        Public ReadOnly Property ButtonType As NavigatorButtonType

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                _control.Enabled = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                _control.Visible = value
            End Set
        End Property

        ''' <summary>
        ''' What pressing the button does; see ControlNavigator.ButtonClick.
        ''' </summary>
        Public Sub PerformClick()
            _navigator.OnButtonClick(Me)
        End Sub
    End Class

    Public Class NavigatorButtons
        Friend Sub New(navigator As ControlNavigator)
            Append = New NavigatorButton(navigator, NavigatorButtonType.Append)
            Remove = New NavigatorButton(navigator, NavigatorButtonType.Remove)
            Edit = New NavigatorButton(navigator, NavigatorButtonType.Edit)
            EndEdit = New NavigatorButton(navigator, NavigatorButtonType.EndEdit)
            CancelEdit = New NavigatorButton(navigator, NavigatorButtonType.CancelEdit)
        End Sub

        Public ReadOnly Property Append As NavigatorButton
        Public ReadOnly Property Remove As NavigatorButton
        Public ReadOnly Property Edit As NavigatorButton
        Public ReadOnly Property EndEdit As NavigatorButton
        Public ReadOnly Property CancelEdit As NavigatorButton
        Public Property EnabledAutoRepeat As Boolean = True
    End Class

    Public Class NavigatorButtonClickEventArgs
        Inherits EventArgs

        Public Sub New(button As NavigatorButton)
            Me.Button = button
        End Sub

        Public ReadOnly Property Button As NavigatorButton

        ''' <summary>
        ''' Set True to stop the navigator's own action for the button.
        ''' </summary>
        Public Property Handled As Boolean
    End Class

    ''' <summary>
    ''' The strip of buttons under a grid.
    ''' </summary>
    Public Class ControlNavigator
        Inherits FlowLayoutPanel

        Private ReadOnly _gridControl As GridControl

        ''' <summary>
        ''' Raised when a button is pressed. Unless a handler sets Handled, Remove then removes the
        ''' focused row from the grid's DataSource list and shows the rows again.
        ''' </summary>
        Public Event ButtonClick As EventHandler(Of NavigatorButtonClickEventArgs)

        Friend Sub New(gridControl As GridControl)
            _gridControl = gridControl
            AutoSize = True
            Buttons = New NavigatorButtons(Me)
        End Sub

        Public ReadOnly Property Buttons As NavigatorButtons

        Friend Sub OnButtonClick(button As NavigatorButton)
            Dim e As New NavigatorButtonClickEventArgs(button)
            RaiseEvent ButtonClick(Me, e)
            Dim row As Object = _gridControl.MainView.GetFocusedRow()
            If Not e.Handled AndAlso button.ButtonType = NavigatorButtonType.Remove AndAlso row IsNot Nothing Then
                CType(_gridControl.DataSource, IList).Remove(row)
                _gridControl.RefreshDataSource()
            End If
        End Sub
    End Class

End Namespace
