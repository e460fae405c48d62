<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSite_Count
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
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
        Me.cmdTotalCount = New System.Windows.Forms.Button
        Me.cmdMonthCount = New System.Windows.Forms.Button
        Me.cmdMonthAvg = New System.Windows.Forms.Button
        Me.cmdLastVisit = New System.Windows.Forms.Button
        Me.msfLinks = New AxMSFlexGridLib.AxMSFlexGrid
        Me.cmdAscend = New System.Windows.Forms.Button
        Me.cmdDescend = New System.Windows.Forms.Button
        Me.lblSort = New System.Windows.Forms.Label
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrLoad = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'cmdTotalCount
        '
        Me.cmdTotalCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTotalCount.Location = New System.Drawing.Point(16, 16)
        Me.cmdTotalCount.Name = "cmdTotalCount"
        Me.cmdTotalCount.Size = New System.Drawing.Size(96, 24)
        Me.cmdTotalCount.TabIndex = 0
        Me.cmdTotalCount.Text = "Total Count"
        '
        'cmdMonthCount
        '
        Me.cmdMonthCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMonthCount.Location = New System.Drawing.Point(120, 16)
        Me.cmdMonthCount.Name = "cmdMonthCount"
        Me.cmdMonthCount.Size = New System.Drawing.Size(96, 24)
        Me.cmdMonthCount.TabIndex = 1
        Me.cmdMonthCount.Text = "Month Count"
        '
        'cmdMonthAvg
        '
        Me.cmdMonthAvg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMonthAvg.Location = New System.Drawing.Point(224, 16)
        Me.cmdMonthAvg.Name = "cmdMonthAvg"
        Me.cmdMonthAvg.Size = New System.Drawing.Size(96, 24)
        Me.cmdMonthAvg.TabIndex = 2
        Me.cmdMonthAvg.Text = "Month Avg"
        '
        'cmdLastVisit
        '
        Me.cmdLastVisit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLastVisit.Location = New System.Drawing.Point(328, 16)
        Me.cmdLastVisit.Name = "cmdLastVisit"
        Me.cmdLastVisit.Size = New System.Drawing.Size(96, 24)
        Me.cmdLastVisit.TabIndex = 3
        Me.cmdLastVisit.Text = "Last Visit"
        '
        'msfLinks
        '
        Me.msfLinks.Location = New System.Drawing.Point(16, 48)
        Me.msfLinks.Name = "msfLinks"
        Me.msfLinks.Size = New System.Drawing.Size(408, 296)
        Me.msfLinks.TabIndex = 4
        Me.msfLinks.Cols = 3
        '
        'cmdAscend
        '
        Me.cmdAscend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAscend.Location = New System.Drawing.Point(16, 352)
        Me.cmdAscend.Name = "cmdAscend"
        Me.cmdAscend.Size = New System.Drawing.Size(80, 24)
        Me.cmdAscend.TabIndex = 5
        Me.cmdAscend.Text = "Ascend"
        '
        'cmdDescend
        '
        Me.cmdDescend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDescend.Location = New System.Drawing.Point(104, 352)
        Me.cmdDescend.Name = "cmdDescend"
        Me.cmdDescend.Size = New System.Drawing.Size(80, 24)
        Me.cmdDescend.TabIndex = 6
        Me.cmdDescend.Text = "Descend"
        '
        'lblSort
        '
        Me.lblSort.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSort.Location = New System.Drawing.Point(200, 356)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(120, 16)
        Me.lblSort.TabIndex = 7
        '
        'tmrLoad
        '
        '
        'frmSite_Count
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(440, 390)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSort, Me.cmdDescend, Me.cmdAscend, Me.msfLinks, Me.cmdLastVisit, Me.cmdMonthAvg, Me.cmdMonthCount, Me.cmdTotalCount})
        Me.MaximizeBox = False
        Me.Name = "frmSite_Count"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Site Count"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tmrLoad As System.Windows.Forms.Timer
    Friend WithEvents lblSort As System.Windows.Forms.Label
    Friend WithEvents msfLinks As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents cmdTotalCount As System.Windows.Forms.Button
    Friend WithEvents cmdDescend As System.Windows.Forms.Button
    Friend WithEvents cmdMonthCount As System.Windows.Forms.Button
    Friend WithEvents cmdMonthAvg As System.Windows.Forms.Button
    Friend WithEvents cmdLastVisit As System.Windows.Forms.Button
    Friend WithEvents cmdAscend As System.Windows.Forms.Button
End Class
