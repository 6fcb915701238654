''' <summary>
''' 試用・パスワード認証(frmKaniPass)の設定と結果
''' </summary>
Module basKaniPass

    ' 試用日数
    Public intFreeDay As Integer
    ' 製品ID
    Public strProductID1 As String = ""
    Public strProductID2 As String = ""
    ' パスワード方式
    Public intPassHoushiki As Integer
    ' 会員ページ
    Public strMemberHP As String = ""

    ' 認証結果 (-1:終了 0:試用 1:登録済)
    Public intUserComplet As Integer = -1
    Public intDedbugMode As Integer = 0

End Module
