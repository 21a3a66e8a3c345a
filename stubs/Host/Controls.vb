' Stand-ins for the host's custom controls: the grids (TORTERIO_DataGridView, ADGV.AdvancedDataGridView), the list view,
' the quick text filter box over a grid's DataView, the grid service provider, the theme colours and the help provider.
Namespace TORTERIO

    ''' <summary>
    ''' The columns of the host's grids. Finds a column by name ignoring case, as the .NET grid does (Mono's grid compares
    ''' names case-sensitively).
    ''' </summary>
    Public Class GridColumns
        Inherits DataGridViewColumnCollection

        Public Sub New(grid As DataGridView)
            MyBase.New(grid)
        End Sub

        Default Public Shadows ReadOnly Property Item(index As Integer) As DataGridViewColumn
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Default Public Shadows ReadOnly Property Item(columnName As String) As DataGridViewColumn
            Get
                Return Cast(Of DataGridViewColumn).FirstOrDefault(Function(c) String.Equals(c.Name, columnName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The rows of the host's grid. Removing a bound row removes its item from the bound view, as the .NET grid does
    ''' (Mono's grid drops its last row from the screen instead and leaves the data as it is).
    ''' </summary>
    Public Class GridRows
        Inherits DataGridViewRowCollection

        Public Sub New(grid As DataGridView)
            MyBase.New(grid)
        End Sub

        Public Overrides Sub Remove(row As DataGridViewRow)
            If row IsNot Nothing AndAlso TypeOf row.DataBoundItem Is DataRowView Then
                CType(row.DataBoundItem, DataRowView).Delete()
            Else
                MyBase.Remove(row)
            End If
        End Sub
    End Class

    ''' <summary>The host's data grid: a DataGridView with the host's defaults.</summary>
    Public Class TORTERIO_DataGridView
        Inherits DataGridView

        Protected Overrides Function CreateColumnsInstance() As DataGridViewColumnCollection
            Return New GridColumns(Me)
        End Function

        Protected Overrides Function CreateRowsInstance() As DataGridViewRowCollection
            Return New GridRows(Me)
        End Function

        Public Shadows ReadOnly Property Columns As GridColumns
            Get
                Return CType(MyBase.Columns, GridColumns)
            End Get
        End Property

        ''' <summary>Leaving the grid commits the current row's edit to the data, as the .NET grid does (Mono's grid leaves it pending).</summary>
        Protected Overrides Sub OnLeave(e As EventArgs)
            MyBase.OnLeave(e)
            If DataSource Is Nothing OrElse BindingContext Is Nothing Then Return
            EndEdit()
            BindingContext(DataSource, DataMember).EndCurrentEdit()
        End Sub

        ''' <summary>A row sized to its cells grows with a value set later (a thumbnail), as in .NET (Mono keeps its height).</summary>
        Protected Overrides Sub OnCellValueChanged(e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            If e.RowIndex >= 0 AndAlso AutoSizeRowsMode <> DataGridViewAutoSizeRowsMode.None Then AutoResizeRow(e.RowIndex)
        End Sub

        ''' <summary>A number in a check box column is drawn ticked when it is not 0, as in .NET (Mono draws it unticked).</summary>
        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            If e.Handled OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse Not TypeOf MyBase.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn OrElse
               e.Value Is Nothing OrElse TypeOf e.Value Is Boolean OrElse Not IsNumeric(e.Value) Then Return
            e.Paint(e.CellBounds, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground)
            Dim state = If(CDec(e.Value) <> 0, VisualStyles.CheckBoxState.CheckedNormal, VisualStyles.CheckBoxState.UncheckedNormal)
            Dim box As Size = CheckBoxRenderer.GetGlyphSize(e.Graphics, state)
            CheckBoxRenderer.DrawCheckBox(e.Graphics, New Point(e.CellBounds.X + (e.CellBounds.Width - box.Width) \ 2, e.CellBounds.Y + (e.CellBounds.Height - box.Height) \ 2), state)
            e.Handled = True
        End Sub
    End Class

    ''' <summary>
    ''' A combo column whose cells show the DisplayMember of the DataSource row with the cell's value in ValueMember, and
    ''' store the ValueMember of the row picked, as the .NET combo cell does (Mono's shows and parses the value itself).
    ''' </summary>
    Public Class GridComboBoxColumn
        Inherits DataGridViewComboBoxColumn

        Public Sub New()
            CellTemplate = New GridComboBoxCell()
        End Sub
    End Class

    Public Class GridComboBoxCell
        Inherits DataGridViewComboBoxCell

        ''' <summary>The member (fromMember) of the DataSource row whose toMember equals the value; Nothing when there is none.</summary>
        Private Function Lookup(value As Object, fromMember As String, toMember As String) As Object
            Dim list As IList = If(TypeOf DataSource Is System.ComponentModel.IListSource, CType(DataSource, System.ComponentModel.IListSource).GetList(), TryCast(DataSource, IList))
            If list Is Nothing OrElse value Is Nothing OrElse value Is DBNull.Value OrElse fromMember = "" OrElse toMember = "" Then Return Nothing
            For Each item As Object In list
                Dim props = System.ComponentModel.TypeDescriptor.GetProperties(item)
                If String.Equals(CStr(props.Find(toMember, True).GetValue(item)), CStr(value)) Then Return props.Find(fromMember, True).GetValue(item)
            Next
            Return Nothing
        End Function

        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, valueTypeConverter As System.ComponentModel.TypeConverter,
                                                       formattedValueTypeConverter As System.ComponentModel.TypeConverter, context As DataGridViewDataErrorContexts) As Object
            Return If(Lookup(value, DisplayMember, ValueMember), MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context))
        End Function

        Public Overrides Function ParseFormattedValue(formattedValue As Object, cellStyle As DataGridViewCellStyle, formattedValueTypeConverter As System.ComponentModel.TypeConverter,
                                                      valueTypeConverter As System.ComponentModel.TypeConverter) As Object
            Return If(Lookup(formattedValue, ValueMember, DisplayMember), MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter))
        End Function
    End Class

    Public Class TORTERIO_ListView
        Inherits ListView
    End Class

    ''' <summary>
    ''' A text box that filters the rows of a grid: every word typed must appear in one of the grid's columns
    ''' (ExcludeColumns left out); ManualFilter is an extra row filter ANDed (or ORed) with it. FilterLabel shows the
    ''' number of rows left.
    ''' </summary>
    Public Class DataGridFilterBox
        Inherits UserControl

        Private ReadOnly m_Text As New TextBox With {.Dock = DockStyle.Fill}
        Private WithEvents m_Timer As New Timer With {.Interval = 250}
        Private m_ManualFilter As String
        Private Const Placeholder As String = "Suchtext hier eingeben..."

        Public Sub New()
            Controls.Add(m_Text)
            AddHandler m_Text.TextChanged, Sub(s, e)
                                               m_Timer.Stop()
                                               m_Timer.Start()
                                           End Sub
        End Sub

        ''' <summary>The grid filtered; when its data source changes, the filter applies to the new rows.</summary>
        Public Property Datagrid As DataGridView
            Get
                Return m_Grid
            End Get
            Set(value As DataGridView)
                If m_Grid IsNot Nothing Then RemoveHandler m_Grid.DataSourceChanged, AddressOf Grid_DataSourceChanged
                m_Grid = value
                If m_Grid IsNot Nothing Then AddHandler m_Grid.DataSourceChanged, AddressOf Grid_DataSourceChanged
            End Set
        End Property
        Private m_Grid As DataGridView

        Private Sub Grid_DataSourceChanged(sender As Object, e As EventArgs)
            Dim dv As DataView = View()
            If m_Text.Text <> Placeholder AndAlso m_Text.Text.Trim() <> "" OrElse Not String.IsNullOrEmpty(m_ManualFilter) OrElse Not String.IsNullOrEmpty(FilterPrefix) Then
                ApplyFilter()
            ElseIf dv IsNot Nothing AndAlso FilterLabel IsNot Nothing Then
                FilterLabel.Text = dv.Count & " / " & dv.Table.Rows.Count
            End If
        End Sub

        Public Property ExcludeColumns As String() = New String() {}
        Public Property FilterLabel As Label
        Public Property FilterPrefix As String
        Public Property FilterPrefixOr As Boolean
        Public Property ManualFilterOr As Boolean

        Public Property FilterDelay As Integer
            Get
                Return m_Timer.Interval
            End Get
            Set(value As Integer)
                m_Timer.Interval = Math.Max(1, value)
            End Set
        End Property

        Public Property ManualFilter As String
            Get
                Return m_ManualFilter
            End Get
            Set(value As String)
                m_ManualFilter = value
                ApplyFilter()
            End Set
        End Property

        Public Property SetFiltertext As String
            Get
                Return m_Text.Text
            End Get
            Set(value As String)
                ' Applied after the filter delay, as typed text is (a caller may still select a row of the unfiltered grid).
                m_Text.Text = value
            End Set
        End Property

        Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
            m_Timer.Stop()
            ApplyFilter()
        End Sub

        Private Function View() As DataView
            If Datagrid Is Nothing Then Return Nothing
            Dim source As Object = Datagrid.DataSource
            If TypeOf source Is BindingSource Then source = CType(source, BindingSource).List
            If TypeOf source Is DataView Then Return CType(source, DataView)
            If TypeOf source Is DataTable Then Return CType(source, DataTable).DefaultView
            Return Nothing
        End Function

        ''' <summary>Sets the row filter of the grid's view from the text, the prefix and the manual filter.</summary>
        Public Sub ApplyFilter()
            Dim dv As DataView = View()
            If dv Is Nothing Then Return
            Dim parts As New List(Of String)
            ' The hint the box shows when empty does not filter.
            Dim text As String = If(m_Text.Text = Placeholder, "", m_Text.Text)
            For Each word As String In text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                Dim ors As New List(Of String)
                For Each c As DataColumn In dv.Table.Columns
                    If ExcludeColumns IsNot Nothing AndAlso ExcludeColumns.Contains(c.ColumnName, StringComparer.OrdinalIgnoreCase) Then Continue For
                    If c.DataType Is GetType(Byte()) Then Continue For
                    ors.Add(String.Format("Convert([{0}], 'System.String') LIKE {1}", c.ColumnName.Replace("]", "\]"), TORTERIO.BLL.DialogParts.LikeText(word)))
                Next
                If ors.Count > 0 Then parts.Add("(" & String.Join(" OR ", ors) & ")")
            Next
            Dim filter As String = String.Join(" AND ", parts)
            If Not String.IsNullOrEmpty(FilterPrefix) Then filter = Combine(FilterPrefix, filter, FilterPrefixOr)
            If Not String.IsNullOrEmpty(m_ManualFilter) Then filter = Combine(m_ManualFilter, filter, ManualFilterOr)
            dv.RowFilter = filter
            If FilterLabel IsNot Nothing Then FilterLabel.Text = dv.Count & " / " & dv.Table.Rows.Count
        End Sub

        Private Shared Function Combine(a As String, b As String, useOr As Boolean) As String
            If b = "" Then Return a
            Return "(" & a & ")" & If(useOr, " OR ", " AND ") & "(" & b & ")"
        End Function
    End Class

End Namespace

Namespace TORTERIO.ADGV

    Public Enum ADGVColumnHeaderCellBehavior
        NoSort = 0
        Sorting = 1
        Filter_And_Sort = 2
        Custom = 3
    End Enum

    Public Enum ADGVFilterMenuDateTimeGrouping
        Year = 0
        Year_Month = 1
        Day = 2
        DayMonthYear = 3
    End Enum

    ''' <summary>The host's grid with column filters; the stand-in keeps its settings and sorts by header click.</summary>
    Public Class AdvancedDataGridView
        Inherits TORTERIO.TORTERIO_DataGridView

        Public Property DefaultCellBehavior As ADGVColumnHeaderCellBehavior
        Public Property DefaultDateTimeGrouping As ADGVFilterMenuDateTimeGrouping
        Public Property SortDescription As Dictionary(Of String, String)
    End Class

End Namespace

Namespace TORTERIO.RKVView.CommonUIControls.Tools

    ''' <summary>Binds data to the host's grids.</summary>
    Public Class DataGridViewServiceProvider
        ''' <summary>The host registers the grid for its own services (none here).</summary>
        Public Shared Sub Register(dgv As DataGridView)
        End Sub

        Public Shared Sub Fill(dgv As DataGridView, data As Object)
            dgv.DataSource = data
        End Sub
    End Class

End Namespace

Namespace TORTERIO.TORTERIO_Theming

    Public Class Theme
        Public Property AccentColor As Color = Color.FromArgb(0, 102, 153)
        Public Property TextColor As Color = Color.Black
        Public Property InfoColor As Color = Color.LightYellow
    End Class

    Public Class Theming
        Public Shared Property CurrentTheme As New Theme
    End Class

End Namespace

Namespace TORTERIO.BLL

    ''' <summary>The host's help provider: a WinForms HelpProvider.</summary>
    Public Class TORTERIOHelpProvider
        Inherits HelpProvider
    End Class

End Namespace
