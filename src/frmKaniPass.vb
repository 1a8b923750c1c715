''' <summary>
''' The trial and licence dialog. It leaves intUserComplet at -1 (quit) unless the trial or a
''' registered password lets the program go on.
''' </summary>
Public Class frmKaniPass

    Private Sub frmKaniPass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sb As New System.Text.StringBuilder(256)
        Dim intDay As Integer
        Dim lngRet As Integer

        Me.Icon = frmMain.Icon
        ' The value stays -1 (quit) unless a password check or one of the buttons below sets it,
        ' so closing the window any other way ends the program.
        intUserComplet = -1

        '登録済みのパスワードが通れば画面は出さない
        lngRet = GetPrivateProfileString("Pass", "Password", "", sb, sb.Capacity, Get_PassIniName())
        ' The stored password is checked again at each start. Only a password that still passes
        ' skips the dialog.
        If sb.Length > 0 AndAlso Check_Password(sb.ToString) Then
            intUserComplet = 1
            Me.Close()
            Exit Sub
        End If

        ' Get_FreeDayLeft also records today as the first-start day when the ini has none.
        intDay = Get_FreeDayLeft(Date.Today)
        Me.lbDay.Text = "試用期間の残りは " & intDay.ToString & " 日です。"
        ' At 0 days only the trial button is off; registering and quitting still work.
        Me.cmdTrial.Enabled = intDay > 0
    End Sub

    Private Sub cmdTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTrial.Click
        intUserComplet = 0
        Me.Close()
    End Sub

    Private Sub cmdRegist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegist.Click
        Dim lngRet As Integer

        ' The trimmed text is both checked and stored, so the stored password is the one that
        ' passed.
        If Check_Password(Me.txtPass.Text.Trim) = False Then
            MessageBox.Show("パスワードが違います。", "パスワード登録", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The password is stored only after it passes, so the next Load takes the path above and
        ' skips the dialog.
        lngRet = WritePrivateProfileString("Pass", "Password", Me.txtPass.Text.Trim, Get_PassIniName())
        intUserComplet = 1
        Me.Close()
    End Sub

    Private Sub cmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnd.Click
        intUserComplet = -1
        Me.Close()
    End Sub

    Private Sub lnkMember_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMember.LinkClicked
        Try
            Process.Start(strMemberHP)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
End Class
