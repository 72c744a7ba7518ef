' Stand-in for the author's control library (tsaControls), which cannot be had.
' Written from what the program's forms set, call and handle.


Namespace tsaControls

    ''' <summary>
    ''' ListView that colours its rows: every other row in AlterRowColor (AlterRowColors) and the
    ''' selected items in SelectedColor (ColorSelected). Row colours are the items' BackColor, set again when the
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

        ''' <summary>Kept only: the program's lists have no columns to click.</summary>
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

#Region "Drawing the selected items"
        Private Function DrawsItem(item As ListViewItem) As Boolean
            Return _colorSelected AndAlso item IsNot Nothing AndAlso item.Selected
        End Function

        Protected Overrides Sub OnDrawItem(e As DrawListViewItemEventArgs)
            If Not DrawsItem(e.Item) Then
                e.DrawDefault = True
            Else
                ' The program's lists show large icons or tiles, both from LargeImageList.
                DrawSelected(e.Graphics, e.Item, e.Bounds, e.Item.Text, ItemImage(e.Item, LargeImageList), TextFormatFlags.NoPrefix)
            End If
            MyBase.OnDrawItem(e)
        End Sub

        ''' <summary>
        ''' Draws a selected item: SelectedColor, the image (if any), the text with the given flags
        ''' plus the layout's own.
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

    End Class

End Namespace
