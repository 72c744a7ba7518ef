' Holds the application's shared settings and helpers: configuration read from an XML file beside
' the executable, media-file checks, clip start and end times, path conversion, logging and file
' moves. LoadConfig fills the Conf_ fields through GetKey, and SetKey writes one value back and
' reloads them all, so the defaults below apply only until a load succeeds. GetFullPath and
' GetRelativePath take their base folder from Conf_Program, so they depend on LoadConfig having
' run. Several helpers report failures through WriteLog, which buffers entries in xmlLog, merges
' them into LogVideo.xml and falls back to ControlError when the file cannot be saved.
Imports System.IO

Module modModule
    ''' <summary>
    ''' GetKey and SetKey query this document's root children, so it must be loaded by LoadConfig
    ''' first; before that, both fall into their own catch blocks and return Nothing or do nothing.
    ''' </summary>
    Public xmlConfig As Xml.XmlDocument
    Public sConfigPath As String = Path.Combine(Application.StartupPath, "Config.xml")
    Public Conf_Program As String
    Public Conf_SimpleUI As Boolean = False
    Public Conf_DurationAttribute As Integer = 27
    Public Conf_Maximize As Boolean = False
    Public Conf_Fullscreen As Boolean = False
    Public Conf_AutLoad As Boolean = False
    Public Conf_Video_Track As Boolean = True
    Public Conf_Video_Menu As Boolean = True
    Public Conf_Video_Keys As Boolean = True
    Public Conf_IconThemes As Boolean = False
    Public Conf_Split1Distance As Integer = 100
    Public Conf_Split2Distance As Integer = 100
    ''' <summary>
    ''' TimeSpan custom format; the backslashes escape the colons.
    ''' </summary>
    Public Conf_TimeFormat As String = "hh\:mm\:ss"
    ''' <summary>
    ''' Cleared at the start of each GetStartTime and GetFinalTime call and set when parsing fails,
    ''' so it must be read right after the call of interest.
    ''' </summary>
    Public Error_TimeError As String = Nothing
    Public Enum eMediaType As Integer
        emtVideo = 0
        emtImage = 1
    End Enum


    Public xmlVideos As New Xml.XmlDocument
    Public myPlayer As PVS.MediaPlayer.Player
    Public wasDisposed As Boolean

    Private sAplicacion As String = "lorveTo"
    Public LogFile As String = Nothing
    Public ProcessInstance As Integer = 0

    ''' <summary>
    ''' Entries waiting for disk; WriteLog appends here and sets it back to Nothing after each
    ''' attempt to save.
    ''' </summary>
    Public xmlLog As Xml.XmlDocument
    <Runtime.InteropServices.DllImport("kernel32.dll", EntryPoint:="SetProcessWorkingSetSize", CharSet:=Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> _
    Private Function SetProcessWorkingSetSize(procHandle As IntPtr, min As IntPtr, max As IntPtr) As Boolean
    End Function
    Public Sub LoadConfig()
        Try
            xmlConfig = New Xml.XmlDocument()
            xmlConfig.Load(sConfigPath)

            ' Assignments run in order, each converting GetKey's string to the field's type; if
            ' the load or any conversion throws, the message box appears and the fields not yet
            ' reached keep their current values.
            Conf_Program = GetKey("Program")
            Conf_SimpleUI = GetKey("SimpleUI")
            Conf_DurationAttribute = GetKey("DurationAttribute")
            Conf_Maximize = GetKey("Maximize")
            Conf_Fullscreen = GetKey("Fullscreen")
            Conf_AutLoad = GetKey("AutLoad")
            Conf_Video_Track = GetKey("Video_Track")
            Conf_Video_Menu = GetKey("Video_Menu")
            Conf_Video_Keys = GetKey("Video_Keys")
            Conf_IconThemes = GetKey("IconThemes")
            Conf_Split1Distance = GetKey("Split1Distance")
            Conf_Split2Distance = GetKey("Split2Distance")

            Conf_TimeFormat = GetKey("TimeFormat")

        Catch ex As Exception
            MessageBox.Show("No se ha podido localizar el archivo de configuración del sistema" + vbLf _
            + "Esto causará que se utilicen las configuraciones por defecto", "Video", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try
    End Sub
    ''' <summary>
    ''' Returns the value attribute of the root's child whose key attribute equals Key. No match, an
    ''' unloaded document, or a Key containing an apostrophe, which breaks the XPath quoting and
    ''' throws, all give Nothing.
    ''' </summary>
    Public Function GetKey(ByVal Key As String) As String
        Try
            Dim xItem As Xml.XmlElement = xmlConfig.DocumentElement.SelectSingleNode("*[@key='" + Key + "']")
            If xItem IsNot Nothing Then Return xItem.GetAttribute("value")
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Only an existing entry is changed; an unknown key is ignored and nothing is created. A
    ''' change saves the whole file and reruns LoadConfig, so every Conf_ field picks it up.
    ''' </summary>
    Public Sub SetKey(ByVal Key As String, ByVal Value As String)
        Try
            Dim xItem As Xml.XmlElement = xmlConfig.DocumentElement.SelectSingleNode("*[@key='" + Key + "']")
            If xItem IsNot Nothing Then
                xItem.SetAttribute("value", Value)
                xmlConfig.Save(sConfigPath)
                LoadConfig()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Collecting before ReleaseUnusedMemory waits for finalizers lets objects freed here be
    ''' finalized before the working set is trimmed. WriteLog calls this many times per entry, so
    ''' each log write costs several collections and 10 ms sleeps.
    ''' </summary>
    Public Sub ReleaseMemmory()
        Try
            GC.Collect()
            Application.DoEvents()

            ReleaseUnusedMemory()
            Application.DoEvents()
            Threading.Thread.Sleep(10)

        Catch ex As Exception
            Application.DoEvents()
        End Try
    End Sub
    Public Sub ReleaseUnusedMemory()
        Try
            GC.WaitForPendingFinalizers()
            SetProcessWorkingSetSize(Process.GetCurrentProcess().Handle, -1, -1)
        Catch ex As Exception

        End Try
    End Sub

    Public Function LeerParamRegistro(ByVal CtrlName As String) As String
        ' Reads from the current user's VB program settings under lorveTo. A missing value gives
        ' "".
        Return GetSetting("lorveTo", sAplicacion, CtrlName, "")
    End Function
    Public Sub GuardarParamRegistro(ByVal CtrlName As String, ByVal CtrlSize As String)
        SaveSetting("lorveTo", sAplicacion, CtrlName, CtrlSize)
    End Sub
    ''' <summary>
    ''' Takes a bare extension or a file name or path; anything containing a colon, slash or dot is
    ''' reduced to its extension first. For example "C:\v\Clip.MP4" gives ".MP4", then "mp4", a
    ''' match; a bare "clip" stays "clip" and gives False.
    ''' </summary>
    Public Function IsVideo(ByVal Extension As String)
        If Extension Like "*:*" OrElse Extension Like "*/*" OrElse Extension Like "*.*" Then
            Extension = Path.GetExtension(Extension)
        End If

        Extension = Extension.Replace(".", "").ToLower
        Select Case Extension
            Case "mp3"
                Return True
            Case "mp4"
                Return True
            Case "avi"
                Return True
            Case "ogg"
                Return True
            Case Else
                Return False

        End Select

    End Function
    ''' <summary>
    ''' A missing attribute returns an empty string, which VB treats as equal to Nothing, giving
    ''' False. Other text goes through VB conversion, so "True" or a nonzero number gives True and
    ''' unconvertible text throws and gives False.
    ''' </summary>
    Public Function IsBooleanTrue(ByVal xmlNodo As Xml.XmlElement, ByVal Attr As String) As Boolean
        Try
            Dim bText As Boolean = False
            If xmlNodo.GetAttribute(Attr) <> Nothing Then
                If CType(xmlNodo.GetAttribute(Attr), Boolean) = True Then bText = True
            End If
            Return bText

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Asks the Windows Shell, late bound, for the file's details: it walks every item in the
    ''' folder, matches the name ignoring case, and returns the detail column whose index is
    ''' Conf_DurationAttribute. Unlisted extensions, missing files and no match give "".
    ''' </summary>
    Public Function VideoLength(ByVal VideoPath As String, Optional ByVal ShowAttr As Boolean = False) As String
        If Not IsVideo(Path.GetExtension(VideoPath)) Then Return ""

        Dim fileName As String = Path.GetFileName(VideoPath).ToLower
        If File.Exists(VideoPath) Then
            Dim shell As Object = CreateObject("Shell.Application")
            Dim objectFolder As Object = shell.Namespace(Path.GetDirectoryName(VideoPath))
            Dim f As Object
            For Each f In objectFolder.Items
                Dim fName As String = f.Name
                If fName.ToLower = fileName Then Return objectFolder.GetDetailsOf(f, Conf_DurationAttribute).ToString
            Next
            Return ""
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' INICIO is hh:mm:ss, or mm:ss when exactly five characters, which gets "00:" prepended:
    ''' "01:30" becomes one minute thirty seconds. A missing attribute means zero. Text that does
    ''' not split into three integers, such as "1:30", throws and returns zero after setting
    ''' Error_TimeError and logging.
    ''' </summary>
    Public Function GetStartTime(ByVal xmlData As Xml.XmlElement) As TimeSpan
        Try
            Error_TimeError = Nothing
            Dim xInicio As String
            If xmlData.GetAttribute("INICIO") <> Nothing Then
                xInicio = xmlData.GetAttribute("INICIO")
                If xInicio.Length = 5 Then xInicio = "00:" + xInicio
            Else
                xInicio = "00:00:00"
            End If

            Dim xtmp() As String = xInicio.Split(":"c)
            Return New TimeSpan(CType(xtmp(0), Integer), CType(xtmp(1), Integer), CType(xtmp(2), Integer))

        Catch ex As Exception
            Error_TimeError = "GetStartTime: " + ex.Message
            WriteLog("GetStartTime", ex)
            Return New TimeSpan(0, 0, 0)

        End Try
    End Function
    ''' <summary>
    ''' Same parsing for FINAL, but a missing value, "00:00:00" and a failed parse all give six
    ''' hours; "00:00" is padded first, so it also becomes six hours.
    ''' </summary>
    Public Function GetFinalTime(ByVal xmlData As Xml.XmlElement) As TimeSpan
        Try
            Error_TimeError = Nothing
            Dim xfinal As String
            If xmlData.GetAttribute("FINAL") <> Nothing Then
                xfinal = xmlData.GetAttribute("FINAL")
                If xfinal.Length = 5 Then xfinal = "00:" + xfinal
            Else
                xfinal = "06:00:00"
            End If

            If xfinal = "00:00:00" Then xfinal = "06:00:00"
            Dim xtmp() As String = xfinal.Split(":"c)
            Return New TimeSpan(CType(xtmp(0), Integer), CType(xtmp(1), Integer), CType(xtmp(2), Integer))

        Catch ex As Exception
            Error_TimeError = "GetFinalTime: " + ex.Message
            WriteLog("GetFinalTime", ex)
            Return New TimeSpan(6, 0, 0)

        End Try
    End Function
    ''' <summary>
    ''' Only the Hours, Minutes and Seconds components are used, so whole days drop out: 25 hours
    ''' formats as "01:00:00".
    ''' </summary>
    Public Function GetTimeString(ByVal oTime As TimeSpan) As String
        Try
            Return String.Format("{0:00}:{1:00}:{2:00}", oTime.Hours, oTime.Minutes, oTime.Seconds)

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' A path with a colon counts as absolute and only has forward slashes turned into backslashes.
    ''' Others join the folder of Conf_Program when that has a colon, else the startup folder, also
    ''' when Conf_Program is Nothing since InStr then gives 0. Conf_Program "D:\Prog\list.xml" and
    ''' "videos/a.mp4" give "D:\Prog\videos\a.mp4".
    ''' </summary>
    Public Function GetFullPath(ByVal sPath As String) As String
        Try
            If sPath Like "*:*" Then
                Return sPath.Replace(Path.AltDirectorySeparatorChar, Path.DirectorySeparatorChar)
            Else
                If InStr(Conf_Program, ":") > 0 Then
                    Return Path.Combine(Path.GetDirectoryName(Conf_Program), sPath).Replace(Path.AltDirectorySeparatorChar, Path.DirectorySeparatorChar)
                Else
                    Return Path.Combine(Application.StartupPath, sPath).Replace(Path.AltDirectorySeparatorChar, Path.DirectorySeparatorChar)
                End If

            End If
        Catch ex As Exception
            WriteLog("GetFullPath", ex)

        End Try
    End Function
    Public Function GetRelativePath(ByVal sPath As String) As String
        Try
            Dim xPath As String
            If InStr(Conf_Program, ":") > 0 Then
                xPath = Path.GetDirectoryName(Conf_Program)
            Else
                xPath = Application.StartupPath
            End If

            ' Uses the same base as GetFullPath. Every case-sensitive occurrence of the base is
            ' removed, then one leading path separator of the platform. For example, base C:\App
            ' and C:\App\v\a.mp4 give v\a.mp4. Paths outside the base, C:\App2\a.mp4 among them,
            ' come back unchanged.
            If sPath.StartsWith(xPath.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar) Then
                sPath = sPath.Replace(xPath, "")
                If Mid(sPath, 1, 1) = Path.DirectorySeparatorChar Then sPath = Mid(sPath, 2, sPath.Length)
            End If

            Return sPath
        Catch ex As Exception
            WriteLog("GetFullPath", ex)

        End Try
    End Function
    Public Sub WriteLog(ByVal Ex As Exception)
        WriteLog(Ex.Source, Ex.Message, 0, True)
    End Sub
    Public Sub WriteLog(ByVal Process As String, ByVal Ex As Exception)
        WriteLog(Process, Ex.Source + " " + Ex.Message, 0, True)
    End Sub
    Public Sub WriteLog(ByVal Process As String, ByVal LogText As String, ByVal Spaces As Integer)
        WriteLog(Process, LogText, Spaces, True)
    End Sub
    ''' <summary>
    ''' Each call adds one LOG element to xmlLog. With WriteXML False the entry waits in memory
    ''' until the next call that writes. When writing, the log file is loaded or a fresh VIDEO_LOG
    ''' document started, all pending entries are copied in, and the file is saved.
    ''' </summary>
    Public Sub WriteLog(ByVal Process As String, ByVal LogText As String, ByVal Spaces As Integer, ByVal WriteXML As Boolean)
        Try
            Dim xNode As Xml.XmlElement
            Dim WriteInstance As Boolean = False

            If xmlLog Is Nothing Then
                xmlLog = New Xml.XmlDocument
                xmlLog.AppendChild(xmlLog.CreateElement("VIDEO_LOG"))
            End If

            xNode = xmlLog.CreateElement("LOG")
            xNode.SetAttribute("DATE", SimpleDate())
            xNode.SetAttribute("PROCESS", Process)
            xNode.SetAttribute("EVENT", Space(Spaces) + LogText)
            ReleaseMemmory()

            xmlLog.DocumentElement.AppendChild(xNode)
            If WriteXML Then
                Dim XML As New Xml.XmlDocument
ReintentarLog:
                While True
                    If LogFile = Nothing Then LogFile = LogFileName()
                    Dim retries As Integer = 0

                    While True
                        ' The file is reread on every attempt, so a retry merges pending entries
                        ' into a fresh copy instead of appending them twice.
                        If File.Exists(Path.Combine(Application.StartupPath, LogFile)) Then
                            XML.Load(Path.Combine(Application.StartupPath, LogFile))
                            ReleaseMemmory()
                        Else
                            XML.RemoveAll()
                            XML.AppendChild(XML.CreateElement("VIDEO_LOG"))
                            ReleaseMemmory()
                        End If

                        For Each xNode In xmlLog.DocumentElement.ChildNodes
                            XML.DocumentElement.AppendChild(XML.ImportNode(xNode, True))
                            ReleaseMemmory()
                        Next
                        ReleaseMemmory()
                        Try
                            ' Counted before the save. Failures 1 to 10 each wait a second and
                            ' retry; the eleventh starts one second round with the count reset,
                            ' and its eleventh failure goes to ControlError, so a locked file can
                            ' hold the caller about twenty seconds.
                            retries += 1
                            XML.Save(Path.Combine(Application.StartupPath, LogFile))
                            ReleaseMemmory()
                            Exit While

                        Catch Ex As Exception
                            If retries <= 10 Then
                                ReleaseMemmory()
                                Threading.Thread.Sleep(1000)
                                ReleaseMemmory()

                            Else
                                If WriteInstance = False Then
                                    WriteInstance = True
                                    ProcessInstance += 1
                                    ReleaseMemmory()
                                    GoTo ReintentarLog
                                Else
                                    ControlError(Ex, "ProcessLog: " + retries.ToString + " intentos. ")
                                    Exit While
                                End If

                            End If
                        End Try

                    End While
                    Exit While
                End While
                XML = Nothing
                ' Pending entries are dropped whether or not the save succeeded.
                xmlLog = Nothing

            End If
            ReleaseMemmory()

        Catch ex As Exception
            ControlError(ex, "ProcessLog")
            ReleaseMemmory()

        End Try
    End Sub
    Private Function LogFileName() As String
        Return "LogVideo.xml"
    End Function
    ''' <summary>
    ''' With SobreEscribir the file is copied over DestFile and the source stays; a copy failure is
    ''' logged only to memory. Otherwise the source moves to the first free name: if "C:\out\a.mp4"
    ''' and "C:\out\a_01.mp4" exist, it goes to "C:\out\a_02.mp4".
    ''' </summary>
    Public Function MoveFile(ByVal File As String, ByVal DestFile As String, Optional ByVal SobreEscribir As Boolean = False) As Boolean
        Try
            If SobreEscribir Then
                Try
                    System.IO.File.Copy(File, DestFile, True)
                Catch ex As Exception
                    WriteLog("MoveFile", "Error 1: " & ex.Message, 10, False)
                    Return False
                End Try
            Else
                Dim Contador As Integer = 0
                Dim xText As String = ""
                Dim SalidaFile As String
                Dim SalidaPath As String = DestFile.Replace(Path.GetFileName(DestFile), "")
                While True
                    SalidaFile = Path.GetFileName(DestFile)
                    SalidaFile = Path.GetFileNameWithoutExtension(SalidaFile) + xText + Path.GetExtension(DestFile)

                    SalidaFile = Path.Combine(SalidaPath, SalidaFile)
                    If Not System.IO.File.Exists(SalidaFile) Then Exit While
                    Contador += 1
                    xText = "_" + Contador.ToString.PadLeft(2, "0")
                End While
                System.IO.File.Move(File, SalidaFile)
            End If
            Return True

        Catch ex As Exception
            WriteLog("MoveFile", "Error: " & ex.Message, 10)
            Return False

        End Try
    End Function
    ''' <summary>
    ''' WriteAllText replaces feProcess.log, so it keeps only the latest report; errors while
    ''' writing are ignored.
    ''' </summary>
    Public Sub ControlError(ByRef Err As Exception, ByVal Origen As String, Optional ByVal bDisplay As Boolean = False, Optional ByVal MSG As String = Nothing)
        Dim tmpError As String = Err.Message
        Dim tmpString As String = Now.ToShortDateString + " " + Now.ToShortTimeString + vbLf
        tmpString += "Ha ocurrido un error en el Sistema"
        If MSG <> Nothing Then tmpString += vbLf + MSG
        tmpString += vbLf + "   Origen: " + Origen + "." + vbLf + Err.Source + Err.StackTrace
        tmpString += vbLf + "   Descripción: " + tmpError

        On Error Resume Next
        WriteFile(Application.StartupPath + "\feProcess.log", tmpString)

    End Sub
    Public Sub ControlError(ByVal Origen As String, ByVal MSG As String)
        Dim tmpString As String = Now.ToShortDateString + "  " + Now.ToShortTimeString + ":"
        If MSG <> Nothing Then tmpString += vbLf + MSG

        On Error Resume Next
        WriteFile(Application.StartupPath + "\feProcess.log", tmpString)

    End Sub
    Public Function WriteFile(ByVal strFile As String, ByVal strText As String) As Boolean
        Try
            IO.File.WriteAllText(strFile, strText)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function SimpleDate() As String
        Return SimpleDate(Now)
    End Function
    Public Function SimpleDate2() As String
        Return SimpleDate(Now, False, False)
    End Function
    ''' <summary>
    ''' Digits only: by default year, two-digit month and day, a space, then two-digit 24-hour hour,
    ''' minute and second; DMY puts the day first and the year last.
    ''' </summary>
    Public Function SimpleDate(ByVal dDate As Date, Optional ByVal DMY As Boolean = False, Optional ByVal WithTime As Boolean = True) As String
        Dim sDate As String = Nothing
        Dim sTime As String = Nothing
        If DMY = False Then
            sDate = dDate.Year.ToString & dDate.Month.ToString.PadLeft(2, "0") & dDate.Day.ToString.PadLeft(2, "0")
        Else
            sDate = dDate.Day.ToString.PadLeft(2, "0") + dDate.Month.ToString.PadLeft(2, "0") + dDate.Year.ToString
        End If

        If WithTime Then
            sTime = dDate.Hour.ToString.PadLeft(2, "0") + dDate.Minute.ToString.PadLeft(2, "0") + dDate.Second.ToString.PadLeft(2, "0")
            Return sDate + " " + sTime
        Else
            Return sDate
        End If
    End Function
    ''' <summary>
    ''' Names are matched without the .exe extension. The first Kill that throws ends the loop
    ''' silently, leaving later matches running.
    ''' </summary>
    Public Sub KillProcess(ByVal ProcessName As String)
        Try
            Dim processlist() As Process = Process.GetProcessesByName(ProcessName)
            Dim PList As Process
            For Each PList In processlist
                PList.Kill()
            Next
        Catch ex As Exception

        End Try
    End Sub

End Module
