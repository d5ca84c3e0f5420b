' Stand-in for DevExpress: BaseView, GridView and GridColumn, the view that the console's grid shows
' its event log through.
Imports System.ComponentModel
Imports System.Globalization
Imports DevExpress.Utils

Namespace XtraGrid.Views.Base
    Public Class BaseView
        Inherits Component

        Public Property Name As String
        Public Property GridControl As GridControl
    End Class
End Namespace

Namespace XtraGrid.Views.Grid
    Public Class GridView
        Inherits Base.BaseView
        Implements ISupportInitialize

        Public ReadOnly Property Appearance As New ViewAppearances
        Public ReadOnly Property AppearancePrint As New ViewAppearances
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsView As New GridOptionsView
        Public Property GroupPanelText As String
        Public ReadOnly Property Columns As New GridColumnCollection(Me)

        ''' <summary>
        ''' Raised when the filter on the view's rows changes.
        ''' </summary>
        Public Event ColumnFilterChanged As EventHandler

        ''' <summary>
        ''' The number of rows shown, after any filter.
        ''' </summary>
        Public ReadOnly Property RowCount As Integer
            Get
                Return GridControl.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The filter on the rows shown, e.g. [EventType] = 'Application'; empty shows all rows.
        ''' </summary>
        Public Property ActiveFilterString As String
            Get
                Dim table = TryCast(GridControl.DataSource, DataTable)
                Return If(table Is Nothing, "", table.DefaultView.RowFilter)
            End Get
            Set(ByVal value As String)
                ' Filters through the bound DataTable's DefaultView, so a source that is not a
                ' DataTable throws here, and the filter reaches every other binding of that
                ' DataView; DevExpress keeps the filter inside the grid view and accepts any data
                ' source.
                DirectCast(GridControl.DataSource, DataTable).DefaultView.RowFilter = value
                RaiseEvent ColumnFilterChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Friend bestFit As Boolean

        ''' <summary>
        ''' Sizes the columns to their contents, again whenever the grid binds its rows anew.
        ''' </summary>
        Public Sub BestFitColumns()
            bestFit = True
            GridControl.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub

        Friend Function ColumnValues(ByVal column As String) As IEnumerable(Of Object)
            Dim table = DirectCast(GridControl.DataSource, DataTable)
            Return table.Rows.Cast(Of DataRow)().Select(Function(r) r(column)).Where(Function(v) v IsNot DBNull.Value).Distinct().OrderBy(Function(v) v)
        End Function

        Friend Function FilterFor(ByVal column As String, ByVal value As Object) As String
            Dim literal As String
            If TypeOf value Is String Then
                literal = "'" & CStr(value).Replace("'", "''") & "'"
            ElseIf TypeOf value Is Date Then
                literal = "#" & CDate(value).ToString("MM/dd/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "#"
            Else
                literal = Convert.ToString(value, CultureInfo.InvariantCulture)
            End If
            Return "[" & column & "] = " & literal
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' Applies the behaviour and view options that the designer set to the grid.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ' In this stub the options are copied to the grid only once, here, so later changes to
            ' OptionsBehavior, OptionsView or Appearance do nothing; in DevExpress they take
            ' effect when set.
            If GridControl Is Nothing Then Return
            GridControl.ReadOnly = OptionsBehavior.ReadOnly OrElse Not OptionsBehavior.Editable
            GridControl.AllowUserToAddRows = OptionsBehavior.AllowAddRows = DefaultBoolean.True
            GridControl.AllowUserToDeleteRows = OptionsBehavior.AllowDeleteRows = DefaultBoolean.True
            If OptionsView.EnableAppearanceEvenRow Then GridControl.AlternatingRowsDefaultCellStyle.BackColor = Appearance.EvenRow.BackColor
            If Appearance.Row.Font IsNot Nothing Then GridControl.DefaultCellStyle.Font = Appearance.Row.Font
        End Sub
    End Class

    Public Class ViewAppearances
        Public ReadOnly CustomizationFormHint, DetailTip, EvenRow, FilterPanel, FocusedCell, FocusedRow, FooterPanel, GroupFooter,
            GroupPanel, GroupRow, HeaderPanel, HideSelectionRow, Lines, OddRow, Preview, Row, SelectedRow, ViewCaption As New AppearanceObject
    End Class

    Public Class GridOptionsBehavior
        Public AllowAddRows, AllowDeleteRows As DefaultBoolean
        Public Editable As Boolean = True
        Public [ReadOnly] As Boolean
    End Class

    Public Class GridOptionsView
        Public ColumnAutoWidth As Boolean = True
        Public ColumnHeaderAutoHeight As DefaultBoolean
        Public EnableAppearanceEvenRow, EnableAppearanceOddRow As Boolean
    End Class

    ''' <summary>
    ''' The view's columns by field name; the settings made for a field are applied to the grid
    ''' column shown for it.
    ''' </summary>
    Public Class GridColumnCollection
        Private ReadOnly view As GridView
        Private ReadOnly byField As New Dictionary(Of String, GridColumn)

        Friend Sub New(ByVal owner As GridView)
            view = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal fieldName As String) As GridColumn
            Get
                Dim column As DataGridViewColumn = view.GridControl.Columns(fieldName)
                If column Is Nothing Then Return Nothing
                If Not byField.ContainsKey(column.Name) Then byField(column.Name) = New GridColumn
                byField(column.Name).Show(column)
                Return byField(column.Name)
            End Get
        End Property

        Public Sub Clear()
            view.GridControl.Columns.Clear()
            byField.Clear()
        End Sub

        Friend Sub Restore(ByVal column As DataGridViewColumn)
            If byField.ContainsKey(column.Name) Then byField(column.Name).Show(column)
        End Sub
    End Class

    Public Class GridColumn
        Private shown As DataGridViewColumn
        Private captionText As String
        Public ReadOnly AppearanceHeader As New AppearanceObject, AppearanceCell As New AppearanceObject
        Public ReadOnly DisplayFormat As New FormatInfo

        Friend Sub Show(ByVal column As DataGridViewColumn)
            shown = column
            AppearanceHeader.TextOptions.Show(column.HeaderCell.Style)
            AppearanceCell.TextOptions.Show(column.DefaultCellStyle)
            DisplayFormat.Show(column.DefaultCellStyle)
            If captionText IsNot Nothing Then column.HeaderText = captionText
        End Sub

        Public Property Caption As String
            Get
                ' Throws until the column has been fetched through Columns at least once, because
                ' no grid column is attached before that; DevExpress lets Caption be read at any
                ' time.
                Return shown.HeaderText
            End Get
            Set(ByVal value As String)
                captionText = value
                shown.HeaderText = value
            End Set
        End Property
    End Class
End Namespace
