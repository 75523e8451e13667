''' <summary>
''' Checks that browsing the current folder picks up every .xml and .txt file beneath it, subfolders
''' included, exactly once across the form's fields t0 to t9. It also checks that other files are
''' skipped, that pd.Maximum equals the file count and that no message is shown.
''' </summary>
Public Class BrowseTests

    <Fact>
    Public Sub BrowsingQueuesEachXmlAndTxtFileOnce()
        Dim names As String() = {"1.xml", "2.xml", "3.xml", "4.xml", "5.xml", "6.xml", "7.xml", "8.xml",
                                 "sub/9.xml", "sub/10.xml", "sub/11.xml", "sub/deeper/12.xml", "sub/13.txt"}
        ' notes.doc is written but left out of the expected names, so it must never be queued.
        Dim files As New Dictionary(Of String, String) From {{"notes.doc", "dog"}}
        For Each name As String In names
            files.Add(name, "dog")
        Next
        Dim folder As String = NewFolder(files)
        Dim queued As New List(Of String)
        Dim total As Integer
        Run(folder, Sub(form)
                        ' Browsing twice must not queue the files twice.
                        form.cmdBrowse.PerformClick()
                        form.cmdBrowse.PerformClick()
                        ' The files may be spread over the ten fields in any way, so only the
                        ' pooled, sorted paths are compared.
                        For i As Integer = 0 To 9
                            queued.AddRange(CType(PrivateField(form, "t" & i), ArrayList).Cast(Of String))
                        Next
                        total = form.pd.Maximum
                    End Sub)
        Assert.Equal(names.Select(Function(n) Path.Combine(folder, n)).OrderBy(Function(f) f), queued.OrderBy(Function(f) f))
        ' 13 is the twelve .xml files plus the one .txt; notes.doc is not counted.
        Assert.Equal(13, total)
        Assert.Empty(Messages)
    End Sub

End Class
