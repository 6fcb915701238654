Imports System.Security.Permissions
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Imports System.Globalization
Imports System.ComponentModel.Design


''' <summary>
''' Provides general helpers for a Windows Forms application: converting between Gregorian,
''' Japanese-era and compact date strings, formatting numbers and times, checking and converting
''' kana, turning hiragana names into romaji, file and folder helpers, CSV logging, hashing and DES
''' string encryption, launching processes, and wrappers around common dialogs and a few Win32
''' calls. Most members are independent functions that take strings or dates and return strings or
''' integer status codes. Several of them signal failure with an empty string, 0, 1 or -1, while
''' others parse directly and let exceptions reach the caller. A few members call each other.
''' Log_Write passes a log root to Put_LogData_MonthInDay, which uses CreateForderName2Date for its
''' year\month subfolder. String_Encrypt and String_Decrypt both shape the key through
''' ResizeBytesArray. Shared state is limited to module fields: the host name, read once when the
''' module is first used, and strStartUpCommand, which Get_CommandLine fills.
''' </summary>
Module basNetKyoutuu

    '///////////////////////////////////////////////////////////////////////////////
    Public Declare Auto Function IsUserAnAdmin Lib "shell32.dll" () As Boolean

    ''' <summary>
    ''' Win32 INI reader that returns the integer stored under lpKeyName in section lpAppName, or
    ''' nDefault when the key is absent or not numeric.
    ''' </summary>
    Declare Auto Function GetPrivateProfileInt Lib "KERNEL32.DLL" (ByVal lpAppName As String, ByVal lpKeyName As String, _
    ByVal nDefault As Integer, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Win32 call that moves and resizes a window in one step; for a top-level window the position
    ''' is in screen coordinates, and bRepaint controls whether the window is redrawn at once.
    ''' </summary>
    Declare Function MoveWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal X As Integer, _
    ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Boolean) As Boolean

    ''' <summary>
    ''' The caller must pass a StringBuilder whose capacity is at least nSize; the return value is
    ''' the number of characters copied, not counting the terminating null.
    ''' </summary>
    Declare Auto Function GetPrivateProfileString Lib "KERNEL32.DLL" (ByVal lpAppName As String, ByVal lpKeyName As String,
                                ByVal lpDefault As String, _
                                ByVal lpReturnedString As _
                                System.Text.StringBuilder, _
                                ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Declared without Auto, so its strings are marshalled as ANSI, while the two INI readers
    ''' above use Auto marshalling.
    ''' </summary>
    Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Holds the arguments joined by Get_CommandLine, each followed by a space; it stays empty
    ''' until that function runs.
    ''' </summary>
    Public strStartUpCommand As String = ""

    ''' <summary>
    ''' A VB array bound is the upper index, so this buffer holds 101 bytes, indices 0 through 100.
    ''' </summary>
    Public bytJis7(100) As Byte

    ''' <summary>
    ''' These control codes are Long, so code comparing them with Byte or Char values needs an
    ''' explicit conversion.
    ''' </summary>
    Public Const ENQ As Long = 5
    Public Const ACK As Long = 6
    Public Const NAK As Long = 21
    Public Const STX As Long = 2
    Public Const ETX As Long = 3
    Public Const ETB As Long = 23
    Public Const EOT As Long = 4
    Public Const XON As Long = 17
    Public Const XOFF As Long = 19
    Public Const CR As Long = 13
    Public Const LF As Long = 10
    Public Const DLE As Long = 16
    Public Const VTAB As Long = 9

    ''' <summary>
    ''' ShowWindow command value that WakeupWindow passes to restore a minimized or maximized
    ''' window.
    ''' </summary>
    Private Const SW_RESTORE As Integer = 9



    Public strAppIcon As String

    ''' <summary>
    ''' The host name is read once, when the module is first used, with hyphens removed, so "PC-01"
    ''' becomes "PC01"; if the lookup throws, the first use of any member of this module fails with
    ''' a type-initialization error.
    ''' </summary>
    Public strMyMachineName As String = System.Net.Dns.GetHostName().Replace("-", "")


    ''' <summary>
    ''' These three user32 calls back WakeupWindow.
    ''' </summary>
    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Private Declare Function ShowWindowAsync Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    Private Declare Function IsIconic Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean


    ''' <summary>
    ''' Adds or subtracts days; a negative intWAdd moves back, e.g. ("2024/01/30", 3) gives
    ''' "2024/02/02".
    ''' </summary>
    Public Function Add_Day(ByVal strWDate As String, ByVal intWAdd As Integer) As String

        '日付に日付を足「す」　足し算でも引き算もなんでもいける

        Dim ctmWork As DateTime

        ' Parsing follows the current culture; an unparseable string throws FormatException to the
        ' caller.
        ctmWork = DateTime.Parse(strWDate).AddDays(intWAdd)

        ' In .NET custom date formats "/" is the current culture's date separator, so the output
        ' uses slashes only when that culture's separator is a slash; the same holds for every
        ' "yyyy/MM/dd" pattern in this module.
        Return ctmWork.ToString("yyyy/MM/dd")   'テスト確認

    End Function

    ''' <summary>
    ''' Shifts by whole months and then always reports day 01 of the resulting month.
    ''' </summary>
    Public Function Add_Month(ByVal strWDate As String, ByVal intWAdd As Integer) As String

        '日付に月を足す　足し算でも引き算もなんでもいける

        Dim ctmWork As DateTime

        ' AddMonths clamps to the end of a shorter month, e.g. Jan 31 plus one month gives Feb 29
        ' in a leap year, before the format below replaces the day.
        ctmWork = DateTime.Parse(strWDate).AddMonths(intWAdd)

        ' "01" contains no date specifier and is copied as literal text, which is why the day is
        ' always 01.
        Return ctmWork.ToString("yyyy/MM/01")   'テスト確認



    End Function

    ''' <summary>
    ''' Shifts by months and returns the last day of the resulting month, e.g. ("2024/01/15", 1)
    ''' gives "2024/02/29".
    ''' </summary>
    Public Function Add_Month_lastday(ByVal strWDate As String, ByVal intWAdd As Integer) As String

        '日付に月を足す　足し算でも引き算もなんでもいける

        Dim ctmWork As DateTime

        ctmWork = DateTime.Parse(strWDate).AddMonths(intWAdd)

        ' ToString() writes the culture's general date form, and Get_GetumatuDay reads it back
        ' with Convert.ToDateTime under the same culture.
        Return Get_GetumatuDay(ctmWork.ToString())


    End Function


    ''' <summary>
    ''' Appends the name of each installed printer without clearing the box first, so a second call
    ''' duplicates the entries; returns the number added.
    ''' </summary>
    Public Function Add_PrinterName2Comb(ByVal objComb As ComboBox) As Integer

        Dim intRetc As Integer = 0
        Dim strpName As String

        For Each strpName In PrinterSettings.InstalledPrinters

            objComb.Items.Add(strpName)

            intRetc = intRetc + 1

        Next

        Return intRetc

    End Function


    ''' <summary>
    ''' Fills the extended combo box type in the same way, appending every installed printer and
    ''' returning the count.
    ''' </summary>
    Public Function Add_PrinterName2GARROLIOComb(ByVal objComb As GarrolioCombBoxEx.GarrolioComboBoxEx) As Integer

        Dim intRetc As Integer = 0
        Dim strpName As String

        For Each strpName In PrinterSettings.InstalledPrinters

            objComb.Items.Add(strpName)

            intRetc = intRetc + 1

        Next

        Return intRetc

    End Function


    ''' <summary>
    ''' Returns the completed years between the two dates, or -1 if the calculation throws.
    ''' </summary>
    Public Function Age(ByVal dtBirthDate As System.DateTime, _
                        ByVal dtWDate As System.DateTime) As Integer

        '誕生日から年齢を求める Function

        Dim intWork As Integer = -1
        ' Remembers the thread culture so it can be restored after the calculation; the restore
        ' line runs on both paths because the Catch handles every exception.
        Dim ciWork As System.Globalization.CultureInfo = _
            System.Globalization.CultureInfo.CurrentCulture

        Try

            System.Threading.Thread.CurrentThread.CurrentCulture = _
                System.Globalization.CultureInfo.InvariantCulture

            If IsNothing(dtBirthDate) = True OrElse IsNothing(dtWDate) = True Then
                intWork = -1
            Else

                ' DateDiff with "yyyy" counts calendar-year boundaries only, so a birthday at the
                ' end of one year and a reference date at the start of the next already count as
                ' 1.
                intWork = Integer.Parse(DateDiff("yyyy", dtBirthDate, dtWDate))

                ' Takes off a year if this year's birthday has not come yet; e.g. born in June on
                ' the 15th with a reference date of June 14 in a year 34 later gives 34 - 1 = 33.
                ' DateSerial rolls Feb 29 over to Mar 1 in non-leap years, so that birthday counts
                ' from Mar 1.
                If dtWDate < DateSerial(dtWDate.Year, dtBirthDate.Month, dtBirthDate.Day) Then
                    intWork -= 1
                End If

            End If

        Catch ex As System.Exception
            intWork = -1
        End Try

        System.Threading.Thread.CurrentThread.CurrentCulture = ciWork

        Return intWork

    End Function
    ''' <summary>
    ''' Turns up to 64 characters into hex: spaces are removed first, then each character's Asc code
    ''' is written as hex padded to at least two digits, e.g. "A B" gives "4142".
    ''' </summary>
    Public Function Bin2Hex(ByVal strWBinData As String) As String

        Dim strRet As String : strRet = ""
        Dim intWork As Integer : intWork = 0
        Dim strWork As String : strWork = ""
        Dim intWlen As Integer

        strWBinData = strWBinData.Replace(" ", "")

        intWlen = strWBinData.Length
        ' Input beyond 64 characters is ignored; a character whose code exceeds 255 produces more
        ' than two hex digits, so the output length is not always twice the input.
        If intWlen > 64 Then intWlen = 64

        For intWork = 1 To intWlen
            strWork = strWBinData.Substring(intWork - 1, 1)
            strRet = strRet & Hex(Asc(strWork)).PadLeft(2, "0"c)
        Next

        Return strRet


    End Function

    ''' <summary>
    ''' Counts days inclusively, so the same start and end date gives 1 and consecutive dates give
    ''' 2.
    ''' </summary>
    Public Function Calc_Days(ByVal dtWStartDay As Date, _
                              ByVal dtWEndDay As Date) As Integer

        Dim intRetc As Integer

        Dim objWork2 As TimeSpan = (dtWEndDay - dtWStartDay)
        ' Convert.ToInt32 rounds half to even, so a span of 2.5 days becomes 2 before the
        ' inclusive +1.
        intRetc = Convert.ToInt32(objWork2.TotalDays)
        intRetc = intRetc + 1

        Return intRetc


    End Function

    ''' <summary>
    ''' Returns whole minutes from start to end, negative if end is earlier; e.g. a 90-second span
    ''' is 1.5 minutes, which Convert.ToInt32 rounds to 2.
    ''' </summary>
    Public Function Calc_Minute(ByVal dtWStartTime As Date, _
                                    ByVal dtWEndTime As Date) As Integer

        Dim intRetc As Integer

        Dim objWork As TimeSpan = (dtWEndTime - dtWStartTime)
        intRetc = Convert.ToInt32(objWork.TotalMinutes)

        Return intRetc

    End Function

    Public Function Calc_Months(ByVal dtWStartDay As Date, _
                             ByVal dtWEndDay As Date) As Integer

        Dim intRetc As Integer

        ' DateDiff counts month boundaries and ignores the day, and the +1 makes the count
        ' inclusive, so Jan 31 to Feb 1 gives 2 and two dates in the same month give 1.
        intRetc = DateDiff(DateInterval.Month, dtWStartDay, dtWEndDay) + 1

        Return intRetc

    End Function

    ''' <summary>
    ''' Computes 8% tax on an integer amount with the rounding mode picked by intWHasu: 1 floor, 2
    ''' round, 3 ceiling; any other mode, or a date after the cutoff, gives 0. For 1031 the raw tax
    ''' is 82.48, so the modes give 82, 82 and 83.
    ''' </summary>
    Public Function Calc_Zei(ByVal intWKingaku As Integer, _
                                ByVal intWHasu As Integer, _
                                ByVal strWDay As String) As Integer

        Dim intRetc As Integer = 0

        ' This is an ordinal string comparison, not a date comparison, so strWDay must be
        ' zero-padded yyyy/MM/dd; a non-padded month such as "/7/" sorts after "/07/" because '7'
        ' is greater than '0'.
        If strWDay <= "2020/07/31" Then

            If intWHasu = 1 Then
                intRetc = Math.Floor(intWKingaku * 0.08)

            ElseIf intWHasu = 2 Then
                intRetc = Math.Round(intWKingaku * 0.08)

            ElseIf intWHasu = 3 Then
                intRetc = Math.Ceiling(intWKingaku * 0.08)
            End If

        Else
            intRetc = 0

        End If

        Return intRetc

    End Function

    Public Function Check_Admin() As Boolean

        ' Returns True when the process token belongs to the Administrators group and is elevated.
        Return IsUserAnAdmin()

    End Function

    ''' <summary>
    ''' Classifies the whole string: 1 if every character is in the Katakana block, 2 if all are
    ''' hiragana, 3 if all are CJK ideographs, and 0 for mixed text; because the patterns use *, an
    ''' empty string already matches the first test and returns 1.
    ''' </summary>
    Public Function Check_CharacterSet(ByVal strWData As String) As Integer

        Dim intRetc As Integer = 0

        ' The Katakana block contains the long-vowel mark, so "ラーメン" returns 1, while half-width
        ' katakana is outside the block and gives 0.
        If Regex.IsMatch(strWData, "^\p{IsKatakana}*$") = True Then
            intRetc = 1 '全角カタカナ
        ElseIf Regex.IsMatch(strWData, "^\p{IsHiragana}*$") = True Then
            intRetc = 2 '全角平仮名
        ElseIf Regex.IsMatch(strWData, "^\p{IsCJKUnifiedIdeographs}*$") = True Then
            intRetc = 3 '漢字（結構いろいろある！）
        End If

        Return intRetc

    End Function

    ''' <summary>
    ''' Returns 0 when the folder exists or was created and 1 when creation throws; CreateDirectory
    ''' also creates any missing parent folders.
    ''' </summary>
    Public Function Check_Forder(ByVal strWWForder As String) As Integer

        Dim intRetc As Integer = 0

        Try
            If Not System.IO.Directory.Exists(strWWForder) Then
                System.IO.Directory.CreateDirectory(strWWForder + "\")
            End If
        Catch ex As Exception
            intRetc = 1

        End Try

        Return intRetc

    End Function

    ''' <summary>
    ''' Opens a full colour dialog and returns the chosen colour, or objWColor unchanged when the
    ''' user cancels.
    ''' </summary>
    Public Function Chose_Color(ByVal objWColor As Color) As Color

        Dim ctWork As Color

        With New ColorDialog
            ctWork = objWColor  '戻り値初期値
            .Color = objWColor
            .FullOpen = True
            .AnyColor = True
            .SolidColorOnly = True
            ' Fills the dialog's custom-colour slots with four fixed integer colour values.
            .CustomColors = New Integer() {8405247, 16744512, 8453952, 4227327}
            .ShowHelp = True
            If .ShowDialog = DialogResult.OK Then
                ctWork = .Color
            End If
            .Dispose()
        End With

        Return ctWork

    End Function

    ''' <summary>
    ''' Shows a font dialog limited to 9–100 point sizes and returns the chosen font, or the font
    ''' passed in when the user cancels.
    ''' </summary>
    Public Function Choose_Font(ByVal objwFont As Font) As Font

        Dim fNewFont As Font

        With New FontDialog

            fNewFont = objwFont

            .Font = objwFont

            ' 選択できるフォントのサイズを設定
            .MaxSize = 100
            .MinSize = 9

            .FontMustExist = True

            '文字の設定はしない
            .ShowColor = False
            .ShowEffects = False

            .ShowHelp = True
            .ShowApply = True

            '文字に適応されるスクリプトを指定するサブメニューを表示
            .ScriptsOnly = True

            '等幅フォントのみ（False　ここでは全てのフォント）
            .FixedPitchOnly = False

            '垂直方向に描画されるフォントは表示しない
            .AllowVerticalFonts = False

            ' ダイアログ停止（OKボタン）
            If .ShowDialog = DialogResult.OK Then

                ' 選択フォント取得
                fNewFont = .Font

            End If

            ' 終了処理
            .Dispose()

        End With

        Return fNewFont

    End Function

    ''' <summary>
    ''' Formats a date string with English month names: flag 0 gives month, day and year, and any
    ''' other flag gives month and year only. The double spaces in each pattern are copied into the
    ''' output as-is.
    ''' </summary>
    Public Function Convert_Date2English_string(ByVal strWDate As String, _
                                                ByVal intWFlag As Integer) As String

        Dim cultP As System.Globalization.CultureInfo
        Dim dtWDate As DateTime
        Dim strWDate2 As String

        ' Parses with the current culture; invalid input throws to the caller.
        dtWDate = DateTime.Parse(strWDate)

        cultP = New System.Globalization.CultureInfo("en-US")

        If intWFlag = 0 Then
            strWDate2 = dtWDate.ToString("MMMM d,  yyyy", cultP)
        Else
            strWDate2 = dtWDate.ToString("MMMM  yyyy", cultP)     'テスト確認

        End If

        Return strWDate2

    End Function

    ''' <summary>
    ''' Widens the drop-down list to fit the widest item text plus a 20-pixel margin, and never
    ''' narrows it.
    ''' </summary>
    Public Function CombBox_DropDown_Set(ByVal objComb As ComboBox) As Integer

        Dim intworkWid As Integer = 0
        Dim strWork As String
        Dim ei As IEnumerator

        Try

            ei = objComb.Items.GetEnumerator()
            While ei.MoveNext()
                ' A non-string item makes CType throw; the empty Catch then ends the method and
                ' the drop-down width stays as it was.
                strWork = CType(ei.Current, String)
                intworkWid = Math.Max(intworkWid, System.Windows.Forms.TextRenderer.MeasureText(strWork, objComb.Font).Width)
            End While
            intworkWid = intworkWid + 20

            If objComb.DropDownWidth < intworkWid Then
                objComb.DropDownWidth = intworkWid
            End If

        Catch ex As System.Exception

        End Try

    End Function
    ''' <summary>
    ''' Cuts the first 10 characters, assumed to be a yyyy/MM/dd prefix such as the start of a
    ''' date-time string; flag 1 keeps the slashes, and any other flag removes them. Strings shorter
    ''' than 10 return "".
    ''' </summary>
    Public Function Convert_Data_in_String(ByVal strWDate As String, _
                                           ByVal intWFlag As Integer) As String

        '日付とフラグを引数で渡して
        '日付に必要な文字に変換する

        Dim strWData As String : strWData = ""

        If strWDate.Length < 10 Then
            Return strWData
        End If

        If intWFlag = 1 Then
            strWData = strWDate.Substring(0, 10) '2008/11/02
        Else
            strWData = strWDate.Substring(0, 10)    '2008/11/02
            strWData = strWData.Replace("/", "").Trim '20081102
        End If


        Return strWData

    End Function

    ''' <summary>
    ''' Formats only the date part of dtwDate, dropping the time.
    ''' </summary>
    Public Function ConvertDate_CutTime(ByVal dtwDate As DateTime) As String

        Dim strWdate As String : strWdate = ""

        Try

            strWdate = dtwDate.ToString("yyyy/MM/dd")

        Catch ex As System.Exception

            strWdate = ""

        End Try

        Return strWdate

    End Function

    ''' <summary>
    ''' Expands a 7-digit era code of the form era digit (1–5), two-digit year, month and day. For
    ''' example "4300401" gives, with flag 1, "平成30年04月01日"; flag 2, "H30/04/01"; flag 3, the same
    ''' with day forced to 01; flag 4, "平成30年04月". Flags 5 and 6 parse the letter form into a
    ''' Gregorian date.
    ''' </summary>
    Public Function ConvertDate_Receden(ByVal strwDate As String, _
                                        ByVal intwFlag As Integer) As String

        Dim strWdate1 As String : strWdate1 = ""
        Dim strWork As String : strWork = ""
        Dim strWg As String, strWb As String, strWm As String, strWd As String
        Dim strzWg As String : strzWg = ""

        Dim dtWork As Date

        Try

            ' Input shorter than 7 characters makes Substring throw; the empty Catch then returns
            ' "".
            strWg = strwDate.Substring(0, 1)
            strWb = strwDate.Substring(1, 2)
            strWm = strwDate.Substring(3, 2)
            strWd = strwDate.Substring(5, 2)


            ' An era digit outside 1–5 leaves both prefixes empty, so the result starts directly
            ' with the year digits.
            If strWg = "1" Then
                strWork = "M"
                strzWg = "明治"
            ElseIf strWg = "2" Then
                strWork = "T"
                strzWg = "大正"
            ElseIf strWg = "3" Then
                strWork = "S"
                strzWg = "昭和"
            ElseIf strWg = "4" Then
                strWork = "H"
                strzWg = "平成"
            ElseIf strWg = "5" Then
                strWork = "R"
                strzWg = "令和"
            End If


            If intwFlag = 1 Then
                strWdate1 = strzWg & strWb & "年" & strWm & "月" & strWd & "日" '請求書
            ElseIf intwFlag = 2 Then
                strWdate1 = strWork & strWb & "/" & strWm & "/" & strWd
            ElseIf intwFlag = 3 Then
                strWdate1 = strWork & strWb & "/" & strWm & "/01"
            ElseIf intwFlag = 4 Then
                strWdate1 = strzWg & strWb & "年" & strWm & "月" '請求書
            ElseIf intwFlag = 5 Then    '西暦に変換
                ' This parse only succeeds if the current culture accepts an era letter prefix
                ' such as "H30/04/01"; when it does not, the exception is swallowed and the result
                ' stays "".
                dtWork = DateTime.Parse(strWork & strWb & "/" & strWm & "/" & strWd)
                strWdate1 = dtWork.ToString("yyyyMMdd")
            ElseIf intwFlag = 6 Then    '西暦に変換
                dtWork = DateTime.Parse(strWork & strWb & "/" & strWm & "/" & strWd)
                strWdate1 = dtWork.ToString("yyyy/MM/dd")
            End If


        Catch ex As System.Exception

        End Try

        Return strWdate1

    End Function

    ''' <summary>
    ''' Converts a Gregorian date string to Japanese-era text. Flag 1 gives "平成30年4月1日"; 4 adds the
    ''' culture's abbreviated weekday; 5 gives year and month only; 2 gives the unpadded letter form
    ''' "H30/4/1"; and any other flag gives the padded "H30/04/01".
    ''' </summary>
    Public Function ConvertDate_Wareki(ByVal strWDate As String, _
                                    ByVal intwFlag As Integer) As String

        Dim objWork As New JapaneseCalendar
        Dim strWdate1 As String : strWdate1 = ""
        Dim strw() As String = New String() {"明治", "大正", "昭和", "平成", "令和"}
        Dim strt() As String

        strt = {"M", "T", "S", "H", "R"}

        Dim strwWork As String : strwWork = ""
        Dim dtWDate As DateTime


        Try

            dtWDate = DateTime.Parse(strWDate)

            If intwFlag = 1 Then
                ' JapaneseCalendar numbers eras from 1 for the earliest supported one, so era - 1
                ' indexes the name arrays; dates before the calendar's range throw, and the Catch
                ' turns that into "".
                strwWork = strw(objWork.GetEra(dtWDate) - 1)
                strwWork = strwWork & objWork.GetYear(dtWDate).ToString & "年" & dtWDate.ToString("M月d日")

            ElseIf intwFlag = 4 Then
                strwWork = strw(objWork.GetEra(dtWDate) - 1)
                strwWork = strwWork & objWork.GetYear(dtWDate).ToString & "年" & dtWDate.ToString("M月d日(ddd)")

            ElseIf intwFlag = 5 Then
                strwWork = strw(objWork.GetEra(dtWDate) - 1)
                strwWork = strwWork & objWork.GetYear(dtWDate).ToString & "年" & dtWDate.ToString("M月")

            Else
                strwWork = strt(objWork.GetEra(dtWDate) - 1)
                If intwFlag = 2 Then
                    strwWork = strwWork & objWork.GetYear(dtWDate).ToString & "/" & dtWDate.ToString("M/d")
                Else
                    strwWork = strwWork & objWork.GetYear(dtWDate).ToString("D2") & "/" & dtWDate.ToString("MM/dd")
                End If

            End If

            strWdate1 = strwWork

        Catch ex As System.Exception
            strWdate1 = ""
        End Try

        Return strWdate1

    End Function

    ''' <summary>
    ''' Takes an 8-digit yyyyMMdd string and reformats it with strwFormat, defaulting to yyyy/MM/dd;
    ''' e.g. ("20240315", "yyyy年M月d日") gives "2024年3月15日". Empty input returns "", and shorter or
    ''' invalid input throws to the caller.
    ''' </summary>
    Public Function CovertData_YYYYMMDD(ByVal strwData As String, _
                                        ByVal strwFormat As String) As String

        Dim strWdate As String : strWdate = ""
        Dim strW As String, strWF As String
        Dim dtWork As DateTime

        If strwData.Length = 0 Then Return strWdate

        If strwFormat.Length = 0 Then
            strW = "yyyy/MM/dd"
        Else
            strW = strwFormat
        End If

        ' Inserts slashes so DateTime.Parse can read the digits; the parse itself follows the
        ' current culture's date order.
        strWF = strwData.Substring(0, 4) & "/" & _
                 strwData.Substring(4, 2) & "/" & strwData.Substring(6, 2)

        dtWork = DateTime.Parse(strWF)
        strWdate = dtWork.ToString(strW)


        Return strWdate

    End Function

    ''' <summary>
    ''' Accepts any date text that the current culture can parse; IsDate screens it first, so
    ''' invalid input returns "" instead of throwing.
    ''' </summary>
    Public Function CovertData_YYYYMMDD2(ByVal strwData As String, _
                                          ByVal strwFormat As String) As String

        Dim strWdate As String : strWdate = ""
        Dim strW As String
        Dim dtWork As DateTime

        If strwData.Length = 0 Then Return strWdate

        If IsDate(strwData) = False Then Return strWdate

        If strwFormat.Length = 0 Then
            strW = "yyyy/MM/dd"
        Else
            strW = strwFormat
        End If

        dtWork = DateTime.Parse(strwData)
        strWdate = dtWork.ToString(strW)


        Return strWdate

    End Function

    ''' <summary>
    ''' Formats an existing DateTime; an empty format falls back to yyyy/MM/dd, and an invalid
    ''' format throws FormatException.
    ''' </summary>
    Public Function CovertData_YYYYMMDD3(ByVal dtWData As DateTime, _
                                         ByVal strwFormat As String) As String

        Dim strWdate As String : strWdate = ""
        Dim strW As String

        If strwFormat.Length = 0 Then
            strW = "yyyy/MM/dd"
        Else
            strW = strwFormat
        End If

        strWdate = dtWData.ToString(strW)


        Return strWdate

    End Function

    ''' <summary>
    ''' Same outputs per flag as ConvertDate_Wareki, but the input is yyyyMMdd and there is no Try,
    ''' so short strings, bad dates or dates outside the calendar throw to the caller.
    ''' </summary>
    Public Function CovertData_YYYYMMDD_Wareki(ByVal strwData As String, _
                                    ByVal intwFlag As Integer) As String

        Dim objWork As New JapaneseCalendar
        Dim strWdate1 As String : strWdate1 = ""
        Dim strw() As String = New String() {"明治", "大正", "昭和", "平成", "令和"}
        Dim strt() As String

        strt = {"M", "T", "S", "H", "R"}

        Dim strwWork As String : strwWork = ""
        Dim strwWork2 As String : strwWork2 = ""
        Dim dtWDate As DateTime


        If strwData.Length = 0 Then Return strWdate1
        strwWork2 = strwData.Substring(0, 4) & "/" & _
                 strwData.Substring(4, 2) & "/" & strwData.Substring(6, 2)

        dtWDate = DateTime.Parse(strwWork2)


        If intwFlag = 1 Then
            strwWork = strw(objWork.GetEra(dtWDate) - 1)
            strwWork = strwWork & objWork.GetYear(dtWDate).ToString & "年" & dtWDate.ToString("M月d日")

        ElseIf intwFlag = 4 Then
            strwWork = strw(objWork.GetEra(dtWDate) - 1)
            strwWork = strwWork & objWork.GetYear(dtWDate).ToString & "年" & dtWDate.ToString("M月d日(ddd)")

        ElseIf intwFlag = 5 Then
            strwWork = strw(objWork.GetEra(dtWDate) - 1)
            strwWork = strwWork & objWork.GetYear(dtWDate).ToString & "年" & dtWDate.ToString("M月")

        Else
            strwWork = strt(objWork.GetEra(dtWDate) - 1)
            If intwFlag = 2 Then
                strwWork = strwWork & objWork.GetYear(dtWDate).ToString & "/" & dtWDate.ToString("M/d")
            Else
                strwWork = strwWork & objWork.GetYear(dtWDate).ToString("D2") & "/" & dtWDate.ToString("MM/dd")
            End If

        End If

        strWdate1 = strwWork

        Return strWdate1

    End Function

    ''' <summary>
    ''' Returns only the time of day in one of three layouts chosen by flag; any other flag returns
    ''' "".
    ''' </summary>
    Public Function Convert_Date_Time(ByVal dtWork As DateTime, _
                                      ByVal intWFlag As Integer) As String

        '時間部分を文字列で返す
        Dim strW As String : strW = ""

        If intWFlag = 1 Then
            strW = dtWork.ToString("H時m分")    '10時5分　テスト確認
        ElseIf intWFlag = 2 Then
            strW = dtWork.ToString("H:m")      '10:5
        ElseIf intWFlag = 3 Then
            strW = dtWork.ToString("HH:mm")     '00:05　テスト確認
        End If

        Return strW

    End Function

    ''' <summary>
    ''' Flag 1 replaces kanji era names with their letters; any other flag replaces the letters with
    ''' kanji, e.g. "H30/04/01" becomes "平成30/04/01". The letter replacement applies to every M, T,
    ''' S, H or R anywhere in the string, not only to a prefix.
    ''' </summary>
    Public Function Convert_Date_Wareki_KanjiKana(ByVal strWDate As String, _
                                     ByVal intWFlag As Integer) As String

        Dim strWork As String : strWork = ""

        Try
            If intWFlag = 1 Then
                strWork = strWDate.Replace("明治", "M")
                strWork = strWork.Replace("大正", "T")
                strWork = strWork.Replace("昭和", "S")
                strWork = strWork.Replace("平成", "H")
                strWork = strWork.Replace("令和", "R")

            Else
                strWork = strWDate.Replace("M", "明治")
                strWork = strWork.Replace("T", "大正")
                strWork = strWork.Replace("S", "昭和")
                strWork = strWork.Replace("H", "平成")
                strWork = strWork.Replace("R", "令和")


            End If


        Catch ex As Exception
            ' A null input is the only thing here that can throw, and it comes back as "".
            strWork = ""
        End Try

        Return strWork


    End Function

    ''' <summary>
    ''' Formats a DateTime as Japanese-era text. Flags 1, 5, 6 and 8 use kanji era names with a
    ''' two-digit year. Flags 2, 3, 4 and 7 use era letters, and only flag 2 leaves the year
    ''' unpadded. Any other flag returns just the era letter. For a date in June of 2021 on the 5th:
    ''' flag 1 gives "令和03年6月5日", flag 3 "R03/06/05", flag 2 "R3/6/5" and flag 4 "R03/06/01".
    ''' </summary>
    Public Function Convert_Date_Wareki(ByVal dtWork As DateTime, _
                                      ByVal intWFlag As Integer) As String


        '元号の値を取得したいときに使用して!!
        Dim objWork As New JapaneseCalendar
        Dim strWdate1 As String : strWdate1 = ""
        Dim strWdate2 As String : strWdate2 = ""
        Dim strw() As String = New String() {"明治", "大正", "昭和", "平成", "令和"}
        Dim strt() As String

        strt = {"M", "T", "S", "H", "R"}

        Dim strwWork As String : strwWork = ""
        Dim intWyear As Integer : intWyear = 0
        Dim intWMonth As Integer : intWMonth = 0

        intWyear = Year(dtWork)
        intWMonth = Month(dtWork)

        If intWFlag = 1 OrElse intWFlag = 5 OrElse intWFlag = 6 OrElse intWFlag = 8 Then


            ' Reiwa is decided here by arithmetic, from May of 2019 onward, with year = Gregorian
            ' year - 2018, e.g. 2021 - 2018 = 3; only earlier dates consult JapaneseCalendar,
            ' which throws for dates before its range because there is no Try here.
            If (intWyear = 2019 AndAlso intWMonth >= 5) OrElse intWyear > 2019 Then

                strwWork = "令和"
                strWdate2 = (intWyear - 2018).ToString("00") '年の算出

            Else
                strwWork = strw(objWork.GetEra(dtWork) - 1)
                strWdate2 = objWork.GetYear(dtWork).ToString("00") '年の算出

            End If


            If intWFlag = 1 Then
                strwWork = strwWork & strWdate2 & "年" & dtWork.ToString("M月d日")
            ElseIf intWFlag = 5 Then
                strwWork = strwWork & strWdate2 & "年" & dtWork.ToString("M月")
            ElseIf intWFlag = 6 Then
                strwWork = strwWork & strWdate2 & "年" & dtWork.ToString("M月d日(ddd)")
            ElseIf intWFlag = 8 Then
                strwWork = strwWork & strWdate2 & "年" & dtWork.ToString("M月d日 H時m分")
            End If

        Else

            If (intWyear = 2019 AndAlso intWMonth >= 5) OrElse intWyear > 2019 Then

                strwWork = "R"
                strWdate2 = (intWyear - 2018).ToString("00") '年の算出
                If intWFlag = 2 Then
                    strWdate2 = (intWyear - 2018).ToString
                End If

            Else
                strwWork = strt(objWork.GetEra(dtWork) - 1)
                strWdate2 = objWork.GetYear(dtWork).ToString("D2") '年の算出
                If intWFlag = 2 Then
                    strWdate2 = objWork.GetYear(dtWork).ToString
                End If
            End If

            If intWFlag = 2 Then
                strwWork = strwWork & strWdate2 & "/" & dtWork.ToString("M/d") 'テスト確認
            ElseIf intWFlag = 3 Then
                strwWork = strwWork & strWdate2 & "/" & dtWork.ToString("MM/dd") 'テスト確認
            ElseIf intWFlag = 4 Then
                strwWork = strwWork & strWdate2 & "/" & dtWork.ToString("MM/01") 'テスト確認
            ElseIf intWFlag = 7 Then
                strwWork = strwWork & strWdate2 & "/" & dtWork.ToString("MM/dd(ddd)") 'テスト確認
            End If


        End If
        strWdate1 = strwWork
        Return strWdate1

    End Function

    ''' <summary>
    ''' Replaces 年 and 月 with "/" and keeps the first intWLen characters, e.g. ("2024年03月15日", 10)
    ''' gives "2024/03/15"; an intWLen longer than the converted text throws.
    ''' </summary>
    Public Function Convert_Date_Wareki2YYYYMMDD(ByVal strwDate As String, _
                                                 ByVal intWLen As Integer) As String


        '日付文字列の年・月を/に置き換えて指定桁数で切り出す

        Dim strW As String = ""
        Dim strWdate1 As String = ""

        If strwDate.Length = 0 Then Return strWdate1

        strW = strwDate
        strW = strW.Replace("年", "/")
        strW = strW.Replace("月", "/")

        strWdate1 = strW.Substring(0, intWLen)

        Return strWdate1

    End Function

    ''' <summary>
    ''' Turns a Japanese date string into a Gregorian one: kanji era names become letters, 年 and 月
    ''' become slashes and 日 is removed, so "令和3年6月5日" becomes "R3/6/5" before parsing. Flag 1
    ''' returns yyyy/MM/dd and any other flag returns yyyyMMdd.
    ''' </summary>
    Public Function Convert_Date_Wareki2YYYYMMDD2(ByVal strwDate As String, _
                                                 ByVal intWFlag As Integer) As String


        '和暦日付の文字列を西暦に変換

        Dim strW, strWdate1 As String : strW = "" : strWdate1 = ""
        Dim dtWork As DateTime

        If Not strwDate.Length = 0 Then
            strW = strwDate
            strW = strW.Replace("令和", "R")
            strW = strW.Replace("平成", "H")
            strW = strW.Replace("昭和", "S")
            strW = strW.Replace("大正", "T")
            strW = strW.Replace("明治", "M")

            strW = strW.Replace("年", "/")
            strW = strW.Replace("月", "/")
            strW = strW.Replace("日", "")

            ' There is no Try, so text the current culture cannot parse, including era-letter
            ' forms it does not accept, throws to the caller.
            dtWork = DateTime.Parse(strW)

            If intWFlag = 1 Then
                strWdate1 = dtWork.ToString("yyyy/MM/dd") 'テスト
            Else
                strWdate1 = dtWork.ToString("yyyyMMdd")
            End If

        End If

        Return strWdate1

    End Function

    ''' <summary>
    ''' Year-and-month version of Convert_Date_Wareki. Flag 1 gives kanji with a two-digit year for
    ''' Reiwa ("令和03年6月") but an unpadded year for earlier eras ("平成5年4月"). Flag 2 gives unpadded
    ''' letters ("R3/6"), and other flags give padded letters ("R03/06").
    ''' </summary>
    Public Function Convert_Date_WarekiMonth(ByVal dtWork As DateTime, _
                                 ByVal intWFlag As Integer) As String


        '元号の値を取得したいときに使用して!!　年数カウント
        Dim objWork As New JapaneseCalendar
        Dim strWdate1 As String : strWdate1 = ""
        Dim strWdate2 As String : strWdate2 = ""
        Dim strw() As String = New String() {"明治", "大正", "昭和", "平成", "令和"}
        Dim strt() As String

        strt = {"M", "T", "S", "H", "R"}

        Dim strwWork As String : strwWork = ""
        Dim intWyear As Integer : intWyear = 0
        Dim intWMonth As Integer : intWMonth = 0

        intWyear = Year(dtWork)
        intWMonth = Month(dtWork)

        If intWFlag = 1 Then
            If (intWyear = 2019 AndAlso intWMonth >= 5) OrElse intWyear > 2019 Then
                strwWork = "令和" & (intWyear - 2018).ToString("00") & "年" & intWMonth.ToString & "月"
            Else
                strwWork = strw(objWork.GetEra(dtWork) - 1)
                strWdate2 = objWork.GetYear(dtWork).ToString() '年の算出
                strwWork = strwWork & strWdate2 & "年" & dtWork.ToString("M月")
            End If

        Else
            If (intWyear = 2019 AndAlso intWMonth >= 5) OrElse intWyear > 2019 Then
                If intWFlag = 2 Then
                    strwWork = "R" & (intWyear - 2018).ToString & "/" & intWMonth.ToString
                Else
                    strwWork = "R" & (intWyear - 2018).ToString("00") & "/" & intWMonth.ToString("00")
                End If

            Else
                strwWork = strt(objWork.GetEra(dtWork) - 1)
                If intWFlag = 2 Then
                    strWdate2 = objWork.GetYear(dtWork).ToString() '年の算出
                    strwWork = strwWork & strWdate2 & "/" & dtWork.ToString("M") 'テスト確認
                Else
                    strWdate2 = objWork.GetYear(dtWork).ToString("D2") '年の算出
                    strwWork = strwWork & strWdate2 & "/" & dtWork.ToString("MM") 'テスト確認
                End If
            End If

        End If

        strWdate1 = strwWork

        Return strWdate1

    End Function

    ''' <summary>
    ''' Maps a single hex digit to its value. Numeric text goes through Convert.ToInt32 as decimal,
    ''' so "12" gives 12. Only lowercase a–f are recognised, and anything else returns 0. Numeric
    ''' text with a fraction, such as "1.5", passes IsNumeric but makes Convert.ToInt32 throw.
    ''' </summary>
    Public Function Convert_Hex2Dec(ByVal strWData As String) As Integer

        Dim intRetc As Integer

        If IsNumeric(strWData) = True Then
            intRetc = Convert.ToInt32(strWData)

        ElseIf strWData = "a" Then
            intRetc = 10
        ElseIf strWData = "b" Then
            intRetc = 11
        ElseIf strWData = "c" Then
            intRetc = 12
        ElseIf strWData = "d" Then
            intRetc = 13
        ElseIf strWData = "e" Then
            intRetc = 14
        ElseIf strWData = "f" Then
            intRetc = 15
        End If

        Return intRetc

    End Function

    ''' <summary>
    ''' Decodes the whole byte array with the encoding for code page 50220 and returns the text;
    ''' there is no offset or length, so the array must contain exactly the bytes to decode.
    ''' </summary>
    Public Function Convert_JIS(ByVal bytWData() As Byte) As String

        Dim strRetc As String
        Dim sjisEnc As System.Text.Encoding

        sjisEnc = System.Text.Encoding.GetEncoding(50220)

        strRetc = sjisEnc.GetString(bytWData)

        Return strRetc

    End Function
    ''' <summary>
    ''' Maps each character to a single-byte-range code through its position in the half-width kana
    ''' table below: position 1, the leading space, becomes code 32, and each later position maps to
    ''' the next code up.
    ''' </summary>
    Public Function Convert_JIS7(ByVal strData As String) As String

        Dim intWork As Integer
        Dim intlen As Integer
        Dim intASCI As Integer
        Dim strWKana As String
        Dim strW1 As String
        Dim strW2 As String

        strWKana = " ｡｢｣､･ｦｧｨｩｪｫｬｭｮｯｰｱｲｳｴｵｶｷｸｹｺｻｼｽｾｿﾀﾁﾂﾃﾄﾅﾆﾇﾈﾉﾊﾋﾌﾍﾎﾏﾐﾑﾒﾓﾔﾕﾖﾗﾘﾙﾚﾛﾜﾝﾞﾟ"

        If strData.Length = 0 Then Return ""

        strW1 = ""
        strW2 = ""
        intlen = strData.Length

        For intWork = 1 To intlen

            strW1 = strData.Substring(intWork - 1, 1)

            ' InStr is 1-based and returns 0 for a character missing from the table, so unknown
            ' characters come out as code 31.
            intASCI = InStr(strWKana, strW1, CompareMethod.Binary)
            If intASCI <> 0 Then
            Else
                intASCI = 0
            End If

            strW2 = strW2 & Convert.ToChar(intASCI + 31)


        Next

        Return strW2


    End Function

    ''' <summary>
    ''' Reverses Convert_JIS7: each character code minus 32 is a zero-based index into the same kana
    ''' table, so code 32 gives the space. Codes below 32, including the 31 used for unknown
    ''' characters, are clamped to index 0 and come back as a space.
    ''' </summary>
    Public Function Convert_JIS7toSJIS(ByVal strData As String) As String

        Dim intWork As Integer
        Dim intlen As Integer
        Dim intASCI As Integer
        Dim strWKana As String
        Dim strW2 As String

        strWKana = " ｡｢｣､･ｦｧｨｩｪｫｬｭｮｯｰｱｲｳｴｵｶｷｸｹｺｻｼｽｾｿﾀﾁﾂﾃﾄﾅﾆﾇﾈﾉﾊﾋﾌﾍﾎﾏﾐﾑﾒﾓﾔﾕﾖﾗﾘﾙﾚﾛﾜﾝﾞﾟ"


        If strData.Length = 0 Then Return ""

        strW2 = ""
        intlen = strData.Length

        For intWork = 1 To intlen


            intASCI = Asc(strData.Chars(intWork - 1))

            intASCI = intASCI - 32

            If intASCI < 0 Then
                intASCI = 0
            End If


            ' A code past the end of the table makes Substring throw; nothing here catches it.
            strW2 = strW2 & strWKana.Substring(intASCI, 1)


        Next

        Return strW2


    End Function

    ''' <summary>
    ''' Splits minutes into hours and minutes without zero-padding, e.g. 135 gives "2:15" with type
    ''' 1, or "2時間15分" otherwise, and 65 gives "1:5". Negative input floors, so -30 gives H = -1 and
    ''' M = 30, "-1:30".
    ''' </summary>
    Public Function Convert_Minute2Hour(ByVal intWMinith As Integer, _
                                        ByVal intWType As Integer) As String

        Dim intH As Integer : intH = 0
        Dim intM As Integer : intM = 0
        Dim strW As String : strW = ""


        Try


            intH = Math.Floor(intWMinith / 60)
            intM = intWMinith - (intH * 60)
            If intWType = 1 Then
                strW = intH.ToString & ":" & intM.ToString
            Else
                strW = intH.ToString & "時間" & intM.ToString & "分"
            End If

        Catch ex As System.Exception
            strW = ""
        End Try


        Return strW

    End Function

    ''' <summary>
    ''' Formats integer text with a numeric format, e.g. ("5", "000") gives "005". Is_Numeric also
    ''' accepts forms such as "1,000" or "1.5", which then make Int32.Parse throw to the caller.
    ''' </summary>
    Public Function Convert_Numeric_Format(ByVal strWData As String, _
                                         ByVal strWFormat As String) As String

        Dim strRetc As String : strRetc = ""

        Dim intWDAta As Integer : intWDAta = 0

        If strWData.Length = 0 OrElse strWFormat.Length = 0 Then
            Return ""
        End If

        If Is_Numeric(strWData) = True Then
            intWDAta = Int32.Parse(strWData)
            strRetc = intWDAta.ToString(strWFormat)
        Else
            strRetc = ""
        End If

        Return strRetc

    End Function

    Public Function Convert_Romaji(ByVal strWData As String) As String

        Dim strRetc, strWork As String
        Dim strWRet1 As String = ""
        Dim strWRet2 As String = ""

        Dim strWzenkaku As String
        strWzenkaku = StrConv(strWData, VbStrConv.Wide Or VbStrConv.Hiragana)

        Dim strWSply$()
        ' Splits on the ideographic space U+3000; with no such space only part 0 exists, and the
        ' result starts with a space, e.g. " YAMADA". Parts after the second are ignored.
        strWSply = strWzenkaku.Split(ChrW(12288)) '全角空白

        If strWSply.Length > 1 AndAlso strWSply(1).Length > 0 Then
            strWork = Convert_Romaji2(strWSply(1))
            ' Shortens long vowels left by Convert_Romaji2, e.g. "YUUKO" from ゆうこ becomes "YUKO"
            ' and "KOU" becomes "KO".
            strWRet1 = strWork.Replace("UU", "U")
            strWRet1 = strWRet1.Replace("OU", "O")
        End If

        If strWSply(0).Length > 0 Then
            strWork = Convert_Romaji2(strWSply(0))
            strWRet2 = strWork.Replace("UU", "U")
            strWRet2 = strWRet2.Replace("OU", "O")
        End If

        strRetc = strWRet1 & " " & strWRet2

        Return strRetc


    End Function

    ''' <summary>
    ''' Romanizes a hiragana string one character at a time, looking up to two characters ahead.
    ''' Small っ doubles the next consonant, and き, し and others followed by a small ゃ, ゅ or ょ use
    ''' the combined table. A few long-vowel pairs and ん before some b, m or p sounds are
    ''' special-cased. A character that is in neither table adds nothing.
    ''' </summary>
    Public Function Convert_Romaji2(ByVal strWData As String) As String

        Dim intlen As Integer = 0
        Dim intO As Integer = 0
        Dim intW As Integer = 0

        Dim strRet As String = ""
        Dim strwork As String = ""
        Dim strWDATA1 As String = ""
        Dim strWData2 As String = ""
        Dim strWNext As String
        Dim strOneMoji() As String
        Dim strWO2md As String

        Dim strJImoji(120) As String
        Dim strJImoji2(120) As String

        ' Each entry is "kana,ROMAJI"; lookups search these entries with IndexOf and take the part
        ' after the comma.
        strJImoji(1) = "あ,A"
        strJImoji(2) = "い,I"
        strJImoji(3) = "う,U"
        strJImoji(4) = "え,E"
        strJImoji(5) = "お,O"
        strJImoji(6) = "か,KA"
        strJImoji(7) = "き,KI"
        strJImoji(8) = "く,KU"
        strJImoji(9) = "け,KE"
        strJImoji(10) = "こ,KO"
        strJImoji(11) = "さ,SA"
        strJImoji(12) = "し,SHI"
        strJImoji(13) = "す,SU"
        strJImoji(14) = "せ,SE"
        strJImoji(15) = "そ,SO"
        strJImoji(16) = "た,TA"
        strJImoji(17) = "ち,CHI"
        strJImoji(18) = "つ,TSU"
        strJImoji(19) = "て,TE"
        strJImoji(20) = "と,TO"
        strJImoji(21) = "な,NA"
        strJImoji(22) = "に,NI"
        strJImoji(23) = "ぬ,NU"
        strJImoji(24) = "ね,NE"
        strJImoji(25) = "の,NO"
        strJImoji(26) = "は,HA"
        strJImoji(27) = "ひ,HI"
        strJImoji(28) = "ふ,FU"
        strJImoji(29) = "へ,HE"
        strJImoji(30) = "ほ,HO"
        strJImoji(31) = "ま,MA"
        strJImoji(32) = "み,MI"
        strJImoji(33) = "む,MU"
        strJImoji(34) = "め,ME"
        strJImoji(35) = "も,MO"
        strJImoji(36) = "や,YA"
        strJImoji(37) = "ゆ,YU"
        strJImoji(38) = "よ,YO"
        strJImoji(39) = "ら,RA"
        strJImoji(40) = "り,RI"
        strJImoji(41) = "る,RU"
        strJImoji(42) = "れ,RE"
        strJImoji(43) = "ろ,RO"
        strJImoji(44) = "わ,WA"
        strJImoji(45) = "を,O"
        strJImoji(46) = "が,GA"
        strJImoji(47) = "ぎ,GI"
        strJImoji(48) = "ぐ,GU"
        strJImoji(49) = "げ,GE"
        strJImoji(50) = "ご,GO"
        strJImoji(51) = "ざ,ZA"
        strJImoji(52) = "じ,JI"
        strJImoji(53) = "ず,ZU"
        strJImoji(54) = "ぜ,ZE"
        strJImoji(55) = "ぞ,ZO"
        strJImoji(56) = "だ,DA"
        strJImoji(57) = "ぢ,JI"
        strJImoji(58) = "づ,ZU"
        strJImoji(59) = "で,DE"
        strJImoji(60) = "ど,DO"
        strJImoji(61) = "ば,BA"
        strJImoji(62) = "び,BI"
        strJImoji(63) = "ぶ,BU"
        strJImoji(64) = "べ,BE"
        strJImoji(65) = "ぼ,BO"
        strJImoji(66) = "ぱ,PA"
        strJImoji(67) = "ぴ,PI"
        strJImoji(68) = "ぷ,PU"
        strJImoji(69) = "ぺ,PE"
        strJImoji(70) = "ぽ,PO"
        strJImoji(71) = "ん,N"

        ' Combined entries pair a kana with a small ゃ, ゅ or ょ and are matched on the two-character
        ' string.
        strJImoji2(1) = "きゃ,KYA"
        strJImoji2(2) = "きゅ,KYU"
        strJImoji2(3) = "きょ,KYO"

        strJImoji2(4) = "しゃ,SHA"
        strJImoji2(5) = "しゅ,SHU"
        strJImoji2(6) = "しょ,SHO"

        strJImoji2(7) = "ちゃ,CHA"
        strJImoji2(8) = "ちゅ,CHU"
        strJImoji2(9) = "ちょ,CHO"

        strJImoji2(10) = "にゃ,NYA"
        strJImoji2(11) = "にゅ,NYU"
        strJImoji2(12) = "にょ,NYO"

        strJImoji2(13) = "ひゃ,HYA"
        strJImoji2(14) = "ひゅ,HYU"
        strJImoji2(15) = "ひょ,HYO"

        strJImoji2(16) = "みゃ,MYA"
        strJImoji2(17) = "みゅ,MYU"
        strJImoji2(18) = "みょ,MYO"

        strJImoji2(19) = "りゃ,RYA"
        strJImoji2(20) = "りゅ,RYU"
        strJImoji2(21) = "りょ,RYO"

        strJImoji2(22) = "ぎゃ,GYA"
        strJImoji2(23) = "ぎゅ,GYU"
        strJImoji2(24) = "ぎょ,GYO"

        strJImoji2(25) = "じゃ,JA"
        strJImoji2(26) = "じゅ,JU"
        strJImoji2(27) = "じょ,JO"

        strJImoji2(28) = "びゃ,BYA"
        strJImoji2(29) = "びゅ,BYU"
        strJImoji2(30) = "びょ,BYO"

        strJImoji2(31) = "ぴゃ,PYA"
        strJImoji2(32) = "ぴゅ,PYU"
        strJImoji2(33) = "ぴょ,PYO"

        intlen = strWData.Length

        For intO = 1 To intlen

            strWDATA1 = ""
            strWData2 = ""
            strWork = strWData.Substring(intO - 1, 1)

            ' The lookahead characters stay "" when they would fall past the end of the string.
            If intO < intlen Then
                strWDATA1 = strWData.Substring(intO, 1)
                If intO + 1 < intlen Then
                    strWData2 = strWData.Substring(intO + 1, 1)
                End If
            End If

            strWNext = ""

            For intW = 1 To 71 '最大の数

                ' The first entry in index order that contains the character wins, and the loop
                ' stops there.
                If strJImoji(intW).IndexOf(strWork) >= 0 Then
                    strOneMoji = strJImoji(intW).Split(",")
                    strWNext = strOneMoji(1)
                    Exit For
                End If

            Next


            ' A following small っ doubles the next consonant, e.g. "がっこ" gives GA + K + KO =
            ' "GAKKO"; intO advances by 2 so the loop resumes after the doubled kana.
            If strWDATA1 = "っ" Then

                strWO2md = ""

                ' Before ち only a T is added, and intO moves onto the っ, so the next pass emits
                ' CHI, e.g. "いっち" gives "ITCHI".
                If strWData2 = "ち" Then
                    strRet = strRet & strWNext & "T"
                    intO = intO + 1
                Else
                    For intW = 1 To 71 '最大の数

                        If strJImoji(intW).IndexOf(strWData2) >= 0 Then
                            strOneMoji = strJImoji(intW).Split(",")
                            strWO2md = strOneMoji(1)

                            strRet = strRet & strWNext & strWO2md.Substring(0, 1) & strWO2md

                            intO = intO + 2

                            Exit For

                        End If

                    Next
                End If

            ElseIf strWDATA1 = "ゃ" OrElse strWDATA1 = "ゅ" OrElse strWDATA1 = "ょ" Then

                strWO2md = ""

                ' The current kana plus the small kana are looked up together, and intO skips the
                ' small kana, e.g. "きょ" gives "KYO".
                For intW = 1 To 33 '最大の数

                    If strJImoji2(intW).IndexOf(strWork & strWDATA1) >= 0 Then
                        strOneMoji = strJImoji2(intW).Split(",")
                        strWO2md = strOneMoji(1)
                        strRet = strRet & strWO2md
                        intO = intO + 1
                        Exit For
                    End If

                Next

            ElseIf strWork = "お" AndAlso strWDATA1 = "お" Then
                strRet = strRet & strWNext
                intO = intO + 1

            ElseIf strWork = "と" AndAlso strWDATA1 = "う" Then
                strRet = strRet & strWNext
                intO = intO + 1
            ElseIf strWork = "お" AndAlso strWDATA1 = "う" Then
                strRet = strRet & strWNext
                intO = intO + 1
            ElseIf strWork = "ろ" AndAlso strWDATA1 = "う" Then
                strRet = strRet & strWNext
                intO = intO + 1

            ElseIf strWork = "ん" AndAlso strWDATA1 = "ば" Then
                strRet = strRet & "MBA"
                intO = intO + 1

            ElseIf strWork = "ん" AndAlso strWDATA1 = "ま" Then
                strRet = strRet & "MMA"
                intO = intO + 1

            ElseIf strWork = "ん" AndAlso strWDATA1 = "ぽ" Then
                strRet = strRet & "MPO"
                intO = intO + 1

            ElseIf strWork = "ん" AndAlso strWDATA1 = "ぺ" Then
                strRet = strRet & "MPE"
                intO = intO + 1

            ElseIf strWork = "う" AndAlso intO = intlen Then
            Else
                strRet = strRet & strWNext

            End If

        Next

        Return strRet

    End Function

    ''' <summary>
    ''' Formats a quantity with thousands separators and two decimals, e.g. "1234.5" gives
    ''' "1,234.50". Text such as "1E3" passes Is_Numeric but fails Decimal.Parse, and the Catch
    ''' turns that into "".
    ''' </summary>
    Public Function Convert_Suryo(ByVal strWData As String) As String


        Dim decWDAta As Decimal : decWDAta = 0
        Dim strWork As String : strWork = ""


        Try

            If Is_Numeric(strWData) = False Then Return strWork

            decWDAta = Decimal.Parse(strWData)

            strWork = decWDAta.ToString("#,##0.00")   'テスト確認

        Catch ex As System.Exception

            strWork = ""

        End Try

        Return strWork


    End Function

    ''' <summary>
    ''' Same as Convert_Suryo without group separators, e.g. "1234.5" gives "1234.50".
    ''' </summary>
    Public Function Convert_Suryo2(ByVal strWData As String) As String


        Dim decWDAta As Decimal : decWDAta = 0
        Dim strWork As String : strWork = ""


        Try

            If Is_Numeric(strWData) = False Then Return strWork

            decWDAta = Decimal.Parse(strWData)

            strWork = decWDAta.ToString("#0.00")   'テスト確認

        Catch ex As System.Exception

            strWork = ""

        End Try

        Return strWork

    End Function

    ''' <summary>
    ''' Formats numeric text. Zero gives "" when intWFlag is 1, otherwise "0" with intWKeta2 decimal
    ''' places, e.g. "0.00". Non-zero values show intWKeta2 decimals only if the input contained a
    ''' '.', otherwise they are rounded to an integer, e.g. "12.346" with 2 gives "12.35" and "1.7"
    ''' gives "2". Non-numeric text is returned unchanged, and empty text gives "".
    ''' </summary>
    Public Function Convert_Suti(ByVal strWData As String, _
                                 ByVal intWFlag As Integer, _
                                 ByVal intWKeta As Integer, _
                                 ByVal intWKeta2 As Integer) As String

        Dim strWork As String : strWork = ""
        Dim decWork As Decimal : decWork = 0
        Dim strWWork2 As String = ""

        Try

            If strWData.Length > 0 Then

                If IsNumeric(strWData) = True Then

                    decWork = Decimal.Parse(strWData)

                    If decWork = 0 Then
                        If intWFlag = 1 Then
                            strWork = ""

                        Else

                            strWWork2 = StrDup(1, "0"c)

                            If intWKeta2 > 0 Then
                                strWWork2 = strWWork2 & "." & StrDup(intWKeta2, "0"c)
                            End If

                            strWork = decWork.ToString(strWWork2)

                        End If
                    Else

                        strWWork2 = "#0"

                        If strWData.IndexOf("."c) >= 0 Then
                            If intWKeta2 > 0 Then
                                strWWork2 = strWWork2 & "." & StrDup(intWKeta2, "0"c)
                            End If
                        End If

                        strWork = decWork.ToString(strWWork2)

                    End If

                Else
                    strWork = strWData
                End If

            End If

        Catch ex As System.Exception

        End Try

        Return strWork

    End Function

    ''' <summary>
    ''' Accepts exactly six characters, hhmmss, and does not check that they are digits; flag 1
    ''' gives "hh:mm:ss", 2 uses 時分秒, and 3 drops the seconds. Any other length or flag gives "".
    ''' </summary>
    Public Function Convert_Time(ByVal strWData As String, _
                                 ByVal intWFlag As Integer) As String

        Dim strRetc As String

        strRetc = ""

        If strWData.Length = 6 Then
            If intWFlag = 1 Then
                strRetc = strWData.Substring(0, 2) & ":" & _
                          strWData.Substring(2, 2) & ":" & _
                          strWData.Substring(4, 2)
            ElseIf intWFlag = 2 Then
                strRetc = strWData.Substring(0, 2) & "時" & _
                          strWData.Substring(2, 2) & "分" & _
                          strWData.Substring(4, 2) & "秒"
            ElseIf intWFlag = 3 Then
                strRetc = strWData.Substring(0, 2) & ":" & _
                          strWData.Substring(2, 2)
            End If
        End If

        Return strRetc


    End Function

    ''' <summary>
    ''' Keeps the first intWKeta characters and replaces each later one with strWChar, e.g.
    ''' ("ABCDEF", 2, "*") gives "AB****"; intWKeta 0 masks everything, and the length is kept only
    ''' if strWChar is one character.
    ''' </summary>
    Public Function Convert_Tokumei(ByVal strWData As String, _
                                    ByVal intWKeta As Integer, _
                                    ByVal strWChar As String) As String

        Dim intlen As Integer : intlen = 0
        Dim intW As Integer : intW = 0

        Dim strRet As String

        strRet = ""


        Try

            If strWData.Length > 0 Then

                intlen = strWData.Length

                For intW = 1 To intlen

                    If intW <= intWKeta Then
                        strRet = strRet & strWData.Substring(intW - 1, 1)
                    Else
                        strRet = strRet & strWChar
                    End If

                Next


            End If

        Catch ex As Exception

        End Try

        Return strRet

    End Function

    ''' <summary>
    ''' Behaves like Check_Forder: 0 when the folder exists or was created, 1 when creation throws.
    ''' </summary>
    Public Function Create_Forder(ByVal strWForder As String) As Integer

        Dim intRetc As Integer

        intRetc = 0

        Try
            If Not System.IO.Directory.Exists(strWForder) Then
                System.IO.Directory.CreateDirectory(strWForder + "\")
            End If
        Catch ex As Exception
            intRetc = 1

        End Try

        Return intRetc

    End Function

    ''' <summary>
    ''' Builds a relative folder path from today's local date: flag 1 gives "yyyy\MM\dd", and
    ''' anything else gives "yyyy\MM", e.g. "2024\03". Put_LogData_MonthInDay uses the second form.
    ''' </summary>
    Public Function CreateForderName2Date(ByVal intwFlag As Integer) As String

        Dim strWork As String : strWork = ""

        If intwFlag = 1 Then

            Dim strP(4) As String

            strP(0) = DateTime.Today.ToString("yyyy")
            strP(1) = "\"
            strP(2) = DateTime.Today.ToString("MM")
            strP(3) = "\"
            strP(4) = DateTime.Today.ToString("dd")

            strWork = String.Concat(strP)

        Else
            strWork = DateTime.Today.ToString("yyyy") & "\" & _
                      DateTime.Today.ToString("MM")

        End If

        Return strWork


    End Function

    Public Function File_Copy(ByVal strwFrom As String, _
                              ByVal strwTo As String) As Integer

        Dim intRetc As Integer


        Try

            ' Overwrites an existing destination; any failure, such as a missing source or locked
            ' target, returns 1.
            System.IO.File.Copy(strwFrom, strwTo, True)
            intRetc = 0

        Catch ex As System.Exception

            intRetc = 1

        End Try

        Return intRetc

    End Function

    Public Function File_Move(ByVal strwFrom As String, _
                              ByVal strwTo As String) As Integer

        Dim intRetc As Integer


        Try

            ' Move does not overwrite, so an existing destination returns 1; the exception text
            ' goes only to the debug output.
            System.IO.File.Move(strwFrom, strwTo)
            intRetc = 0

        Catch ex As System.Exception

            Debug.Print(ex.Message)
            intRetc = 1

        End Try

        Return intRetc

    End Function

    Public Function File_Found(ByVal strWFileName As String) As Boolean

        ' File.Exists also returns False for a directory path or a path the process cannot access.
        If System.IO.File.Exists(strWFileName) = True Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Formats with the era name from JapaneseCalendar and a two-digit year but unpadded month and
    ''' day, e.g. "平成05年4月1日"; flag 1 includes the day, and other flags stop at the month. An era
    ''' number outside 1–5 returns the literal text "yyyy/MM/dd".
    ''' </summary>
    Public Function FormatJPCalendar(ByVal tday As System.DateTime, _
                                      ByVal intWFlag As Integer) As String

        Dim JPCalendar As New System.Globalization.JapaneseCalendar
        Dim eraNumber As Integer = JPCalendar.GetEra(tday)
        Dim eras As String() = New String() {"明治", "大正", "昭和", "平成", "令和"}

        Select Case eraNumber
            Case 1, 2, 3, 4, 5

                If intWFlag = 1 Then
                    Return [String].Format("{0}{1:00}年{2}月{3}日", eras(eraNumber - 1), JPCalendar.GetYear(tday), tday.Month, tday.Day)
                Else
                    Return [String].Format("{0}{1:00}年{2}月", eras(eraNumber - 1), JPCalendar.GetYear(tday), tday.Month)
                End If

            Case Else
                Return "yyyy/MM/dd"
        End Select


    End Function

    Public Function Format_Value_Point(ByVal decWork As Decimal, _
                                       ByVal strWFormat As String) As String

        Dim strRetc As String

        strRetc = ""

        ' An invalid format string throws FormatException to the caller.
        strRetc = decWork.ToString(strWFormat)


        Return strRetc

    End Function

    Public Function Get_AppExeName() As String

        Dim strRetc As String
        strRetc = ""

        ' File name of the running executable, with its extension.
        strRetc = System.IO.Path.GetFileName(System.Windows.Forms.Application.ExecutablePath)
        Return strRetc

    End Function

    Public Function Get_AppExeName2() As String

        Dim strRetc As String
        strRetc = ""

        strRetc = System.IO.Path.GetFileNameWithoutExtension(System.Windows.Forms.Application.ExecutablePath)

        Return strRetc

    End Function

    Public Function Get_AppPath() As String

        '簡単なんだね
        Return System.Windows.Forms.Application.StartupPath

    End Function

    ''' <summary>
    ''' Folder of the assembly that contains this module, which can differ from StartupPath when
    ''' this code lives in a library loaded from elsewhere; Log_Write bases its log folder on this
    ''' value.
    ''' </summary>
    Public Function Get_AppPath2() As String

        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

    End Function

    ''' <summary>
    ''' Joins the command-line arguments, each followed by a space, so the result ends with a
    ''' trailing space and an argument that contained spaces loses its quoting. The result is also
    ''' kept in strStartUpCommand.
    ''' </summary>
    Public Function Get_CommandLine() As String

        Dim strW As String : strW = ""
        Dim strwp As String


        For Each strwp In My.Application.CommandLineArgs
            strW = strW & strwp & " "
        Next

        strStartUpCommand = strW

        Return strW

    End Function

    Public Sub GetFiles_AddListbox(ByVal strWForder As String, _
                                      ByVal strWFillter As String, _
                                      ByRef objListBox As ListBox)

        Dim witems() As String

        ' Searches all subfolders; GetFiles runs before the list is cleared, so a failing search,
        ' e.g. an inaccessible subfolder, throws and leaves the previous items in place.
        witems = Directory.GetFiles(strWForder, strWFillter, SearchOption.AllDirectories)

        objListBox.Items.Clear()
        objListBox.Items.AddRange(witems)

    End Sub


    ''' <summary>
    ''' Collects the controls named name1, name2, and so on in order, stopping at the first missing
    ''' one, so a gap hides every later number. A member that exists but holds Nothing also ends the
    ''' search.
    ''' </summary>
    Public Function GetControlArrayByName(ByVal frm As System.Windows.Forms.Form, ByVal name As String) As Object

        Dim list As New ArrayList
        Dim index As Integer = 1
        Dim val As Object

        Do While (True)
            val = FindControlByFieldName(frm, name & index.ToString())
            index += 1
            If val Is Nothing Then Exit Do
            list.Add(val)
        Loop

        ' With no matches the caller gets Nothing rather than an empty array.
        If list.Count = 0 Then Return Nothing

        ' The array is typed after the first control found; ArrayList.ToArray throws
        ' InvalidCastException if a later control has an incompatible type.
        Return list.ToArray(list(0).GetType())

    End Function


    ''' <summary>
    ''' Shows an open-file dialog and returns the chosen path, or "" on cancel or error. Because
    ''' CheckFileExists is False, a name that does not exist yet can be returned. Errors are shown
    ''' in a message box.
    ''' </summary>
    Public Function Get_FileName(ByVal strWFileName As String, _
                                 ByVal strWPath As String, _
                                 ByVal strWFillter As String, _
                                 ByVal strWTitle As String) As String

        Dim objFD As OpenFileDialog
        Dim strWork As String

        Try

            objFD = New OpenFileDialog()
            strWork = ""

            ' 初期表示するファイル名
            objFD.FileName = strWFileName
            ' 初期表示するフォルダ
            objFD.InitialDirectory = strWPath
            ' フィルタ　e.g.  "ini file|*.ini|テストファイル|*.testini|全てのファイル|*.*"
            objFD.Filter = strWFillter
            ' フィルタ　初期表示インデックス
            objFD.FilterIndex = 1

            ' ダイアログタイトル
            objFD.Title = strWTitle
            ' ダイアログを閉じる前に,カレントディレクトリを元に戻す
            objFD.RestoreDirectory = True
            ' 存在しないファイル名が入力された時の警告を表示しない
            objFD.CheckFileExists = False
            ' 存在しないパス名が入力された時の警告を表示する
            objFD.CheckPathExists = True
            ' 複数指定　しない
            objFD.Multiselect = False
            ' 読み取り専用チェックボックスを表示する
            objFD.ShowReadOnly = True
            ' 読み取り専用チェックボックスを既定でオンにする
            objFD.ReadOnlyChecked = True
            ' 無効なファイル名を指定された時に警告を表示する
            objFD.ValidateNames = True

            If objFD.ShowDialog() = DialogResult.OK Then
                strWork = objFD.FileName
            Else
                strWork = ""
            End If

            objFD.Dispose()

        Catch ex As System.Exception

            MessageBox.Show("エラー発生：" + ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            strWork = ""
        End Try
        Return strWork

    End Function

    ''' <summary>
    ''' Returns the text after the last backslash, e.g. "C:\a\b.txt" gives "b.txt"; a path with no
    ''' backslash or ending in one gives "".
    ''' </summary>
    Public Function Get_FileNameInFullPath(ByVal strWorkFull As String) As String


        Dim strWork As String
        Dim intlen As Integer
        Dim intW As Integer

        strWork = ""

        intlen = strWorkFull.Length
        For intW = intlen To 1 Step -1

            If strWorkFull.Substring(intW - 1, 1) = "\" Then
                strWork = strWorkFull.Substring(intW, intlen - intW)
                Exit For
            End If

        Next

        Return strWork


    End Function

    ''' <summary>
    ''' Returns the text after the last "/", e.g. ".../dir/file.zip" gives "file.zip", or "" when
    ''' there is no slash.
    ''' </summary>
    Public Function Get_FileNameInURL(ByVal strwFullURL As String) As String


        Dim strWork As String
        Dim intlen As Integer
        Dim intW As Integer

        strWork = ""

        intlen = strwFullURL.Length
        For intW = intlen To 1 Step -1

            If strwFullURL.Substring(intW - 1, 1) = "/" Then
                strWork = strwFullURL.Substring(intW, intlen - intW)
                Exit For
            End If

        Next

        Return strWork


    End Function

    ''' <summary>
    ''' Shows a folder picker that starts at strwDefault and allows creating new folders; returns
    ''' the chosen path, or "" on cancel.
    ''' </summary>
    Public Function Get_Forder(ByVal strwTitle As String, _
                               ByVal strwDefault As String) As String

        Dim FolderBrowserDialog1 As New FolderBrowserDialog

        FolderBrowserDialog1.SelectedPath = strwDefault & "\"
        FolderBrowserDialog1.ShowNewFolderButton = True
        FolderBrowserDialog1.Description = strwTitle


        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Return FolderBrowserDialog1.SelectedPath
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Returns everything before the last backslash without the backslash, e.g. "C:\a\b.txt" gives
    ''' "C:\a" and "C:\b.txt" gives "C:"; with no backslash the result is "".
    ''' </summary>
    Public Function Get_Forder_FullPath(ByVal strWFullFileName As String) As String

        Dim strWork As String : strWork = ""
        Dim intlen, intW As Integer


        intlen = strWFullFileName.Length
        For intW = intlen To 1 Step -1

            If strWFullFileName.Substring(intW - 1, 1) = "\" Then
                strWork = strWFullFileName.Substring(0, intW - 1)
                Exit For
            End If

        Next

        Return strWork

    End Function

    ''' <summary>
    ''' URL version of Get_Forder_FullPath: the text before the last "/", or "" when there is none.
    ''' </summary>
    Public Function Get_Forder_FullURL(ByVal strWFullUrl As String) As String

        Dim strWork As String : strWork = ""
        Dim intlen, intW As Integer

        intlen = strWFullUrl.Length
        For intW = intlen To 1 Step -1

            If strWFullUrl.Substring(intW - 1, 1) = "/" Then
                strWork = strWFullUrl.Substring(0, intW - 1)
                Exit For
            End If

        Next

        Return strWork

    End Function

    Public Function Get_GetumatuDay(ByVal strwDate As String) As String

        Dim dtWdate As DateTime

        dtWdate = Convert.ToDateTime(strwDate)

        ' DateSerial rolls month 13 over into January of the next year, so for December the first
        ' of next month minus one day gives Dec 31; e.g. a date in February of a leap year gives
        ' the 29th.
        Dim thisMonth As DateTime = DateSerial(dtWdate.Year, dtWdate.Month + 1, 1)

        Dim dtWmatuDate As DateTime = thisMonth.AddDays(-1)

        Return dtWmatuDate.ToString("yyyy/MM/dd")

    End Function

    ''' <summary>
    ''' Pulls a value from JSON text by plain string search, not by parsing. It finds the first
    ''' occurrence of the key anywhere, then takes the raw text between the next ':' and the next
    ''' ',' or '}'. For {"a":1,"b":"x"} and key b it returns "x" including its quotes. A value
    ''' containing a comma is cut at that comma.
    ''' </summary>
    Public Function Get_JSON_DotKeyValue(ByVal strWJSON As String, _
                                         ByVal strWKey As String) As String

        '.が少ないJSON専用　テキストから取り出し

        Dim intWo As Integer : intWo = 0
        Dim intWt As Integer : intWt = 0
        Dim intW As Integer : intW = 0

        Dim strRetc As String : strRetc = ""

        Try

            intWo = strWJSON.IndexOf(strWKey)

            ' A match at index 0 is treated as not found; JSON text normally begins with '{', so a
            ' key cannot start there.
            If intWo > 0 Then

                intWt = strWJSON.IndexOf(":", intWo + 1)
                intW = strWJSON.IndexOf(",", intWt + 1)
                ' 最後のキーの値は } で終わります
                If intW < 0 Then intW = strWJSON.IndexOf("}", intWt + 1)

                strRetc = strWJSON.Substring(intWt + 1, intW - intWt - 1)

            End If

        Catch ex As System.Exception

            strRetc = ""

        End Try


        Return strRetc


    End Function

    ''' <summary>
    ''' Returns the fiscal year that starts in April: January to March belong to the previous year,
    ''' so the last day of March in 2024 gives "2023" and April 1 gives "2024". Unparseable input
    ''' gives "".
    ''' </summary>
    Public Function Get_Nendo(ByVal strWDate As String) As String

        Dim dtWDate As DateTime
        Dim intWork As Integer : intWork = 0
        Dim strRetc As String : strRetc = ""

        Try

            dtWDate = Convert.ToDateTime(strWDate)
            intWork = Year(dtWDate)
            If Month(dtWDate) > 3 Then
            Else
                intWork = intWork - 1
            End If

            strRetc = intWork.ToString

        Catch ex As System.Exception
            strRetc = ""

        End Try

        Return strRetc

    End Function

    Public Function Get_UNIX_Time(ByVal wTime As DateTime) As Long

        '指定の日付及び時刻をUNIX時間に変換

        Debug.Print("Windows TIME - " & wTime)

        'UNIXエポック(1970/01/01)
        Dim epochTime As New DateTime(1970, 1, 1, 0, 0, 0, 0)
        'UTCを基準とした時間へ変換
        wTime = wTime.ToUniversalTime()
        'UTCを基準とした時間から計算
        Dim unixTime As TimeSpan = wTime - epochTime
        '値を返す
        '戻り値はLong一応明示キャストしとく

        Debug.Print("UNIX TIME - " & CLng(unixTime.TotalSeconds))

        ' ToUniversalTime treats an Unspecified DateTime as local time, while the epoch is built
        ' as Unspecified and used as UTC; CLng rounds half to even, so 1.5 seconds becomes 2.
        Return CLng(unixTime.TotalSeconds)


    End Function

    ''' <summary>
    ''' Formats today's date with a ja-JP culture switched to JapaneseCalendar, so era patterns such
    ''' as "gg" in strwFormat produce era names. With intGengo 2 only the Heisei and Reiwa kanji
    ''' names are replaced by H and R.
    ''' </summary>
    Public Function Get_WarekiToday(ByVal strwFormat As String, _
                                    ByVal intGengo As Integer) As String

        Dim JPCalendar As New CultureInfo("ja-JP")
        JPCalendar.DateTimeFormat.Calendar = New JapaneseCalendar()

        Dim tday As String = Today.ToString(strwFormat, JPCalendar)
        If intGengo = 2 Then
            tday = tday.Replace("平成", "H")
            tday = tday.Replace("令和", "R")
        End If

        Return tday


    End Function

    Public Function Get_Yobi_Alph(ByVal datData As DateTime) As String

        Dim strRetc As String : strRetc = ""

        Try

            Dim cultP As System.Globalization.CultureInfo
            cultP = New System.Globalization.CultureInfo("en-US")

            ' "dddd" with en-US gives the full English weekday name, e.g. "Monday".
            strRetc = datData.ToString("dddd", cultP)

        Catch ex As System.Exception
            strRetc = ""
        End Try

        Return strRetc

    End Function

    ''' <summary>
    ''' Returns the HMAC-SHA256 of the UTF-8 text as 64 lowercase hex characters; on error it shows
    ''' a message box and returns "".
    ''' </summary>
    Public Function Hash_HMAC_sha256(ByVal strWData As String, _
                                     ByVal strWKey As String) As String

        Dim strRetc As String

        Try
            Dim byteDATA As Byte()
            Dim byteKEY As Byte()
            Dim hmacsha256 As System.Security.Cryptography.HMACSHA256
            Dim byteHASH As Byte()
            Dim sb As System.Text.StringBuilder
            Dim strBYte As Byte

            '文字列をバイト配列に変換する
            byteDATA = System.Text.Encoding.UTF8.GetBytes(strWData)
            byteKEY = System.Text.Encoding.UTF8.GetBytes(strWKey)

            'sha256オブジェクトを作成
            hmacsha256 = New System.Security.Cryptography.HMACSHA256(byteKEY)

            'ハッシュ値を求める
            byteHASH = hmacsha256.ComputeHash(byteDATA)

            'オブジェクトを解放
            hmacsha256.Clear()

            'HEX(16進数)形式に変換する
            sb = New System.Text.StringBuilder()
            For Each strBYte In byteHASH
                sb.Append(strBYte.ToString("x2"))
            Next

            strRetc = sb.ToString()

        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            strRetc = ""
        End Try


        Return strRetc

    End Function

    ''' <summary>
    ''' Returns the SHA-256 of the UTF-8 text as 64 lowercase hex characters; nothing is caught, so
    ''' a null argument throws.
    ''' </summary>
    Public Function Hash_sha256(ByVal strWData As String) As String

        Dim by1(), by2() As Byte
        by1 = System.Text.Encoding.UTF8.GetBytes(strWData)

        Dim sha256 As System.Security.Cryptography.SHA256

        sha256 = New System.Security.Cryptography.SHA256CryptoServiceProvider()

        by2 = sha256.ComputeHash(by1)

        Dim hex As New System.Text.StringBuilder()
        For Each b As Byte In by2
            hex.Append(b.ToString("x2"))
        Next

        Return hex.ToString()

    End Function

    ''' <summary>
    ''' Char.IsLetter accepts any Unicode letter, so kana and kanji count as well as A–Z, e.g. "あa"
    ''' returns True; digits or spaces return False, and so does an empty string.
    ''' </summary>
    Public Function Is_Alphabet(ByVal strWTarget As String) As Boolean


        Dim intlen As Integer
        Dim intWork As Integer

        If strWTarget.Length <= 0 Then Return False


        intlen = strWTarget.Length

        For intWork = 1 To intlen

            If Char.IsLetter(strWTarget, intWork - 1) = False Then
                Return False
            End If

        Next

        Return True

    End Function

    ''' <summary>
    ''' Checks whether a date string is valid, converting a 令和 prefix to a Gregorian year first.
    ''' With flag 1, "令和03/06/05" takes year "03", adds 2018 and tests "2021/06/05". Other flags
    ''' read the year and month-day at offsets one character lower. Any other string goes straight
    ''' to IsDate, and any exception gives False.
    ''' </summary>
    Public Function Is_Date_Wareki(ByVal strWDate As String, _
                               ByVal intWFlag As Integer) As Boolean

        Dim blnRetc As Boolean = False
        Dim strWork As String = ""
        Dim strWMonthDay As String = ""
        Dim strWYear As String = ""

        Try

            strWork = strWDate

            If strWDate.Substring(0, 2) = "令和" Then

                If intWFlag = 1 Then
                    strWMonthDay = strWDate.Substring(5, 5)
                    strWYear = strWDate.Substring(2, 2)
                Else
                    strWMonthDay = strWDate.Substring(4, 5)
                    strWYear = strWDate.Substring(1, 2)
                End If

                strWork = (Integer.Parse(strWYear) + 2018).ToString & "/" & strWMonthDay

            End If

            blnRetc = IsDate(strWork)

        Catch ex As System.Exception
            blnRetc = False
        End Try

        Return blnRetc

    End Function

    Public Function Is_Hiragana(ByVal strWTarget As String) As Boolean

        ' Requires at least one character, all from the Hiragana block; the long-vowel mark is in
        ' the Katakana block, so "らーめん" returns False.
        If Regex.IsMatch(strWTarget, "^\p{IsHiragana}+$") = True Then
            Return True
        Else

            Return False

        End If

    End Function

    Public Function Is_Hiragana1(ByVal chrWChar As Char) As Boolean


        ' AndAlso binds tighter than OrElse, so the range check forms one unit and the long-vowel
        ' mark U+30FC and U+30A0 are accepted as extra single characters.
        If chrWChar >= ChrW(&H3041) AndAlso chrWChar <= ChrW(&H309F) OrElse chrWChar = ChrW(&H30FC) OrElse chrWChar = ChrW(&H30A0) Then
            Return True
        Else

            Return False

        End If

    End Function

    Public Function Is_Katakana(ByVal strWTarget As String) As Boolean

        ' Full-width Katakana block only; half-width katakana such as "ｱ" is outside it and
        ' returns False.
        If Regex.IsMatch(strWTarget, "^\p{IsKatakana}+$") = True Then
            Return True
        Else

            Return False

        End If

    End Function

    Public Function Is_KatakanaAll(ByVal strWTarget As String) As Boolean

        ' Adds the katakana phonetic extensions, the combining and spacing voicing marks, and the
        ' half-width katakana range to the Katakana block.
        Const strPattern = "^[\p{IsKatakana}\u31F0-\u31FF\u3099-\u309C\uFF65-\uFF9F]+$"

        If Regex.IsMatch(strWTarget, strPattern) = True Then
            Return True
        Else

            Return False

        End If

    End Function

    Public Function Is_KatakanaHalf(ByVal strWTarget As String) As Boolean

        ' Full-width Katakana block plus the half-width range; an empty string fails because of +.
        Const strPattern = "^[\p{IsKatakana}\uFF65-\uFF9F]+$" '半角カナ文字

        If Regex.IsMatch(strWTarget, strPattern) = True Then
            Return True
        Else

            Return False

        End If

    End Function

    Public Function Is_KatakanaHalf2(ByVal strWTarget As String) As Boolean

        ' Also allows the ASCII space and both parentheses; a full-width space is not in the class
        ' and fails.
        Const strPattern = "^[\p{IsKatakana}\uFF65-\uFF9F\ \(\)]+$" '半角カナ文字＆半角スペース(全ての半角スペース)

        If Regex.IsMatch(strWTarget, strPattern) = True Then
            Return True
        Else

            Return False

        End If

    End Function

    Public Function Is_Katakana1(ByVal chrWChar As Char) As Boolean

        ' Accepts only the half-width katakana range U+FF65–U+FF9F.
        If chrWChar >= ChrW(&HFF65) AndAlso chrWChar <= ChrW(&HFF9F) Then
            Return True
        Else

            Return False

        End If

    End Function

    Public Function Is_KatakanaWide1(ByVal chrWChar As Char) As Boolean

        ' Full-width Katakana block, phonetic extensions or voicing marks; the OrElse chain is
        ' grouped as three range checks because AndAlso binds tighter.
        If chrWChar >= ChrW(&H30A0) AndAlso chrWChar <= ChrW(&H30FF) OrElse _
            chrWChar >= ChrW(&H31F0) AndAlso chrWChar <= ChrW(&H31FF) OrElse _
            chrWChar >= ChrW(&H3099) AndAlso chrWChar <= ChrW(&H309C) Then
            Return True
        Else

            Return False

        End If

    End Function


    Public Function Is_Numeric(ByVal stWTarget As String) As Boolean


        Dim num As Double
        Dim isNum As Boolean

        ' NumberStyles.Any with a Nothing provider uses the current culture and accepts currency
        ' symbols, group separators, surrounding spaces, exponents and parentheses for negatives,
        ' so "(1,000)" returns True; empty or null text returns False.
        isNum = Double.TryParse(stWTarget, _
               Globalization.NumberStyles.Any, Nothing, num)

        Return isNum


    End Function

    ''' <summary>
    ''' Returns True for a character that Is_Hiragana1 or Is_KatakanaWide1 would accept, combining
    ''' both ranges in one check.
    ''' </summary>
    Public Function Is_Zenkaku_Kana_Hiragana(ByVal chrWChar As Char) As Boolean

        '\u309B 濁点 ゛
        '\u309C 半濁点 ゜

        If chrWChar >= ChrW(&H3041) AndAlso chrWChar <= ChrW(&H309F) OrElse _
            chrWChar = ChrW(&H30FC) OrElse _
            chrWChar = ChrW(&H30A0) Then

            Return True

        ElseIf chrWChar >= ChrW(&H30A0) AndAlso chrWChar <= ChrW(&H30FF) OrElse _
               chrWChar >= ChrW(&H31F0) AndAlso chrWChar <= ChrW(&H31FF) OrElse _
               chrWChar >= ChrW(&H3099) AndAlso chrWChar <= ChrW(&H309C) Then

            Return True

        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Appends one CSV line to &lt;assembly folder&gt;\log\yyyy\MM\dd.csv, e.g. "05.csv" on the
    ''' 5th. Nothing is written when strWData is empty. File errors are swallowed in
    ''' Put_LogData_MonthInDay, so the result is always 0.
    ''' </summary>
    Public Function Log_Write(ByVal strWData As String, _
                              ByVal strWData2 As String) As Integer

        '戻り値常に０
        'ログフォルダーを作成
        'その下に年月で月ごと
        'その下に西暦日付でファイル

        Dim strWF As String = ""
        Dim strWCSV As String = ""

        strWF = Get_AppPath2() & "\log"

        strWCSV = DateTime.Today.Day.ToString("00")
        If strWData.Length > 0 Then
            Put_LogData_MonthInDay(strWF, strWCSV & ".csv", strWData, strWData2)
        End If


        Return 0

    End Function

    ''' <summary>
    ''' Appends strWData to the file strWName inside folders bucketed by numeric code: code 12345
    ''' goes to base\12000\12300\12345. Returns 0 on success and -1 on any error, including a code
    ''' that is not an integer.
    ''' </summary>
    Public Function Put_Data_PatientCode(ByVal strWKCode As String, _
                                    ByVal strWBaseForder As String, _
                                    ByVal strWName As String, _
                                    ByVal strWData As String) As Integer
        Dim intRetc As Integer
        Dim strF As String = ""
        Dim strF2 As String = ""
        Dim intW As Integer : intW = 0
        Dim intW1000 As Integer : intW1000 = 0
        Dim intW100 As Integer : intW100 = 0


        intRetc = 0
        Try
            intW = Int32.Parse(strWKCode)
            ' Math.Floor on the quotient gives the lower bucket boundary, e.g. 12345 / 1000 =
            ' 12.345, which floors to 12, giving 12000.
            intW1000 = Math.Floor(intW / 1000) * 1000
            intW100 = Math.Floor(intW / 100) * 100

            strF = strWBaseForder & "\" & intW1000.ToString & "\" & intW100.ToString & "\" & intW.ToString

            If Not System.IO.Directory.Exists(strF) Then
                System.IO.Directory.CreateDirectory(strF + "\")
            End If
            strF2 = strF & "\" & strWName

            'ファイルへの書き込み（追記）
            Dim steamW As New System.IO.StreamWriter _
            (strF2, True, System.Text.Encoding.Default)

            steamW.Write(strWData)
            steamW.Close()

            intRetc = 0
        Catch ex As Exception
            intRetc = -1

        End Try

        Return intRetc

    End Function

    ''' <summary>
    ''' Creates the current year\month folder under strWForder, then appends "timestamp,assembly
    ''' name,data,data2" with CRLF to strWFileName. Fields are not quoted, so a comma inside the
    ''' data adds columns. Every exception is swallowed.
    ''' </summary>
    Public Sub Put_LogData_MonthInDay(ByVal strWForder As String, _
                                  ByVal strWFileName As String, _
                                  ByVal strWData As String, _
                                  ByVal strWData2 As String)

        '月ごとフォルダーログを作成、その下に日にち

        Dim strWF As String = String.Empty
        Dim strF As String = String.Empty

        Try

            strWF = CreateForderName2Date(2)
            strF = strWForder & "\" & strWF
            If Not System.IO.Directory.Exists(strF) Then
                System.IO.Directory.CreateDirectory(strF + "\")
            End If

            strF = strF & "\" & strWFileName

            Dim steamW As New System.IO.StreamWriter _
            (strF, True, System.Text.Encoding.Default)

            steamW.Write(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") + "," +
                         My.Application.Info.AssemblyName + "," +
                         strWData + "," + strWData2 + vbCrLf)

            steamW.Close()


        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the file read-only and reads its whole length into one array. An empty file gives a
    ''' zero-length array, because the upper bound is -1. A missing file throws to the caller, and
    ''' so does a file too large for Integer, because of CInt.
    ''' </summary>
    Public Function ReadFileAsBytes(ByVal strWFileName As String) As Byte()
        '引数
        'strWFileNameの指すファイルを開いて内容全体を返す
        '戻り値にバイト型配列を返す

        ''ファイルを開く
        Using fs As New System.IO.FileStream( _
            strWFileName, _
            System.IO.FileMode.Open, _
            System.IO.FileAccess.Read)

            '読み込むデータを入れるバイト配列を作成
            Dim bs(CInt(fs.Length) - 1) As Byte

            'すべてのデータを読み込む
            fs.Read(bs, 0, bs.Length)

            Return bs
        End Using


    End Function

    ''' <summary>
    ''' レジストリキー(Run)の現在のユーザの値を作成する
    ''' </summary>
    Public Sub SetCurrentVersionRun()

        ' Opens the current user's Run key for writing and stores the executable path under the
        ' product name, replacing any earlier value with that name. If the key cannot be opened,
        ' OpenSubKey returns Nothing and the SetValue call throws.
        Dim regKey As RegistryKey = _
            Registry.CurrentUser.OpenSubKey( _
            "Software\Microsoft\Windows\CurrentVersion\Run", True)
        'Run にプログラムを追加
        regKey.SetValue(Application.ProductName, Application.ExecutablePath)

        regKey.Close()
    End Sub

    Public Sub Set_FonttoComb(ByVal objWork As ComboBox)

        ' Appends the name of each installed font family without clearing the combo box first.
        For Each fm As FontFamily In FontFamily.Families
            objWork.Items.Add(fm.Name)


        Next

    End Sub

    Public Function SetWindowBounds() As Integer

    End Function

    '///////////////////////////////////////////////////////////////////////////////
    Public Function Start_Process(ByVal strWExename As String, _
                                  ByVal strWPar As String, _
                                  ByVal intWSize As Integer) As Integer

        ' Starts a program without waiting for it and returns 0 once Start succeeds, or 1 if it
        ' throws.
        Dim intRetc As Integer

        Dim process1 As New System.Diagnostics.Process

        Try

            ' 外部プロセス起動時に必要
            process1.StartInfo.UseShellExecute = False
            process1.StartInfo.RedirectStandardOutput = False
            ' With UseShellExecute False the file must be an executable; file associations are not
            ' used, so a document path fails to start.
            process1.StartInfo.FileName = strWExename


            If strWPar.Length <> 0 Then

                ' 起動時の引数を指定する
                process1.StartInfo.Arguments = strWPar

            End If

            'コンソール・ウィンドウを開かない
            process1.StartInfo.CreateNoWindow = True
            ' Any other intWSize leaves the default window style.
            If intWSize = 1 Then
                ' ウィンドウを非表示にする
                process1.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            ElseIf intWSize = 2 Then
                'ウィンドウを最小化して表示する
                process1.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
            ElseIf intWSize = 3 Then
                ' ウィンドウを通常表示する
                process1.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            End If

            'アプリケーションを起動する
            process1.Start()

            intRetc = 0


        Catch ex As System.Exception
            intRetc = 1
        End Try

        ' Dispose only releases this handle; the started process keeps running.
        process1.Dispose()
        Return intRetc

    End Function

    ''' <summary>
    ''' Starts a program and waits up to 60 seconds; it returns 0 once Start succeeds whether or not
    ''' the process exited in that time, and 1 if starting throws.
    ''' </summary>
    Public Function Strat_Process_WaitEnd(ByVal strWExename As String, _
                                          ByVal strWPar As String, _
                                         ByVal intWSize As Integer) As Integer

        Dim process1 As New System.Diagnostics.Process

        Dim intRetc As Integer = 1

        Try

            ' 外部プロセス起動時に必要
            process1.StartInfo.UseShellExecute = False
            process1.StartInfo.RedirectStandardOutput = False
            process1.StartInfo.FileName = strWExename

            If strWPar.Length <> 0 Then
                ' 起動時の引数を指定する
                process1.StartInfo.Arguments = strWPar
            End If

            'コンソール・ウィンドウを開かない
            process1.StartInfo.CreateNoWindow = True

            ' ウィンドウの表示方法
            If intWSize = 1 Then
                ' ウィンドウを非表示にする
                process1.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            ElseIf intWSize = 2 Then
                'ウィンドウを最小化して表示する
                process1.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
            ElseIf intWSize = 3 Then
                ' ウィンドウを通常表示する
                process1.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            End If

            'アプリケーションを起動する
            process1.Start()


            ' The Boolean from WaitForExit is not checked, so a process still running after the
            ' wait simply continues.
            process1.WaitForExit(60000)

            intRetc = 0


        Catch ex As System.Exception
            intRetc = 1
        End Try

        process1.Dispose()
        Return intRetc

    End Function

    ''' <summary>
    ''' Like Strat_Process_WaitEnd but with a caller-supplied timeout in seconds.
    ''' </summary>
    Public Function Strat_Process_WaitEnd2(ByVal strWExename As String, _
                                      ByVal strWPar As String, _
                                     ByVal intWSize As Integer, _
                                           ByVal intWTimeout As Integer) As Integer

        Dim process1 As New System.Diagnostics.Process
        Dim intRetc As Integer : intRetc = 1

        Try

            ' 外部プロセス起動時に必要
            process1.StartInfo.UseShellExecute = False
            process1.StartInfo.RedirectStandardOutput = False
            process1.StartInfo.FileName = strWExename

            If strWPar.Length <> 0 Then
                ' 起動時の引数を指定する
                process1.StartInfo.Arguments = strWPar
            End If

            'コンソール・ウィンドウを開かない
            process1.StartInfo.CreateNoWindow = True

            ' ウィンドウの表示方法
            If intWSize = 1 Then
                ' ウィンドウを非表示にする
                process1.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            ElseIf intWSize = 2 Then
                'ウィンドウを最小化して表示する
                process1.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
            ElseIf intWSize = 3 Then
                ' ウィンドウを通常表示する
                process1.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            End If

            'アプリケーションを起動する
            process1.Start()

            ' プロセスの終了を待っても良いが
            ' フリーズされても困るので　タイムアウトで抜ける

            process1.WaitForExit(intWTimeout * 1000)

            ' Reached after the wait whether or not the process exited; an intWTimeout above
            ' 2147483 overflows when multiplied by 1000, throws, and returns 1 even though the
            ' process has already started.
            intRetc = 0


        Catch ex As System.Exception
            intRetc = 1
        End Try


        process1.Dispose()
        Return intRetc

    End Function

    ''' <summary>
    ''' Like Strat_Process_WaitEnd2 but also sets the working directory of the started process; an
    ''' empty StrCurDir leaves the current directory in effect.
    ''' </summary>
    Public Function Strat_Process_WaitEnd3(ByVal strWExename As String, _
                                  ByVal strWPar As String, _
                                 ByVal intWSize As Integer, _
                                       ByVal intWTimeout As Integer, _
                                      ByVal StrCurDir As String) As Integer

        Dim process1 As New System.Diagnostics.Process
        Dim intRetc As Integer : intRetc = 1

        Try

            ' 外部プロセス起動時に必要
            process1.StartInfo.UseShellExecute = False
            process1.StartInfo.RedirectStandardOutput = False
            process1.StartInfo.FileName = strWExename

            If strWPar.Length <> 0 Then
                ' 起動時の引数を指定する
                process1.StartInfo.Arguments = strWPar
            End If

            'コンソール・ウィンドウを開かない
            process1.StartInfo.CreateNoWindow = True

            process1.StartInfo.WorkingDirectory = StrCurDir

            ' ウィンドウの表示方法
            If intWSize = 1 Then
                ' ウィンドウを非表示にする
                process1.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            ElseIf intWSize = 2 Then
                'ウィンドウを最小化して表示する
                process1.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
            ElseIf intWSize = 3 Then
                ' ウィンドウを通常表示する
                process1.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            End If

            'アプリケーションを起動する
            process1.Start()

            'プロセスの終了を待っても良いが
            process1.WaitForExit(intWTimeout * 1000)

            intRetc = 0


        Catch ex As System.Exception
            intRetc = 1
        End Try


        process1.Dispose()
        Return intRetc

    End Function

    ''' <summary>
    ''' 暗号化された文字列を復号化する
    ''' </summary>
    ''' <param name="strWData">暗号化された文字列</param>
    ''' <param name="strWKey">暗号化に使用したパスワード</param>
    ''' <returns>復号化された文字列</returns>
    Public Function String_Decrypt(ByVal strWData As String, _
                                   ByVal strWKey As String) As String
        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New DESCryptoServiceProvider()

        'キーをセットする
        '      キーは必ず8バイトでなければならないので、まず全体のバイト数を調べて
        '      余分があれば詰める、足りなければ0を詰めることにする
        Dim bs As Byte() = Encoding.UTF8.GetBytes(strWKey)
        ' Key and IV are both derived from the same UTF-8 key bytes via ResizeBytesArray, so
        ' decryption only works with the key text used to encrypt.
        des.Key = ResizeBytesArray(bs, des.Key.Length)
        '初期化ベクタを設定する
        des.IV = ResizeBytesArray(bs, des.IV.Length)

        '文字列をbyte型配列に変換する
        Dim strEncrypted As Byte() = Convert.FromBase64String(strWData)

        '暗号化された文字列を読み込む MemoryStream
        Dim ms As New System.IO.MemoryStream(strEncrypted)

        '復号化する CryptoStream
        Dim decStream As New CryptoStream(ms, des.CreateDecryptor(), System.Security.Cryptography.CryptoStreamMode.Read)

        '復号化された文字列を読み込む StreamReader
        Dim sr As New System.IO.StreamReader(decStream, System.Text.Encoding.UTF8)
        ' A wrong key usually shows up here as a padding CryptographicException, and invalid
        ' Base64 already threw at FromBase64String; neither is caught in this method.
        Dim strDecrypted As String = sr.ReadToEnd()

        'Close
        sr.Close()
        ' The reader is closed first, then the crypto stream, then the memory stream.
        decStream.Close()
        ms.Close()

        Return strDecrypted
    End Function
    ''' <summary>
    ''' Encrypts UTF-8 text with DES using the provider's default CBC mode and PKCS7 padding and
    ''' returns Base64. Because the IV comes from the key, the same text and key always give the
    ''' same output. A 5-byte input pads to one 8-byte block, giving 12 Base64 characters.
    ''' </summary>
    Public Function String_Encrypt(ByVal strWData As String, _
                                   ByVal strWKey As String) As String
        '文字列をbyte型配列に変換する
        Dim strConvert As Byte()
        strConvert = System.Text.Encoding.UTF8.GetBytes(strWData)

        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()

        'キーをセットする
        Dim bs As Byte() = System.Text.Encoding.UTF8.GetBytes(strWKey)
        '      キーは必ず8バイトでなければならないので、まず全体のバイト数を調べて
        '      余分があれば詰める、足りなければ0を詰めることにする
        des.Key = ResizeBytesArray(bs, des.Key.Length)
        '初期化ベクタを設定する
        des.IV = ResizeBytesArray(bs, des.IV.Length)

        '暗号化された文字列を出力する MemoryStream
        Dim ms As New System.IO.MemoryStream()

        '暗号化する CryptoStream
        Dim encStream As New CryptoStream( _
            ms, des.CreateEncryptor(), System.Security.Cryptography.CryptoStreamMode.Write)

        '書き込む
        encStream.Write(strConvert, 0, strConvert.Length)
        ' FlushFinalBlock writes the padded last block; without it ms.ToArray would miss the final
        ' block and decryption would fail.
        encStream.FlushFinalBlock()

        'byte型配列の取得
        Dim strEncrypt As Byte() = ms.ToArray()

        'close
        encStream.Close()
        ms.Close()

        Return Convert.ToBase64String(strEncrypt)
    End Function

    Public Function Sleep_Time(ByVal intWSecond As Integer) As Integer

        Dim intRtec As Integer : intRtec = 0

        Dim intWork As Integer

        ' Blocks the calling thread for the whole wait with no message pumping, so the window does
        ' not repaint until it ends; more than 2147483 seconds overflows the millisecond value.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        intWork = intWSecond * 1000
        System.Threading.Thread.Sleep(intWork)
        Cursor.Current = System.Windows.Forms.Cursors.Default


        Return intRtec


    End Function

    ''' <summary>
    ''' Sleeps one minute at a time and pumps messages between minutes, so the UI responds only once
    ''' a minute; zero or negative minutes return at once.
    ''' </summary>
    Public Function Sleep_Time_Minute(ByVal intWMinute As Integer) As Integer

        Dim intRtec As Integer : intRtec = 0

        Dim intWork As Integer

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        intWork = 60000
        For intW As Integer = 1 To intWMinute

            System.Threading.Thread.Sleep(intWork)
            Application.DoEvents()

        Next
        Cursor.Current = System.Windows.Forms.Cursors.Default


        Return intRtec


    End Function

    ''' <summary>
    ''' The argument is multiplied by 1000, so it is treated as seconds and waited out in 100 ms
    ''' slices. For 2, intWork is 1999, and the loop runs at 0, 100, … 1900: 20 slices, about 2
    ''' seconds. Zero gives -1 and no slices.
    ''' </summary>
    Public Function Sleep_Time_With_Doevents(ByVal intWmmSecond As Integer) As Integer

        Dim intRtec As Integer : intRtec = 0
        Dim intWork As Integer

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        intWork = (intWmmSecond * 1000) - 1
        For intW As Integer = 0 To intWork Step 100
            System.Threading.Thread.Sleep(100)
            ' DoEvents lets queued clicks and other events run during the wait, so event handlers
            ' can be re-entered before this method returns.
            Application.DoEvents()
        Next

        Cursor.Current = System.Windows.Forms.Cursors.Default


        Return intRtec


    End Function

    '指定サイズの配列を作成し、元の配列が大きい時はビットごとのXOR演算で詰める
    Private Function ResizeBytesArray(ByVal bytes As Byte(), ByVal newSize As Integer) As Byte()
        ' A VB array bound is the upper index, so this creates newSize zero bytes.
        Dim newBytes(newSize - 1) As Byte
        ' Shorter or equal input is copied in and the rest stays zero, e.g. 3 key bytes become
        ' those 3 followed by five zeros.
        If bytes.Length <= newSize Then
            'サイズが同じか大きい時は、大きい分を0で埋める
            Dim i As Integer
            For i = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next
        Else
            '元の配列が大きい時は、ビットごとのXOR演算を行う
            Dim i As Integer
            Dim j As Integer = 0
            ' Longer input is folded by XOR in a cycle, e.g. 10 bytes into 8 gives b0 xor b8, b1
            ' xor b9, then b2 to b7 unchanged.
            For i = 0 To bytes.Length - 1
                newBytes(j) = newBytes(j) Xor bytes(i)
                j += 1
                If j >= newBytes.Length Then
                    j = 0
                End If
            Next i
        End If
        Return newBytes
    End Function

    ''' <summary>
    ''' Shows a save dialog that asks before overwriting an existing file and returns the chosen
    ''' path, or "" on cancel.
    ''' </summary>
    Public Function Save_FileName(ByVal strWFileName As String, _
                                 ByVal strWPath As String, _
                                 ByVal strWFillter As String, _
                                 ByVal strWTitle As String) As String

        Dim strWork As String : strWork = ""

        Dim objFD As New SaveFileDialog()

        ' 初期表示するファイル名
        objFD.FileName = strWFileName
        ' 初期表示するフォルダ
        objFD.InitialDirectory = strWPath
        objFD.Filter = strWFillter
        ' フィルタ　初期表示インデックス
        objFD.FilterIndex = 1

        ' ダイアログタイトル 
        objFD.Title = strWTitle
        ' ダイアログを閉じる前に,カレントディレクトリを元に戻す 
        objFD.RestoreDirectory = True
        ' 上書き警告 
        objFD.OverwritePrompt = True
        ' 存在しないパス名が入力された時の警告を表示する
        objFD.CheckPathExists = True

        If objFD.ShowDialog() = DialogResult.OK Then
            strWork = objFD.FileName
        Else
            strWork = ""
        End If

        Return strWork

    End Function

    ''' <summary>
    ''' Looks up a member by exact, case-sensitive name, first as a property and then as a field, on
    ''' the form's own type only because of DeclaredOnly, so controls declared in a base form are
    ''' not found. VB WithEvents controls are exposed as properties, so the property lookup usually
    ''' finds them.
    ''' </summary>
    Public Function FindControlByFieldName(ByVal frm As System.Windows.Forms.Form, _
                                           ByVal name As String) As Object

        Dim type As System.Type = frm.GetType
        Dim prop As System.Reflection.PropertyInfo = type.GetProperty(name, System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.DeclaredOnly)
        If Not prop Is Nothing Then
            Return prop.GetValue(frm, Nothing)
        Else
            Dim field As System.Reflection.FieldInfo = type.GetField(name, System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.DeclaredOnly)
            If field Is Nothing Then Return Nothing
            Return field.GetValue(frm)
        End If

    End Function

    ''' <summary>
    ''' Restores the window if it is minimized and then asks Windows to bring it to the front;
    ''' Windows can refuse the foreground change for a process that is not in the foreground.
    ''' </summary>
    Public Function WakeupWindow(ByVal hWnd As IntPtr) As Integer

        If IsIconic(hWnd) Then
            'ShowWindowAsync関数は、ShowWindow関数のマルチスレッド版。
            '最小化されているウィンドウや最大化されているウィンドウを元に戻す。
            ShowWindowAsync(hWnd, SW_RESTORE)
        End If
        SetForegroundWindow(hWnd)

    End Function

    End Module
