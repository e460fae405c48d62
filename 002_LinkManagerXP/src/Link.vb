Module Link
    Public Structure LinkDiagnostics
        Dim File_01 As String
        Dim FileBackup As String
        Dim Buffer As String 'Stores a 'line' of data as it is being saved or loaded.
        Dim Index As Double 'Used during load.
        Dim LBound As Double 'Used to track Lbound value of array LNKD
        Dim UBound As Double 'Used to store highest record number: The number after the last record
        Dim ProgBarLoadData As String
        Dim ProgBarSaveData As String


        Const LastDataField As Double = 18
        Const LastFillerField As Double = 25
        Const UBoundMax As Double = 99
    End Structure
    Public LNK_DIAG As LinkDiagnostics
    Public Structure LinkCounter
        Dim LoadData As Double
        Dim SaveData As Double
        Dim DeleteData As Double
        Dim DeleteRecord As Double
        Dim Buffer As String
    End Structure
    Public Counter As LinkCounter

    'When Global data is required from this particular concept.
    Public Structure LinkData
        Dim LinkID As String '1
        Dim Name As String '2
        Dim URL As String '3
        Dim CategoryID As String '4
        Dim FileCreateTime As String '5
        Dim LastVisit As String '6
        Dim TotalCount As String '7
        Dim Filler_1 As String '8
        Dim MonthCount As String '9
        Dim MonthCountAvg As String '10 - The average count per month.
        Dim MonthCounter As String '11 - The number of months counted to perform equation.
        Dim Login As String '12 - The users login
        Dim Password As String '13 - The users password
        Dim Filler_2 As String '14
        Dim MonthMemory As String '15 - The month when the month count was saved.... if not the current month then save it.
        Dim Filler_3 As String '16
        Dim Filler_4 As String '17
        Dim Filler_5 As String '18
    End Structure
    Public LNKD(99) As LinkData

    Public ExecuteSave As Boolean = True

    Public Sub InitializeData(ByVal NewRecord As Boolean, Optional ByVal Index As Integer = 0)

    End Sub
    Public Sub LoadData(Optional ByVal BackupFile As Boolean = False)
        Dim INDX As Double 'Primary Index for loop

        Counter.LoadData += 1
        If BackupFile = False Then
            LNK_DIAG.Buffer = Read_DataTextFile(LNK_DIAG.File_01)
        Else
            LNK_DIAG.Buffer = Read_DataTextFile(LNK_DIAG.FileBackup)
        End If
        Dim Size As Double = Get_FieldCount(LNK_DIAG.Buffer)
        Dim Index As Double 'Used during load 'Index here works different than global Index variable here.
        Dim RF(Size) As String 'Stands for Raw Field; a repository of fields of date loaded but not yet allocated to proper array positions.
        ReDim LNKD(0 To CInt(Size / LNK_DIAG.LastFillerField) + 9999)
        'Starting point may not always be first element in array. Use LBound as starting point for analysis.
        LNK_DIAG.LBound = 1

        'Redefine UBound
        LNK_DIAG.UBound = 0
        Sequential_Get_Field_String = LNK_DIAG.Buffer
        For INDX = 1 To Size
            RF(INDX) = Sequential_Get_Field()
            Index += 1
            If Index = 1 And RF(INDX) <> String.Empty Then LNK_DIAG.UBound += 1
            With LNKD(LNK_DIAG.UBound)
                Select Case Index
                    Case 1
                        .LinkID = RF(INDX)
                    Case 2
                        .Name = RF(INDX)
                    Case 3
                        .URL = RF(INDX)
                    Case 4
                        .CategoryID = RF(INDX)
                    Case 5
                        .FileCreateTime = RF(INDX)
                    Case 6
                        .LastVisit = RF(INDX)
                    Case 7
                        .TotalCount = RF(INDX)
                    Case 8
                        .Filler_1 = RF(INDX)
                    Case 9
                        .MonthCount = RF(INDX)
                    Case 10
                        .MonthCountAvg = RF(INDX)
                    Case 11
                        .MonthCounter = RF(INDX)
                    Case 12
                        .Login = RF(INDX)
                    Case 13
                        .Password = UnprotectPassword(RF(INDX))
                    Case 14
                        .Filler_2 = RF(INDX)
                    Case 15
                        .MonthMemory = RF(INDX)
                    Case 16
                        .Filler_3 = RF(INDX)
                    Case 17
                        .Filler_4 = RF(INDX)
                    Case 18
                        .Filler_5 = RF(INDX)
                    Case LNK_DIAG.LastFillerField
                        Index = 0
                End Select
            End With
        Next INDX
    End Sub
    Public Sub SaveData(Optional ByVal BackupFile As Boolean = False)
        Dim INDX As Double 'Primary Index for loop
        Dim SIDX As Double 'Secondary Index for loop, nested index used for identifying filler pipes
        Dim IDX As Integer 'Index variable used inside loop for resolving scope ambiguity

        Counter.SaveData += 1
        If ExecuteSave = False Then
            MsgBox("Save not executed from procedure Link.SaveData." & rsvNL(2) & "Because" & rsvTab(2) & "Link.DeleteData.SaveNewData = False" _
                   & rsvNL() & "Explanation" & rsvTab() & "Application assumes you don't want to save over existing data!", vbCritical + vbOKOnly, "DEVELOPER REMINDER")
            Exit Sub
        End If

        'Each record will terminate with a pipe "|" unless the record happens to be the last record.

        LNK_DIAG.Buffer = String.Empty
        For INDX = LNK_DIAG.LBound To LNK_DIAG.UBound
            IDX = INDX
            LNK_DIAG.Buffer &= LNKD(IDX).LinkID & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).Name & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).URL & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).CategoryID & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).FileCreateTime & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).LastVisit & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).TotalCount & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).Filler_1 & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).MonthCount & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).MonthCountAvg & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).MonthCounter & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).Login & "|"
            LNK_DIAG.Buffer &= ProtectPassword(LNKD(IDX).Password) & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).Filler_2 & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).MonthMemory & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).Filler_3 & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).Filler_4 & "|"
            LNK_DIAG.Buffer &= LNKD(IDX).Filler_5
            For SIDX = 19 To LNK_DIAG.LastFillerField 'Subtract to calculate # of filler fields.
                LNK_DIAG.Buffer &= "|" 'Add this to LNK_DIAG.Buffer
            Next SIDX
            '<Conditional Placement of trailing Pipe>
            If INDX < LNK_DIAG.UBound Then LNK_DIAG.Buffer &= "|"
        Next INDX

        ShareData.TimeStamp = SystemDate() & " " & SystemTime()
        Save_DataTextFile(ShareData.File, ShareData.TimeStamp)
        If BackupFile = False Then 'We are not loading data from the backup file, so determine file 1 vs file 2.
            Save_DataTextFile(LNK_DIAG.File_01, LNK_DIAG.Buffer)
        Else
            Save_DataTextFile(LNK_DIAG.FileBackup, LNK_DIAG.Buffer)
        End If

    End Sub
    Public Sub DeleteData(Optional ByVal BackupFile As Boolean = False, Optional ByVal SaveNewData As Boolean = False)
        Dim SaveChanges As Boolean = True 'The only valid coniditon for deleting the datastore.

        Counter.DeleteData += 1
        ExecuteSave = SaveNewData
        If SaveNewData = SaveChanges Then
            If BackupFile = False Then
                DeleteFile(LNK_DIAG.File_01)
            Else
                DeleteFile(LNK_DIAG.FileBackup)
            End If
        End If
        LNK_DIAG.UBound = 0
    End Sub
    Public Sub DeleteRecord(ByVal RecordIndex As Double)
        Counter.DeleteRecord += 1
        If RecordIndex <> LNK_DIAG.UBound Then
            'rearrange data from RecordIndex to LNK_DIAG.UBound
            For INDX As Double = RecordIndex To LNK_DIAG.UBound - 1
                'Duplicate current element to be like the next element after it.
                LNKD(INDX).LinkID = LNKD(INDX + 1).LinkID
                LNKD(INDX).Name = LNKD(INDX + 1).Name
                LNKD(INDX).URL = LNKD(INDX + 1).URL
                LNKD(INDX).CategoryID = LNKD(INDX + 1).CategoryID
                LNKD(INDX).FileCreateTime = LNKD(INDX + 1).FileCreateTime
                LNKD(INDX).LastVisit = LNKD(INDX + 1).LastVisit
                LNKD(INDX).TotalCount = LNKD(INDX + 1).TotalCount
                LNKD(INDX).Filler_1 = LNKD(INDX + 1).Filler_1
                LNKD(INDX).MonthCount = LNKD(INDX + 1).MonthCount
                LNKD(INDX).MonthCountAvg = LNKD(INDX + 1).MonthCountAvg
                LNKD(INDX).MonthCounter = LNKD(INDX + 1).MonthCounter
                LNKD(INDX).Login = LNKD(INDX + 1).Login
                LNKD(INDX).Password = LNKD(INDX + 1).Password
                LNKD(INDX).Filler_2 = LNKD(INDX + 1).Filler_2
                LNKD(INDX).MonthMemory = LNKD(INDX + 1).MonthMemory
                LNKD(INDX).Filler_3 = LNKD(INDX + 1).Filler_3
                LNKD(INDX).Filler_4 = LNKD(INDX + 1).Filler_4
                LNKD(INDX).Filler_5 = LNKD(INDX + 1).Filler_5

            Next INDX

        End If
        LNK_DIAG.UBound -= 1
    End Sub
    ''' <summary>
    ''' In the data files a password is kept protected for the Windows account (DPAPI), marked "DPAPI:".
    ''' A shared data folder named in DATAREAD.txt is read by other accounts too, so there it stays plain.
    ''' </summary>
    Private Function ProtectPassword(ByVal Password As String) As String
        If Password = "" Or DefaultMain.PROGRAM.Flex_Directory <> DefaultMain.PROGRAM.Directory Then Return Password
        Return "DPAPI:" & Convert.ToBase64String(Security.Cryptography.ProtectedData.Protect(Text.Encoding.UTF8.GetBytes(Password), Nothing, Security.Cryptography.DataProtectionScope.CurrentUser))
    End Function
    ''' <summary>
    ''' A password without the mark, as older files hold it, or one protected for another account, is
    ''' kept as it stands.
    ''' </summary>
    Private Function UnprotectPassword(ByVal Stored As String) As String
        If Left(Stored, 6) <> "DPAPI:" Then Return Stored
        Try
            Return Text.Encoding.UTF8.GetString(Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(Mid(Stored, 7)), Nothing, Security.Cryptography.DataProtectionScope.CurrentUser))
        Catch ex As Security.Cryptography.CryptographicException
            Return Stored
        End Try
    End Function
    Public Function WriteCounters() As String
        Counter.Buffer = rsvNL()
        Counter.Buffer &= "===============================" & rsvNL()
        Counter.Buffer &= "Counter from Link Module" & rsvNL()
        Counter.Buffer &= "-------------------------------" & rsvNL(2)

        Counter.Buffer &= "LoadData.................. " & Counter.LoadData & rsvNL()
        Counter.Buffer &= "SaveData.................. " & Counter.SaveData & rsvNL()
        Counter.Buffer &= "DeleteData................ " & Counter.DeleteData & rsvNL()
        Counter.Buffer &= "DeleteRecord.............. " & Counter.DeleteRecord & rsvNL()

        Return Counter.Buffer
    End Function
End Module
