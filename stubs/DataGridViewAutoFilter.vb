' Stand-in for the DataGridViewAutoFilter library (namespace DataGridViewAutoFilter, the
' DataGridViewAutoFilterTextBoxColumn column type). Written anew: a text column whose header has a
' drop-down button listing the column's distinct values; choosing one filters the grid's bound
' BindingSource / DataView / DataTable on it, "(Todos)" removes that filter.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace DataGridViewAutoFilter

    Public Class DataGridViewAutoFilterTextBoxColumn
        Inherits DataGridViewTextBoxColumn

        Public Sub New()
            HeaderCell = New AutoFilterHeaderCell()
            SortMode = DataGridViewColumnSortMode.Programmatic
        End Sub
    End Class

    ''' <summary>The header cell: caption, a drop-down button at the right, click elsewhere sorts.</summary>
    Friend Class AutoFilterHeaderCell
        Inherits DataGridViewColumnHeaderCell

        Private Const ButtonWidth As Integer = 16
        Private Const AllValues As String = "(Todos)"
        Private Const Blank As String = "(Vacías)"
        ''' <summary>The filter of this column, as a RowFilter expression, or "".</summary>
        Friend Filter As String = ""
        ' The filter the data source had before any column filtered it, kept to combine with.
        Private Shared ReadOnly BaseFilters As New ConditionalWeakTable(Of Object, String)

        Public Sub New()
            Style.Padding = New Padding(0, 0, ButtonWidth, 0)
        End Sub

        Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, cellBounds As Rectangle, rowIndex As Integer,
                                      cellState As DataGridViewElementStates, value As Object, formattedValue As Object, errorText As String,
                                      cellStyle As DataGridViewCellStyle, advancedBorderStyle As DataGridViewAdvancedBorderStyle,
                                      paintParts As DataGridViewPaintParts)
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
            Dim button = ButtonBounds(cellBounds)
            ControlPaint.DrawComboButton(graphics, button, If(Filter = "", ButtonState.Normal, ButtonState.Checked))
        End Sub

        Private Shared Function ButtonBounds(cell As Rectangle) As Rectangle
            Dim h = Math.Min(cell.Height - 4, 18)
            Return New Rectangle(cell.Right - ButtonWidth - 2, cell.Top + (cell.Height - h) \ 2, ButtonWidth, h)
        End Function

        Protected Overrides Sub OnMouseDown(e As DataGridViewCellMouseEventArgs)
            If DataGridView Is Nothing OrElse OwningColumn Is Nothing Then Return
            Dim bounds = DataGridView.GetCellDisplayRectangle(ColumnIndex, -1, False)
            If e.Button = MouseButtons.Left AndAlso e.X >= bounds.Width - ButtonWidth - 4 Then
                ShowValues(bounds)
            ElseIf e.Button = MouseButtons.Left Then
                ' Programmatic sort mode: sort here, as the automatic mode would.
                Dim descending = DataGridView.SortedColumn Is OwningColumn AndAlso DataGridView.SortOrder = SortOrder.Ascending
                Try
                    DataGridView.Sort(OwningColumn, If(descending, ListSortDirection.Descending, ListSortDirection.Ascending))
                Catch ex As InvalidOperationException
                    ' The data source cannot sort.
                End Try
            End If
            MyBase.OnMouseDown(e)
        End Sub

        ' The distinct values of the rows the other columns' filters let through.
        Private Sub ShowValues(bounds As Rectangle)
            Dim view = BoundView()
            If view Is Nothing OrElse String.IsNullOrEmpty(OwningColumn.DataPropertyName) OrElse Not view.Table.Columns.Contains(OwningColumn.DataPropertyName) Then Return
            Dim column = view.Table.Columns(OwningColumn.DataPropertyName)
            Dim others = Combine(BaseFilter(), OtherFilters())
            Dim values = New DataView(view.Table, others, "", DataViewRowState.CurrentRows).ToTable(True, column.ColumnName).Rows.Cast(Of DataRow)().Select(Function(r) r(0)).ToList()
            values.Sort(Function(a, b) Comparer.Default.Compare(If(IsDBNull(a), Nothing, a), If(IsDBNull(b), Nothing, b)))

            Dim list As New ListBox With {.IntegralHeight = False, .BorderStyle = BorderStyle.None}
            list.Items.Add(AllValues)
            For Each v In values
                list.Items.Add(If(IsDBNull(v), Blank, v))
            Next
            list.Size = New Size(Math.Max(bounds.Width, 160), Math.Min(320, list.ItemHeight * list.Items.Count + 6))
            Dim host As New ToolStripControlHost(list) With {.AutoSize = False, .Size = list.Size, .Margin = Padding.Empty, .Padding = Padding.Empty}
            Dim drop As New ToolStripDropDown With {.Padding = Padding.Empty}
            drop.Items.Add(host)
            Dim choose = Sub()
                             If list.SelectedIndex < 0 Then Return
                             drop.Close()
                             Dim item = list.SelectedItem
                             Filter = If(list.SelectedIndex = 0, "", Condition(column, If(TypeOf item Is String AndAlso CStr(item) = Blank AndAlso values.Any(Function(x) IsDBNull(x)), DBNull.Value, item)))
                             ApplyFilters()
                         End Sub
            AddHandler list.MouseClick, Sub(s, a) choose()
            AddHandler list.KeyDown, Sub(s, a)
                                         If a.KeyCode = Keys.Enter Then choose()
                                         If a.KeyCode = Keys.Escape Then drop.Close()
                                     End Sub
            AddHandler drop.Closed, Sub(s, a) drop.Dispose()
            drop.Show(DataGridView, New Point(bounds.Left, bounds.Bottom))
            list.Focus()
        End Sub

        ' "[col] = value" in DataView expression syntax, the value written for its type.
        Private Shared Function Condition(column As DataColumn, value As Object) As String
            Dim name = "[" & column.ColumnName.Replace("\", "\\").Replace("]", "\]") & "]"
            If value Is DBNull.Value Then Return name & " IS NULL"
            Select Case Type.GetTypeCode(column.DataType)
                Case TypeCode.String, TypeCode.Char
                    Return name & " = '" & CStr(value).Replace("'", "''") & "'"
                Case TypeCode.DateTime
                    Return name & " = #" & CDate(value).ToString("MM/dd/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "#"
                Case TypeCode.Boolean
                    Return name & " = " & If(CBool(value), "true", "false")
                Case TypeCode.Object
                    Return "Convert(" & name & ", 'System.String') = '" & Convert.ToString(value, CultureInfo.InvariantCulture).Replace("'", "''") & "'"
                Case Else
                    Return name & " = " & Convert.ToString(value, CultureInfo.InvariantCulture)
            End Select
        End Function

        Private Function OtherFilters() As String
            Return Combine(Cells().Where(Function(c) c IsNot Me).Select(Function(c) c.Filter).ToArray())
        End Function

        Private Function Cells() As IEnumerable(Of AutoFilterHeaderCell)
            Return DataGridView.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) TryCast(c.HeaderCell, AutoFilterHeaderCell)).Where(Function(c) c IsNot Nothing)
        End Function

        Private Shared Function Combine(ParamArray parts As String()) As String
            Return String.Join(" AND ", parts.Where(Function(p) Not String.IsNullOrEmpty(p)).Select(Function(p) "(" & p & ")"))
        End Function

        ''' <summary>The data source's filter before the first column filter, plus every column's filter.</summary>
        Private Sub ApplyFilters()
            Dim all = Combine(BaseFilter(), Combine(Cells().Select(Function(c) c.Filter).ToArray()))
            Dim source = DataGridView.DataSource
            If TypeOf source Is BindingSource Then
                DirectCast(source, BindingSource).Filter = If(all = "", Nothing, all)
            Else
                Dim view = BoundView()
                If view IsNot Nothing Then view.RowFilter = all
            End If
            DataGridView.InvalidateRow(-1)
            DataGridView.Invalidate()
        End Sub

        Private Function BaseFilter() As String
            Dim source = DataGridView.DataSource
            If source Is Nothing Then Return ""
            Return BaseFilters.GetValue(source, Function(s) CurrentFilter())
        End Function

        Private Function CurrentFilter() As String
            Dim source = DataGridView.DataSource
            If TypeOf source Is BindingSource Then Return If(DirectCast(source, BindingSource).Filter, "")
            Dim view = BoundView()
            Return If(view Is Nothing, "", view.RowFilter)
        End Function

        ''' <summary>The DataView the grid shows: a BindingSource's list, a DataView, or a DataTable's default view.</summary>
        Private Function BoundView() As DataView
            Dim source = DataGridView.DataSource
            If TypeOf source Is BindingSource Then
                Dim list = DirectCast(source, BindingSource).List
                If TypeOf list Is DataView Then Return DirectCast(list, DataView)
                Return Nothing
            End If
            If TypeOf source Is DataView Then Return DirectCast(source, DataView)
            If TypeOf source Is DataTable Then Return DirectCast(source, DataTable).DefaultView
            If TypeOf source Is DataSet AndAlso DataGridView.DataMember <> "" Then Return DirectCast(source, DataSet).Tables(DataGridView.DataMember).DefaultView
            Return Nothing
        End Function
    End Class

End Namespace
