' Stand-in for the maker's password check, which is not to be had here.
' It refuses every password: no key is made and nothing passes the trial gate.
''' <summary>
''' パスワード確認 (代用品: すべてのパスワードを認めません)
''' </summary>
Module basKaniPassCheck

    Public Function Check_Password(ByVal strProductID1 As String, ByVal strProductID2 As String, ByVal intPassHoushiki As Integer, ByVal strPassword As String) As Boolean
        Return False
    End Function

End Module
