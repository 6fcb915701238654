''' <summary>
''' ORCAへの接続設定。basORCAの設定値を表示し、OKで basORCA.Put_Sys_ORCA2 により.iniへ保存します。
''' </summary>
Public Class frmORCASetting2_2

    'フォームロード
    Private Sub frmORCASetting2_2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtIPAdd.Text = basORCA.strORCAIPAddress
        Me.txtIPAddSub.Text = basORCA.strORCAIPAddress2
        Me.txtDBID.Text = basORCA.strORCA_DBID
        Me.txtDBPass.Text = basORCA.strORCA_DBPass
        ' The saved values are clamped to 0..9999 and 1..10 before they reach the controls; e.g. a
        ' timeout of 12000 shows as 9999 and a digit count of 0 as 1.
        Me.numDBTimeOut.Value = Math.Min(Math.Max(basORCA.intORCA_DBTimeOut, 0), 9999)
        Me.numKeta.Value = Math.Min(Math.Max(basORCA.intORCAKanjyaKeta, 1), 10)
    End Sub

    'OK
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim intRtn As Integer

        Try

            ' The basORCA values change before Put_Sys_ORCA2 runs, so if saving throws, the new
            ' values stay in memory and the form stays open showing the error.
            basORCA.strORCAIPAddress = Me.txtIPAdd.Text.Trim
            basORCA.strORCAIPAddress2 = Me.txtIPAddSub.Text.Trim
            basORCA.strORCA_DBID = Me.txtDBID.Text.Trim
            ' Unlike the other text fields the password is not trimmed, so leading and trailing
            ' spaces are kept.
            basORCA.strORCA_DBPass = Me.txtDBPass.Text
            basORCA.intORCA_DBTimeOut = CInt(Me.numDBTimeOut.Value)
            basORCA.intORCAKanjyaKeta = CInt(Me.numKeta.Value)

            intRtn = basORCA.Put_Sys_ORCA2()

            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    'キャンセル
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel closes without writing to basORCA, so any edits on the form are dropped.
        Me.Close()
    End Sub

End Class
