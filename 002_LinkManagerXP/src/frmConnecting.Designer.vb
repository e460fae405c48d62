<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnecting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmConnecting))
        Me.lblConnectingDisplay = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblURL = New System.Windows.Forms.Label
        Me.tmrUnload = New System.Windows.Forms.Timer(Me.components)
        Me.tmrLoad = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblConnectingDisplay
        '
        Me.lblConnectingDisplay.BackColor = System.Drawing.Color.Gray
        Me.lblConnectingDisplay.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectingDisplay.ForeColor = System.Drawing.Color.White
        Me.lblConnectingDisplay.Location = New System.Drawing.Point(0, 24)
        Me.lblConnectingDisplay.Name = "lblConnectingDisplay"
        Me.lblConnectingDisplay.Size = New System.Drawing.Size(352, 16)
        Me.lblConnectingDisplay.TabIndex = 0
        Me.lblConnectingDisplay.Text = "Connecting To"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(248, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Please Wait"
        '
        'lblURL
        '
        Me.lblURL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblURL.ForeColor = System.Drawing.Color.White
        Me.lblURL.Location = New System.Drawing.Point(8, 48)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(336, 32)
        Me.lblURL.TabIndex = 2
        Me.lblURL.Text = "Label3"
        Me.lblURL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrUnload
        '
        '
        'tmrLoad
        '
        Me.tmrLoad.Interval = 500
        '
        'frmConnecting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.RosyBrown
        Me.ClientSize = New System.Drawing.Size(352, 120)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblURL, Me.Label2, Me.lblConnectingDisplay})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmConnecting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Connecting..."
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblConnectingDisplay As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tmrUnload As System.Windows.Forms.Timer
    Friend WithEvents tmrLoad As System.Windows.Forms.Timer
    Friend WithEvents lblURL As System.Windows.Forms.Label

End Class
