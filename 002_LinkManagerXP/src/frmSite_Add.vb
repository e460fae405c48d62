''' <summary>
''' Dialog that appends a link to LNKD, rejecting blank names and URLs and names another link
''' already has, then saves and closes. Globals.LinkID is left on the new link.
''' </summary>
Public Class frmSite_Add
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmSite_Add_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        For i = 1 To CAT_DIAG.UBound
            cboCategory.Items.Add(CATD(i).Name)
        Next

        ' With "<ALL>" (not in the list) or no category selected, the first category is the default.
        If Globals.Category <> "" AndAlso cboCategory.Items.Contains(Globals.Category) Then
            cboCategory.Text = Globals.Category
        Else
            cboCategory.Text = CATD(1).Name
        End If
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim i As Double

        ' Rows are matched to links by name, so no two links may share one.
        For i = 1 To LNK_DIAG.UBound
            If Trim(txtName.Text) = LNKD(i).Name Then
                MsgBox("Site already exists. Please enter another one.", MsgBoxStyle.OKOnly Or MsgBoxStyle.Critical, "Add Error!")
                CommonTasks.Textbox_HighlightText(txtName)
                Exit Sub
            End If
        Next i

        'Verify that the name and URL are not empty
        If CommonTasks.String_IsEmpty(txtName.Text) = True Then
            CommonTasks.Textbox_HighlightText(txtName)
            Exit Sub
        End If
        If CommonTasks.String_IsEmpty(txtURL.Text) = True Then
            CommonTasks.Textbox_HighlightText(txtURL)
            Exit Sub
        End If

        ' The new entry takes the index after the last one, so LNKD must already reach that index.
        LNK_DIAG.UBound += 1
        With LNKD(LNK_DIAG.UBound)
            .LinkID = AssignLinkID()
            .CategoryID = AssignNumberToCategoryID(cboCategory.Text)
            .Name = Trim(txtName.Text)
            .URL = Trim(txtURL.Text)
            .Login = txtLogin.Text
            .Password = txtPassword.Text
            .FileCreateTime = SystemDate() & " " & SystemTime()
            ' frmMain reselects the new link's row by this ID.
            Globals.LinkID = .LinkID
        End With

        Link.SaveData(False)

        Me.Close()
    End Sub
End Class
