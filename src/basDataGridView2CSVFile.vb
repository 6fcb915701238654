''' <summary>
''' DataGridViewの内容をCSVファイルへ出力します
''' </summary>
Module basDataGridView2CSVFile

    'DataGridViewのCSV出力 (0:正常 -1:エラー)
    Public Function DGV2CSV(ByVal dgvWData As DataGridView, ByVal strWFileName As String) As Integer
        ' Stays 0 unless something inside the Try throws; any failure, from opening the file to
        ' writing a row, gives -1.
        Dim intRtn As Integer = 0
        ' A single list is reused, first for the headers and then cleared and refilled for each
        ' row before it is joined with commas.
        Dim strWWLine As New List(Of String)

        Try

            ' Excel等で開けるように、Shift_JISで書き込みます
            Using objSW As New IO.StreamWriter(strWFileName, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

                '見出し行
                For Each clmn As DataGridViewColumn In dgvWData.Columns
                    strWWLine.Add(Quote_CSV(clmn.HeaderText))
                Next
                objSW.WriteLine(String.Join(",", strWWLine))

                'データ行 (表示されている値)
                For Each objRow As DataGridViewRow In dgvWData.Rows
                    strWWLine.Clear()
                    For Each objCell As DataGridViewCell In objRow.Cells
                        ' FormattedValue is the text as the grid displays it, so the export
                        ' matches what is on screen rather than the stored cell value.
                        strWWLine.Add(Quote_CSV(objCell.FormattedValue))
                    Next
                    objSW.WriteLine(String.Join(",", strWWLine))
                Next

            End Using

        Catch ex As Exception
            intRtn = -1
        End Try

        Return intRtn

    End Function

    'ダブルクォートで囲み、中のダブルクォートは2つにします
    Private Function Quote_CSV(ByVal objWData As Object) As String
        ' Null or DBNull becomes "" and each inner quote is doubled, e.g. ab"c becomes "ab""c".
        Return """" & Convert.ToString(objWData).Replace("""", """""") & """"
    End Function

End Module
