'=========================================================
'スタンドイン: 市販の Excel 帳票コンポーネント VBReport.XlsReportCtrl
'（テンプレートの描画と印刷）の代わり。描画は作り直さない。
'セルに設定された文字列を覚えておき、その一覧（1セル1行「番地<TAB>文字列」、
'行番号順・列順）をプレビュー画面、標準出力（印刷）、ストリーム（PDF）へ出す。
'=========================================================
Namespace VBReport.XlsReportCtrl

    Public Enum xlCtrlMode
        DesignMode
    End Enum

    Public Enum xlPageCenter
        xlPageCenterH
    End Enum

    Public Enum xlViewZoom
        xlViewZoomAuto
    End Enum

    Public Class XlsReportCtrl
        Inherits UserControl

        Public Property FileName As String
        Public Property TempPath As String
        Public Property CtrlMode As xlCtrlMode

        Private dicCell As New Dictionary(Of String, String)

        Public ReadOnly Property Start As New xlStart(Me)
        Public ReadOnly Property Page As New xlPage
        Public ReadOnly Property [Option] As New xlOption
        Public ReadOnly Property Out As New xlOut(Me)

        Public Function Cell(ByVal strAddress As String) As xlCell
            Return New xlCell(dicCell, strAddress)
        End Function

        '設定済みセルの一覧（行番号順、同じ行は列順 A..Z, AA..）。空のセルは出さない
        Friend Function Get_Listing() As List(Of String)
            Dim lstKey As New List(Of String)
            For Each strKey As String In dicCell.Keys
                If Not String.IsNullOrEmpty(dicCell(strKey)) Then lstKey.Add(strKey)
            Next
            lstKey.Sort(Function(a, b) Get_SortKey(a).CompareTo(Get_SortKey(b)))
            Dim lstLine As New List(Of String)
            For Each strKey As String In lstKey
                lstLine.Add(strKey & vbTab & dicCell(strKey))
            Next
            Return lstLine
        End Function

        '番地（例 AF7）を 行番号 * 100000 + 列番号（A=1, Z=26, AA=27）にする
        Private Shared Function Get_SortKey(ByVal strAddress As String) As Long
            Dim intCol As Integer = 0
            Dim i As Integer = 0
            Do While i < strAddress.Length AndAlso Char.IsLetter(strAddress(i))
                intCol = intCol * 26 + (AscW(strAddress(i)) - AscW("A"c) + 1)
                i += 1
            Loop
            Return CLng(strAddress.Substring(i)) * 100000 + intCol
        End Function

        Public Class xlStart
            Private xrp As XlsReportCtrl
            Friend Sub New(ByVal xrpW As XlsReportCtrl)
                xrp = xrpW
            End Sub

            'テンプレートを開く（存在確認のみ）。覚えたセルは消す
            Public Sub File()
                If Not System.IO.File.Exists(xrp.FileName) Then
                    Throw New System.IO.FileNotFoundException("テンプレートがありません: " & xrp.FileName, xrp.FileName)
                End If
                xrp.dicCell.Clear()
            End Sub
        End Class

        'ページは1枚だけ扱う
        Public Class xlPage
            Public ReadOnly Property Attr As New xlAttr

            ''' <summary>
            ''' The sheet name and page number are ignored and no page is made, unlike VBReport,
            ''' where Begin starts a report page from the named template sheet; so every cell set
            ''' between Begin and End lands in the one listing that Start.File last cleared.
            ''' </summary>
            Public Sub Begin(ByVal strSheetName As String, ByVal strPageNo As String)
            End Sub

            Public Sub [End]()
            End Sub
        End Class

        Public Class xlAttr
            Public Property Center As xlPageCenter
        End Class

        Public Class xlCell
            Private dicW As Dictionary(Of String, String)
            Private strAddress As String
            Friend Sub New(ByVal dicCell As Dictionary(Of String, String), ByVal strAddressW As String)
                dicW = dicCell
                strAddress = strAddressW.ToUpper()
            End Sub

            Public Property Str As String
                Get
                    If dicW.ContainsKey(strAddress) Then Return dicW(strAddress)
                    Return ""
                End Get
                Set(ByVal value As String)
                    dicW(strAddress) = value
                End Set
            End Property
        End Class

        Public Class xlOption
            Public Property ViewCaption As String
            Public Property ViewWindowState As FormWindowState
            Public Property ViewZoom As xlViewZoom
            Friend strPrinterName As String = ""

            'ダイアログは出さず、プリンタ名を覚えるだけ
            Public Function SetPrinter(ByVal blnShowDialog As Boolean, ByVal strPrinter As String) As Boolean
                strPrinterName = strPrinter
                Return True
            End Function
        End Class

        Public Class xlOut
            Private xrp As XlsReportCtrl
            Friend Sub New(ByVal xrpW As XlsReportCtrl)
                xrp = xrpW
            End Sub

            'プレビュー: 一覧を読み取り専用テキストで表示（モードレス）
            Public Sub PreView()
                Dim frmView As New Form
                frmView.Text = xrp.Option.ViewCaption
                frmView.WindowState = xrp.Option.ViewWindowState
                Dim txtListing As New TextBox
                txtListing.Name = "txtListing"
                txtListing.Multiline = True
                txtListing.ReadOnly = True
                txtListing.ScrollBars = ScrollBars.Both
                txtListing.Dock = DockStyle.Fill
                txtListing.Text = String.Join(vbCrLf, xrp.Get_Listing())
                frmView.Controls.Add(txtListing)
                frmView.Show()
            End Sub

            '印刷: 標準出力へ文書名・プリンタ名の行と一覧を書く
            Public Sub DoPrint(ByVal strDocName As String)
                Console.Out.WriteLine("DoPrint" & vbTab & strDocName & vbTab & xrp.Option.strPrinterName)
                For Each strLine As String In xrp.Get_Listing()
                    Console.Out.WriteLine(strLine)
                Next
                Console.Out.Flush()
            End Sub

            'PDF: 一覧を UTF-8 テキストでストリームへ書く（閉じるのは呼び出し側）
            Public Sub PDF(ByVal stmW As System.IO.Stream)
                Dim bytW() As Byte = System.Text.Encoding.UTF8.GetBytes(String.Join(vbCrLf, xrp.Get_Listing()) & vbCrLf)
                stmW.Write(bytW, 0, bytW.Length)
            End Sub
        End Class

    End Class

End Namespace
