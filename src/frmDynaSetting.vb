''' <summary>
''' The Dynamics data file. OK stores the path with Put_Sys_Dyna and, when DynaConn already exists
''' (ツール → ホスト設定), connects it to the new file so that the next search reads it.
''' </summary>
Public Class frmDynaSetting

    Private Sub frmDynaSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMain.Icon
        Me.txtDataFile.Text = strDynaDBName
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Using dlgOpen As New OpenFileDialog
            ' The dialog opens on the file that is currently set.
            dlgOpen.FileName = Me.txtDataFile.Text
            If dlgOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.txtDataFile.Text = dlgOpen.FileName
            End If
        End Using
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim lngRet As Integer

        strDynaDBName = Me.txtDataFile.Text.Trim
        lngRet = Put_Sys_Dyna()

        ' With no connection yet, only the stored path changes and nothing is opened here.
        If Not DynaConn Is Nothing Then
            Try
                ' The old connection is closed before it is replaced.
                DynaConn.Close()
                strDynaConnection = Create_ConnectionStringDyna("")
                DynaConn = New OleDb.OleDbConnection(strDynaConnection)
                DynaConn.Open()
                DynaConnOpen = True
            Catch ex As Exception
                ' After any failure here DynaConnOpen is False, and the next search sees the
                ' connection as not open.
                DynaConnOpen = False
                MessageBox.Show("Dynamicsに接続できません。" & vbCrLf & ex.Message, "接続エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If

        Me.Close()
    End Sub
End Class
