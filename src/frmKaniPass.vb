''' <summary>
''' 試用・パスワード登録画面。試用期間はプログラムの.iniに書いた初回起動日から数えます。
''' 試用か、認められたパスワードで閉じた時だけ basKaniPass.intUserComplet が -1 以外になります。
''' </summary>
Public Class frmKaniPass

    'フォームロード
    Private Sub frmKaniPass_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intWWNokori As Integer

        ' Resetting first means that closing by 終了 or the window's close box leaves -1; only 試用
        ' and an accepted password change it.
        basKaniPass.intUserComplet = -1

        Me.lblProductID.Text = basKaniPass.strProductID1 & "-" & basKaniPass.strProductID2

        ' Days left above zero keep 試用 enabled, and zero or below disable it; e.g. intFreeDay 7
        ' with a first start 8 days ago gives 7 - 8 = -1.
        intWWNokori = Get_FreeDay()
        If intWWNokori > 0 Then
            Me.lblFreeDay.Text = "試用期間　残り " & intWWNokori.ToString & " 日"
        Else
            Me.lblFreeDay.Text = "試用期間は終了しました。"
            Me.cmdTrial.Enabled = False
        End If

    End Sub

    '登録
    Private Sub cmdRegist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegist.Click

        ' The entered text is trimmed before the check, and a refused password keeps the form open
        ' so the user can retry.
        If basKaniPassCheck.Check_Password(basKaniPass.strProductID1, basKaniPass.strProductID2, basKaniPass.intPassHoushiki, Me.txtPass.Text.Trim) Then
            basKaniPass.intUserComplet = 1
            Me.Close()
        Else
            MessageBox.Show("パスワードが正しくありません。", "登録エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    '試用
    Private Sub cmdTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTrial.Click
        basKaniPass.intUserComplet = 0
        Me.Close()
    End Sub

    '会員ページ
    Private Sub cmdMemberHP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMemberHP.Click
        Try
            Process.Start(basKaniPass.strMemberHP)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    '終了
    Private Sub cmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnd.Click
        Me.Close()
    End Sub

    '試用の残り日数 (初回起動日が無ければ今日を書き込みます)
    Private Function Get_FreeDay() As Integer
        Dim sbWork As New System.Text.StringBuilder(256)
        Dim strSysIniPath As String
        Dim intWWDays As Integer

        ' The trial start date is kept in a KaniPass section of an .ini named after the
        ' executable, inside the program folder.
        strSysIniPath = basNetKyoutuu.Get_AppPath2 & "\" & basNetKyoutuu.Get_AppExeName2() & ".ini"

        Call GetPrivateProfileString("KaniPass", "FirstDay", "", sbWork, sbWork.Capacity, strSysIniPath)
        ' Empty means no start date has been saved yet, so today is written and the full
        ' intFreeDay is returned on the first start.
        If sbWork.Length = 0 Then
            Call WritePrivateProfileString("KaniPass", "FirstDay", DateTime.Today.ToString("yyyyMMdd"), strSysIniPath)
            Return basKaniPass.intFreeDay
        End If

        ' 読めない日付や、今日より後の日付は期限切れとします
        intWWDays = -1
        Try
            ' Gives whole days since the stored date; e.g. a date 2 days ago gives 2, and with
            ' intFreeDay 7 the result is 5.
            intWWDays = DateTime.Today.Subtract(DateTime.ParseExact(sbWork.ToString, "yyyyMMdd", Nothing)).Days
        Catch ex As Exception
        End Try
        ' A future date gives a negative count and an unreadable one leaves -1; both return 0, so
        ' the trial counts as ended.
        If intWWDays < 0 Then Return 0

        Return basKaniPass.intFreeDay - intWWDays

    End Function

End Class
