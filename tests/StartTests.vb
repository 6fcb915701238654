''' <summary>
''' Start: the trial/password gate, the first-start settings and the connection; Tools → ORCA設定.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub First_start_asks_for_the_settings_saves_them_and_connects()
        Dim strFreeDay As String = ""
        ' Deleting the .ini and resetting the database make this a true first start, with no trial
        ' date and no ORCA settings.
        IO.File.Delete(Get_IniPath)
        Reset_DB()
        Using objAnswer As New ModalAnswer(Function(frmOpen)
                                               ' The trial form's label is recorded, and False is
                                               ' returned so this handler does not answer that
                                               ' form.
                                               If TypeOf frmOpen Is frmKaniPass Then
                                                   strFreeDay = DirectCast(frmOpen, frmKaniPass).lblFreeDay.Text
                                                   Return False
                                               End If
                                               Dim frmSet = TryCast(frmOpen, frmORCASetting2_2)
                                               If frmSet Is Nothing Then Return False
                                               ' Only the address, ID and password are typed; the
                                               ' saved timeout 600 and digit count 6 are the values
                                               ' the form loaded with.
                                               frmSet.txtIPAdd.Text = "127.0.0.1"
                                               frmSet.txtDBID.Text = "orca"
                                               frmSet.txtDBPass.Text = "orca"
                                               frmSet.cmdOK.PerformClick()
                                               Return True
                                           End Function),
              frmWork As New frmMain
            frmWork.Show()

            ' On the very first start Get_FreeDay writes today and returns intFreeDay in full,
            ' here 7.
            Assert.Contains("残り 7 日", strFreeDay)
            Assert.Equal("ORCA 傷病名転帰一括更新 - 試用中", frmWork.Text)
            Assert.Contains(objAnswer.lstSeen, Function(strText) strText.Contains("ORCAの接続設定を行って下さい"))
            Assert.Equal(ConnectionState.Open, basNpgsql.NpgsqlConn.State)
            ' All six keys are read back from the ORCA section, showing that OK saved every one.
            Assert.Equal({"127.0.0.1", "", "orca", "orca", "600", "6"},
                         {"IPAdd", "IPAddSub", "DBID", "DBPass", "DBTimeOut", "ORCA_Keta"}.Select(Function(strKey) Read_Ini("ORCA", strKey)))
            Search(frmWork)
            ' All eight sample rows are listed once the connection works.
            Assert.Equal(8, frmWork.dgvData.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub A_wrong_password_gives_the_error_message_at_start()
        Reset_DB()
        ' With a wrong database password the window still opens, but an error message mentions the
        ' password and the connection stays unopened.
        Write_Ini(0, strDBPass:="wrong")
        Using objAnswer As New ModalAnswer, frmWork As New frmMain
            frmWork.Show()

            Assert.True(frmWork.Visible)
            Assert.Contains(objAnswer.lstSeen, Function(strText) strText.StartsWith("エラー") AndAlso strText.Contains("password"))
            Assert.NotEqual(ConnectionState.Open, basNpgsql.NpgsqlConn.State)
        End Using
    End Sub

    <Fact>
    Public Sub ORCA_settings_show_the_saved_values_and_a_saved_change_is_read_at_the_next_start()
        Dim lstShown As New List(Of String)
        ' The settings form opens twice, and both times must show the saved values because the
        ' first change was cancelled.
        Using objAnswer As New ModalAnswer(Function(frmOpen)
                                               Dim frmSet = TryCast(frmOpen, frmORCASetting2_2)
                                               If frmSet Is Nothing Then Return False
                                               lstShown.Add(frmSet.txtIPAdd.Text & "/" & frmSet.txtDBID.Text & "/" & frmSet.numDBTimeOut.Value.ToString)
                                               ' The timeout is changed both times, but only the
                                               ' second change, saved with OK, reaches the .ini.
                                               frmSet.numDBTimeOut.Value = 30
                                               ' キャンセル the first time, OK the second
                                               If lstShown.Count = 1 Then frmSet.cmdCancel.PerformClick() Else frmSet.cmdOK.PerformClick()
                                               Return True
                                           End Function)
            Using frmWork = Start_Main()
                frmWork.mnuToolORCA.PerformClick()
                ' The cancelled change writes nothing, so the key still reads (none).
                Assert.Equal("(none)", Read_Ini("ORCA", "DBTimeOut"))
                frmWork.mnuToolORCA.PerformClick()
                Assert.Equal({"127.0.0.1/orca/600", "127.0.0.1/orca/600"}, lstShown)
                Assert.Equal("30", Read_Ini("ORCA", "DBTimeOut"))
            End Using
            ' Resetting the value in memory means that 30 after a fresh start can only come from
            ' the .ini.
            basORCA.intORCA_DBTimeOut = 600
            Using frmWork As New frmMain
                frmWork.Show()
                Assert.Equal(30, basORCA.intORCA_DBTimeOut)
            End Using
        End Using
    End Sub

End Class
