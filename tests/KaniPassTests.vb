''' <summary>
''' The trial/password gate alone: the days left, and what each way out of it leaves in
''' basKaniPass.intUserComplet.
''' </summary>
Public Class KaniPassTests

    ''' <summary>
    ''' With seven days, a start 2 days ago leaves 7 - 2 = 5; a start 8 days ago gives -1, which
    ''' disables 試用.
    ''' </summary>
    <Theory>
    <InlineData(2, "試用期間　残り 5 日", True)>
    <InlineData(8, "試用期間は終了しました。", False)>
    Public Sub The_trial_lasts_seven_days_from_the_first_start(ByVal intDaysAgo As Integer, ByVal strFreeDay As String, ByVal blnTrial As Boolean)
        Write_Ini(intDaysAgo, Nothing)
        basKaniPass.intFreeDay = 7
        Using frmWork As New frmKaniPass
            frmWork.Show()
            Assert.Equal(strFreeDay, frmWork.lblFreeDay.Text)
            Assert.Equal(blnTrial, frmWork.cmdTrial.Enabled)
            ' PerformClick does nothing on a disabled button, so the 8-day case keeps the -1 set
            ' at Load.
            frmWork.cmdTrial.PerformClick()
            Assert.Equal(If(blnTrial, 0, -1), basKaniPass.intUserComplet)
        End Using
    End Sub

    <Fact>
    Public Sub Register_refuses_the_password_and_End_leaves_the_gate_closed()
        Write_Ini(0, Nothing)
        Using objAnswer As New ModalAnswer, frmWork As New frmKaniPass
            frmWork.Show()
            frmWork.txtPass.Text = "F7U-ZC-1234-5678"
            ' Check_Password refuses this password, so only the error message appears and the form
            ' stays open.
            frmWork.cmdRegist.PerformClick()

            Assert.Equal({"登録エラー パスワードが正しくありません。"}, objAnswer.lstSeen)
            Assert.True(frmWork.Visible)
            ' 終了 closes without touching intUserComplet, so the -1 set at Load remains.
            frmWork.cmdEnd.PerformClick()
            Assert.False(frmWork.Visible)
            Assert.Equal(-1, basKaniPass.intUserComplet)
        End Using
    End Sub

End Class
