''' <summary>
''' Lets the user add a category: the list shows CATD names from index 1 through CAT_DIAG.UBound,
''' and Add rejects duplicates and blank input, appends the trimmed text with a new ID, redisplays
''' the list and saves it.
''' </summary>
Public Class frmCategory_Add

#Region "Form Load"

    Private Sub frmCategory_Add_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        'Loads all available categories
        For i = 1 To CAT_DIAG.UBound
            lstCategories.Items.Add(CATD(i).Name)
        Next i

    End Sub

#End Region

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim lngLoopCounter As Integer

        'Verify that the value is not already in listbox
        For lngLoopCounter = 1 To CAT_DIAG.UBound
            ' Only the input is trimmed, so "News " matches a stored "News".
            If Trim(txtAdd.Text) = CATD(lngLoopCounter).Name Then
                MsgBox("Category already exists. Please enter another one.", MsgBoxStyle.OKOnly Or MsgBoxStyle.Critical, "Add Error!")
                CommonTasks.Textbox_HighlightText(txtAdd)
                Exit Sub
            End If
        Next lngLoopCounter

        'Verify that the value is not empty
        If CommonTasks.String_IsEmpty(txtAdd.Text) = True Then
            CommonTasks.Textbox_HighlightText(txtAdd)
            Exit Sub
        End If
        ' The count is raised first so the ID and name fill the slot after the old last entry,
        ' e.g. UBound 4 becomes 5 and CATD(5) is written.
        CAT_DIAG.UBound = CAT_DIAG.UBound + 1
        CATD(CAT_DIAG.UBound).CategoryID = AssignCategoryID()
        CATD(CAT_DIAG.UBound).Name = Trim(txtAdd.Text)
        txtAdd.Text = String.Empty
        lstCategories.Items.Clear()
        For lngLoopCounter = 1 To CAT_DIAG.UBound
            lstCategories.Items.Add(CATD(lngLoopCounter).Name)
        Next lngLoopCounter

        Category.SaveData(False)
        Beep()
    End Sub
End Class
