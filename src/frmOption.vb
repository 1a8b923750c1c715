''' <summary>
''' The options that Get_Sys reads and Put_Sys writes: the clinic lines, the printer and the
''' folder that keeps a PDF copy of each prescription.
''' </summary>
Public Class frmOption

    Private Sub frmOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMain.Icon

        ' The choices are the printers installed on this machine.
        For Each strPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            Me.cmbPrinter.Items.Add(strPrinter)
        Next

        Me.txtUserName.Text = strUserName
        Me.txtUserName2.Text = strUserName2
        Me.txtUserAddress.Text = strUserAddress
        Me.txtUserTel.Text = strUserTel
        Me.txtUserFAX.Text = strUserFAX
        ' The saved printer name is set as the text rather than chosen from the list.
        Me.cmbPrinter.Text = strPrinterName
        Me.txtSaveForder.Text = strSaveForderName
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Using dlgFolder As New FolderBrowserDialog
            ' The dialog opens on the folder that is currently set.
            dlgFolder.SelectedPath = Me.txtSaveForder.Text
            If dlgFolder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.txtSaveForder.Text = dlgFolder.SelectedPath
            End If
        End Using
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel leaves both the module-wide settings and the stored ones unchanged.
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim lngRet As Integer

        ' The trimmed values replace the module-wide settings before Put_Sys stores them, so the
        ' rest of the program uses them at once.
        strUserName = Me.txtUserName.Text.Trim
        strUserName2 = Me.txtUserName2.Text.Trim
        strUserAddress = Me.txtUserAddress.Text.Trim
        strUserTel = Me.txtUserTel.Text.Trim
        strUserFAX = Me.txtUserFAX.Text.Trim
        strPrinterName = Me.cmbPrinter.Text.Trim
        strSaveForderName = Me.txtSaveForder.Text.Trim
        lngRet = Put_Sys()

        Me.Close()
    End Sub
End Class
