' Stand-in for the Windows Shell COM object "Shell.Application" (Shell32.Shell), for running
' lorveTo under Mono on Linux. modModule.VideoLength creates it late-bound with
' CreateObject("Shell.Application") and uses only: Namespace(folder), the folder's Items
' (For Each), each item's Name, and folder.GetDetailsOf(item, column).ToString.
' Only the shell's length column (27) is filled in, with the media duration read by TagLibSharp.


Namespace ShellStandIn

    ''' <summary>
    ''' The shell object: Namespace(folder) gives the folder's contents.
    ''' </summary>
    <ComVisible(True), ProgId("Shell.Application"), ClassInterface(ClassInterfaceType.AutoDispatch)>
    Public Class Shell

        ''' <summary>
        ''' The folder at the given path, or Nothing when there is no such folder (as the shell does).
        ''' </summary>
        Public Function [Namespace](ByVal folder As Object) As ShellFolder
            If folder Is Nothing Then Return Nothing
            Dim folderPath As String = folder.ToString()
            If Not Directory.Exists(folderPath) Then Return Nothing
            Return New ShellFolder(folderPath)
        End Function

    End Class

    ''' <summary>
    ''' A folder: its Items, and GetDetailsOf for a column of one of them.
    ''' </summary>
    <ComVisible(True), ClassInterface(ClassInterfaceType.AutoDispatch)>
    Public Class ShellFolder

        ''' <summary>The shell's "Length" column.</summary>
        Public Const LengthColumn As Integer = 27

        Private ReadOnly _path As String

        Friend Sub New(ByVal folderPath As String)
            _path = folderPath
        End Sub

        ''' <summary>
        ''' The files of the folder, one item each, in name order.
        ''' </summary>
        Public Function Items() As ShellFolderItems
            Dim list As New List(Of ShellFolderItem)
            Dim files As String() = Directory.GetFiles(_path)
            Array.Sort(files, StringComparer.OrdinalIgnoreCase)
            For Each filePath As String In files
                list.Add(New ShellFolderItem(filePath))
            Next
            Return New ShellFolderItems(list)
        End Function

        ''' <summary>
        ''' Column 27 gives the item's duration as "hh:mm:ss"; any other column, an item that is
        ''' not from this stand-in, or a file TagLib cannot read gives "".
        ''' </summary>
        Public Function GetDetailsOf(ByVal item As Object, ByVal column As Integer) As String
            If column <> LengthColumn Then Return ""
            Dim fileItem As ShellFolderItem = TryCast(item, ShellFolderItem)
            If fileItem Is Nothing Then Return ""
            Try
                Using tagFile As TagLib.File = TagLib.File.Create(fileItem.Path)
                    If tagFile.Properties Is Nothing Then Return ""
                    Return FormatDuration(tagFile.Properties.Duration)
                End Using
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Whole seconds (rounded) as "hh:mm:ss"; hours go past 23 rather than wrapping.
        ''' </summary>
        Friend Shared Function FormatDuration(ByVal duration As TimeSpan) As String
            Dim total As Long = CLng(Math.Round(duration.TotalSeconds, MidpointRounding.AwayFromZero))
            If total < 0 Then total = 0
            Return String.Format("{0:00}:{1:00}:{2:00}", total \ 3600, (total \ 60) Mod 60, total Mod 60)
        End Function

    End Class

    ''' <summary>
    ''' The items of a folder; For Each goes through them.
    ''' </summary>
    <ComVisible(True), ClassInterface(ClassInterfaceType.AutoDispatch)>
    Public Class ShellFolderItems
        Implements IEnumerable

        Private ReadOnly _items As List(Of ShellFolderItem)

        Friend Sub New(ByVal items As List(Of ShellFolderItem))
            _items = items
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function

    End Class

    ''' <summary>
    ''' One file: Name is the file name with its extension.
    ''' </summary>
    <ComVisible(True), ClassInterface(ClassInterfaceType.AutoDispatch)>
    Public Class ShellFolderItem

        Private ReadOnly _path As String

        Friend Sub New(ByVal filePath As String)
            _path = filePath
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return System.IO.Path.GetFileName(_path)
            End Get
        End Property

        Friend ReadOnly Property Path As String
            Get
                Return _path
            End Get
        End Property

    End Class

End Namespace
