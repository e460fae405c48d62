''' <summary>
''' Dialog that removes a category and every link filed under it, then saves both lists. The first
''' category cannot be removed.
''' </summary>
Public Class frmCategory_Delete

#Region "Form Load"

    Private Sub frmCategory_Delete_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        'Loads all available categories
        For i = 1 To CAT_DIAG.UBound
            lstCategories.Items.Add(CATD(i).Name)
        Next i

    End Sub

#End Region

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim sCategory_ID As String
        Dim lngLoopCounter As Double
        Dim nCategoryLink_Count As Integer
        Dim sCategoryLinks As String
        Dim nCategoryArray_Element As Integer

        ' The click stops when String_IsEmpty reports the selected item as empty.
        'Verify that the value is not empty
        If CommonTasks.String_IsEmpty(CStr(lstCategories.SelectedItem)) = True Then
            Exit Sub
        End If

        ' CATD(1) is the default category and is matched by name. Names are unique because the add
        ' dialog refuses duplicates.
        If lstCategories.SelectedItem = CATD(1).Name Then
            Exit Sub
        End If
        sCategory_ID = AssignNumberToCategoryID(CStr(lstCategories.SelectedItem))
        For lngLoopCounter = 1 To LNK_DIAG.UBound
            If LNKD(lngLoopCounter).CategoryID = sCategory_ID Then
                'check to see if any links have the deleted category
                'if no links exist then don't do the following
                nCategoryLink_Count = (nCategoryLink_Count + 1)
                ' The first URL starts without a line break, so the message lists one tab-indented
                ' URL per line.
                If nCategoryLink_Count = 1 Then
                    sCategoryLinks = CommonTasks.rsvTab(1) & LNKD(lngLoopCounter).URL
                Else
                    sCategoryLinks = sCategoryLinks & CommonTasks.rsvNL(1) & CommonTasks.rsvTab(1) & LNKD(lngLoopCounter).URL
                End If
            End If
        Next lngLoopCounter
        ' A category with no links is deleted without asking.
        If nCategoryLink_Count > 0 Then
            'check to see if category selected has has any links associated with it prior to deleting category
            If MsgBox("There are " & nCategoryLink_Count & " link(s) associated with this category." & CommonTasks.rsvNL(1) & "If you delete this category you will delete:" & CommonTasks.rsvNL(1) & sCategoryLinks & CommonTasks.rsvNL(2) & "Are you sure you would like to delete?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete Category") = vbNo Then
                Exit Sub
            End If
        End If
        ' Leaves nCategoryArray_Element at the index whose ID matches the selection.
        For nCategoryArray_Element = 1 To CInt(CAT_DIAG.UBound)
            'find the element number of category selected for deletion
            If CATD(nCategoryArray_Element).CategoryID = sCategory_ID Then
                Exit For
            End If
        Next nCategoryArray_Element
        ' The category goes first, and its links are then found by the saved ID rather than by the
        ' category entry.
        Call Category.DeleteRecord(nCategoryArray_Element)
        ' After each link deletion the scan starts again from 1 and reads LNK_DIAG.UBound afresh,
        ' so it never relies on indexes from before the removal. Exit Do is reached only after a
        ' full pass finds no match.
        Do
            For lngLoopCounter = 1 To LNK_DIAG.UBound
                'Delete all links containing category deleted
                If LNKD(lngLoopCounter).CategoryID = sCategory_ID Then
                    Call Link.DeleteRecord(lngLoopCounter)
                    Continue Do
                End If
            Next lngLoopCounter
            Exit Do
        Loop
        ' Both lists are saved only after all removals, so neither file is written in between.
        Category.SaveData(False)
        Call Link.SaveData(False)
        ' Uses SelectedItem before it is removed from the list below.
        MsgBox(lstCategories.SelectedItem & " was deleted!", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "Category Deleted!")

        lstCategories.Items.Remove(lstCategories.SelectedItem)
    End Sub
End Class
