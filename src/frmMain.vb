' Searches patient disease records in a PostgreSQL database through Npgsql, lists them in a grid,
' and writes an outcome code and date back to the chosen records, either one row or all rows. Form
' load runs the licence dialog, reads settings, builds the grid and opens one shared connection
' held in basNpgsql, which Set_Data and Update_Byomei both use afterwards. cmdSearch_Click
' assembles a SELECT from the search controls and passes it to Set_Data. The update handlers read
' back grid cells 10, 3, 4 and 2 that Set_Data filled, so Set_Grid's column order is the contract
' between them. In trial mode, rows shown as female are never updated.
Option Strict On

Imports Npgsql

Public Class frmMain

    '病名検索
    Private Sub cmdByomei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdByomei.Click
        ' The text box is stored in the shared module field before the modal dialog opens, so the
        ' dialog runs with that field already set.
        basByomeiMasterSearch_ORCA.objNowByomei = Me.txtSByomei

        With New frmByomeiMasterSearch_ORCA
            .ShowInTaskbar = False
            .ShowDialog(Me)
        End With
    End Sub

    '終了
    Private Sub cmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnd.Click
        Me.Close()
    End Sub

    '検索結果をCSV出力
    Private Sub cmdOUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOUT.Click
        Dim intRtn As Integer
        Dim strFileName As String
        Dim strNewName As String

        Try

            ' With an empty grid nothing is exported and no save dialog appears.
            If dgvData.Rows.Count <= 0 Then Exit Sub

            ' The default name is a leading space, a fixed label and the current time to the
            ' second, so exports made in different seconds get distinct default names.
            strNewName = " 病名転帰更新-" & DateTime.Now.ToString("yyyyMMdd-HHmmss") & ".csv"
            strFileName = basNetKyoutuu.Save_FileName(strNewName, basNetKyoutuu.Get_AppPath2, "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*", "保存ファイル名")

            ' An empty name from the save dialog means no file was chosen, so nothing is written.
            If strFileName.Length <= 0 Then Exit Sub

            '一覧CSV出力
            intRtn = basDataGridView2CSVFile.DGV2CSV(dgvData, strFileName)
            ' DGV2CSV returning 0 is taken as success; any other value shows the failure message
            ' instead.
            If intRtn = 0 Then
                MessageBox.Show(strFileName & "に保存しました。", "保存完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("保存できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception
        End Try
    End Sub

    '検索条件での検索
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim intRtn As Integer
        Dim strWWHead As String
        Dim strWWSDay1 As String
        Dim strWWSDay2 As String
        Dim strWWKey As String
        Dim strWWJoken1 As String
        Dim strWWJoken2 As String
        Dim strWWFrom As String
        Dim strWWOrder As String

        strWWJoken1 = ""
        strWWJoken2 = ""
        ' Rows come back grouped by kana name, then by start date; Set_Grid turns sorting off, so
        ' this is the order the grid keeps.
        strWWOrder = " ORDER BY kananame,sryymd"

        ' Slashes are stripped so the picker text becomes the eight-digit form that is compared as
        ' text against sryymd.
        strWWSDay1 = Me.txtSDay1.Text.Replace("/", "")
        strWWSDay2 = Me.txtSDay2.Text.Replace("/", "")

        strWWHead = "SELECT tbl_ptnum.ptnum, tbl_ptinf.*, tbl_ptbyomei.byomei,tbl_ptbyomei.sryymd,tbl_ptbyomei.utagaiflg,tbl_ptbyomei.syubyoflg,tbl_ptbyomei.nyugaikbn,tbl_ptbyomei.rezemm,tbl_ptbyomei.tenkikbn,tbl_ptbyomei.tenkiymd"

        strWWFrom = " FROM tbl_ptinf INNER JOIN tbl_ptnum ON tbl_ptinf.ptid = tbl_ptnum.ptid INNER JOIN tbl_ptbyomei ON tbl_ptinf.ptid = tbl_ptbyomei.ptid"

        ' Only rows whose deletion flag and outcome code are a single space, and whose start date
        ' lies between the two dates inclusive, are listed, so records that already have an
        ' outcome drop out of later searches.
        strWWKey = " Where dltflg=' ' AND tenkikbn=' ' AND sryymd Between '" & strWWSDay1 & "' And '" & strWWSDay2 & "'"

        ' nyugaikbn '2' is outpatient and '1' inpatient; any other combo text adds no filter.
        If Me.cmbSGainyu.Text.Length > 0 Then
            If Me.cmbSGainyu.Text = "外来" Then
                strWWKey = strWWKey & " AND nyugaikbn='2'"
            ElseIf Me.cmbSGainyu.Text = "入院" Then
                strWWKey = strWWKey & " AND nyugaikbn='1'"
            End If
        End If

        ' Each checkbox combination becomes a condition on utagaiflg, OR-ed with the disease-name
        ' condition when a name is typed. With both boxes clear only the name condition is used,
        ' and with no name either, strWWJoken1 stays empty.
        If Me.chkSKyusei.Checked = True AndAlso Me.chkSUtagai.Checked = False Then
            '急性強調

            If Me.txtSByomei.Text.Length > 0 Then
                strWWJoken1 = " (tbl_ptbyomei.utagaiflg='2' or " & Create_SQL(Me.txtSByomei.Text) & ")"
            Else
                strWWJoken1 = " tbl_ptbyomei.utagaiflg='2'"
            End If

        ElseIf Me.chkSKyusei.Checked = False AndAlso Me.chkSUtagai.Checked = True Then
            '疑い

            If Me.txtSByomei.Text.Length > 0 Then
                strWWJoken1 = " (tbl_ptbyomei.utagaiflg='1' or " & Create_SQL(Me.txtSByomei.Text) & ")"
            Else
                strWWJoken1 = " tbl_ptbyomei.utagaiflg='1'"
            End If

        ElseIf Me.chkSKyusei.Checked = True AndAlso Me.chkSUtagai.Checked = True Then
            '疑い/急性

            If Me.txtSByomei.Text.Length > 0 Then
                strWWJoken1 = " (tbl_ptbyomei.utagaiflg='1' or tbl_ptbyomei.utagaiflg='2' or " & Create_SQL(Me.txtSByomei.Text) & ")"
            Else
                strWWJoken1 = " (tbl_ptbyomei.utagaiflg='1' or tbl_ptbyomei.utagaiflg='2')"
            End If

        ElseIf Me.txtSByomei.Text.Length > 0 Then

            strWWJoken1 = Create_SQL(Me.txtSByomei.Text)

        End If

        ' Example: acute checked, name 胃炎 and month 3 with the OR option give " AND (
        ' (tbl_ptbyomei.utagaiflg='2' or tbl_ptbyomei.byomei='胃炎')" followed by " OR rezemm=3)",
        ' so the month widens the match; with optAND the same input gives " AND  (...)" followed
        ' by " AND rezemm=3".
        If Me.txtSMonth.Text.Length > 0 Then

            ' When there is no flag or name condition, the month is always AND-ed, because an OR
            ' group would have nothing on its left.
            If Me.optAND.Checked OrElse strWWJoken1.Length = 0 Then
                ' Val keeps the leading number of the text, so "3" gives 3 and non-numeric text
                ' gives 0.
                strWWJoken2 = " AND rezemm=" & Val(Me.txtSMonth.Text).ToString
                If strWWJoken1.Length > 0 Then strWWJoken1 = " AND " & strWWJoken1
            Else
                strWWJoken1 = " AND (" & strWWJoken1
                strWWJoken2 = " OR rezemm=" & Val(Me.txtSMonth.Text).ToString & ")"
            End If

        Else

            ' Without a month, a non-empty condition only needs a leading AND to join the WHERE
            ' clause.
            If strWWJoken1.Length > 0 Then
                strWWJoken1 = " AND " & strWWJoken1
                strWWJoken2 = ""
            End If

        End If


        ' Set_Data's result is not examined here, because Set_Data shows its own error message.
        intRtn = Set_Data(strWWHead & strWWFrom & strWWKey & strWWJoken1 & strWWJoken2 & strWWOrder)

    End Sub

    '行の選択更新
    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        Dim intRtn As Integer
        Dim i As Integer

        Dim strWWPtID As String = ""
        Dim strWWName As String = ""
        Dim strWWDay As String = ""
        Dim strWWTenki As String = ""
        Dim strWWSex As String = ""

        Try

            ' With no outcome chosen or an empty grid, the click does nothing.
            If Me.cmbTenki.Text.Length = 0 Then Exit Sub
            If Me.dgvData.Rows.Count = 0 Then Exit Sub

            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            With Me.dgvData
                ' The row of the current cell is the one updated; with full-row selection this is
                ' the highlighted row. If no cell is current the index is -1, the indexing throws,
                ' and the empty Catch ends the handler without a message.
                i = .CurrentCellAddress.Y
                ' Cell 10 holds ptid, cell 3 the disease name, cell 4 the converted start date and
                ' cell 2 the sex text, as filled by Set_Data.
                strWWPtID = CStr(.Rows(i).Cells(10).Value)
                strWWName = CStr(.Rows(i).Cells(3).Value)
                strWWDay = CStr(.Rows(i).Cells(4).Value)
                strWWSex = CStr(.Rows(i).Cells(2).Value)
            End With

            ' intUserComplet 0 marks trial mode, in which only rows not shown as 女 may be updated.
            If basKaniPass.intUserComplet = 0 AndAlso strWWSex = "女" Then
                Windows.Forms.Cursor.Current = Cursors.Default
                MessageBox.Show("試用状態では、男性のみ実行可能です。", "試用制限", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            intRtn = Update_Byomei(strWWPtID, strWWName, strWWDay)
            ' Update_Byomei returns -1 only when building or running the UPDATE threw. Any other
            ' value counts as written, and only then are the outcome date and outcome cells
            ' refreshed to match the database.
            If intRtn <> -1 Then
                With Me.dgvData
                    .Rows(i).Cells(8).Value = basORCA.Convert_ORCADate_Wareki2(Me.txtTenkiDay.Text.Replace("/", ""))
                    ' The combo texts map back to the labels Set_Data shows; any other text leaves
                    ' strWWTenki empty.
                    If Me.cmbTenki.Text = "1-治癒" Then
                        strWWTenki = "治癒"
                    ElseIf Me.cmbTenki.Text = "2-死亡" Then
                        strWWTenki = "死亡"
                    ElseIf Me.cmbTenki.Text = "3-中止" Then
                        strWWTenki = "中止"
                    End If
                    .Rows(i).Cells(9).Value = strWWTenki
                End With
            End If

        Catch ex As Exception
        End Try

        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    '全件更新
    Private Sub cmdUpdateALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateALL.Click
        Dim intRtn As Integer
        Dim intWWMaxRow As Integer
        Dim i As Integer

        Dim intCheck As Integer = 0
        Dim strWWPtID As String = ""
        Dim strWWName As String = ""
        Dim strWWDay As String = ""
        Dim strWWTenki As String = ""
        Dim strWWSex As String = ""

        Try


            If Me.dgvData.Rows.Count = 0 Then Exit Sub
            If Me.cmbTenki.Text.Length = 0 Then Exit Sub

            ' In trial mode the user is only warned here; the per-row check below does the
            ' filtering.
            If basKaniPass.intUserComplet = 0 Then
                MessageBox.Show("試用中は、男性患者のみ対象になります。", "試用制限", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' Answering No stops before any row is touched.
            If MessageBox.Show("指定した転帰条件で、全データを更新しますか？", "更新確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            With Me.dgvData
                intWWMaxRow = .Rows.Count - 1

                ' Each row is updated separately. A row that returns -1 only skips its own grid
                ' refresh, and the loop goes on. An exception outside Update_Byomei ends the loop
                ' through the empty Catch, with no completion message.
                For i = 0 To intWWMaxRow


                    strWWPtID = CStr(.Rows(i).Cells(10).Value)
                    strWWName = CStr(.Rows(i).Cells(3).Value)
                    strWWDay = CStr(.Rows(i).Cells(4).Value)
                    strWWSex = CStr(.Rows(i).Cells(2).Value)

                    ' intCheck is reset to 1 for each row, so only the trial check can skip a row.
                    intCheck = 1
                    If basKaniPass.intUserComplet = 0 AndAlso strWWSex = "女" Then
                        intCheck = 0
                    End If

                    If intCheck = 1 Then

                        intRtn = Update_Byomei(strWWPtID, strWWName, strWWDay)
                        If intRtn <> -1 Then
                            .Rows(i).Cells(8).Value = basORCA.Convert_ORCADate_Wareki2(Me.txtTenkiDay.Text.Replace("/", ""))
                            If Me.cmbTenki.Text = "1-治癒" Then
                                strWWTenki = "治癒"
                            ElseIf Me.cmbTenki.Text = "2-死亡" Then
                                strWWTenki = "死亡"
                            ElseIf Me.cmbTenki.Text = "3-中止" Then
                                strWWTenki = "中止"
                            End If
                            ' strWWTenki depends only on the combo text, so every refreshed row
                            ' gets the same outcome label.
                            .Rows(i).Cells(9).Value = strWWTenki
                        End If

                    End If

                Next
            End With

            Windows.Forms.Cursor.Current = Cursors.Default

            MessageBox.Show("転帰処理を完了しました。", "処理完了", MessageBoxButtons.OK, MessageBoxIcon.Information)


        Catch ex As Exception
        End Try


    End Sub

    'フォームロード
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intRtn As Integer
        Dim strArg As String
        Dim frmWork As frmKaniPass

        Try

            ' These licence fields are set before frmKaniPass opens, so the dialog runs with them
            ' in place; intUserComplet is read only after the dialog closes.
            basKaniPass.intFreeDay = 7
            basKaniPass.strProductID1 = "F7U"
            basKaniPass.strProductID2 = "ZC"
            basKaniPass.intPassHoushiki = 1
            basKaniPass.strMemberHP = "http://www.vendor.example/pass/member_orca_byomei_update.htm"

            frmWork = New frmKaniPass
            frmWork.ShowInTaskbar = False
            frmWork.ShowDialog(Me)
            frmWork.Dispose()

            '起動時にコマンドラインで起動指定チェック
            strArg = basNetKyoutuu.Get_CommandLine
            ' The Debug55 token turns on full and debug mode and is then removed, leaving the rest
            ' of the command line for strStartUpCommand.
            If strArg.Length > 0 AndAlso strArg.IndexOf("Debug55") >= 0 Then
                basKaniPass.intUserComplet = 1
                basKaniPass.intDedbugMode = 1
                strArg = strArg.Replace("Debug55", "").Trim
            End If
            basNetKyoutuu.strStartUpCommand = strArg

            ' A value of -1 ends the program at once through End; a value of 0 keeps it running in
            ' trial mode and marks the title.
            If basKaniPass.intUserComplet = -1 Then End
            If basKaniPass.intUserComplet = 0 Then Me.Text = Me.Text & " - 試用中"

            intRtn = basORCA_Byomei_Update.Get_Sys        'システム情報取得

            intRtn = Set_Grid()
            ' Settings are loaded before strORCAIPAddress is checked, and the settings dialog is
            ' forced when that address is empty, so the connection string below is built from
            ' filled-in settings.
            intRtn = basORCA.Get_Sys_ORCA2()

            ' The manual menu item is enabled only when manual.pdf exists in the application
            ' folder.
            Me.mnuHelpManual.Enabled = IO.File.Exists(basNetKyoutuu.Get_AppPath & "\manual.pdf")

            If basORCA.strORCAIPAddress.Length = 0 Then
                MessageBox.Show("ORCAの接続設定を行って下さい。", "初回起動", MessageBoxButtons.OK, MessageBoxIcon.Information)
                frmORCASetting2_2.ShowDialog(Me)
            End If

            ' One connection and one command object are created and kept in basNpgsql; Set_Data
            ' and Update_Byomei reuse them for the life of the form.
            basNpgsql.strNpgsqlConnection = basNpgsql.Create_Connection_Npgsql2()
            basNpgsql.NpgsqlConn = New NpgsqlConnection(basNpgsql.strNpgsqlConnection)
            basNpgsql.NpgsqlCmd = New NpgsqlCommand

            '接続オープン
            basNpgsql.NpgsqlConn.Open()

            'データ表示準備
            Me.txtSDay1.Value = System.DateTime.Today
            ' Both search dates and the outcome date start at today, so a first search lists
            ' records that started today.
            Me.txtSDay2.Value = System.DateTime.Today
            Me.txtTenkiDay.Value = System.DateTime.Today

        Catch ex As Exception
            ' A connection failure, recognised by text in the exception message, shows a
            ' connection message and marks the shared connection as not open; any other error
            ' shows its own message. The form stays open in both cases.
            If ex.Message.IndexOf("接続の確立に失敗") > 0 Then
                MessageBox.Show("ORCAに接続できません。", "ORCA接続エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                basNpgsql.NpgsqlConnOpen = False
            Else
                MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Try

    End Sub

    'プログラム終了
    Private Sub mnuFileEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileEnd.Click
        Me.Close()
    End Sub

    '製品情報
    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        Dim frmAboutBox As frmAbout2

        frmAboutBox = New frmAbout2

        frmAboutBox.ShowInTaskbar = False
        frmAboutBox.ShowDialog(Me)
        frmAboutBox.Dispose()

    End Sub

    'マニュアル
    Private Sub mnuHelpManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpManual.Click
        ' Process.Start opens the PDF with whatever program the system associates with that file
        ' type.
        Process.Start(basNetKyoutuu.Get_AppPath2 & "\manual.pdf")
    End Sub

    '自動更新チェック
    Private Sub mnuHelpVerUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpVerUp.Click
        Dim intRtn As Integer = 0
        ' The update URL is placed in the module before Auto_Update reads it.
        basAutoUpdate.strUpdateURL = "http://www.vendor.example/update/ORCA_Byomei_Update.html"
        intRtn = basAutoUpdate.Auto_Update()
    End Sub

    '設定
    Private Sub mnuToolOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolOption.Click

        Dim frmOptionWork As frmOption = New frmOption

        frmOptionWork.ShowInTaskbar = False
        frmOptionWork.ShowDialog(Me)
        frmOptionWork.Dispose()

    End Sub

    'ORCA設定
    Private Sub mnuToolORCA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolORCA.Click
        Dim frmORCASet As frmORCASetting2_2 = New frmORCASetting2_2

        frmORCASet.ShowInTaskbar = False
        frmORCASet.ShowDialog(Me)
        frmORCASet.Dispose()

    End Sub

    '検索用SQL文作成関数
    Private Function Create_SQL(ByVal strWData As String) As String
        Dim strWWSQL As String = ""
        Dim wwstrData As String = ""

        ' Full-width ％ becomes %, and single quotes are doubled so the name stays inside the SQL
        ' string literal. Text without % is matched exactly; text with % uses LIKE, so 胃% matches
        ' every name starting with 胃.
        wwstrData = strWData.Replace("％", "%").Replace("'", "''")
        If wwstrData.IndexOf("%") = -1 Then
            strWWSQL = " tbl_ptbyomei.byomei='" & wwstrData & "'"
        Else
            strWWSQL = " tbl_ptbyomei.byomei Like '" & wwstrData & "'"
        End If

        Return strWWSQL

    End Function

    '病名更新
    Private Function Update_Byomei(ByVal strWWPTID As String, ByVal strWWName As String, ByVal strWWDay As String) As Integer
        Dim intRtn As Integer

        Dim strWWTenki As String = ""
        Dim strWWDay2 As String = ""
        Dim strWWSQLUpdate As String
        Dim strWWSQLKey As String

        Dim strWWSQL As String

        Try

            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' The outcome code is the first character of the combo text, so "1-治癒" writes '1'. An
            ' empty combo would make Substring throw and return -1, but both callers exit before
            ' that can happen.
            strWWTenki = Me.cmbTenki.Text.Substring(0, 1)
            strWWDay2 = Me.txtTenkiDay.Text.Replace("/", "")
            ' The grid's start date is parsed with the current culture and written as yyyyMMdd so
            ' it compares equal to sryymd. Text that will not parse throws, and the function
            ' returns -1.
            strWWDay = DateTime.Parse(strWWDay).ToString("yyyyMMdd")

            strWWSQLUpdate = "UPDATE tbl_ptbyomei SET tenkikbn='" & strWWTenki & "',tenkiymd='" & strWWDay2 & "'"
            ' Patient id, disease name and start date select the records, so every record of that
            ' patient with the same name and start date receives the same outcome. The ptid is
            ' inserted without quotes.
            strWWSQLKey = " WHERE ptid=" & strWWPTID & " AND byomei='" & strWWName.Replace("'", "''") & "' AND sryymd='" & strWWDay & "'"
            strWWSQL = strWWSQLUpdate & strWWSQLKey

            ' Set_Data passes 1 here and then reads NpgsqlDataRdr; this call passes 0 and uses no
            ' reader.
            intRtn = basNpgsql.Execute_QueryNpgSQL(strWWSQL, 0)

        Catch ex As Exception
            intRtn = -1
        End Try
        Windows.Forms.Cursor.Current = Cursors.Default

        Return intRtn

    End Function

    'DB検索結果表示
    Private Function Set_Data(ByVal strWWSQL As String) As Integer
        Dim intRtn As Integer = 0
        Dim i As Integer
        Dim intRow As Integer = 0
        Dim intCount As Integer = 0
        Dim strWWTenki As String = "" '転帰表示用
        Dim strWWData As String = ""

        Try

            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            With Me.dgvData
                ' Hiding the grid while rows are removed and added avoids a redraw after each
                ' change.
                .Visible = False
                '検索結果クリア 
                If .Rows.Count > 0 Then
                    ' The loop bound is taken once, so RemoveAt(0) runs once for each original
                    ' row, and each pass removes whichever row is now first.
                    For i = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next
                End If
                .Visible = True
            End With

            ' The result is not checked; when there is no reader or no rows, the grid stays empty
            ' and the count shows 0.
            intRtn = basNpgsql.Execute_QueryNpgSQL(strWWSQL, 1)

            If basNpgsql.NpgsqlDataRdr IsNot Nothing AndAlso basNpgsql.NpgsqlDataRdr.HasRows = True Then
                intRow = -1
                intCount = 0
                With Me.dgvData
                    .Visible = False
                    ' Each record becomes one grid row in Set_Grid's column order. intRow starts
                    ' at -1, so the first Add fills row 0.
                    Do While (basNpgsql.NpgsqlDataRdr.Read())  'DBから1行読込
                        intRow = intRow + 1
                        .Rows.Add()

                        .Rows(intRow).Cells(0).Value = basNpgsql.NpgsqlDataRdr("ptnum").ToString.Trim
                        .Rows(intRow).Cells(1).Value = basNpgsql.NpgsqlDataRdr("name").ToString.Trim

                        strWWData = "男"
                        ' A sex value of '2' is shown as 女; any other value is shown as 男.
                        If basNpgsql.NpgsqlDataRdr("sex").ToString = "2" Then strWWData = "女"

                        .Rows(intRow).Cells(2).Value = strWWData
                        .Rows(intRow).Cells(3).Value = basNpgsql.NpgsqlDataRdr("byomei").ToString.Trim
                        .Rows(intRow).Cells(4).Value = basORCA.Convert_ORCADate_Wareki2(basNpgsql.NpgsqlDataRdr("sryymd").ToString.Trim)
                        If basNpgsql.NpgsqlDataRdr("syubyoflg").ToString.Trim = "1" Then
                            .Rows(intRow).Cells(5).Value = "主"
                        End If
                        If basNpgsql.NpgsqlDataRdr("utagaiflg").ToString = "1" Then
                            .Rows(intRow).Cells(6).Value = "疑い"
                        ElseIf basNpgsql.NpgsqlDataRdr("utagaiflg").ToString = "2" Then
                            .Rows(intRow).Cells(6).Value = "急性"
                        Else
                            .Rows(intRow).Cells(6).Value = ""
                        End If
                        .Rows(intRow).Cells(7).Value = basNpgsql.NpgsqlDataRdr("rezemm").ToString.Trim
                        .Rows(intRow).Cells(8).Value = basORCA.Convert_ORCADate_Wareki2(basNpgsql.NpgsqlDataRdr("tenkiymd").ToString.Trim)
                        strWWData = basNpgsql.NpgsqlDataRdr("tenkikbn").ToString.Trim
                        ' The search only returns rows whose tenkikbn is a single space, so for
                        ' search results none of these branches match and column 9 starts empty.
                        If strWWData = "1" Then
                            strWWTenki = "治癒"
                        ElseIf strWWData = "2" Then
                            strWWTenki = "死亡"
                        ElseIf strWWData = "3" Then
                            strWWTenki = "中止"
                        End If
                        .Rows(intRow).Cells(9).Value = strWWTenki
                        .Rows(intRow).Cells(10).Value = basNpgsql.NpgsqlDataRdr("ptid").ToString.Trim
                        If basNpgsql.NpgsqlDataRdr("nyugaikbn").ToString.Trim = "1" Then
                            .Rows(intRow).Cells(11).Value = "入院"
                        ElseIf basNpgsql.NpgsqlDataRdr("nyugaikbn").ToString.Trim = "2" Then
                            .Rows(intRow).Cells(11).Value = "外来"
                        Else
                            .Rows(intRow).Cells(11).Value = ""
                        End If

                        intCount = intCount + 1

                        ' DoEvents lets the window handle messages between rows during a long
                        ' read.
                        Application.DoEvents()

                    Loop                                     'DBから1行読込
                    .Visible = True
                End With
            End If

            ' The group box shows the number of rows read, which is 0 when nothing matched.
            Me.GroupBox2.Text = "検索結果  " & intCount.ToString & "件"

            intRtn = 0


        Catch ex As Exception
            ' On error the grid is shown again, because the error may have occurred while the grid
            ' was hidden during the fill.
            Me.dgvData.Visible = True
            Windows.Forms.Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' 行が無い時やエラーの時も、リーダーを閉じて共用の接続を空けます
            If basNpgsql.NpgsqlDataRdr IsNot Nothing Then basNpgsql.NpgsqlDataRdr.Close()              'DBクローズ
        End Try
        Windows.Forms.Cursor.Current = Cursors.Default

        Return intRtn

    End Function

    'DataGridViewの設定
    Private Function Set_Grid() As Integer
        Dim intRtn As Integer = 0
        Dim clmn As DataGridViewColumn

        '実行中カーソル
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try

            With Me.dgvData

                .Visible = False

                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' The column positions 0 to 11 added here are the cell indexes that Set_Data and
                ' both update handlers use, so inserting or reordering a column shifts all of
                ' them.
                .Columns.Add("column1", "患者番号")
                .Columns(0).HeaderText = "患者番号"
                .Columns(0).Width = 80
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column2", "氏名")
                .Columns(1).HeaderText = "氏名"
                .Columns(1).Width = 130
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column3", "性別")
                .Columns(2).HeaderText = "性"
                .Columns(2).Width = 30
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column4", "病名")
                .Columns(3).HeaderText = "病名"
                .Columns(3).Width = 190
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column5", "開始日")
                .Columns(4).HeaderText = "開始日"
                .Columns(4).Width = 90
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column6", "主病")
                .Columns(5).HeaderText = "主病"
                .Columns(5).Width = 60
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column7", "急性/疑い")
                .Columns(6).HeaderText = "急性/疑い"
                .Columns(6).Width = 85
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column8", "表示月")
                .Columns(7).HeaderText = "表示月"
                .Columns(7).Width = 80
                .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column9", "転帰日")
                .Columns(8).HeaderText = "転帰日"
                .Columns(8).Width = 90
                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column10", "転帰")
                .Columns(9).HeaderText = "転帰"
                .Columns(9).Width = 80
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column11", "PTID")
                .Columns(10).HeaderText = "PTID"
                .Columns(10).Width = 80
                .Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column12", "入外")
                .Columns(11).HeaderText = "入外"
                .Columns(11).Width = 60
                .Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            End With

            'ソート禁止
            For Each clmn In dgvData.Columns
                ' Sorting is turned off for every column, so rows stay in the query's ORDER BY
                ' order.
                clmn.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            'フルロウセレクト
            dgvData.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            Me.dgvData.Visible = True               'コントロール再描画開始

            intRtn = 0

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Returns -1 on failure and 0 on success; form load does not check the result.
            intRtn = -1
        End Try

        Return intRtn

    End Function


End Class
