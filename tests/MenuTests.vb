''' <summary>
''' Help → バージョン情報, バージョンアップ確認, オンラインマニュアル; 終了 and File → 終了.
''' </summary>
Public Class MenuTests

    <Fact>
    Public Sub About_shows_the_title_version_copyright_and_company()
        Dim strShown As String = ""
        Using objAnswer As New ModalAnswer(Function(frmOpen)
                                               Dim frmAbout = TryCast(frmOpen, frmAbout2)
                                               If frmAbout Is Nothing Then Return False
                                               With frmAbout
                                                   ' Joining with | lets one assertion check all four
                                                   ' labels that frmAbout2_Load fills.
                                                   strShown = String.Join("|", .LabelProductName.Text, .LabelVersion.Text, .LabelCopyright.Text, .LabelCompanyName.Text)
                                                   .OKButton.PerformClick()
                                               End With
                                               Return True
                                           End Function),
              frmWork = Start_Main()
            frmWork.mnuHelpAbout.PerformClick()

            Assert.Equal("ORCA 傷病名転帰一括更新|バージョン 1.0.0.0|Copyright © Garrolio|Garrolio", strShown)
        End Using
    End Sub

    ' The update page, answered once on 127.0.0.1 as the program's proxy; Nothing: no server
    Private Shared Function Serve_Page(ByVal strPage As String) As Integer
        ' Port 0 lets the system choose a free port, which is then read back from LocalEndpoint.
        Dim objListener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        objListener.Start()
        Dim intPort = DirectCast(objListener.LocalEndpoint, Net.IPEndPoint).Port
        ' With no page the listener stops at once, so the returned port refuses connections and
        ' the download fails.
        If strPage Is Nothing Then
            objListener.Stop()
            Return intPort
        End If
        ' Serves one client in the background, reading request lines up to the blank line that
        ' ends the headers, then sending a minimal HTTP/1.0 response and stopping.
        Threading.Tasks.Task.Run(Sub()
                                     Using objClient = objListener.AcceptTcpClient(), objStream = objClient.GetStream()
                                         Dim objReader As New IO.StreamReader(objStream)
                                         ' ReadLine gives Nothing at the end of the stream, which
                                         ' VB compares as equal to "", so the loop also ends if
                                         ' the client hangs up.
                                         Do While objReader.ReadLine() <> ""
                                         Loop
                                         Dim bytBody = Text.Encoding.UTF8.GetBytes(strPage)
                                         ' Content-Length counts UTF-8 bytes, not characters,
                                         ' because the page holds Japanese text.
                                         Dim bytHead = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Type: text/html" & vbCrLf & "Content-Length: " & bytBody.Length & vbCrLf & vbCrLf)
                                         objStream.Write(bytHead, 0, bytHead.Length)
                                         objStream.Write(bytBody, 0, bytBody.Length)
                                     End Using
                                     objListener.Stop()
                                 End Sub)
        Return intPort
    End Function

    <Theory>
    <InlineData("<p>Ver 1.0.1 (1.0.0 からの更新)</p>", "新しいバージョン(1.0.1)があります。")>
    <InlineData("<p>Ver 1.0.0</p>", "最新のバージョン(1.0.0.0)です。")>
    <InlineData("<p>準備中</p>", "バージョン情報を取得できませんでした。")>
    <InlineData(Nothing, "バージョンアップ確認ができませんでした。")>
    Public Sub Update_check_compares_the_pages_newest_version_with_the_program(ByVal strPage As String, ByVal strMessage As String)
        Dim objProxy = Net.WebRequest.DefaultWebProxy
        Using objAnswer As New ModalAnswer(Function(frmOpen)
                                               If frmOpen.Text <> "バージョンアップ確認" Then Return False
                                               ' No declines the offer to open the download page in
                                               ' the newer-version case.
                                               frmOpen.DialogResult = DialogResult.No
                                               Return True
                                           End Function),
              frmWork = Start_Main()
            ' WebClient uses the default proxy, so its request for the update page reaches the
            ' local server.
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", Serve_Page(strPage))
            frmWork.mnuHelpVerUp.PerformClick()
            ' The original proxy is restored so later tests do not use the local server.
            Net.WebRequest.DefaultWebProxy = objProxy

            ' The last message seen is its title, a space and its text; StartsWith ignores what
            ' follows, such as version lines or exception text.
            Assert.StartsWith("バージョンアップ確認 " & strMessage, objAnswer.lstSeen.Last)
        End Using
    End Sub

    <Fact>
    Public Sub Online_manual_is_enabled_and_handed_to_the_desktop_opener()
        ' A temporary folder holds a fake xdg-open that writes its arguments to a file, and the
        ' folder goes first on PATH.
        Dim strBin = IO.Path.Combine(IO.Path.GetTempPath, "orca-test-bin")
        Dim strPath = Environment.GetEnvironmentVariable("PATH")
        IO.Directory.CreateDirectory(strBin)
        IO.File.Delete(strBin & "/opened")
        IO.File.WriteAllText(strBin & "/xdg-open", "#!/bin/sh" & vbLf & "echo ""$@"" > " & strBin & "/opened" & vbLf)
        ' The script is made executable so it can run when found on PATH.
        Process.Start("chmod", "+x " & strBin & "/xdg-open").WaitForExit()
        Using objAnswer As New ModalAnswer, frmWork = Start_Main()
            Assert.True(frmWork.mnuHelpManual.Enabled)
            Environment.SetEnvironmentVariable("PATH", strBin & ":" & strPath)
            frmWork.mnuHelpManual.PerformClick()
            Environment.SetEnvironmentVariable("PATH", strPath)

            ' The opener may run in the background, so the test polls up to 50 times at 100 ms,
            ' five seconds in all.
            For i As Integer = 1 To 50
                If IO.File.Exists(strBin & "/opened") Then Exit For
                Threading.Thread.Sleep(100)
            Next
            ' The manual handed over is manual.pdf in the program folder.
            Assert.Equal(basNetKyoutuu.Get_AppPath2 & "/manual.pdf", IO.File.ReadAllText(strBin & "/opened").Trim)
        End Using
    End Sub

    <Fact>
    Public Sub End_and_File_End_close_the_main_window()
        Using objAnswer As New ModalAnswer
            ' Start_Main is called again because 終了 disposes the first window.
            Dim frmWork = Start_Main()
            frmWork.cmdEnd.PerformClick()
            Assert.True(frmWork.IsDisposed)
            frmWork = Start_Main()
            frmWork.mnuFileEnd.PerformClick()
            Assert.True(frmWork.IsDisposed)
        End Using
    End Sub

End Class
