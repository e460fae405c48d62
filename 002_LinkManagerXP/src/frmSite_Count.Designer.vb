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
