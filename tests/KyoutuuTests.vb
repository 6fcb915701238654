''' <summary>
''' The date and JSON helpers of basNetKyoutuu.
''' </summary>
Public Class KyoutuuTests

    <Fact>
    Public Sub Date_helpers_give_the_month_and_day_and_refuse_what_they_cannot_read()
        ' Mode 1 gives the era date down to the day and mode 0 stops at the month, both with a
        ' two-digit year: 令和07.
        Assert.Equal("令和07年3月15日", basNetKyoutuu.FormatJPCalendar(New Date(2025, 3, 15), 1))
        Assert.Equal("令和07年3月", basNetKyoutuu.FormatJPCalendar(New Date(2025, 3, 15), 0))
        Assert.Equal("20250315", basNetKyoutuu.Convert_Data_in_String("2025/03/15 10:00", 0))
        ' An eight-digit string without separators is expected to be refused in mode 1 and to give
        ' an empty string.
        Assert.Equal("", basNetKyoutuu.Convert_Data_in_String("20250315", 1))
        Assert.True(basNetKyoutuu.Is_Date_Wareki("令和07年03/15", 1))
        Assert.False(basNetKyoutuu.Is_Date_Wareki("令和0X年03/15", 1))
    End Sub

    <Fact>
    Public Sub JSON_value_is_read_for_the_last_key_too()
        Dim strJSON = "{""ver"":""1.0.1"",""date"":""20250315""}"
        ' The value comes back with its quotes, and the last key, followed by } instead of a
        ' comma, is read the same way.
        Assert.Equal("""1.0.1""", basNetKyoutuu.Get_JSON_DotKeyValue(strJSON, "ver"))
        Assert.Equal("""20250315""", basNetKyoutuu.Get_JSON_DotKeyValue(strJSON, "date"))
    End Sub

End Class
