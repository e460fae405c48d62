''' <summary>
''' Ranks the stored sites in the msfLinks grid by one chosen statistic (total count, month count,
''' month average or days since the last visit) in a chosen direction, rebuilding every row each
''' time either choice changes. Two integer fields hold the statistic and direction; each button
''' handler sets one field, marks its own button Standard and its partners Flat, then calls
''' PopulateGrid. Load restores both fields and the column widths from saved settings and draws the
''' grid, and Closing writes them back. Clicking a row builds a tooltip by finding the site whose
''' name matches that row.
''' </summary>
Public Class frmSite_Count

    ''' <summary>
    ''' These values are what CommandBoxSel holds and what gets saved as a setting, so renumbering
    ''' them would make previously saved choices select a different statistic.
    ''' </summary>
    Private Enum CommandBox
        cmdTotalCount = 1
        cmdMonthCount = 2
        cmdMonthAvg = 3
        cmdLastVisit = 4
    End Enum
    ''' <summary>
    ''' Stored in AscendDescendSel and saved as a setting, so the numbers must stay stable.
    ''' </summary>
    Private Enum AscendDescend
        cmdAscend = 1
        cmdDescend = 2
    End Enum

    ''' <summary>
    ''' Column indexes in msfLinks; row 0 is the header row, and data rows start at 1.
    ''' </summary>
    Private Enum Column
        Rank = 0
        SiteName = 1
        Stat = 2
    End Enum

    ''' <summary>
    ''' Holds a CommandBox value and starts at 0, which matches no case, until Load or a button sets
    ''' it.
    ''' </summary>
    Private CommandBoxSel As Integer
    Private AscendDescendSel As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Order Buttons " '=========================================================================

    ''' <summary>
    ''' Every statistic button follows the same pattern: record the choice, show only the active
    ''' button as Standard, then redraw.
    ''' </summary>
    Private Sub cmdTotalCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTotalCount.Click
        CommandBoxSel = CommandBox.cmdTotalCount
        cmdTotalCount.FlatStyle = FlatStyle.Standard
        cmdMonthCount.FlatStyle = FlatStyle.Flat
        cmdMonthAvg.FlatStyle = FlatStyle.Flat
        cmdLastVisit.FlatStyle = FlatStyle.Flat
        PopulateGrid()
    End Sub

    Private Sub cmdMonthCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMonthCount.Click
        CommandBoxSel = CommandBox.cmdMonthCount
        cmdTotalCount.FlatStyle = FlatStyle.Flat
        cmdMonthCount.FlatStyle = FlatStyle.Standard
        cmdMonthAvg.FlatStyle = FlatStyle.Flat
        cmdLastVisit.FlatStyle = FlatStyle.Flat
        PopulateGrid()
    End Sub

    Private Sub cmdMonthAvg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMonthAvg.Click
        CommandBoxSel = CommandBox.cmdMonthAvg
        cmdTotalCount.FlatStyle = FlatStyle.Flat
        cmdMonthCount.FlatStyle = FlatStyle.Flat
        cmdMonthAvg.FlatStyle = FlatStyle.Standard
        cmdLastVisit.FlatStyle = FlatStyle.Flat
        PopulateGrid()
    End Sub

    Private Sub cmdAscend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAscend.Click
        AscendDescendSel = AscendDescend.cmdAscend
        cmdAscend.FlatStyle = FlatStyle.Standard
        cmdDescend.FlatStyle = FlatStyle.Flat
        lblSort.Text = "Ascending"
        PopulateGrid()
    End Sub

    Private Sub cmdDescend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDescend.Click
        AscendDescendSel = AscendDescend.cmdDescend
        cmdAscend.FlatStyle = FlatStyle.Flat
        cmdDescend.FlatStyle = FlatStyle.Standard
        lblSort.Text = "Descending"
        PopulateGrid()
    End Sub

#End Region

#Region " FORM PROPERTIES "

    ''' <summary>
    ''' Writes the current choices so the next Load reopens the form with the same statistic and
    ''' direction.
    ''' </summary>
    Private Sub frmSite_Count_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        CommonTasks.FlexGrid_SaveColumnSize("msfLinksCount", msfLinks, "LinksCount")  'Save the column size

        'Save the form parameters
        SaveSetting("Jalveto", "Link_Manager", "CommandBoxSel", CStr(CommandBoxSel))
        SaveSetting("Jalveto", "Link_Manager", "AscendDescendSel", CStr(AscendDescendSel))

    End Sub

    Private Sub frmSite_Count_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CommonTasks.FlexGrid_LoadColumnSize("msfLinksCount", msfLinks, "LinksCount") 'Load column size

        'Load the form values
        CommandBoxSel = CInt(GetSetting("Jalveto", "Link_Manager", "CommandBoxSel", CStr(CommandBox.cmdTotalCount)))
        ' A saved value that is not numeric makes CInt throw here, while a numeric value outside
        ' the enums passes and simply matches no case below.
        AscendDescendSel = CInt(GetSetting("Jalveto", "Link_Manager", "AscendDescendSel", CStr(AscendDescend.cmdAscend)))

        ' Only the restored choice is set to Standard here; the other buttons keep whatever style
        ' they already had.
        Select Case CommandBoxSel
            Case CommandBox.cmdTotalCount : cmdTotalCount.FlatStyle = FlatStyle.Standard
            Case CommandBox.cmdMonthCount : cmdMonthCount.FlatStyle = FlatStyle.Standard
            Case CommandBox.cmdMonthAvg : cmdMonthAvg.FlatStyle = FlatStyle.Standard
            Case CommandBox.cmdLastVisit : cmdLastVisit.FlatStyle = FlatStyle.Standard
        End Select

        Select Case AscendDescendSel
            Case AscendDescend.cmdAscend
                cmdAscend.FlatStyle = FlatStyle.Standard
                lblSort.Text = "Ascending"
            Case AscendDescend.cmdDescend
                cmdDescend.FlatStyle = FlatStyle.Standard
                lblSort.Text = "Descending"
        End Select

        PopulateGrid()

    End Sub

    ''' <summary>
    ''' The timer switches itself off first, so the full Load routine, including the column sizes
    ''' and settings, runs once for each time it is enabled.
    ''' </summary>
    Private Sub tmrLoad_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrLoad.Tick
        tmrLoad.Enabled = False
        frmSite_Count_Load(sender, e)
    End Sub

#End Region

#Region " LOAD GRID "

    ''' <summary>
    ''' Rebuilds the grid from scratch: one row per link with its name and the selected statistic,
    ''' then a sort on the statistic column, then rank numbers in the order that results.
    ''' </summary>
    Private Function PopulateGrid()

        Dim intDaysAgo As Integer   'Number of days ago last visit

        ' Clearing the text and cutting back to one row leaves only the header, so repeated calls
        ' never stack old rows.
        msfLinks.Clear()    'Clears msfLinks
        msfLinks.Rows = 1   'Sets the number of Rows = 1

        msfLinks.TextMatrix(0, Column.SiteName) = "Name"

        ' Links are read from index 1 up to LNK_DIAG.UBound, so index 0 is never shown.
        For i As Integer = 1 To Link.LNK_DIAG.UBound

            msfLinks.Rows += 1
            msfLinks.TextMatrix(msfLinks.Rows - 1, Column.SiteName) = Link.LNKD(i).Name

            Select Case CommandBoxSel
                '~~~~~~ TOTAL COUNT ~~~~~~
                Case CommandBox.cmdTotalCount
                    msfLinks.TextMatrix(msfLinks.Rows - 1, Column.Stat) = Link.LNKD(i).TotalCount
                    '~~~~~~ MONTH COUNT ~~~~~~
                Case CommandBox.cmdMonthCount
                    msfLinks.TextMatrix(msfLinks.Rows - 1, Column.Stat) = Link.LNKD(i).MonthCount
                    '~~~~~~ MONTH COUNT AVERAGE ~~~~~~
                Case CommandBox.cmdMonthAvg
                    msfLinks.TextMatrix(msfLinks.Rows - 1, Column.Stat) = Format$(CDbl(Link.LNKD(i).MonthCountAvg), "0.00")
                    '~~~~~~ LAST VISIT ~~~~~~
                Case CommandBox.cmdLastVisit

                    intDaysAgo = CommonTasks.DaysApart(Link.LNKD(i).LastVisit, CommonTasks.SystemDate())
                    ' The value -1 (shown as "Never" in the tooltip) drops the row just added. For
                    ' example, if the first link was never visited, Rows goes from 2 back to 1; if
                    ' a later one was never visited with Rows at 5, row 4 is removed. When the
                    ' only data row is the one being dropped, Rows is shrunk instead of calling
                    ' RemoveItem.
                    If intDaysAgo = -1 And msfLinks.Rows = 2 Then
                        msfLinks.Rows = 1
                    ElseIf intDaysAgo = -1 And msfLinks.Rows > 2 Then
                        msfLinks.RemoveItem(msfLinks.Rows - 1)
                    ElseIf intDaysAgo = 0 Then
                        msfLinks.TextMatrix(msfLinks.Rows - 1, Column.Stat) = "Today"
                    Else
                        msfLinks.TextMatrix(msfLinks.Rows - 1, Column.Stat) = CStr(intDaysAgo)
                    End If

            End Select

        Next

        'Sorts the grid
        msfLinks.Col = Column.Stat

        ' The labels are inverted for the count statistics. "Ascending" uses a descending generic
        ' sort, so the highest counts come first, but for last visit it uses a numeric ascending
        ' sort, so the fewest days come first.
        If AscendDescendSel = AscendDescend.cmdAscend Then
            'Ascending Sort
            Select Case CommandBoxSel
                Case CommandBox.cmdTotalCount : msfLinks.Sort = 2  'flexSortGenericDescending
                Case CommandBox.cmdMonthCount : msfLinks.Sort = 2  'flexSortGenericDescending
                Case CommandBox.cmdMonthAvg : msfLinks.Sort = 2  'flexSortGenericDescending
                Case CommandBox.cmdLastVisit : msfLinks.Sort = 3  'flexSortNumericAscending
            End Select
        Else
            'Descending Sort
            Select Case CommandBoxSel
                ' "Descending" mirrors the branch above: counts go lowest first, and last visit
                ' goes most days first.
                Case CommandBox.cmdTotalCount : msfLinks.Sort = 1  'flexSortGenericAscending
                Case CommandBox.cmdMonthCount : msfLinks.Sort = 1  'flexSortGenericAscending
                Case CommandBox.cmdMonthAvg : msfLinks.Sort = 1  'flexSortGenericAscending
                Case CommandBox.cmdLastVisit : msfLinks.Sort = 4  'flexSortNumericDescending
            End Select
        End If

        'Fill column_RANK
        For i As Integer = 1 To msfLinks.Rows - 1
            ' Ranks are assigned after sorting, so rank 1 is always the top row in the chosen
            ' order.
            msfLinks.TextMatrix(i, Column.Rank) = i
        Next

    End Function

#End Region

#Region " TOOLTIP "

    ''' <summary>
    ''' Looks up the clicked row's site by name and shows a multi-line summary of its details as the
    ''' grid's tooltip.
    ''' </summary>
    Private Sub msfLinks_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles msfLinks.ClickEvent

        Dim intDaysAgo As Integer
        Dim strLastVisit As String
        Dim intCategory As Integer
        Dim strToolTip As String

        For i As Integer = 1 To Link.LNK_DIAG.UBound
            ' Matching is by name, so if two links share a name, the first one found supplies the
            ' tooltip.
            If Link.LNKD(i).Name = msfLinks.TextMatrix(msfLinks.RowSel, Column.SiteName) Then

                intDaysAgo = CommonTasks.DaysApart(Link.LNKD(i).LastVisit, CommonTasks.SystemDate())

                ' Beyond 30 days the raw last-visit value is appended. For example, 45 days gives
                ' "Last Visit: 45 days ago (" plus the stored date, while 30 days gives only "Last
                ' Visit: 30 days ago".
                Select Case intDaysAgo
                    Case -1 : strLastVisit = "Last Visit: Never"
                    Case 0 : strLastVisit = "Last Visit: Today"
                    Case 1 : strLastVisit = "Last Visit: 1 day ago"
                    Case 2 To 30 : strLastVisit = "Last Visit: " & intDaysAgo & " days ago"
                    Case Else : strLastVisit = "Last Visit: " & intDaysAgo & " days ago (" & Link.LNKD(i).LastVisit & ")"
                End Select

                ' Exit For leaves intCategory on the matching category index.
                For intCategory = 1 To Category.CAT_DIAG.UBound
                    If Category.CATD(intCategory).CategoryID = Link.LNKD(i).CategoryID Then
                        Exit For
                    End If
                Next

                ' Seven lines are joined with CommonTasks.rsvNL(1) between each pair, and the
                ' month average uses the same two-decimal format as the grid.
                strToolTip = "SiteName: " & Link.LNKD(i).Name & _
                                CommonTasks.rsvNL(1) & "Category: " & Category.CATD(intCategory).Name & _
                                CommonTasks.rsvNL(1) & "URL: " & Link.LNKD(i).URL & _
                                CommonTasks.rsvNL(1) & strLastVisit & _
                                CommonTasks.rsvNL(1) & "Total Count: " & Link.LNKD(i).TotalCount & _
                                CommonTasks.rsvNL(1) & "Month Count: " & Link.LNKD(i).MonthCount & _
                                CommonTasks.rsvNL(1) & "Month Average: " & Format$(CDbl(Link.LNKD(i).MonthCountAvg), "0.00")

                ' One tooltip serves the whole grid, so each click replaces the text from the
                ' previous one.
                ToolTip.SetToolTip(msfLinks, strToolTip)

                ' Stops after the first match so the tooltip is not rebuilt for later links with
                ' the same name.
                Exit For

            End If
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Same pattern as the other statistic buttons, selecting days since the last visit, which also
    ''' removes never-visited links from the grid.
    ''' </summary>
    Private Sub cmdLastVisit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLastVisit.Click
        CommandBoxSel = CommandBox.cmdLastVisit
        cmdTotalCount.FlatStyle = FlatStyle.Flat
        cmdMonthCount.FlatStyle = FlatStyle.Flat
        cmdMonthAvg.FlatStyle = FlatStyle.Flat
        cmdLastVisit.FlatStyle = FlatStyle.Standard
        PopulateGrid()
    End Sub

End Class
