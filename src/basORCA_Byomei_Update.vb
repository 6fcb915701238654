''' <summary>
''' このプログラム固有のシステム情報
''' </summary>
Module basORCA_Byomei_Update

    'システム情報取得 (このプログラム固有の設定は無いため、何もしません)
    Public Function Get_Sys() As Integer
        Return 0
    End Function

End Module
