' Shows which link is being opened, then hands its URL to the browser and closes itself, each step
' driven by a timer so the form appears before the browser starts.
Imports Microsoft
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.Win32
Imports Microsoft.Win32.Registry
Imports System.Data.OleDb

Public Class frmConnecting

    Private Sub frmConnecting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.lblURL.Text = URL
        Me.lblConnectingDisplay.Text = "Connecting To " + LinkName
        Me.tmrLoad.Enabled = True

    End Sub

    Private Sub tmrUnload_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUnload.Tick

        Me.tmrUnload.Enabled = False
        Close()

    End Sub

    ''' <summary>
    ''' Each timer disables itself before acting, so its tick runs once; the browser opens the label
    ''' text that Load filled from URL.
    ''' </summary>
    Private Sub tmrLoad_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLoad.Tick

        Me.tmrLoad.Enabled = False
        OpenBrowser(Me.lblURL.Text)
        Me.tmrUnload.Enabled = True

    End Sub

End Class
