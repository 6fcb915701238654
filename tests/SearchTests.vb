''' <summary>
''' 検索: each condition narrows or widens the rows as cmdSearch_Click builds its SQL, on the sample
''' data of stubs/orca-db.sql (8 rows have no outcome and are not deleted).
''' </summary>
Public Class SearchTests

    <Fact>
    Public Sub A_search_lists_the_rows_of_the_date_range_and_counts_them()
        Using objAnswer As New ModalAnswer, frmWork = Start_Main()
            ' The range from 2025-02-01 to 2025-03-05 holds four sample rows.
            frmWork.txtSDay1.Value = New Date(2025, 2, 1)
            frmWork.txtSDay2.Value = New Date(2025, 3, 5)
            frmWork.cmdSearch.PerformClick()

            Assert.Equal("検索結果  4件", frmWork.GroupBox2.Text)
            With frmWork.dgvData.Rows(0)
                ' These are cell values, not formatted text, so the empty 主病 is Nothing here while
                ' the CSV export shows it as "".
                Assert.Equal({"00002", "佐藤　花子", "女", "急性胃腸炎", "R07/02/20", Nothing, "急性", "0", "", "", "2", "入院"},
                             .Cells.Cast(Of DataGridViewCell).Select(Function(objCell) CStr(objCell.Value)))
            End With
            Assert.Equal({"急性胃腸炎", "気管支喘息", "肺炎", "急性上気道炎"}, Grid_Column(frmWork.dgvData, 3))

            ' A search that finds nothing shows 0 and leaves no reader open on the shared connection
            frmWork.txtSDay2.Value = New Date(2025, 1, 1)
            frmWork.cmdSearch.PerformClick()
            Assert.Equal("検索結果  0件", frmWork.GroupBox2.Text)
            ' Mode 1 leaves the shared reader open until it is closed, so this checks that the
            ' search left it closed.
            Assert.True(basNpgsql.NpgsqlDataRdr.IsClosed)
        End Using
    End Sub

    ''' <summary>
    ''' The parameters are 入外, the 急性 and 疑い checks, the name, the display month, AND or OR, and the
    ''' expected names; e.g. 急性％ matches the three names starting with 急性, and under OR a name adds
    ''' its rows to the checked ones.
    ''' </summary>
    <Theory>
    <InlineData("外来", False, False, "", "", False, "高血圧症,急性上気道炎,胃潰瘍,気管支喘息,急性気管支炎,腰痛症")>
    <InlineData("入院", False, False, "", "", False, "急性胃腸炎,肺炎")>
    <InlineData("", True, False, "", "", False, "急性上気道炎,急性胃腸炎,急性気管支炎")>
    <InlineData("", False, True, "", "", False, "胃潰瘍,肺炎")>
    <InlineData("", True, True, "", "", False, "急性上気道炎,胃潰瘍,急性胃腸炎,肺炎,急性気管支炎")>
    <InlineData("", True, False, "腰痛症", "", False, "急性上気道炎,急性胃腸炎,急性気管支炎,腰痛症")>
    <InlineData("", False, True, "高血圧症", "", False, "高血圧症,胃潰瘍,肺炎")>
    <InlineData("", True, True, "腰痛症", "", False, "急性上気道炎,胃潰瘍,急性胃腸炎,肺炎,急性気管支炎,腰痛症")>
    <InlineData("", False, False, "高血圧症", "", False, "高血圧症")>
    <InlineData("", False, False, "急性％", "", False, "急性上気道炎,急性胃腸炎,急性気管支炎")>
    <InlineData("", False, True, "", "3", True, "胃潰瘍")>
    <InlineData("", False, True, "", "3", False, "胃潰瘍,気管支喘息,肺炎")>
    <InlineData("", False, False, "", "3", False, "胃潰瘍,気管支喘息")>
    Public Sub Each_condition_narrows_or_widens_the_rows(ByVal strGainyu As String, ByVal blnKyusei As Boolean, ByVal blnUtagai As Boolean,
                                                        ByVal strByomei As String, ByVal strMonth As String, ByVal blnAND As Boolean, ByVal strRows As String)
        Using objAnswer As New ModalAnswer, frmWork = Start_Main()
            frmWork.cmbSGainyu.Text = strGainyu
            frmWork.chkSKyusei.Checked = blnKyusei
            frmWork.chkSUtagai.Checked = blnUtagai
            frmWork.txtSByomei.Text = strByomei
            frmWork.txtSMonth.Text = strMonth
            frmWork.optAND.Checked = blnAND
            frmWork.optOR.Checked = Not blnAND
            Search(frmWork)

            ' Beyond the first message, no other may appear, so an error message fails the case.
            Assert.Empty(objAnswer.lstSeen.Skip(1))
            ' Both sides are sorted, so only the set of names counts, not the grid's order.
            Assert.Equal(strRows.Split(","c).OrderBy(Function(s) s), Grid_Column(frmWork.dgvData, 3).OrderBy(Function(s) s))
        End Using
    End Sub

End Class
