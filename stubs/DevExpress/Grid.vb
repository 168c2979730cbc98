' Stand-in for the DevExpress WinForms controls: DevExpress.XtraGrid. GridControl shows its DataSource
' (a Microsoft.VisualBasic.Collection or other list of objects, a DataTable or a list of DataRows)
' in a read-only DataGridView, one row per item, in the main GridView's visible columns (by
' VisibleIndex), each cell read by the column's FieldName (a property or field of the item, or a
' column of the row). GridView.ExportToHtml writes the same captions and rows as an HTML table.

Namespace DevExpress.XtraGrid

    Public Class GridControlNavigator
        Public Property Name As String = ""
    End Class

    Public Class ViewRepositoryCollection
        Private ReadOnly _views As New List(Of BaseView)()

        Public Sub AddRange(views As BaseView())
            _views.AddRange(views)
        End Sub
    End Class

    Public Class GridControl
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _table As New DataGridView()
        Private ReadOnly _embeddedNavigator As New GridControlNavigator()
        Private ReadOnly _viewCollection As New ViewRepositoryCollection()
        Private _mainView As BaseView
        Private _dataSource As Object
        Private _initCount As Integer

        Public Sub New()
            _table.Dock = DockStyle.Fill
            ' Always read-only, whatever the view's OptionsBehavior.Editable holds, while
            ' DevExpress's grid lets the user edit the cells of an editable view.
            _table.ReadOnly = True
            _table.AllowUserToAddRows = False
            _table.AllowUserToDeleteRows = False
            _table.RowHeadersVisible = False
            _table.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Controls.Add(_table)
        End Sub

        Public ReadOnly Property EmbeddedNavigator As GridControlNavigator
            Get
                Return _embeddedNavigator
            End Get
        End Property

        Public ReadOnly Property ViewCollection As ViewRepositoryCollection
            Get
                Return _viewCollection
            End Get
        End Property

        Public Property MainView As BaseView
            Get
                Return _mainView
            End Get
            Set(value As BaseView)
                _mainView = value
                RefreshRows()
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                ' Rows are copied once: later changes to a DataTable or binding list show only
                ' after DataSource, the main view or a column is set again, while DevExpress's
                ' grid follows their change notifications.
                _dataSource = value
                RefreshRows()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            RefreshRows()
        End Sub

        ''' <summary>Fills the table from the DataSource in the main view's visible columns.</summary>
        Friend Sub RefreshRows()
            If _initCount > 0 Then Return
            _table.Rows.Clear()
            _table.Columns.Clear()
            Dim view As GridView = TryCast(_mainView, GridView)
            If view Is Nothing Then Return
            Dim columns As List(Of GridColumn) = view.VisibleColumnList()
            For Each c As GridColumn In columns
                Dim col As New DataGridViewTextBoxColumn()
                col.HeaderText = c.Caption
                col.Width = Math.Max(c.Width, 5)
                ' Header clicks never sort here, whatever OptionsCustomization.AllowSort holds,
                ' unlike DevExpress, where sorting by header click is on by default.
                col.SortMode = DataGridViewColumnSortMode.NotSortable
                _table.Columns.Add(col)
            Next
            ' A view with no columns shows nothing here, while DevExpress's GridView by default
            ' creates a column for each field of the data source when it has none.
            If columns.Count = 0 Then Return
            For Each cells As String() In view.RowTexts(columns)
                _table.Rows.Add(cells)
            Next
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

    Public MustInherit Class BaseView
        Inherits Component
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

    Public Class GridViewAppearances
        Public ReadOnly Property FocusedCell As New AppearanceObject()
        Public ReadOnly Property FocusedRow As New AppearanceObject()
        Public ReadOnly Property HideSelectionRow As New AppearanceObject()
        Public ReadOnly Property Row As New AppearanceObject()
        Public ReadOnly Property SelectedRow As New AppearanceObject()
    End Class

    Public Class GridOptionsBehavior
        Public Property Editable As Boolean = True
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowRowSizing As Boolean
        Public Property AllowSort As Boolean = True
    End Class

    Public Class GridOptionsMenu
        Public Property EnableColumnMenu As Boolean = True
        Public Property EnableFooterMenu As Boolean = True
        Public Property EnableGroupPanelMenu As Boolean = True
    End Class

    Public Class GridOptionsView
        Public Property RowAutoHeight As Boolean
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowIndicator As Boolean = True
    End Class

    Public Class GridColumnCollection
        Private ReadOnly _view As GridView
        Friend ReadOnly List As New List(Of GridColumn)()

        Friend Sub New(view As GridView)
            _view = view
        End Sub

        Public Sub AddRange(columns As GridColumn())
            For Each c As GridColumn In columns
                List.Add(c)
                c.View = _view
            Next
            _view.RefreshGrid()
        End Sub
    End Class

    Public Class GridView
        Inherits BaseView
        Implements ISupportInitialize

        Private ReadOnly _columns As GridColumnCollection
        Private _gridControl As GridControl
        Private _initCount As Integer

        Public Sub New()
            _columns = New GridColumnCollection(Me)
        End Sub

        Public Property Name As String = ""
        Public ReadOnly Property Appearance As New GridViewAppearances()
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior()
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization()
        Public ReadOnly Property OptionsMenu As New GridOptionsMenu()
        ''' <summary>
        ''' These appearances and options are only stored: the table shows no group panel, filter or
        ''' column menu and takes no colours from them, unlike DevExpress's GridView.
        ''' </summary>
        Public ReadOnly Property OptionsView As New GridOptionsView()

        Public ReadOnly Property Columns As GridColumnCollection
            Get
                Return _columns
            End Get
        End Property

        Public Property GridControl As GridControl
            Get
                Return _gridControl
            End Get
            Set(value As GridControl)
                _gridControl = value
                RefreshGrid()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            RefreshGrid()
        End Sub

        Friend Sub RefreshGrid()
            If _initCount = 0 AndAlso _gridControl IsNot Nothing AndAlso _gridControl.MainView Is Me Then _gridControl.RefreshRows()
        End Sub

        ''' <summary>Writes the visible columns' captions and the rows as an HTML table.</summary>
        Public Sub ExportToHtml(filePath As String)
            Dim columns As List(Of GridColumn) = VisibleColumnList()
            Dim html As New System.Text.StringBuilder()
            html.AppendLine("<!DOCTYPE html>")
            html.AppendLine("<html>")
            html.AppendLine("<head><meta charset=""utf-8""><title>" & Enc(Name) & "</title></head>")
            html.AppendLine("<body>")
            html.AppendLine("<table border=""1"" cellspacing=""0"" cellpadding=""3"">")
            html.Append("<tr>")
            For Each c As GridColumn In columns
                html.Append("<th>" & Enc(c.Caption) & "</th>")
            Next
            html.AppendLine("</tr>")
            For Each cells As String() In RowTexts(columns)
                html.Append("<tr>")
                For Each cell As String In cells
                    html.Append("<td>" & Enc(cell) & "</td>")
                Next
                html.AppendLine("</tr>")
            Next
            html.AppendLine("</table>")
            html.AppendLine("</body>")
            html.AppendLine("</html>")
            ' A plain table with no cell formatting, unlike DevExpress's export, which carries the
            ' view's appearance into the HTML.
            System.IO.File.WriteAllText(filePath, html.ToString(), New System.Text.UTF8Encoding(True))
        End Sub

        Private Shared Function Enc(text As String) As String
            Return System.Net.WebUtility.HtmlEncode(If(text, ""))
        End Function

        ''' <summary>The visible columns in VisibleIndex order.</summary>
        Friend Function VisibleColumnList() As List(Of GridColumn)
            Dim visible As New List(Of GridColumn)()
            For Each c As GridColumn In _columns.List
                If c.Visible Then visible.Add(c)
            Next
            ' Stable order: by VisibleIndex (unset ones last), then by position in Columns.
            Dim ordered As New List(Of GridColumn)()
            For Each c As GridColumn In visible.OrderBy(Function(x) If(x.VisibleIndex < 0, Integer.MaxValue, x.VisibleIndex))
                ordered.Add(c)
            Next
            Return ordered
        End Function

        ''' <summary>The text of each cell, one array per item of the grid's DataSource.</summary>
        Friend Function RowTexts(columns As List(Of GridColumn)) As List(Of String())
            Dim rows As New List(Of String())()
            Dim source As Object = If(_gridControl Is Nothing, Nothing, _gridControl.DataSource)
            If source Is Nothing Then Return rows
            Dim listSource As IListSource = TryCast(source, IListSource)
            If listSource IsNot Nothing Then source = listSource.GetList()
            Dim items As IEnumerable = TryCast(source, IEnumerable)
            If items Is Nothing OrElse TypeOf source Is String Then items = New Object() {source}
            For Each item As Object In items
                Dim cells(columns.Count - 1) As String
                For i As Integer = 0 To columns.Count - 1
                    Dim v As Object = FieldValue(item, columns(i).FieldName)
                    cells(i) = If(v Is Nothing OrElse TypeOf v Is DBNull, "", Convert.ToString(v))
                Next
                rows.Add(cells)
            Next
            Return rows
        End Function

        ''' <summary>The item's property or field named fieldName, or its row's column of that name.</summary>
        Private Shared Function FieldValue(item As Object, fieldName As String) As Object
            If item Is Nothing OrElse String.IsNullOrEmpty(fieldName) Then Return Nothing
            If TypeOf item Is DataRowView Then item = DirectCast(item, DataRowView).Row
            Dim row As DataRow = TryCast(item, DataRow)
            If row IsNot Nothing Then
                If row.Table.Columns.Contains(fieldName) Then Return row(fieldName)
                Return Nothing
            End If
            Dim t As Type = item.GetType()
            Dim flags As BindingFlags = BindingFlags.Public Or BindingFlags.Instance
            Dim p As PropertyInfo = t.GetProperty(fieldName, flags)
            If p Is Nothing Then
                For Each candidate As PropertyInfo In t.GetProperties(flags)
                    If String.Equals(candidate.Name, fieldName, StringComparison.OrdinalIgnoreCase) Then p = candidate : Exit For
                Next
            End If
            If p IsNot Nothing AndAlso p.CanRead AndAlso p.GetIndexParameters().Length = 0 Then Return p.GetValue(item, Nothing)
            Dim f As FieldInfo = t.GetField(fieldName, flags Or BindingFlags.IgnoreCase)
            If f IsNot Nothing Then Return f.GetValue(item)
            Return Nothing
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Columns

    Public Class GridColumn
        Inherits Component

        Private _caption As String = ""
        Private _fieldName As String = ""
        Private _visible As Boolean
        Private _visibleIndex As Integer = -1
        Private _width As Integer = 75

        Friend View As GridView

        Public Property Name As String = ""
        Public ReadOnly Property AppearanceCell As New AppearanceObject()
        Public ReadOnly Property AppearanceHeader As New AppearanceObject()

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Changed()
            End Set
        End Property

        Public Property FieldName As String
            Get
                Return _fieldName
            End Get
            Set(value As String)
                _fieldName = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        Public Property VisibleIndex As Integer
            Get
                Return _visibleIndex
            End Get
            Set(value As Integer)
                ' Setting VisibleIndex leaves Visible as it was here, so a column given only a
                ' VisibleIndex stays hidden; in DevExpress a VisibleIndex of 0 or more makes the
                ' column visible and -1 hides it.
                _visibleIndex = value
                Changed()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                Changed()
            End Set
        End Property

        Private Sub Changed()
            If View IsNot Nothing Then View.RefreshGrid()
        End Sub
    End Class

End Namespace
