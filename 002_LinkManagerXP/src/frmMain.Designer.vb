Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lstCategories As System.Windows.Forms.ListBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents msfLinks As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents tmrLoad As System.Windows.Forms.Timer
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents cmdFlip As System.Windows.Forms.Button
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents sbLastAccess As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbCategories As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbSiteCount As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbSiteTotal As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuCategory_Add As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCategory_Delete As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents mnuSites_Edit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSites_Add As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSites_Delete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSites_Reassign As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSites_Popup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFavorites As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUpload As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDownload As System.Windows.Forms.MenuItem
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents mnuFile_Delete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_Load As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContext_Reassign As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_Save As System.Windows.Forms.MenuItem
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents mnuContext_Delete As System.Windows.Forms.MenuItem
    Friend WithEvents lblLinks As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSites_Count As System.Windows.Forms.MenuItem
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
    Friend WithEvents mnuContext_Edit As System.Windows.Forms.MenuItem
    Friend WithEvents tmrBlack As System.Windows.Forms.Timer
    Friend WithEvents tmrDarkBlue As System.Windows.Forms.Timer
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuSites_Minimize As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSites As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContext As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuContext_Add As System.Windows.Forms.MenuItem
End Class
