''' <summary>
''' Maintenance of the program file: the XML in an editor saved with Guardar, a new program
''' (NuevoPrograma) and a program made from a folder's files (CrearProgramaArchivos).
''' </summary>
Public Class Maintenance

    ''' <summary>
    ''' Set True only after Guardar has written a valid program, and never reset to False here.
    ''' </summary>
    Public ReloadXML As Boolean = False
    ' The file that Guardar writes: the configured program, or the one chosen for a new program.
    Private sArchivo As String

    Private Sub Maintenance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' When NuevoPrograma has already chosen a file, its template text is kept instead of
            ' being replaced by the configured program.
            If sArchivo <> Nothing Then Exit Sub
            sArchivo = GetFullPath(Conf_Program)
            ' A missing file leaves the editor empty, but sArchivo still points to it, so Guardar
            ' creates it there.
            If IO.File.Exists(sArchivo) Then txtXML.Text = IO.File.ReadAllText(sArchivo)
        Catch ex As Exception
            WriteLog("Maintenance_Load", ex)
        End Try
    End Sub

    Private Sub btGuardar_Click(sender As Object, e As EventArgs) Handles btGuardar.Click
        Try
            Dim xmlDoc As New Xml.XmlDocument
            Try
                xmlDoc.LoadXml(txtXML.Text)
            Catch ex As Exception
                xmlDoc = Nothing
            End Try
            ' LoadXml throws on empty or malformed text, which leaves xmlDoc Nothing; the root
            ' name check is case-sensitive, so a root "programa" is rejected.
            If xmlDoc Is Nothing OrElse xmlDoc.DocumentElement.Name <> "PROGRAMA" Then
                MessageBox.Show(Me, "El texto no es un programa válido: debe ser XML bien formado con raíz PROGRAMA.", "Mantenimiento", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            xmlDoc.Save(sArchivo)
            ' Only a file other than the configured one, such as a new program, becomes the
            ' Program setting, stored as a relative path.
            If GetFullPath(Conf_Program) <> sArchivo Then SetKey("Program", GetRelativePath(sArchivo))
            ReloadXML = True
            ' Shown with ShowDialog, Main reloads on return; shown by Main without it, it reloads here.
            If Not Modal AndAlso TypeOf Owner Is Main Then CType(Owner, Main).LoadData()
            Close()
        Catch ex As Exception
            WriteLog("btGuardar_Click", ex)
            MessageBox.Show(Me, "No se pudo guardar el programa: " & ex.Message, "Mantenimiento", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Public Sub NuevoPrograma()
        Dim oDialog As New SaveFileDialog
        oDialog.Filter = "Programa (*.xml)|*.xml"
        oDialog.FileName = "programa.xml"
        ' Cancelling closes the form, so a new program is never edited without a file to save it
        ' to.
        If oDialog.ShowDialog() <> DialogResult.OK Then
            Close()
            Exit Sub
        End If
        sArchivo = oDialog.FileName
        txtXML.Text = "<PROGRAMA NOMBRE=""Nuevo programa"">" & vbCrLf &
                      "  <DIA SESION=""true"" ID=""1"" NOMBRE=""Sesión 1"" />" & vbCrLf &
                      "</PROGRAMA>"
    End Sub

    Public Sub CrearProgramaArchivos()
        Try
            Dim oDialog As New FolderBrowserDialog
            oDialog.Description = "Carpeta con los archivos del programa"
            If oDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim oDir As New IO.DirectoryInfo(oDialog.SelectedPath)
            ' An existing programa.xml in the folder is overwritten by the Save below.
            Dim sPrograma As String = IO.Path.Combine(oDir.FullName, "programa.xml")
            ' One session holding one TEMA per file, the way XMLExample builds an index.
            Dim iid As Integer = 0
            Dim xmlDoc As New Xml.XmlDocument()
            xmlDoc.AppendChild(xmlDoc.CreateElement("PROGRAMA"))
            xmlDoc.DocumentElement.SetAttribute("NOMBRE", oDir.Name)
            Dim xmlDIA As Xml.XmlElement = xmlDoc.CreateElement("DIA")
            xmlDIA.SetAttribute("SESION", "true")
            xmlDIA.SetAttribute("ID", "1")
            xmlDIA.SetAttribute("NOMBRE", oDir.Name)
            xmlDoc.DocumentElement.AppendChild(xmlDIA)
            For Each oFile As IO.FileInfo In oDir.GetFiles
                ' The program file itself is skipped so that it is not listed as one of its own
                ' topics.
                If oFile.FullName = sPrograma Then Continue For
                ' IDs follow the order of GetFiles from 1: a folder with programa.xml and three
                ' other files gives TEMA IDs 1, 2 and 3, and an empty folder gives a DIA with no
                ' TEMA.
                iid += 1
                Dim xmlTema As Xml.XmlElement = xmlDoc.CreateElement("TEMA")
                xmlTema.SetAttribute("ID", iid.ToString)
                xmlTema.SetAttribute("NOMBRE", oFile.Name)
                xmlTema.SetAttribute("RUTA", oFile.FullName)
                xmlDIA.AppendChild(xmlTema)
            Next
            xmlDoc.Save(sPrograma)
            SetKey("Program", GetRelativePath(sPrograma))
        Catch ex As Exception
            WriteLog("CrearProgramaArchivos", ex)
        Finally
            ' The Exit Sub on cancel also passes through here, so the form closes on cancel,
            ' success and failure alike.
            Close()
        End Try
    End Sub

End Class
