''' <summary>
''' Checks the main window's title and that its path box starts on the current folder.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub TheMainWindowOpensOnTheCurrentFolder()
        Dim title As String = ""
        Run(Path.GetTempPath(), Sub(form) title = form.Text)
        Assert.Equal("Padānvēṣi: Keyword Finder", title)
        Assert.Equal(StartFolder, PathAtStart)
    End Sub

End Class
