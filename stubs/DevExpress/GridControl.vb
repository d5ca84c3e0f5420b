' Stand-in for DevExpress: GridControl, a DataGridView that shows the rows of its DataSource through
' its main view. Clicking a column header offers "(All)" and that column's values as a filter.
Imports DevExpress.XtraGrid.Views.Base

Namespace XtraGrid
    Public Class GridControl
        Inherits DataGridView

        Public Property MainView As BaseView
        Public ReadOnly Property ViewCollection As New List(Of BaseView)

        Private ReadOnly Property View As Views.Grid.GridView
            Get
                Return TryCast(MainView, Views.Grid.GridView)
            End Get
        End Property

        ''' <summary>
        ''' The grid makes its columns again when it is first shown; each new column gets the
        ''' settings made for its field.
        ''' </summary>
        Protected Overrides Sub OnColumnAdded(ByVal e As DataGridViewColumnEventArgs)
            MyBase.OnColumnAdded(e)
            If View IsNot Nothing Then View.Columns.Restore(e.Column)
        End Sub

        Protected Overrides Sub OnDataBindingComplete(ByVal e As DataGridViewBindingCompleteEventArgs)
            MyBase.OnDataBindingComplete(e)
            If View IsNot Nothing AndAlso View.bestFit Then AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub

        Protected Overrides Sub OnColumnHeaderMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
            MyBase.OnColumnHeaderMouseClick(e)
            If View Is Nothing Then Return
            Dim column As String = Columns(e.ColumnIndex).DataPropertyName
            Dim menu As New ContextMenuStrip
            menu.Items.Add("(All)", Nothing, Sub() View.ActiveFilterString = "")
            For Each value In View.ColumnValues(column)
                menu.Items.Add(value.ToString, Nothing, Sub() View.ActiveFilterString = View.FilterFor(column, value))
            Next
            menu.Show(Me, PointToClient(Cursor.Position))
        End Sub
    End Class
End Namespace
