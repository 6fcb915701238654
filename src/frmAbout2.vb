''' <summary>
''' バージョン情報。表示する値はアセンブリ情報(.vbproj)から取ります。
''' </summary>
Public Class frmAbout2

    Private Sub frmAbout2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With New ApplicationServices.AssemblyInfo(Reflection.Assembly.GetExecutingAssembly)
            Me.Text = .Title & " のバージョン情報"
            Me.LabelProductName.Text = .Title
            Me.LabelVersion.Text = "バージョン " & .Version.ToString
            Me.LabelCopyright.Text = .Copyright
            Me.LabelCompanyName.Text = .CompanyName
        End With
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
