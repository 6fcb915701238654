''文字列操作基本モジュールClass
''' <summary>
''' Byte functions count Shift_JIS bytes, where full-width characters take two. A cut through a
''' two-byte character decodes the leftover byte with the encoding's fallback.
''' </summary>
Module basVBString
    ''バイト単位の文字列左理関数
    Public Function GARROLIO_LeftB(stTarget As String, iByteSize As Integer) As String
        ''変数宣言
        Dim inpByte() As Byte
        ''エンコーディング設定（日本語）
        Dim sjisEnc As System.Text.Encoding = _
         System.Text.Encoding.GetEncoding("Shift_JIS")
        ''byte配列へ変換
        inpByte = sjisEnc.GetBytes(stTarget)
        ''対象文字列を設定バイト返す
        Return sjisEnc.GetString(inpByte, 0, iByteSize)
    End Function

    ''バイト単位の長さを返す
    Public Function GARROLIO_LenB(stTarget As String) As Integer
        ''変数宣言
        Dim inpByte() As Byte
        ''エンコーディング設定（日本語）
        Dim sjisEnc As System.Text.Encoding = _
         System.Text.Encoding.GetEncoding("Shift_JIS")
        ''byte配列へ変換
        inpByte = sjisEnc.GetBytes(stTarget)
        ''対象文字列のバイト単位を返す
        Return inpByte.Length
    End Function

    ''拡張文字を考慮した文字数を返す
    Public Function GARROLIO_Length(stTarget As String) As Integer
        ''拡張文字を考慮した文字列取得クラスを宣言
        Dim istrTarget As New System.Globalization.StringInfo(stTarget)
        ''拡張文字を考慮した文字数を返す
        Return istrTarget.LengthInTextElements()
    End Function

    ''バイト単位の文字列の取得
    Public Function GARROLIO_MidB(stTarget As String, iStart As Integer, _
                              iByteSize As Integer) As String
        ''変数宣言
        Dim inpByte() As Byte
        ''エンコーディング設定（日本語）
        Dim sjisEnc As System.Text.Encoding = _
      System.Text.Encoding.GetEncoding("Shift_JIS")
        ''byte配列へ変換
        inpByte = sjisEnc.GetBytes(stTarget)
        ''対象文字列を設定バイト取得
        Return sjisEnc.GetString(inpByte, iStart - 1, iByteSize)
    End Function


    ''バイト単位の文字列の右から取得
    Public Function GARROLIO_RightB(stTarget As String, iByteSize As Integer) As String

        Dim inpByte() As Byte
        ''エンコーディング設定（日本語）
        Dim sjisEnc As System.Text.Encoding = _
          System.Text.Encoding.GetEncoding("Shift_JIS")
        ''byte配列へ変換
        inpByte = sjisEnc.GetBytes(stTarget)
        ' iByteSize above the byte length gives a negative start and throws. "ABC" with 2 starts
        ' at byte 1 and gives "BC".
        Return sjisEnc.GetString(inpByte, inpByte.Length - iByteSize, iByteSize)

    End Function

End Module
