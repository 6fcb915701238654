''' <summary>
''' 選択更新 and 全更新: the outcome written to tbl_ptbyomei and shown in the grid; in trial mode
''' women's rows are refused or skipped. After the search, rows 0, 1, 3 and 4 are women's.
''' </summary>
Public Class UpdateTests

    ''' <summary>
    ''' Only live rows (dltflg=' ') of patients 1 and 2 are listed, ordered by sryymd, so the
    ''' expected arrays below follow that order; a blank tenkikbn or tenkiymd shows as nothing
    ''' between two bars.
    ''' </summary>
    Private Const strOutcomes As String = "SELECT ptid, byomei, tenkikbn, tenkiymd FROM tbl_ptbyomei WHERE dltflg=' ' AND ptid IN (1, 2) ORDER BY ptid, sryymd"

    ''' <summary>
    ''' Start_Main resets the database and writes an .ini with trial day 0, so every test runs in
    ''' trial mode on the same sample data; the outcome and date are set after the search.
    ''' </summary>
    Private Function Start_Search(ByVal strTenki As String) As frmMain
        Dim frmWork = Start_Main()
        Search(frmWork)
        frmWork.cmbTenki.Text = strTenki
        frmWork.txtTenkiDay.Value = New Date(2025, 6, 30)
        Return frmWork
    End Function

    <Fact>
    Public Sub Selected_update_writes_the_outcome_of_the_row_and_shows_it()
        ' Row 6 is not among the women's rows 0, 1, 3 and 4, so trial mode lets it through.
        Using objAnswer As New ModalAnswer, frmWork = Start_Search("1-治癒")
            frmWork.dgvData.CurrentCell = frmWork.dgvData.Rows(6).Cells(1)
            frmWork.cmdUpdate.PerformClick()

            ' Only 急性上気道炎 of patient 1 takes outcome 1 and date 20250630; every other row stays
            ' blank.
            Assert.Equal({"1|高血圧症||", "1|急性上気道炎|1|20250630", "1|胃潰瘍||", "2|急性胃腸炎||", "2|気管支喘息||"}, Query_Rows(strOutcomes))
            ' Column 8 shows the date in the R07/06/30 form and column 9 the outcome name without
            ' its "1-" prefix.
            Assert.Equal({"R07/06/30", "治癒"}, {CStr(frmWork.dgvData.Rows(6).Cells(8).Value), CStr(frmWork.dgvData.Rows(6).Cells(9).Value)})
            ' Skip(1) drops the first window answered, so no message may appear during the update.
            Assert.Empty(objAnswer.lstSeen.Skip(1))
            ' Alt+U is the access key of 選択更新 alone, not of 全更新 beside it
            Assert.Equal({"cmdUpdate"}, frmWork.cmdUpdate.Parent.Controls.Cast(Of Control).Where(Function(objControl) Control.IsMnemonic("U"c, objControl.Text)).Select(Function(objControl) objControl.Name))
        End Using
    End Sub

    <Fact>
    Public Sub In_trial_mode_selected_update_refuses_a_womans_row()
        Using objAnswer As New ModalAnswer, frmWork = Start_Search("2-死亡")
            frmWork.dgvData.CurrentCell = frmWork.dgvData.Rows(0).Cells(1)
            frmWork.cmdUpdate.PerformClick()

            ' The refusal is the last window answered, with 試用制限 as its caption.
            Assert.Equal("試用制限 試用状態では、男性のみ実行可能です。", objAnswer.lstSeen.Last)
            Assert.Empty(Query_Rows("SELECT ptid FROM tbl_ptbyomei WHERE tenkikbn<>' ' AND ptid<>3"))
            Assert.Equal("", CStr(frmWork.dgvData.Rows(0).Cells(9).Value))
        End Using
    End Sub

    <Fact>
    Public Sub Update_all_asks_first_and_in_trial_mode_skips_womens_rows()
        Using objAnswer As New ModalAnswer, frmWork = Start_Search("3-中止")
            frmWork.cmdUpdateALL.PerformClick()

            Assert.Equal({"試用制限 試用中は、男性患者のみ対象になります。", "更新確認 指定した転帰条件で、全データを更新しますか？", "処理完了 転帰処理を完了しました。"},
                         objAnswer.lstSeen.Skip(1))
            ' Patients 2 and 4 keep blank outcomes because their rows are skipped in trial mode,
            ' while patients 1 and 3 get 3 and 20250630.
            Assert.Equal({"1|3|20250630", "1|3|20250630", "1|3|20250630", "2||", "2||", "3|3|20250630", "4||", "4||"},
                         Query_Rows("SELECT ptid, tenkikbn, tenkiymd FROM tbl_ptbyomei WHERE dltflg=' ' AND sryymd<>'20250120' ORDER BY ptid, sryymd"))
            ' The grid matches: rows 0, 1, 3 and 4 stay blank, and the others show 中止.
            Assert.Equal({"", "", "中止", "", "", "中止", "中止", "中止"}, Grid_Column(frmWork.dgvData, 9))
            Assert.Equal({"", "", "R07/06/30", "", "", "R07/06/30", "R07/06/30", "R07/06/30"}, Grid_Column(frmWork.dgvData, 8))
        End Using
    End Sub

    <Fact>
    Public Sub Without_an_outcome_or_the_confirmation_nothing_is_updated()
        ' Only 更新確認 is answered No; any other window still gets the default answer.
        Using objAnswer As New ModalAnswer(Function(frmOpen)
                                               If Not frmOpen.Text = "更新確認" Then Return False
                                               frmOpen.DialogResult = DialogResult.No
                                               Return True
                                           End Function),
              frmWork = Start_Search("")
            frmWork.dgvData.CurrentCell = frmWork.dgvData.Rows(6).Cells(1)
            frmWork.cmdUpdate.PerformClick()
            frmWork.cmdUpdateALL.PerformClick()
            ' With no outcome chosen, neither button opens a window of its own, so only the first
            ' answer is recorded.
            Assert.Single(objAnswer.lstSeen)

            frmWork.cmbTenki.Text = "1-治癒"
            frmWork.cmdUpdateALL.PerformClick()
            ' Once an outcome is set, 全更新 asks first, and answering No leaves both the table and
            ' the grid untouched.
            Assert.Equal("更新確認", objAnswer.lstSeen.Last.Split(" "c)(0))
            Assert.Empty(Query_Rows("SELECT ptid FROM tbl_ptbyomei WHERE tenkikbn<>' ' AND ptid<>3"))
            Assert.Equal("", String.Concat(Grid_Column(frmWork.dgvData, 9)))
        End Using
    End Sub

End Class
