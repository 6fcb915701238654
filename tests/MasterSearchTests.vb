''' <summary>
''' 参照 → frmByomeiMasterSearch_ORCA: prefix, name and suffix searches on tbl_byomei (abolished
''' names left out), 転記, 決定 into the search box, and キャンセル.
''' </summary>
Public Class MasterSearchTests

    <Fact>
    Public Sub Searches_transfer_and_OK_put_the_joined_name_into_the_search_box()
        ' For each search, the first column of the grid joined with commas, so one assertion at
        ' the end checks them all.
        Dim lstGrids As New List(Of String)
        ' Reader state read right after each search that is expected to find nothing.
        Dim lstClosed As New List(Of Boolean)
        Using objAnswer As New ModalAnswer(Function(frmOpen)
                                               Dim frmSearch = TryCast(frmOpen, frmByomeiMasterSearch_ORCA)
                                               If frmSearch Is Nothing Then Return False
                                               With frmSearch
                                                   ' Search A with an empty box lists the prefixes in
                                                   ' order: 急性, 左, 慢性, 右.
                                                   .cmdSearchA.PerformClick()
                                                   lstGrids.Add(String.Join(",", Grid_Column(.dgvData, 0)))
                                                   ' 転記 acts on the current cell, so row 0, 急性, is
                                                   ' selected first.
                                                   .dgvData.CurrentCell = .dgvData.Rows(0).Cells(0)
                                                   .cmdTenkiA.PerformClick()
                                                   ' In its default mode 支 finds no name; after
                                                   ' switching to 含む it finds 気管支炎.
                                                   .txtSearchB.Text = "支"
                                                   .cmdSearchB.PerformClick()
                                                   lstGrids.Add(String.Join(",", Grid_Column(.dgvData2, 0)))
                                                   ' After a search with no rows, the shared reader
                                                   ' must already be closed.
                                                   lstClosed.Add(basNpgsql.NpgsqlDataRdr.IsClosed)
                                                   .cmbKubunB.Text = "含む"
                                                   .cmdSearchB.PerformClick()
                                                   lstGrids.Add(String.Join(",", Grid_Column(.dgvData2, 0)))
                                                   .cmdTenkiB.PerformClick()
                                                   ' In its default mode 疑 finds no suffix; with 含む the
                                                   ' search is repeated and its result transferred.
                                                   .txtSearchC.Text = "疑"
                                                   .cmdSearchC.PerformClick()
                                                   lstGrids.Add(String.Join(",", Grid_Column(.dgvData3, 0)))
                                                   lstClosed.Add(basNpgsql.NpgsqlDataRdr.IsClosed)
                                                   .cmbKubunC.Text = "含む"
                                                   .cmdSearchC.PerformClick()
                                                   .cmdTenkiC.PerformClick()
                                                   ' 支 matches no prefix, so this checks that the
                                                   ' prefix search also leaves the reader closed.
                                                   .txtSearchA.Text = "支"
                                                   .cmdSearchA.PerformClick()
                                                   lstClosed.Add(basNpgsql.NpgsqlDataRdr.IsClosed)
                                                   ' 決定 joins the transferred prefix, name and suffix:
                                                   ' 急性 + 気管支炎 + の疑い.
                                                   .cmdOK.PerformClick()
                                               End With
                                               Return True
                                           End Function),
              frmWork = Start_Main()
            ' 参照 opens the search form modally, and the handler runs inside this call, so the
            ' assertions below see the finished result.
            frmWork.cmdByomei.PerformClick()

            ' Four snapshots: prefixes, 支 in default mode, 支 with 含む, and 疑 in default mode.
            Assert.Equal({"急性,左,慢性,右", "", "気管支炎", ""}, lstGrids)
            ' A search that finds nothing leaves no reader open on the shared connection
            Assert.Equal({True, True, True}, lstClosed)
            Assert.Equal("急性気管支炎の疑い", frmWork.txtSByomei.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Cancel_leaves_the_search_box_as_it_was()
        Using objAnswer As New ModalAnswer(Function(frmOpen)
                                               Dim frmSearch = TryCast(frmOpen, frmByomeiMasterSearch_ORCA)
                                               If frmSearch Is Nothing Then Return False
                                               ' A name is typed and then cancelled, so the main
                                               ' form's box must keep 腰痛症.
                                               frmSearch.txtByomeiB.Text = "胃潰瘍"
                                               frmSearch.cmdCancel.PerformClick()
                                               Return True
                                           End Function),
              frmWork = Start_Main()
            frmWork.txtSByomei.Text = "腰痛症"
            frmWork.cmdByomei.PerformClick()

            Assert.Equal("腰痛症", frmWork.txtSByomei.Text)
        End Using
    End Sub

End Class
