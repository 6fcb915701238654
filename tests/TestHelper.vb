Imports Npgsql

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared steps of the tests: the stand-in database put back to its sample data, the program's
''' .ini, and the main window started as the program starts it.
''' </summary>
Friend Module TestHelper

    Friend Const strConnection As String = "Server=127.0.0.1;Port=5432;Database=orca;User Id=orca;Password=orca"

    ' The .ini that basORCA and frmKaniPass read: beside the exe, named after the running program
    Friend Function Get_IniPath() As String
        Return basNetKyoutuu.Get_AppPath2 & "\" & basNetKyoutuu.Get_AppExeName2() & ".ini"
    End Function

    Friend Function Read_Ini(ByVal strSection As String, ByVal strKey As String) As String
        Dim sbWork As New System.Text.StringBuilder(256)
        basNetKyoutuu.GetPrivateProfileString(strSection, strKey, "(none)", sbWork, sbWork.Capacity, Get_IniPath)
        Return sbWork.ToString
    End Function

    ' A new .ini: trial started intDaysAgo days ago and, unless strIPAdd is Nothing, the ORCA settings
    Friend Sub Write_Ini(ByVal intDaysAgo As Integer, Optional ByVal strIPAdd As String = "127.0.0.1", Optional ByVal strDBPass As String = "orca")
        IO.File.Delete(Get_IniPath)
        basNetKyoutuu.WritePrivateProfileString("KaniPass", "FirstDay", DateTime.Today.AddDays(-intDaysAgo).ToString("yyyyMMdd"), Get_IniPath)
        If strIPAdd Is Nothing Then Exit Sub
        basNetKyoutuu.WritePrivateProfileString("ORCA", "IPAdd", strIPAdd, Get_IniPath)
        basNetKyoutuu.WritePrivateProfileString("ORCA", "DBID", "orca", Get_IniPath)
        basNetKyoutuu.WritePrivateProfileString("ORCA", "DBPass", strDBPass, Get_IniPath)
    End Sub

    Friend Sub Reset_DB()
        Using objConn As New NpgsqlConnection(strConnection)
            objConn.Open()
            Using objCmd As New NpgsqlCommand("DROP TABLE IF EXISTS tbl_ptnum, tbl_ptinf, tbl_ptbyomei, tbl_byomei;" & IO.File.ReadAllText(basNetKyoutuu.Get_AppPath2 & "/orca-db.sql"), objConn)
                objCmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ' The rows of a query, each as its columns joined with "|"
    Friend Function Query_Rows(ByVal strSQL As String) As List(Of String)
        Dim lstRows As New List(Of String)
        Using objConn As New NpgsqlConnection(strConnection)
            objConn.Open()
            Using objRdr = New NpgsqlCommand(strSQL, objConn).ExecuteReader()
                While objRdr.Read()
                    Dim strCols(objRdr.FieldCount - 1) As String
                    For i As Integer = 0 To objRdr.FieldCount - 1
                        strCols(i) = objRdr(i).ToString.Trim
                    Next
                    lstRows.Add(String.Join("|", strCols))
                End While
            End Using
        End Using
        Return lstRows
    End Function

    ' The main window as the program opens it, on the sample data, in trial mode
    Friend Function Start_Main() As frmMain
        Dim frmWork As New frmMain
        Reset_DB()
        Write_Ini(0)
        frmWork.Show()
        Return frmWork
    End Function

    ' A search from 2025/01/01 to 2025/12/31 with the conditions the caller set
    Friend Sub Search(ByVal frmWork As frmMain)
        frmWork.txtSDay1.Value = New Date(2025, 1, 1)
        frmWork.txtSDay2.Value = New Date(2025, 12, 31)
        frmWork.cmdSearch.PerformClick()
    End Sub

    Friend Function Grid_Column(ByVal dgvWork As DataGridView, ByVal intColumn As Integer) As String()
        Return dgvWork.Rows.Cast(Of DataGridViewRow).Select(Function(objRow) CStr(objRow.Cells(intColumn).Value)).ToArray
    End Function

End Module

''' <summary>
''' Answers each modal window that the code under test opens, so that no test waits on one. The
''' test's own answer comes first; otherwise frmKaniPass gets 試用 and a message box Yes/OK.
''' lstSeen holds the caption and text of every window answered, in order.
''' </summary>
Friend NotInheritable Class ModalAnswer
    Implements IDisposable

    Friend ReadOnly lstSeen As New List(Of String)
    Private ReadOnly objAnswer As Func(Of Form, Boolean)
    Private ReadOnly hsDone As New HashSet(Of Form)
    Private WithEvents tmrWork As New Timer With {.Interval = 50}

    Friend Sub New(Optional ByVal objWAnswer As Func(Of Form, Boolean) = Nothing)
        objAnswer = objWAnswer
        tmrWork.Start()
    End Sub

    Private Sub tmrWork_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrWork.Tick
        For Each frmWork As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not frmWork.Modal OrElse Not frmWork.Visible OrElse Not hsDone.Add(frmWork) Then Continue For
            Dim objText = frmWork.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            lstSeen.Add(frmWork.Text & " " & If(objText Is Nothing, "", CStr(objText.GetValue(frmWork))))
            If objAnswer IsNot Nothing AndAlso objAnswer(frmWork) Then Continue For
            If TypeOf frmWork Is frmKaniPass Then
                DirectCast(frmWork, frmKaniPass).cmdTrial.PerformClick()
            Else
                frmWork.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    Friend Sub Dispose() Implements IDisposable.Dispose
        tmrWork.Stop()
        tmrWork.Dispose()
    End Sub

End Class
