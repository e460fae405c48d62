Module Category

    Public Structure CategoryDiagnostics
        Dim File_01 As String
        Dim FileBackup As String
        Dim Buffer As String 'Stores a 'line' of data as it is being saved or loaded.
        Dim Index As Double 'Used during load.
        Dim LBound As Double 'Used to track Lbound value of array CATD
        Dim UBound As Double 'Used to store highest record number: The number after the last record
        Dim ProgBarLoadData As String
        Dim ProgBarSaveData As String


        Const LastDataField As Double = 3
        Const LastFillerField As Double = 12
        Const UBoundMax As Double = 99
    End Structure
    Public CAT_DIAG As CategoryDiagnostics

    Public Structure CategoryCounter
        Dim LoadData As Double
        Dim SaveData As Double
        Dim DeleteData As Double
        Dim DeleteRecord As Double
        Dim Buffer As String
    End Structure
    Public Counter As CategoryCounter

    'When Global data is required from this particular concept.
    Public Structure CategoryData
        Dim CategoryID As String
        Dim Name As String
        Dim FileCreateTime As String
    End Structure
    Public CATD(99) As CategoryData

    Public ExecuteSave As Boolean = True

    Public Sub InitializeData(ByVal NewRecord As Boolean, Optional ByVal Index As Integer = 0)

    End Sub

    Public Sub LoadData(Optional ByVal BackupFile As Boolean = False)
        Dim INDX As Double 'Primary Index for loop

        Counter.LoadData += 1
        If BackupFile = False Then 'We are not loading data from the backup file, so determine file 1 vs file 2.
            CAT_DIAG.Buffer = Read_DataTextFile(CAT_DIAG.File_01)
        Else
            CAT_DIAG.Buffer = Read_DataTextFile(CAT_DIAG.FileBackup)
        End If
        Dim Size As Double = Get_FieldCount(CAT_DIAG.Buffer)
        Dim Index As Double 'Used during load 'Index here works different than global Index variable here.
        Dim RF(Size) As String 'Stands for Raw Field; a repository of fields of date loaded but not yet allocated to proper array positions.
        ReDim CATD(0 To CInt(Size / CAT_DIAG.LastFillerField) + 9999)
        'Starting point may not always be first element in array. Use LBound as starting point for analysis.
        CAT_DIAG.LBound = 1

        'Redefine UBound
        CAT_DIAG.UBound = 0
        Sequential_Get_Field_String = CAT_DIAG.Buffer
        For INDX = 1 To Size
            RF(INDX) = Sequential_Get_Field()
            Index += 1
            If Index = 1 And RF(INDX) <> String.Empty Then CAT_DIAG.UBound += 1
            With CATD(CAT_DIAG.UBound)
                Select Case Index
                    Case 1
                        .CategoryID = RF(INDX)
                    Case 2
                        .Name = RF(INDX)
                    Case 3
                        .FileCreateTime = RF(INDX)
                    Case CAT_DIAG.LastFillerField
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
            MsgBox("Save not executed from procedure Category.SaveData." & rsvNL(2) & "Because" & rsvTab(2) & "Category.DeleteData.SaveNewData = False" _
                   & rsvNL() & "Explanation" & rsvTab() & "Application assumes you don't want to save over existing data!", vbCritical + vbOKOnly, "DEVELOPER REMINDER")
            Exit Sub
        End If

        'Each record will terminate with a pipe "|" unless the record happens to be the last record.

        CAT_DIAG.Buffer = String.Empty
        For INDX = CAT_DIAG.LBound To CAT_DIAG.UBound
            IDX = INDX
            CAT_DIAG.Buffer &= CATD(IDX).CategoryID & "|"
            CAT_DIAG.Buffer &= CATD(IDX).Name & "|"
            CAT_DIAG.Buffer &= CATD(IDX).FileCreateTime
            For SIDX = 4 To CAT_DIAG.LastFillerField 'Subtract to calculate # of filler fields.
                CAT_DIAG.Buffer &= "|" 'Add this to CAT_DIAG.Buffer
            Next SIDX
            '<Conditional Placement of trailing Pipe>
            If INDX < CAT_DIAG.UBound Then CAT_DIAG.Buffer &= "|"

        Next INDX

        ShareData.TimeStamp = SystemDate() & " " & SystemTime()
        Save_DataTextFile(ShareData.File, ShareData.TimeStamp)
        If BackupFile = False Then 'We are not loading data from the backup file, so determine file 1 vs file 2.
            Save_DataTextFile(CAT_DIAG.File_01, CAT_DIAG.Buffer)
        Else
            Save_DataTextFile(CAT_DIAG.FileBackup, CAT_DIAG.Buffer)
        End If

    End Sub

    Public Sub DeleteData(Optional ByVal BackupFile As Boolean = False, Optional ByVal SaveNewData As Boolean = False)
        Dim SaveChanges As Boolean = True 'The only valid coniditon for deleting the datastore.
        Counter.DeleteData += 1
        ExecuteSave = SaveNewData

        If SaveNewData = SaveChanges Then
            If BackupFile = False Then
                DeleteFile(CAT_DIAG.File_01)
            Else
                DeleteFile(CAT_DIAG.FileBackup)
            End If
        End If


        CAT_DIAG.UBound = 0

    End Sub
    Public Sub DeleteRecord(ByVal RecordIndex As Double)
        Counter.DeleteRecord += 1
        If RecordIndex <> CAT_DIAG.UBound Then
            'rearrange data from RecordIndex to CAT_DIAG.UBound
            For INDX As Double = RecordIndex To CAT_DIAG.UBound - 1
                'Duplicate current element to be like the next element after it.
                CATD(INDX).CategoryID = CATD(INDX + 1).CategoryID
                CATD(INDX).Name = CATD(INDX + 1).Name
                CATD(INDX).FileCreateTime = CATD(INDX + 1).FileCreateTime

            Next INDX

        End If
        CAT_DIAG.UBound -= 1
    End Sub
    Public Function WriteCounters() As String
        Counter.Buffer = rsvNL()
        Counter.Buffer &= "===============================" & rsvNL()
        Counter.Buffer &= "Counter from Category Module" & rsvNL()
        Counter.Buffer &= "-------------------------------" & rsvNL(2)

        Counter.Buffer &= "LoadData.................. " & Counter.LoadData & rsvNL()
        Counter.Buffer &= "SaveData.................. " & Counter.SaveData & rsvNL()
        Counter.Buffer &= "DeleteData................ " & Counter.DeleteData & rsvNL()
        Counter.Buffer &= "DeleteRecord.............. " & Counter.DeleteRecord & rsvNL()


        Return Counter.Buffer
    End Function
End Module
