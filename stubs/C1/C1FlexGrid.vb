' Stand-in for ComponentOne's C1FlexGrid (C1.Win.C1FlexGrid), on a plain WinForms ListView in
' details view. Row 0 is the fixed header row, which shows each column's Caption; data rows count
' from 1. The style setters keep their value and change nothing else.

Namespace C1.Win.C1FlexGrid

    Public Enum ClearFlags
        UserData
    End Enum

    Public Enum FocusRectEnum
        None
    End Enum

    Public Enum SelectionModeEnum
        Row
    End Enum

    Public Enum VisualStyle
        Office2010Blue
    End Enum

    Public Class RowColEventArgs
        Inherits EventArgs

        Public ReadOnly Row As Integer
        Public ReadOnly Col As Integer

        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    Public Class C1FlexGrid
        Inherits ListView
        Implements System.ComponentModel.ISupportInitialize

        ''' <summary>
        ''' Raised after the user drags a column's edge; widths set from code raise nothing.
        ''' </summary>
        Public Event AfterResizeColumn(ByVal sender As Object, ByVal e As RowColEventArgs)

        Private m_settingWidth As Boolean
        Private m_selectionMode As SelectionModeEnum
        Private m_currentItem As ListViewItem

        Public ReadOnly Rows As RowCollection
        Public ReadOnly Cols As ColumnCollection

        Public Property AllowEditing As Boolean
        Public Property ExtendLastCol As Boolean
        Public Property FocusRect As FocusRectEnum
        Public Property StyleInfo As String
        Public Property ColumnInfo As String
        Public Property VisualStyle As VisualStyle

        Public Sub New()
            View = System.Windows.Forms.View.Details
            MultiSelect = False
            HideSelection = False
            Rows = New RowCollection(Me)
            Cols = New ColumnCollection(Me)
        End Sub

        ''' <summary>
        ''' Row selects whole rows.
        ''' </summary>
        Public Property SelectionMode As SelectionModeEnum
            Get
                Return m_selectionMode
            End Get
            Set(ByVal value As SelectionModeEnum)
                m_selectionMode = value
                FullRowSelect = (value = SelectionModeEnum.Row)
            End Set
        End Property

        ''' <summary>
        ''' The selected row, counting the header as row 0; -1 when none is selected.
        ''' </summary>
        Public ReadOnly Property RowSel As Integer
            Get
                If SelectedIndices.Count = 0 Then Return -1
                Return SelectedIndices(0) + 1
            End Get
        End Property

        ''' <summary>
        ''' Row 0 gives the column's caption; a data row gives the cell's text.
        ''' </summary>
        Public ReadOnly Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                If row = 0 Then Return Columns(col).Text
                Return Items(row - 1).SubItems(col).Text
            End Get
        End Property

        ''' <summary>
        ''' Appends a row whose tab-separated fields fill the columns from column 0. The first row
        ''' added to an empty grid becomes the selected one.
        ''' </summary>
        Public Sub AddItem(ByVal rowText As String)
            Dim fields = rowText.Split(ControlChars.Tab)
            Dim item As New ListViewItem(fields(0))
            For i = 1 To fields.Length - 1
                item.SubItems.Add(fields(i))
            Next
            Items.Add(item)
            If Items.Count = 1 Then item.Selected = True
        End Sub

        ''' <summary>
        ''' The stand-in keeps no user data, so clearing it leaves the cells as they are.
        ''' </summary>
        Public Overloads Sub Clear(ByVal flags As ClearFlags)
        End Sub

        ''' <summary>
        ''' A ListView sizes its rows to the font already.
        ''' </summary>
        Public Sub AutoSizeRows()
        End Sub

        Friend Sub SetColumnWidth(ByVal header As ColumnHeader, ByVal width As Integer)
            m_settingWidth = True
            header.Width = width
            m_settingWidth = False
        End Sub

        ''' <summary>
        ''' The grid keeps its current row while it has one: the ListView clears its selection after
        ''' a mouse press in the empty area, and the row is selected again on the release. A double
        ''' click there is a double click on the grid too; the ListView raises DoubleClick only on a row.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If SelectedItems.Count > 0 Then m_currentItem = SelectedItems(0)
            If e.Clicks = 2 AndAlso GetItemAt(e.X, e.Y) Is Nothing Then OnDoubleClick(EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            If SelectedItems.Count = 0 AndAlso Items.Contains(m_currentItem) Then m_currentItem.Selected = True
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnColumnWidthChanged(ByVal e As ColumnWidthChangedEventArgs)
            MyBase.OnColumnWidthChanged(e)
            If Not m_settingWidth Then RaiseEvent AfterResizeColumn(Me, New RowColEventArgs(-1, e.ColumnIndex))
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' The grid's rows, the header row included.
    ''' </summary>
    Public Class RowCollection
        Private ReadOnly m_grid As C1FlexGrid

        Public Property DefaultSize As Integer

        Friend Sub New(ByVal grid As C1FlexGrid)
            m_grid = grid
        End Sub

        Public Property Count As Integer
            Get
                Return m_grid.Items.Count + 1
            End Get
            Set(ByVal value As Integer)
                While m_grid.Items.Count > value - 1
                    m_grid.Items.RemoveAt(m_grid.Items.Count - 1)
                End While
                While m_grid.Items.Count < value - 1
                    m_grid.Items.Add("")
                End While
            End Set
        End Property
    End Class

    Public Class ColumnCollection
        Private ReadOnly m_grid As C1FlexGrid
        Private ReadOnly m_cols As New List(Of Column)

        Friend Sub New(ByVal grid As C1FlexGrid)
            m_grid = grid
        End Sub

        Public Property Count As Integer
            Get
                Return m_cols.Count
            End Get
            Set(ByVal value As Integer)
                While m_cols.Count > value
                    m_cols.RemoveAt(m_cols.Count - 1)
                    m_grid.Columns.RemoveAt(m_cols.Count)
                End While
                While m_cols.Count < value
                    m_cols.Add(New Column(m_grid, m_grid.Columns.Add("")))
                End While
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return m_cols(index)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One column: its caption is the header's text; a hidden column is shown with width 0.
    ''' </summary>
    Public Class Column
        Private ReadOnly m_grid As C1FlexGrid
        Private ReadOnly m_header As ColumnHeader
        Private m_visible As Boolean = True
        Private m_width As Integer

        Public Property DataType As Type

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal header As ColumnHeader)
            m_grid = grid
            m_header = header
            m_width = header.Width
        End Sub

        Public Property Name As String
            Get
                Return m_header.Name
            End Get
            Set(ByVal value As String)
                m_header.Name = value
            End Set
        End Property

        Public Property Caption As String
            Get
                Return m_header.Text
            End Get
            Set(ByVal value As String)
                m_header.Text = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return m_visible
            End Get
            Set(ByVal value As Boolean)
                m_visible = value
                m_grid.SetColumnWidth(m_header, If(value, m_width, 0))
            End Set
        End Property

        ''' <summary>
        ''' A visible column's width is the header's, so a drag by the user shows here too.
        ''' </summary>
        Public Property Width As Integer
            Get
                If m_visible Then Return m_header.Width
                Return m_width
            End Get
            Set(ByVal value As Integer)
                m_width = value
                If m_visible Then m_grid.SetColumnWidth(m_header, value)
            End Set
        End Property
    End Class

End Namespace
