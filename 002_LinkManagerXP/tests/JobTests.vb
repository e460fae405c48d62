''' <summary>
''' One short test a job (../shared/PROJECT.md), run through the program's own modules, forms, controls
''' and handlers.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub Start_SeedsDefaultsAndOpensTheMainWindow()
        StartFresh(LoadIt:=False)
        Dim Listed As Integer
        WhenShown(Of frmMain)(Sub(Main)
                      Listed = Main.lstCategories.Items.Count
                      Main.Close()
                  End Sub)

        DefaultMain.Main()

        Assert.True(Directory.Exists(PROGRAM.BackupDirectory))
        Assert.Contains("<DIRECTORY>" & PROGRAM.Directory & "</DIRECTORY>", ReadText(PROGRAM.Flex_DirectoryLoc))
        Assert.Equal(5, Listed)
        Assert.Equal(4, CInt(Category.CAT_DIAG.UBound))
        Assert.Equal(11, CInt(Link.LNK_DIAG.UBound))
    End Sub

End Class
