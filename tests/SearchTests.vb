''' <summary>
''' Drives the search on the shared main window and checks both the output file and the message
''' boxes. Each search clicks Search and waits for one more message. It then reads and deletes
''' keyword.txt in the current folder, which Run set to the test's folder; if there is no file, the
''' search yields Nothing. The cases cover whole-word against substring matching, sentence ends in
''' several scripts, reading XML, file order, and the messages shown when there is nothing to
''' search.
''' </summary>
Public Class SearchTests

    Private Shared Function Search(ByVal form As Padānvēṣi.Padānvēṣi, ByVal keyword As String, ByVal inflections As Boolean) As String
        form.txtKeyword.Text = keyword
        form.chkIncludeInflections.Checked = inflections
        ' Counting before the click makes the wait end on this search's own message, not on one
        ' shown earlier.
        Dim shown As Integer = Messages.Count
        form.cmdSearch.PerformClick()
        WaitForMessages(shown + 1)
        Dim output As String = Path.Combine(Directory.GetCurrentDirectory(), keyword & ".txt")
        If Not IO.File.Exists(output) Then Return Nothing
        Dim text As String = IO.File.ReadAllText(output)
        ' Deleting the file keeps a later search for the same keyword from reading this one's
        ' output.
        IO.File.Delete(output)
        Return text
    End Function

    ''' <summary>Browses the folder and searches it for "dog" with Include Inflections ticked.</summary>
    Private Shared Function BrowseAndSearchForDog(ByVal folder As String) As String
        Dim output As String = Nothing
        Run(folder, Sub(form)
                        form.cmdBrowse.PerformClick()
                        output = Search(form, "dog", True)
                    End Sub)
        Return output
    End Function

    <Fact>
    Public Sub SearchWritesTheSentencesByWholeWordOrSubstring()
        Dim folder As String = NewFolder(New Dictionary(Of String, String) From {{"a.txt", "The dog ran. Hotdogs are sold here. A cat sat."}})
        Dim wholeWord As String = Nothing, substring As String = Nothing
        Run(folder, Sub(form)
                        form.cmdBrowse.PerformClick()
                        wholeWord = Search(form, "dog", False)
                        substring = Search(form, "dog", True)
                    End Sub)
        Dim prefix As String = Path.Combine(folder, "a") & ": "
        ' Unticked, "Hotdogs" is skipped, the markers take in the spaces around "dog", and the
        ' full stop is dropped.
        Assert.Equal(prefix & "The<< dog >>ran", wholeWord)
        ' Ticked, both sentences match, the markers sit on the bare word, and only the last
        ' sentence keeps its full stop.
        Assert.Equal(prefix & "The <<dog>> ran" & vbNewLine & prefix & "Hot<<dog>>s are sold here.", substring)
        ' Run cleared Messages, so the first entry comes from the whole-word search.
        Assert.Equal("Search completed." & vbNewLine & "Output save at " & folder & "\dog.txt", Messages(0))
    End Sub

    <Fact>
    Public Sub SearchWithoutAKeyWordOrFilesOrMatchesWritesNothing()
        Dim folder As String = NewFolder(New Dictionary(Of String, String) From {{"a.txt", "The dog ran."}, {"empty/notes.doc", "dog"}})
        Dim outputs As New List(Of String)
        Run(folder, Sub(form)
                        ' A blank keyword is rejected before any folder has been browsed.
                        outputs.Add(Search(form, " ", True))
                        form.cmdBrowse.PerformClick()
                        outputs.Add(Search(form, "cat", True))
                        Directory.SetCurrentDirectory(Path.Combine(folder, "empty"))
                        ' Browsing a folder with neither file type shows its own message first.
                        ' Search counts that message before clicking, so it still waits for the
                        ' next one.
                        form.cmdBrowse.PerformClick()
                        outputs.Add(Search(form, "dog", True))
                    End Sub)
        Assert.Equal({"Enter Key word to search!",
                      "No token found:cat",
                      "No XML or TXT files in the selected folder to process",
                      "Selected folder has no txt or xml files"}, Messages)
        Assert.All(outputs, Sub(output) Assert.Null(output))
    End Sub

    <Fact>
    Public Sub SearchCutsTheTextIntoSentencesAtLatinAndOtherEnds()
        Dim folder As String = NewFolder(New Dictionary(Of String, String) From {
            {"a.txt", "dog one. two dog three."},
            {"c.txt", "x। y dog॥ z dog and dog؟ w۔ v dog"}})
        Dim output As String = BrowseAndSearchForDog(folder)
        Dim a As String = Path.Combine(folder, "a") & ": ", c As String = Path.Combine(folder, "c") & ": "
        ' The single danda and the Urdu full stop end sentences without "dog", which are left out.
        ' The double danda and the Arabic question mark stay on their sentences, and the last
        ' sentence, which has no end mark, still appears.
        Assert.Equal(a & "<<dog>> one" & vbNewLine & a & "two <<dog>> three." & vbNewLine &
                     c & "y <<dog>>॥" & vbNewLine & c & "z <<dog>> and <<dog>>؟" & vbNewLine & c & "v <<dog>>", output)
    End Sub

    <Fact>
    Public Sub SearchReadsFromTheFirstParagraphAndSortsByFileName()
        Dim folder As String = NewFolder(New Dictionary(Of String, String) From {
            {"b.xml", "<Doc>dog title<p>One dog.</p><p>Two dog</p></Doc>"},
            {"a.txt", "Head dog. Body."}})
        Dim output As String = BrowseAndSearchForDog(folder)
        Dim a As String = Path.Combine(folder, "a") & ": ", b As String = Path.Combine(folder, "b") & ": "
        ' a.txt comes before b.xml, and the "dog title" text before the first <p> is never
        ' searched. The last paragraph is expected with a trailing space.
        Assert.Equal(a & "Head <<dog>>" & vbNewLine & b & "One <<dog>>" & vbNewLine & b & "Two <<dog>> ", output)
    End Sub

End Class
