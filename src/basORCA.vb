''' <summary>
''' Keeps process-wide settings for reaching a database and turns raw fields from it into display
''' text or SQL-ready text. The date converters expect eight-digit yyyyMMdd strings and treat
''' "99999999" as an open-ended sentinel. They differ in the separator they use and in what they
''' return for bad input. Get_Sys_ORCA and Get_Sys_ORCA2 fill the shared fields from an ini file
''' named after the executable, and the Put_ functions write them back; until a Get runs, the fields
''' keep their initializers or Nothing. The patient-code helpers pad numbers or strip padding
''' according to intORCAKanjyaKeta.
''' </summary>
Module basORCA
    Public strConnectionORCA As String
    ''' <summary>
    ''' Loaded from the IPAdd key by Get_Sys_ORCA2 and written back by Put_Sys_ORCA2.
    ''' </summary>
    Public strORCAIPAddress As String
    ''' <summary>
    ''' Loaded from the IPAddSub key; it is empty when the key is missing.
    ''' </summary>
    Public strORCAIPAddress2 As String
    ''' <summary>
    ''' Concatenated unquoted into both connection strings; Nothing there concatenates as an empty
    ''' uid.
    ''' </summary>
    Public strORCA_DBID As String
    Public strORCA_DBPass As String
    ''' <summary>
    ''' The DSN name used by both connection-string builders; no function in this module reads or
    ''' writes it to the ini file.
    ''' </summary>
    Public strORCA_DSN As String = "PostgreSQL"
    ''' <summary>
    ''' Default used when DBTimeOut is missing; a non-numeric ini value makes Get_Sys_ORCA2 throw
    ''' instead.
    ''' </summary>
    Public intORCA_DBTimeOut As Integer = 600

    ''' <summary>
    ''' Target digit count for patient codes; only 1 to 10 produce output, and any other value makes
    ''' both padding functions return "".
    ''' </summary>
    Public intORCAKanjyaKeta As Integer = 6
    Public strNowORCAkanjyaCode As String


    ' 保険区分の変換
    Public Function Convert_ORCAData_Hokenkubun(ByVal strWKubun As String) As String

        ' Returns one group digit followed by a label: 1 for codes 002 to 040, 2 for 060 to 075, 3
        ' to 6 for the 97x and 980 codes, and 9 otherwise.
        Dim strWHokenKubun As String = ""

        Try


            ' Comparison is exact, so "60" or " 060" does not match "060" and falls through to the
            ' 9 group; Nothing compares equal to "" in VB and also lands there.
            If strWKubun = "002" Then
                strWHokenKubun = "1" & "船員"
            ElseIf strWKubun = "003" Then
                strWHokenKubun = "1" & "一般"
            ElseIf strWKubun = "004" Then
                strWHokenKubun = "1" & "特別"
            ElseIf strWKubun = "006" Then
                strWHokenKubun = "1" & "組合"
            ElseIf strWKubun = "007" Then
                strWHokenKubun = "1" & "自官"
            ElseIf strWKubun = "009" Then
                strWHokenKubun = "1" & "協会"
            ElseIf strWKubun = "031" Then
                strWHokenKubun = "1" & "国公"
            ElseIf strWKubun = "032" Then
                strWHokenKubun = "1" & "地公"
            ElseIf strWKubun = "033" Then
                strWHokenKubun = "1" & "警察"
            ElseIf strWKubun = "034" Then
                strWHokenKubun = "1" & "学校"
            ElseIf strWKubun = "039" Then
                strWHokenKubun = "1" & "後期高齢"
            ElseIf strWKubun = "040" Then
                strWHokenKubun = "1" & "後期特療費"

            ElseIf strWKubun = "060" Then
                strWHokenKubun = "2" & "国保"
            ElseIf strWKubun = "063" Then
                strWHokenKubun = "2" & "退組合"
            ElseIf strWKubun = "067" Then
                strWHokenKubun = "2" & "退国保"
            ElseIf strWKubun = "068" Then
                strWHokenKubun = "2" & "退療費"
            ElseIf strWKubun = "069" Then
                strWHokenKubun = "2" & "退特療費"
            ElseIf strWKubun = "072" Then
                strWHokenKubun = "2" & "退国公"
            ElseIf strWKubun = "073" Then
                strWHokenKubun = "2" & "退地公"
            ElseIf strWKubun = "074" Then
                strWHokenKubun = "2" & "退警察"
            ElseIf strWKubun = "075" Then
                strWHokenKubun = "2" & "退学校"

            ElseIf strWKubun = "971" Then
                strWHokenKubun = "3" & "労災"
            ElseIf strWKubun = "973" Then
                strWHokenKubun = "4" & "自賠"
            ElseIf strWKubun = "975" Then
                strWHokenKubun = "5" & "公害"
            ElseIf strWKubun = "980" Then
                strWHokenKubun = "6" & "自費"
            Else
                strWHokenKubun = "9" & "不明"
            End If

        Catch ex As Exception
            strWHokenKubun = ""
        End Try


        Convert_ORCAData_Hokenkubun = strWHokenKubun

    End Function

    '日付の変換
    Public Function Convert_ORCADate(ByVal strwDay As String) As String


        ' Input must have at least eight characters once non-blank, or Substring throws; a Nothing
        ' argument throws at Trim.
        Convert_ORCADate = ""

        If strwDay.Trim.Length = 0 Then
            Exit Function
        End If

        ' The sentinel yields "", the same result as blank or invalid input.
        If strwDay <> "99999999" Then

            Convert_ORCADate = strwDay.Substring(0, 4) & "/" & strwDay.Substring(4, 2) & "/" & strwDay.Substring(6, 2)
            ' IsDate uses the current culture; an input whose middle digits are 13 fails the month
            ' check and yields "".
            If Not IsDate(Convert_ORCADate) Then
                Convert_ORCADate = ""
            End If
        End If


    End Function
    '日付の変換
    Public Function Convert_ORCADate2(ByVal strwDay As String) As String


        ' Produces a SQL literal: a quoted yyyy/MM/dd for a valid date, NULL for the sentinel or
        ' an invalid date, but "" for blank input.
        Convert_ORCADate2 = ""

        If strwDay.Trim.Length = 0 Then
            Exit Function
        End If

        If strwDay <> "99999999" Then

            Convert_ORCADate2 = strwDay.Substring(0, 4) & "/" & strwDay.Substring(4, 2) & "/" & strwDay.Substring(6, 2)
            If Not IsDate(Convert_ORCADate2) Then
                Convert_ORCADate2 = "NULL"
            Else
                Convert_ORCADate2 = "'" & Convert_ORCADate2 & "'"

            End If
        Else
            Convert_ORCADate2 = "NULL"
        End If


    End Function

    '日付の変換
    Public Function Convert_ORCADate2Postgre(ByVal strwDay As String) As String


        ' Hyphenated yyyy-MM-dd with no date validation; blank input gives "" and the sentinel is
        ' returned unchanged rather than converted.
        Convert_ORCADate2Postgre = ""

        If strwDay.Trim.Length > 0 Then

            If strwDay <> "99999999" Then
                Convert_ORCADate2Postgre = strwDay.Substring(0, 4) & "-" & strwDay.Substring(4, 2) & "-" & strwDay.Substring(6, 2)

            Else
                Convert_ORCADate2Postgre = strwDay


            End If
        End If

    End Function

    '日付の変換
    Public Function Convert_ORCADate_Wareki(ByVal strwDay As String) As String


        ' After validation, formatting is handed to Convert_Date_Wareki with flag 1; Wareki2 and
        ' Wareki3 differ only in the flag passed.
        Convert_ORCADate_Wareki = ""

        If strwDay.Trim.Length = 0 Then
            Exit Function
        End If

        If strwDay <> "99999999" Then

            Convert_ORCADate_Wareki = strwDay.Substring(0, 4) & "/" & strwDay.Substring(4, 2) & "/" & strwDay.Substring(6, 2)
            If Not IsDate(Convert_ORCADate_Wareki) Then
                Convert_ORCADate_Wareki = ""
            Else
                Convert_ORCADate_Wareki = Convert_Date_Wareki(Convert.ToDateTime(Convert_ORCADate_Wareki), 1)
            End If
        End If

    End Function

    ''' <summary>
    ''' Same path as Convert_ORCADate_Wareki but passes flag 3.
    ''' </summary>
    Public Function Convert_ORCADate_Wareki2(ByVal strwDay As String) As String


        Convert_ORCADate_Wareki2 = ""

        If strwDay.Trim.Length = 0 Then
            Exit Function
        End If

        If strwDay <> "99999999" Then

            Convert_ORCADate_Wareki2 = strwDay.Substring(0, 4) & "/" & strwDay.Substring(4, 2) & "/" & strwDay.Substring(6, 2)
            If Not IsDate(Convert_ORCADate_Wareki2) Then
                Convert_ORCADate_Wareki2 = ""
            Else
                Convert_ORCADate_Wareki2 = Convert_Date_Wareki(Convert.ToDateTime(Convert_ORCADate_Wareki2), 3)
            End If
        End If

    End Function
    ''' <summary>
    ''' Same path again, with the flag chosen by the caller.
    ''' </summary>
    Public Function Convert_ORCADate_Wareki3(ByVal strwDay As String, ByVal intWFlag As Integer) As String


        Convert_ORCADate_Wareki3 = ""

        If strwDay.Trim.Length = 0 Then
            Exit Function
        End If

        If strwDay <> "99999999" Then

            Convert_ORCADate_Wareki3 = strwDay.Substring(0, 4) & "/" & strwDay.Substring(4, 2) & "/" & strwDay.Substring(6, 2)
            If Not IsDate(Convert_ORCADate_Wareki3) Then
                Convert_ORCADate_Wareki3 = ""
            Else
                Convert_ORCADate_Wareki3 = Convert_Date_Wareki(Convert.ToDateTime(Convert_ORCADate_Wareki3), intWFlag)
            End If
        End If

    End Function

    '時刻変換
    Public Function Convert_Time_Kaikei(ByVal strWTime As String) As String


        ' "0" means no time and gives "". Four characters are read as HHmm, and any other length
        ' as Hmm, e.g. "930" becomes "9:30". Non-"0" input needs at least three characters, so ""
        ' throws.
        Convert_Time_Kaikei = ""

        If strWTime <> "0" Then

            If strWTime.Length = 4 Then
                Convert_Time_Kaikei = strWTime.Substring(0, 2) & ":" & strWTime.Substring(2, 2)
            Else
                Convert_Time_Kaikei = strWTime.Substring(0, 1) & ":" & strWTime.Substring(1, 2)
            End If

        End If

    End Function

    Public Function Convert_Time_Uketuke(ByVal strWTime As String) As String


        ' Non-blank input is read as HHmmss and must have six characters, e.g. "093015" becomes
        ' "09:30:15".
        Convert_Time_Uketuke = ""

        If strWTime.Trim.Length > 0 Then

            Convert_Time_Uketuke = strWTime.Substring(0, 2) & ":" & strWTime.Substring(2, 2) & ":" & strWTime.Substring(4, 2)

        End If

    End Function

    '転帰の変換
    Public Function Convert_Tenki(ByVal strWtenki As String) As String
        ' Only codes 1, 2, 3 and 8 get a label; every other value, including "", returns "".
        Convert_Tenki = ""
        If strWtenki.Length > 0 Then
            If strWtenki = "1" Then
                Convert_Tenki = "治癒"
            ElseIf strWtenki = "2" Then
                Convert_Tenki = "死亡"
            ElseIf strWtenki = "3" Then
                Convert_Tenki = "中止"
            ElseIf strWtenki = "8" Then
                Convert_Tenki = "移行"
            End If
        End If

    End Function

    '日付の変換
    Public Function Convert2Date(ByVal strWdata As String) As String


        ' Unlike Convert_ORCADate2Postgre, the sentinel becomes 9999-12-31, so open-ended values
        ' come out as a real calendar date; the other values are not validated.
        Convert2Date = ""


        ' Length is not trimmed, so whitespace-only input reaches Substring and throws if shorter
        ' than eight characters.
        If strWdata.Length > 0 Then

            If strWdata = "99999999" Then
                strWdata = "99991231"
            End If

            Convert2Date = strWdata.Substring(0, 4) & "-" & strWdata.Substring(4, 2) & "-" & strWdata.Substring(6, 2)


        End If
    End Function

    ''' <summary>
    ''' Builds an OLE DB string for the MSDASQL ODBC bridge from the DSN and credentials;
    ''' Create_ConnectionStringORCA2 builds the identical string.
    ''' </summary>
    Public Function Create_ConnectionStringORCA() As String


        Create_ConnectionStringORCA = "Provider=MSDASQL;dsn=" & strORCA_DSN & ";uid=" & strORCA_DBID & ";pwd=" & strORCA_DBPass

    End Function

    Public Function Create_ConnectionStringORCA2() As String


        Create_ConnectionStringORCA2 = "Provider=MSDASQL;dsn=" & strORCA_DSN & ";uid=" & strORCA_DBID & ";pwd=" & strORCA_DBPass

    End Function

    ''' <summary>
    ''' Parses the code to a number and re-pads it, so "123" with 6 digits becomes "000123". Wider
    ''' values are not cut, so "1234567" stays seven digits.
    ''' </summary>
    Public Function Create_OrcaKanjyaCode(ByVal strwCode2 As String) As String

        Dim uwork As Int64

        Create_OrcaKanjyaCode = ""

        uwork = 0

        ' Empty input returns ""; Nothing would throw at Length before this check.
        If strwCode2.Length = 0 Then

            Create_OrcaKanjyaCode = ""

        Else

            ' Non-numeric input throws FormatException, and values beyond Int64 throw
            ' OverflowException; the caller gets no "" fallback.
            uwork = Convert.ToInt64(strwCode2)

            Select Case intORCAKanjyaKeta
                Case 1

                    Create_OrcaKanjyaCode = uwork.ToString("0")
                Case 2

                    Create_OrcaKanjyaCode = uwork.ToString("00")
                Case 3

                    Create_OrcaKanjyaCode = uwork.ToString("000")
                Case 4

                    Create_OrcaKanjyaCode = uwork.ToString("0000")
                Case 5

                    Create_OrcaKanjyaCode = uwork.ToString("00000")
                Case 6

                    Create_OrcaKanjyaCode = uwork.ToString("000000")
                Case 7

                    Create_OrcaKanjyaCode = uwork.ToString("0000000")
                Case 8

                    Create_OrcaKanjyaCode = uwork.ToString("00000000")
                Case 9

                    Create_OrcaKanjyaCode = uwork.ToString("000000000")
                Case 10

                    Create_OrcaKanjyaCode = uwork.ToString("0000000000")
                Case Else

                    Create_OrcaKanjyaCode = ""

            End Select

        End If


    End Function

    ''' <summary>
    ''' Same padding as Create_OrcaKanjyaCode but for a value that is already numeric, so no parsing
    ''' can fail here.
    ''' </summary>
    Public Function Create_OrcaKanjyaCode2(ByVal decWCode As Decimal) As String
        Create_OrcaKanjyaCode2 = ""

        Select Case intORCAKanjyaKeta
            Case 1
                Create_OrcaKanjyaCode2 = decWCode.ToString("0")
            Case 2
                Create_OrcaKanjyaCode2 = decWCode.ToString("00")
            Case 3
                Create_OrcaKanjyaCode2 = decWCode.ToString("000")
            Case 4
                Create_OrcaKanjyaCode2 = decWCode.ToString("0000")
            Case 5
                Create_OrcaKanjyaCode2 = decWCode.ToString("00000")
            Case 6
                Create_OrcaKanjyaCode2 = decWCode.ToString("000000")
            Case 7
                Create_OrcaKanjyaCode2 = decWCode.ToString("0000000")
            Case 8
                Create_OrcaKanjyaCode2 = decWCode.ToString("00000000")
            Case 9
                Create_OrcaKanjyaCode2 = decWCode.ToString("000000000")
            Case 10
                Create_OrcaKanjyaCode2 = decWCode.ToString("0000000000")
            Case Else
                Create_OrcaKanjyaCode2 = ""
        End Select

    End Function

    ''' <summary>
    ''' Reverses the padding: "000123" parses to 123 and returns "123". Decimal keeps its scale, so
    ''' "1.50" stays "1.50", and blank input throws.
    ''' </summary>
    Public Function Create_OrcaKanjyaCode3(ByVal strwCode2 As String) As String

        Dim dec As Decimal

        Create_OrcaKanjyaCode3 = ""
        dec = 0

        dec = Decimal.Parse(strwCode2)

        Create_OrcaKanjyaCode3 = dec.ToString.Trim

    End Function
    ''' <summary>
    ''' Reads only the digit count, from &lt;exe name&gt;.ini in the startup directory; always
    ''' returns 0.
    ''' </summary>
    Public Function Get_Sys_ORCA() As Integer


        'パスの取得
        Dim sbWork As New System.Text.StringBuilder
        ' The capacity doubles as the buffer size given to GetPrivateProfileString, so longer ini
        ' values come back cut off.
        sbWork.Capacity = 256

        Dim strWork As String
        Dim strSysIniPath As String


        strWork = System.Windows.Forms.Application.StartupPath
        ' Ensures a separator before the file name when StartupPath lacks one.
        If Not strWork.EndsWith("\") Then
            strWork += "\"
        End If
        strSysIniPath = strWork & Get_AppExeName2() & ".ini"


        ''ORCA
        Call GetPrivateProfileString("ORCA", "ORCA_Keta", "6", sbWork, sbWork.Capacity, strSysIniPath)
        ' A missing key yields "6", but a key present with an empty or non-numeric value makes
        ' Convert.ToInt32 throw.
        intORCAKanjyaKeta = Convert.ToInt32(sbWork.ToString)



        Get_Sys_ORCA = 0

    End Function

    ''' <summary>
    ''' Same ini file name, but the directory comes from basNetKyoutuu.Get_AppPath2, and all six
    ''' keys are read; sbWork is reused because each call overwrites its contents.
    ''' </summary>
    Public Function Get_Sys_ORCA2() As Integer


        'パスの取得
        Dim sbWork As New System.Text.StringBuilder
        sbWork.Capacity = 256

        Dim strSysIniPath As String


        Dim strWork As String
        strWork = basNetKyoutuu.Get_AppPath2
        If Not strWork.EndsWith("\") Then
            strWork += "\"
        End If
        strSysIniPath = strWork & Get_AppExeName2() & ".ini"


        ''ORCA
        Call GetPrivateProfileString("ORCA", "ORCA_Keta", "6", sbWork, sbWork.Capacity, strSysIniPath)
        intORCAKanjyaKeta = Convert.ToInt32(sbWork.ToString)

        Call GetPrivateProfileString("ORCA", "IPAdd", "", sbWork, sbWork.Capacity, strSysIniPath)
        ' Each key's text is copied out before the next call reuses the buffer.
        strORCAIPAddress = sbWork.ToString

        Call GetPrivateProfileString("ORCA", "IPAddSub", "", sbWork, sbWork.Capacity, strSysIniPath)
        strORCAIPAddress2 = sbWork.ToString

        Call GetPrivateProfileString("ORCA", "DBID", "", sbWork, sbWork.Capacity, strSysIniPath)
        strORCA_DBID = sbWork.ToString

        Call GetPrivateProfileString("ORCA", "DBPass", "", sbWork, sbWork.Capacity, strSysIniPath)
        strORCA_DBPass = sbWork.ToString

        Call GetPrivateProfileString("ORCA", "DBTimeOut", "600", sbWork, sbWork.Capacity, strSysIniPath)
        ' Integer.Parse throws on a non-numeric DBTimeOut, and the fields after it are already set
        ' by then.
        intORCA_DBTimeOut = Integer.Parse(sbWork.ToString)

        Get_Sys_ORCA2 = 0

    End Function

    ''' <summary>
    ''' Writes only the digit count back, to the startup-directory ini that Get_Sys_ORCA reads.
    ''' </summary>
    Public Function Put_Sys_ORCA() As Integer


        'パスの取得
        Dim strWork As String
        Dim strSysIniPath As String


        strWork = System.Windows.Forms.Application.StartupPath
        If Not strWork.EndsWith("\") Then
            strWork += "\"
        End If
        strSysIniPath = strWork & Get_AppExeName2() & ".ini"


        'ORCA
        '文字長
        Call WritePrivateProfileString("ORCA", "ORCA_Keta", intORCAKanjyaKeta.ToString, strSysIniPath)


        Put_Sys_ORCA = 0

    End Function
    ''' <summary>
    ''' Writes all six keys to the Get_AppPath2 location read by Get_Sys_ORCA2; the DSN and the
    ''' connection field are not saved.
    ''' </summary>
    Public Function Put_Sys_ORCA2() As Integer


        'パスの取得
        Dim strWork As String
        Dim strSysIniPath As String


        strWork = basNetKyoutuu.Get_AppPath2
        If Not strWork.EndsWith("\") Then
            strWork += "\"
        End If
        strSysIniPath = strWork & Get_AppExeName2() & ".ini"


        'ORCA
        '文字長
        Call WritePrivateProfileString("ORCA", "ORCA_Keta", intORCAKanjyaKeta.ToString, strSysIniPath)

        ' Nothing fields are passed through as-is to the API.
        Call WritePrivateProfileString("ORCA", "IPAdd", strORCAIPAddress, strSysIniPath)
        Call WritePrivateProfileString("ORCA", "IPAddSub", strORCAIPAddress2, strSysIniPath)
        'DBID
        Call WritePrivateProfileString("ORCA", "DBID", strORCA_DBID, strSysIniPath)
        'DBPass
        Call WritePrivateProfileString("ORCA", "DBPass", strORCA_DBPass, strSysIniPath)
        'DBTimeOut
        Call WritePrivateProfileString("ORCA", "DBTimeOut", intORCA_DBTimeOut.ToString, strSysIniPath)

        ' Returns 0 whatever the writes did, since their results are ignored.
        Put_Sys_ORCA2 = 0

    End Function


End Module
