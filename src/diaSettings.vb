' Lets the user view and edit the settings held in frmMain._mySettings. Load copies the three
' values into text boxes, browsing fills the path box from the file picker, and OK or Cancel just
' set DialogResult and close, leaving the settings object unchanged here.
Option Explicit On
Public Class diaSettings

    Private Sub diaSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'pull settings
        If frmMain._mySettings IsNot Nothing Then
            Me.txtDBPath.Text = frmMain._mySettings.DatabasePath
            Me.txtTargetIP.Text = frmMain._mySettings.TargetIPAddress
            ' The integer port is converted implicitly to text, so a port that was never set shows
            ' as 0.
            Me.txtTargetPort.Text = frmMain._mySettings.TargetPort
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub btnBrowseDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseDB.Click
        Dim dr As DialogResult = Me.ofd_OpenDB.ShowDialog(Me)
        If dr = Windows.Forms.DialogResult.OK Or dr = Windows.Forms.DialogResult.Yes Then
            Me.txtDBPath.Text = ofd_OpenDB.FileName
        End If

    End Sub
End Class
