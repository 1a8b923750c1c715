''' <summary>The trial and licence dialog: the days left and the refused password.</summary>
Public Class LicenceTests

    Private Sub SetFirstDay(ByVal intDaysAgo As Integer)
        ' FirstDay is kept in the pass ini as yyyyMMdd; a negative intDaysAgo puts it in the
        ' future.
        WritePrivateProfileString("Pass", "FirstDay", Date.Today.AddDays(-intDaysAgo).ToString("yyyyMMdd"), Get_PassIniName())
    End Sub

    <Fact>
    Public Sub TrialDays_RunOutOnTheLastDay()
        ResetAppDir()
        ' With 30 free days and no FirstDay the whole 30 remain. A start 29 days ago leaves 1 day
        ' and 30 days ago leaves 0. A future or unreadable FirstDay also gives 0, never extra
        ' days.
        intFreeDay = 30
        Assert.Equal(30, Get_FreeDayLeft(Date.Today))
        SetFirstDay(29)
        Assert.Equal(1, Get_FreeDayLeft(Date.Today))
        SetFirstDay(30)
        Assert.Equal(0, Get_FreeDayLeft(Date.Today))
        SetFirstDay(-1)
        Assert.Equal(0, Get_FreeDayLeft(Date.Today))
        WritePrivateProfileString("Pass", "FirstDay", "x", Get_PassIniName())
        Assert.Equal(0, Get_FreeDayLeft(Date.Today))
    End Sub

    <Fact>
    Public Sub ExpiredTrial_OffersNoTrial_AndAPasswordIsRefused()
        Dim blnTrial As Boolean = True
        Dim strDays As String = ""
        ResetAppDir()
        intFreeDay = 30
        ' 31 days ago is past the 30-day trial, so the dialog should offer no trial.
        SetFirstDay(31)

        Dim frmPass As New frmKaniPass
        ' Three windows open in order: the licence dialog (its state is read, then a password is
        ' entered and registered), the refusal message (OK), and the licence dialog again, left
        ' through 終了.
        Dim seen = Answering(Sub() frmPass.ShowDialog(),
                             Sub(f)
                                 Dim frm = CType(f, frmKaniPass)
                                 blnTrial = frm.cmdTrial.Enabled
                                 strDays = frm.lbDay.Text
                                 frm.txtPass.Text = "QQ88-9D-0001"
                                 frm.cmdRegist.PerformClick()
                             End Sub,
                             Click("OK"),
                             Click("終了(&X)"))
        frmPass.Dispose()
        CloseMain()

        Assert.False(blnTrial)
        Assert.Equal("試用期間の残りは 0 日です。", strDays)
        Assert.Equal({"ライセンス認証|", "パスワード登録|パスワードが違います。", "ライセンス認証|"}, seen)
        ' After leaving, intUserComplet is -1 and the refused password was not written to the pass
        ' ini.
        Assert.Equal(-1, intUserComplet)
        Dim sb As New System.Text.StringBuilder(256)
        GetPrivateProfileString("Pass", "Password", "", sb, 256, Get_PassIniName())
        Assert.Equal("", sb.ToString)
    End Sub

End Class
