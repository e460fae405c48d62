''' <summary>
''' Lets the user move the current link to another category. On load it shows Globals.Category and
''' fills the combo with the names in CATD. On Reassign it writes the chosen category's ID into the
''' matching LNKD entry, saves through Link.SaveData(False), confirms with a message and closes.
''' </summary>
Public Class frmSite_Reassign
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmSite_Reassign_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        lblCurrent.Text = Globals.Category

        For i = 1 To CAT_DIAG.UBound
            cboReassign.Items.Add(CATD(i).Name)
        Next

        ' Preselects the current category, so clicking Reassign without a change keeps the link
        ' where it is.
        cboReassign.Text = Globals.Category
    End Sub

    Private Sub cmdReassign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReassign.Click
        Dim i As Double

        For i = 1 To LNK_DIAG.UBound
            If LNKD(i).LinkID = Globals.LinkID Then
                ' The combo's Text is passed, so a typed name is used as well as a picked one.
                LNKD(i).CategoryID = AssignNumberToCategoryID(cboReassign.Text)
                Exit For
            End If
        Next

        ' The save runs after the in-memory update, so the new category ID is included.
        Link.SaveData(False)

        MsgBox(LNKD(i).URL & " has been reassigned to category " & cboReassign.Text & ".", _
                vbInformation + vbOKOnly, "Link Reassigned!")

        Me.Close()
    End Sub
End Class
