' Searches every .xml and .txt file under a chosen folder for a keyword and saves each sentence
' that contains it, tagged with its file name, to a text file. Browsing spreads the file paths
' over ten input lists. Searching starts ten BackgroundWorkers, one per list, and each worker
' fills its own output list while bumping a shared counter that a timer shows as progress. When
' the last worker completes, its output lists are merged, sorted and written to disk. A search
' needs a browse that found files first, and the ten lists are shared state between the two
' clicks.
Imports System.Threading
Imports System.ComponentModel
Imports System.IO
Imports System.Text

Public Class Padānvēṣi

#Region "File Processing"

    ''' <summary>
    ''' Keyword and IncludeInflections are set on the UI thread before any worker starts, and
    ''' SearchFile only reads them on the worker threads.
    ''' </summary>
    Dim Keyword As String
    Dim IncludeInflections As Boolean
    ''' <summary>
    ''' Counts files processed by all workers together. The timer reads it and compares it with
    ''' pd.Maximum.
    ''' </summary>
    Dim CumiliativeCountOfAllThreads As Integer
    ''' <summary>
    ''' Merge buffer, filled from alo0..alo9 only after every worker has finished.
    ''' </summary>
    Dim alTotal As New ArrayList
 Dim alFL As New ArrayList
 ''' <summary>
 ''' t0..t9 are the input lists, one per worker, and alo0..alo9 below are the matching output lists.
 ''' </summary>
 Dim t0 As New ArrayList
    Dim t1 As New ArrayList
    Dim t2 As New ArrayList
    Dim t3 As New ArrayList
    Dim t4 As New ArrayList
    Dim t5 As New ArrayList
    Dim t6 As New ArrayList
    Dim t7 As New ArrayList
    Dim t8 As New ArrayList
    Dim t9 As New ArrayList
    Dim alo0 As New ArrayList
    Dim alo1 As New ArrayList
    Dim alo2 As New ArrayList
    Dim alo3 As New ArrayList
    Dim alo4 As New ArrayList
    Dim alo5 As New ArrayList
    Dim alo6 As New ArrayList
    Dim alo7 As New ArrayList
    Dim alo8 As New ArrayList
    Dim alo9 As New ArrayList
    ''' <summary>
    ''' Number of workers still running. WorkerCompleted counts it back down.
    ''' </summary>
    Dim bgwCount As Integer
    Dim strOutput As String
    Dim startTime As DateTime

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        'Start from Beg.
        CumiliativeCountOfAllThreads = 0
        t0.Clear()
        t1.Clear()
        t2.Clear()
        t3.Clear()
        t4.Clear()
        t5.Clear()
        t6.Clear()
        t7.Clear()
        t8.Clear()
        t9.Clear()

        'Show Browse Folder
        Dim fdb As New FolderBrowserDialog
        fdb.ShowNewFolderButton = False
        fdb.SelectedPath = My.Computer.FileSystem.CurrentDirectory
        If fdb.ShowDialog = DialogResult.OK Then
            Dim di As New System.IO.DirectoryInfo(fdb.SelectedPath)
            txtPath.Text = fdb.SelectedPath
            If di.Exists Then
                alFL.Clear()
                Dim s_xml As String() = Directory.GetFiles(fdb.SelectedPath, "*.xml", SearchOption.AllDirectories)
                Dim s_txt As String() = Directory.GetFiles(fdb.SelectedPath, "*.txt", SearchOption.AllDirectories)
                ' The total file count is used as the progress bar's end, and cmdSearch_Click
                ' treats zero as "nothing to search".
                pd.Maximum = s_txt.Length + s_xml.Length
                ' Paths are dealt in blocks of ten, one to each list. With 23 files the pass at i
                ' = 20 fills t0..t2, then s_xml(23) throws and the Catch ends that block, so every
                ' file is still placed once.
                For i As Integer = 0 To s_xml.Length - 1 Step 10
                    Try
                        t0.Add(s_xml(i + 0))
                        t1.Add(s_xml(i + 1))
                        t2.Add(s_xml(i + 2))
                        t3.Add(s_xml(i + 3))
                        t4.Add(s_xml(i + 4))
                        t5.Add(s_xml(i + 5))
                        t6.Add(s_xml(i + 6))
                        t7.Add(s_xml(i + 7))
                        t8.Add(s_xml(i + 8))
                        t9.Add(s_xml(i + 9))
                    Catch ex As Exception
                    End Try
                Next
                ' Text files are appended after the XML files, so list sizes can differ by more
                ' than one. With 23 XML and 5 text files, t0 gets 4 paths and t9 gets 2.
                For i As Integer = 0 To s_txt.Length - 1 Step 10
                    Try
                        t0.Add(s_txt(i + 0))
                        t1.Add(s_txt(i + 1))
                        t2.Add(s_txt(i + 2))
                        t3.Add(s_txt(i + 3))
                        t4.Add(s_txt(i + 4))
                        t5.Add(s_txt(i + 5))
                        t6.Add(s_txt(i + 6))
                        t7.Add(s_txt(i + 7))
                        t8.Add(s_txt(i + 8))
                        t9.Add(s_txt(i + 9))
                    Catch
                    End Try
                Next
                If s_xml.Count = 0 And s_txt.Count = 0 Then
                    MsgBox("No XML or TXT files in the selected folder to process", MsgBoxStyle.Information)
                Else
                End If
            Else
            End If
        Else

        End If
    End Sub

    'Search
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        If txtKeyword.Text.Trim = "" Then
            MsgBox("Enter Key word to search!", MsgBoxStyle.Information)
        ElseIf pd.Maximum = 0 Then
            MsgBox("Selected folder has no txt or xml files", MsgBoxStyle.Information)
        Else
            'Keyword & XML
            Keyword = txtKeyword.Text.Trim
            IncludeInflections = chkIncludeInflections.Checked
            CumiliativeCountOfAllThreads = 0
            ' The timer polls the shared counter on the UI thread, because the workers never
            ' report progress themselves.
            tim.Start()
            CumiliativeCountOfAllThreads = 1
            startTime = Now
            pd.Minimum = 0
            pd.Step = 1
            pd.Dock = DockStyle.Fill
            pd.Value = 0
            pd.Visible = True
            'Start for XML & key
            AddNewBGW(0, flp, t0, alo0, Label0)
            AddNewBGW(1, flp, t1, alo1, Label1)
            AddNewBGW(2, flp, t2, alo2, Label2)
            AddNewBGW(3, flp, t3, alo3, Label3)
            AddNewBGW(4, flp, t4, alo4, Label4)
            AddNewBGW(5, flp, t5, alo5, Label5)
            AddNewBGW(6, flp, t6, alo6, Label6)
            AddNewBGW(7, flp, t7, alo7, Label7)
            AddNewBGW(8, flp, t8, alo8, Label8)
            AddNewBGW(9, flp, t9, alo9, Label9)
        End If
    End Sub

    ''' <summary>
    ''' Carries one worker's state through RunWorkerAsync into DoWork. Of its fields, the worker
    ''' reads only ali, alo, l and lblIndex.
    ''' </summary>
    Public Class ArgumentType
        Public FileName As String
        Public strFilesString As String
        Public ali As New ArrayList
        Public alo As ArrayList
        Public l As Label
        Public strWorkingFile As String
        Public strFileNameToSearch As String
        Public strXMLStringToSearch As String
        Public flp As New FlowLayoutPanel
        Public StartTableIndex As Integer
        Public EndTableIndex As Integer
        Public lblIndex As Integer
    End Class

    Public Sub AddNewBGW(ByVal lblIndex As Integer, ByVal flp As FlowLayoutPanel, ByRef ali As ArrayList, ByVal alo As ArrayList, ByVal l As Label)
        Dim bgw As New BackgroundWorker
        Dim ArgType As New ArgumentType
        ArgType.lblIndex = lblIndex
        ArgType.flp = flp
        ArgType.ali = ali
        ArgType.alo = alo
        ArgType.l = l

        bgw.WorkerReportsProgress = True
        bgw.WorkerSupportsCancellation = True
        AddHandler bgw.DoWork, AddressOf WorkerDoWork
        AddHandler bgw.ProgressChanged, AddressOf WorkerProgressChanged
        AddHandler bgw.RunWorkerCompleted, AddressOf WorkerCompleted
        ' The count goes up before the worker starts. RunWorkerCompleted is raised on the UI
        ' thread, so no completion runs until this click handler returns, and by then the count
        ' has reached ten.
        bgwCount += 1
        bgw.RunWorkerAsync(ArgType)
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. Each file's text is cut to start at the first paragraph, and
    ''' its paragraph tags become spaces before it is searched.
    ''' </summary>
    Private Sub WorkerDoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim ArgType As ArgumentType = CType(e.Argument, ArgumentType)
        Dim sr As StreamReader
        Dim s As String
        Dim FileName As String
        ' Any error in this procedure resumes at the next statement. A file that can't be opened
        ' or read leaves s empty, so it is skipped and the rest of the list is still searched.
        On Error Resume Next
        For i As Integer = 0 To ArgType.ali.Count - 1
            'Get File
            s = ""
            sr = File.OpenText(ArgType.ali(i).ToString)
            s = sr.ReadToEnd
            sr.Close()
            ' If the text has no "<p>", IndexOf gives -1 and Substring throws. Resume Next then
            ' keeps the whole file in s.
            s = s.Substring(s.IndexOf("<p>"))
            s = s.Replace("</p>", " ")
            s = s.Replace("<p>", " ")
            ' Keeps the text after the last backslash and removes the four listed extension
            ' spellings wherever they appear, so "d\story.TXT" becomes "story".
            FileName = ArgType.ali(i).ToString.Substring(ArgType.ali(i).ToString.LastIndexOf("\") + 1)
            FileName = FileName.Replace(".xml", "")
            FileName = FileName.Replace(".txt", "")
            FileName = FileName.Replace(".XML", "")
            FileName = FileName.Replace(".TXT", "")
            Dim str As String = SearchFile(s, FileName).ToString

            If str.Trim.Length > 0 Then
                ArgType.alo.Add(str)
            End If
            ' Shows a zero-based position, so a list of 5 files reads "3: 0/4" up to "3: 4/4" on
            ' worker 3's label.
            SetLabelText_ThreadSafe(ArgType.l, ArgType.lblIndex.ToString & ": " & i.ToString & "/" & CType(ArgType.ali.Count - 1, String) & vbNewLine)

            ' Ten threads increment this counter at once, so a plain += could lose updates.
            Interlocked.Increment(CumiliativeCountOfAllThreads)
        Next
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once the last worker completes, so the output lists are no longer
    ''' being written.
    ''' </summary>
    Public Sub FinalBGWSearch()
        Dim sb As New StringBuilder
        'Sort then Cumilate
      
        alo0.Sort()
        alo1.Sort()
        alo2.Sort()
        alo3.Sort()
        alo4.Sort()
        alo5.Sort()
        alo6.Sort()
        alo7.Sort()
        alo8.Sort()
        alo9.Sort()

            cumilateAL(alo0)
            cumilateAL(alo1)
            cumilateAL(alo2)
            cumilateAL(alo3)
            cumilateAL(alo4)
            cumilateAL(alo5)
            cumilateAL(alo6)
            cumilateAL(alo7)
            cumilateAL(alo8)
            cumilateAL(alo9)

            ' ArrayList.Sort uses the default comparer. Every entry starts with its file name, so
            ' the merged output is ordered by file name.
            alTotal.Sort()
            For i As Integer = 0 To alTotal.Count - 1
                sb.Append(alTotal.Item(i).ToString)
                alTotal.Item(i) = ""
            Next
            alTotal.Clear()
        'Clean html
        strOutput = sb.ToString.Trim
        sb.Length = 0
        ' Closing tags that follow the last paragraph of a file survive the cut in WorkerDoWork
        ' and are removed here.
        strOutput = strOutput.Replace("</body>", "")
        strOutput = strOutput.Replace("</text>", "")
        strOutput = strOutput.Replace("</Doc>", "")
        If strOutput.Trim.Length > 0 Then
            'Write to disk
            Dim OutputFile As String = My.Computer.FileSystem.CurrentDirectory & "\" & String.Join("_", txtKeyword.Text.Split(Path.GetInvalidFileNameChars)) & ".txt"
            Dim sw As New StreamWriter(OutputFile)
            sw.Write(strOutput)
            sw.Close()
            MsgBox("Search completed." & vbNewLine & "Output save at " & OutputFile, MsgBoxStyle.Information)
        Else
            MsgBox("No token found:" & txtKeyword.Text, MsgBoxStyle.Information)
        End If
        Label0.Text = ""
        Label1.Text = ""
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""
        Label5.Text = ""
        Label6.Text = ""
        Label7.Text = ""
        Label8.Text = ""
        Label9.Text = ""

        tim.Stop()
        pd.Visible = False
        lblOverallStatus.Text = ""

    End Sub

    ''' <summary>
    ''' The shown code never calls ReportProgress, so this handler is never raised.
    ''' </summary>
    Private Sub WorkerProgressChanged()


    End Sub

    ''' <summary>
    ''' The parameterless signature is accepted as a relaxed delegate. The handler runs on the UI
    ''' thread, and the decrement that reaches zero triggers the merge.
    ''' </summary>
    Private Sub WorkerCompleted()
        bgwCount -= 1
        If bgwCount = 0 Then
            Call FinalBGWSearch()
        End If
    End Sub


    ''' <summary>
    ''' Moves every entry into alTotal and empties the source list.
    ''' </summary>
    Private Sub cumilateAL(ByVal al As ArrayList)
        For i As Integer = 0 To al.Count - 1
            alTotal.Add(al(i))
        Next
        al.Clear()
    End Sub

    'Search
    Private Function SearchFile(ByVal SearchFileString As String, ByVal filename As String) As StringBuilder
        Dim curPos As Integer = 0
        Dim startIndex As Integer = 0
        Dim endIndex As Integer = 0
        Dim sb As New StringBuilder
        Dim searchString As String
        ' Without inflections, the keyword must have a space on each side, so only whole
        ' space-separated words match. With inflections, any substring matches, such as "cat"
        ' inside "cats".
        If IncludeInflections = False Then
            searchString = " " & Keyword & " "
        Else
            searchString = Keyword
        End If

        ' Sentence ends: ! . ? plus the Arabic question mark, the Urdu full stop, and the
        ' Devanagari danda and double danda.
        Dim splitters As Char() = {"!"c, ".", "?", "؟", "۔", "।", "॥"}

        Dim iFoundPos As Integer
        While (curPos < SearchFileString.Length)
            ' An ordinal search, so matching is case-sensitive and exact to the character.
            iFoundPos = SearchFileString.IndexOf(searchString, curPos, StringComparison.Ordinal)
            If iFoundPos = -1 Then
                'Not found
                Exit While
            ElseIf iFoundPos > -1 Then
                'Found
                '>. What is the preceding tok
                startIndex = SearchFileString.Substring(0, iFoundPos).LastIndexOfAny(splitters)
                ' Finds the first sentence end at or after the match, turned into an absolute
                ' index. If none exists, IndexOfAny gives -1 and endIndex falls below iFoundPos.
                endIndex = SearchFileString.Substring(iFoundPos).IndexOfAny(splitters) + iFoundPos

                If startIndex = -1 Then
                    startIndex = 0
                End If
                ' With no sentence end after the match, the sentence runs to the last character.
                If endIndex < iFoundPos Then
                    endIndex = SearchFileString.Length - 1
                End If

                Dim x As String = ""
                ' In "Hi. The cat sat. Bye" with " cat ", the match is at 7, startIndex is 2 and
                ' endIndex is 15. Substring(3, 13) gives " The cat sat." including the full stop.
                ' From index 0, the end mark is left out.
                If startIndex > 0 Then
                    x = SearchFileString.Substring(startIndex + 1, endIndex - startIndex)
                Else
                    x = SearchFileString.Substring(startIndex, endIndex - startIndex)
                End If
                ' Marks every occurrence in the sentence. The padding spaces go inside the marks,
                ' giving "The<< cat >>sat.".
                x = x.Replace(searchString, "<<" & searchString & ">>")

                sb.Append(filename & ": " & x.Trim & vbNewLine)
                ' Moves past the whole sentence, so a sentence with several matches is written
                ' once. With no sentence end found, curPos becomes the length and the loop stops.
                curPos = endIndex + 1
            End If
        End While

        Return sb
    End Function

#End Region

#Region "Run From Or set Output or Status etc"

    'Thread Safe Code
    Public Delegate Sub SetLabelText_Delegate(ByVal Label As Label, ByVal [text] As String)

    ''' <summary>
    ''' Called from worker threads. Invoke runs this same method again on the UI thread, where
    ''' InvokeRequired is false, and blocks the worker until the label is set. Any exception is
    ''' ignored.
    ''' </summary>
    Private Sub SetLabelText_ThreadSafe(ByVal Label As System.Windows.Forms.Label, ByVal [text] As String)
        Try
            ' InvokeRequired required compares the thread ID of the
            ' calling thread to the thread ID of the creating thread.
            ' If these threads are different, it returns true.
            If Label.InvokeRequired Then
                Dim d As New SetLabelText_Delegate(AddressOf SetLabelText_ThreadSafe)
                Me.Invoke(d, New Object() {Label, [text]})
            Else
                Label.Text = [text]
            End If
        Catch
        End Try
    End Sub

    Private Sub tim_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tim.Tick
        ' The counter can go past pd.Maximum, and Value may not exceed Maximum, so the bar is only
        ' updated below it and hidden afterwards.
        If CumiliativeCountOfAllThreads < pd.Maximum Then
            pd.Value = CumiliativeCountOfAllThreads
            lblOverallStatus.Text = "Elapsed Time: " & (Now - startTime).ToString
        Else
            pd.Visible = False
        End If
     
    End Sub

#End Region

    Private Sub Padānvēṣi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows the current directory, which is also where FinalBGWSearch writes the output file.
        txtPath.Text = My.Computer.FileSystem.CurrentDirectory
    End Sub

End Class
