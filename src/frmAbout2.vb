''' <summary>
''' Shows the main window's icon, the application title and the full assembly version; OK only
''' closes the dialog.
''' </summary>
Public Class frmAbout2

    Private Sub frmAbout2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMain.Icon
        Me.lbTitle.Text = My.Application.Info.Title
        Me.lbVersion.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
