' Orders ListView items by their current position, so a sort with this comparer keeps the existing
' order.
Partial Class Main
    Inherits System.Windows.Forms.Form

    Private Class ListViewIndexComparer
        Implements System.Collections.IComparer

        Public Sub New()
        End Sub

        Public Function Compare(x As Object, y As Object) As Integer Implements System.Collections.IComparer.Compare
            ' Any argument that is not a ListViewItem makes the cast throw.
            Return CType(x, System.Windows.Forms.ListViewItem).Index - CType(y, System.Windows.Forms.ListViewItem).Index
        End Function
    End Class
End Class
