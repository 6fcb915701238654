Imports System.Text.RegularExpressions

''' <summary>
''' バージョンアップ確認。strUpdateURLのページにある最新のバージョン番号と、
''' 実行中のプログラムのバージョンを比べます。
''' </summary>
Module basAutoUpdate

    ''' <summary>
    ''' The same URL is downloaded for version numbers and is opened with Process.Start when a newer
    ''' version exists and the user answers Yes.
    ''' </summary>
    Public strUpdateURL As String = ""

    'バージョンアップ確認 (1:新しいバージョンあり 0:最新 -1:確認できない)
    Public Function Auto_Update() As Integer
        ' Starts at -1 and becomes 0 or 1 only once the page was read and held a version number,
        ' so a failed download or a page without one returns -1.
        Dim intRtn As Integer = -1
        Dim strWWPage As String
        Dim verWWNew As Version = Nothing
        Dim verWWNow As Version = Reflection.Assembly.GetExecutingAssembly.GetName.Version

        Try

            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Using objWC As New System.Net.WebClient
                objWC.Encoding = System.Text.Encoding.UTF8
                strWWPage = objWC.DownloadString(strUpdateURL)
            End Using

            'ページ内で一番新しいバージョン番号
            For Each objMatch As Match In Regex.Matches(strWWPage, "\d+\.\d+\.\d+(\.\d+)?")
                ' Every match of three or four dot-separated numbers is parsed and the largest is
                ' kept, so "1.0.1 (1.0.0 からの更新)" yields 1.0.1; a part too large for Int32 makes
                ' New Version throw into the Catch.
                Dim verWork As New Version(objMatch.Value)
                If verWWNew Is Nothing OrElse verWork > verWWNew Then verWWNew = verWork
            Next

            ' The cursor is reset before any message box, and again in Catch, so the wait cursor
            ' never stays up while a dialog waits.
            Windows.Forms.Cursor.Current = Cursors.Default

            If verWWNew Is Nothing Then
                MessageBox.Show("バージョン情報を取得できませんでした。", "バージョンアップ確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf verWWNew > verWWNow Then
                intRtn = 1
                If MessageBox.Show("新しいバージョン(" & verWWNew.ToString & ")があります。" & vbCrLf & "現在のバージョン : " & verWWNow.ToString & vbCrLf & vbCrLf & "ダウンロードページを開きますか？", "バージョンアップ確認", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    Process.Start(strUpdateURL)
                End If
            Else
                intRtn = 0
                MessageBox.Show("最新のバージョン(" & verWWNow.ToString & ")です。", "バージョンアップ確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            Windows.Forms.Cursor.Current = Cursors.Default
            MessageBox.Show("バージョンアップ確認ができませんでした。" & vbCrLf & ex.Message, "バージョンアップ確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Return intRtn

    End Function

End Module
