' Stand-in for the author's control library (tsaControls), which cannot be had.
' Written from what the program's forms set, call and handle.


Namespace tsaControls

    ''' <summary>
    ''' ListView that colours its rows: every other row in AlterRowColor (AlterRowColors) and the
    ''' selected items in SelectedColor (ColorSelected), and sorts by a column when its header is
    ''' clicked (SortInColumnClick). Row colours are the items' BackColor, set again when the
    ''' selection changes. The selected items are drawn here (OwnerDraw while ColorSelected),
    ''' since the framework paints selected items in the system highlight whatever their BackColor;
    ''' every other item is drawn by the framework.
    ''' </summary>
    Public Class tsaListView
        Inherits ListView

        Private _alterRowColors As Boolean
        Private _alterRowColor As Color = Color.Silver
        Private _colorSelected As Boolean
        Private _selectedColor As Color = Color.SteelBlue
        Private _borderColor As Color = Color.FromArgb(64, 64, 64)
        Private sortColumn As Integer = -1
        Private sortOrder As SortOrder = SortOrder.None

        Public Property AlterRowColors As Boolean
            Get
                Return _alterRowColors
            End Get
            Set(value As Boolean)
                _alterRowColors = value
                ColorRows()
            End Set
        End Property

        ''' <summary>Back colour of every other row (the second, fourth, ...).</summary>
        Public Property AlterRowColor As Color
            Get
                Return _alterRowColor
            End Get
            Set(value As Color)
                _alterRowColor = value
                ColorRows()
            End Set
        End Property

        Public Property ColorSelected As Boolean
            Get
                Return _colorSelected
            End Get
            Set(value As Boolean)
                _colorSelected = value
                OwnerDraw = value
                ColorRows()
            End Set
        End Property

        ''' <summary>Back colour of the selected items.</summary>
        Public Property SelectedColor As Color
            Get
                Return _selectedColor
            End Get
            Set(value As Color)
                _selectedColor = value
                ColorRows()
            End Set
        End Property

        ''' <summary>Colour of the list's border. Kept only: the forms set BorderStyle None and give
        ''' it the list's own back colour.</summary>
        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
            End Set
        End Property

        ''' <summary>A click on a column header sorts by that column (a second click reverses).</summary>
        Public Property SortInColumnClick As Boolean

        ''' <summary>Back colour that the item should have now (the list's own when no rule applies).</summary>
        Protected Overridable Function RowColor(item As ListViewItem) As Color
            If _colorSelected AndAlso item.Selected Then Return _selectedColor
            If _alterRowColors AndAlso item.Index Mod 2 = 1 Then Return _alterRowColor
            Return BackColor
        End Function

        ''' <summary>Sets every item's BackColor from the row colours. Only changed colours are written.</summary>
        Protected Sub ColorRows()
            For Each item As ListViewItem In Items
                Dim c As Color = RowColor(item)
                If item.BackColor <> c Then item.BackColor = c
            Next
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            ColorRows()
            MyBase.OnSelectedIndexChanged(e)
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            ColorRows()
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            ColorRows()
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            ColorRows()
        End Sub

        Protected Overrides Sub OnColumnClick(e As ColumnClickEventArgs)
            MyBase.OnColumnClick(e)
            If Not SortInColumnClick Then Return
            If e.Column = sortColumn AndAlso sortOrder = SortOrder.Ascending Then
                sortOrder = SortOrder.Descending
            Else
                sortOrder = SortOrder.Ascending
            End If
            sortColumn = e.Column
            ListViewItemSorter = New ColumnSorter(sortColumn, sortOrder)
            Sort()
            ColorRows()
        End Sub

#Region "Drawing the selected items"
        Private Function DrawsItem(item As ListViewItem) As Boolean
            Return _colorSelected AndAlso item IsNot Nothing AndAlso item.Selected
        End Function

        Protected Overrides Sub OnDrawColumnHeader(e As DrawListViewColumnHeaderEventArgs)
            e.DrawDefault = True
            MyBase.OnDrawColumnHeader(e)
        End Sub

        Protected Overrides Sub OnDrawItem(e As DrawListViewItemEventArgs)
            If Not DrawsItem(e.Item) Then
                e.DrawDefault = True
            ElseIf View <> View.Details Then
                ' In Details view the cells are drawn in OnDrawSubItem.
                Dim large As Boolean = (View = View.LargeIcon OrElse View = View.Tile)
                DrawSelected(e.Graphics, e.Item, e.Bounds, e.Item.Text,
                             ItemImage(e.Item, If(large, LargeImageList, SmallImageList)), TextFormatFlags.NoPrefix)
            End If
            MyBase.OnDrawItem(e)
        End Sub

        Protected Overrides Sub OnDrawSubItem(e As DrawListViewSubItemEventArgs)
            If Not DrawsItem(e.Item) Then
                e.DrawDefault = True
            Else
                ' The item's image goes in the first column only.
                DrawSelected(e.Graphics, e.Item, e.Bounds, e.SubItem.Text,
                             If(e.ColumnIndex = 0, ItemImage(e.Item, SmallImageList), Nothing), TextFormatFlags.Default)
            End If
            MyBase.OnDrawSubItem(e)
        End Sub

        ''' <summary>
        ''' Draws a selected item, or in Details view one cell of it: SelectedColor, the image (if
        ''' any), the text with the given flags plus the layout's own.
        ''' </summary>
        Private Sub DrawSelected(g As Graphics, item As ListViewItem, bounds As Rectangle, text As String, img As Image, flags As TextFormatFlags)
            Using br As New SolidBrush(_selectedColor)
                g.FillRectangle(br, bounds)
            End Using
            Dim textRect As Rectangle = bounds
            flags = flags Or TextFormatFlags.EndEllipsis
            If View = View.LargeIcon Then
                ' Image centred at the top, text centred below it.
                If img IsNot Nothing Then
                    g.DrawImage(img, bounds.X + (bounds.Width - img.Width) \ 2, bounds.Y + 2, img.Width, img.Height)
                    textRect = New Rectangle(bounds.X, bounds.Y + img.Height + 4, bounds.Width, Math.Max(0, bounds.Height - img.Height - 4))
                End If
                flags = flags Or TextFormatFlags.HorizontalCenter Or TextFormatFlags.Top Or TextFormatFlags.WordBreak
            Else
                ' Image at the left, text beside it.
                If img IsNot Nothing Then
                    g.DrawImage(img, bounds.X + 2, bounds.Y + (bounds.Height - img.Height) \ 2, img.Width, img.Height)
                    textRect = New Rectangle(bounds.X + img.Width + 4, bounds.Y, Math.Max(0, bounds.Width - img.Width - 4), bounds.Height)
                End If
                flags = flags Or TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine
            End If
            TextRenderer.DrawText(g, text, item.Font, textRect, item.ForeColor, flags)
        End Sub

        Private Shared Function ItemImage(item As ListViewItem, list As ImageList) As Image
            If list Is Nothing Then Return Nothing
            Dim i As Integer = item.ImageIndex
            If i < 0 AndAlso Not String.IsNullOrEmpty(item.ImageKey) Then i = list.Images.IndexOfKey(item.ImageKey)
            If i < 0 OrElse i >= list.Images.Count Then Return Nothing
            Return list.Images(i)
        End Function
#End Region

        ''' <summary>Compares items by the text of one column (numbers as numbers).</summary>
        Private Class ColumnSorter
            Implements IComparer

            Private ReadOnly column As Integer
            Private ReadOnly order As SortOrder

            Public Sub New(column As Integer, order As SortOrder)
                Me.column = column
                Me.order = order
            End Sub

            Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
                Dim a As String = CellText(DirectCast(x, ListViewItem))
                Dim b As String = CellText(DirectCast(y, ListViewItem))
                Dim na, nb As Double
                Dim r As Integer
                If Double.TryParse(a, na) AndAlso Double.TryParse(b, nb) Then
                    r = na.CompareTo(nb)
                Else
                    r = String.Compare(a, b, StringComparison.CurrentCultureIgnoreCase)
                End If
                Return If(order = SortOrder.Descending, -r, r)
            End Function

            Private Function CellText(item As ListViewItem) As String
                If column < item.SubItems.Count Then Return item.SubItems(column).Text
                Return ""
            End Function
        End Class

    End Class

End Namespace
