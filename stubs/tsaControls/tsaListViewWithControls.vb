' Stand-in for the author's control library (tsaControls), which cannot be had.
' Written from what the program's forms set, call and handle.

Namespace tsaControls

    ''' <summary>
    ''' tsaListView that also highlights the item under the mouse (HighlightColor) and, with
    ''' DoubleClickActivation, activates items with a double click only.
    ''' </summary>
    Public Class tsaListViewWithControls
        Inherits tsaListView

        Private _highlightColor As Color = Color.SlateGray
        Private _doubleClickActivation As Boolean
        Private hotItem As ListViewItem

        ''' <summary>Back colour of the item under the mouse.</summary>
        Public Property HighlightColor As Color
            Get
                Return _highlightColor
            End Get
            Set(value As Color)
                _highlightColor = value
                ColorRows()
            End Set
        End Property

        ''' <summary>Items are activated (ItemActivate) by a double click rather than as Activation says.</summary>
        Public Property DoubleClickActivation As Boolean
            Get
                Return _doubleClickActivation
            End Get
            Set(value As Boolean)
                _doubleClickActivation = value
                If value Then Activation = ItemActivation.Standard
            End Set
        End Property

        Protected Overrides Function RowColor(item As ListViewItem) As Color
            If item Is hotItem AndAlso Not (ColorSelected AndAlso item.Selected) Then Return _highlightColor
            Return MyBase.RowColor(item)
        End Function

        Private Sub SetHotItem(item As ListViewItem)
            If item Is hotItem Then Return
            hotItem = item
            ColorRows()
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            SetHotItem(GetItemAt(e.X, e.Y))
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            SetHotItem(Nothing)
        End Sub

    End Class

End Namespace
