' Starts the link manager and holds its run-wide settings. It resolves the data directory, points
' the category and link stores at their files, and shows the splash window and then the main
' window. After the main window closes it writes a procedure-counter report, saves the run count
' and first-run date, and copies the data files to the backup folder. The shared PROGRAM structure
' is filled by LoadProgramData and read by every later step, so it must run first. The data
' directory can be moved by editing the path between the DIRECTORY tags of a locator text file
' kept in the default directory.
Imports System
Imports Microsoft
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.Win32
Imports Microsoft.Win32.Registry
Imports System.Data.OleDb

Module DefaultMain

    ''' <summary>
    ''' Holds the paths and run statistics for one session; the Flex_ fields carry the directory
    ''' actually used for data, which can differ from Directory once the locator file is read.
    ''' </summary>
    Public Structure ProgramData

        Const ID As String = "Link_Manager"
        Public File_ProcedureCounter As String
        Public Directory As String
        Public BackupDirectory As String
        Public Flex_Directory As String
        Public Flex_BackupDirectory As String
        Public Flex_DirectoryLoc As String
        Public InitialRun_Date As String
        Public LastRun_Date As String
        ''' <summary>
        ''' Number of runs including this one, read from the saved settings and incremented once per
        ''' start.
        ''' </summary>
        Public Counter As Double

    End Structure

    Public PROGRAM As ProgramData
    Public Const APP_NAME As String = "Jalveto"
    Public Const SEC_NAME As String = "Link_Manager"
    Public Const REC_DIV As String = "|"

    ''' <summary>
    ''' Paths are set before the splash shows, and data loads only after it closes; the report,
    ''' settings save and backup run only once the main window has closed.
    ''' </summary>
    Sub Main()

        LoadProgramData()
        LoadFileLocations()

        Dim Splash As New frmSplash
        Dim MainWindow As frmMain

        Splash.ShowDialog()
        Splash.Dispose()
        LoadData()
        MainWindow = New frmMain
        MainWindow.ShowDialog()
        MainWindow.Dispose()
        WriteProcedureCounters()
        SaveData()
        BackupData()

    End Sub

    Public Sub LoadData()

        ' Both stores are loaded before the checks below, so defaults are seeded only when the
        ' loaded upper bound is zero.
        Category.LoadData(False)
        Link.LoadData(False)

        ' Entry 0 is not a stored category; it gets a name so it can stand for all categories.
        CATD(0).Name = "<ALL>"

        ' No categories loaded: four defaults fill entries 1 to 4, with IDs drawn in order from
        ' AssignCategoryID.
        If CAT_DIAG.UBound = 0 Then
            CAT_DIAG.UBound = 4
            CATD(1).CategoryID = AssignCategoryID()
            CATD(1).Name = "General"
            CATD(2).CategoryID = AssignCategoryID()
            CATD(2).Name = "Search"
            CATD(3).CategoryID = AssignCategoryID()
            CATD(3).Name = "Music"
            CATD(4).CategoryID = AssignCategoryID()
            CATD(4).Name = "News"
        End If

        ' No links loaded: eleven samples fill entries 1 to 11, tied by CategoryID to the
        ' categories in entries 1 to 4 (links 1-2 to the first, 3-5 to the second, 6-8 to the
        ' third, 9-11 to the fourth), each stamped with the current date and time.
        If LNK_DIAG.UBound = 0 Then
            LNK_DIAG.UBound = 11
            LNKD(1).CategoryID = CATD(1).CategoryID
            LNKD(1).LinkID = AssignLinkID()
            LNKD(1).Name = "Dictionary"
            LNKD(1).URL = "http://www.dictionary.com"
            LNKD(1).FileCreateTime = SystemDate() + " " + SystemTime()
            LNKD(2).CategoryID = CATD(1).CategoryID
            LNKD(2).LinkID = AssignLinkID()
            LNKD(2).Name = "White Pages Phone Lookup"
            LNKD(2).URL = "http://www.whitepages.com"
            LNKD(2).FileCreateTime = SystemDate() + " " + SystemTime()
            LNKD(3).CategoryID = CATD(2).CategoryID
            LNKD(3).LinkID = AssignLinkID()
            LNKD(3).Name = "Google"
            LNKD(3).URL = "http://www.google.com"
            LNKD(3).FileCreateTime = SystemDate() + " " + SystemTime()
            LNKD(4).CategoryID = CATD(2).CategoryID
            LNKD(4).LinkID = AssignLinkID()
            LNKD(4).Name = "Yahoo"
            LNKD(4).URL = "http://www.yahoo.com"
            LNKD(4).FileCreateTime = SystemDate() + " " + SystemTime()
            LNKD(5).CategoryID = CATD(2).CategoryID
            LNKD(5).LinkID = AssignLinkID()
            LNKD(5).Name = "Excite"
            LNKD(5).URL = "http://www.excite.com"
            LNKD(5).FileCreateTime = SystemDate() + " " + SystemTime()
            LNKD(6).CategoryID = CATD(3).CategoryID
            LNKD(6).LinkID = AssignLinkID()
            LNKD(6).Name = "Billboard"
            LNKD(6).URL = "http://www.billboard.com"
            LNKD(6).FileCreateTime = SystemDate() + " " + SystemTime()
            LNKD(7).CategoryID = CATD(3).CategoryID
            LNKD(7).LinkID = AssignLinkID()
            LNKD(7).Name = "MTV"
            LNKD(7).URL = "http://www.mtv.com"
            LNKD(7).FileCreateTime = SystemDate() + " " + SystemTime()
            LNKD(8).CategoryID = CATD(3).CategoryID
            LNKD(8).LinkID = AssignLinkID()
            LNKD(8).Name = "BET"
            LNKD(8).URL = "http://www.bet.com"
            LNKD(8).FileCreateTime = SystemDate() + " " + SystemTime()
            LNKD(9).CategoryID = CATD(4).CategoryID
            LNKD(9).LinkID = AssignLinkID()
            LNKD(9).Name = "CNN"
            LNKD(9).URL = "http://www.cnn.com"
            LNKD(9).FileCreateTime = SystemDate() + " " + SystemTime()
            LNKD(10).CategoryID = CATD(4).CategoryID
            LNKD(10).LinkID = AssignLinkID()
            LNKD(10).Name = "Fox News"
            LNKD(10).URL = "http://www.foxnews.com"
            LNKD(10).FileCreateTime = SystemDate() + " " + SystemTime()
            LNKD(11).CategoryID = CATD(4).CategoryID
            LNKD(11).LinkID = AssignLinkID()
            LNKD(11).Name = "MSNBC"
            LNKD(11).URL = "http://www.msnbc.com"
            LNKD(11).FileCreateTime = SystemDate() + " " + SystemTime()
        End If

    End Sub

    ''' <summary>
    ''' Builds default paths under the signed-in user's My Documents folder, loads the run settings,
    ''' makes sure both directories and the locator file exist, then reads the locator file to
    ''' choose where the data files live.
    ''' </summary>
    Public Sub LoadProgramData()

        Dim OSUserName As String = OSLoginUserName()
        Dim LoadText As Boolean
        Dim LastBang As Boolean
        Dim i As Integer
        Dim DataText As String

        'Set directory.
        PROGRAM.Directory = "C:\Documents and Settings\" + OSUserName + "\My Documents\Jalveto-data\Link_Manager\"
        PROGRAM.BackupDirectory = "C:\Documents and Settings\" + OSUserName + "\My Documents\Jalveto-data\Link_Manager\bu\"
        'Set file name.
        PROGRAM.File_ProcedureCounter = PROGRAM.Directory + "main_ProcCnt.txt"

        ' The first-run date defaults to today, so the first run records today and later runs keep
        ' the date SaveData stored.
        PROGRAM.InitialRun_Date = GetSetting(APP_NAME, SEC_NAME, "InitialRun_Date", CStr(System.DateTime.Today))
        PROGRAM.LastRun_Date = CStr(System.DateTime.Today)
        ' A missing counter setting reads as 0, so the first run counts as 1.
        PROGRAM.Counter = CDbl(GetSetting(APP_NAME, SEC_NAME, "Counter", CStr(0)))
        PROGRAM.Counter += 1

        'Set data directory locator textfile location.
        PROGRAM.Flex_Directory = PROGRAM.Directory
        PROGRAM.Flex_BackupDirectory = PROGRAM.BackupDirectory
        ' The locator file always stays in the default directory, so it can still be found after
        ' the data directory is moved.
        PROGRAM.Flex_DirectoryLoc = PROGRAM.Directory + "DATAREAD.txt"

        'Set directory locator textfile contents.
        DataText = "<DIRECTORY>" + PROGRAM.Flex_Directory + "</DIRECTORY>"
        DataText += RsvNL(4)
        DataText += "================================================================"
        DataText += RsvNL(1)
        DataText += "DO NOT DELETE THIS NOTEPAD MESSAGE"
        DataText += RsvNL(1)
        DataText += "The purpose of this text is to direct Link_Manager to the correct data files."
        DataText += RsvNL(1)
        DataText += "By default the data files will be stored in the directory path this message was found."
        DataText += RsvNL(1)
        DataText += "If you would like the data files to be stored elsewhere (in order to access data from "
        DataText += "across a local area network) feel free to do so by editing the path between the <DIRECTORY> XML field. Make sure "
        DataText += "you transfer the files manually(by copy & paste) to your new directory path therefore the "
        DataText += "application can read it."
        DataText += RsvNL(1)
        DataText += "================================================================"

        ' Flex_Directory still equals Directory here, so the second call targets the same path.
        If DirectoryExists(PROGRAM.Directory) = False Then
            CreateDirectory(PROGRAM.Directory)
            CreateDirectory(PROGRAM.Flex_Directory)
        End If

        If DirectoryExists(PROGRAM.BackupDirectory) = False Then
            CreateDirectory(PROGRAM.BackupDirectory)
            CreateDirectory(PROGRAM.Flex_BackupDirectory)
        End If

        ' Written only when absent, so a path the user edited survives later runs.
        If FileExists(PROGRAM.Flex_DirectoryLoc) = False Then _
        Save_DataTextFile(PROGRAM.Flex_DirectoryLoc, DataText)

        DataText = Read_DataTextFile(PROGRAM.Flex_DirectoryLoc)

        PROGRAM.Flex_Directory = String.Empty

        ' On the opening tag i jumps past it and copying starts in the same pass; on the closing
        ' tag copying stops and the loop exits. For <DIRECTORY>D:\x\</DIRECTORY>, i becomes 12 and
        ' D is copied first; the closing tag matches at 17, giving D:\x\. With no opening tag the
        ' result stays empty.
        For i = 1 To Len(DataText)
            If Mid(DataText, i, Len("<DIRECTORY>")) = "<DIRECTORY>" Then
                i = Len("<DIRECTORY>") + i
                LoadText = True
            End If
            If Mid(DataText, i, Len("</DIRECTORY>")) = "</DIRECTORY>" Then
                i = Len("</DIRECTORY>") + i
                LoadText = False
                LastBang = True
            End If
            If LoadText = True Then
                PROGRAM.Flex_Directory = PROGRAM.Flex_Directory + Mid(DataText, i, 1)
            End If
            If LastBang = True Then
                Exit For
            End If
        Next i

        ' A path that does not exist is reported and the default directory is used instead, so the
        ' data files still resolve this run.
        If DirectoryExists(PROGRAM.Flex_Directory) = False Then
            MsgBox("User must manually create directory '" + PROGRAM.Flex_Directory + "' in order for the data files to be read correctly! Please open DATAREAD.txt and make correction.", MsgBoxStyle.Critical, "Data Read Error!")
            PROGRAM.Flex_Directory = PROGRAM.Directory
        End If
        ' File names are appended to this path, so a path written without a closing separator gets one.
        If Right(PROGRAM.Flex_Directory, 1) <> "\" And Right(PROGRAM.Flex_Directory, 1) <> "/" Then PROGRAM.Flex_Directory &= IO.Path.DirectorySeparatorChar

    End Sub

    ''' <summary>
    ''' File names are appended directly; LoadProgramData makes Flex_Directory end with a separator. Backups
    ''' always go to the default backup directory, whatever the locator file says.
    ''' </summary>
    Public Sub LoadFileLocations()

        CAT_DIAG.File_01 = PROGRAM.Flex_Directory + "CAT_DIAG.dat"
        CAT_DIAG.FileBackup = PROGRAM.BackupDirectory + "CAT_DIAG.dat"
        LNK_DIAG.File_01 = PROGRAM.Flex_Directory + "LNK_DIAG.dat"
        LNK_DIAG.FileBackup = PROGRAM.BackupDirectory + "LNK_DIAG.dat"
        ShareData.File = PROGRAM.Flex_Directory + "timestamp.txt"

    End Sub

    ''' <summary>
    ''' Each data file is copied to its backup path only if it exists; a missing file is skipped.
    ''' </summary>
    Public Sub BackupData()

        If FileExists(CAT_DIAG.File_01) = True Then
            CommonTasks.FileCopy(CAT_DIAG.File_01, CAT_DIAG.FileBackup)
        End If

        If FileExists(LNK_DIAG.File_01) = True Then
            CommonTasks.FileCopy(LNK_DIAG.File_01, LNK_DIAG.FileBackup)
        End If

    End Sub

    Public Sub SaveData()

        SaveSetting(APP_NAME, SEC_NAME, "InitialRun_Date", PROGRAM.InitialRun_Date)
        SaveSetting(APP_NAME, SEC_NAME, "Counter", CStr(PROGRAM.Counter))

    End Sub

    ''' <summary>
    ''' Joins the counter text from CommonTasks, Category and Link between BEGIN REPORT and END
    ''' REPORT lines and saves it in the default directory, not the locator-chosen one.
    ''' </summary>
    Public Sub WriteProcedureCounters()

        Dim DataStr As String
        DataStr = "BEGIN REPORT" + RsvNL(1) + "." + RsvNL(1) + "."
        DataStr += CommonTasks.WriteCounters
        DataStr += Category.WriteCounters
        DataStr += Link.WriteCounters
        DataStr += "." + RsvNL(1) + "."
        DataStr += RsvNL(1) + "END REPORT"
        Save_DataTextFile(PROGRAM.File_ProcedureCounter, DataStr)

    End Sub

    Public Function GLOBALTESTINGPROC()



    End Function

End Module
