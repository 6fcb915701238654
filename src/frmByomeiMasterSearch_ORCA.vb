''' <summary>
''' Lets the user compose a disease name from three parts, each searched in its own grid over
''' tbl_byomei, and hands the joined text back through basByomeiMasterSearch_ORCA.objNowByomei. On
''' load the three grids each get a single column (headed 接頭語, 病名, 接尾語). Each search button builds a
''' WHERE clause and passes it to its matching Set_Data, Set_Data2 or Set_Data3, which fill that
''' grid from the shared NpgsqlDataRdr. Each transfer button appends the current grid row's text to
''' its text box, and OK joins the three boxes. The three paths are copies of each other that differ
''' only in the code filter, the grid and the text box they use.
''' </summary>
Public Class frmByomeiMasterSearch_ORCA

    'フォームを閉じます
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    '組み立てた病名をセットし、フォームを閉じます
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Joins the parts in fixed order A, B, C, so with A "急性", B "胃炎" and C empty the result is
        ' "急性胃炎"; this shared object is the only way the composed name leaves the form.
        basByomeiMasterSearch_ORCA.objNowByomei.Text = Me.txtByomeiA.Text & Me.txtByomeiB.Text & Me.txtByomeiC.Text

        Me.Close()

    End Sub


    ''' <summary>
    ''' Searches the first grid, restricted to codes in the inclusive string range ZZZ0000 to
    ''' ZZZ7999, which does not overlap the range used by the third grid.
    ''' </summary>
    Private Sub cmdSearchA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchA.Click

        Dim wSQL As String
        Dim wstrSQL As String
        Dim intResult As Integer

        wSQL = "SELECT * FROM tbl_byomei"

        '条件指定
        wstrSQL = " WHERE " & _
                            "haisiymd='99999999' AND " & _
                            "byomeicd between 'ZZZ0000' and 'ZZZ7999'"
        ' An empty search box adds no name condition, so every row matching the base filter is
        ' listed.
        If Me.txtSearchA.Text.Length > 0 Then
            ' The combo text is compared exactly, so any value other than "含む", including an empty
            ' one, gives a starts-with search.
            If Me.cmbKubunA.Text = "含む" Then
                ' Single quotes are doubled before the text is placed inside the SQL literal, so
                ' 胃'炎 becomes 胃''炎; the % on both sides matches the text anywhere in byomei.
                wstrSQL = wstrSQL & " AND byomei Like '%" & Me.txtSearchA.Text.Replace("'", "''") & "%'"
            Else
                ' Only a trailing % is used here, so "急性" matches names that begin with 急性.
                wstrSQL = wstrSQL & " AND byomei Like '" & Me.txtSearchA.Text.Replace("'", "''") & "%'"
            End If
        End If

        ' Sorting by byomeikana fixes the row order, which the grids keep because their columns
        ' cannot be sorted.
        intResult = Set_Data(wSQL & wstrSQL & " ORDER BY byomeikana")


    End Sub

    ''' <summary>
    ''' Searches the second grid, keeping only codes whose first character is not Z, so none of the
    ''' Z codes listed by the first and third grids appear here.
    ''' </summary>
    Private Sub cmdSearchB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchB.Click
        Dim wSQL As String
        Dim wstrSQL As String
        Dim intResult As Integer

        wSQL = "SELECT * FROM tbl_byomei"

        '条件指定
        wstrSQL = " WHERE " & _
                            "haisiymd='99999999' AND " & _
                            " substr(byomeicd,1,1)<>'Z'"
        If Me.txtSearchB.Text.Length > 0 Then
            If Me.cmbKubunB.Text = "含む" Then
                wstrSQL = wstrSQL & " AND byomei Like '%" & Me.txtSearchB.Text.Replace("'", "''") & "%'"
            Else
                wstrSQL = wstrSQL & " AND byomei Like '" & Me.txtSearchB.Text.Replace("'", "''") & "%'"
            End If
        End If

        intResult = Set_Data2(wSQL & wstrSQL & " ORDER BY byomeikana")

    End Sub

    ''' <summary>
    ''' Searches the third grid over the inclusive range ZZZ8000 to ZZZ9999, which follows directly
    ''' after the first grid's range.
    ''' </summary>
    Private Sub cmdSearchC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchC.Click
        Dim wSQL As String
        Dim wstrSQL As String
        Dim intResult As Integer

        wSQL = "SELECT * FROM tbl_byomei"

        '条件指定
        wstrSQL = " WHERE " & _
                            "haisiymd='99999999' AND " & _
                            "byomeicd between 'ZZZ8000' and 'ZZZ9999'"
        If Me.txtSearchC.Text.Length > 0 Then
            If Me.cmbKubunC.Text = "含む" Then
                wstrSQL = wstrSQL & " AND byomei Like '%" & Me.txtSearchC.Text.Replace("'", "''") & "%'"
            Else
                wstrSQL = wstrSQL & " AND byomei Like '" & Me.txtSearchC.Text.Replace("'", "''") & "%'"
            End If
        End If

        intResult = Set_Data3(wSQL & wstrSQL & " ORDER BY byomeikana")
    End Sub

    ''' <summary>
    ''' Each click appends again, so clicking twice on the same row puts that text into the box
    ''' twice; nothing is cleared except by editing the box.
    ''' </summary>
    Private Sub cmdTenkiA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTenkiA.Click
        If Me.dgvData.Rows.Count > 0 Then
            ' Uses the row of the current cell, which with full-row selection is the row the user
            ' last clicked.
            Dim intTempRow As Integer = Me.dgvData.CurrentCellAddress.Y

            ' Cell 0 is the only column that Set_Grid creates and that Set_Data fills.
            Me.txtByomeiA.Text = Me.txtByomeiA.Text & Me.dgvData.Rows(intTempRow).Cells(0).Value.ToString()

        End If
    End Sub

    ''' <summary>
    ''' Same as the first transfer button, but reads the second grid and appends to the second text
    ''' box.
    ''' </summary>
    Private Sub cmdTenkiB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTenkiB.Click
        If Me.dgvData2.Rows.Count > 0 Then
            Dim intTempRow As Integer = Me.dgvData2.CurrentCellAddress.Y

            Me.txtByomeiB.Text = Me.txtByomeiB.Text & Me.dgvData2.Rows(intTempRow).Cells(0).Value.ToString()

        End If
    End Sub

    ''' <summary>
    ''' Same as the first transfer button, but reads the third grid and appends to the third text
    ''' box.
    ''' </summary>
    Private Sub cmdTenkiC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTenkiC.Click
        If Me.dgvData3.Rows.Count > 0 Then
            Dim intTempRow As Integer = Me.dgvData3.CurrentCellAddress.Y

            Me.txtByomeiC.Text = Me.txtByomeiC.Text & Me.dgvData3.Rows(intTempRow).Cells(0).Value.ToString()

        End If
    End Sub

    Private Sub frmByomeiMasterSearch_ORCA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMain.Icon

        Dim intResult As Integer

        ' The grid setups run once per load; each call adds a column, so a second call would give
        ' a grid two columns while only cell 0 is filled.
        intResult = Set_Grid()
        intResult = Set_Grid2()
        intResult = Set_Grid3()

    End Sub

    'データセット
    Private Function Set_Data(ByVal strWSQL As String) As Integer
        Dim wIntResult As Integer = -1
        Dim wRow As Integer
        Dim wGridRow As Integer = 0

        wRow = 0

        'カーソルをビジー状態にする
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            With Me.dgvData
                .Visible = False

                '全行を削除
                If .Rows.Count > 0 Then
                    ' The upper bound is taken once when the loop starts and RemoveAt(0) always
                    ' removes the first row, so 3 rows give three removals and leave the grid
                    ' empty.
                    For wRow = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next
                End If

                ' The grid is shown between clearing and filling, so an empty grid is visible if
                ' the query returns no rows.
                .Visible = True
            End With

            '該当データ
            wIntResult = Execute_QueryNpgSQL(strWSQL, 1)


            ' Rows are read from the shared reader left by Execute_QueryNpgSQL; when it is Nothing
            ' or has no rows, the grid stays empty after clearing.
            If Not NpgsqlDataRdr Is Nothing AndAlso NpgsqlDataRdr.HasRows Then
                ' Starting at -1 makes the first Rows.Add land at index 0, so the index tracks the
                ' row just added while the grid was cleared first.
                wGridRow = -1
                With Me.dgvData
                    .Visible = False

                    Do Until Not NpgsqlDataRdr.Read
                        wGridRow = wGridRow + 1
                        .Rows.Add()
                        .Rows(wGridRow).Cells(0).Value = NpgsqlDataRdr("byomei").ToString.Trim
                        ' Lets the form handle pending messages after each row, so it keeps
                        ' repainting during a long read.
                        Application.DoEvents()
                    Loop

                    .Visible = True

                End With
            End If

            wIntResult = 0

        Catch ex As Exception
            ' Puts the grid back on screen and restores the cursor, since the failure may have
            ' happened while the grid was hidden.
            Me.dgvData.Visible = True
            Cursor.Current = Cursors.Default
            System.Windows.Forms.MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            ' 行が無い時やエラーの時も、リーダーを閉じて共用の接続を空けます
            If Not NpgsqlDataRdr Is Nothing Then NpgsqlDataRdr.Close()
        End Try


    End Function

    'データセット
    Private Function Set_Data2(ByVal strWSQL As String) As Integer
        ' Same flow as Set_Data, but fills the second grid.
        Dim wIntResult As Integer = -1
        Dim wRow As Integer
        Dim wGridRow As Integer = 0

        wRow = 0

        'カーソルをビジー状態にする
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            With Me.dgvData2
                .Visible = False

                '全行を削除
                If .Rows.Count > 0 Then
                    For wRow = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next
                End If

                .Visible = True
            End With

            '該当データ
            wIntResult = Execute_QueryNpgSQL(strWSQL, 1)


            If Not NpgsqlDataRdr Is Nothing AndAlso NpgsqlDataRdr.HasRows Then
                wGridRow = -1
                With Me.dgvData2
                    .Visible = False

                    Do Until Not NpgsqlDataRdr.Read
                        wGridRow = wGridRow + 1
                        .Rows.Add()
                        .Rows(wGridRow).Cells(0).Value = NpgsqlDataRdr("byomei").ToString.Trim
                        Application.DoEvents()
                    Loop

                    .Visible = True

                End With
            End If

            wIntResult = 0

        Catch ex As Exception
            Me.dgvData2.Visible = True
            Cursor.Current = Cursors.Default
            System.Windows.Forms.MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            ' 行が無い時やエラーの時も、リーダーを閉じて共用の接続を空けます
            If Not NpgsqlDataRdr Is Nothing Then NpgsqlDataRdr.Close()
        End Try


    End Function

    'データセット
    Private Function Set_Data3(ByVal strWSQL As String) As Integer
        ' Same flow as Set_Data, but fills the third grid.
        Dim wIntResult As Integer = -1
        Dim wRow As Integer
        Dim wGridRow As Integer = 0

        wRow = 0

        'カーソルをビジー状態にする
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            With Me.dgvData3
                .Visible = False

                '全行を削除
                If .Rows.Count > 0 Then
                    For wRow = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next
                End If

                .Visible = True
            End With

            '該当データ
            wIntResult = Execute_QueryNpgSQL(strWSQL, 1)


            If Not NpgsqlDataRdr Is Nothing AndAlso NpgsqlDataRdr.HasRows Then
                wGridRow = -1
                With Me.dgvData3
                    .Visible = False

                    Do Until Not NpgsqlDataRdr.Read
                        wGridRow = wGridRow + 1
                        .Rows.Add()
                        .Rows(wGridRow).Cells(0).Value = NpgsqlDataRdr("byomei").ToString.Trim
                        Application.DoEvents()
                    Loop

                    .Visible = True

                End With
            End If

            wIntResult = 0

        Catch ex As Exception
            Me.dgvData3.Visible = True
            Cursor.Current = Cursors.Default
            System.Windows.Forms.MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            ' 行が無い時やエラーの時も、リーダーを閉じて共用の接続を空けます
            If Not NpgsqlDataRdr Is Nothing Then NpgsqlDataRdr.Close()
        End Try


    End Function

    ' DataGridViewのセットアップ変更
    Private Function Set_Grid() As Integer
        ' Builds the first grid's single column and returns 0 on success or -1 after showing an
        ' error.
        Dim column As System.Windows.Forms.DataGridViewColumn

        Set_Grid = 0

        ' カーソルをビジー状態にする
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            With Me.dgvData
                .Visible = False
                ' 行の高さを設定する
                .RowTemplate.Height = 30
                ' Row height is set on the template before any row exists, so every row added
                ' later by Set_Data gets 30.
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' 接頭語 (列の追加は、列インデックスではなく列名を指定します)
                .Columns.Add("column1", "接頭語")

                ' Sets the header again after Columns.Add, so this line alone decides the caption
                ' shown.
                .Columns(0).HeaderText = "接頭語"
                .Columns(0).Width = 230
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


            End With

            ' Switching off sorting keeps the byomeikana order from the query.
            For Each column In Me.dgvData.Columns
                ' すべての列をプログラムによるユーザーの並べ替えから除外する
                column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            With Me.dgvData
                ' 行の選択
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                ' Full-row selection is set before the grid is shown, so a click anywhere in a row
                ' makes it the current row read by the transfer buttons.
                .Visible = True
            End With

            Set_Grid = 0

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Set_Grid = -1

        End Try
    End Function

    ' DataGridViewのセットアップ変更
    Private Function Set_Grid2() As Integer
        ' Same as Set_Grid for the second grid, with a wider 320 column for full names.
        Dim column As System.Windows.Forms.DataGridViewColumn

        Set_Grid2 = 0

        ' カーソルをビジー状態にする
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            With Me.dgvData2
                .Visible = False
                ' 行の高さを設定する
                .RowTemplate.Height = 30
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' 病名 (列の追加は、列インデックスではなく列名を指定します)
                .Columns.Add("column1", "病名")

                .Columns(0).HeaderText = "病名"
                .Columns(0).Width = 320
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


            End With

            For Each column In Me.dgvData2.Columns
                ' すべての列をプログラムによるユーザーの並べ替えから除外する
                column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            With Me.dgvData2
                ' 行の選択
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .Visible = True
            End With

            Set_Grid2 = 0

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Set_Grid2 = -1

        End Try
    End Function

    ' DataGridViewのセットアップ変更
    Private Function Set_Grid3() As Integer
        ' Same as Set_Grid for the third grid, headed 接尾語 with width 230.
        Dim column As System.Windows.Forms.DataGridViewColumn

        Set_Grid3 = 0

        ' カーソルをビジー状態にする
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            With Me.dgvData3
                .Visible = False
                ' 行の高さを設定する
                .RowTemplate.Height = 30
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' 接尾語 (列の追加は、列インデックスではなく列名を指定します)
                .Columns.Add("column1", "接尾語")

                .Columns(0).HeaderText = "接尾語"
                .Columns(0).Width = 230
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


            End With

            For Each column In Me.dgvData3.Columns
                ' すべての列をプログラムによるユーザーの並べ替えから除外する
                column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            With Me.dgvData3
                ' 行の選択
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .Visible = True
            End With

            Set_Grid3 = 0

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Set_Grid3 = -1

        End Try
    End Function

End Class
