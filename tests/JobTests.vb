Imports System.IO
Imports System.Net.Sockets
Imports MimeKit
Imports Xunit

' 各処理をフォームのコントロール経由で確認する
Public Class JobTests
    ''' <summary>
    ''' Each test builds and shows its own Main_form, so the controls start from their startup
    ''' state. The caller must close the form itself, except in Quit, where the owari click does the
    ''' closing.
    ''' </summary>
    Private Function Open_form() As Main_form
        Dim f As New Main_form()
        f.Show()
        Return f
    End Function

    'クリップボードに文字を置いてから準備ボタンを押す
    Private Sub Prepare(ByVal button As Button, ByVal text As String)
        ' The prepare buttons take their input from the clipboard, so the text has to be placed
        ' there before the click. The tests then read the written file back through the path shown
        ' in TextBox_01 or TextBox_02.
        Clipboard.SetText(text)
        button.PerformClick()
    End Sub

    <Fact>
    Public Sub Start_and_load_lists()
        '起動（My.Application → Main_form）してすぐ落ちないこと
        Dim psi As New ProcessStartInfo("mono", "hsystem.exe") With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        Using program As Process = Process.Start(psi)
            ' WaitForExit returns True only if the program ended within 3000 ms, so the assertion
            ' requires it still to be running. A running process is killed so that it does not
            ' outlive the test.
            Dim stopped As Boolean = program.WaitForExit(3000)
            If Not stopped Then program.Kill()
            Assert.False(stopped)
        End Using

        Dim f As Main_form = Open_form()
        ' Besides the job list loaded at startup, the test checks the default addresses and server
        ' settings. No prepare or send button may be usable until a job is chosen.
        Assert.Equal({"【001】顧客データ登録", "【002】顧客データ照合"}, f.ComboBox1.Items.Cast(Of String)())
        Assert.Equal("irai@example.com", f.uke.Text)
        Assert.Equal("user@example.com", f.dasu.Text)
        Assert.Equal({"localhost", "", ""}, {f.Mserver, f.Sender_ac, f.Sender_pass})
        Assert.False(f.Button_01.Enabled Or f.Button_02.Enabled Or f.sendmail.Enabled)
        Assert.True(f.owari.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub Choose_a_job()
        Dim f As Main_form = Open_form()
        ' Job 0 is prepared first, so that switching to index 1 can show the earlier preparation
        ' being cleared.
        f.ComboBox1.SelectedIndex = 0
        Prepare(f.Button_01, "a")
        f.ComboBox1.SelectedIndex = 1
        Assert.Equal("顧客データ照合", f.ken.Text)
        Assert.Equal("処理対象　添付資料　パラメータ（照合日）", f.TextBox1.Text)
        Assert.True(f.Button_01.Enabled And f.Button_02.Enabled)
        Assert.Equal("処理対象準備", f.Button_01.Text)
        Assert.Equal("添付資料準備", f.Button_02.Text)
        Assert.False(f.paraBox.ReadOnly)
        '選び直すと前の準備は消える
        Assert.Equal("", f.TextBox_01.Text)
        Assert.False(f.sendmail.Enabled)

        f.ComboBox1.SelectedIndex = 0
        ' Switching back to the single-file job disables the second button and makes the parameter
        ' box read-only again.
        Assert.Equal("登録データ", f.TextBox1.Text)
        Assert.Equal("登録データ準備", f.Button_01.Text)
        Assert.False(f.Button_02.Enabled)
        Assert.True(f.paraBox.ReadOnly)
        f.Close()
    End Sub

    <Fact>
    Public Sub Target_file_from_clipboard()
        Dim f As Main_form = Open_form()
        f.ComboBox1.SelectedIndex = 0
        Prepare(f.Button_01, "対象の行1" & vbLf & "行2")
        Assert.Equal("対象の行1" & vbLf & "行2", File.ReadAllText(f.TextBox_01.Text))
        Assert.True(f.sendmail.Enabled)

        ' With an empty clipboard, the prepare click clears the path and disables sending instead
        ' of keeping the previous file.
        Clipboard.Clear()
        f.Button_01.PerformClick()
        Assert.Equal("", f.TextBox_01.Text)
        Assert.False(f.sendmail.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub Second_file_from_clipboard()
        Dim f As Main_form = Open_form()
        f.ComboBox1.SelectedIndex = 1
        Prepare(f.Button_02, "添付の内容")
        Assert.Equal("添付の内容", File.ReadAllText(f.TextBox_02.Text))
        f.Close()
    End Sub

    <Fact>
    Public Sub Check_inputs_and_build_body()
        Dim f As Main_form = Open_form()
        f.ComboBox1.SelectedIndex = 1
        Prepare(f.Button_01, "a")
        Prepare(f.Button_02, "b")
        ' For job 1, two prepared files are not enough: sending stays disabled and the body stays
        ' empty until the parameter is filled in.
        Assert.False(f.sendmail.Enabled)
        Assert.Equal("", f.Honbun.Text)

        f.paraBox.Text = "20261216"
        ' The body holds one line per item, in this order: the first file name, the second file
        ' name, then the parameter.
        Assert.Equal({Path.GetFileName(f.TextBox_01.Text), Path.GetFileName(f.TextBox_02.Text), "20261216"}, f.Honbun.Lines)
        Assert.True(f.sendmail.Enabled)

        '2つ目のファイルが欠けると送信できない
        Clipboard.Clear()
        f.Button_02.PerformClick()
        Assert.False(f.sendmail.Enabled)
        Assert.Equal("", f.Honbun.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Send_the_request()
        'SMTPサーバー（Debian の aiosmtpd）は受け取ったメールを標準出力に書く
        Dim psi As New ProcessStartInfo("/usr/bin/python3", "-u -m aiosmtpd -n -l localhost:25") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim server As Process = Process.Start(psi)
        Try
            ' Sending only starts once the server accepts connections on port 25.
            Wait_for_port(25)
            Dim f As Main_form = Open_form()
            'ファイル1つの処理
            f.ComboBox1.SelectedIndex = 0
            Prepare(f.Button_01, "登録の内容")
            Dim name_1 As String = Path.GetFileName(f.TextBox_01.Text)
            Send(f)

            'ファイル2つとパラメータの処理
            f.ComboBox1.SelectedIndex = 1
            Prepare(f.Button_01, "対象の内容")
            Prepare(f.Button_02, "添付の内容")
            f.paraBox.Text = "20261216"
            Dim names As String() = {Path.GetFileName(f.TextBox_01.Text), Path.GetFileName(f.TextBox_02.Text)}
            Dim body As String = f.Honbun.Text
            Send(f)
            f.Close()
            ' The server is killed before ReadToEnd, because reading waits for the end of the
            ' stream and the stream ends only when the process exits.
            server.Kill()

            ' The marker precedes each received mail, so two sends give three pieces: the text
            ' before the first marker plus one per mail. Skip(1) drops the leading piece.
            Dim printed As String() = server.StandardOutput.ReadToEnd().Split({"---------- MESSAGE FOLLOWS ----------"}, StringSplitOptions.None)
            Assert.Equal(3, printed.Length)
            Dim mails As MimeMessage() = printed.Skip(1).Select(Function(m) MimeMessage.Load(New MemoryStream(System.Text.Encoding.UTF8.GetBytes(m.TrimStart())))).ToArray()
            Assert.Equal({"登録の内容"}, Attached(mails(0)).Values)
            Assert.Equal({name_1}, Attached(mails(0)).Keys)

            Dim mail As MimeMessage = mails(1)
            Assert.Equal("user@example.com", mail.From.Mailboxes.Single().Address)
            Assert.Equal("irai@example.com", mail.To.Mailboxes.Single().Address)
            Assert.Equal("顧客データ照合", mail.Subject)
            ' The received text body may begin with U+FEFF, so it is stripped before comparing
            ' with the body box.
            Assert.Equal(body, mail.TextBody.TrimStart(ChrW(&HFEFF)))
            Assert.Equal(names, Attached(mail).Keys)
            Assert.Equal({"対象の内容", "添付の内容"}, Attached(mail).Values)
        Finally
            ' This runs in Finally so the server is stopped even when an assertion fails before
            ' the kill above.
            If Not server.HasExited Then server.Kill()
        End Try
    End Sub

    '送信して「送信終了」のメッセージボックスを閉じる
    Private Sub Send(ByVal f As Main_form)
        Dim closed As Integer = 0
        ' The WinForms Timer ticks on the UI thread while the blocking click runs its own message
        ' loop. Every 200 ms it closes each open form other than f, and the count must come to
        ' exactly one box.
        Dim closer As New Timer() With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(other) other IsNot f).ToList()
                                        box.Close()
                                        closed += 1
                                    Next
                                End Sub
        closer.Start()
        f.sendmail.PerformClick()
        closer.Stop()
        Assert.Equal(1, closed)
    End Sub

    '添付ファイルの名前と中身
    Private Function Attached(ByVal mail As MimeMessage) As Dictionary(Of String, String)
        ' Keys are attachment file names and values are their contents read as text. ToDictionary
        ' throws if two attachments share a name.
        Return mail.Attachments.Cast(Of MimePart)().ToDictionary(Function(a) a.FileName, Function(a) New StreamReader(a.Content.Open()).ReadToEnd())
    End Function

    Private Sub Wait_for_port(ByVal port As Integer)
        ' 50 tries with a 100 ms pause each wait about 5 seconds. After the last try the method
        ' returns without failing, so an unreachable server shows up later, at sending.
        For i As Integer = 1 To 50
            Try
                Using client As New TcpClient("localhost", port)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub Quit()
        Dim f As Main_form = Open_form()
        f.owari.PerformClick()
        ' Closing a shown, non-modal form disposes it, so IsDisposed confirms that owari closed
        ' the form.
        Assert.True(f.IsDisposed)
    End Sub
End Class
