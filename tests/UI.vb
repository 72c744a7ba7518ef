<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' Windows Forms work on one thread with its own message loop, lets it work for a
''' while, answers modal windows, and sets up the program's settings and files.
''' </summary>
Public Module UI

    Private host As Form
    Private ReadOnly ready As New ManualResetEvent(False)

    Public ReadOnly Property Dir As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory
        End Get
    End Property

    Public Function DataFile(name As String) As String
        Return IO.Path.Combine(Dir, "data", name)
    End Function

    Private Declare Function dlopen Lib "libdl.so.2" (file As String, mode As Integer) As IntPtr

    Public Sub Run(action As Action)
        If host Is Nothing Then
            ' Mono looks for the user32 stand-in beside the test host; loaded here first, it is found by name.
            dlopen(IO.Path.Combine(Dir, "libuser32.so"), 2 Or &H100)
            Dim t As New Thread(Sub()
                                    host = New Form
                                    Dim handle As IntPtr = host.Handle
                                    ready.Set()
                                    Application.Run()
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            ready.WaitOne()
        End If
        Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        host.Invoke(New MethodInvoker(Sub()
                                          Try
                                              action()
                                          Catch ex As Exception
                                              failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                                          End Try
                                      End Sub))
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Lets the message loop work for ms milliseconds, or until done gives True.</summary>
    Public Function Pump(ms As Integer, Optional done As Func(Of Boolean) = Nothing) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While watch.ElapsedMilliseconds < ms
            Application.DoEvents()
            If done IsNot Nothing AndAlso done() Then Return True
            Thread.Sleep(10)
        End While
        Return done IsNot Nothing AndAlso done()
    End Function

    ''' <summary>Answers, with reply, the first window that comes up for which match gives True.</summary>
    Public Sub Answer(match As Func(Of Form, Boolean), reply As Action(Of Form))
        Dim timer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If f.Visible AndAlso match(f) Then
                                           timer.Stop()
                                           timer.Dispose()
                                           reply(f)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers the next message box by clicking its button whose text is one of texts; its text is kept in LastMessage.</summary>
    Public LastMessage As String

    Public Sub AnswerMessage(ParamArray texts() As String)
        Answer(Function(f) f.GetType().Name = "MessageBoxForm",
               Sub(f)
                   LastMessage = CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f))
                   For Each b As Button In Controls(f).OfType(Of Button)()
                       If texts.Contains(b.Text.Replace("&", "")) Then b.PerformClick() : Exit Sub
                   Next
               End Sub)
    End Sub

    ''' <summary>Raises a control's event through its protected On... method, as the control does.</summary>
    Public Sub Raise(c As Control, method As String, e As EventArgs)
        c.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {e})
    End Sub

    Public Function Controls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    ''' <summary>
    ''' Writes the settings (Program: a copy of the data file whose RUTA point at the test data, or
    ''' "") and the given keys into Config.xml, and loads them. The test host is the exe here, so the
    ''' settings are pointed at the tests' folder.
    ''' </summary>
    Public Sub Configure(program As String, ParamArray keys() As String)
        If program <> "" Then
            Dim text As String = IO.File.ReadAllText(DataFile(program)).Replace("RUTA=""data/", "RUTA=""" & DataFile("") & IO.Path.DirectorySeparatorChar)
            program = IO.Path.Combine(Dir, program)
            IO.File.WriteAllText(program, text)
        End If
        sConfigPath = IO.Path.Combine(Dir, "Config.xml")
        Dim doc As New Xml.XmlDocument
        doc.Load(IO.Path.Combine(Dir, "..", "..", "..", "..", "src", "Config.xml"))
        doc.DocumentElement.SelectSingleNode("*[@key='Program']").Attributes("value").Value = program
        For i As Integer = 0 To keys.Length - 1 Step 2
            doc.DocumentElement.SelectSingleNode("*[@key='" & keys(i) & "']").Attributes("value").Value = keys(i + 1)
        Next
        doc.Save(IO.Path.Combine(Dir, "Config.xml"))
        LoadConfig()
    End Sub

End Module
