''' <summary>
''' The rules the jobs rest on: date arithmetic, month statistics, the pipe-field parsers, the data file
''' layouts, ID assignment, the address check, the refusals of the dialogs, File > Load's merge rules and
''' the data folder locator.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' Counts whole calendar days with the time of day dropped, so 3/10 10:15 to 3/15 gives 5, not
    ''' the 4 that subtracting full days would give. Month and year lengths are honoured: 1/31/2024
    ''' to 3/1/2024 is 30 in the leap year, and 4/30 to 6/1/2005 is 32. An empty date, a date with
    ''' no year, or an OldDate later than PresentDate gives -1.
    ''' </summary>
    <Theory>
    <InlineData("1/30/2005", "2/3/2005", 4)>
    <InlineData("3/10/2005 10:15:00", "3/15/2005", 5)>
    <InlineData("12/31/2004", "1/1/2005", 1)>
    <InlineData("4/30/2005", "6/1/2005", 32)>
    <InlineData("1/31/2024", "3/1/2024", 30)>
    <InlineData("2/29/2024", "3/1/2024", 1)>
    <InlineData("", "2/3/2005", -1)>
    <InlineData("2/3", "2/3/2005", -1)>
    <InlineData("2/3/2006", "2/3/2005", -1)>
    <InlineData("3/1/2005", "2/3/2005", -1)>
    <InlineData("2/4/2005", "2/3/2005", -1)>
    Public Sub DaysApart_CountsDaysOrGivesMinusOne(ByVal OldDate As String, ByVal PresentDate As String, ByVal Expected As Integer)
        Assert.Equal(Expected, CommonTasks.DaysApart(OldDate, PresentDate))
    End Sub

    <Fact>
    Public Sub AnalyzeMonthStats_RollsOverPastMonthsAndResetsUnknownOnes()
        ' Link 1's MonthMemory lies 2 below the current YearMonth value. Link 2 has no MonthMemory
        ' or TotalCount at all. Link 3 is already on the current month.
        StartFresh()
        Dim ThisMonth As String = Link_Manager_XP.Globals.YearMonth()
        Link.LNK_DIAG.UBound = 3
        With Link.LNKD(1)
            .MonthMemory = CStr(CDbl(ThisMonth) - 2) : .TotalCount = "10" : .MonthCounter = "2" : .MonthCount = "4"
        End With
        With Link.LNKD(2)
            .MonthMemory = "" : .TotalCount = "" : .MonthCounter = "7" : .MonthCount = "4" : .MonthCountAvg = "3"
        End With
        With Link.LNKD(3)
            .MonthMemory = ThisMonth : .TotalCount = "6" : .MonthCounter = "3" : .MonthCount = "2" : .MonthCountAvg = "1.5"
        End With

        Link_Manager_XP.Globals.AnalyzeMonthStats()

        With Link.LNKD(1)
            ' With two months passed, MonthCounter goes from 2 to 4, MonthCount restarts at 0,
            ' MonthMemory moves to the current month and the average comes out as 5.
            Assert.Equal("5|4|0|" & ThisMonth, String.Join("|", .MonthCountAvg, .MonthCounter, .MonthCount, .MonthMemory))
        End With
        With Link.LNKD(2)
            ' A link with no history is reset: the average, MonthCount and TotalCount become 0 and
            ' MonthCounter starts at 1, whatever the old MonthCounter (7) and average (3) held.
            Assert.Equal("0|1|0|0|" & ThisMonth, String.Join("|", .MonthCountAvg, .MonthCounter, .MonthCount, .TotalCount, .MonthMemory))
        End With
        With Link.LNKD(3)
            ' A link already on the current month must be left exactly as it was.
            Assert.Equal("1.5|3|2", String.Join("|", .MonthCountAvg, .MonthCounter, .MonthCount))
        End With
        ' Reloading from the data file must still give the new average of 5.
        Link.LoadData(False)
        Assert.Equal("5", Link.LNKD(1).MonthCountAvg)
    End Sub

    <Fact>
    Public Sub PipeFieldParsers_SplitCountAndConsumeFields()
        ' Fields are numbered from 1. A number past the last field, or a field that is empty,
        ' gives Nothing rather than "".
        Assert.Equal("bc", CommonTasks.Get_Field("a|bc|d", 2))
        Assert.Equal("d", CommonTasks.Get_Field("a|bc|d", 3))
        Assert.Null(CommonTasks.Get_Field("a|bc|d", 4))
        Assert.Null(CommonTasks.Get_Field("a||d", 2))
        ' A trailing separator counts as one more, empty, field, while an empty string has no
        ' fields at all.
        Assert.Equal(3, CommonTasks.Get_FieldCount("a|b|"))
        Assert.Equal(0, CommonTasks.Get_FieldCount(""))

        ' Each call consumes the next field of Sequential_Get_Field_String. An empty field gives
        ' Nothing, and once the last field is reached, further calls keep returning it.
        CommonTasks.Sequential_Get_Field_String = "F1||F3"
        Assert.Equal("F1", CommonTasks.Sequential_Get_Field())
        Assert.Null(CommonTasks.Sequential_Get_Field())
        Assert.Equal("F3", CommonTasks.Sequential_Get_Field())
        Assert.Equal("F3", CommonTasks.Sequential_Get_Field())
        CommonTasks.Sequential_Get_Field_String = ""
        ' An empty string gives Nothing on the first call.
        Assert.Null(CommonTasks.Sequential_Get_Field())
    End Sub

    <Fact>
    Public Sub DataFiles_RecordsSavedAndLoadedBackComeOutTheSame()
        StartFresh()
        Category.CAT_DIAG.UBound = 2
        Category.CATD(1) = New Category.CategoryData With {.CategoryID = "11", .Name = "Work", .FileCreateTime = "1/2/2005 10:00:00"}
        Category.CATD(2) = New Category.CategoryData With {.CategoryID = "12", .Name = "", .FileCreateTime = "1/3/2005"}
        Link.LNK_DIAG.UBound = 2
        Link.LNKD(1) = New Link.LinkData With {.LinkID = "21", .Name = "Wiki", .URL = "http://www.wikipedia.org", .CategoryID = "11",
            .FileCreateTime = "1/2/2005", .LastVisit = "1/4/2005 9:00:00", .TotalCount = "7", .Filler_1 = "f1", .MonthCount = "2",
            .MonthCountAvg = "3.5", .MonthCounter = "2", .Login = "me", .Password = "pw", .Filler_2 = "f2", .MonthMemory = "24061",
            .Filler_3 = "f3", .Filler_4 = "f4", .Filler_5 = "f5"}
        Link.LNKD(2) = New Link.LinkData With {.LinkID = "22", .Name = "Bare", .URL = "http://bare", .CategoryID = "12"}
        ' LinkData and CategoryData are structures, since AssignIDs_SkipTakenIDs sets fields on
        ' bare ReDim'd elements. Clone therefore gives a snapshot that the reload below cannot
        ' overwrite.
        Dim Links() As Link.LinkData = CType(Link.LNKD.Clone(), Link.LinkData())
        Dim Categories() As Category.CategoryData = CType(Category.CATD.Clone(), Category.CategoryData())

        Category.SaveData(False)
        Link.SaveData(False)
        ' These field counts pin the layouts of both data files for the two records written, so
        ' adding or dropping a field in either record fails here.
        Assert.Equal(24, CInt(CommonTasks.Get_FieldCount(ReadText(Category.CAT_DIAG.File_01))))
        Assert.Equal(50, CInt(CommonTasks.Get_FieldCount(ReadText(Link.LNK_DIAG.File_01))))
        Category.LoadData(False)
        Link.LoadData(False)

        Assert.Equal(2, CInt(Category.CAT_DIAG.UBound))
        Assert.Equal(2, CInt(Link.LNK_DIAG.UBound))
        For Index As Integer = 1 To 2
            Assert.Equal(Categories(Index).CategoryID & "|" & Categories(Index).Name & "|" & Categories(Index).FileCreateTime,
                         Category.CATD(Index).CategoryID & "|" & Category.CATD(Index).Name & "|" & Category.CATD(Index).FileCreateTime)
            ' Compares every public field of LinkData, treating Nothing and "" as equal. The bare
            ' second link leaves most fields unset, and a load may read them back as empty
            ' strings.
            For Each Field As Reflection.FieldInfo In GetType(Link.LinkData).GetFields()
                Assert.Equal(If(CStr(Field.GetValue(Links(Index))), ""), If(CStr(Field.GetValue(Link.LNKD(Index))), ""))
            Next
        Next
    End Sub

    <Fact>
    Public Sub AssignIDs_SkipTakenIDs()
        StartFresh(LoadIt:=False)
        ' IDs 1 to 900000 are taken, so nine draws in ten hit one and must be drawn again.
        Const Taken As Integer = 900000
        ReDim Category.CATD(Taken)
        ReDim Link.LNKD(Taken)
        For ID As Integer = 1 To Taken
            Category.CATD(ID).CategoryID = CStr(ID)
            Link.LNKD(ID).LinkID = Category.CATD(ID).CategoryID
        Next
        Category.CAT_DIAG.UBound = Taken
        Link.LNK_DIAG.UBound = Taken

        For Draw As Integer = 1 To 3
            ' IDs are checked as numbers: each must be above every taken ID (900000) and no higher
            ' than 999999.
            Assert.InRange(CDbl(Link_Manager_XP.Globals.AssignCategoryID()), Taken + 1, 999999)
            Assert.InRange(CDbl(Link_Manager_XP.Globals.AssignLinkID()), Taken + 1, 999999)
        Next
        For Draw As Integer = 1 To 200
            ' All 200 draws must stay within 5 to 10.
            Assert.InRange(CommonTasks.RandomNumber(5, 10), 5, 10)
        Next
    End Sub

    ''' <summary>
    ''' Dotted local parts and two- or three-letter endings are accepted. A second @, an empty local
    ''' part, a space, a leading or doubled dot, no dot after the @, and the four-letter ending
    ''' .info are refused.
    ''' </summary>
    <Theory>
    <InlineData("john.doe@mail.example.com", True)>
    <InlineData("me@site.co", True)>
    <InlineData("a@b@c.com", False)>
    <InlineData("@example.com", False)>
    <InlineData("jo hn@example.com", False)>
    <InlineData(".john@example.com", False)>
    <InlineData("john@example", False)>
    <InlineData("john@example.info", False)>
    <InlineData("jo..hn@example.com", False)>
    Public Sub EmailAddress_IsValid_AcceptsOnlyPlainAddresses(ByVal Address As String, ByVal Valid As Boolean)
        Assert.Equal(Valid, CommonTasks.EmailAddress_IsValid(Address))
    End Sub

    <Fact>
    Public Sub SiteDialogs_RefuseBlankAndDuplicateNames()
        StartFresh()
        Using Dialog As New frmSite_Add
            Dialog.Show()
            ' A name of spaces only, an empty URL, and " Google " (an existing name once trimmed)
            ' must each be refused, so the 11 links present stay 11.
            Dialog.txtName.Text = "  " : Dialog.txtURL.Text = "http://x"
            Dialog.cmdAdd.PerformClick()
            Dialog.txtName.Text = "New" : Dialog.txtURL.Text = ""
            Dialog.cmdAdd.PerformClick()
            Answer("OK")
            Dialog.txtName.Text = " Google " : Dialog.txtURL.Text = "http://x"
            Dialog.cmdAdd.PerformClick()
            Assert.Equal(11, CInt(Link.LNK_DIAG.UBound))
        End Using

        ' The edit dialog works on the link whose ID is in Globals.LinkID.
        Link_Manager_XP.Globals.LinkID = Link.LNKD(3).LinkID
        Using Dialog As New frmSite_Edit
            Dialog.Show()
            Dialog.txtName.Text = ""
            Dialog.cmdSave.PerformClick()
            Answer("OK")
            ' Renaming to another link's name is refused and the old name stays. Saving under the
            ' link's own name is no clash, so the URL change below goes through.
            Dialog.txtName.Text = "Yahoo"
            Dialog.cmdSave.PerformClick()
            Assert.Equal("Google", Link.LNKD(3).Name)
            Dialog.txtName.Text = "Google" : Dialog.txtURL.Text = "https://www.google.com"
            Dialog.cmdSave.PerformClick()
            Assert.Equal("https://www.google.com", Link.LNKD(3).URL)
        End Using
    End Sub

    <Fact>
    Public Sub CategoryDialogs_RefuseBlankAndDuplicateNamesAndKeepTheFirstCategory()
        StartFresh()
        Using Dialog As New frmCategory_Add
            Dialog.Show()
            ' Spaces only, and " News " (a name already present once trimmed), are both refused,
            ' so 4 categories remain.
            Dialog.txtAdd.Text = " "
            Dialog.cmdAdd.PerformClick()
            Answer("OK")
            Dialog.txtAdd.Text = " News "
            Dialog.cmdAdd.PerformClick()
        End Using
        Assert.Equal(4, CInt(Category.CAT_DIAG.UBound))

        Using Dialog As New frmCategory_Delete
            Dialog.Show()
            ' Deleting General, the first category, is refused: neither the category nor any of
            ' the 11 links is removed.
            Dialog.lstCategories.SelectedItem = "General"
            Dialog.cmdDelete.PerformClick()
        End Using
        Assert.Equal(4, CInt(Category.CAT_DIAG.UBound))
        Assert.Equal(11, CInt(Link.LNK_DIAG.UBound))
    End Sub

    <Fact>
    Public Sub FileLoad_SkipsDuplicatesRenumbersClashesAndLeavesStatisticsOut()
        Dim Folder As String = StartFresh()
        Dim Source As String = Path.Combine(Folder, "import.lmx")
        Dim TakenLinkID As String = Link.LNKD(1).LinkID
        ' The import holds category records, then the +=+=+=+=+= separator, then link records, all
        ' as pipe fields. General repeats an existing name, and Tools reuses CATD(2)'s ID.
        File.WriteAllText(Source, "1|General|1/2/2005|" & Category.CATD(2).CategoryID & "|Tools|1/2/2005|+=+=+=+=+=|" &
                          "5|Google|http://other|1|1/2/2005|1/3/2005|12|4|3.5|2|||24061|.|" &
                          "6|Search Engine|http://www.google.com|1|1/2/2005|1/3/2005|12|4|3.5|2|||24061|.|" &
                          TakenLinkID & "|Wiki|http://www.wikipedia.org|999|1/2/2005|1/3/2005|12|4|3.5|2|me|pw|24061|.")
        SaveSetting("Jalveto", "Link_Manager", "SaveFileLocation", Source)
        Using Main As New frmMain
            Main.Show()
            Answer("Open")
            Answer("No")
            Answer("No")
            Main.mnuFile_Load.PerformClick()
        End Using

        ' General is skipped, and Tools is added under a fresh ID because its own ID is taken.
        Assert.Equal(5, CInt(Category.CAT_DIAG.UBound))
        Assert.Equal("Tools", Category.CATD(5).Name)
        Assert.NotEqual(Category.CATD(2).CategoryID, Category.CATD(5).CategoryID)
        ' Of the three links only Wiki may be added (11 + 1 = 12); the Google and Search Engine
        ' records must both be skipped as duplicates.
        Assert.Equal(12, CInt(Link.LNK_DIAG.UBound))
        With Link.LNKD(12)
            Assert.Equal("Wiki", .Name)
            Assert.NotEqual(TakenLinkID, .LinkID)
            Assert.Equal(Category.CATD(1).CategoryID, .CategoryID)
            ' Wiki's unknown category 999 becomes the first category. TotalCount, MonthCount and
            ' LastVisit come in blank, while Login, Password and MonthMemory are kept.
            Assert.Equal("|||me|pw|24061", String.Join("|", .TotalCount, .MonthCount, .LastVisit, .Login, .Password, .MonthMemory))
        End With
    End Sub

    <Fact>
    Public Sub DataFolderLocator_ReadsTheFirstDirectoryOrFallsBackWithAWarning()
        Dim Folder As String = StartFresh(LoadIt:=False)
        Dim Chosen As String = Path.Combine(Folder, "chosen") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(Chosen)
        ' Runs once first so that Flex_DirectoryLoc names the locator file before the test writes
        ' it.
        DefaultMain.LoadProgramData()
        ' Only the first DIRECTORY element counts; the text and the second element after it are
        ' ignored.
        File.WriteAllText(PROGRAM.Flex_DirectoryLoc, "<DIRECTORY>" & Chosen & "</DIRECTORY> notes <DIRECTORY>/elsewhere/</DIRECTORY>")
        DefaultMain.LoadProgramData()
        Assert.Equal(Chosen, PROGRAM.Flex_Directory)
        ' A path written without its closing separator gets one.
        File.WriteAllText(PROGRAM.Flex_DirectoryLoc, "<DIRECTORY>" & Path.Combine(Folder, "chosen") & "</DIRECTORY>")
        DefaultMain.LoadProgramData()
        Assert.Equal(Chosen, PROGRAM.Flex_Directory)

        Dim Warning As String = ""
        ' The folder "gone" is never created, so loading must bring up a box titled Data Read
        ' Error! and fall back to PROGRAM.Directory.
        File.WriteAllText(PROGRAM.Flex_DirectoryLoc, "<DIRECTORY>" & Path.Combine(Folder, "gone") & "/</DIRECTORY>")
        ' The handler is registered before the call because the box appears during
        ' LoadProgramData. It records the box's title and clicks OK.
        WhenShown(Of Form)(Sub(Box)
                               Warning = Box.Text
                               Click(Box, "OK")
                           End Sub)
        DefaultMain.LoadProgramData()
        Assert.Equal("Data Read Error!", Warning)
        Assert.Equal(PROGRAM.Directory, PROGRAM.Flex_Directory)
    End Sub

End Class
