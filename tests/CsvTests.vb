''' <summary>
''' CSV出力: the grid saved through the save dialog as Shift_JIS CSV, and the rules of DGV2CSV.
''' </summary>
Public Class CsvTests

    ''' <summary>
    ''' Same encoding that DGV2CSV writes, so Japanese text reads back unchanged.
    ''' </summary>
    Private Shared ReadOnly encSJIS As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")

    ' Answers the save dialog with strFile (Cancel for Nothing) and keeps the name it proposed
    Private Shared Function Answer_Save(ByVal strFile As String, ByVal lstProposed As List(Of String)) As Func(Of Form, Boolean)
        ' The handler returns False for any form without a plain drop-down ComboBox; the exact
        ' type check skips derived combo types.
        Return Function(frmOpen)
                   Dim cmbName = frmOpen.Controls.OfType(Of ComboBox).FirstOrDefault(Function(cmbWork) cmbWork.GetType Is GetType(ComboBox) AndAlso cmbWork.DropDownStyle = ComboBoxStyle.DropDown)
                   If cmbName Is Nothing Then Return False
                   ' The box text before it is overwritten is the file name the program proposed.
                   lstProposed.Add(cmbName.Text)
                   If strFile Is Nothing Then
                       frmOpen.DialogResult = DialogResult.Cancel
                   Else
                       cmbName.Text = strFile
                       ' Clicking AcceptButton makes the dialog take the typed name as if a user
                       ' had confirmed it.
                       frmOpen.AcceptButton.PerformClick()
                   End If
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub CSV_output_saves_the_grid_in_the_file_the_save_dialog_names()
        Dim strFile = IO.Path.Combine(IO.Path.GetTempPath, "orca-test.csv")
        Dim lstProposed As New List(Of String)
        Dim dtStart As DateTime
        ' Deleting the file first ensures that the file read later can only come from this export.
        IO.File.Delete(strFile)
        Using objAnswer As New ModalAnswer(Answer_Save(strFile, lstProposed)), frmWork = Start_Main()
            Search(frmWork)
            dtStart = DateTime.Now
            frmWork.cmdOUT.PerformClick()

            Dim strLines = IO.File.ReadAllLines(strFile, encSJIS)
            ' One header line plus the eight rows that the search lists.
            Assert.Equal(9, strLines.Length)
            Assert.Equal("""患者番号"",""氏名"",""性"",""病名"",""開始日"",""主病"",""急性/疑い"",""表示月"",""転帰日"",""転帰"",""PTID"",""入外""", strLines(0))
            ' Every field is quoted, even an empty one, as Quote_CSV does.
            Assert.Equal("""00002"",""佐藤　花子"",""女"",""急性胃腸炎"",""R07/02/20"","""",""急性"",""0"","""","""",""2"",""入院""", strLines(1))
            Assert.Equal("保存完了 " & strFile & "に保存しました。", objAnswer.lstSeen.Last)
            ' The proposed name carries the 24-hour time of the export
            Dim dtName = DateTime.ParseExact(lstProposed.Single.Replace(" 病名転帰更新-", "").Replace(".csv", ""), "yyyyMMdd-HHmmss", Nothing)
            ' The name is cut to whole seconds and can read slightly before dtStart, which the
            ' lower bound of -2 covers.
            Assert.InRange((dtName - dtStart).TotalSeconds, -2, 60)
        End Using
    End Sub

    <Fact>
    Public Sub DGV2CSV_quotes_every_value_and_gives_minus_one_when_it_cannot_write()
        Dim strFile = IO.Path.Combine(IO.Path.GetTempPath, "orca-test2.csv")
        Dim lstProposed As New List(Of String)
        IO.File.Delete(strFile)
        ' Passing Nothing answers Cancel, so no file is written and exactly one proposed name is
        ' recorded.
        Using objAnswer As New ModalAnswer(Answer_Save(Nothing, lstProposed)), frmWork = Start_Main()
            Search(frmWork)
            frmWork.cmdOUT.PerformClick()
            Assert.Single(lstProposed)
            Assert.Equal(2, objAnswer.lstSeen.Count)

            ' Embedded quotes test the doubling: 急性"胃腸炎" must come out as "急性""胃腸炎""".
            frmWork.dgvData.Rows(0).Cells(3).Value = "急性""胃腸炎"""
            Assert.Equal(0, basDataGridView2CSVFile.DGV2CSV(frmWork.dgvData, strFile))
            Assert.StartsWith("""00002"",""佐藤　花子"",""女"",""急性""""胃腸炎"""""",""R07/02/20"","""",", IO.File.ReadAllLines(strFile, encSJIS)(1))
            ' A folder that does not exist makes the StreamWriter throw, which DGV2CSV turns into
            ' -1.
            Assert.Equal(-1, basDataGridView2CSVFile.DGV2CSV(frmWork.dgvData, "/nonexistent/orca-test.csv"))
        End Using
    End Sub

End Class
