''' <summary>
''' The grid layout that SaveColInfo keeps for its callers and SetColInfo restores. Mono's grid does
''' not reorder columns by DisplayIndex, so the widths stand for the layout here.
''' </summary>
Public Class LayoutTests

    Private Function MakeGrid() As DataGridView
        Dim frm As New Form With {.Name = "frmLayout"}
        Dim dgv As New DataGridView With {.Name = "dgvLayout"}
        frm.Controls.Add(dgv)
        frm.Show()
        dgv.Columns.Add("c1", "c1")
        dgv.Columns.Add("c2", "c2")
        dgv.Columns.Add("c3", "c3")
        Return dgv
    End Function

    <Fact>
    Public Sub Layout_IsSavedAndRestored_AndAShortFileFails()
        Dim strFile = AppFile(Global.Drug_Infomation_Dyna.My.MyProject.Application.Info.AssemblyName & "_frmLayout_dgvLayout.xml")
        IO.File.Delete(strFile)
        Dim dgv = MakeGrid()
        Assert.Equal(0, SetColInfo(dgv))
        Assert.Equal(100, dgv.Columns(0).Width)

        dgv.Columns(0).Width = 70
        dgv.Columns(2).Width = 150
        Assert.Equal(0, SaveColInfo(dgv))

        Dim dgv2 = MakeGrid()
        Assert.Equal(0, SetColInfo(dgv2))
        Assert.Equal({70, 100, 150}, dgv2.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Width))

        dgv2.Columns.RemoveAt(2)
        Assert.Equal(0, SaveColInfo(dgv2))
        Dim dgv3 = MakeGrid()
        Assert.Equal(-1, SetColInfo(dgv3))
        For Each d In {dgv, dgv2, dgv3}
            d.FindForm.Close()
        Next
    End Sub

End Class
