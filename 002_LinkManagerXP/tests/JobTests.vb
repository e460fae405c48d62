''' <summary>
''' One short test a job (../shared/PROJECT.md), run through the program's own modules, forms, controls
''' and handlers, with the data in a temporary folder.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Show runs the form's Load handler, so the category list and grid are filled before the
    ''' caller asserts anything. The caller owns the window and disposes it through Using.
    ''' </summary>
    Private Shared Function OpenMain() As frmMain
        Dim Main As New frmMain
        Main.Show()
        Return Main
    End Function

    ''' <summary>
    ''' What a click on the grid does: the clicked cell becomes Row/Col/RowSel/ColSel and the grid's
    ''' ClickEvent reaches the form's handler.
    ''' </summary>
    Private Shared Sub ClickCell(ByVal Main As Form, ByVal Grid As AxMSFlexGridLib.AxMSFlexGrid, ByVal SiteName As String, ByVal Col As Integer)
        ' Row 0 is the grid's header, so the search starts at 1. Column 1 holds the site name, and
        ' it must match SiteName exactly.
        For Row As Integer = 1 To Grid.Rows - 1
            If Grid.get_TextMatrix(Row, 1) = SiteName Then
                ' Setting Row/RowSel and Col/ColSel to the same cell gives a one-cell selection,
                ' as a single click would. The handler reads it to tell which link and which
                ' column (name, go or credentials) was hit.
                Grid.Row = Row : Grid.RowSel = Row : Grid.Col = Col : Grid.ColSel = Col
                ' Raise calls the form's private handler directly, with the form as sender and
                ' empty event arguments.
                Raise(Main, "msfLinks_ClickEvent")
                Exit Sub
            End If
        Next
        ' A name that is not in the grid throws here, so the test fails at the click rather than
        ' at a later assertion on unchanged data.
        Throw New ArgumentException(SiteName & " is not in the grid")
    End Sub

    ''' <summary>
    ''' Skips header row 0 and joins the data cells with commas. Empty cells keep their slots, so
    ''' ",,&lt;P&gt;" means three rows where only the third has text.
    ''' </summary>
    Private Shared Function GridColumn(ByVal Grid As AxMSFlexGridLib.AxMSFlexGrid, ByVal Col As Integer) As String
        Dim Cells As New List(Of String)
        For Row As Integer = 1 To Grid.Rows - 1
            Cells.Add(Grid.get_TextMatrix(Row, Col))
        Next
        Return String.Join(",", Cells)
    End Function

    ''' <summary>
    ''' Returns the first index whose name matches, or 0 when none does. Links are stored from index
    ''' 1, so 0 never names a link, and the edit test uses it to show a name is gone.
    ''' </summary>
    Private Shared Function LinkNamed(ByVal Name As String) As Integer
        ' UBound is converted with CInt so that it fits the Integer loop variable.
        For Index As Integer = 1 To CInt(Link.LNK_DIAG.UBound)
            If Link.LNKD(Index).Name = Name Then Return Index
        Next
        Return 0
    End Function

    <Fact>
    Public Sub Start_SeedsDefaultsAndOpensTheMainWindow()
        ' LoadIt False leaves the data unloaded, so DefaultMain.Main itself must create and seed
        ' everything.
        StartFresh(LoadIt:=False)
        Dim Listed As Integer
        ' Queued before Main, because Main does not return until the main window closes. The timer
        ' answers from inside that window's message loop and closes it, and only then does Main
        ' return.
        WhenShown(Of frmMain)(Sub(Main)
                                  Listed = Main.lstCategories.Items.Count
                                  Main.Close()
                              End Sub)

        DefaultMain.Main()

        Assert.True(Directory.Exists(PROGRAM.BackupDirectory))
        Assert.Contains("<DIRECTORY>" & PROGRAM.Directory & "</DIRECTORY>", ReadText(PROGRAM.Flex_DirectoryLoc))
        ' The list holds "<ALL>" plus the four seeded categories, hence 5 items against a UBound
        ' of 4.
        Assert.Equal(5, Listed)
        Assert.Equal(4, CInt(Category.CAT_DIAG.UBound))
        Assert.Equal(11, CInt(Link.LNK_DIAG.UBound))
    End Sub

    <Fact>
    Public Sub Exit_SavesDataReportSettingsAndBackup()
        StartFresh(LoadIt:=False)
        WhenShown(Of frmMain)(Sub(Main)
                                  ' The password is changed while the window is open, so the save
                                  ' that runs on closing is the one that writes it.
                                  Link.LNKD(3).Password = "secret"
                                  Main.Close()
                              End Sub)

        DefaultMain.Main()

        ' The data file is pipe-delimited, with a link's name and URL in adjacent fields.
        Assert.Contains("|Google|http://www.google.com|", ReadText(Link.LNK_DIAG.File_01))
        ' The password is kept protected in the data file and its backup, and reads back.
        Assert.DoesNotContain("secret", ReadText(Link.LNK_DIAG.File_01))
        ' After exit, each backup must equal its data file exactly.
        Assert.Equal(ReadText(Link.LNK_DIAG.File_01), ReadText(Link.LNK_DIAG.FileBackup))
        Assert.Equal(ReadText(Category.CAT_DIAG.File_01), ReadText(Category.CAT_DIAG.FileBackup))
        Dim Report As String = ReadText(PROGRAM.File_ProcedureCounter)
        Assert.StartsWith("BEGIN REPORT", Report)
        Assert.Contains("Counter from Link Module", Report)
        ' The counter setting reads "1" after this single start from cleared settings.
        Assert.Equal("1", GetSetting("Jalveto", "Link_Manager", "Counter", ""))
        Assert.NotEqual("", GetSetting("Jalveto", "Link_Manager", "DATADISPLAY_msfLinks_Links_ColWidth_1", ""))
        ' Reloading from the file replaces LNKD, so the password coming back shows it survives the
        ' protected round trip.
        Link.LoadData(False)
        Assert.Equal("secret", Link.LNKD(3).Password)
    End Sub

    <Fact>
    Public Sub Browse_FillsTheGridWithTheCategorysLinksSortedByName()
        StartFresh()
        ' The login is set before the window opens, so the grid shows it as soon as it is filled.
        Link.LNKD(LinkNamed("Yahoo")).Login = "me"
        Using Main As frmMain = OpenMain()
            ' Selecting a category runs the list's selection handler, which refills the grid with
            ' only that category's links.
            Main.lstCategories.SelectedItem = "Search"

            Assert.Equal("Excite,Google,Yahoo", GridColumn(Main.msfLinks, 1))
            Assert.Equal("<GO>,<GO>,<GO>", GridColumn(Main.msfLinks, 2))
            ' Column 3 shows "<P>" only for a link that has a login. The other two rows are empty
            ' there.
            Assert.Equal(",,<P>", GridColumn(Main.msfLinks, 3))
            Assert.Equal("Site Count: 3", Main.sbSiteCount.Text)
            ' Site Count covers the selected category only (3). Site Total covers every link (11).
            Assert.Equal("Site Total: 11", Main.sbSiteTotal.Text)
            Assert.Equal("Categories: 4", Main.sbCategories.Text)
            Assert.Equal("Last Accessed: Never", Main.sbLastAccess.Text)
            ' The selected category is stored in the settings as soon as it is chosen.
            Assert.Equal("Search", GetSetting("Jalveto", "Link_Manager", "lstCategories", ""))
        End Using
    End Sub

    <Fact>
    Public Sub SiteDetails_ClickOnANameShowsItsTooltip()
        StartFresh()
        Using Main As frmMain = OpenMain()
            ' "<ALL>" lists every link, so the row is found whatever category it belongs to.
            Main.lstCategories.SelectedItem = "<ALL>"
            ' Column 1 is the name column. A click there fills the tooltip with the link's details
            ' and enables Sites > Edit.
            ClickCell(Main, Main.msfLinks, "Google", 1)

            Dim Tip As String = Main.ToolTip.GetToolTip(Main.msfLinks)
            Assert.Contains("SiteName: Google", Tip)
            Assert.Contains("Category: Search", Tip)
            Assert.Contains("URL: http://www.google.com", Tip)
            Assert.Contains("Last Visit: Never", Tip)
            ' With no visits recorded, the average is formatted with two decimals as 0.00.
            Assert.Contains("Month Average: 0.00", Tip)
            Assert.True(Main.mnuSites_Edit.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Visit_GoOpensTheLinkCountsAndSaves()
        StartFresh()
        ' Console output is captured so the test can count how often the link's URL appears when
        ' it is opened.
        Dim Printed As New StringWriter
        Dim Before As TextWriter = Console.Out
        Using Main As frmMain = OpenMain()
            Main.lstCategories.SelectedItem = "Search"
            ' The console is redirected only around the click. Finally restores it even if the
            ' click throws, so later output is not lost into this writer.
            Console.SetOut(Printed)
            Try
                ClickCell(Main, Main.msfLinks, "Google", 2)
            Finally
                Console.SetOut(Before)
            End Try

            ' Splitting on the URL gives n+1 pieces for n occurrences, so a length of 2 means the
            ' link was opened exactly once.
            Assert.Equal(1, Printed.ToString().Split(New String() {"http://www.google.com"}, StringSplitOptions.None).Length - 1)
        End Using
        ' Reloading from the file shows the counts were saved, not only changed in memory.
        Link.LoadData(False)
        ' Counts are held as strings, so they are compared with "1" rather than 1.
        Assert.Equal("1", Link.LNKD(LinkNamed("Google")).TotalCount)
        Assert.Equal("1", Link.LNKD(LinkNamed("Google")).MonthCount)
        ' A day difference of 0 means the last visit was recorded with today's date.
        Assert.Equal(0, CommonTasks.DaysApart(Link.LNKD(LinkNamed("Google")).LastVisit, CommonTasks.SystemDate()))
    End Sub

    <Fact>
    Public Sub LoginPassword_ShownInTheDialogOrInline()
        StartFresh()
        Link.LNKD(LinkNamed("Yahoo")).Login = "me"
        Link.LNKD(LinkNamed("Yahoo")).Password = "secret"
        Dim Shown As String = ""
        Using Main As frmMain = OpenMain()
            Main.lstCategories.SelectedItem = "Search"
            ' Queued before the click. The timer then finds the dialog once it is visible, reads
            ' both boxes and closes it.
            WhenShown(Of frmSite_LoginPassword)(Sub(Dialog)
                                                    Shown = Dialog.txtLogin.Text & "/" & Dialog.txtPassword.Text
                                                    Dialog.Close()
                                                End Sub)
            ' Popup is off in fresh settings, so a click on column 3 shows the credentials in the
            ' main window's own boxes.
            ClickCell(Main, Main.msfLinks, "Yahoo", 3)
            Assert.True(Main.txtUsername.Visible)
            Assert.Equal("secret", Main.txtPassword.Text)

            ' Sites > Popup on: the credentials open in their dialog instead.
            Main.mnuSites_Popup.PerformClick()
            ClickCell(Main, Main.msfLinks, "Yahoo", 3)
            Assert.Equal("me/secret", Shown)
            ' When the dialog is used, the inline boxes are hidden again.
            Assert.False(Main.txtUsername.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AddSite_AddsSelectsAndStoresTheLink()
        StartFresh()
        Using Main As frmMain = OpenMain()
            ' Selecting a category sets the value frmSite_Add_Load picks as the combo's default.
            Main.lstCategories.SelectedItem = "News"
            WhenShown(Of frmSite_Add)(Sub(Dialog)
                                          Dialog.txtName.Text = "BBC"
                                          Dialog.txtURL.Text = "http://www.bbc.co.uk"
                                          ' cmdAdd validates, appends, saves and closes the
                                          ' dialog, all inside this action.
                                          Dialog.cmdAdd.PerformClick()
                                      End Sub)
            ' The assertions follow directly, so the grid refresh and reselection happen before
            ' the menu handler returns.
            Main.mnuSites_Add.PerformClick()

            Assert.Equal("BBC,CNN,Fox News,MSNBC", GridColumn(Main.msfLinks, 1))
            ' The new name sorts first, and the row holding Globals.LinkID is reselected, so
            ' RowSel is 1.
            Assert.Equal(1, Main.msfLinks.RowSel)
            Assert.Equal("Site Total: 12", Main.sbSiteTotal.Text)
            Dim Added As Integer = LinkNamed("BBC")
            ' CATD(4) is the fourth seeded category, the one that was selected.
            Assert.Equal(Category.CATD(4).CategoryID, Link.LNKD(Added).CategoryID)
            Assert.Equal(Link_Manager_XP.Globals.LinkID, Link.LNKD(Added).LinkID)
            Assert.Contains("|BBC|http://www.bbc.co.uk|", ReadText(Link.LNK_DIAG.File_01))

            ' With no category selected the site goes to the first category.
            Main.lstCategories.SelectedIndex = -1
            WhenShown(Of frmSite_Add)(Sub(Dialog)
                                          Dialog.txtName.Text = "Ask"
                                          Dialog.txtURL.Text = "http://www.ask.com"
                                          Dialog.cmdAdd.PerformClick()
                                      End Sub)
            Main.mnuSites_Add.PerformClick()
        End Using
        ' With nothing selected, frmSite_Add_Load finds no matching category in the combo and
        ' falls back to CATD(1).
        Assert.Equal(Category.CATD(1).CategoryID, Link.LNKD(LinkNamed("Ask")).CategoryID)
    End Sub

    <Fact>
    Public Sub EditSite_ChangesTheLink()
        StartFresh()
        Using Main As frmMain = OpenMain()
            Main.lstCategories.SelectedItem = "Search"
            ' Clicking the name records that link's ID, which frmSite_Edit_Load uses to fill its
            ' boxes.
            ClickCell(Main, Main.msfLinks, "Excite", 1)
            WhenShown(Of frmSite_Edit)(Sub(Dialog)
                                           Dialog.txtName.Text = "Bing"
                                           Dialog.txtURL.Text = "http://www.bing.com"
                                           Dialog.txtLogin.Text = "me"
                                           ' The duplicate check skips the edited link itself, so
                                           ' only a clash with another link would stop this save.
                                           Dialog.cmdSave.PerformClick()
                                       End Sub)
            Main.mnuSites_Edit.PerformClick()

            Assert.Equal("Bing,Google,Yahoo", GridColumn(Main.msfLinks, 1))
            ' The new name sorts to row 1, and the login just added makes its column 3 show "<P>".
            Assert.Equal("<P>", Main.msfLinks.get_TextMatrix(1, 3))
        End Using
        ' The old name no longer exists, so the link was changed in place rather than added
        ' alongside.
        Assert.Equal(0, LinkNamed("Excite"))
        Assert.Contains("|Bing|http://www.bing.com|", ReadText(Link.LNK_DIAG.File_01))
    End Sub

    <Fact>
    Public Sub DeleteSite_RemovesTheLinkAfterYes()
        StartFresh()
        Using Main As frmMain = OpenMain()
            Main.lstCategories.SelectedItem = "Search"
            ClickCell(Main, Main.msfLinks, "Google", 1)
            ' Queued before the menu click, so the confirmation box that the delete opens is
            ' answered "Yes".
            Answer("Yes")
            Main.mnuSites_Delete.PerformClick()

            Assert.Equal("Excite,Yahoo", GridColumn(Main.msfLinks, 1))
            ' One of the 11 seeded links is gone.
            Assert.Equal("Site Total: 10", Main.sbSiteTotal.Text)
            Main.Close()
        End Using
        ' The file is read after the window has closed and the data has been saved.
        Assert.DoesNotContain("Google", ReadText(Link.LNK_DIAG.File_01))
    End Sub

    <Fact>
    Public Sub ReassignSite_MovesTheLinkToAnotherCategory()
        StartFresh()
        Using Main As frmMain = OpenMain()
            Main.lstCategories.SelectedItem = "Search"
            ClickCell(Main, Main.msfLinks, "Google", 1)
            ' The reassign dialog is handled first. The "OK" queued next answers the box that
            ' appears after it, in that order.
            WhenShown(Of frmSite_Reassign)(Sub(Dialog)
                                               Dialog.cboReassign.Text = "News"
                                               Dialog.cmdReassign.PerformClick()
                                           End Sub)
            Answer("OK")
            Main.mnuSites_Reassign.PerformClick()

            ' The moved link drops out of the selected category's grid.
            Assert.Equal("Excite,Yahoo", GridColumn(Main.msfLinks, 1))
        End Using
        ' Reloading shows the new category ID was written to the file.
        Link.LoadData(False)
        Assert.Equal(Category.CATD(4).CategoryID, Link.LNKD(LinkNamed("Google")).CategoryID)
    End Sub

    <Fact>
    Public Sub SiteRankings_RankCountsAndRememberTheChoice()
        StartFresh()
        ' These two counts (10 and 9) outrank every other link, which still has 0.
        Link.LNKD(LinkNamed("Google")).TotalCount = "10"
        Link.LNKD(LinkNamed("Yahoo")).TotalCount = "9"
        Dim Ranked As String = "", Descending As String = "", Restored As Boolean
        Using Main As frmMain = OpenMain()
            WhenShown(Of frmSite_Count)(Sub(Count)
                                            ' Column 0 holds the rank numbers and column 1 the
                                            ' names, joined as "ranks:names".
                                            Ranked = GridColumn(Count.msfLinks, 0) & ":" & GridColumn(Count.msfLinks, 1)
                                            ' Descending order reverses the list, so the highest
                                            ' count comes last.
                                            Count.cmdDescend.PerformClick()
                                            Descending = GridColumn(Count.msfLinks, 1)
                                            Count.Close()
                                        End Sub)
            Main.mnuSites_Count.PerformClick()
            ' The second opening checks that the descending choice was stored and restored: the
            ' button is Standard-style and the label reads "Descending".
            WhenShown(Of frmSite_Count)(Sub(Count)
                                            Restored = Count.cmdDescend.FlatStyle = FlatStyle.Standard AndAlso Count.lblSort.Text = "Descending"
                                            Count.Close()
                                        End Sub)
            Main.mnuSites_Count.PerformClick()
        End Using
        Assert.StartsWith("1,2,3,", Ranked)
        Assert.Contains(":Google,Yahoo,", Ranked)
        Assert.EndsWith(",Yahoo,Google", Descending)
        Assert.True(Restored)
    End Sub

    <Fact>
    Public Sub Options_MinimizePopupAndFlipAreRemembered()
        StartFresh()
        Using Main As frmMain = OpenMain()
            ' Each click toggles one option: Minimize goes off from its default, Popup goes on,
            ' and Flip swaps the sides of the grid and the list (grid at 16, list at 432).
            Main.mnuSites_Minimize.PerformClick()
            Main.mnuSites_Popup.PerformClick()
            Main.cmdFlip.PerformClick()
            Assert.Equal(16, Main.msfLinks.Left)
            Assert.Equal(432, Main.lstCategories.Left)
        End Using
        ' A new window reads the stored options, so the same states must appear without any
        ' clicks.
        Using Main As frmMain = OpenMain()
            Assert.False(Main.mnuSites_Minimize.Checked)
            Assert.True(Main.mnuSites_Popup.Checked)
            Assert.Equal(16, Main.msfLinks.Left)
            Assert.Equal(432, Main.lstCategories.Left)
            Main.cmdFlip.PerformClick()
            ' Flipping again puts the grid back at its usual left of 232.
            Assert.Equal(232, Main.msfLinks.Left)
        End Using
    End Sub

    <Fact>
    Public Sub AddCategory_AddsAndSavesIt()
        StartFresh()
        Dim Shown As Form = Nothing
        Using Main As frmMain = OpenMain()
            WhenShown(Of frmCategory_Add)(Sub(Dialog)
                                              Shown = Dialog
                                              ' Spaces around the name are trimmed, since the list
                                              ' must then contain exactly "Blogs".
                                              Dialog.txtAdd.Text = " Blogs "
                                              Dialog.cmdAdd.PerformClick()
                                              ' cmdAdd leaves the dialog open, so the action
                                              ' closes it itself.
                                              Dialog.Close()
                                          End Sub)
            Main.mnuCategory_Add.PerformClick()

            ' Disposed once closed, so that no finalizer lays out the main window later.
            Assert.True(Shown.IsDisposed)
            Assert.Contains("Blogs", Main.lstCategories.Items.Cast(Of String)())
            ' The four seeded categories plus the new one make 5.
            Assert.Equal("Categories: 5", Main.sbCategories.Text)
        End Using
        Assert.Contains("|Blogs|", ReadText(Category.CAT_DIAG.File_01))
    End Sub

    <Fact>
    Public Sub DeleteCategory_RemovesItAndItsLinks()
        StartFresh()
        Using Main As frmMain = OpenMain()
            WhenShown(Of frmCategory_Delete)(Sub(Dialog)
                                                 ' Deletion asks twice: "Yes" to confirm, then "OK"
                                                 ' to acknowledge. The Answers are queued in that
                                                 ' order.
                                                 Dialog.lstCategories.SelectedItem = "Music"
                                                 Dialog.cmdDelete.PerformClick()
                                                 Dialog.Close()
                                             End Sub)
            Answer("Yes")
            Answer("OK")
            Main.mnuCategory_Delete.PerformClick()

            Assert.DoesNotContain("Music", Main.lstCategories.Items.Cast(Of String)())
        End Using
        ' The category count falls from 4 to 3 and the link count from 11 to 8, so the deleted
        ' category held three links.
        Assert.Equal(3, CInt(Category.CAT_DIAG.UBound))
        Assert.Equal(8, CInt(Link.LNK_DIAG.UBound))
        Assert.DoesNotContain("MTV", ReadText(Link.LNK_DIAG.File_01))
    End Sub

    <Fact>
    Public Sub FileSave_WritesCategoriesAndLinksToTheChosenFile()
        Dim Folder As String = StartFresh()
        ' The stored location becomes the dialog's path, so answering "Save" writes to Target.
        Dim Target As String = Path.Combine(Folder, "export.lmx")
        SaveSetting("Jalveto", "Link_Manager", "SaveFileLocation", Target)
        Using Main As frmMain = OpenMain()
            Answer("Save")
            Answer("OK")
            Main.mnuFile_Save.PerformClick()
        End Using
        Dim Saved As String = ReadText(Target)
        ' The export begins with the first category's fields. The "+=+=+=+=+=" field separates the
        ' categories from the links.
        Assert.StartsWith(Category.CATD(1).CategoryID & "|General|", Saved)
        Assert.Contains("|+=+=+=+=+=|" & Link.LNKD(1).LinkID & "|Dictionary|http://www.dictionary.com|", Saved)
        ' The export ends with the last link's fields and the "|." terminator.
        Assert.EndsWith("|MSNBC|http://www.msnbc.com|" & Category.CATD(4).CategoryID & "|" & Link.LNKD(11).FileCreateTime & "||0|0|0|1|||" & Link_Manager_XP.Globals.YearMonth() & "|.", Saved)

        ' Cancel writes nothing, though a location is remembered.
        File.Delete(Target)
        Using Main As frmMain = OpenMain()
            Answer("Cancel")
            Answer("OK") ' asked only by a save that goes on after Cancel
            Main.mnuFile_Save.PerformClick()
        End Using
        ' Cancel must leave the deleted file absent, even though a location is stored.
        Assert.False(File.Exists(Target))
    End Sub

    <Fact>
    Public Sub FileLoad_ReadsASavedFileReplacingTheData()
        Dim Folder As String = StartFresh()
        Dim Source As String = Path.Combine(Folder, "import.lmx")
        ' One category, the separator, then one link whose fields are read in the order the later
        ' assertion joins them.
        File.WriteAllText(Source, "7|Tools|1/2/2005|+=+=+=+=+=|70|Wiki|http://www.wikipedia.org|7|1/2/2005|1/3/2005|12|4|3.5|2|me|pw|24061|.")
        SaveSetting("Jalveto", "Link_Manager", "SaveFileLocation", Source)
        Using Main As frmMain = OpenMain()
            ' "Open" picks the stored file. The two "Yes" answers confirm the questions the load
            ' asks, in that order.
            Answer("Open")
            Answer("Yes")
            Answer("Yes")
            Main.mnuFile_Load.PerformClick()

            ' Only "<ALL>" and the imported category remain, so the load replaced the data rather
            ' than merging it.
            Assert.Equal("<ALL>,Tools", String.Join(",", Main.lstCategories.Items.Cast(Of String)()))
            Assert.Equal("Wiki", GridColumn(Main.msfLinks, 1))
        End Using
        Assert.Equal(1, CInt(Link.LNK_DIAG.UBound))
        With Link.LNKD(1)
            ' Joining the fields with pipes checks them all in order with a single assertion.
            Assert.Equal("70|Wiki|http://www.wikipedia.org|7|12|4|3.5|2|me|pw", String.Join("|", .LinkID, .Name, .URL, .CategoryID, .TotalCount, .MonthCount, .MonthCountAvg, .MonthCounter, .Login, .Password))
        End With
        ' The imported data is also saved to the program's own data file.
        Assert.Contains("|Wiki|", ReadText(Link.LNK_DIAG.File_01))

        ' Cancel reads nothing, though a location is remembered.
        File.WriteAllText(Source, "8|Home|1/2/2005")
        Using Main As frmMain = OpenMain()
            Answer("Cancel")
            Answer("No") ' these two are asked only by a load that goes on after Cancel
            Answer("No")
            Main.mnuFile_Load.PerformClick()
        End Using
        ' Still the one category from the first import, so Cancel read nothing.
        Assert.Equal(1, CInt(Category.CAT_DIAG.UBound))
    End Sub

    <Fact>
    Public Sub FileDelete_DeletesAllDataAndTheNextStartSeedsDefaults()
        StartFresh(LoadIt:=False)
        ' The delete is started from inside the running window. The "Yes" and "OK" queued after it
        ' answer its boxes in turn.
        WhenShown(Of frmMain)(Sub(Main) Main.mnuFile_Delete.PerformClick())
        Answer("Yes")
        Answer("OK")

        DefaultMain.Main()

        ' The data files are emptied, not removed.
        Assert.Equal("", ReadText(Link.LNK_DIAG.File_01))
        Assert.Equal("", ReadText(Category.CAT_DIAG.File_01))
        ' Loading empty files seeds the defaults again, back to 4 categories and 11 links.
        DefaultMain.LoadData()
        Assert.Equal(4, CInt(Category.CAT_DIAG.UBound))
        Assert.Equal(11, CInt(Link.LNK_DIAG.UBound))
    End Sub

    <Fact>
    Public Sub FavoritesUpload_TellsWhenAShortcutCouldNotBeWritten()
        StartFresh()
        Dim Title As String = ""
        Using Main As frmMain = OpenMain()
            ' Under Mono the Favorites folder is "", so the General links, which go to its root, fail.
            WhenShown(Of Form)(Sub(Box)
                                   Title = Box.Text
                                   Click(Box, "OK")
                               End Sub)
            Main.mnuUpload.PerformClick()
        End Using
        Assert.Equal("Upload", Title)
    End Sub

    <Fact>
    Public Sub FavoritesDownload_KeepsTheCategoriesAndAddsGeneral()
        StartFresh()
        ' Renaming the first category means the "General" that the download brings is new, so it
        ' is appended as a fifth category.
        Category.CATD(1).Name = "Home"
        Using Main As frmMain = OpenMain()
            ' "No" answers the one question the download asks.
            Answer("No")
            Main.mnuDownload.PerformClick()

            Assert.Equal("<ALL>,Home,Search,Music,News,General", String.Join(",", Main.lstCategories.Items.Cast(Of String)()))
        End Using
        Assert.Equal(5, CInt(Category.CAT_DIAG.UBound))
        Assert.Contains("|General|", ReadText(Category.CAT_DIAG.File_01))
    End Sub

    <Fact>
    Public Sub About_ShowsTheVersion()
        StartFresh()
        Dim Title As String = ""
        Using Main As frmMain = OpenMain()
            ' Any form matches, so the About box is caught, its title kept and OK clicked.
            WhenShown(Of Form)(Sub(Box)
                                   Title = Box.Text
                                   Click(Box, "OK")
                               End Sub)
            Main.mnuAbout.PerformClick()
        End Using
        Assert.Equal("About Link Manager XP", Title)
    End Sub

    <Fact>
    Public Sub SharedFolder_ReloadsWhenAnotherCopySavesAndWarnsWhenAFileIsGone()
        ' LoadIt False lets the data location be redirected before anything loads.
        Dim Folder As String = StartFresh(LoadIt:=False)
        Dim Shared_ As String = Path.Combine(Folder, "shared") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(Shared_)
        ' The first LoadProgramData creates the location file. Overwriting it with the shared
        ' folder and loading again points all data files there.
        DefaultMain.LoadProgramData()
        File.WriteAllText(PROGRAM.Flex_DirectoryLoc, "<DIRECTORY>" & Shared_ & "</DIRECTORY>")
        DefaultMain.LoadProgramData()
        DefaultMain.LoadFileLocations()
        DefaultMain.LoadData()
        ' Saving both modules creates the data files in the shared folder, so the refresh has
        ' something to watch.
        Category.SaveData(False)
        Link.SaveData(False)
        Using Main As frmMain = OpenMain()
            Assert.True(Main.tmrRefresh.Enabled)
            ' A tick with nothing changed keeps the timer running.
            Raise(Main, "tmrRefresh_Tick")
            Assert.True(Main.tmrRefresh.Enabled)

            ' Another copy adds a link and saves.
            Link.LNK_DIAG.UBound = 12
            Link.LNKD(12).LinkID = "5" : Link.LNKD(12).Name = "Wiki"
            Link.SaveData(False)
            Link.LNK_DIAG.UBound = 11
            ' The next tick notices the change to the ShareData file and reloads from the data
            ' file.
            File.WriteAllText(Link_Manager_XP.Globals.ShareData.File, "another copy")
            Raise(Main, "tmrRefresh_Tick")
            ' The reload brings memory up to the file's 12 links.
            Assert.Equal(12, CInt(Link.LNK_DIAG.UBound))
            Assert.Equal("Site Total: 12", Main.sbSiteTotal.Text)
            Assert.True(Main.tmrBlack.Enabled)
            ' Black and dark blue alternate: three black ticks with two dark-blue ticks between
            ' them finish the flashing.
            For Flash As Integer = 1 To 3
                Raise(Main, "tmrBlack_Tick")
                If Flash < 3 Then Raise(Main, "tmrDarkBlue_Tick")
            Next
            Assert.True(Main.tmrRefresh.Enabled)
            Raise(Main, "tmrRefresh_Tick")
            ' After the flashing, the next refresh tick finds the black timer stopped.
            Assert.False(Main.tmrBlack.Enabled)

            ' With a data file gone, the tick turns the category label red and stops the refresh.
            File.Delete(Link.LNK_DIAG.File_01)
            Raise(Main, "tmrRefresh_Tick")
            Assert.Equal(Drawing.Color.Red, Main.lblCategory.ForeColor)
            Assert.False(Main.tmrRefresh.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SendOutlookEmail_SendsTheMailWithItsAttachment()
        Dim Folder As String = StartFresh(LoadIt:=False)
        Dim Outbox As String = Path.Combine(Folder, "outbox")
        Dim Attached As String = Path.Combine(Folder, "note.txt")
        File.WriteAllText(Attached, "attached text")
        ' The environment variable names the outbox folder the mail is written to. Finally clears
        ' it so it does not reach later tests.
        Environment.SetEnvironmentVariable("OUTLOOK_STANDIN_OUTBOX", Outbox)
        Try
            CommonTasks.SendOutlookEmail("a@b.com", "Subject", "Body", Attached)
        Finally
            Environment.SetEnvironmentVariable("OUTLOOK_STANDIN_OUTBOX", Nothing)
        End Try
        ' Single requires exactly one text file other than the attachment's copy, and that file is
        ' the mail.
        Dim Mail As String = ReadText(Directory.GetFiles(Outbox, "*.txt").Single(Function(F) Not F.EndsWith("note.txt")))
        Assert.Contains("a@b.com", Mail)
        Assert.Contains("Subject", Mail)
        Assert.Contains("Body", Mail)
        Assert.Contains("note.txt", Mail)
        ' The attachment reaches the outbox with its contents unchanged.
        Assert.Equal("attached text", ReadText(Directory.GetFiles(Outbox, "*note.txt").Single()))
    End Sub

End Class
