Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Public Class Seleccion
    Inherits System.Windows.Forms.Form

#Region " Componentes Generados "

    Public Sub New()
        MyBase.New()
        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ListData = New DataTable("List")
        ' The three column names are read back by name in MeasureItem, DrawItem and Aceptar, so a
        ' rename has to be made in all of them.
        ListData.Columns.Add("Id", Type.GetType("System.String"))
        ListData.Columns.Add("Caption", Type.GetType("System.String"))
        ListData.Columns.Add("Text", Type.GetType("System.String"))
    End Sub

#End Region

    ' Metodos publicos
    Public Property Pregunta() As String
        Get
            Pregunta = lblPregunta.Text

        End Get
        Set(ByVal Value As String)
            lblPregunta.Text = Value

        End Set
    End Property

    ''' <summary>
    ''' Returns the zero-based position of the new card, counting calls from -1. The first call
    ''' returns 0 and the third returns 2.
    ''' </summary>
    Public Function AddItem(ByVal Id As String, ByVal Title As String, ByVal Description As String) As Integer
        ListData.Rows.Add(New Object() {Id, Title, Description})
        nIndex += 1
        AddItem = nIndex
    End Function

    'Metodos Privados

    Private Sub FillDataTable()
        ListBox1.Enabled = False
        ListBox1.Items.Clear()
        ' Each item is just its row index. Drawing and Aceptar look the row up by that number, so
        ' items must stay in the same order as the rows in ListData.
        For n As Integer = 0 To ListData.Rows.Count - 1
            ListBox1.Items.Add(n)
        Next
        ListBox1.Enabled = True
    End Sub

#Region " Members "
    Dim nfont As Font
    Dim tfont As Font
    Dim colorn As Color
    Dim leftMargines, topMargines, distance As Integer
    Dim ListData As System.Data.DataTable
    Public SelectedOpion As String = ""
    Dim nIndex As Integer = -1
#End Region

    Private Sub Seleccion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Initialise most member data
        nfont = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        tfont = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        colorn = Color.Black
        ' These margins are shared by MeasureItem and DrawItem. Changing one changes both the
        ' measured and the drawn layout.
        leftMargines = 8
        topMargines = 10
        distance = 12

        ' The list is filled only on Load, so cards must be added with AddItem before the form is
        ' first shown.
        FillDataTable()
    End Sub

    Private Sub listBox1_MeasureItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles ListBox1.MeasureItem

        ' Get the Graphics object from the event handler's MeasureItemEventArgs
        Dim g As Graphics = e.Graphics
        ' The number shown on a card is one-based.
        Dim nTitle As Integer = e.Index + 1
        Dim Text As String = ListData.Rows(e.Index)("Text").ToString

        ' Determine the Size for the Item Index Text
        Dim indexSize As SizeF = g.MeasureString(nTitle.ToString + ".", nfont)

        ' Determine Bounds for the Text Segment
        Dim textRectangle As New Rectangle(CInt(leftMargines + indexSize.Width + 8), CInt(topMargines + indexSize.Height + distance), CInt(ListBox1.ClientSize.Width - leftMargines - indexSize.Width - 8), e.ItemHeight)

        Dim drawFormat As New StringFormat
        drawFormat.FormatFlags = StringFormatFlags.FitBlackBox

        ' Measures at the text column's width so the height includes wrapped lines.
        Dim sizeText As SizeF = g.MeasureString(Text, tfont, textRectangle.Width, drawFormat)
        ' For an index text 16 high and description text 30 high: 10 + 16 + 12 + 30 + 8 + 8 = 84
        ' pixels.
        e.ItemHeight = CInt(topMargines + indexSize.Height + distance + sizeText.Height + 8 + 8)

    End Sub

    Private Sub listBox1_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox1.DrawItem

        Dim nTitle As Integer = e.Index + 1
        Dim Title As String = ListData.Rows(e.Index)("Caption").ToString
        Dim Text As String = ListData.Rows(e.Index)("Text").ToString

        Dim MyPen As Pen
        Dim fBrush, sBrush As Brush

        ' A selected card is drawn inverted, with a white fill and black text.
        If ((e.State And DrawItemState.Selected) = DrawItemState.Selected) Then
            MyPen = New Pen(Brushes.Black, 0.4)
            fBrush = Brushes.Black
            sBrush = Brushes.White

        Else
            MyPen = New Pen(Brushes.White, 0.4)
            fBrush = Brushes.White
            sBrush = New SolidBrush(Color.FromArgb(64, 64, 64))

        End If

        ' Draw a border and fill the background
        With e.Graphics
            .DrawRectangle(MyPen, e.Bounds.X + 4, e.Bounds.Y + 4, e.Bounds.Width - 8, e.Bounds.Height - 8)

            ' The fill starts one pixel inside the border so the border line stays visible.
            .FillRectangle(sBrush, e.Bounds.X + 5, e.Bounds.Y + 5, e.Bounds.Width - 9, e.Bounds.Height - 9)


            ' Draw the Item Index text
            .DrawString(nTitle.ToString + ".", nfont, fBrush, _
                e.Bounds.X + leftMargines, e.Bounds.Y + topMargines)

            ' Determine the Size for the Item Index Text
            Dim indexSize As SizeF = .MeasureString(nTitle.ToString + ".", nfont)

            ' Draw Item title
            .DrawString(Title, nfont, Brushes.SteelBlue, _
                e.Bounds.X + leftMargines + indexSize.Width + 8, e.Bounds.Y + topMargines)

            ' Determine Bounds for the Text Segment
            Dim textRectangle As New Rectangle(e.Bounds.X + leftMargines + CInt(indexSize.Width) + 8, _
                e.Bounds.Y + topMargines + CInt(indexSize.Height) + distance, ListBox1.ClientSize.Width - leftMargines - CInt(indexSize.Width) - 8, ClientSize.Height)


            ' Setup Drawing Format
            Dim drawFormat As New StringFormat
            drawFormat.FormatFlags = StringFormatFlags.FitBlackBox

            ' Draw Item Text inside specified text bounds
            .DrawString(Text, tfont, fBrush, New RectangleF(CSng(textRectangle.X), _
                CSng(textRectangle.Y), CSng(textRectangle.Width), CSng(textRectangle.Height)), drawFormat)

        End With

        ' Draw the focus rectangle for the item
        e.DrawFocusRectangle()

        ' The pen and the grey brush are made for this draw; the stock brushes are not disposed.
        MyPen.Dispose()
        If Not sBrush Is Brushes.White Then sBrush.Dispose()

    End Sub

    Private Sub Seleccion_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' As we are using a variable-height listbox the values for the drawing bounds change when the listbox is resized
        ' The solution is to disable ownerdraw, then re-enable it.
        ' This fires the MeasureItem event

        ListBox1.DrawMode = DrawMode.OwnerDrawFixed
        ListBox1.DrawMode = DrawMode.OwnerDrawVariable

    End Sub

    Private Sub Aceptar()
        If ListBox1.SelectedItems.Count = 0 Then
            MessageBox.Show("Debe seleccionar una opción o dar click en el botón cerrar para cancelar", InfoPanel1.InfoText, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' The selected item is the row index added in FillDataTable, so it picks the matching
            ' row's Id.
            SelectedOpion = ListData.Rows(ListBox1.SelectedItems(0))("Id").ToString
            ' Setting DialogResult ends ShowDialog and keeps the form alive, so the caller can
            ' still read SelectedOpion.
            DialogResult = DialogResult.OK
        End If

    End Sub

    Private Sub btCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectedOpion = -1
        Hide()

    End Sub

    Private Sub listBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        ' Click also fires when nothing is selected. An index of -1 means no card was hit.
        If ListBox1.SelectedIndex > -1 Then
            Aceptar()
        End If
    End Sub

End Class
