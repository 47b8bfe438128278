' Stand-in for the DevExpress XtraGrid library: written only from how EVAT calls it, with only
' those members. A GridControl shows its GridView's rows in a DataGridView; cells are edited in an
' editor control laid over the cell, which writes the property of the row object.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid

    Public Class GridControl
        Inherits UserControl
        Implements ISupportInitialize

        Private _mainView As BaseView
        Private _dataSource As Object

        ''' <summary>
        ''' Raised for the keys pressed in a cell editor.
        ''' </summary>
        Public Event EditorKeyDown As KeyEventHandler

        Friend ReadOnly Table As New DataGridView With {
            .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
            .AllowUserToResizeRows = False, .RowHeadersVisible = False, .MultiSelect = False,
            .SelectionMode = DataGridViewSelectionMode.CellSelect, .AutoGenerateColumns = False,
            .BackgroundColor = SystemColors.Window, .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing}

        Public Sub New()
            Controls.Add(Table)
        End Sub

        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        Public ReadOnly Property ViewCollection As New List(Of BaseView)

        Public Property MainView As BaseView
            Get
                Return _mainView
            End Get
            Set(value As BaseView)
                _mainView = value
                If value IsNot Nothing Then value.GridControl = Me
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                ' A DataTable or any other IListSource fails the TryCast, so this stub shows no
                ' rows for it. The real GridControl binds IListSource sources such as DataTable.
                If TypeOf _mainView Is GridView Then CType(_mainView, GridView).SetRows(TryCast(value, IList))
            End Set
        End Property

        Friend Sub RaiseEditorKeyDown(sender As Object, e As KeyEventArgs)
            RaiseEvent EditorKeyDown(sender, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If TypeOf _mainView Is GridView Then CType(_mainView, GridView).Rebuild()
        End Sub

    End Class

    Public Class GridSummaryItem

        Public Sub New(summaryType As Data.SummaryItemType, fieldName As String, displayFormat As String)
            Me.SummaryType = summaryType
            Me.FieldName = fieldName
            Me.DisplayFormat = displayFormat
        End Sub

        ''' <summary>
        ''' These properties are read-only in this stub. The real summary item lets SummaryType,
        ''' FieldName and DisplayFormat be set after it is constructed.
        ''' </summary>
        Public ReadOnly Property SummaryType As Data.SummaryItemType
        Public ReadOnly Property FieldName As String
        Public ReadOnly Property DisplayFormat As String

    End Class

    ''' <summary>
    ''' A total shown in the footer under its column.
    ''' </summary>
    Public Class GridColumnSummaryItem
        Inherits GridSummaryItem

        Public Sub New(summaryType As Data.SummaryItemType, fieldName As String, displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
        End Sub

    End Class

    ''' <summary>
    ''' A total of a group of rows; rows are not grouped here, so it is only held.
    ''' </summary>
    Public Class GridGroupSummaryItem
        Inherits GridSummaryItem

        ''' <summary>
        ''' This stub drops the showInColumn argument. The real GridGroupSummaryItem keeps it as
        ''' ShowInGroupColumnFooter.
        ''' </summary>
        Public Sub New(summaryType As Data.SummaryItemType, fieldName As String, showInColumn As GridColumn, displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
        End Sub

    End Class

End Namespace

Namespace DevExpress.XtraGrid.Columns

    Public Enum FixedStyle
        None = 0
        Left = 1
        Right = 2
    End Enum

    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property [ReadOnly] As Boolean
    End Class

    ''' <summary>
    ''' A column showing the property FieldName of each row, at VisibleIndex when Visible.
    ''' </summary>
    Public Class GridColumn
        Inherits Component

        Public Property Name As String = String.Empty
        Public Property FieldName As String = String.Empty
        Public Property Caption As String = String.Empty
        Public Property Visible As Boolean
        Public Property VisibleIndex As Integer = -1
        Public Property Width As Integer = 75
        Public Property ColumnEdit As RepositoryItem
        Public Property ShowButtonMode As ShowButtonModeEnum
        ''' <summary>
        ''' This stub only stores the value and never pins a column. The real grid keeps Left and
        ''' Right fixed columns in place during horizontal scrolling.
        ''' </summary>
        Public Property Fixed As FixedStyle
        Public Property ImageAlignment As StringAlignment
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property AppearanceCell As New AppearanceObject
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property Summary As New List(Of GridSummaryItem)

    End Class

    Public Class GridColumnCollection
        Inherits Collection(Of GridColumn)

        Public Sub AddRange(columns As GridColumn())
            For Each c As GridColumn In columns
                Add(c)
            Next
        End Sub

        ''' <summary>
        ''' The column bound to the field, or else the column of that name.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return If(ColumnByFieldName(fieldName), ColumnByName(fieldName))
            End Get
        End Property

        Public Function ColumnByFieldName(fieldName As String) As GridColumn
            Return Me.FirstOrDefault(Function(c) c.FieldName = fieldName)
        End Function

        Public Function ColumnByName(name As String) As GridColumn
            Return Me.FirstOrDefault(Function(c) c.Name = name)
        End Function

    End Class

End Namespace

Namespace DevExpress.XtraGrid.Scrolling

    ''' <summary>
    ''' Which scroll bars the grid shows, and their size.
    ''' </summary>
    Public Class ScrollInfo

        Private ReadOnly _table As DataGridView

        Friend Sub New(table As DataGridView)
            _table = table
        End Sub

        Public ReadOnly Property HScrollVisible As Boolean
            Get
                Return _table.Columns.GetColumnsWidth(DataGridViewElementStates.Visible) > _table.ClientSize.Width
            End Get
        End Property

        Public ReadOnly Property VScrollVisible As Boolean
            Get
                Return _table.ColumnHeadersHeight + _table.Rows.GetRowsHeight(DataGridViewElementStates.Visible) > _table.ClientSize.Height
            End Get
        End Property

        Public ReadOnly Property HScrollRect As Rectangle
            Get
                Return New Rectangle(0, 0, _table.ClientSize.Width, SystemInformation.HorizontalScrollBarHeight)
            End Get
        End Property

        Public ReadOnly Property VScrollRect As Rectangle
            Get
                Return New Rectangle(0, 0, SystemInformation.VerticalScrollBarWidth, _table.ClientSize.Height)
            End Get
        End Property

    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

    Public Enum ShowButtonModeEnum
        [Default] = 0
        ShowAlways = 1
        ShowForFocusedCell = 2
    End Enum

    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String = String.Empty
        Public Overridable Property GridControl As GridControl

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class CellValueChangedEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer, column As GridColumn, value As Object)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.Value = value
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Value As Object

    End Class

    Public Delegate Sub CellValueChangedEventHandler(sender As Object, e As CellValueChangedEventArgs)

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

    Public Enum GridMultiSelectMode
        RowSelect = 0
        CellSelect = 1
    End Enum

    Public Enum GridMenuType
        User = 0
        Column = 1
        Row = 2
    End Enum

    Public Class OptionsBehavior
        Public Property EditorShowMode As EditorShowMode
    End Class

    Public Class OptionsCustomization
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowQuickHideColumns As Boolean = True
        Public Property AllowSort As Boolean = True
    End Class

    Public Class OptionsSelection
        ''' <summary>
        ''' This stub never reads the value, and its table always selects a single cell. The real
        ''' view lets several rows or cells be selected when it is true.
        ''' </summary>
        Public Property MultiSelect As Boolean
        Public Property MultiSelectMode As GridMultiSelectMode
    End Class

    Public Class OptionsView
        Public Property ColumnAutoWidth As Boolean = True
        Public Property ShowFooter As Boolean
        Public Property ShowGroupExpandCollapseButtons As Boolean = True
        ''' <summary>
        ''' This stub never reads the value, draws no group panel and groups no rows. The real view
        ''' shows the panel above the column headers by default.
        ''' </summary>
        Public Property ShowGroupPanel As Boolean = True
    End Class

    Public Class GridViewAppearances
        Public ReadOnly Property TopNewRow As New AppearanceObject
    End Class

    Public Class CustomRowCellEditEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer, column As GridColumn, repositoryItem As RepositoryItem)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.RepositoryItem = repositoryItem
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public Property RepositoryItem As RepositoryItem

    End Class

    Public Delegate Sub CustomRowCellEditEventHandler(sender As Object, e As CustomRowCellEditEventArgs)

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs

        Public Sub New(menuType As GridMenuType, menu As Utils.Menu.DXSubMenuItem)
            Me.MenuType = menuType
            Me.Menu = menu
        End Sub

        Public ReadOnly Property MenuType As GridMenuType
        Public ReadOnly Property Menu As Utils.Menu.DXSubMenuItem

    End Class

    Public Delegate Sub PopupMenuShowingEventHandler(sender As Object, e As PopupMenuShowingEventArgs)

    ''' <summary>
    ''' Shows the rows of its grid's DataSource (a list), one cell per visible column, and edits them.
    ''' Row handles are list indexes.
    ''' </summary>
    Public Class GridView
        Inherits BaseView

        Public Const InvalidRowHandle As Integer = Integer.MinValue

        Private _grid As GridControl
        Private _rows As IList = New List(Of Object)
        Private _focusedRow As Integer = InvalidRowHandle
        Private _focusedColumn As GridColumn

        ' The open cell editor, the cell it edits and the text it started with.
        Private _editor As Control
        Private _editorRow As Integer
        Private _editorColumn As GridColumn
        Private _editorText As String
        Private _closingEditor As Boolean

        ''' <summary>
        ''' Which scroll bars the grid shows (the program reads this field by reflection).
        ''' </summary>
        Private scrollInfo As Scrolling.ScrollInfo

        Public Event CellValueChanged As CellValueChangedEventHandler
        Public Event CustomRowCellEdit As CustomRowCellEditEventHandler
        Public Event ShowingEditor As CancelEventHandler
        ''' <summary>
        ''' This stub never raises the event. The real view raises it before it shows its column
        ''' header and row menus.
        ''' </summary>
        Public Event PopupMenuShowing As PopupMenuShowingEventHandler

        Public ReadOnly Property Columns As New GridColumnCollection
        Public ReadOnly Property GroupSummary As New List(Of GridSummaryItem)
        Public ReadOnly Property Appearance As New GridViewAppearances
        Public ReadOnly Property OptionsBehavior As New OptionsBehavior
        Public ReadOnly Property OptionsCustomization As New OptionsCustomization
        Public ReadOnly Property OptionsSelection As New OptionsSelection
        Public ReadOnly Property OptionsView As New OptionsView
        Public Property PaintStyleName As String = String.Empty

        Public Overrides Property GridControl As GridControl
            Get
                Return _grid
            End Get
            Set(value As GridControl)
                If _grid Is value Then Exit Property
                If _grid IsNot Nothing Then RemoveHandler _grid.Table.CellMouseClick, AddressOf Table_CellMouseClick
                _grid = value
                If _grid IsNot Nothing Then
                    scrollInfo = New Scrolling.ScrollInfo(_grid.Table)
                    AddHandler _grid.Table.CellMouseClick, AddressOf Table_CellMouseClick
                End If
            End Set
        End Property

        Private ReadOnly Property Table As DataGridView
            Get
                Return _grid.Table
            End Get
        End Property

#Region "Rows and values"

        Friend Sub SetRows(rows As IList)
            HideEditor()
            _rows = If(rows, New List(Of Object))
            ' The focused row stays where it was while there is a row there.
            If Not IsDataRow(_focusedRow) Then _focusedRow = If(_rows.Count > 0, 0, InvalidRowHandle)
            Rebuild()
        End Sub

        Private Function IsDataRow(rowHandle As Integer) As Boolean
            Return rowHandle >= 0 AndAlso rowHandle < _rows.Count
        End Function

        Public Function GetRow(rowHandle As Integer) As Object
            If Not IsDataRow(rowHandle) Then Return Nothing
            Return _rows(rowHandle)
        End Function

        Public Function GetFocusedRow() As Object
            Return GetRow(_focusedRow)
        End Function

        Private Shared Function PropertyOf(row As Object, column As GridColumn) As PropertyInfo
            If row Is Nothing OrElse column Is Nothing Then Return Nothing
            Return row.GetType.GetProperty(column.FieldName, BindingFlags.Public Or BindingFlags.Instance)
        End Function

        Private Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
            Dim row As Object = GetRow(rowHandle)
            Dim p As PropertyInfo = PropertyOf(row, column)
            If p Is Nothing Then Return Nothing
            Return p.GetValue(row)
        End Function

        Public Property FocusedRowHandle As Integer
            Get
                Return _focusedRow
            End Get
            Set(value As Integer)
                _focusedRow = value
                ShowFocus()
            End Set
        End Property

        Public Property FocusedColumn As GridColumn
            Get
                Return _focusedColumn
            End Get
            Set(value As GridColumn)
                _focusedColumn = value
                ShowFocus()
            End Set
        End Property

        Public ReadOnly Property FocusedValue As Object
            Get
                Return GetRowCellValue(_focusedRow, _focusedColumn)
            End Get
        End Property

        ''' <summary>
        ''' The handle of the first row, from startRowHandle on, whose value in the column equals
        ''' the given value, or InvalidRowHandle.
        ''' </summary>
        Public Function LocateByValue(startRowHandle As Integer, column As GridColumn, value As Object) As Integer
            For i As Integer = Math.Max(0, startRowHandle) To _rows.Count - 1
                If Object.Equals(GetRowCellValue(i, column), value) Then Return i
            Next
            Return InvalidRowHandle
        End Function

        ''' <summary>
        ''' Writes the value into the row's property (converted to its type) and raises
        ''' CellValueChanged. An exception of the property's setter is passed on.
        ''' </summary>
        Public Sub SetRowCellValue(rowHandle As Integer, column As GridColumn, value As Object)
            Dim row As Object = GetRow(rowHandle)
            Dim p As PropertyInfo = PropertyOf(row, column)
            If p Is Nothing OrElse Not p.CanWrite Then Exit Sub
            Try
                p.SetValue(row, ConvertValue(value, p.PropertyType))
            Catch ex As TargetInvocationException
                Throw ex.InnerException
            End Try
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(rowHandle, column, value))
            ' A handler may have bound new rows; otherwise show the changed values.
            If GetRow(rowHandle) Is row Then RefreshData()
        End Sub

        Private Shared Function ConvertValue(value As Object, type As Type) As Object
            If value Is Nothing OrElse type.IsInstanceOfType(value) Then Return value
            If TypeOf value Is String AndAlso type IsNot GetType(String) AndAlso type IsNot GetType(Object) Then
                If type Is GetType(Boolean) Then Return Boolean.Parse(CStr(value))
                Return Convert.ChangeType(Double.Parse(CStr(value), NumberStyles.Any, CultureInfo.CurrentCulture), type)
            End If
            If type Is GetType(String) Then Return value.ToString
            Return Convert.ChangeType(value, type)
        End Function

#End Region

#Region "Showing the rows"

        ''' <summary>
        ''' Builds the table's columns and rows anew.
        ''' </summary>
        Friend Sub Rebuild()
            If _grid Is Nothing Then Exit Sub
            HideEditor()
            Table.Columns.Clear()
            For Each c As GridColumn In Columns.Where(Function(col) col.Visible).OrderBy(Function(col) col.VisibleIndex)
                ' This stub makes every column NotSortable, whatever OptionsColumn.AllowSort or
                ' OptionsCustomization.AllowSort say. The real grid sorts a column when its header
                ' is clicked by default.
                Dim tc As New DataGridViewTextBoxColumn With {.HeaderText = c.Caption, .Width = c.Width, .Tag = c, .SortMode = DataGridViewColumnSortMode.NotSortable, .Resizable = If(c.OptionsColumn.AllowSize, DataGridViewTriState.True, DataGridViewTriState.False)}
                tc.DefaultCellStyle.Alignment = c.AppearanceCell.Alignment(DataGridViewContentAlignment.MiddleLeft)
                If c.AppearanceCell.Options.UseBackColor Then tc.DefaultCellStyle.BackColor = c.AppearanceCell.BackColor
                If c.AppearanceCell.Options.UseFont AndAlso c.AppearanceCell.Font IsNot Nothing Then tc.DefaultCellStyle.Font = c.AppearanceCell.Font
                tc.HeaderCell.Style.Alignment = c.AppearanceHeader.Alignment(DataGridViewContentAlignment.MiddleLeft)
                Table.Columns.Add(tc)
            Next
            Table.AutoSizeColumnsMode = If(OptionsView.ColumnAutoWidth, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            Table.Rows.Clear()
            Dim count As Integer = _rows.Count + If(OptionsView.ShowFooter, 1, 0)
            If count > 0 Then Table.Rows.Add(count)
            ' The footer in this stub is the last row of the table, so it scrolls with the data
            ' rows. The real grid draws its footer in a band fixed under the rows.
            If OptionsView.ShowFooter Then
                Dim footer As DataGridViewRow = Table.Rows(_rows.Count)
                footer.DefaultCellStyle.BackColor = SystemColors.ControlLight
                footer.DefaultCellStyle.Font = New Font(Table.Font, FontStyle.Bold)
            End If
            RefreshData()
        End Sub

        ''' <summary>
        ''' Shows the rows' current values (and the footer totals) again.
        ''' </summary>
        Public Sub RefreshData()
            If _grid Is Nothing OrElse Table.Rows.Count < _rows.Count Then Exit Sub
            For Each tc As DataGridViewColumn In Table.Columns
                Dim c As GridColumn = tc.Tag
                For r As Integer = 0 To _rows.Count - 1
                    Table.Rows(r).Cells(tc.Index).Value = DisplayText(r, c)
                Next
                If OptionsView.ShowFooter Then Table.Rows(_rows.Count).Cells(tc.Index).Value = FooterText(c)
            Next
            If TypeOf _editor Is Button AndAlso IsDataRow(_editorRow) Then _editor.Text = DisplayText(_editorRow, _editorColumn)
            ShowFocus()
        End Sub

        Private Function DisplayText(rowHandle As Integer, column As GridColumn) As String
            Dim item As RepositoryItem = EditorFor(rowHandle, column)
            Dim buttonEdit As RepositoryItemButtonEdit = TryCast(item, RepositoryItemButtonEdit)
            If buttonEdit IsNot Nothing AndAlso buttonEdit.TextEditStyle <> XtraEditors.Controls.TextEditStyles.Standard AndAlso Not TypeOf item Is RepositoryItemComboBox Then
                Return ButtonText(buttonEdit)
            End If
            Dim value As Object = GetRowCellValue(rowHandle, column)
            If column.DisplayFormat.FormatType = FormatType.None AndAlso item IsNot Nothing Then Return item.DisplayFormat.Format(value)
            Return column.DisplayFormat.Format(value)
        End Function

        Private Shared Function ButtonText(item As RepositoryItemButtonEdit) As String
            If item.Buttons.Count > 0 AndAlso item.Buttons(0).Caption <> String.Empty Then Return item.Buttons(0).Caption
            Return "..."
        End Function

        Private Function FooterText(column As GridColumn) As String
            Dim texts As New List(Of String)
            For Each s As GridSummaryItem In column.Summary
                ' This stub computes only Sum totals, so Count, Min, Max, Average and the other
                ' summary types give no text. The real grid computes those types too.
                If s.SummaryType = Data.SummaryItemType.Sum Then
                    Dim total As Double = 0
                    For r As Integer = 0 To _rows.Count - 1
                        Dim p As PropertyInfo = GetRow(r).GetType.GetProperty(s.FieldName)
                        If p IsNot Nothing AndAlso p.GetValue(GetRow(r)) IsNot Nothing Then total += Convert.ToDouble(p.GetValue(GetRow(r)))
                    Next
                    texts.Add(String.Format(If(String.IsNullOrEmpty(s.DisplayFormat), "{0}", s.DisplayFormat), total))
                End If
            Next
            Return String.Join(" ", texts)
        End Function

        Private Sub ShowFocus()
            If _grid Is Nothing Then Exit Sub
            Dim tc As DataGridViewColumn = TableColumnOf(_focusedColumn)
            If IsDataRow(_focusedRow) AndAlso tc IsNot Nothing AndAlso _focusedRow < Table.Rows.Count Then
                Table.CurrentCell = Table.Rows(_focusedRow).Cells(tc.Index)
            Else
                Table.ClearSelection()
            End If
        End Sub

        Private Function TableColumnOf(column As GridColumn) As DataGridViewColumn
            If column Is Nothing OrElse _grid Is Nothing Then Return Nothing
            Return Table.Columns.Cast(Of DataGridViewColumn).FirstOrDefault(Function(tc) tc.Tag Is column)
        End Function

        Public Sub ClearSelection()
            If _grid IsNot Nothing Then Table.ClearSelection()
        End Sub

        ''' <summary>
        ''' Lays out the grid: its bounds and the height that shows every row.
        ''' </summary>
        Public Function GetViewInfo() As ViewInfo.GridViewInfo
            Return New ViewInfo.GridViewInfo(_grid)
        End Function

#End Region

#Region "Editing"

        ''' <summary>
        ''' The editor of a cell: the column's ColumnEdit, unless CustomRowCellEdit picks another.
        ''' </summary>
        Private Function EditorFor(rowHandle As Integer, column As GridColumn) As RepositoryItem
            Dim e As New CustomRowCellEditEventArgs(rowHandle, column, column.ColumnEdit)
            RaiseEvent CustomRowCellEdit(Me, e)
            Return e.RepositoryItem
        End Function

        Private Sub Table_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.Button <> MouseButtons.Left OrElse Not IsDataRow(e.RowIndex) OrElse e.ColumnIndex < 0 Then Exit Sub
            _focusedRow = e.RowIndex
            _focusedColumn = Table.Columns(e.ColumnIndex).Tag
            ' The editor opens once the table has finished with the click, because what the editor
            ' does may bind new rows.
            _grid.BeginInvoke(New MethodInvoker(AddressOf ShowEditorAfterClick))
        End Sub

        Private Sub ShowEditorAfterClick()
            ShowEditor()
            ' A click on a button cell presses its button.
            If TypeOf _editor Is Button Then CType(_editor, Button).PerformClick()
        End Sub

        ''' <summary>
        ''' Opens the editor of the focused cell, unless the column forbids editing or a
        ''' ShowingEditor handler cancels it.
        ''' </summary>
        Public Sub ShowEditor()
            HideEditor()
            Dim tc As DataGridViewColumn = TableColumnOf(_focusedColumn)
            If tc Is Nothing OrElse Not IsDataRow(_focusedRow) OrElse Not _focusedColumn.OptionsColumn.AllowEdit Then Exit Sub
            Dim cancel As New CancelEventArgs
            RaiseEvent ShowingEditor(Me, cancel)
            If cancel.Cancel Then Exit Sub

            Dim row As Integer = _focusedRow
            Dim column As GridColumn = _focusedColumn
            Dim item As RepositoryItem = EditorFor(row, column)
            Dim value As Object = GetRowCellValue(row, column)
            Dim p As PropertyInfo = PropertyOf(GetRow(row), column)
            Dim editor As Control

            If TypeOf item Is RepositoryItemComboBox Then
                Dim combo As RepositoryItemComboBox = item
                Dim box As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
                box.Items.AddRange(combo.Items.ToArray)
                box.SelectedItem = value
                AddHandler box.SelectionChangeCommitted, Sub()
                                                             combo.RaiseCloseUp(box, New XtraEditors.Controls.CloseUpEventArgs(box.SelectedItem))
                                                             If _editor Is box Then
                                                                 If Not Object.Equals(GetRowCellValue(row, column), box.SelectedItem) Then SetRowCellValue(row, column, box.SelectedItem)
                                                                 HideEditor()
                                                             End If
                                                         End Sub
                editor = box
            ElseIf TypeOf item Is RepositoryItemButtonEdit Then
                Dim button As New Button With {.Text = DisplayText(row, column)}
                AddHandler button.Click, Sub() item.RaiseClick(button)
                editor = button
            Else
                Dim format As FormatInfo = If(item IsNot Nothing AndAlso item.EditFormat.FormatType <> FormatType.None, item.EditFormat, New FormatInfo)
                Dim box As New TextEdit With {.Text = format.Format(value), .BorderStyle = BorderStyle.FixedSingle}
                box.ReadOnly = column.OptionsColumn.ReadOnly OrElse (item IsNot Nothing AndAlso item.ReadOnly) OrElse p Is Nothing OrElse Not p.CanWrite
                box.TextAlign = If(tc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight, HorizontalAlignment.Right, HorizontalAlignment.Left)
                If item IsNot Nothing Then
                    AddHandler box.Enter, Sub() item.RaiseEnter(box)
                    AddHandler box.MouseUp, Sub(s, e) item.RaiseMouseUp(box, e)
                End If
                AddHandler box.KeyDown, AddressOf Editor_KeyDown
                AddHandler box.Leave, Sub()
                                          If _editor Is box Then
                                              PostEditor()
                                              HideEditor()
                                          End If
                                      End Sub
                editor = box
            End If

            _editor = editor
            _editorRow = row
            _editorColumn = column
            _editorText = editor.Text
            Table.CurrentCell = Table.Rows(row).Cells(tc.Index)
            Dim r As Rectangle = Table.GetCellDisplayRectangle(tc.Index, row, False)
            editor.Bounds = New Rectangle(Table.Left + r.X, Table.Top + r.Y, r.Width, r.Height)
            _grid.Controls.Add(editor)
            editor.BringToFront()
            editor.Focus()
        End Sub

        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs)
            _grid.RaiseEditorKeyDown(sender, e)
            If e.Handled OrElse _editor IsNot sender Then Exit Sub
            If e.KeyCode = Keys.Enter Then
                PostEditor()
                HideEditor()
            ElseIf e.KeyCode = Keys.Escape Then
                HideEditor()
            End If
        End Sub

        ''' <summary>
        ''' Writes the text of the open editor into its cell, when it was changed. A value the row
        ''' refuses is shown as the cell's error.
        ''' </summary>
        Public Sub PostEditor()
            Dim box As TextEdit = TryCast(_editor, TextEdit)
            If box Is Nothing OrElse box.ReadOnly OrElse box.Text = _editorText Then Exit Sub
            _editorText = box.Text
            Dim tc As DataGridViewColumn = TableColumnOf(_editorColumn)
            Try
                SetRowCellValue(_editorRow, _editorColumn, box.Text)
                If tc IsNot Nothing AndAlso IsDataRow(_editorRow) Then Table.Rows(_editorRow).Cells(tc.Index).ErrorText = String.Empty
            Catch ex As Exception
                If tc IsNot Nothing AndAlso IsDataRow(_editorRow) Then Table.Rows(_editorRow).Cells(tc.Index).ErrorText = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Shows the values of the focused row again.
        ''' </summary>
        Public Sub UpdateCurrentRow()
            ' This stub only redraws every row. The real UpdateCurrentRow validates the focused
            ' row and saves its pending edits to the data source.
            RefreshData()
        End Sub

        ''' <summary>
        ''' Closes the open editor without writing its text.
        ''' </summary>
        Public Sub HideEditor()
            If _editor Is Nothing OrElse _closingEditor Then Exit Sub
            _closingEditor = True
            Dim editor As Control = _editor
            _editor = Nothing
            _grid.Controls.Remove(editor)
            editor.Dispose()
            _closingEditor = False
        End Sub

#End Region

    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid.ViewInfo

    Public Class GridViewInfo

        Private ReadOnly _grid As GridControl

        Friend Sub New(grid As GridControl)
            _grid = grid
        End Sub

        Public ReadOnly Property Bounds As Rectangle
            Get
                Return _grid.ClientRectangle
            End Get
        End Property

        ''' <summary>
        ''' The height needed to show the headers and every row, at most the height of the bounds.
        ''' </summary>
        Public Function CalcRealViewHeight(bounds As Rectangle) As Integer
            Dim table As DataGridView = _grid.Table
            Dim height As Integer = table.ColumnHeadersHeight + table.Rows.GetRowsHeight(DataGridViewElementStates.Visible) + 2 * SystemInformation.BorderSize.Height + 2
            Return Math.Min(bounds.Height, height)
        End Function

    End Class

End Namespace
