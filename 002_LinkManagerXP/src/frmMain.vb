' Runs the main window of a link manager. Categories live in Category.CATD and links in Link.LNKD,
' with real records from index 1 up to each CAT_DIAG/LNK_DIAG.UBound and category slot 0 used as
' the "<ALL>" entry. Picking a category in lstCategories rebuilds the msfLinks grid, and a click
' in the grid's name, go or credential column shows a tooltip, opens a link or reveals its login.
' Add, edit, reassign and delete dialogs exchange the chosen category and link through Globals;
' afterwards the handler rebuilds the grid and reselects the link by name and LinkID. Menu items
' copy links to and from the Windows Favorites folder and a pipe-delimited file, and a polling
' timer reloads the data when a shared timestamp file changes, flashing lblCategory to show it.
Option Explicit On

Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing

Public Class frmMain

    ''' <summary>
    ''' The numeric values are stored as text in Globals.FlipMode and in the saved FlipMode setting,
    ''' and are compared after CDbl. Standard places the category list at the left with the grid to
    ''' its right, and Nonstandard swaps them.
    ''' </summary>
    Private Enum Flip
        Standard = 1
        Nonstandard = 2
    End Enum
    ''' <summary>
    ''' Grid column indexes used with set_TextMatrix, get_TextMatrix and ColSel. Column 0 gets no
    ''' text from this form, so the name, go and credential cells sit in columns 1 to 3.
    ''' </summary>
    Private Enum Column
        SiteName = 1
        GotoSite = 2
        LoginPassword = 3
    End Enum
    ''' <summary>
    ''' Counts the black phases of the lblCategory flash driven by tmrBlack and tmrDarkBlue. It
    ''' returns to 0 after the third, so the next reload flashes the same number of times.
    ''' </summary>
    Private FlashCount As Integer = 0

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Toggles between the two layouts and saves the new mode at once so the next frmMain_Load
    ''' restores it, then moves the four controls. These coordinates must stay equal to those in
    ''' frmMain_Load.
    ''' </summary>
    Private Sub cmdFlip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFlip.Click
        ' FlipMode is a string such as "1", so CDbl turns it into a number before it is compared
        ' with the enum value.
        If CDbl(Globals.FlipMode) = Flip.Standard Then
            Globals.FlipMode = CStr(Flip.Nonstandard)
        Else
            Globals.FlipMode = CStr(Flip.Standard)
        End If
        SaveSetting("Jalveto", "Link_Manager", "FlipMode", Globals.FlipMode)

        If CDbl(Globals.FlipMode) = Flip.Standard Then
            lblLinks.Left = 240 : msfLinks.Left = 232 : lblCategory.Left = 16 : lstCategories.Left = 16
        Else
            lblLinks.Left = 24 : msfLinks.Left = 16 : lblCategory.Left = 432 : lstCategories.Left = 432
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. The stored LastAccessed date is read for the status bar before it is
    ''' overwritten with today, the category list is filled before the saved selection is applied,
    ''' and FlipMode is read before the layout is set. tmrLoad_Tick can also run this handler.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ICategoryCount As Double
        Dim ITotalDays As Integer

        '---------------------------------------------------
        ' Form Setup
        msfLinks.ContextMenu = mnuContext

        '---------------------------------------------------
        ' Set Column Sizes
        Call CommonTasks.FlexGrid_LoadColumnSize("msfLinks", msfLinks, "Links")

        '---------------------------------------------------
        ' Load Last Accessed
        ITotalDays = CommonTasks.DaysApart(GetSetting("Jalveto", "Link_Manager", "LastAccessed", ""), CommonTasks.SystemDate())
        ' DaysApart's result picks the wording: -1 reads as Never, and from 31 days on the stored
        ' date is appended. For example, 45 gives "Last Accessed: 45 days ago (" plus the saved
        ' date text and ")".
        Select Case ITotalDays
            Case -1 : sbLastAccess.Text = "Last Accessed: Never"
            Case 0 : sbLastAccess.Text = "Last Accessed: Today"
            Case 1 : sbLastAccess.Text = "Last Accessed: 1 day ago"
            Case 2 To 30 : sbLastAccess.Text = "Last Accessed: " & ITotalDays & " days ago"
            Case Else : sbLastAccess.Text = "Last Accessed: " & ITotalDays & " days ago (" & GetSetting("Jalveto", "Link_Manager", "LastAccessed", "") & ")"
        End Select
        ' Written only after the status text was built, so this launch shows the previous access
        ' and the next launch sees today's date.
        SaveSetting("Jalveto", "Link_Manager", "LastAccessed", CStr(Date.Today))

        '-------------------------------------
        ' Column Names
        msfLinks.set_TextMatrix(0, Column.SiteName, "Name")

        '-------------------------------------
        ' Status Bar
        sbSiteTotal.Text = "Site Total: " & CStr(Link.LNK_DIAG.UBound)

        ' The loop starts at 0, so "<ALL>" is listed first, while the status bar shows UBound,
        ' which counts only real categories. With UBound 5 the list holds 6 items and the bar
        ' reads "Categories: 5".
        For ICategoryCount = 0 To Category.CAT_DIAG.UBound
            lstCategories.Items.Add(Category.CATD(ICategoryCount).Name)
        Next
        sbCategories.Text = "Categories: " & CStr(Category.CAT_DIAG.UBound)

        '-------------------------------------
        ' lstCategories
        lstCategories.SelectedItem = GetSetting("Jalveto", "Link_Manager", "lstCategories", Category.CATD(0).Name)

        '-------------------------------------
        ' Set Current Month to Memory
        Globals.AnalyzeMonthStats()

        '-------------------------------------
        ' Set Flip Mode
        Globals.FlipMode = GetSetting("Jalveto", "Link_Manager", "FlipMode", CStr(Flip.Standard))

        '-------------------------------------
        ' Set Menu Options
        Globals.MinimizeLink = CBool(GetSetting("Jalveto", "Link_Manager", "MinimizeLink", CStr(True)))
        ' Both menu flags are stored as the text of a Boolean and parsed back with CBool. The
        ' defaults are minimize on and popup off.
        Globals.PasswordPopup = CBool(GetSetting("Jalveto", "Link_Manager", "PasswordPopup", CStr(False)))

        '-------------------------------------
        ' Set Layout

        If CDbl(Globals.FlipMode) = Flip.Standard Then
            ' Same coordinates as in cmdFlip_Click, so a saved mode looks the same whether it was
            ' set at start-up or by the button.
            lblLinks.Left = 240 : msfLinks.Left = 232 : lblCategory.Left = 16 : lstCategories.Left = 16
        Else
            lblLinks.Left = 24 : msfLinks.Left = 16 : lblCategory.Left = 432 : lstCategories.Left = 432
        End If
        ' The menu check marks mirror the Globals flags. Their Click handlers toggle Checked
        ' themselves and write the flag back.
        mnuSites_Minimize.Checked = Globals.MinimizeLink
        mnuSites_Popup.Checked = Globals.PasswordPopup

        ' When PROGRAM.Directory equals Flex_Directory, the load stops here: no share timestamp is
        ' written and tmrRefresh is never enabled.
        If DefaultMain.PROGRAM.Directory = DefaultMain.PROGRAM.Flex_Directory Then
            Exit Sub
        Else
            ' Starting the poll and writing a fresh timestamp go together. tmrRefresh_Tick
            ' compares the share file against Globals.ShareData.TimeStamp, so with this baseline
            ' the first tick finds them equal and reloads nothing until the file changes.
            tmrRefresh.Enabled = True
            Globals.ShareData.TimeStamp = CommonTasks.SystemDate() & " " & CommonTasks.SystemTime()
            CommonTasks.Save_DataTextFile(Globals.ShareData.File, Globals.ShareData.TimeStamp)
        End If

    End Sub

    ''' <summary>
    ''' One-shot timer: it disables itself before calling frmMain_Load, so each enabling runs the
    ''' load a single time.
    ''' </summary>
    Private Sub tmrLoad_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLoad.Tick
        tmrLoad.Enabled = False
        frmMain_Load(sender, e)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the selected category, and the add, edit, reassign, delete and
    ''' file-load handlers also call it to refresh after changing data. Row-based menu items are
    ''' disabled and the credential boxes hidden because no grid row is selected after the rebuild.
    ''' </summary>
    Private Sub lstCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCategories.SelectedIndexChanged
        Dim ILinkSite As Double
        Dim ICat As Double

        '---------------------------------------------------------------------------------------------------
        ' Control Setup

        mnuSites_Delete.Enabled = False
        mnuSites_Edit.Enabled = False
        mnuSites_Reassign.Enabled = False
        txtUsername.Visible = False
        txtPassword.Visible = False

        ' Clear empties the cells, header included, and Rows = 1 keeps only the header row, which
        ' is why the header text is written again.
        msfLinks.Clear()
        msfLinks.Rows = 1
        msfLinks.set_TextMatrix(0, Column.SiteName, "Name")

        '---------------------------------------------------------------------------------------------------
        ' Load Sites of the selected Category

        ' Find the selected Category
        For ICat = 1 To Category.CAT_DIAG.UBound
            ' If no real category matches, as when "<ALL>" is selected, the For loop ends with
            ' ICat one past UBound.
            If Category.CATD(ICat).Name = lstCategories.SelectedItem Then Exit For
        Next ICat

        ' Load Each Site of the selected Category
        For ILinkSite = 1 To Link.LNK_DIAG.UBound
            ' OrElse stops evaluation when "<ALL>" is selected, so CATD(ICat) is read only when a
            ' real category was picked. The "<ALL>" view lists every link from 1 to UBound.
            If ((lstCategories.SelectedItem = Category.CATD(0).Name) OrElse (Link.LNKD(ILinkSite).CategoryID = Category.CATD(ICat).CategoryID)) Then
                ' Each match adds a row and then writes into Rows - 1, the newly added last row.
                msfLinks.Rows += 1

                msfLinks.set_TextMatrix(msfLinks.Rows - 1, Column.SiteName, Link.LNKD(ILinkSite).Name)
                msfLinks.set_TextMatrix(msfLinks.Rows - 1, Column.GotoSite, "<GO>")
                ' "<P>" marks a link that has a login, a password or both. msfLinks_ClickEvent
                ' reveals credentials only for cells holding this exact text.
                If CommonTasks.String_IsEmpty(Link.LNKD(ILinkSite).Login) = False Or CommonTasks.String_IsEmpty(Link.LNKD(ILinkSite).Password) = False Then _
                   msfLinks.set_TextMatrix(msfLinks.Rows - 1, Column.LoginPassword, "<P>")
            End If
        Next ILinkSite

        ' Sort 1 with Col on the name column sorts rows ascending by name. Grid row order
        ' therefore differs from LNKD order, and later handlers locate links by their name text,
        ' not by row index.
        msfLinks.Col = Column.SiteName
        msfLinks.Sort = 1

        ' Save Last Selected Category
        If CommonTasks.String_IsEmpty(CStr(lstCategories.SelectedItem)) = False Then SaveSetting("Jalveto", "Link_Manager", "lstCategories", CStr(lstCategories.SelectedItem))

        '-------------------------------------------------------------------------------------------------
        ' Count Sites
        sbSiteCount.Text = "Site Count: " & CStr(msfLinks.Rows - 1)
    End Sub

    ''' <summary>
    ''' Runs on every close, including the one requested by mnuFile_Delete_Click, saving the column
    ''' widths and then both data sets.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        CommonTasks.FlexGrid_SaveColumnSize("msfLinks", msfLinks, "Links")

        Category.SaveData(False)
        Link.SaveData(False)
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked column. Links are found by comparing LNKD names with the row's
    ''' name cell, so when two links share a name the first in LNKD order is the one shown, opened
    ''' or revealed.
    ''' </summary>
    Private Sub msfLinks_ClickEvent(ByVal sender As Object, ByVal e As EventArgs) Handles msfLinks.ClickEvent
        ' ColSel is captured before AssignSelectionColor runs. That call stretches ColSel to the
        ' last column, so reading it afterwards would make every click look like one on the
        ' credential column.
        Dim IColSel As Integer = msfLinks.ColSel
        Dim ILinkSite As Double                                                                                     ' Loop Diagnostics
        Dim SToolTip As String                                                                                      ' ToolTips

        ' Any click selects a row, so the row-based menu items become usable, and credential boxes
        ' left from an earlier row are hidden.
        mnuSites_Delete.Enabled = True
        mnuSites_Edit.Enabled = True
        mnuSites_Reassign.Enabled = True
        txtUsername.Visible = False
        txtPassword.Visible = False

        ' Month statistics are refreshed before the tooltip reads MonthCount and MonthCountAvg.
        Globals.AnalyzeMonthStats()
        AssignSelectionColor(msfLinks.RowSel)

        If IColSel = Column.SiteName Then                                                                           ' Select Site to view information
            '------------------------------------------------------------------
            ' ToolTips
            Dim DToolTipLink As Integer                                                                         ' Link Index
            ' LastVisit Information
            Dim ILastVisit As Integer, SLastVisit As String                                                     ' Last Visit
            Dim ICategoryAssigned As Integer                                                                    ' AssignedCategory

            ' Linear search: the first name match builds the tooltip and the handler exits.
            For ILinkSite = 1 To Link.LNK_DIAG.UBound

                If Link.LNKD(ILinkSite).Name = msfLinks.get_TextMatrix(msfLinks.RowSel, Column.SiteName) Then
                    ' Glean Link Index
                    DToolTipLink = ILinkSite
                    '--------------------------------------------------------------------------------------
                    ' LastVisit
                    ILastVisit = CommonTasks.DaysApart(Link.LNKD(DToolTipLink).LastVisit, CommonTasks.SystemDate())

                    ' Same day bands as the last-access text in frmMain_Load. For example, 12 days
                    ' reads "Last Visit: 12 days ago", and 40 days adds the stored LastVisit text
                    ' in parentheses.
                    Select Case ILastVisit
                        Case -1 : SLastVisit = "Last Visit: Never"
                        Case 0 : SLastVisit = "Last Visit: Today"
                        Case 1 : SLastVisit = "Last Visit: 1 day ago"
                        Case 2 To 30 : SLastVisit = "Last Visit: " & CStr(ILastVisit) & " days ago"
                        Case Else : SLastVisit = "Last Visit: " & CStr(ILastVisit) & " days ago (" & Link.LNKD(DToolTipLink).LastVisit & ")"
                    End Select

                    ' Glean Category
                    If lstCategories.SelectedItem = Category.CATD(0).Name Then

                        ' The category name is looked up only in the "<ALL>" view, where the grid
                        ' mixes categories; in a single-category view the list already shows it.
                        ' Without an ID match the loop ends one past UBound.
                        For ICategoryAssigned = 1 To Category.CAT_DIAG.UBound
                            If Category.CATD(ICategoryAssigned).CategoryID = Link.LNKD(DToolTipLink).CategoryID Then Exit For
                        Next ICategoryAssigned

                        ' Tooltip lines are joined with rsvNL(1), and the monthly average is shown
                        ' with two decimals, so 2.5 becomes "2.50".
                        SToolTip = "SiteName: " & Link.LNKD(DToolTipLink).Name & CommonTasks.rsvNL(1) & _
                                   "Category: " & Category.CATD(ICategoryAssigned).Name & CommonTasks.rsvNL(1) & _
                                   "URL: " & Link.LNKD(DToolTipLink).URL & CommonTasks.rsvNL(1) & _
                                   SLastVisit & CommonTasks.rsvNL(1) & _
                                   "Total Count: " & Link.LNKD(DToolTipLink).TotalCount & CommonTasks.rsvNL(1) & _
                                   "Month Count: " & Link.LNKD(DToolTipLink).MonthCount & CommonTasks.rsvNL(1) & _
                                   "Month Average: " & Format(CDbl(Link.LNKD(DToolTipLink).MonthCountAvg), "0.00")
                    Else
                        SToolTip = "SiteName: " & Link.LNKD(DToolTipLink).Name & CommonTasks.rsvNL(1) & _
                                   "URL: " & Link.LNKD(DToolTipLink).URL & CommonTasks.rsvNL(1) & _
                                   SLastVisit & CommonTasks.rsvNL(1) & _
                                   "Total Count: " & Link.LNKD(DToolTipLink).TotalCount & CommonTasks.rsvNL(1) & _
                                   "Month Count: " & Link.LNKD(DToolTipLink).MonthCount & CommonTasks.rsvNL(1) & _
                                   "Month Average: " & Format(CDbl(Link.LNKD(DToolTipLink).MonthCountAvg), "0.00")
                    End If

                    ' Records the clicked link's ID in the shared Globals.LinkID.
                    Globals.LinkID = Link.LNKD(DToolTipLink).LinkID

                    ' The tooltip is attached to the whole grid, so it shows the last clicked link
                    ' wherever the pointer rests over the grid.
                    ToolTip.SetToolTip(msfLinks, SToolTip) : Exit Sub

                End If

            Next ILinkSite

        ElseIf IColSel = Column.GotoSite Then                                                                      ' Select Hyper Link
            ' Go column: the visit is counted, and the data is saved around the modal
            ' frmConnecting dialog.
            For ILinkSite = 1 To Link.LNK_DIAG.UBound
                If Link.LNKD(ILinkSite).Name = msfLinks.get_TextMatrix(msfLinks.RowSel, Column.SiteName) Then
                    ' Retrieve URL
                    Globals.URL = Link.LNKD(ILinkSite).URL
                    ' Update Visit Statistics
                    Dim OpenLink As frmConnecting
                    ' LastVisit is stored as date and time text joined by a space, the same form
                    ' FileCreateTime gets elsewhere in this form.
                    Link.LNKD(ILinkSite).LastVisit = CommonTasks.SystemDate() & " " & CommonTasks.SystemTime()
                    ' Counters are kept as strings. A non-numeric value such as an empty string
                    ' restarts at "1"; otherwise "7" becomes "8". MonthCount follows the same rule
                    ' on the next line.
                    If IsNumeric(Link.LNKD(ILinkSite).TotalCount) = False Then Link.LNKD(ILinkSite).TotalCount = "1" Else Link.LNKD(ILinkSite).TotalCount = CStr(CDbl(Link.LNKD(ILinkSite).TotalCount) + 1)
                    If IsNumeric(Link.LNKD(ILinkSite).MonthCount) = False Then Link.LNKD(ILinkSite).MonthCount = "1" Else Link.LNKD(ILinkSite).MonthCount = CStr(CDbl(Link.LNKD(ILinkSite).MonthCount) + 1)

                    ' Retrieve LinkName
                    Globals.LinkName = Link.LNKD(ILinkSite).Name
                    ' Globals.URL and Globals.LinkName are set before the dialog opens. ShowDialog
                    ' blocks until the dialog closes, and the dialog is disposed right after.
                    OpenLink = New frmConnecting
                    OpenLink.ShowDialog()
                    OpenLink.Dispose()

                    ' Saved as soon as the dialog closes, not only in frmMain_Closing, so the new
                    ' LastVisit and counts are written at once.
                    Link.SaveData(False)

                    ' With MinimizeLink off the window stays as it is; otherwise it is minimized
                    ' after the visit.
                    If Globals.MinimizeLink <> True Then Exit Sub

                    ' Hide Window
                    WindowState = FormWindowState.Minimized
                    Exit Sub

                End If
            Next ILinkSite
        ElseIf IColSel = Column.LoginPassword And msfLinks.get_TextMatrix(msfLinks.RowSel, Column.LoginPassword) = "<P>" Then                            ' Select Password
            ' Reached only when the clicked cell holds "<P>", so a click on this column does
            ' nothing for links without credentials.
            For ILinkSite = 1 To Link.LNK_DIAG.UBound
                If Link.LNKD(ILinkSite).Name = msfLinks.get_TextMatrix(msfLinks.RowSel, Column.SiteName) Then

                    ' With PasswordPopup True the credentials open in a dialog; with it False they
                    ' are shown in the inline text boxes.
                    If Globals.PasswordPopup = True Then
                        ' The popup path passes the link through Globals.LinkID before opening the
                        ' modal dialog and leaves the inline boxes hidden.
                        Globals.LinkID = Link.LNKD(ILinkSite).LinkID
                        Dim LoginPassword As frmSite_LoginPassword
                        LoginPassword = New frmSite_LoginPassword
                        LoginPassword.ShowDialog()
                        LoginPassword.Dispose()
                        Exit Sub
                    End If

                    ' Inline mode fills both boxes. They stay visible until one of these hides
                    ' them: another grid click, a category change, a click on lblLinks or
                    ' switching the popup on.
                    txtUsername.Text = Link.LNKD(ILinkSite).Login
                    txtPassword.Text = Link.LNKD(ILinkSite).Password
                    ' Set Visibility
                    txtUsername.Visible = True
                    txtPassword.Visible = True

                    Exit Sub
                End If
            Next ILinkSite
        End If
    End Sub

    ''' <summary>
    ''' Shared by the menu item and the context-menu item. Globals.Category and a LinkID derived
    ''' from the row's name are set before the dialog. Afterwards the grid is rebuilt, since the
    ''' name or category may have changed, and the row matching both name and Globals.LinkID is
    ''' selected again.
    ''' </summary>
    Private Sub mnuSites_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSites_Edit.Click, mnuContext_Edit.Click
        Dim IRowSel As Double
        Dim ILink As Double
        Dim EditSite As frmSite_Edit

        Globals.Category = CStr(lstCategories.SelectedItem)
        Globals.LinkID = Globals.AssignNumberToLinkID(msfLinks.get_TextMatrix(msfLinks.RowSel, Column.SiteName))
        EditSite = New frmSite_Edit
        EditSite.ShowDialog()
        EditSite.Dispose()

        lstCategories_SelectedIndexChanged(sender, e)

        ' Nested search over rows and links. If the edited link is no longer in the shown
        ' category, no row matches and nothing is selected.
        For IRowSel = 1 To msfLinks.Rows - 1
            For ILink = 1 To Link.LNK_DIAG.UBound
                If msfLinks.get_TextMatrix(CInt(IRowSel), Column.SiteName) = Link.LNKD(ILink).Name And Globals.LinkID = Link.LNKD(ILink).LinkID Then
                    AssignSelectionColor(CInt(IRowSel))
                    Exit Sub
                End If
            Next

        Next IRowSel

    End Sub

    ''' <summary>
    ''' Selects the full row RowSel, from column 0 to the last column, by setting the cursor cell
    ''' and then the selection end. RowSel 0, the default, leaves the selection untouched.
    ''' </summary>
    Private Function AssignSelectionColor(Optional ByVal RowSel As Integer = 0, Optional ByVal TextFind As String = "")
        ' Select the whole Row
        If RowSel > 0 Then
            msfLinks.Row = RowSel : msfLinks.Col = 0
            msfLinks.RowSel = RowSel : msfLinks.ColSel = msfLinks.Cols - 1
        End If

    End Function

    ''' <summary>
    ''' Same pattern as editing, but with no link chosen beforehand. The site total is refreshed
    ''' because adding changes UBound, and the row matching Globals.LinkID after the dialog is
    ''' selected.
    ''' </summary>
    Private Sub mnuSites_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSites_Add.Click, mnuContext_Add.Click
        Dim IRowSel As Double
        Dim ILink As Double
        Dim AddSite As frmSite_Add

        Globals.Category = CStr(lstCategories.SelectedItem)
        AddSite = New frmSite_Add
        AddSite.ShowDialog()
        AddSite.Dispose()

        ' Reload List of sites
        lstCategories_SelectedIndexChanged(sender, e)
        sbSiteTotal.Text = "Site Total: " & CStr(Link.LNK_DIAG.UBound)

        For IRowSel = 1 To msfLinks.Rows - 1
            For ILink = 1 To Link.LNK_DIAG.UBound
                If msfLinks.get_TextMatrix(CInt(IRowSel), Column.SiteName) = Link.LNKD(ILink).Name And Globals.LinkID = Link.LNKD(ILink).LinkID Then
                    AssignSelectionColor(CInt(IRowSel))
                    Exit Sub
                End If
            Next
        Next IRowSel
    End Sub

    ''' <summary>
    ''' Works on the first LNKD entry whose name matches the selected row's name cell.
    ''' </summary>
    Private Sub mnuSites_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSites_Delete.Click, mnuContext_Delete.Click
        Dim ISelectLink As Double

        For ISelectLink = 1 To Link.LNK_DIAG.UBound
            If (msfLinks.get_TextMatrix(msfLinks.RowSel, Column.SiteName)) = Link.LNKD(ISelectLink).Name Then
                ' Only Yes deletes the record and rebuilds the grid.
                If MsgBox("Are you sure you would to delete " & Link.LNKD(ISelectLink).Name & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete Link") = MsgBoxResult.Yes Then Link.DeleteRecord(ISelectLink) : lstCategories_SelectedIndexChanged(sender, e)
                ' The total is refreshed whichever way the prompt was answered; after No it shows
                ' the same value as before.
                sbSiteTotal.Text = "Site Total: " & CStr(Link.LNK_DIAG.UBound)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' After the dialog the list is rebuilt from slot 0, so "&lt;ALL&gt;" stays first and the
    ''' status bar shows the count of real categories.
    ''' </summary>
    Private Sub mnuCategory_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCategory_Add.Click
        Dim ICategoryCount As Double
        Dim AddCategory As frmCategory_Add

        AddCategory = New frmCategory_Add
        AddCategory.ShowDialog()
        AddCategory.Dispose()

        lstCategories.Items.Clear()
        For ICategoryCount = 0 To Category.CAT_DIAG.UBound
            lstCategories.Items.Add(Category.CATD(ICategoryCount).Name)
        Next ICategoryCount
        sbCategories.Text = "Categories: " & CStr(Category.CAT_DIAG.UBound)
    End Sub

    ''' <summary>
    ''' Same refresh as mnuCategory_Add_Click: the list and the count are rebuilt from Category
    ''' after the dialog, whatever it changed.
    ''' </summary>
    Private Sub mnuCategory_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCategory_Delete.Click
        Dim ICategoryCount As Double
        Dim DeleteCategory As frmCategory_Delete

        DeleteCategory = New frmCategory_Delete
        DeleteCategory.ShowDialog()
        DeleteCategory.Dispose()

        lstCategories.Items.Clear()
        For ICategoryCount = 0 To Category.CAT_DIAG.UBound
            lstCategories.Items.Add(Category.CATD(ICategoryCount).Name)
        Next ICategoryCount

        sbCategories.Text = "Categories: " & CStr(Category.CAT_DIAG.UBound)
    End Sub

    ''' <summary>
    ''' Same flow as mnuSites_Edit_Click. If the link moved out of the shown category no row matches
    ''' and nothing is reselected; in the "&lt;ALL&gt;" view it is found again.
    ''' </summary>
    Private Sub mnuSites_Reassign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSites_Reassign.Click, mnuContext_Reassign.Click
        Dim IRowSel As Double
        Dim ILink As Double
        Dim ReassignSite As frmSite_Reassign

        Globals.Category = CStr(lstCategories.SelectedItem)
        Globals.LinkID = Globals.AssignNumberToLinkID(msfLinks.get_TextMatrix(msfLinks.RowSel, Column.SiteName))

        ReassignSite = New frmSite_Reassign
        ReassignSite.ShowDialog()
        ReassignSite.Dispose()

        ' Reload List of sites
        lstCategories_SelectedIndexChanged(sender, e)

        For IRowSel = 1 To msfLinks.Rows - 1
            For ILink = 1 To Link.LNK_DIAG.UBound
                If msfLinks.get_TextMatrix(CInt(IRowSel), Column.SiteName) = Link.LNKD(ILink).Name And Globals.LinkID = Link.LNKD(ILink).LinkID Then
                    AssignSelectionColor(CInt(IRowSel))
                    Exit Sub
                End If
            Next
        Next IRowSel

    End Sub

    ''' <summary>
    ''' Writes the links into the Favorites folder as shortcuts, replacing its contents: every file
    ''' and subdirectory there is deleted first, including ones this program did not write. Links in
    ''' "General" get an empty folder argument and all others their category name, which matches how
    ''' mnuDownload_Click files root shortcuts under "General".
    ''' </summary>
    Private Sub mnuUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpload.Click
        Dim SFile As String
        Dim ICategoryCount As Integer, ISiteCount As Double
        Dim Folder As String, SFolders() As String, SFileDirectory() As String

        ' On Error Resume Next lets a failed delete or shortcut write pass; the last failure is
        ' reported once the upload has run.
        On Error Resume Next ' Recover Error

        ' Empty Favorites Folder
        Folder = Environment.GetFolderPath(Environment.SpecialFolder.Favorites)

        ' Clearing first keeps removed or renamed links from staying behind as old shortcuts.
        CommonTasks.DeleteFilesInDirectory(Folder)
        SFolders = CommonTasks.GetSubDirectories(Folder)
        For Each SFile In SFolders
            CommonTasks.DeleteDirectory(SFile)
        Next

        ReDim SFileDirectory(Category.CAT_DIAG.UBound)
        ' Links are written category by category, so a link whose CategoryID matches no category
        ' is not written.
        For ICategoryCount = 1 To Category.CAT_DIAG.UBound
            For ISiteCount = 1 To Link.LNK_DIAG.UBound
                If Link.LNKD(ISiteCount).CategoryID = Category.CATD(ICategoryCount).CategoryID Then
                    If Category.CATD(ICategoryCount).Name = "General" Then _
                       Globals.CreateShortcut(Link.LNKD(ISiteCount).Name, Link.LNKD(ISiteCount).URL, "") _
                    Else Globals.CreateShortcut(Link.LNKD(ISiteCount).Name, Link.LNKD(ISiteCount).URL, Category.CATD(ICategoryCount).Name)
                End If
            Next ISiteCount

        Next ICategoryCount

        If Err.Number <> 0 Then MsgBox("Not every favorite could be written!" & CommonTasks.rsvNL(2) & Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Upload")
    End Sub

    ''' <summary>
    ''' Imports .url shortcuts from Favorites. Root files go into a "General" category, created when
    ''' missing, and each subfolder matches or becomes a category by name. A shortcut is skipped
    ''' when a link with the same name or URL already exists, so rerunning the import on unchanged
    ''' favorites adds nothing. Both data sets are saved at the end.
    ''' </summary>
    Private Sub mnuDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDownload.Click
        ' Empty unless read, so a Favorites folder that cannot be read adds no category without a name.
        Dim SFolders() As String = {}, SFolder As String, SCategoryFolder As String
        Dim SFileEntries() As String, SFile As String
        Dim Folder As String
        Dim SLinkName As String, SLinkURL As String, SCurrentFile As String
        Dim ICount As Integer                                                       ' Counting index for loops
        Dim IPosition As Integer
        Dim ILink As Double, ILinkIndex As Integer
        Dim ItsGeneral As Boolean
        Dim BHeaderFound As Boolean, BDetected As Boolean
        Dim BCategoryFound As Boolean, BNewLink As Boolean
        Dim DeleteLinksAnswer As MsgBoxResult

        On Error Resume Next ' Recover Error

        ' The current selection text is kept in Globals.Category and written back to the list
        ' after it is rebuilt.
        DeleteLinksAnswer = MsgBox("Would you like to delete your current Link Manager hyperlinks?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete Current Links?")
        Globals.Category = lstCategories.Text

        ' Yes discards all categories and links. ReDim without Preserve empties the arrays,
        ' and they are resized to the old count plus 9999 slots. Index 0 is then restored as
        ' "<ALL>".
        If DeleteLinksAnswer = MsgBoxResult.Yes Then
            ' Reset Link Diagnostics and Variables
            ReDim Category.CATD(CInt(Category.CAT_DIAG.UBound) + 9999)
            Category.CAT_DIAG.UBound = 0
            Category.CATD(0).Name = "<ALL>"

            ReDim Link.LNKD(CInt(Link.LNK_DIAG.UBound) + 9999)
            Link.LNK_DIAG.UBound = 0
        End If

        ' Add General Category into memory
        For ICount = 1 To Category.CAT_DIAG.UBound
            ' In a one-line If, every statement after Then runs only on a match. CAT_DIAG.Index
            ' then names the category that root shortcuts are filed under.
            If Category.CATD(ICount).Name = "General" Then ItsGeneral = True : Category.CAT_DIAG.Index = ICount : Exit For
        Next
        ' No "General" exists yet, which is always so after the wipe, so one is appended with a
        ' new ID and becomes the target.
        If ItsGeneral = False Then
            Category.CAT_DIAG.UBound += 1
            Category.CAT_DIAG.Index = Category.CAT_DIAG.UBound
            Category.CATD(Category.CAT_DIAG.Index).CategoryID = Globals.AssignCategoryID()
            Category.CATD(Category.CAT_DIAG.Index).Name = "General"
        End If

        ' Load shortcuts in the root of the Favorites folder
        Folder = Environment.GetFolderPath(Environment.SpecialFolder.Favorites)
        ' Only files lying directly in the Favorites root are read here; subfolders follow in the
        ' second loop.
        SFileEntries = CommonTasks.GetFileEntries(Folder)
        For Each SFile In SFileEntries
            ' Files whose name ends in "URL" in any letter case are read, so "News.url" qualifies.
            If UCase(Strings.Right(SFile, 3)) = "URL" Then
                ' Separate Root URL Name from Link Manager Hyperlink file
                For ICount = 1 To Len(SFile)
                    ' Walks back from the end to the last backslash, then drops the 4-character
                    ' extension. For "C:\Fav\News.url" (15 characters) the backslash is found at
                    ' position 7 when ICount is 8, giving "News.url" and then "News".
                    IPosition = Len(SFile) - ICount
                    If Mid(SFile, IPosition, 1) = "\" Then SLinkName = Mid(SFile, IPosition + 1) : SLinkName = Mid(SLinkName, 1, Len(SLinkName) - 4) : Exit For
                Next

                ' Load Hyperlink URL from link file
                BHeaderFound = False : BDetected = False
                ' The URL is the text after the first "URL=" that follows an "[InternetShortcut]"
                ' header, up to the next CRLF. Lines before the header are ignored.
                SCurrentFile = CStr(CommonTasks.Read_DataTextFile(SFile))
                SLinkURL = ""
                For ICount = 1 To Len(SCurrentFile)
                    If Mid(SCurrentFile, ICount, Len("[InternetShortcut]")) = "[InternetShortcut]" Then BHeaderFound = True
                    ' Copying stops at the first CRLF. If the file ends without one, the text runs
                    ' to the end and is trimmed when stored.
                    If BDetected = True Then If Mid(SCurrentFile, ICount, 2) = vbCrLf Then SLinkURL = Trim(SLinkURL) : Exit For Else SLinkURL = SLinkURL & Mid(SCurrentFile, ICount, 1)
                    ' On a match ICount jumps by 3 and Next adds 1, so scanning resumes at the
                    ' character after "=" and the check above starts copying from there.
                    If BHeaderFound = True And BDetected = False Then If Mid(SCurrentFile, ICount, 4) = "URL=" Then BDetected = True : ICount = ICount + 3
                Next ICount

                ' See if Link is stored in memory
                BNewLink = True
                ' Compared against every link in memory, including ones added earlier in this same
                ' import.
                For ILink = 1 To Link.LNK_DIAG.UBound
                    If Link.LNKD(ILink).Name = SLinkName Or Link.LNKD(ILink).URL = SLinkURL Then BNewLink = False : Exit For
                Next ILink

                ' Save Link to memory
                If BNewLink = True Then
                    ' New links take the category at CAT_DIAG.Index ("General" for root files), a
                    ' fresh LinkID and a creation time of now.
                    Link.LNK_DIAG.UBound += 1
                    ILinkIndex = CInt(Link.LNK_DIAG.UBound)
                    Link.LNKD(ILinkIndex).CategoryID = Category.CATD(Category.CAT_DIAG.Index).CategoryID
                    Link.LNKD(ILinkIndex).LinkID = Globals.AssignLinkID()
                    Link.LNKD(ILinkIndex).Name = Trim(SLinkName)
                    Link.LNKD(ILinkIndex).URL = Trim(SLinkURL)
                    Link.LNKD(ILinkIndex).FileCreateTime = CommonTasks.SystemDate() & " " & CommonTasks.SystemTime()
                End If
            End If
        Next


        ' Load shortcuts in subfolders of the Favorites folder
        SFolders = CommonTasks.GetSubDirectories(Folder)
        ' Each subfolder path returned for the Favorites folder is handled as one category.
        For Each SFolder In SFolders

            ' Store the Category Folder path
            SCategoryFolder = SFolder
            ' Same backslash walk as for file names. The short folder name replaces SFolder, while
            ' SCategoryFolder keeps the full path for reading the folder's files.
            For ICount = 1 To Len(SFolder)
                IPosition = Len(SFolder) - ICount
                If Mid(SFolder, IPosition, 1) = "\" Then SFolder = Mid(SFolder, IPosition + 1) : Exit For
            Next

            ' See if Category is stored in memory
            BCategoryFound = False
            ' Categories are matched by name only. After a match or an append, CAT_DIAG.Index
            ' points at the category so the folder's shortcuts are filed there.
            For ICount = 1 To Category.CAT_DIAG.UBound
                If Category.CATD(ICount).Name = SFolder Then BCategoryFound = True : Category.CAT_DIAG.Index = ICount : Exit For
            Next ICount

            If BCategoryFound = False Then
                Category.CAT_DIAG.UBound += 1
                Category.CAT_DIAG.Index = Category.CAT_DIAG.UBound
                Category.CATD(Category.CAT_DIAG.Index).CategoryID = Globals.AssignCategoryID()
                Category.CATD(Category.CAT_DIAG.Index).Name = SFolder
            End If

            ' Load Hyperlink shortcuts in these subfolders
            SFileEntries = CommonTasks.GetFileEntries(SCategoryFolder)
            ' Cleared before each folder's files, so values from the previous folder do not carry
            ' over.
            SFile = "" : SLinkName = "" : SLinkURL = ""
            For Each SFile In SFileEntries
                If UCase(Strings.Right(SFile, 3)) = "URL" Then
                    ' Separate Root URL Name from Link Manager Hyperlink file

                    For ICount = 1 To Len(SFile)
                        IPosition = Len(SFile) - ICount
                        If Mid(SFile, IPosition, 1) = "\" Then SLinkName = Mid(SFile, IPosition + 1) : SLinkName = Mid(SLinkName, 1, Len(SLinkName) - 4) : Exit For
                    Next

                    ' Load Hyperlink URL from link file
                    BHeaderFound = False : BDetected = False
                    ' Same header-and-URL= parse as in the root loop.
                    SCurrentFile = CStr(CommonTasks.Read_DataTextFile(SFile))
                    SLinkURL = ""
                    For ICount = 1 To Len(SCurrentFile)
                        If Mid(SCurrentFile, ICount, Len("[InternetShortcut]")) = "[InternetShortcut]" Then BHeaderFound = True
                        If BDetected = True Then If Mid(SCurrentFile, ICount, 2) = vbCrLf Then SLinkURL = Trim(SLinkURL) : Exit For Else SLinkURL = SLinkURL & Mid(SCurrentFile, ICount, 1)
                        If BHeaderFound = True And BDetected = False Then If Mid(SCurrentFile, ICount, 4) = "URL=" Then BDetected = True : ICount = ICount + 3
                    Next ICount

                    ' See if Link is stored in memory
                    BNewLink = True
                    ' Same duplicate rule as for root shortcuts: a shared name or a shared URL
                    ' skips the file.
                    For ILink = 1 To Link.LNK_DIAG.UBound
                        If Link.LNKD(ILink).Name = SLinkName Or Link.LNKD(ILink).URL = SLinkURL Then BNewLink = False : Exit For
                    Next ILink

                    ' Save Link to memory
                    If BNewLink = True Then
                        Link.LNK_DIAG.UBound += 1
                        ILinkIndex = CInt(Link.LNK_DIAG.UBound)
                        Link.LNKD(ILinkIndex).CategoryID = Category.CATD(Category.CAT_DIAG.Index).CategoryID
                        Link.LNKD(ILinkIndex).LinkID = Globals.AssignLinkID()
                        Link.LNKD(ILinkIndex).Name = Trim(SLinkName)
                        Link.LNKD(ILinkIndex).URL = Trim(SLinkURL)
                        Link.LNKD(ILinkIndex).FileCreateTime = CommonTasks.SystemDate() & " " & CommonTasks.SystemTime()
                    End If
                End If
            Next
        Next

        ' Current Listing
        lstCategories.Items.Clear()
        ' The list is rebuilt from slot 0 and includes any categories the import added.
        For ICount = 0 To Category.CAT_DIAG.UBound
            lstCategories.Items.Add(Category.CATD(ICount).Name)
        Next ICount

        ' Preserve the last known category
        lstCategories.Text = Globals.Category

        ' Save Data
        Link.SaveData(False)
        ' Links are saved before categories here, the reverse of the order in frmMain_Closing.
        Category.SaveData(False)
    End Sub

    Private Sub mnuFile_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Delete.Click
        ' After Yes both counts are zeroed and the data files deleted. Closing runs
        ' frmMain_Closing, which saves with those zero counts.
        If MsgBox("Are you sure you would like to delete all your categories and links?" & CommonTasks.rsvNL(1) & "Doing so will restore only default categories and links.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete") = MsgBoxResult.No Then Exit Sub

        ' Remove Diagnostics
        Link.LNK_DIAG.UBound = 0
        Category.CAT_DIAG.UBound = 0
        ' While the files are gone, a tmrRefresh_Tick firing before the window closes turns
        ' lblCategory red and stops polling.
        CommonTasks.DeleteFile(Link.LNK_DIAG.File_01)
        CommonTasks.DeleteFile(Category.CAT_DIAG.File_01)

        ' Shutdown Required
        MsgBox("Link Manager must shut down to save changes!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Shutdown")
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes all data to a chosen file as one text: each category as ID, name and creation time,
    ''' then the field "+=+=+=+=+=", then each link as 13 values followed by ".", all separated by
    ''' "|". With one category and two links the text runs ID|name|time|+=+=+=+=+=|, then link one's
    ''' 13 fields, ".|", link two's 13 fields and a final ".". Each link therefore spans 14 fields,
    ''' as mnuFile_Load_Click expects.
    ''' </summary>
    Private Sub mnuFile_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Save.Click
        Dim F As Integer, SData As String

        For F = 1 To Category.CAT_DIAG.UBound
            SData = SData & Category.CATD(F).CategoryID & "|"
            SData = SData & Category.CATD(F).Name & "|"
            SData = SData & Category.CATD(F).FileCreateTime & "|"
        Next F
        SData = SData & "+=+=+=+=+=" & "|"

        For F = 1 To Link.LNK_DIAG.UBound
            SData = SData & Link.LNKD(F).LinkID & "|"
            SData = SData & Link.LNKD(F).Name & "|"
            SData = SData & Link.LNKD(F).URL & "|"
            SData = SData & Link.LNKD(F).CategoryID & "|"
            SData = SData & Link.LNKD(F).FileCreateTime & "|"
            SData = SData & Link.LNKD(F).LastVisit & "|"
            SData = SData & Link.LNKD(F).TotalCount & "|"
            SData = SData & Link.LNKD(F).MonthCount & "|"
            SData = SData & Link.LNKD(F).MonthCountAvg & "|"
            SData = SData & Link.LNKD(F).MonthCounter & "|"
            SData = SData & Link.LNKD(F).Login & "|"
            SData = SData & Link.LNKD(F).Password & "|"
            SData = SData & Link.LNKD(F).MonthMemory & "|"
            SData = SData & "."

            ' The pipe after "." is left off for the last link, so the text ends with "." rather
            ' than an empty field.
            If F < Link.LNK_DIAG.UBound Then SData = SData & "|"
        Next


        ' The dialog opens at the last saved location. The text is built before the dialog, so
        ' Cancel simply discards it, and the location is remembered only after the write call
        ' returns.
        SaveFileDialog.FileName = GetSetting("Jalveto", "Link_Manager", "SaveFileLocation", "")
        If SaveFileDialog.ShowDialog() = DialogResult.Cancel Then Exit Sub
        If CommonTasks.String_IsEmpty(SaveFileDialog.FileName) = True Then Exit Sub
        CommonTasks.Save_DataTextFile(SaveFileDialog.FileName, SData)
        SaveSetting("Jalveto", "Link_Manager", "SaveFileLocation", SaveFileDialog.FileName)

        MsgBox("Link Manager file was saved!", MsgBoxStyle.Exclamation, "Saved")
    End Sub

    ''' <summary>
    ''' Reads a file in the mnuFile_Save_Click format and merges it into memory field by field:
    ''' category triples until the separator, then link groups of 14 fields.
    ''' </summary>
    Private Sub mnuFile_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Load.Click
        Dim A As Double, SData As String, ILoadLink As Double                             ' Variables for loading data
        Dim HaveFieldCount As Double
        Dim ICat As Integer, ILink As Integer
        Dim INewIndex As Integer
        Dim SLink_URL As String, SLink_Login As String, SLink_Password As String
        Dim SLink_Visit As String, SLink_Total As String
        Dim SLink_CategoryID As String, SLink_LinkID As String, SLink_Count As String, SLink_CountAv As String, SLink_CountTimer As String
        Dim SLink_MonthMemory As String
        Dim SLink_CategoryName As String, SLink_Date As String
        Dim BIncludeStatistics As Boolean
        Dim BCategoryIDResult As Boolean, BCategoryBack As Boolean, BCategoryResult As Boolean
        Dim BLinkIDResult As Boolean, BLinkResult As Boolean, BURLResult As Boolean, BLinkIDBack As Boolean
        Dim DataHolder() As String

        OpenFileDialog.FileName = GetSetting("Jalveto", "Link_Manager", "SaveFileLocation", "")
        If OpenFileDialog.ShowDialog() = DialogResult.Cancel Then Exit Sub

        If CommonTasks.String_IsEmpty(OpenFileDialog.FileName) = True Then Exit Sub

        SData = CStr(CommonTasks.Read_DataTextFile(OpenFileDialog.FileName))
        ' The field count comes from the whole text, and DataHolder is sized to it so that index A
        ' can run from 1 to the count.
        HaveFieldCount = CommonTasks.Get_FieldCount(SData)
        ReDim DataHolder(HaveFieldCount)

        ' Yes replaces both arrays with 10000 empty slots. Index 0 is the "<ALL>" entry and
        ' real records start at 1.
        If MsgBox("Would you like to clear your existing categories and links?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Erase Existing Data?") = MsgBoxResult.Yes Then
            ReDim Category.CATD(9999)
            Category.CATD(0).Name = "<ALL>"
            Category.CAT_DIAG.LBound = 1
            Category.CAT_DIAG.UBound = 0
            ReDim Link.LNKD(9999)
            Link.LNK_DIAG.LBound = 1
            Link.LNK_DIAG.UBound = 0
        End If

        ' Answering No imports the links without their visit statistics.
        BIncludeStatistics = True
        If MsgBox("Would you like to include pre-existing statistics from your uploading categories and links?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Erase Existing Data?") = MsgBoxResult.No Then BIncludeStatistics = False

        ' The text is handed to CommonTasks once. The loop then calls Sequential_Get_Field once
        ' per field number A and treats the results as consecutive fields.
        CommonTasks.Sequential_Get_Field_String = SData

        For A = 1 To HaveFieldCount
            DataHolder(A) = CommonTasks.Sequential_Get_Field()

            ' The first field switches category mode on. The separator field switches to link mode
            ' and jumps to Next_, so it is never counted as data. In this one-line Else If, all
            ' the colon-joined statements depend on the separator test.
            If A = 1 Then BCategoryIDResult = True Else If DataHolder(A) = "+=+=+=+=+=" Then BCategoryIDResult = False : BLinkIDResult = True : GoTo Next_
            If BCategoryIDResult = True Then
                ' ILoadLink counts positions within a category triple. After the third field it
                ' returns to 0 and the triple is applied, so ILoadLink is 0 again when the
                ' separator arrives.
                ILoadLink += 1
                Select Case ILoadLink
                    Case 1
                        SLink_CategoryID = DataHolder(A)
                    Case 2
                        SLink_CategoryName = DataHolder(A)
                    Case 3
                        SLink_Date = DataHolder(A)
                        ILoadLink = 0
                End Select

                If ILoadLink = 0 Then
                    BCategoryBack = False
                    BLinkIDBack = False

                    ' A category whose name already exists is skipped entirely. If only its ID is
                    ' taken by another category, it is added under a fresh ID: "News" with ID 7,
                    ' while "Work" holds 7, is added as "News" with a new ID.
                    For ICat = 1 To Category.CAT_DIAG.UBound
                        If Category.CATD(ICat).Name = SLink_CategoryName Then BCategoryBack = True : Exit For
                        If Category.CATD(ICat).CategoryID = SLink_CategoryID Then BLinkIDBack = True
                    Next ICat

                    If BCategoryBack = False Then
                        Category.CAT_DIAG.UBound += 1
                        INewIndex = CInt(Category.CAT_DIAG.UBound)
                        Category.CATD(INewIndex).Name = SLink_CategoryName
                        Category.CATD(INewIndex).FileCreateTime = SLink_Date

                        ' See if CategoryID was found in memory
                        If BLinkIDBack = True Then
                            Category.CATD(INewIndex).CategoryID = Globals.AssignCategoryID()
                        Else
                            Category.CATD(INewIndex).CategoryID = SLink_CategoryID
                        End If
                    End If
                    SLink_CategoryID = ""
                    SLink_CategoryName = ""
                    SLink_Date = ""
                End If
            End If

            If BLinkIDResult = True Then
                ' Positions follow the save order: ID, name, URL, CategoryID, creation time, last
                ' visit, total, month count, month average, month counter, login, password and
                ' month memory. Position 14 is the "." field, which applies the group.
                ILoadLink += 1
                Select Case ILoadLink
                    Case 1
                        SLink_LinkID = DataHolder(A)
                    Case 2
                        ' Position 2 is the link's name. It is kept in SLink_CategoryName and
                        ' later written to LNKD.Name.
                        SLink_CategoryName = DataHolder(A)
                    Case 3
                        SLink_URL = DataHolder(A)
                    Case 4
                        SLink_CategoryID = DataHolder(A)
                    Case 5
                        SLink_Date = DataHolder(A)
                    Case 6
                        SLink_Visit = DataHolder(A)
                    Case 7
                        SLink_Total = DataHolder(A)
                    Case 8
                        SLink_Count = DataHolder(A)
                    Case 9
                        SLink_CountAv = DataHolder(A)
                    Case 10
                        SLink_CountTimer = DataHolder(A)
                    Case 11
                        SLink_Login = DataHolder(A)
                    Case 12
                        SLink_Password = DataHolder(A)
                    Case 13
                        SLink_MonthMemory = DataHolder(A)
                    Case 14
                        ILoadLink = 0
                End Select

                If ILoadLink = 0 Then
                    BLinkResult = False
                    BURLResult = False
                    BLinkIDBack = False
                    BCategoryResult = False

                    ' A link is skipped when its name or URL already exists. A LinkID clash alone
                    ' only gives the new link a fresh ID.
                    For ILink = 1 To Link.LNK_DIAG.UBound
                        If Link.LNKD(ILink).Name = SLink_CategoryName Then BLinkResult = True : Exit For
                        If Link.LNKD(ILink).URL = SLink_URL Then BURLResult = True : Exit For
                        If Link.LNKD(ILink).LinkID = SLink_LinkID Then BLinkIDBack = True
                    Next ILink

                    If BLinkResult = False And BURLResult = False Then
                        Link.LNK_DIAG.UBound += 1
                        INewIndex = CInt(Link.LNK_DIAG.UBound)

                        ' See if LinkID was found in memory
                        If BLinkIDBack = True Then
                            Link.LNKD(INewIndex).LinkID = Globals.AssignLinkID()
                        Else
                            Link.LNKD(INewIndex).LinkID = SLink_LinkID
                        End If

                        Link.LNKD(INewIndex).Name = SLink_CategoryName
                        Link.LNKD(INewIndex).URL = SLink_URL

                        ' Category ID
                        For ICat = 1 To Category.CAT_DIAG.UBound
                            ' The imported CategoryID is kept when a category with that ID is now
                            ' in memory; otherwise the search below files the link under
                            ' "General".
                            If Category.CATD(ICat).CategoryID = SLink_CategoryID Then BCategoryResult = True : Link.LNKD(INewIndex).CategoryID = SLink_CategoryID : Exit For
                        Next ICat

                        ' Sets General Category as default
                        If BCategoryResult = False Then
                            For ICat = 1 To Category.CAT_DIAG.UBound
                                If Category.CATD(ICat).Name = "General" Then Link.LNKD(INewIndex).CategoryID = Category.CATD(ICat).CategoryID : Exit For
                            Next ICat
                        End If
                        Link.LNKD(INewIndex).FileCreateTime = SLink_Date
                        If BIncludeStatistics = True Then
                            ' Statistics
                            Link.LNKD(INewIndex).LastVisit = SLink_Visit
                            Link.LNKD(INewIndex).TotalCount = SLink_Total
                            Link.LNKD(INewIndex).MonthCount = SLink_Count
                            Link.LNKD(INewIndex).MonthCountAvg = SLink_CountAv
                            Link.LNKD(INewIndex).MonthCounter = SLink_CountTimer
                        End If
                        ' Login, password and MonthMemory are copied whatever the statistics
                        ' answer was. Only the five visit statistics depend on BIncludeStatistics.
                        Link.LNKD(INewIndex).Login = SLink_Login
                        Link.LNKD(INewIndex).Password = SLink_Password
                        Link.LNKD(INewIndex).MonthMemory = SLink_MonthMemory
                    End If

                    ' Force null
                    SLink_LinkID = "" : SLink_CategoryName = "" : SLink_URL = "" : SLink_CategoryID = "" : SLink_Date = "" : SLink_Visit = "" : SLink_Total = "" : SLink_Count = "" : SLink_CountAv = "" : SLink_CountTimer = "" : SLink_Login = "" : SLink_Password = "" : SLink_MonthMemory = ""
                End If
            End If
' The separator's GoTo lands here, so the loop moves on to the next field.
Next_:  Next A

        lstCategories.Items.Clear()
        For ICat = 0 To Category.CAT_DIAG.UBound
            lstCategories.Items.Add(Category.CATD(ICat).Name)
        Next
        ' "<ALL>" is selected so that every link, imported or not, is visible.
        lstCategories.SelectedItem = Category.CATD(0).Name
        sbCategories.Text = "Categories: " & CStr(Category.CAT_DIAG.UBound)

        Link.SaveData(False)
        Category.SaveData(False)


        ' Called after saving, so the grid is rebuilt from the merged data whether or not the
        ' selection above raised the event.
        lstCategories_SelectedIndexChanged(sender, e)
        sbSiteTotal.Text = "Site Total: " & CStr(Link.LNK_DIAG.UBound)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        MsgBox("Version 1.0.1" & CommonTasks.rsvNL(2) & _
               "Designed, Developed, and Tested by Jalveto" & CommonTasks.rsvNL(2) & _
               "Contact visit http://www.jalveto.com/apps for any suggestions, questions, or comments." & CommonTasks.rsvNL(2) & _
               "Developed using Visual Basic.NET" & CommonTasks.rsvNL(2) & _
               "Freeware-Software", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "About Link Manager XP")
    End Sub

    Private Sub mnuSites_Count_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSites_Count.Click
        Dim SiteCount As frmSite_Count
        SiteCount = New frmSite_Count
        SiteCount.ShowDialog()
        SiteCount.Dispose()
    End Sub

    ''' <summary>
    ''' Polls for changes to the shared timestamp file. If either data file is missing, the label
    ''' turns red and the timer stays off until something enables tmrRefresh again.
    ''' </summary>
    Private Sub tmrRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick
        Dim AfterTimeStamp As String

        ' Off while the handler works. It comes back on here only when nothing changed; after a
        ' reload the flash cycle turns it on.
        tmrRefresh.Enabled = False

        ' Set Precautions
        If CommonTasks.FileExists(Link.LNK_DIAG.File_01) = False Or CommonTasks.FileExists(Category.CAT_DIAG.File_01) = False Then lblCategory.ForeColor = Color.Red : Exit Sub

        ' The share file's text is compared with the stored timestamp. When they are equal nothing
        ' is reloaded and polling resumes.
        AfterTimeStamp = CStr(CommonTasks.Read_DataTextFile(Globals.ShareData.File))
        If Globals.ShareData.TimeStamp = AfterTimeStamp Then tmrRefresh.Enabled = True : Exit Sub

        ' Categories load before links. Slot 0's name is then set to "<ALL>" again, because the
        ' grid code compares the list selection with that name.
        Category.LoadData(False)
        Link.LoadData(False)
        ' The reloaded save's timestamp becomes the one compared against, so it reloads only once.
        Globals.ShareData.TimeStamp = AfterTimeStamp
        Category.CATD(0).Name = "<ALL>"
        sbSiteTotal.Text = "Site Total: " & CStr(Link.LNK_DIAG.UBound)

        lblCategory.ForeColor = Color.DarkBlue
        ' Starts the flash with dark blue. tmrBlack and tmrDarkBlue then alternate until the third
        ' black phase.
        tmrBlack.Enabled = True
    End Sub

    ''' <summary>
    ''' Each black phase counts once. On the third the flash ends and polling resumes, so a reload
    ''' shows three dark-blue and black flashes.
    ''' </summary>
    Private Sub tmrBlack_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBlack.Tick
        tmrBlack.Enabled = False
        lblCategory.ForeColor = Color.Black

        FlashCount += 1
        If FlashCount = 3 Then tmrRefresh.Enabled = True : FlashCount = 0 : Exit Sub

        tmrDarkBlue.Enabled = True
    End Sub

    ''' <summary>
    ''' The other half of the flash. Each timer turns itself off, so only one of the two runs at a
    ''' time.
    ''' </summary>
    Private Sub tmrDarkBlue_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDarkBlue.Tick
        tmrDarkBlue.Enabled = False
        lblCategory.ForeColor = Color.DarkBlue
        tmrBlack.Enabled = True
    End Sub

    Private Sub mnuSites_Minimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSites_Minimize.Click
        ' Checked is toggled here by hand, then copied to Globals.MinimizeLink and saved for the
        ' next frmMain_Load.
        If mnuSites_Minimize.Checked = False Then mnuSites_Minimize.Checked = True Else mnuSites_Minimize.Checked = False
        Globals.MinimizeLink = mnuSites_Minimize.Checked
        SaveSetting("Jalveto", "Link_Manager", "MinimizeLink", CStr(Globals.MinimizeLink))
    End Sub

    Private Sub msfLinks_MouseDownEvent(ByVal sender As System.Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseDownEvent) Handles msfLinks.MouseDownEvent

    End Sub

    Private Sub mnuSites_Popup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSites_Popup.Click
        ' Turning the popup on hides the inline boxes so earlier credentials do not stay on
        ' screen. Turning it off needs nothing, since the boxes only appear on the next credential
        ' click.
        If mnuSites_Popup.Checked = False Then
            mnuSites_Popup.Checked = True
            txtUsername.Visible = False
            txtPassword.Visible = False
        Else
            mnuSites_Popup.Checked = False
        End If

        Globals.PasswordPopup = mnuSites_Popup.Checked
        SaveSetting("Jalveto", "Link_Manager", "PasswordPopup", CStr(Globals.PasswordPopup))
    End Sub

    Private Sub lblLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLinks.Click
        ' Hide Password Boxes
        txtUsername.Visible = False
        txtPassword.Visible = False
    End Sub

    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    End Sub

End Class
