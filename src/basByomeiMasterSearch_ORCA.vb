''' <summary>
''' 病名マスター検索画面(frmByomeiMasterSearch_ORCA)の受け渡し用
''' </summary>
Module basByomeiMasterSearch_ORCA

    ' 決定した病名を書き込む、呼出し元画面のテキストボックス
    Public objNowByomei As TextBox

End Module
