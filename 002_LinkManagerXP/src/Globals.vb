''' <summary>
''' Provides shared state and helpers that work over the Category and Link record arrays: random
''' unique ID assignment, ID and name lookups, a monthly usage rollover, and writing Internet
''' shortcut files. Each lookup scans indices 1 to UBound of CATD or LNKD, so it only sees records
''' loaded by LoadData. AnalyzeMonthStats changes LNKD in place and calls Link.SaveData only when at
''' least one record's month was stale. YearMonth supplies the month count those records are
''' compared against.
''' </summary>
Module Globals
    Public LinkID As String
    Public LinkName As String
    Public URL As String
    Public Category As String
    Public FlipMode As String
    Public MinimizeLink As Boolean
    Public PasswordPopup As Boolean
    Public Structure ShareInformationFromIntranet
        Dim TimeStamp As String
        Dim File As String 'Used to share Timestamp with a file
    End Structure
    Public ShareData As ShareInformationFromIntranet
    ''' <summary>
    ''' Draws a number from 1 to 999999 and jumps back to ARN to draw again whenever it equals an
    ''' existing CategoryID among records 1 to UBound. CDbl expects every stored ID to be numeric.
    ''' The Double is returned as its string form.
    ''' </summary>
    Public Function AssignCategoryID() As String
        Dim RanNum As Double
        ARN:
        RanNum = RandomNumber(1, 999999)
        For INDX As Double = 1 To Link_Manager_XP.Category.CAT_DIAG.UBound
            If RanNum = CDbl(Link_Manager_XP.Category.CATD(INDX).CategoryID) Then GoTo ARN
        Next
        Return RanNum
    End Function
    ''' <summary>
    ''' Same retry loop as AssignCategoryID, checked against LinkID values in LNKD.
    ''' </summary>
    Public Function AssignLinkID() As String
        Dim RanNum As Double
        ARN:
        RanNum = RandomNumber(1, 999999)
        For INDX As Double = 1 To Link.LNK_DIAG.UBound
            If RanNum = CDbl(Link.LNKD(INDX).LinkID) Then GoTo ARN
        Next
        Return RanNum
    End Function
    Public Function AnalyzeMonthStats()
        Dim DiffMonth As Double 'Difference between current month and last month load.
        Dim UpdateBlock As Boolean 'Whether something has been updated or not.
        For Index As Double = 1 To Link.LNK_DIAG.UBound
            'If the current month isn't equal to the amount saved in data field then: All monthly data fields need to be cast off into stats
            If Link.LNKD(Index).MonthMemory <> YearMonth() Then
                UpdateBlock = True
                With Link.LNKD(Index)
                    'DiffMonth will equal a value leading to record update
                    DiffMonth = 0
                    ' Worked example: stored MonthMemory 111 and current 113 give DiffMonth 2.
                    ' MonthCountAvg becomes TotalCount / MonthCounter, and then MonthCounter grows
                    ' by 2.
                    If IsNumeric(.MonthMemory) = True Then DiffMonth = CDbl(YearMonth) - CDbl(.MonthMemory)

                    ' Zero or a negative difference, including a non-numeric MonthMemory, restarts
                    ' the statistics at one month with a zero average.
                    If DiffMonth > 0 Then
                        .MonthCountAvg = CDbl(.TotalCount) / CDbl(.MonthCounter)
                        .MonthCounter = CDbl(.MonthCounter) + DiffMonth
                    Else
                        'We don't know the current month or the last month monthly stats were recorded.
                        .MonthCounter = 1
                        .MonthCountAvg = 0
                        If IsNumeric(.TotalCount) = False Then .TotalCount = 0
                    End If
                    .MonthCount = 0

                    .MonthMemory = YearMonth()
                End With
            End If
        Next
        If UpdateBlock = True Then Link.SaveData()
    End Function
    Public Function YearMonth() As String
        ' Counts months from year 1, so consecutive months differ by exactly 1 across year ends.
        ' For example, year 10 month 3 gives 9*12+3 = 111.
        Dim TotalMonths As Double = ((CDbl(SystemYear) - 1) * 12) + CDbl(SystemMonth)
        Return TotalMonths
    End Function

    ''' <summary>
    ''' Returns the first matching record's value. With no match, the function ends without Return
    ''' and yields Nothing.
    ''' </summary>
    Public Function AssignNameToCategoryID(ByVal CatID As String) As String
        For Index As Integer = 1 To Link_Manager_XP.Category.CAT_DIAG.UBound
            If Link_Manager_XP.Category.CATD(Index).CategoryID = CatID Then Return Link_Manager_XP.Category.CATD(Index).Name
        Next Index
    End Function

    Public Function AssignNumberToCategoryID(ByVal CatName As String) As String
        For Index As Integer = 1 To Link_Manager_XP.Category.CAT_DIAG.UBound
            If Link_Manager_XP.Category.CATD(Index).Name = CatName Then Return Link_Manager_XP.Category.CATD(Index).CategoryID
        Next Index
    End Function

    Public Function AssignNameToLinkID(ByVal LinkID As String) As String
        For Index As Double = 1 To Link.LNK_DIAG.UBound
            If LinkID = Link.LNKD(Index).LinkID Then Return Link.LNKD(Index).Name
        Next Index
    End Function

    Public Function AssignNumberToLinkID(ByVal LinkName As String) As String
        For Index As Double = 1 To Link.LNK_DIAG.UBound
            If LinkName = Link.LNKD(Index).Name Then Return Link.LNKD(Index).LinkID
        Next Index
    End Function
    ''' <summary>
    ''' Writes a two-line .url file into the Favorites folder, under a Category subfolder when one
    ''' is given, creating that folder if it is missing.
    ''' </summary>
    Function CreateShortcut(ByVal Title As String, ByVal URL As String, Optional ByVal Category As String = "")
        Dim ShortcutLocation As String
        ShortcutLocation = Environment.GetFolderPath(Environment.SpecialFolder.Favorites)
        ' A character that a file name may not hold, a separator among them, becomes "_".
        For Each C As Char In IO.Path.GetInvalidFileNameChars()
            Title = Replace(Title, C, "_") : Category = Replace(Category, C, "_")
        Next
        If String_IsEmpty(Category) = False Then ShortcutLocation &= "\" & Category & "\"
        If FileExists(ShortcutLocation) = False Then Call CreateDirectory(ShortcutLocation)
        Dim sw As IO.StreamWriter = IO.File.CreateText(ShortcutLocation & "\" & Title & ".url")
        sw.WriteLine("[InternetShortcut]")
        sw.WriteLine("URL=" & URL)
        sw.Close()
    End Function
End Module
