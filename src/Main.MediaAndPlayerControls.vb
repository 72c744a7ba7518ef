' Fills a topic list and a media list from XML elements that carry NOMBRE, RUTA and ID attributes,
' loading image files as thumbnails, and drives the PVS.MediaPlayer instance myPlayer from those
' lists. Selecting a topic stops playback and rebuilds the media list from that topic's element;
' selecting a media item either starts playback or opens a preview dialog. Player events feed the
' time labels, status text and output-level panels. Menus, the mouse wheel with modifier keys, and
' key presses change volume, balance, speed, position and play state. The oVideo form can be moved
' to a secondary screen for full-screen output.
Imports PVS.MediaPlayer

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Appearance"

    Private bInit As Boolean = True, LastWindowState As FormWindowState = FormWindowState.Minimized, bFull As Boolean = False
    ''' <summary>
    ''' Output window for the secondary screen, created once with the form; CheckExtended and
    ''' ShowExtended reuse it, so its Visible and Location carry over between calls.
    ''' </summary>
    Dim oVideo As New Video
    Dim SesionReOrder As Boolean = False

#End Region

#Region "Temas"

    ''' <summary>
    ''' Adds one topic item per child element with a non-empty NOMBRE and stores the element in Tag
    ''' so a selection can reach its data. In LargeIcon view, a non-video first file that exists
    ''' becomes a thumbnail keyed by ID; videos and missing files fall back to image index 0. If an
    ''' exception occurs, it is logged and loading stops, but items already added stay in the list.
    ''' </summary>
    Private Sub CargaTemas(xmlData As Xml.XmlElement)

        Try

            Dim bIsVideo As Boolean = False

            Dim lView As ListViewItem

            LoadLargeImage()

            ' Each child node is cast to XmlElement, so a comment or text node among the children
            ' raises an exception and ends the loop in the Catch below.
            For Each xmlChild As Xml.XmlElement In xmlData.ChildNodes
                Dim sTema As String = xmlChild.GetAttribute("NOMBRE")

                ' GetAttribute returns an empty string for a missing attribute, so elements
                ' without NOMBRE are skipped and get no item.
                If sTema <> "" Then
                    lView = lvTemas.Items.Add(sTema)
                    lView.Tag = xmlChild
                Else
                    Continue For
                End If

                If lvTemas.View = View.LargeIcon Then
                    Dim sFile As String = GetFirstFile(xmlChild)
                    ' A topic with no file anywhere keeps its item but gets no image, because this
                    ' skips the fallback index below.
                    If sFile = "" Then Continue For

                    bIsVideo = IsVideo(IO.Path.GetExtension(sFile))
                    If Not bIsVideo Then
                        Dim sFullPath As String = GetFullPath(sFile)
                        If IO.File.Exists(sFullPath) Then
                            ' Image.FromFile keeps the file open until the image is disposed; the
                            ' list keeps its own copy, so the image is disposed once added, and the
                            ' topic's earlier copy is removed first. The key is "i" plus the topic ID.
                            ImageList3.Images.RemoveByKey("i" & xmlChild.GetAttribute("ID"))
                            Using oImage As Image = Image.FromFile(sFullPath)
                                ImageList3.Images.Add("i" & xmlChild.GetAttribute("ID"), oImage)
                            End Using
                            lView.ImageKey = "i" & xmlChild.GetAttribute("ID")
                            Continue For
                        End If
                    End If
                    ' Reached for video files and for image paths whose file does not exist.
                    lView.ImageIndex = 0
                End If
            Next

            'Garbage Collector par liberar memoria
            ReleaseMemmory()
        Catch ex As Exception
            WriteLog("CargaTemas", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the topic's own RUTA, or else the RUTA of its first child; a topic without RUTA
    ''' whose first child has RUTA "b.png" gives "b.png". In VB an empty string compares equal to
    ''' Nothing, so an empty RUTA also falls through to the child. If the first child is not an
    ''' element, the failed cast lands in the Catch and Nothing is returned.
    ''' </summary>
    Private Function GetFirstFile(xmlTema As Xml.XmlElement) As String
        Try
            Dim sRuta As String = Nothing

            sRuta = xmlTema.GetAttribute("RUTA")
            If sRuta = Nothing Then
                Dim xmlMedia As Xml.XmlElement
                xmlMedia = xmlTema.FirstChild
                If Not xmlMedia Is Nothing Then sRuta = xmlMedia.GetAttribute("RUTA")
            End If

            Return sRuta
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Walks the tree below Node recursively, drawing the node whose XmlElement Tag has the given
    ''' ID in black on white and every other node in gray on dark gray. Nodes without a Tag are left
    ''' as they are, and so is everything below them, since recursion happens only inside the Tag
    ''' check.
    ''' </summary>
    Private Sub ShowTreeViewItem(Node As TreeNode, Id As String)
        Dim xmlChild As Xml.XmlElement
        Try
            For Each NodeH As TreeNode In Node.Nodes
                xmlChild = NodeH.Tag
                If Not xmlChild Is Nothing Then
                    If xmlChild.GetAttribute("ID") <> Id Then
                        NodeH.ForeColor = Color.Gray
                        NodeH.BackColor = Color.FromArgb(64, 64, 64)
                    Else
                        NodeH.ForeColor = Color.Black
                        NodeH.BackColor = Color.White
                    End If
                    ShowTreeViewItem(NodeH, Id)
                End If
            Next
        Catch ex As Exception
            WriteLog("ShowTreeViewItem", ex)
        End Try
    End Sub

#End Region

#Region "Media"

    ''' <summary>
    ''' Grays the previously selected topic, whitens the new one and remembers it. The order
    ''' matters: the previous item is grayed first, and holding Ctrl then turns it white again, so
    ''' earlier selections stay highlighted while Ctrl is down.
    ''' </summary>
    Private Sub SetColorTheme(SelectedItem As ListViewItem)
        Try
            If Not _TemaSeleccionado Is Nothing Then _TemaSeleccionado.ForeColor = Color.Gray
            If My.Computer.Keyboard.CtrlKeyDown AndAlso Not _TemaSeleccionado Is Nothing Then _TemaSeleccionado.ForeColor = Color.White
            SelectedItem.ForeColor = Color.White
            _TemaSeleccionado = SelectedItem
        Catch ex As Exception
            WriteLog("SetColorTheme", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the media list, labels, current media and picture, and stops the player before
    ''' checking the selection, so even a deselection leaves nothing playing. DoEvents lets the
    ''' cleared list repaint before the new media is loaded.
    ''' </summary>
    Private Sub lvTemas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvTemas.SelectedIndexChanged
        Try
            Me.lvMedia.Items.Clear()
            Me.lblMedia.Text = "CONTROLES"
            Application.DoEvents()

            lblMediaName.Text = ""
            xmlActualMedia = Nothing
            Me.picImage.Image = Nothing

            myPlayer.Stop()

            If lvTemas.SelectedItems.Count = 0 Then Exit Sub

            Dim xmlData As Xml.XmlElement = lvTemas.SelectedItems(0).Tag

            SetColorTheme(lvTemas.SelectedItems(0))

            'Garbage Collector para liberar memoria
            ReleaseMemmory()

            ' The panel is shown only once a topic has actually been selected; the early exit
            ' above leaves it as it was.
            TableLayoutPanel1.Visible = True

            CargaMedios(xmlData)

            'Garbage Collector para liberar memoria
            ReleaseMemmory()
        Catch ex As Exception
            WriteLog("lvTemas_SelectedIndexChanged", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the media list for one topic. If the topic element has its own RUTA, it is added
    ''' first with the marker "X", which AddMediaItem turns into a "Video" or "Tema" caption. Each
    ''' child then follows in document order. Example: a topic with RUTA "a.mp4" and two children
    ''' gives three items, the first captioned "Video".
    ''' </summary>
    Private Sub CargaMedios(xmlData As Xml.XmlElement)
        Try
            Me.lvMedia.Items.Clear()
            Me.lblMedia.Text = "CONTROLES: " & xmlData.GetAttribute("NOMBRE")
            Application.DoEvents()

            Dim sRuta As String = xmlData.GetAttribute("RUTA")
            If sRuta <> Nothing Then AddMediaItem(xmlData, "X")

            For Each xmlChild As Xml.XmlElement In xmlData.ChildNodes
                AddMediaItem(xmlChild)
            Next

            'Garbage Collector para liberar memoria
            ReleaseMemmory()

        Catch ex As Exception
            WriteLog("CargaMedios", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a media item only when RUTA is non-empty and stores the element in Tag. Existing
    ''' non-video files get a thumbnail keyed by the element's ID; every other item gets the video
    ''' or image icon from eMediaType.
    ''' </summary>
    Private Sub AddMediaItem(xmlChild As Xml.XmlElement, Optional sTema As String = Nothing)
        Dim lLi As ListViewItem
        Try
            If sTema = Nothing Then sTema = xmlChild.GetAttribute("NOMBRE")
            Dim sRuta As String = xmlChild.GetAttribute("RUTA")

            If sRuta <> "" Then
                Dim bIsVideo As Boolean = IsVideo(IO.Path.GetExtension(sRuta))
                Dim bImageKey As Boolean = False
                ' The Else binds to the inner If, so the caption is replaced only when the marker
                ' "X" was passed.
                If sTema = "X" Then If bIsVideo Then sTema = "Video" Else sTema = "Tema"
                ' Captions are cut to eight characters; "Presentation" shows as "Presenta", and
                ' shorter names stay unchanged.
                lLi = lvMedia.Items.Add(Mid(sTema, 1, 8))
                If Not bIsVideo Then
                    Dim sFullPath As String = GetFullPath(sRuta)
                    If IO.File.Exists(sFullPath) Then
                        ' Removing the key first means reloading the same ID replaces its
                        ' thumbnail instead of adding a second image under that key.
                        Me.lvMedia.LargeImageList.Images.RemoveByKey(xmlChild.GetAttribute("ID"))
                        Using oImage As Image = Image.FromFile(sFullPath)
                            Me.lvMedia.LargeImageList.Images.Add(xmlChild.GetAttribute("ID"), oImage)
                        End Using
                        lLi.ImageKey = xmlChild.GetAttribute("ID")
                        bImageKey = True
                    End If
                End If
                If Not bImageKey Then lLi.ImageIndex = IIf(bIsVideo, eMediaType.emtVideo, eMediaType.emtImage)
                lLi.Tag = xmlChild
            End If
            ' With auto-load on, the first item added while nothing is selected becomes selected,
            ' which raises lvMedia_SelectedIndexChanged and can start playback. lLi stays Nothing
            ' when RUTA was empty, so nothing is selected then.
            If Conf_AutLoad Then If lvMedia.SelectedItems.Count = 0 Then If Not lLi Is Nothing Then lLi.Selected = True
        Catch ex As Exception
            MsgBox("Error en AddMediaItem: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' True only when the player is playing and its Paused state equals the argument: with no
    ''' argument it means playing and not paused, and with True it means playing but paused. If
    ''' reading the player throws, the function returns its default, False.
    ''' </summary>
    Private Function VideoPlaying(Optional Pausado As Boolean = False) As Boolean
        Try
            If myPlayer.Playing Then
                If myPlayer.Paused = Pausado Then
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' bLoaded is set around btPlay_Click, so any selection change raised while playback starts is
    ''' ignored instead of re-entering this handler. With Ctrl held, or while a video is playing,
    ''' the item opens in the preview dialog instead of replacing what plays.
    ''' </summary>
    Private Sub lvMedia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvMedia.SelectedIndexChanged
        Try
            If bLoaded Then Exit Sub
            If lvMedia.SelectedItems.Count = 0 Then Exit Sub
            Dim xmlData As Xml.XmlElement = lvMedia.SelectedItems(0).Tag
            If My.Computer.Keyboard.CtrlKeyDown OrElse VideoPlaying() Then
                ActualMediaPreview(xmlData)
                Exit Sub
            Else
                bLoaded = True
                btPlay_Click(sender, e)
                bLoaded = False
            End If
            'Garbage Collector para liberar memoria
            ReleaseMemmory()
        Catch ex As Exception
            WriteLog("lvTemas_SelectedIndexChanged", ex)
        End Try
    End Sub

    Private Sub mnuMediaPreview_Click(sender As Object, e As EventArgs) Handles mnuMediaPreview.Click
        ActualMediaPreview()
    End Sub

    ''' <summary>
    ''' Uses the given element, or else the selected media item's Tag, and shows it in a modal
    ''' Preview dialog that is disposed once closed. Errors are swallowed.
    ''' </summary>
    Private Sub ActualMediaPreview(Optional xmlData As Xml.XmlElement = Nothing)
        Try

            OcultarFoco()

            If Not xmlData Is Nothing Then
            Else
                If lvMedia.SelectedItems.Count = 0 Then Exit Sub
                xmlData = lvMedia.SelectedItems(0).Tag
            End If
            Dim oPreview As New Preview
            oPreview.xmlMedia = xmlData
            oPreview.ShowDialog()
            oPreview.Dispose()

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' xmlActualMedia is reset to Nothing whenever the topic selection changes; in that case the
    ''' preview falls back to the selected media item.
    ''' </summary>
    Private Sub mnuVPreview_Click(sender As Object, e As EventArgs) Handles mnuVPreview.Click
        ActualMediaPreview(xmlActualMedia)
    End Sub

#End Region

#Region "Estado del video"

    Private Sub MyPlayer_MediaAudioVolumeChanged(sender As Object, e As EventArgs)
        ' Volume runs from 0 to 1 and is scaled by 100 for display as a percentage.
        SetStatus("Volume al " & myPlayer.Audio.Volume * 100 & "%")
    End Sub

    ''' <summary>
    ''' Balance runs from -1 (left) to 1 (right). Example: -0.46 rounds to 0.5 in magnitude and
    ''' shows as "50% a la izquierda", and exactly 0 shows as "centrado". If formatting fails, the
    ''' raw value is shown with two decimals.
    ''' </summary>
    Private Sub MyPlayer_MediaAudioBalanceChanged(sender As Object, e As EventArgs)
        Try
            Dim sTxt As String

            If Math.Abs(myPlayer.Audio.Balance) = 0 Then
                sTxt = "centrado"
            ElseIf myPlayer.Audio.Balance > 0 Then
                sTxt = (Math.Round(Math.Abs(myPlayer.Audio.Balance), 1) * 100).ToString() & "% a la derecha"
            Else
                sTxt = (Math.Round(Math.Abs(myPlayer.Audio.Balance), 1) * 100).ToString() & "% a la izquierda"
            End If

            SetStatus("Balance " & sTxt)
        Catch ex As Exception
            SetStatus("Balance en: " & myPlayer.Audio.Balance.ToString("0.00"))
        End Try
    End Sub

    Private Sub MyPlayer_MediaPositionChanged(sender As Object, e As PositionEventArgs)
        Try
            ' FromStart and ToStop are in ticks, so they are turned into TimeSpans before
            ' formatting.
            lblStarTime.Text = GetTimeString(TimeSpan.FromTicks(e.FromStart))
            lblEndTime.Text = GetTimeString(TimeSpan.FromTicks(e.ToStop))
        Catch ex As Exception
            WriteLog("MyPlayer_MediaPositionChanged", ex)
        End Try
    End Sub

    Private Sub MyPlayer_MediaEnded(sender As Object, e As EndedEventArgs)
        Try
            Dim sReason As String

            ' A StopReason not listed here leaves sReason as Nothing, and the status then shows
            ' empty parentheses.
            Select Case e.StopReason
                Case StopReason.Finished
                    sReason = "Final del video"
                Case StopReason.AutoStop
                    sReason = "Se completó la reproducción"
                Case StopReason.UserStop
                    sReason = "Usuario lo detuvo"
                Case StopReason.Error
                    sReason = "Ocurrió un error"
            End Select

            SetStopedVideo()

            'Hay que enfocar en el control que tenga los items visibles o la lista de medios
            If lvMedia.Items.Count > 1 Then lvMedia.Select() Else lvTemas.Select()

            SetStatus("Video finalizado (" & sReason & ")")
        Catch ex As Exception
            WriteLog("MyPlayer_MediaEnded", ex)
        End Try
    End Sub

#End Region

#Region "Controles del Video"

    ''' <summary>
    ''' Mouse-wheel shortcuts, active only when Conf_Video_Keys is set. Ctrl, Shift and Alt are
    ''' checked in that order, so only the first held modifier acts, and only the sign of iIncr
    ''' matters. Example: Delta 120 with 3 scroll lines gives 3, which means up; a Delta of 20 gives
    ''' CInt(0.5) = 0 under banker's rounding, which counts as down.
    ''' </summary>
    Private Sub paVideo_MouseWheel(sender As Object, e As MouseEventArgs) Handles paVideo.MouseWheel
        Try
            'No soltar control del video
            If Not Conf_Video_Keys Then Exit Sub

            'Cálculo el incremeto del volumen
            Dim iIncr As Integer = CInt(e.Delta * SystemInformation.MouseWheelScrollLines / 120)

            'Teclas presionadas ctrl, shift, alt
            If My.Computer.Keyboard.CtrlKeyDown Then
                If iIncr > 0 Then
                    VolumeUp()
                Else
                    VolumeDown()
                End If
                Exit Sub
            End If

            'Adelanto de video
            If My.Computer.Keyboard.ShiftKeyDown Then
                If iIncr > 0 Then
                    ProgressForward()
                Else
                    ProgressBackward()
                End If
                Exit Sub
            End If

            'Balance
            If My.Computer.Keyboard.AltKeyDown Then
                If iIncr > 0 Then
                    BalanceRight()
                Else
                    BalanceLeft()
                End If
                Exit Sub
            End If
        Catch
        End Try
    End Sub

#Region "Velocidad"

    Private Sub mnuSpeed20_Click(sender As Object, e As EventArgs) Handles mnuSpeed20.Click
        SetVideoSpeed(2)
    End Sub

    Private Sub mnuSpeed15_Click(sender As Object, e As EventArgs) Handles mnuSpeed15.Click
        SetVideoSpeed(1.5)
    End Sub

    Private Sub mnuSpeed12_Click(sender As Object, e As EventArgs) Handles mnuSpeed12.Click
        SetVideoSpeed(1.2)
    End Sub

    Private Sub mnuSpeed11_Click(sender As Object, e As EventArgs) Handles mnuSpeed11.Click
        SetVideoSpeed(1.1)
    End Sub

    Private Sub mnuSpeed1_Click(sender As Object, e As EventArgs) Handles mnuSpeed1.Click
        SetVideoSpeed(1)
    End Sub

    Private Sub mnuSpeed09_Click(sender As Object, e As EventArgs) Handles mnuSpeed09.Click
        SetVideoSpeed(0.9)
    End Sub

    Private Sub mnuSpeed08_Click(sender As Object, e As EventArgs) Handles mnuSpeed08.Click
        SetVideoSpeed(0.8)
    End Sub

    Private Sub mnuSpeed07_Click(sender As Object, e As EventArgs) Handles mnuSpeed07.Click
        SetVideoSpeed(0.7)
    End Sub

    Private Sub mnuSpeed06_Click(sender As Object, e As EventArgs) Handles mnuSpeed06.Click
        SetVideoSpeed(0.6)
    End Sub

    ''' <summary>
    ''' Rate is a multiplier of normal speed: 1 is normal, 2 is double and 0.6 is slower.
    ''' </summary>
    Private Sub SetVideoSpeed(Speed As Single)
        myPlayer.Speed.Rate = Speed
        SetStatus("Se ajusta la velocidad a " & Speed.ToString())
    End Sub

#End Region

#Region "Volumen"

    Private Sub mnuVol0_Click(sender As Object, e As EventArgs) Handles mnuVol0.Click
        SetVideoVolume(0)
    End Sub

    Private Sub mnuVol10_Click(sender As Object, e As EventArgs) Handles mnuVol10.Click
        SetVideoVolume(0.1)
    End Sub

    Private Sub mnuVol30_Click(sender As Object, e As EventArgs) Handles mnuVol30.Click
        SetVideoVolume(0.3)
    End Sub

    Private Sub mnuVol50_Click(sender As Object, e As EventArgs) Handles mnuVol50.Click
        SetVideoVolume(0.5)
    End Sub

    Private Sub mnuVol60_Click(sender As Object, e As EventArgs) Handles mnuVol60.Click
        SetVideoVolume(0.6)
    End Sub

    Private Sub mnuVol70_Click(sender As Object, e As EventArgs) Handles mnuVol70.Click
        SetVideoVolume(0.7)
    End Sub

    Private Sub mnuVol80_Click(sender As Object, e As EventArgs) Handles mnuVol80.Click
        SetVideoVolume(0.8)
    End Sub

    Private Sub mnuVol90_Click(sender As Object, e As EventArgs) Handles mnuVol90.Click
        SetVideoVolume(0.9)
    End Sub

    Private Sub mnuVol100_Click(sender As Object, e As EventArgs) Handles mnuVol100.Click
        SetVideoVolume(1)
    End Sub

    Private Sub VolumeUp()
        SetVideoVolume(myPlayer.Audio.Volume + 0.1)
    End Sub

    Private Sub VolumeDown()
        SetVideoVolume(myPlayer.Audio.Volume - 0.1)
    End Sub

    ''' <summary>
    ''' The volume is rounded to one decimal, so repeated steps of 0.1 stay on tenths, for example
    ''' 0.7 to 0.8. Mute is decided from the unrounded argument, so 0.04 sets volume 0 but leaves
    ''' mute off, while 0 or less turns mute on.
    ''' </summary>
    Private Sub SetVideoVolume(Volume As Single)
        '1:=100%, 0.1=10%
        myPlayer.Audio.Volume = Math.Round(Volume, 1)

        If Volume <= 0 Then
            myPlayer.Audio.Mute = True
        Else
            myPlayer.Audio.Mute = False
        End If
    End Sub

    Private Sub startUnmute()
        myPlayer.Audio.Mute = False
    End Sub

    ''' <summary>
    ''' Each call flips the player's current mute state and reports the new state in the status bar.
    ''' </summary>
    Private Sub MuteUnmute()
        ' The toggle reads the mute state.
        If Not myPlayer.Audio.Mute Then
            myPlayer.Audio.Mute = True
            SetStatus("Se silencia el video")
        Else
            myPlayer.Audio.Mute = False
            SetStatus("Se restablece el volumen")
        End If
    End Sub

#End Region

#Region "Balance"

    Private Sub mnuBal100I_Click(sender As Object, e As EventArgs) Handles mnuBal100I.Click
        SetVideoBalance(-1)
    End Sub

    Private Sub mnuBal50I_Click(sender As Object, e As EventArgs) Handles mnuBal50I.Click
        SetVideoBalance(-0.5)
    End Sub

    Private Sub mnuBalCentrado_Click(sender As Object, e As EventArgs) Handles mnuBalCentrado.Click
        SetVideoBalance(0)
    End Sub

    Private Sub mnuBal50D_Click(sender As Object, e As EventArgs) Handles mnuBal50D.Click
        SetVideoBalance(0.5)
    End Sub

    Private Sub mnuBal100D_Click(sender As Object, e As EventArgs) Handles mnuBal100D.Click
        SetVideoBalance(1)
    End Sub

    Private Sub BalanceLeft()
        SetVideoBalance(myPlayer.Audio.Balance - 0.1)
    End Sub

    Private Sub BalanceRight()
        SetVideoBalance(myPlayer.Audio.Balance + 0.1)
    End Sub

    ''' <summary>
    ''' The balance is rounded to tenths, so wheel steps of 0.1 land on values such as 0.3. Any
    ''' exception raised while setting it is ignored.
    ''' </summary>
    Private Sub SetVideoBalance(Balance As Single)
        Try
            Balance = Math.Round(Balance, 1)
            myPlayer.Audio.Balance = Balance
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Adelanto y retroceso"

    ''' <summary>
    ''' Skips only when at least 5 seconds remain before the stop point; the status message is shown
    ''' in either case.
    ''' </summary>
    Private Sub ProgressForward()
        Try
            If myPlayer.Position.ToStop.TotalSeconds < 5 Then
                'El video no tiene los 5 segundos al fínal
            Else
                myPlayer.Position.Skip(+5)
            End If
            SetStatus("Video position move 5 seconds forward")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors ProgressForward: it moves back 5 seconds only when at least 5 seconds have already
    ''' played.
    ''' </summary>
    Private Sub ProgressBackward()
        Try
            'El video no tiene los 5 segundos al inicio
            If myPlayer.Position.FromStart.TotalSeconds < 5 Then
            Else
                myPlayer.Position.Skip(-5)
            End If
            SetStatus("Video position move 5 seconds bakcward")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#End Region

#Region "Extended"

    ''' <summary>
    ''' When more than one screen is attached, finds the first non-primary screen and calls
    ''' ShowExtended unless oVideo is already visible at that screen's top-left corner, so repeated
    ''' checks do not re-show the window.
    ''' </summary>
    Private Sub CheckExtended()
        Try
            If Screen.AllScreens.Count <= 1 Then
                'No se ha conectado un monitor extendido
            Else
                Dim ExtendedScreen As Screen
                ' The loop stops at the first non-primary screen, leaving it in ExtendedScreen.
                For Each Scr As Screen In Screen.AllScreens
                    ExtendedScreen = Scr
                    If Scr.Primary = True Then
                    Else
                        'SE ENCONTRO UN MONITOR SECUNDARIO
                        Exit For
                    End If
                Next

                ' The form is shown again only when it is not already shown at that screen's
                ' top-left corner (a form never shown is at 0,0, where a second screen can be too).
                If oVideo.Visible AndAlso oVideo.Location = ExtendedScreen.Bounds.Location Then
                    'YA SE MOSTRÓ EN ALGÚN MONITOR
                Else
                    ShowExtended()
                End If
            End If
        Catch ex As Exception
            WriteLog("CheckExtended", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Without a secondary screen, only makes oVideo sizable. Otherwise it places oVideo at the
    ''' secondary screen's top-left corner, shows it, switches the player display to full screen in
    ''' Parent mode, and only then sets Visible to True. StartPosition Manual must be set before
    ''' Show, or the form would ignore the Location.
    ''' </summary>
    Private Function ShowExtended() As FormWindowState
        Try

            Dim ExtendedScreen As Screen = Screen.AllScreens(0)
            Dim bSecundario As Boolean = False
            For Each Scr As Screen In Screen.AllScreens
                ExtendedScreen = Scr
                If Scr.Primary Then
                Else
                    bSecundario = True
                    'SE ENCONTRO UN MONITOR SECUNDARIO
                    Exit For
                End If
            Next

            'NO HAY MONITOR SECUNDARIO
            If Not bSecundario Then
                oVideo.FormBorderStyle = FormBorderStyle.Sizable
            Else
                oVideo.TopLevel = True
                oVideo.Visible = False
                oVideo.StartPosition = FormStartPosition.Manual
                oVideo.Location = ExtendedScreen.Bounds.Location
                oVideo.Show()
                ReleaseMemmory()

                myPlayer.Display.FullScreenMode = FullScreenMode.Parent
                myPlayer.Display.FullScreen = True

                oVideo.Visible = True
            End If
            ReleaseMemmory()
        Catch ex As Exception
            WriteLog("ShowExtended", ex)
            ShowExtended = FormWindowState.Normal
        End Try
    End Function

#End Region

#Region "Buttons"

    Private Sub flButtons_SizeChanged(sender As Object, e As EventArgs)
        CheckButtonsSize()
    End Sub

    Private Sub CheckButtonsSize()
        Try
        Catch ex As Exception
            SetStatus("CheckButtonsSize error: " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Atajos de teclado para el control del video"

    ''' <summary>
    ''' Every control nested under CtrlControl forwards its key presses to KeyControl, so shortcuts
    ''' work whichever child has focus.
    ''' </summary>
    Private Sub SetKeyDown(CtrlControl As Control)
        Try
            ' Attaches to every nested control. The handler is removed first, so running it again
            ' on the same tree still leaves one handler and each key acts once.
            For Each Ctrl As Control In CtrlControl.Controls
                RemoveHandler Ctrl.KeyPress, AddressOf Ctrl_KeyPress
                AddHandler Ctrl.KeyPress, AddressOf Ctrl_KeyPress
                SetKeyDown(Ctrl)
            Next
        Catch ex As Exception
            WriteLog("SetKeyDown", ex)
        End Try
    End Sub

    Private Sub Ctrl_KeyPress(sender As Object, e As KeyPressEventArgs)
        KeyControl(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Lowercases the key, so "P", "S" and "M" act like their lowercase forms. "p" or space toggles
    ''' between pause and play, but only when the loaded media has video or audio; "s" stops and "m"
    ''' toggles mute. Any other key is ignored.
    ''' </summary>
    Public Sub KeyControl(Key As String)
        Try
            Key = Key.ToLower()

            'Garbage Collector para liberar memoria
            ReleaseMemmory()

            Select Case Key
                Case "p", " "
                    If myPlayer.Has.Video Or myPlayer.Has.Audio Then
                        If myPlayer.Playing And Not myPlayer.Paused Then btPause_Click(Nothing, Nothing) Else btPlay_Click(Nothing, Nothing)
                    End If
                Case "s"
                    btStop_Click(Nothing, Nothing)
                Case "m"
                    MuteUnmute()
            End Select
        Catch ex As Exception
            WriteLog("KeyControl", ex)
        End Try
    End Sub

#End Region

#Region "XML"

    ''' <summary>
    ''' Writes an index in the format CargaTemas reads: a DIA root with one TEMA element per file in
    ''' the folder, with IDs numbered from 1, NOMBRE set to the file name and RUTA to the full path.
    ''' </summary>
    Private Sub XMLExample()
        Dim iid As Integer = 0
        Dim oDir As New IO.DirectoryInfo("C:\GDrive\Escuelas\Programa\Induccion\Programa _ Inducción 1.0")
        Dim xmlDoc As New Xml.XmlDocument()
        Dim xmlDIA As Xml.XmlElement
        xmlDoc.AppendChild(xmlDoc.CreateElement("DIA"))
        For Each oFile As IO.FileInfo In oDir.GetFiles
            iid += 1
            xmlDIA = xmlDoc.CreateElement("TEMA")
            xmlDIA.SetAttribute("ID", iid.ToString)
            xmlDIA.SetAttribute("NOMBRE", oFile.Name)
            xmlDIA.SetAttribute("RUTA", oFile.FullName)

            xmlDoc.DocumentElement.AppendChild(xmlDIA)
        Next
        xmlDoc.Save("C:\TEMP\index.xml")
    End Sub

#End Region

#Region "Change Files"
    ''' <summary>
    ''' Separate counters for image and video paths; they are fields, so each cycle continues across
    ''' ChangeFile calls.
    ''' </summary>
    Dim nIm As Integer = 0
    Dim nVi As Integer = 0

    ''' <summary>
    ''' Rewrites the element's RUTA to a numbered file, cycling 1 to 5 separately for videos and
    ''' images; the sixth video call wraps back to 1.
    ''' </summary>
    Private Sub ChangeFile(ByRef xmlNode As Xml.XmlElement)
        Dim bIsV As Boolean = CBool(IsVideo(IO.Path.GetExtension(xmlNode.GetAttribute("RUTA"))))
        If bIsV Then
            nVi += 1
            If nVi = 6 Then nVi = 1
            xmlNode.SetAttribute("RUTA", "C:\TEMP\Video" & nVi.ToString & ".mp4")
        Else
            nIm += 1
            If nIm = 6 Then nIm = 1
            xmlNode.SetAttribute("RUTA", "C:\TEMP\Tema" & nIm.ToString & ".png")
        End If
    End Sub

#End Region

#Region "Audio Levels"
    ''' <summary>
    ''' Scale from a channel peak value to a bar width in pixels; a peak of 0.5 draws a 70-pixel
    ''' bar.
    ''' </summary>
    Dim levelUnit As Double = 140
    ''' <summary>
    ''' One brush created with the form and shared by every paint of the level bar.
    ''' </summary>
    Dim levelBrush As Brush = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Percent10, System.Drawing.Color.Silver, Color.FromArgb(64, 64, 64))

    ''' <summary>
    ''' A master peak of -1 clears both bars; otherwise the first two channel values are scaled by
    ''' levelUnit. Invalidate then triggers a repaint with the new widths, and any error, such as a
    ''' missing channel value, is ignored.
    ''' </summary>
    Private Sub MyPlayer_MediaAudioOutputLevelChanged(sender As Object, e As PeakLevelEventArgs)

        Try

            If e.MasterPeakValue = -1 Then
                leftLevel = 0
                rightLevel = 0
            Else
                leftLevel = CInt(e.ChannelsValues(0) * levelUnit)
                rightLevel = CInt(e.ChannelsValues(1) * levelUnit)
            End If
            Me.paLOuputLevel.Invalidate()
            Me.paROuputLevel.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub paLOuputLevel_Paint(sender As Object, e As PaintEventArgs) Handles paLOuputLevel.Paint
        Try
            ' The bar grows leftward from the right edge: in a panel 200 pixels wide, a level of
            ' 70 fills x 130 to 200 at full height.
            e.Graphics.FillRectangle(levelBrush, paLOuputLevel.Width - leftLevel, 0, leftLevel, paLOuputLevel.ClientRectangle.Height)

        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' SetVideoSettings is called after InitializeComponent, so the designer-created controls
    ''' already exist when it runs.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetVideoSettings()

    End Sub

End Class
