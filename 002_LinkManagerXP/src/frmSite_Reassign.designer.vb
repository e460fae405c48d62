Partial Class frmSite_Reassign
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSite_Reassign))
        Me.cboReassign = New System.Windows.Forms.ComboBox
        Me.lblCurrent = New System.Windows.Forms.Label
        Me.cmdReassign = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cboReassign
        '
        Me.cboReassign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReassign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReassign.Location = New System.Drawing.Point(24, 64)
        Me.cboReassign.Name = "cboReassign"
        Me.cboReassign.Size = New System.Drawing.Size(288, 22)
        Me.cboReassign.Sorted = True
        Me.cboReassign.TabIndex = 0
        '
        'lblCurrent
        '
        Me.lblCurrent.BackColor = System.Drawing.Color.White
        Me.lblCurrent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCurrent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrent.Location = New System.Drawing.Point(24, 16)
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.Size = New System.Drawing.Size(280, 21)
        Me.lblCurrent.TabIndex = 1
        Me.lblCurrent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdReassign
        '
        Me.cmdReassign.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReassign.Location = New System.Drawing.Point(128, 96)
        Me.cmdReassign.Name = "cmdReassign"
        Me.cmdReassign.TabIndex = 2
        Me.cmdReassign.Text = "Reassign"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Reassign"
        '
        'frmSite_Reassign
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(328, 126)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.cmdReassign, Me.lblCurrent, Me.cboReassign})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSite_Reassign"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Reassign Site"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblCurrent As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdReassign As System.Windows.Forms.Button
    Friend WithEvents cboReassign As System.Windows.Forms.ComboBox
End Class
