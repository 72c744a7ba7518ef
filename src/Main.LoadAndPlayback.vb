' Loads a program XML file, builds a session tree from it, and plays the media items the user
' picks through a PVS.MediaPlayer player. Main_Load runs CargaTotal, which clears the UI and calls
' LoadData; LoadData reads the file into xmlVideos and calls CargaTree, and CargaTotal then
' applies the configuration and restores the saved window and splitter sizes while bInit is True.
' Selecting a tree node refills the list views in tvSessions_AfterSelect. btPlay_Click takes the
' XmlElement stored in the selected lvMedia item's Tag and either plays it through myPlayer or
' shows it as an image. Several fields carry state between handlers: xmlActualMedia, sActualVideo
' (the ID of the media in the player), bLoaded and bFull. myPlayer is created and wired in
' SetVideoSettings, and the playback handlers use it without a null check.
Imports System.IO
Imports PVS.MediaPlayer
Imports System.Drawing.Imaging
Imports System.Threading

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Detectando maximizacion"
    ''' <summary>
    ''' Switches the form to a borderless, maximized window only while bFull is False, so later
    ''' calls skip the switch. Nothing in this method switches back.
    ''' </summary>
    Private Sub btFull_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFull.Click
        Try
            If Not bFull Then
                Application.DoEvents()
                SplitContainer1.Visible = False
                Me.TsaFlatFormHeader1.CloseButton = True
                Me.TsaFlatFormHeader1.MinimizeButton = True
                Me.TsaFlatFormHeader1.MaximizeButton = True
                ' The size captured at load is set while the window is still in its normal state,
                ' so it becomes the bounds the form returns to when it leaves the maximized state.
                Me.Size = oOriginalSize
                Application.DoEvents()
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                Me.WindowState = FormWindowState.Maximized
                SplitContainer1.Visible = True
                bFull = True
            End If
        Catch ex As Exception
            WriteLog("btFull_Click", ex)
        End Try
        ' Runs even when the switch was skipped or threw, so the lvTemas tile width always follows
        ' the list's current width.
        FixWithPartes()
    End Sub

    ''' <summary>
    ''' While bInit is True, splitter moves made in code, such as the restore in CargaTotal, are not
    ''' saved back to the keys.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        FixWithPartes()
        If Not bInit Then SetKey("Split1Distance", SplitContainer1.SplitterDistance.ToString)
    End Sub

    Private Sub SplitContainer2_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer2.SplitterMoved
        If Not bInit Then SetKey("Split2Distance", SplitContainer2.SplitterDistance.ToString)
    End Sub

#End Region

#Region "Procedimiento de carga"

    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CargaTotal()
    End Sub

    ''' <summary>
    ''' Runs the whole load sequence, both at startup and again when AbrePrograma picks a new
    ''' program. bInit stays True until the end, which keeps the splitter handlers from saving
    ''' intermediate positions.
    ''' </summary>
    Public Sub CargaTotal()
        Try
            bInit = True
            lvTemas.ListViewItemSorter = New ListViewIndexComparer
            ' Captured before the saved MainWidth and MainHeight are applied. On a rerun from
            ' AbrePrograma it takes whatever size the form has at that moment.
            oOriginalSize = Me.Size
            SetSpacing(lvMedia, 60, 50)
            SetSpacing(lvTemas, 180, 170)
            ' The tree and lists are emptied before LoadData fills them again, so a reload never
            ' mixes items from two programs.
            CleanData()
            LoadData()
            CheckExtended()
            oVideo.Show()
            SetKeyDown(Me)
            tvSessions.Select()
            ChangeConfig()
            ' The size comes first, and the outer splitter before the inner one: a split container
            ' keeps its proportions when it is resized. Missing or non-numeric keys make Integer.Parse
            ' throw here. The rest of this block is skipped, but loading continues with the current size.
            Try
                Me.Width = Integer.Parse(GetKey("MainWidth"))
                Me.Height = Integer.Parse(GetKey("MainHeight"))
                SplitContainer1.SplitterDistance = Conf_Split1Distance
                SplitContainer2.SplitterDistance = Conf_Split2Distance
            Catch ex As Exception
            End Try
            Call OcultarFoco()
            bInit = False
        Catch ex As Exception
            WriteLog("Form1_Load", ex)
            SetStatus("Error de MainLoad: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Conf_Fullscreen takes precedence over Conf_Maximize. Conf_SimpleUI only ever hides the four
    ''' menus, and nothing here makes them visible again.
    ''' </summary>
    Private Sub ChangeConfig()
        Try
            If Conf_Video_Menu Then
                paVideo.ContextMenuStrip = Me.mnuVideo
            Else
                paVideo.ContextMenuStrip = Nothing
            End If
            If Conf_Fullscreen Then
                btFull_Click(Nothing, Nothing)
            Else
                If Conf_Maximize Then
                    Me.WindowState = FormWindowState.Maximized
                Else
                    Me.WindowState = FormWindowState.Normal
                End If
            End If
            LoadLargeImage()
            If Conf_SimpleUI Then
                mnuAbrir.Visible = False
                mnuNuevo.Visible = False
                mnuOpcs.Visible = False
                mnuMant.Visible = False
            End If
        Catch ex As Exception
            WriteLog("Form1_Load", ex)
            SetStatus("Error de ChangeConfig: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the tree, both list views and the labels to their empty state.
    ''' </summary>
    Private Sub CleanData()
        Try
            Me.tvSessions.Nodes.Clear()
            Me.lvTemas.Items.Clear()
            Me.lvMedia.Items.Clear()
            Me.lblMedia.Text = "CONTROLES"
            ' Processes pending messages so the cleared lists repaint before the labels are reset.
            Application.DoEvents()
            Me.lblMediaName.Text = ""
            SetStatus("")
        Catch ex As Exception
            WriteLog("CleanData", ex)
        End Try
    End Sub

    ''' <summary>
    ''' DoEvents makes the label paint at once, even during long work on the UI thread. It also lets
    ''' other queued input, such as clicks, run before this returns.
    ''' </summary>
    Private Sub SetStatus(ByVal info As String)
        Try
            lblStatus.Text = info
            Application.DoEvents()
        Catch ex As Exception
            WriteLog("SetStatus", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves Conf_Program to a full path. If the file exists, it loads the file into xmlVideos,
    ''' sets the title and builds the tree; if not, it offers OpcionesEdicion.
    ''' </summary>
    Public Sub LoadData()

        Try

            Dim sFile As String = GetFullPath(Conf_Program)

            If File.Exists(sFile) Then
                xmlVideos = New System.Xml.XmlDocument
                xmlVideos.Load(sFile)
                Try
                    ' GetAttribute returns an empty string for a missing NOMBRE, so the title
                    ' falls back to "lorveTo - " plus the file name.
                    If xmlVideos.DocumentElement.GetAttribute("NOMBRE") <> "" Then
                        TsaFlatFormHeader1.TitleText = xmlVideos.DocumentElement.GetAttribute("NOMBRE")
                    Else
                        TsaFlatFormHeader1.TitleText = "lorveTo - " & Path.GetFileName(sFile)
                    End If
                Catch ex As Exception
                    TsaFlatFormHeader1.TitleText = "lorveTo - " & Path.GetFileName(sFile)
                End Try
                ReleaseMemmory()
                CargaTree()
                ReleaseMemmory()
            Else
                OpcionesEdicion()
            End If

        Catch ex As Exception
            ' Any failure, including malformed XML, ends up here. The End statement after the
            ' message terminates the whole application at once.
            WriteLog("Form1_Load", ex)
            MessageBox.Show("Ha ocurrido un error al cargar el programa" + vbLf + "Por favor, pruebe con otro", "Error de programa", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End
        End Try

    End Sub

    ''' <summary>
    ''' The dialog reports the user's choice as a letter in SelectedOpion. "A" opens a file, "B"
    ''' starts a new program, and "C" or any other result leaves the form empty. Errors are ignored.
    ''' </summary>
    Private Sub OpcionesEdicion()
        Try
            Dim oSeleccion As lorveTo.Seleccion
            oSeleccion = New lorveTo.Seleccion
            oSeleccion.Pregunta = "Actualmente no se tiene un programa cargado por defecto" & vbLf &
                                  "¿Qué desea hacer?"
            oSeleccion.AddItem("A", "Abrir un programa existente", "Se buscará el archivo de programa que se desea abrir.")
            oSeleccion.AddItem("B", "Generar un nuevo programa", "Se configurará un nuevo programa desde cero, para que lo edite a su gusto")
            oSeleccion.AddItem("C", "Simplemente abrir el sistema sin programa", "Se abrirá el sistema, pero no mostrará ningún programa")
            oSeleccion.ShowDialog()
            If oSeleccion.SelectedOpion = "A" Then
                AbrePrograma()
            ElseIf oSeleccion.SelectedOpion = "B" Then
                AbrirOpcionesNuevo()
            ElseIf oSeleccion.SelectedOpion = "C" Then
            End If
            oSeleccion = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuAbrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbrir.Click
        AbrePrograma()
    End Sub


    ''' <summary>
    ''' Only files that ValidaXML accepts are stored, as a relative path under the "Program" key;
    ''' the full load then runs again through Main_Load. Cancelling the dialog or picking an invalid
    ''' file changes nothing.
    ''' </summary>
    Private Sub AbrePrograma()
        Try
            ' In Visual Basic, comparing a string with Nothing compares it with the empty string,
            ' so this rejects an empty file name.
            If OpenFileDialog2.ShowDialog() = DialogResult.OK AndAlso OpenFileDialog2.FileName <> Nothing Then
                If ValidaXML(OpenFileDialog2.FileName) Then
                    SetKey("Program", GetRelativePath(OpenFileDialog2.FileName))
                    Main_Load(Nothing, Nothing)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the whole file and accepts it only when the root element is named exactly "PROGRAMA".
    ''' The comparison is case-sensitive, so a root named "programa" returns False, as does any load
    ''' error.
    ''' </summary>
    Private Function ValidaXML(ByVal sFile As String) As Boolean
        Try
            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.Load(sFile)
            If xmlDoc.DocumentElement.Name = "PROGRAMA" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Funciones de configuracion con form"

    ''' <summary>
    ''' Hides or shows the session tree and moves keyboard focus to whichever of the two lists stays
    ''' visible.
    ''' </summary>
    Private Sub ShowTree(Optional ByVal Close As Boolean = False)
        If Close Then
            Me.tvSessions.Visible = False
            Me.lvTemas.Select()
        Else
            Me.tvSessions.Visible = True
            Me.tvSessions.Select()
        End If
    End Sub


    ''' <summary>
    ''' Makes each lvTemas tile 25 pixels narrower than the list and keeps the tile height; for
    ''' example, a 400-pixel-wide list gets 375-pixel tiles. BeginUpdate and EndUpdate keep the list
    ''' from redrawing mid-change, and errors are ignored.
    ''' </summary>
    Private Sub FixWithPartes()
        Try
            lvTemas.BeginUpdate()
            lvTemas.TileSize = New Size(lvTemas.Width - 25, lvTemas.TileSize.Height)
            lvTemas.Refresh()
            lvTemas.EndUpdate()
            ReleaseMemmory()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Reproduccion de archivos"

    ''' <summary>
    ''' Raises TsaTransparentPanel1 above its sibling controls while media is shown, and sends it to
    ''' the back when SetStopedVideo releases it.
    ''' </summary>
    Private Sub FreezePanels(Optional ByVal Freeze As Boolean = True)
        If Freeze Then
            TsaTransparentPanel1.BringToFront()
        Else
            TsaTransparentPanel1.SendToBack()
        End If
    End Sub

    ''' <summary>
    ''' sMode records the last step reached and is written into the log entry on failure. For
    ''' example, "btPlay_click (15)" means the FINAL time could not be read.
    ''' </summary>
    Private Sub btPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPlay.Click

        Dim sMode As String
        Dim bIsVideo As Boolean

        Try
            sMode = "1"

            If lvMedia.SelectedItems.Count = 0 Then
                SetStatus("Sin elemento seleccionado")
                sMode = "2"
                Exit Sub
            End If

            'Cargamos la información del Node seleccionado
            Dim xmlMedia As System.Xml.XmlElement

            ' If the Tag is not an XmlElement, this conversion throws and is logged with mode "1".
            xmlMedia = lvMedia.SelectedItems(0).Tag

            'Validamos si es un video o no
            bIsVideo = IsVideo(xmlMedia.GetAttribute("RUTA"))
            sMode = "3"

            'Verificamos si existe el arhcivo físico, de lo contrario, lo desaparecemos de listas
            If Not (System.IO.File.Exists(GetFullPath(xmlMedia.GetAttribute("RUTA")))) Then
                ' A missing file is reported in orange and logged, and whatever is already playing
                ' is left untouched.
                Me.lblMediaName.Text = "No existe el archivo: " & Path.GetFileName(xmlMedia.GetAttribute("RUTA"))
                Me.SetStatus(Me.lblMediaName.Text)
                Me.lblMediaName.ForeColor = Color.Orange
                WriteLog("GetFullPath", New System.Exception("No existe el archivo: " & GetFullPath(xmlMedia.GetAttribute("RUTA"))))
                Exit Sub
            End If

            Me.lblMediaName.ForeColor = Color.White

            'Verificamos la coherencia visual
            'Se tienen que liberar todos los controles para evitar perdidas de recursos
            sMode = "4"
            ' The user is asked only when media with video or audio is actively playing and not
            ' paused. Pressing play again on the item already playing does nothing.
            If (myPlayer.Playing And Not myPlayer.Paused) And (myPlayer.Has.Video Or myPlayer.Has.Audio) Then
                If sActualVideo = xmlMedia.GetAttribute("ID") Then
                    sMode = "5"
                    Exit Sub
                Else
                    If System.Windows.Forms.MessageBox.Show("Ya se encuentra cargado un video" & vbLf & _
                        "Desea detenerlo y cargar este otro archivo?", _
                        "Proyección de Video", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        sMode = "6"
                        Exit Sub
                    End If
                End If
            End If

            sMode = "7"
            ' Anything IsVideo rejects is handled as an image in the Else branch.
            If bIsVideo Then

                'Si es un video, hay que activar el videstudio
                tlpButtons.Enabled = True
                picImage.Visible = False
                oVideo.SetVideo()

                Dim StartTime As System.TimeSpan
                sMode = "8"

                ' This resumes only when playback is paused, not in loaded mode, and the paused
                ' media is this item. In every other case the item is reopened from its start time,
                ' so a paused item replays from START rather than resuming.
                If myPlayer.Paused And myPlayer.Playing And Not bLoaded And sActualVideo = xmlMedia.GetAttribute("ID") Then
                    If Not GetMuteSound(xmlMedia) Then
                        startUnmute()
                    End If
                    sMode = "9"
                    myPlayer.Resume()
                    FreezePanels()
                    sMode = "10"
                Else
                    sMode = "11"
                    StartTime = GetStartTime(xmlMedia)
                    Dim EndTime As System.TimeSpan
                    Dim bLoop As Boolean = False
                    sMode = "12"
                    ' GetStartTime runs just before this check, and a non-empty Error_TimeError is
                    ' shown in the status bar while playback still goes ahead.
                    If Error_TimeError <> Nothing Then
                        sMode = "13"
                        SetStatus(Error_TimeError)
                    End If
                    sMode = "14"
                    Try
                        ' The end time comes from FINAL when it is present; otherwise it is the
                        ' file length from VideoLength parsed as a TimeSpan. Any failure falls
                        ' back to six hours.
                        If xmlMedia.GetAttribute("FINAL") <> Nothing Then
                            sMode = "15"
                            EndTime = GetFinalTime(xmlMedia)
                        Else
                            sMode = "16"
                            EndTime = System.TimeSpan.Parse(VideoLength(GetFullPath(xmlMedia.GetAttribute("RUTA")), False))
                        End If
                    Catch ex As Exception
                        EndTime = New System.TimeSpan(6, 0, 0)
                    End Try
                    sMode = "17"
                    ' An absent LOOP attribute means no repeat. Text that CBool cannot convert,
                    ' such as "yes", throws into the outer handler with mode 17, and playback does
                    ' not start.
                    If xmlMedia.GetAttribute("LOOP") <> Nothing Then
                        If CBool(xmlMedia.GetAttribute("LOOP")) Then
                            bLoop = True
                            lblLoop.Visible = True
                        Else
                            bLoop = False
                            lblLoop.Visible = False
                        End If
                    Else
                        bLoop = False
                        lblLoop.Visible = False
                    End If

                    ' Muted items play muted; the others are un-muted.
                    If Not GetMuteSound(xmlMedia) Then
                        startUnmute()
                    Else
                        myPlayer.Audio.Mute = True
                    End If
                    sMode = "18"
                    myPlayer.Repeat = bLoop
                    ' The stop point is one second after EndTime; for example, a FINAL of 00:02:30
                    ' stops at 00:02:31.
                    myPlayer.Play(GetFullPath(xmlMedia.GetAttribute("RUTA")), StartTime, EndTime.Add(New System.TimeSpan(0, 0, 1)))

                    ' A player error is only shown; the rest of the method still runs.
                    If myPlayer.LastError Then MessageBox.Show("Error: " & myPlayer.LastErrorCode.ToString & ": " & myPlayer.LastErrorString)

                    ' In loaded mode the media is opened and paused straight away and the panels
                    ' stay unfrozen, so it is ready without being shown.
                    If bLoaded Then
                        sMode = "19"
                        myPlayer.Pause()
                    Else
                        sMode = "20"
                        FreezePanels()
                    End If

                    sMode = "21"
                    ' Recording the ID is what lets the checks above ignore a repeated play and
                    ' resume a paused item.
                    sActualVideo = xmlMedia.GetAttribute("ID")
                    Try
                        sMode = "21"
                        lblStarTime.Text = GetTimeString(myPlayer.Position.FromStart)
                        lblEndTime.Text = GetTimeString(myPlayer.Position.ToStop)
                    Catch ex As Exception
                    End Try

                End If

            Else

                sMode = "22"
                ' Before an image is shown, any open audio or video is stopped and sActualVideo is
                ' cleared, so the pause and resume checks no longer match it.
                If myPlayer.Has.Video Or myPlayer.Has.Audio Then
                    sMode = "23"
                    myPlayer.Stop()
                    sActualVideo = Nothing
                End If
                sMode = "24"

                tlpButtons.Enabled = False
                picImage.Visible = True
                picImage.BringToFront()

                'Cargamos la imagen en la pantalla
                oVideo.LoadFile(GetFullPath(xmlMedia.GetAttribute("RUTA")))
                ' The same file is passed to oVideo.LoadFile and to the form's picImage, so it
                ' appears in both places.
                picImage.Load(GetFullPath(xmlMedia.GetAttribute("RUTA")))

            End If

            Try
                ' xmlActualMedia is set only after a successful start and is what btPreview_Click
                ' previews; the label reads "Cargado" or "Proyectando" depending on bLoaded.
                Dim sStatus As String = IIf(bLoaded = True, "Cargado", "Proyectando")
                xmlActualMedia = xmlMedia
                lblMediaName.Text = sStatus & ": " & xmlMedia.GetAttribute("NOMBRE") & " (" & System.IO.Path.GetFileName(xmlMedia.GetAttribute("RUTA")) & ")"
                Me.SetStatus(lblMediaName.Text)
            Catch ex As Exception
            End Try

            ' Conf_Video_Track decides whether the user may drag the progress bar.
            If Conf_Video_Track Then
                Me.tsProgreso.Enabled = True
            Else
                Me.tsProgreso.Enabled = False
            End If
            Call OcultarFoco()

        Catch ex As Exception
            WriteLog("btPlay_click (" & sMode & ")", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A missing MUTE attribute returns an empty string, and CBool of that throws, so an absent or
    ''' unreadable value means sound on.
    ''' </summary>
    Private Function GetMuteSound(ByVal xmlMedia As System.Xml.XmlElement) As Boolean
        Try
            Return CBool(xmlMedia.GetAttribute("MUTE"))
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Toggles playback. The tooltip always names the next click's action: after resuming it reads
    ''' "Pausar", after pausing "Reanudar".
    ''' </summary>
    Private Sub btPause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPause.Click
        If VideoPlaying(True) Then
            Me.ToolTip1.SetToolTip(Me.btPause, "Pausar")
            Me.SetStatus("Video reanudado")
            myPlayer.Resume()
        Else
            Me.ToolTip1.SetToolTip(Me.btPause, "Reanudar")
            Me.SetStatus("Video pausado")
            myPlayer.Pause()
        End If
        Call OcultarFoco()
    End Sub

    ''' <summary>
    ''' OrElse skips the confirmation when VideoPlaying(False) is False. Answering No leaves
    ''' playback, the picture and the selection exactly as they were.
    ''' </summary>
    Private Sub btStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btStop.Click
        If Not VideoPlaying(False) OrElse System.Windows.Forms.MessageBox.Show("Tiene un video en proceso." & vbLf & _
            "Quiere detenerlo aunque se esté proyectando?", _
            "Proyección de Video", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            myPlayer.Stop()
            sActualVideo = Nothing
        Else
            Exit Sub
        End If

        'Para el Media PLayer, como Stop no libera la ultima foto, hay que activarla para que lo haga
        If picImage.Visible Then
            picImage.Image = Nothing
            picImage.SendToBack()
            oVideo.SetVideo()
            Me.SetStatus("Imagen eliminada")
        End If
        SetStopedVideo()
        Call OcultarFoco()
    End Sub

    ''' <summary>
    ''' In loaded mode the selection, xmlActualMedia and the panels are kept. Otherwise all three
    ''' are cleared, and with nothing selected the inner Try ignores the SelectedItems(0) failure.
    ''' </summary>
    Private Sub SetStopedVideo()
        Try
            If bLoaded Then Exit Sub
            Try
                lvMedia.SelectedItems(0).Selected = False
            Catch ex As Exception
            End Try
            xmlActualMedia = Nothing
            lblMediaName.Text = Nothing
            FreezePanels(False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' xmlActualMedia is Nothing after a stop or a new tree selection, so the preview then receives
    ''' Nothing.
    ''' </summary>
    Private Sub btPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPreview.Click
        ActualMediaPreview(xmlActualMedia)
        SetStatus("Visualizando preview")
    End Sub


    ''' <summary>
    ''' Creates and configures myPlayer. The main picture goes to oVideo.paVideo, a clone goes to
    ''' this form's paVideo, and the position slider is bound to tsProgreso. It also sets taskbar
    ''' progress, full volume and the event handlers.
    ''' </summary>
    Private Sub SetVideoSettings()
        Try

            If Not Player.MFPresent Then
                MessageBox.Show("Microsoft Media Foundation" & vbCrLf & vbCrLf _
                & Player.GetErrorText(&H80004001) & "." _
                & vbCrLf & Player.GetErrorText(&H800401FA) _
                & "." _
                , "PVS.AVPlayer How To ...", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                ' The throw goes straight to the local Catch, so myPlayer is not created when
                ' Media Foundation is absent.
                Throw New ApplicationException("Media Foundation not installed.")
            End If

            'Aparentemente, para decirle que no duerma al monitor, hay que hacerlo así.
            myPlayer = New PVS.MediaPlayer.Player
            myPlayer.SleepDisabled = True

            myPlayer.Display.Window = Me.oVideo.paVideo
            myPlayer.Display.DragEnabled = True
            myPlayer.Display.Mode = DisplayMode.ZoomAndCenter
            ' The mouse cursor is hidden over oVideo with no delay.
            myPlayer.CursorHide.Add(Me.oVideo)
            myPlayer.CursorHide.Delay = 0
            myPlayer.CursorHide.Enabled = True

            Dim cloneProperties As New CloneProperties
            cloneProperties.Layout = CloneLayout.Zoom
            cloneProperties.Quality = CloneQuality.Auto
            cloneProperties.DragEnabled = True
            ' The clone mirrors the player's output in the main form's paVideo with zoom layout.
            myPlayer.DisplayClones.Add(Me.paVideo, cloneProperties)

            ' Enable playback progress in Windows taskbar 
            myPlayer.TaskbarProgress.Add(Me)

            myPlayer.Sliders.Position.Mode = PositionSliderMode.Track
            myPlayer.Sliders.Position.TrackBar = tsProgreso

            myPlayer.Audio.Volume = 100

            AddHandler myPlayer.Events.MediaAudioVolumeChanged, AddressOf MyPlayer_MediaAudioVolumeChanged
            AddHandler myPlayer.Events.MediaAudioBalanceChanged, AddressOf MyPlayer_MediaAudioBalanceChanged
            AddHandler myPlayer.Events.MediaPositionChanged, AddressOf MyPlayer_MediaPositionChanged
            AddHandler myPlayer.Events.MediaEnded, AddressOf MyPlayer_MediaEnded
            AddHandler myPlayer.Events.MediaAudioOutputLevelChanged, AddressOf MyPlayer_MediaAudioOutputLevelChanged

        Catch ex As Exception
            WriteLog("VideoInitialized", ex)
        End Try
    End Sub


#End Region

#Region "Tool tip"
    ''' <summary>
    ''' The tooltip belongs to the whole list, so each hover replaces its text with the hovered
    ''' item's DATOS attribute. Items whose Tag is not an XmlElement are ignored.
    ''' </summary>
    Private Sub lvTemas_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lvTemas.ItemMouseHover
        Try
            If e.Item IsNot Nothing Then
                Dim item As ListViewItem = e.Item
                Dim xmlPoint As Xml.XmlElement = CType(item.Tag, Xml.XmlElement)
                Me.ToolTip2.SetToolTip(lvTemas, xmlPoint.GetAttribute("DATOS"))
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Popular arbol"

    ''' <summary>
    ''' Parses the string into a new XmlDocument and returns its root, which belongs to that new
    ''' document and not to xmlVideos.
    ''' </summary>
    Private Function LoadNode(ByVal xmlNode As String) As Xml.XmlElement
        Dim xmlDocument As New Xml.XmlDocument
        xmlDocument.LoadXml(xmlNode)
        Return xmlDocument.DocumentElement
    End Function

    ''' <summary>
    ''' Builds the tree from xmlVideos. The top node is named after the root element, and the loops
    ''' below walk four element levels; only elements with a true SESION become nodes, keyed by ID
    ''' and labelled with NOMBRE. Each node's Tag holds its XmlElement, which tvSessions_AfterSelect
    ''' reads back.
    ''' </summary>
    Private Sub CargaTree()


        Try
            tvSessions.Nodes.Clear()
            lvTemas.Items.Clear()
            Dim xmlRoot As Xml.XmlElement

            xmlRoot = xmlVideos.DocumentElement
            Dim newNode As TreeNode = tvSessions.Nodes.Add(xmlRoot.Name)

            newNode.Tag = xmlRoot

            'Primer Nivel
            For Each xmlSimple As Xml.XmlElement In xmlRoot.ChildNodes

                Dim NodeSes1 As TreeNode
                Dim NodeSes2 As TreeNode
                Dim NodeSes3 As TreeNode
                Dim NodeSes4 As TreeNode

                If IsBooleanTrue(xmlSimple, "SESION") Then
                    NodeSes1 = newNode.Nodes.Add(xmlSimple.GetAttribute("ID"), xmlSimple.GetAttribute("NOMBRE"))
                    NodeSes1.Tag = xmlSimple
                End If

                For Each xml2 As Xml.XmlElement In xmlSimple.ChildNodes
                    If IsBooleanTrue(xml2, "SESION") Then
                        NodeSes2 = NodeSes1.Nodes.Add(xml2.GetAttribute("ID"), xml2.GetAttribute("NOMBRE"))
                        NodeSes2.Tag = xml2
                    End If

                    For Each xml3 As Xml.XmlElement In xml2.ChildNodes
                        If IsBooleanTrue(xml3, "SESION") Then
                            NodeSes3 = NodeSes2.Nodes.Add(xml3.GetAttribute("ID"), xml3.GetAttribute("NOMBRE"))
                            NodeSes3.Tag = xml3
                        End If


                        For Each xml4 As Xml.XmlElement In xml3.ChildNodes
                            If IsBooleanTrue(xml4, "SESION") Then
                                NodeSes4 = NodeSes3.Nodes.Add(xml4.GetAttribute("ID"), xml4.GetAttribute("NOMBRE"))
                                NodeSes4.Tag = xml4
                            End If


                        Next
                    Next

                Next

            Next

            ' The tree is fully expanded so every session is visible after loading.
            tvSessions.ExpandAll()

        Catch ex As Exception
            WriteLog("CargaTree", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Clears both lists and the current media. For a non-root node it shows "Parent - Node" (for
    ''' example, "Sesión 1 - Tema 2"), copies ORDER into SesionReOrder and loads topics through
    ''' CargaTemas only when TieneHijosTemas finds one. Selecting the root only sets the label. The
    ''' BeginUpdate calls are paired with the EndUpdate calls at the end of this method.
    ''' </summary>
    Private Sub tvSessions_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvSessions.AfterSelect
        Try
            lvTemas.BeginUpdate()
            lvMedia.BeginUpdate()
            lvTemas.Items.Clear()
            lvMedia.Items.Clear()
            Me.lblMedia.Text = "CONTROLES"
            Application.DoEvents()
            Me.lblMediaName.Text = ""

            xmlActualMedia = Nothing
            picImage.Image = Nothing
            TableLayoutPanel1.Visible = False
            'Cargamos el tema
            If tvSessions.SelectedNode.Parent IsNot Nothing Then
                lblSesion.Text = tvSessions.SelectedNode.Parent.Text & " - " & tvSessions.SelectedNode.Text
                Dim xmlSesion As System.Xml.XmlElement = CType(tvSessions.SelectedNode.Tag, Xml.XmlElement)

                If IsBooleanTrue(xmlSesion, "ORDER") Then
                    SesionReOrder = True
                Else
                    SesionReOrder = False
                End If
                ShowTreeViewItem(tvSessions.Nodes(0), xmlSesion.GetAttribute("ID"))
                'Antes de cargar un tema, verificamos si tiene temas
                If TieneHijosTemas(xmlSesion) Then
                    CargaTemas(xmlSesion)
                End If
            Else
                lblSesion.Text = tvSessions.SelectedNode.Text
            End If

            Call FixWithPartes()
            lvMedia.EndUpdate()
            lvTemas.EndUpdate()
            ReleaseMemmory()


        Catch ex As Exception
            WriteLog("tvSessions_AfterSelect", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True at the first child without a true SESION; for example, children with SESION
    ''' "True" and with no SESION give True. A node with no children, or any exception, gives False.
    ''' </summary>
    Private Function TieneHijosTemas(ByVal xmlSesion As System.Xml.XmlElement) As Boolean
        Try
            For Each xmlTema As System.Xml.XmlElement In xmlSesion.ChildNodes
                If Not IsBooleanTrue(xmlTema, "SESION") Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region


End Class
