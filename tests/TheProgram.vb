' The tests change the current folder and share one window, so they run one by one.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program once, as its Main does, on a thread of its own, in a new current folder, and
''' carries out each test's steps on its main window there. Mono marshals every BackgroundWorker's
''' completion to the first thread that ran a window, so all the tests share this one. Meanwhile a
''' timer answers each dialog the program opens with its OK button, noting the text of every
''' message box in Messages.
''' </summary>
Module TheProgram

    Public ReadOnly Messages As New List(Of String)
    Public StartFolder As String
    Public PathAtStart As String
    Private window As Padānvēṣi.Padānvēṣi
    Private startFailure As Exception

    Private Sub Start()
        StartFolder = NewFolder(New Dictionary(Of String, String))
        Directory.SetCurrentDirectory(StartFolder)
        Dim up As New ManualResetEvent(False)
        Dim ui As New Thread(
            Sub()
                Dim answerer As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler answerer.Tick, AddressOf AnswerDialogs
                answerer.Start()
                AddHandler Application.Idle,
                    Sub(sender, e)
                        If window IsNot Nothing Then Return
                        window = Padānvēṣi.My.MyProject.Forms.Padānvēṣi
                        PathAtStart = window.txtPath.Text
                        up.Set()
                    End Sub
                Try
                    Padānvēṣi.My.MyApplication.Main(New String() {})
                Catch ex As Exception
                    startFailure = ex
                    up.Set()
                End Try
            End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        up.WaitOne(TimeSpan.FromSeconds(30))
    End Sub

    ''' <summary>Carries out the steps on the main window, with the given folder as the current one.</summary>
    Public Sub Run(ByVal folder As String, ByVal steps As Action(Of Padānvēṣi.Padānvēṣi))
        If window Is Nothing AndAlso startFailure Is Nothing Then Start()
        If startFailure IsNot Nothing Then Throw startFailure
        Directory.SetCurrentDirectory(folder)
        Messages.Clear()
        Dim failure As Exception = Nothing
        window.Invoke(New MethodInvoker(
            Sub()
                Try
                    steps(window)
                Catch ex As Exception
                    failure = ex
                End Try
            End Sub))
        If failure IsNot Nothing Then Throw failure
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf dialog Is Padānvēṣi.Padānvēṣi Then Continue For
            ' Mono's message box keeps its text in this field.
            Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then Messages.Add(CStr(text.GetValue(dialog)))
            dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
        Next
    End Sub

    ''' <summary>Lets the program work until it has shown this many messages in all.</summary>
    Public Sub WaitForMessages(ByVal count As Integer)
        Dim deadline As DateTime = Now.AddSeconds(30)
        Do While Messages.Count < count AndAlso Now < deadline
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>A new folder holding the given files, by path within it and text.</summary>
    Public Function NewFolder(ByVal files As Dictionary(Of String, String)) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        For Each file As KeyValuePair(Of String, String) In files
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(folder, file.Key)))
            IO.File.WriteAllText(Path.Combine(folder, file.Key), file.Value)
        Next
        Return folder
    End Function

    Public Function PrivateField(ByVal form As Padānvēṣi.Padānvēṣi, ByVal name As String) As Object
        Return GetType(Padānvēṣi.Padānvēṣi).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

End Module
