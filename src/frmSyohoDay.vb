''' <summary>
''' Lets the user pick a day and passes it back in strNowSyohoDay; loading clears it and only OK
''' fills it, so an empty value means Cancel or closing without OK.
''' </summary>
Public Class frmSyohoDay

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        strNowSyohoDay = ""
        Me.Close()
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Copies the control's displayed text, not its date value.
        strNowSyohoDay = Me.txtDay.Text
        Me.Close()
    End Sub
    Private Sub frmSyohoDay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMain.Icon
        '-------------------------------------
        strNowSyohoDay = ""
        Me.txtDay.Value = Date.Today
        '-------------------------------------

    End Sub
End Class
