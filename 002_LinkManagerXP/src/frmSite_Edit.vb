''' <summary>
''' Dialog that changes the name, URL, login and password of the link Globals.LinkID names, with
''' the same refusals as frmSite_Add, then saves and closes.
''' </summary>
Public Class frmSite_Edit
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmSite_Edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Double

        ' Only the first link whose ID matches fills the boxes. With no match, all boxes stay
        ' empty.
        For i = 1 To LNK_DIAG.UBound
            If LNKD(i).LinkID = Globals.LinkID Then
                txtName.Text = LNKD(i).Name
                txtURL.Text = LNKD(i).URL
                txtLogin.Text = LNKD(i).Login
                txtPassword.Text = LNKD(i).Password
                Exit For
            End If
        Next
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim i As Double

        ' The edited link itself is skipped, so it may keep its own name.
        For i = 1 To LNK_DIAG.UBound
            If Trim(txtName.Text) = LNKD(i).Name And LNKD(i).LinkID <> Globals.LinkID Then
                MsgBox("Site already exists. Please enter another one.", MsgBoxStyle.OKOnly Or MsgBoxStyle.Critical, "Edit Error!")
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

        For i = 1 To LNK_DIAG.UBound
            If LNKD(i).LinkID = Globals.LinkID Then
                LNKD(i).Name = Trim(txtName.Text)
                LNKD(i).URL = Trim(txtURL.Text)
                LNKD(i).Login = txtLogin.Text
                LNKD(i).Password = txtPassword.Text
                Exit For
            End If
        Next

        Link.SaveData(False)

        Me.Close()
    End Sub
End Class
