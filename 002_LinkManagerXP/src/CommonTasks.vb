Module CommonTasks

    '------------------------------------------------------------------------------------------------------- record layout BODY START
    Structure CommonTasksCounter
        Public rsvNL As Double
        Public rsvTab As Double
        Public Listbox_ClearSelection As Double
        Public Listbox_SelectedText As Double
        Public Textbox_HighlightText As Double
        Public Textbox_IsEmpty As Double
        Public String_IsEmpty As Double
        Public Get_FieldCount As Double
        Public Get_Field As Double
        Public Font_Bold As Double
        Public SendOutlookEmail As Double
        Public Read_DataTextFile As Double
        Public Save_DataTextFile As Double
        Public DeleteFile As Double
        Public FileExists As Double
        Public DirectoryExists As Double
        Public CreateDirectory As Double
        Public EmailAddress_IsValid As Double
        Public FileCopy As Double
        Public FlexGrid_LoadColumnSize As Double
        Public FlexGrid_SaveColumnSize As Double
        Public OpenBrowser As Double
        Public RandomNumber As Double
        Public DeleteFilesInDirectory As Double
        Public Sequential_Get_Field As Double
        Public OSLoginUserName As Double
        Public SystemDate As Double
        Public SystemTime As Double
        Public DaysApart As String
        Public Buffer As String
    End Structure
    ''' <summary>
    ''' One shared set of per-function call counts, reported by WriteCounters.
    ''' </summary>
    Public Counter As CommonTasksCounter
    Public Sequential_Get_Field_String As String
    '------------------------------------------------------------------------------------------------------- record layout BODY END

Public Function CreateDirectory(ByVal DirectoryName As String)
'creates folder
   Counter.CreateDirectory = Counter.CreateDirectory + 1
   System.IO.Directory.CreateDirectory(DirectoryName)
End Function

''' <summary>
''' Counts days between two month/day/year dates, for example 1/30/2005 to 2/3/2005 gives 1 for the
''' rest of January plus 3 for February, so 4. Returns -1 when the old date lacks a part or lies
''' after the present date.
''' </summary>
Public Function DaysApart(ByVal OldDate As String, ByVal PresentDate As String) As Integer

    ' Qualified with the module name because the local Counter declared below hides the
    ' module-level field of that name.
    CommonTasks.Counter.DaysApart = CommonTasks.Counter.DaysApart + 1

    '/////////////////////////////////////////////////////////////////////////////
    '// VARIABLES
    '/////////////////////////////////////////////////////////////////////////////

    '// old date
    Dim OldDate_String As String = String.Empty
    Dim OldDate_Month As Integer = 0
    Dim OldDate_Day As Integer = 0
    Dim OldDate_Year As Integer = 0


    '// present date
    Dim PresentDate_String As String = String.Empty
    Dim PresentDate_Month As Integer = 0
    Dim PresentDate_Day As Integer = 0
    Dim PresentDate_Year As Integer = 0

    '// result
    Dim Result As Integer

    '// general variables
    Dim Counter As Integer
    Dim X As Integer 'counter
    Dim Y As Integer
    Dim Z As Integer
    Dim Buffer As String
    Dim SlashCounter As Integer
    Dim LeapYear As Boolean


    '/////////////////////////////////////////////////////////////////////////////
    '// DATE PARSING CLEANER AND SEPARATOR
    '/////////////////////////////////////////////////////////////////////////////

    '// get string of OLD DATE
    OldDate = Trim(OldDate)
    ' Only the text before the first space is kept, so a trailing time part such as "1/30/2005
    ' 10:15" is ignored.
    For Counter = 1 To Len(OldDate)
        If Mid(OldDate, Counter, 1) = " " Then Exit For
        OldDate_String += Mid(OldDate, Counter, 1)
    Next Counter

    '// get string of PRESENT DATE
    PresentDate = Trim(PresentDate)
    For Counter = 1 To Len(PresentDate)
        If Mid(PresentDate, Counter, 1) = " " Then Exit For
        PresentDate_String += Mid(PresentDate, Counter, 1)
    Next Counter

    '// OLD DATE : get day month and year
    SlashCounter = 0
    Buffer = String.Empty
    For Counter = 1 To Len(OldDate_String)
        If Mid(OldDate_String, Counter, 1) = "/" Then
            SlashCounter += 1
            Buffer = String.Empty
        Else
            '// put character to buffer
            Buffer += Mid(OldDate_String, Counter, 1) 'add character to buffer
            Select Case SlashCounter
                ' Buffer grows one character at a time and is converted on every step, so "12"
                ' sets the month to 1 and then 12. A character that is not a digit makes the
                ' implicit conversion to Integer throw.
                Case 0 : OldDate_Month = Buffer
                Case 1 : OldDate_Day = Buffer
                Case 2 : OldDate_Year = Buffer
            End Select
        End If
    Next Counter

    '// PRESENT DATE : get day month and year
    SlashCounter = 0
    Buffer = String.Empty
    For Counter = 1 To Len(PresentDate_String)
        If Mid(PresentDate_String, Counter, 1) = "/" Then
            SlashCounter += 1
            Buffer = String.Empty
        Else
            '// put character to buffer
            Buffer += Mid(PresentDate_String, Counter, 1) 'add character to buffer
            Select Case SlashCounter
                Case 0 : PresentDate_Month = Buffer
                Case 1 : PresentDate_Day = Buffer
                Case 2 : PresentDate_Year = Buffer
            End Select
        End If
    Next Counter


    '/////////////////////////////////////////////////////////////////////////////
    '// DATE PARSING VALIDATION
    '/////////////////////////////////////////////////////////////////////////////

    '// date validation ***
    If OldDate_Month = 0 Or OldDate_Day = 0 Or OldDate_Year = 0 Then Return -1
    ' These checks reject an old date later than the present one, comparing the year first, then
    ' the month within the same year, then the day within the same month.
    If PresentDate_Year < OldDate_Year Then Return -1 '// cannot have old date with bigger year
    If OldDate_Year = PresentDate_Year And OldDate_Month > PresentDate_Month Then Return -1 '// cannot have old date with bigger month
    If OldDate_Year = PresentDate_Year And OldDate_Month = PresentDate_Month And OldDate_Day > PresentDate_Day Then Return -1 '// cannot have old date with bigger day


    '/////////////////////////////////////////////////////////////////////////////
    '// DATE PARSING MAIN ROUTINE
    '/////////////////////////////////////////////////////////////////////////////

    X = 0
    Y = 0
    Z = 0
    Result = 0

    LeapYear = False

    ' Counter now holds the month to start from. Only the first year starts at the old month; it
    ' is reset to 1 for each later year.
    Counter = OldDate_Month

    ' While True, the next month counted is the old date's month, which adds only its remaining
    ' days (length minus old day) and replaces Result instead of adding to it.
    Dim FirstMonthWasCalculated As Boolean = True

    For X = OldDate_Year To PresentDate_Year

        For Y = Counter To 12 '// 12 months in a year

            '// set leap year variable
            LeapYear = False


            '// set leap year variable
            If X = PresentDate_Year Then
                ' Reaching the present month ends the count. In the same month and year the result
                ' is just the day difference, for example 3/10 to 3/15 gives 5. Otherwise the
                ' present month adds its elapsed days.
                If Y = PresentDate_Month Then
                    If PresentDate_Month = OldDate_Month And PresentDate_Year = OldDate_Year Then
                        '// same month and year calculation
                        Result += (PresentDate_Day - OldDate_Day)
                        Return Result
                    Else
                        Result += PresentDate_Day
                        Return Result
                    End If
                Else
                    'dont care into leapyear calculation
                    LeapYear = True
                End If
            Else
                LeapYear = True
            End If


            ' LeapYear being True here only means the month lies before the present month, so its
            ' days are added in full.
            If LeapYear = True Then
                Select Case Y

                    Case 1, 3, 5, 7, 8, 10, 12 '31 days
                        If FirstMonthWasCalculated = False Then
                            Result += 31
                        Else
                            Result = (31 - OldDate_Day)
                            FirstMonthWasCalculated = False
                        End If

                    Case 2 '28 days, 29 in a leap year
                        If FirstMonthWasCalculated = False Then
                            Result += Date.DaysInMonth(X, 2)
                        Else
                            Result = (Date.DaysInMonth(X, 2) - OldDate_Day)
                            FirstMonthWasCalculated = False
                        End If

                    Case 4, 6, 9, 11 '30 days
                        If FirstMonthWasCalculated = False Then
                            Result += 30
                        Else
                            Result = (30 - OldDate_Day)
                            FirstMonthWasCalculated = False
                        End If
                End Select

            End If


        Next

        Counter = 1 '// december to january!
    Next


    '// end!
    Return Result

End Function


''' <summary>
''' Directory.Delete without the recursive flag fails on a folder that is not empty, so the files go
''' first. Subfolders are not removed, so a folder holding any still fails.
''' </summary>
Public Function DeleteDirectory(ByVal DirectoryName As String)
'deletes the files of the folder and the folder
    Dim Entries() As String = System.IO.Directory.GetFiles(DirectoryName)
    Dim Entry As String
    For Each Entry In Entries
        DeleteFile(Entry)
    Next
    System.IO.Directory.Delete(DirectoryName)
End Function


Public Function DeleteFile(ByVal Filename As String)
    Counter.DeleteFile = Counter.DeleteFile + 1
    System.IO.File.Delete(Filename)
End Function

Public Function DeleteFilesInDirectory(ByVal DirectoryName As String)
Counter.DeleteFilesInDirectory = Counter.DeleteFilesInDirectory + 1
Dim Entries() As String = System.IO.Directory.GetFiles(DirectoryName)
Dim Entry As String
    For Each Entry In Entries
        DeleteFile(Entry)
    Next
End Function

Public Function DirectoryExists(ByVal Directoryname As String) As Boolean
'return yes if directory exists
Counter.DirectoryExists = Counter.DirectoryExists + 1
Return System.IO.Directory.Exists(Directoryname)
End Function


''' <summary>
''' Accepts exactly one @, two non-empty parts made of a-z in any case, digits, underscore, hyphen
''' and dot, with no part starting or ending with a dot. The domain needs a dot, its last label must
''' be 2 or 3 characters, and ".." may not appear anywhere.
''' </summary>
Public Function EmailAddress_IsValid(ByVal EmailAddress As String) As Boolean
    'email address validation  (the below modules is the best i´ve seen)
    CommonTasks.Counter.EmailAddress_IsValid = CommonTasks.Counter.EmailAddress_IsValid + 1


    '// : local varibles
    Dim Counter As Object 'charater
    Dim Character As Object 'character
    Dim Part As Object '// part of the address
    Dim X As Object: '// going to check the dot type

    '// : split email address to seperate recipiante (such peter) from actual email @ all the rest
    Dim Parts As Object = Split(EmailAddress, "@")

    '// validation # 1 : email must contain only one @ character
    If UBound(Parts) <> 1 Then Return False '// (if not found on both side @ then error!)

    '// validation # 2 : loop both parts and check if empty or invalid character(s)
    For Each Part In Parts
        If Len(Part) <= 0 Then Return False  '// if empty
        '// a) check characters
        For Counter = 1 To Len(Part)

            '//***** ("legal characters")
            Character = LCase(Mid(Part, CType(Counter, Integer), 1))

            If InStr("abcdefghijklmnopqrstuvwxyz_-.", Character) <= 0 _
            And Not IsNumeric(Character) Then Return False
        Next

        '// b) check left for "."
        If Left(Part, 1) = "." Or Right(Part, 1) = "." Then Return False
    Next


    '// validation # 3 : email (second part) must contain one dot at least
    If InStr(Parts(1), ".") <= 0 Then Return False

    '// validation # 4 : two letter word after dot : example : ***.co.uk and not ***.palat
    X = Len(Parts(1)) - InStrRev(Parts(1), ".")
    ' X is the length after the last dot. For "mail.example.com", Len is 16 and the last dot is at
    ' 13, so X is 3 and the address passes, while ".info" gives 4 and fails.
    If X <> 2 And X <> 3 Then Return False

    '// final with the last two checks: no double dots in first part of email
    If InStr(EmailAddress, "..") > 0 Then Return False

    Return True
End Function

''' <summary>
''' File.Copy without an overwrite flag throws when the target exists, so an existing target is
''' deleted first.
''' </summary>
Public Function FileCopy(ByVal CopyFile As String, ByVal PasteFile As String)
Counter.FileCopy = Counter.FileCopy + 1

'delete entry if already exists
If FileExists(PasteFile) = True Then DeleteFile(PasteFile)

System.IO.File.Copy(CopyFile, PasteFile)

End Function


Public Function FileExists(ByVal Filename As String) As Boolean
'return yes if file exists
Counter.FileExists = Counter.FileExists + 1
Return System.IO.File.Exists(Filename)
End Function

''' <summary>
''' SpecObject is late-bound and must expose a settable Font property.
''' </summary>
Public Function Font_Bold(ByVal SpecObject As Object, ByVal Font_Type As String, ByVal Font_Size As Integer, ByVal GoBold As Boolean)
'makes label bold
Counter.Font_Bold = Counter.Font_Bold + 1

If GoBold = True Then
    SpecObject.Font = New System.Drawing.Font(Font_Type, Font_Size, FontStyle.Bold)
Else
    SpecObject.Font = New System.Drawing.Font(Font_Type, Font_Size, FontStyle.Regular)
End If

End Function

''' <summary>
''' Returns the field at the 1-based position RecIndx of a pipe-delimited string, without the pipe.
''' For example, ("a|bc|d", 2) gives "bc". An empty string, a position out of range, an empty field
''' or a field after a trailing pipe leaves the result as Nothing.
''' </summary>
Public Function Get_Field(ByVal StrBuf As String, ByVal RecIndx As Double) As String
    Counter.Get_Field = Counter.Get_Field + 1

    '//**** Define input/output variables
    Dim CharIndx As Double, BufLen As Double, ItemCount As Double
    Dim NstrPos As Double, Done As Boolean

    '//**** Initialize variables

    BufLen = Len(StrBuf)
    CharIndx = 0
    ItemCount = 1
    NstrPos = 1
    Done = False

    '//**** Parse and return the input string

    Do While CharIndx < BufLen

        If RecIndx = ItemCount Then
            For CharIndx = NstrPos To BufLen
                If Mid(StrBuf, CInt(CharIndx), 1) = "|" Then Exit For
                Get_Field = Get_Field + Mid(StrBuf, CInt(CharIndx), 1)
            Next CharIndx
            Done = True
        Else
            For CharIndx = NstrPos To BufLen
                If Mid(StrBuf, CInt(CharIndx), 1) = "|" Then
                    ItemCount = ItemCount + 1
                    NstrPos = CharIndx + 1
                    Exit For
                End If
            Next CharIndx
        End If

        If Done Then Exit Do

    Loop
End Function

Public Function Get_FieldCount(ByVal StrBuf As String) As Double

   '//**** NOTE: ****//
   '//**** This function counts the number of Pipe
   '//**** Dilmeters in the passed string.

   '//**** Purpose: Count pipe Delimeters

   Counter.Get_FieldCount = Counter.Get_FieldCount + 1
   '//**** Define procedure variables

   Dim BufLen As Double, FPtr As Double
   Dim cnt As Double

   '//**** Initialize variables

   BufLen = Len(StrBuf)
   ' The count is the number of pipes plus one, so "a|b|" gives 3 because the trailing pipe adds
   ' an empty field. An empty string gives 0.
   cnt = 1

   If StrBuf = "" Then
      cnt = 0
   Else
      For FPtr = 1 To BufLen
         If Mid(StrBuf, CInt(FPtr), 1) = "|" Then
            cnt = cnt + 1
         End If
      Next FPtr
   End If

   Get_FieldCount = cnt

End Function

Public Function GetFileEntries(ByVal FileName As String) As String()
'gets file entries
Dim Entries() As String = System.IO.Directory.GetFiles(FileName)
Return Entries
End Function

Public Function GetSubDirectories(ByVal DirectoryName As String) As String()
Dim Entries() As String = System.IO.Directory.GetDirectories(DirectoryName)
Return Entries
End Function

Public Function FlexGrid_LoadColumnSize(ByVal ObjectName As String, ByVal Flexgrid As Object, ByVal RecordName As String)
'load Flexgrid column size from register
'EXAMPLE: Call FlexGrid_LoadColumnSize(Me.Name, Me.CustomerDB.Grid, CLidxCustomer)

Counter.FlexGrid_LoadColumnSize = Counter.FlexGrid_LoadColumnSize + 1
Dim X As Integer
Dim Key As String
Dim ColWidth As Integer

'load Flexgrid column sizes from register
For X = 0 To CInt(Flexgrid.Cols - 1)
    ' Load and save must build the same key, for example "DATADISPLAY_Form1_Links_ColWidth_2" for
    ' column 2 of record "Links" on form "Form1".
    Key = "DATADISPLAY_" & ObjectName & "_" & RecordName & "_ColWidth_" & CStr(X)
    ' A column with no saved width gets 600.
    ColWidth = CInt(GetSetting("Jalveto", "Link_Manager", Key, 600))
    Flexgrid.set_ColWidth(X, ColWidth)
Next X

End Function

Public Function FlexGrid_SaveColumnSize(ByVal ObjectName As String, ByVal Flexgrid As Object, ByVal RecordName As String)
'save Flexgrid column size to register
'EXAMPLE: Call FlexGrid_SaveColumnSize(Me.Name, Me.CustomerDB.Grid, CLidxCustomer)

Counter.FlexGrid_SaveColumnSize = Counter.FlexGrid_SaveColumnSize + 1
Dim X As Integer
Dim Key As String
For X = 0 To CInt(Flexgrid.Cols - 1)
    Key = "DATADISPLAY_" & ObjectName & "_" & RecordName & "_ColWidth_" & CStr(X)
    ' Every column from 0 to Cols - 1 is written, so a later load with fewer columns ignores the
    ' extra keys.
    SaveSetting("Jalveto", "Link_Manager", Key, Flexgrid.get_ColWidth(X))
Next X

End Function

Public Function Listbox_ClearSelection(ByVal Listbox)
'clear all selected items from listbox
Counter.Listbox_ClearSelection = Counter.Listbox_ClearSelection + 1
Dim X As Integer

For X = 0 To CInt(Listbox.Items.Count - 1) : Listbox.SetSelected(X, False) : Next X

End Function

Public Function Listbox_SelectedText(ByVal Listbox) As String
'gets selected text from any listbox
Counter.Listbox_SelectedText = Counter.Listbox_SelectedText + 1

' Needs a selected item, because SelectedIndex is -1 when nothing is selected and Items.Item(-1)
' throws.
Listbox_SelectedText = Listbox.Items.Item(Listbox.SelectedIndex)
End Function

Public Function OpenBrowser(ByVal URL As String)
'opens a browser window
Counter.OpenBrowser = Counter.OpenBrowser + 1

'create an IE window
Dim IE As New SHDocVw.InternetExplorer

'Make IE visible
IE.Visible = True

'Navigate to a web page
IE.Navigate(URL)

End Function

Public Function OSLoginUserName() As String
'gets the user name from the operating system
CommonTasks.Counter.OSLoginUserName = CommonTasks.Counter.OSLoginUserName + 1

'variables
'-----------------

Dim Name As String = System.Security.Principal.WindowsIdentity.GetCurrent().Name
Dim Counter As Integer
Dim Buffer As String
Dim Found As Boolean


    For Counter = 1 To Len(Name)
        If Found = True Then Buffer += Mid(Name, Counter, 1)
        ' The check comes after the append so the backslash itself is not copied.
        If Mid(Name, Counter, 1) = "\" Then Found = True
    Next Counter

Return Buffer
End Function

Public Function Read_DataTextFile(ByVal Filename As String)
'reads text text file and loads it in a string
Counter.Read_DataTextFile = Counter.Read_DataTextFile + 1

Dim FS As System.IO.FileStream
Dim SR As System.IO.StreamReader
Dim Buffer As String

' OpenOrCreate makes a missing file come into existence empty, and an empty string is returned
' instead of an error.
FS = New System.IO.FileStream(Filename, System.IO.FileMode.OpenOrCreate)
SR = New System.IO.StreamReader(FS)
Buffer = SR.ReadToEnd()
SR.Close()
FS.Close()

Return Buffer
End Function

Public Function RandomNumber(ByVal MinimumNo As Double, ByVal MaximumNo As Double) As Integer
'gets a random number
Counter.RandomNumber = Counter.RandomNumber + 1

' Reseeds from the system timer on every call.
Randomize()
' Rnd returns values from 0 up to but not including 1, so the result runs from MinimumNo up to
' MaximumNo; for example (1, 6) gives 1 to 6 and (5, 10) gives 5 to 10.
Return Int(((MaximumNo - MinimumNo + 1) * Rnd()) + MinimumNo)

End Function

Public Function rsvNL(Optional ByVal NumberOfLines As Double = 1) As String

    '//**** Purpose: return CR and LF

    '//**** Define input/output variables
    Counter.rsvNL = Counter.rsvNL + 1
    '//**** Define procedure variables

    Dim LineCounter As Double
    Dim ReturnResult As String

    ' With zero or fewer lines the loop never runs and Nothing is returned.
    For LineCounter = 1 To NumberOfLines
        ReturnResult = ReturnResult + Chr(13) + Chr(10)
    Next LineCounter
    Return ReturnResult


End Function

Public Function rsvTab(Optional ByVal NumberOfTabs As Double = 1) As String

    '//**** Purpose: return TAB

    '//**** Define input/output variables

    Counter.rsvTab = Counter.rsvTab + 1
    '//**** Define procedure variables

    Dim TabCounter As Double
    Dim ReturnResult As String


    For TabCounter = 1 To NumberOfTabs

        ReturnResult = ReturnResult + vbTab

    Next TabCounter

    Return ReturnResult


End Function

Public Function Save_DataTextFile(ByVal Filename As String, ByVal DataString As String)
'save text data to file
Counter.Save_DataTextFile = Counter.Save_DataTextFile + 1

' The old file is removed before writing; FileMode.Create below would also truncate it.
DeleteFile(Filename)

Dim FS As System.IO.FileStream
Dim SW As System.IO.StreamWriter
FS = New System.IO.FileStream(Filename, System.IO.FileMode.Create)
SW = New System.IO.StreamWriter(FS)
SW.Write(DataString)
SW.Close()
FS.Close()

End Function

Public Function SendOutlookEmail(ByVal EmailAddress As String, ByVal Subject As String, ByVal Body As String, Optional ByVal AttachmentLoc As String = "")

'//////////////////////////////////////////////////////////////////////////
'// PURPOSE: Send an e-mail through Outlook

'//////////////////////////////////////////////////////////////////////////
'// REQUIREMENTS
'// ------------
'// - Outlook 97 or later
'// - a reference to the Microsoft Outlook Object Library

        'Declare a new app object and namespace object
        Dim appOutlook As Outlook.Application
        Dim nspMAPI As Outlook._NameSpace 'Outlook.NameSpace
        Dim mailItems As Object 'Outlook.MailItem

        'Declare a new attachment object
        Dim Attachment As Outlook.Attachment

        Counter.SendOutlookEmail = Counter.SendOutlookEmail + 1
        'define a new application
        appOutlook = CreateObject("Outlook.Application")

        'define a namespace object
        nspMAPI = appOutlook.GetNamespace("MAPI")

        'declare a mailitem object to the default outlook mailbox
        mailItems = nspMAPI.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderOutbox).Items.Add(Outlook.OlItemType.olMailItem)
        'populate the to field
        With mailItems

            .To = EmailAddress

            'create the subject
            .Subject = Subject

            'create the body
            .Body = Body

            'If the string is empty or filename does not exist skip the attachment
            If System.IO.File.Exists(AttachmentLoc) = True Then
                'set the attachment property
                Attachment = _
                mailItems.Attachments.Add(AttachmentLoc)
            End If


            'send the message
            .Send()
        End With

    End Function

    ''' <summary>
    ''' Each call removes the first field and its pipe from Sequential_Get_Field_String. When no
    ''' pipe is left, the text is returned but the string stays unchanged, so every field in the
    ''' usage pattern ends with a pipe.
    ''' </summary>
    Public Function Sequential_Get_Field() As String
    'Sequential_Get_Field_String
    'sequentialy parse pipe delimited string and return the fields of the record
    'usage:
    'Sequential_Get_Field_String = "Field1|Field2|Field3|"
    'Fullname = Sequential_Get_Field
    'Address = Sequential_Get_Field
    'etc
    'empty the Sequential_Get_Field_String when done

    '//**** Define procedure variables
    Counter.Sequential_Get_Field = Counter.Sequential_Get_Field + 1
    Dim StrBuf As String, CharIndx As Double, BufLen As Double
    Dim NstrPos As Double

    ' A string that is empty or only spaces returns Nothing, which marks the end of the record for
    ' callers.
    If String_IsEmpty(Sequential_Get_Field_String) = True Then Return Nothing

    BufLen = Len(Sequential_Get_Field_String)
    '//**** Initialize variables
    CharIndx = 0
    NstrPos = 1

    '//**** Parse and return the input string

    If CharIndx >= BufLen Then Return ""

    For CharIndx = NstrPos To BufLen
        If Mid(Sequential_Get_Field_String, CInt(CharIndx), 1) = "|" Then
            Sequential_Get_Field_String = Mid(Sequential_Get_Field_String, CInt(CharIndx + 1))
            Exit For
        End If
        StrBuf = StrBuf + Mid(Sequential_Get_Field_String, CInt(CharIndx), 1)
    Next CharIndx

    Return StrBuf

End Function

Public Function String_IsEmpty(ByVal StrBuf As String) As Boolean
Counter.String_IsEmpty = Counter.String_IsEmpty + 1
    'check if the string is ""
    If StrBuf = "" Then Return True

    'remove all spaces from string
    StrBuf = StrBuf.Trim

    'if still is "" then it consists of empty spaces and return true
    If Len(StrBuf) = 0 Then Return True

    'any other case return false
    Return False

End Function

Public Function SystemDate() As String
'returns system date
Counter.SystemDate = Counter.SystemDate + 1
Return Date.Today
End Function

Public Function SystemMonth() As String
'returns system month
Dim Counter As Integer

    ' Relies on the current culture's short date text putting the month before the first slash.
    For Counter = 1 To Len(Date.Today)
        If Mid(Date.Today, Counter, 1) = "/" Then
            Exit Function
        Else
            SystemMonth = SystemMonth + Mid(Date.Today, Counter, 1)
        End If
    Next Counter

End Function

Public Function SystemTime() As String
'returns system time
Counter.SystemTime = Counter.SystemTime + 1
Return TimeString
End Function


Public Function SystemYear() As String
'returns the sustem year
Dim index As Integer, slash_count As Integer
Dim temp_Char As String

' Takes the characters after the second slash within the first 11 characters of the current
' culture's date text.
For index = 1 To 11
    If slash_count = 2 Then
        If Mid(Date.Today, index, 1) <> "#" Then
        temp_Char = temp_char & Mid(Date.Today, index, 1)
        End If
    Else
        If Mid(Date.Today, index, 1) = "/" Then slash_count = slash_count + 1
    End If
Next

Return temp_char
End Function

Public Function Textbox_HighlightText(ByVal TextBox)
'highlights all the text on the textbox
Counter.Textbox_HighlightText = Counter.Textbox_HighlightText + 1

TextBox.Select()
TextBox.SelectionStart = 0
TextBox.SelectionLength = TextBox.Text.Length
End Function

Public Function Textbox_IsEmpty(ByVal Textbox) As Boolean
'returns true if the textbox input is exact empty
Counter.Textbox_IsEmpty = Counter.Textbox_IsEmpty + 1

    ' Trims the text box's own Text, so a caller sees the spaces removed even when the result is
    ' False.
    Textbox.Text = Textbox.Text.Trim
    If Textbox.TextLength = 0 Then
        Return True
    Else
        Return False
    End If
End Function


Public Function WriteCounters() As String

    ' The report is built in the shared Counter.Buffer, so each call replaces the previous report.
    Counter.Buffer = rsvNL()
    Counter.Buffer = Counter.Buffer + "===============================" + rsvNL()
    Counter.Buffer = Counter.Buffer + "Counter from CommonTasks Module" + rsvNL()
    Counter.Buffer = Counter.Buffer + "-------------------------------" + rsvNL(2)
    Counter.Buffer = Counter.Buffer + "CreateDirectory........... " + CStr(CommonTasks.Counter.CreateDirectory) + rsvNL()
    Counter.Buffer = Counter.Buffer + "DaysApart................. " + CommonTasks.Counter.DaysApart + rsvNL()
    Counter.Buffer = Counter.Buffer + "DeleteFile................ " + CStr(CommonTasks.Counter.DeleteFile) + rsvNL()
    Counter.Buffer = Counter.Buffer + "DeleteFilesInDirectory.... " + CStr(CommonTasks.Counter.DeleteFilesInDirectory) + rsvNL()
    Counter.Buffer = Counter.Buffer + "DirectoryExists........... " + CStr(CommonTasks.Counter.DirectoryExists) + rsvNL()
    Counter.Buffer = Counter.Buffer + "EmailAddress_IsValid...... " + CStr(CommonTasks.Counter.EmailAddress_IsValid) + rsvNL()
    Counter.Buffer = Counter.Buffer + "FileCopy.................. " + CStr(CommonTasks.Counter.FileCopy) + rsvNL()
    Counter.Buffer = Counter.Buffer + "FileExists................ " + CStr(CommonTasks.Counter.FileExists) + rsvNL()
    Counter.Buffer = Counter.Buffer + "FlexGrid_LoadColumnSize... " + CStr(CommonTasks.Counter.FlexGrid_LoadColumnSize) + rsvNL()
    Counter.Buffer = Counter.Buffer + "FlexGrid_SaveColumnSize... " + CStr(CommonTasks.Counter.FlexGrid_SaveColumnSize) + rsvNL()
    Counter.Buffer = Counter.Buffer + "Font_Bold................. " + CStr(CommonTasks.Counter.Font_Bold) + rsvNL()
    Counter.Buffer = Counter.Buffer + "Get_Field................. " + CStr(CommonTasks.Counter.Get_Field) + rsvNL()
    Counter.Buffer = Counter.Buffer + "Get_FieldCount............ " + CStr(CommonTasks.Counter.Get_FieldCount) + rsvNL()
    Counter.Buffer = Counter.Buffer + "Listbox_ClearSelection.... " + CStr(CommonTasks.Counter.Listbox_ClearSelection) + rsvNL()
    Counter.Buffer = Counter.Buffer + "Listbox_SelectedText...... " + CStr(CommonTasks.Counter.Listbox_SelectedText) + rsvNL()
    Counter.Buffer = Counter.Buffer + "OpenBrowser............... " + CStr(CommonTasks.Counter.OpenBrowser) + rsvNL()
    Counter.Buffer = Counter.Buffer + "OSLoginUserName........... " + CStr(CommonTasks.Counter.OSLoginUserName) + rsvNL()
    Counter.Buffer = Counter.Buffer + "RandomNumber.............. " + CStr(CommonTasks.Counter.RandomNumber) + rsvNL()
    Counter.Buffer = Counter.Buffer + "Read_DataTextFile......... " + CStr(CommonTasks.Counter.Read_DataTextFile) + rsvNL()
    Counter.Buffer = Counter.Buffer + "rsvNL (New Line).......... " + CStr(CommonTasks.Counter.rsvNL) + rsvNL()
    Counter.Buffer = Counter.Buffer + "rsvTab (Tab).............. " + CStr(CommonTasks.Counter.rsvTab) + rsvNL()
    Counter.Buffer = Counter.Buffer + "Save_DataTextFile......... " + CStr(CommonTasks.Counter.Save_DataTextFile) + rsvNL()
    Counter.Buffer = Counter.Buffer + "SendOutlookEmail.......... " + CStr(CommonTasks.Counter.SendOutlookEmail) + rsvNL()
    Counter.Buffer = Counter.Buffer + "Sequential_Get_Field...... " + CStr(CommonTasks.Counter.Sequential_Get_Field) + rsvNL()
    Counter.Buffer = Counter.Buffer + "String_IsEmpty............ " + CStr(CommonTasks.Counter.String_IsEmpty) + rsvNL()
    Counter.Buffer = Counter.Buffer + "SystemDate................ " + CStr(CommonTasks.Counter.SystemDate) + rsvNL()
    Counter.Buffer = Counter.Buffer + "SystemTime................ " + CStr(CommonTasks.Counter.SystemTime) + rsvNL()
    Counter.Buffer = Counter.Buffer + "Textbox_HighlightText..... " + CStr(CommonTasks.Counter.Textbox_HighlightText) + rsvNL()
    Counter.Buffer = Counter.Buffer + "Textbox_IsEmpty........... " + CStr(CommonTasks.Counter.Textbox_IsEmpty) + rsvNL()

    Return Counter.Buffer
End Function

End Module
