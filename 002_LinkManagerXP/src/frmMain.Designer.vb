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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblCategory = New System.Windows.Forms.Label
        Me.lstCategories = New System.Windows.Forms.ListBox
        Me.lblLinks = New System.Windows.Forms.Label
        Me.msfLinks = New AxMSFlexGridLib.AxMSFlexGrid
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.cmdFlip = New System.Windows.Forms.Button
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.sbLastAccess = New System.Windows.Forms.StatusBarPanel
        Me.sbCategories = New System.Windows.Forms.StatusBarPanel
        Me.sbSiteCount = New System.Windows.Forms.StatusBarPanel
        Me.sbSiteTotal = New System.Windows.Forms.StatusBarPanel
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuFile_Save = New System.Windows.Forms.MenuItem
        Me.mnuFile_Load = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuFile_Delete = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuCategory_Add = New System.Windows.Forms.MenuItem
        Me.mnuCategory_Delete = New System.Windows.Forms.MenuItem
        Me.mnuSites = New System.Windows.Forms.MenuItem
        Me.mnuSites_Add = New System.Windows.Forms.MenuItem
        Me.mnuSites_Edit = New System.Windows.Forms.MenuItem
        Me.mnuSites_Delete = New System.Windows.Forms.MenuItem
        Me.mnuSites_Reassign = New System.Windows.Forms.MenuItem
        Me.mnuSites_Count = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuSites_Minimize = New System.Windows.Forms.MenuItem
        Me.mnuSites_Popup = New System.Windows.Forms.MenuItem
        Me.mnuFavorites = New System.Windows.Forms.MenuItem
        Me.mnuUpload = New System.Windows.Forms.MenuItem
        Me.mnuDownload = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.mnuContext = New System.Windows.Forms.ContextMenu
        Me.mnuContext_Add = New System.Windows.Forms.MenuItem
        Me.mnuContext_Edit = New System.Windows.Forms.MenuItem
        Me.mnuContext_Delete = New System.Windows.Forms.MenuItem
        Me.mnuContext_Reassign = New System.Windows.Forms.MenuItem
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.tmrLoad = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBlack = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDarkBlue = New System.Windows.Forms.Timer(Me.components)
        CType(Me.sbLastAccess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbCategories, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbSiteCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbSiteTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCategory
        '
        Me.lblCategory.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategory.Location = New System.Drawing.Point(16, 8)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(200, 16)
        Me.lblCategory.TabIndex = 5
        Me.lblCategory.Text = "Categories"
        '
        'lstCategories
        '
        Me.lstCategories.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstCategories.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCategories.ItemHeight = 15
        Me.lstCategories.Location = New System.Drawing.Point(16, 24)
        Me.lstCategories.Name = "lstCategories"
        Me.lstCategories.Size = New System.Drawing.Size(200, 332)
        Me.lstCategories.TabIndex = 0
        '
        'lblLinks
        '
        Me.lblLinks.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinks.Location = New System.Drawing.Point(240, 8)
        Me.lblLinks.Name = "lblLinks"
        Me.lblLinks.Size = New System.Drawing.Size(100, 16)
        Me.lblLinks.TabIndex = 6
        Me.lblLinks.Text = "Links"
        '
        'msfLinks
        '
        Me.msfLinks.Location = New System.Drawing.Point(232, 24)
        Me.msfLinks.Name = "msfLinks"
        Me.msfLinks.Size = New System.Drawing.Size(400, 336)
        Me.msfLinks.TabIndex = 1
        Me.msfLinks.Cols = 4
        '
        'txtUsername
        '
        Me.txtUsername.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUsername.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsername.Location = New System.Drawing.Point(232, 368)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(88, 20)
        Me.txtUsername.TabIndex = 2
        Me.txtUsername.Text = ""
        Me.txtUsername.Visible = False
        '
        'txtPassword
        '
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPassword.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(328, 368)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(88, 20)
        Me.txtPassword.TabIndex = 3
        Me.txtPassword.Text = ""
        Me.txtPassword.Visible = False
        '
        'cmdFlip
        '
        Me.cmdFlip.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFlip.Location = New System.Drawing.Point(16, 368)
        Me.cmdFlip.Name = "cmdFlip"
        Me.cmdFlip.Size = New System.Drawing.Size(80, 24)
        Me.cmdFlip.TabIndex = 4
        Me.cmdFlip.Text = "Flip"
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 408)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbLastAccess, Me.sbCategories, Me.sbSiteCount, Me.sbSiteTotal})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(648, 22)
        Me.StatusBar.TabIndex = 7
        '
        'sbLastAccess
        '
        Me.sbLastAccess.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbLastAccess.Text = "Last Accessed:"
        '
        'sbCategories
        '
        Me.sbCategories.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbCategories.Text = "Categories:"
        '
        'sbSiteCount
        '
        Me.sbSiteCount.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbSiteCount.Text = "Site Count:"
        '
        'sbSiteTotal
        '
        Me.sbSiteTotal.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbSiteTotal.Text = "Site Total:"
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.mnuSites, Me.mnuFavorites, Me.MenuItem14})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile_Save, Me.mnuFile_Load, Me.MenuItem3, Me.mnuFile_Delete})
        Me.MenuItem1.Text = "&File"
        '
        'mnuFile_Save
        '
        Me.mnuFile_Save.Index = 0
        Me.mnuFile_Save.Text = "&Save"
        '
        'mnuFile_Load
        '
        Me.mnuFile_Load.Index = 1
        Me.mnuFile_Load.Text = "&Load"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'mnuFile_Delete
        '
        Me.mnuFile_Delete.Index = 3
        Me.mnuFile_Delete.Text = "&Delete"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCategory_Add, Me.mnuCategory_Delete})
        Me.MenuItem2.Text = "&Category"
        '
        'mnuCategory_Add
        '
        Me.mnuCategory_Add.Index = 0
        Me.mnuCategory_Add.Text = "&Add"
        '
        'mnuCategory_Delete
        '
        Me.mnuCategory_Delete.Index = 1
        Me.mnuCategory_Delete.Text = "&Delete"
        '
        'mnuSites
        '
        Me.mnuSites.Index = 2
        Me.mnuSites.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSites_Add, Me.mnuSites_Edit, Me.mnuSites_Delete, Me.mnuSites_Reassign, Me.mnuSites_Count, Me.MenuItem5, Me.mnuSites_Minimize, Me.mnuSites_Popup})
        Me.mnuSites.Text = "&Sites"
        '
        'mnuSites_Add
        '
        Me.mnuSites_Add.Index = 0
        Me.mnuSites_Add.Text = "&Add"
        '
        'mnuSites_Edit
        '
        Me.mnuSites_Edit.Enabled = False
        Me.mnuSites_Edit.Index = 1
        Me.mnuSites_Edit.Text = "&Edit"
        '
        'mnuSites_Delete
        '
        Me.mnuSites_Delete.Enabled = False
        Me.mnuSites_Delete.Index = 2
        Me.mnuSites_Delete.Text = "&Delete"
        '
        'mnuSites_Reassign
        '
        Me.mnuSites_Reassign.Enabled = False
        Me.mnuSites_Reassign.Index = 3
        Me.mnuSites_Reassign.Text = "&Reassign"
        '
        'mnuSites_Count
        '
        Me.mnuSites_Count.Index = 4
        Me.mnuSites_Count.Text = "&Count"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 5
        Me.MenuItem5.Text = "-"
        '
        'mnuSites_Minimize
        '
        Me.mnuSites_Minimize.Index = 6
        Me.mnuSites_Minimize.Text = "&Minimize"
        '
        'mnuSites_Popup
        '
        Me.mnuSites_Popup.Index = 7
        Me.mnuSites_Popup.Text = "&Popup"
        '
        'mnuFavorites
        '
        Me.mnuFavorites.Index = 3
        Me.mnuFavorites.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUpload, Me.mnuDownload})
        Me.mnuFavorites.Text = "F&avorites"
        '
        'mnuUpload
        '
        Me.mnuUpload.Index = 0
        Me.mnuUpload.Text = "&Upload"
        '
        'mnuDownload
        '
        Me.mnuDownload.Index = 1
        Me.mnuDownload.Text = "&Download"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 4
        Me.MenuItem14.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAbout})
        Me.MenuItem14.Text = "&Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 0
        Me.mnuAbout.Text = "&About"
        '
        'mnuContext
        '
        Me.mnuContext.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuContext_Add, Me.mnuContext_Edit, Me.mnuContext_Delete, Me.mnuContext_Reassign})
        '
        'mnuContext_Add
        '
        Me.mnuContext_Add.Index = 0
        Me.mnuContext_Add.Text = "Add"
        '
        'mnuContext_Edit
        '
        Me.mnuContext_Edit.Index = 1
        Me.mnuContext_Edit.Text = "Edit"
        '
        'mnuContext_Delete
        '
        Me.mnuContext_Delete.Index = 2
        Me.mnuContext_Delete.Text = "Delete"
        '
        'mnuContext_Reassign
        '
        Me.mnuContext_Reassign.Index = 3
        Me.mnuContext_Reassign.Text = "Reassign"
        '
        'tmrLoad
        '
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 1000
        '
        'tmrBlack
        '
        Me.tmrBlack.Interval = 200
        '
        'tmrDarkBlue
        '
        Me.tmrDarkBlue.Interval = 200
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(648, 430)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.StatusBar, Me.cmdFlip, Me.txtPassword, Me.txtUsername, Me.msfLinks, Me.lblLinks, Me.lstCategories, Me.lblCategory})
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Link Manager XP"
        CType(Me.sbLastAccess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbCategories, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbSiteCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbSiteTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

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
