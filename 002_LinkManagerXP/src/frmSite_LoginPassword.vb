''' <summary>
''' Shows the login and password stored for the link whose LinkID equals Globals.LinkID in two text
''' boxes that ignore typed keys, and closes when OK is clicked.
''' </summary>
Public Class frmSite_LoginPassword
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub frmSite_LoginPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Double

        ' Scans entries 1 through LNK_DIAG.UBound and stops at the first matching LinkID; if none
        ' matches, both boxes keep their designer text.
        For i = 1 To LNK_DIAG.UBound
            If LNKD(i).LinkID = Globals.LinkID Then
                txtLogin.Text = LNKD(i).Login
                txtPassword.Text = LNKD(i).Password
                Exit For
            End If
        Next
    End Sub

    Private Sub txtLogin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLogin.KeyPress
        ' Marking every key press handled discards the typed character, so the stored values are
        ' shown but cannot be typed over.
        e.Handled = True
    End Sub

    Private Sub txtPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        e.Handled = True
    End Sub
End Class
