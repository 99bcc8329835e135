' Builds and sends an email whose attachments are text files saved from the clipboard, driven by a
' tab-separated job list. On load, the form fills the combo box from joblist.txt, skipping its
' first line, and reads the addresses, server and account from a settings file. Picking a job sets
' File_num and Para_num, which decide which preparation buttons and parameter box are active. Each
' preparation button writes the clipboard to a temp file and puts its path in a text box. Every
' change to those boxes reruns auto_hantei, which uses is_sendok to decide whether to build the
' body and enable sending.
Option Compare Text

Imports System.Net.Mail
Imports System.IO
Imports System.Text


Public Class Main_form
    Public Mserver As String = Nothing
    Public Sender_ac As String = Nothing
    Public Sender_pass As String = Nothing
    ''' <summary>
    ''' Holds every line of joblist.txt, including the header at index 0, so Comand_no can index it
    ''' directly.
    ''' </summary>
    Public Joblist_lines() As String

    ''' <summary>
    ''' ComboBox index plus one, so it points at the matching Joblist_lines entry past the header.
    ''' </summary>
    Public Comand_no As Integer
    Public Comand_name As String = Nothing
    Public File_num As Integer
    Public Para_num As Integer
    ''' <summary>
    ''' Mail body built by auto_hantei and read by sendmail_Click.
    ''' </summary>
    Public Nakami As String = Nothing

    Private Sub sendmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sendmail.Click
        Dim client As SmtpClient = New SmtpClient(Mserver)

        ' Credentials and the timeout are set only when the settings file gives an account;
        ' otherwise the server is used without authentication.
        If "" <> Sender_ac Then
            client.Credentials = New System.Net.NetworkCredential(Sender_ac, Sender_pass)
            client.Timeout = 100000
        End If

        Dim message As MailMessage = New System.Net.Mail.MailMessage(dasu.Text, uke.Text, ken.Text, Nakami)
        ' The first attachment is always present, because sending is enabled only when TextBox_01
        ' is filled.
        message.Attachments.Add(New System.Net.Mail.Attachment(TextBox_01.Text))
        message.BodyEncoding = System.Text.Encoding.Default '文字コードの設定
        message.Headers.Item("Content-Transfer-Encoding") = "7bit"

        Dim File_name As String = Path.GetFileName(TextBox_01.Text) 'ファイル名のみ取得
        message.Attachments(0).Name = File_name
        message.Attachments(0).NameEncoding = System.Text.Encoding.Default 'ファイル名の文字コードの指定

        ' The second attachment is added only for jobs needing two files; is_sendok has already
        ' required TextBox_02 in that case.
        If 1 < File_num Then   '添付ファイルが2つの場合
            Dim File_name2 As String = Path.GetFileName(TextBox_02.Text) 'ファイル名のみ取得
            With message
                .Attachments.Add(New System.Net.Mail.Attachment(TextBox_02.Text))
                .Attachments(1).Name = File_name2
                .Attachments(1).NameEncoding = System.Text.Encoding.Default 'ファイル名の文字コードの指定
            End With
        End If

        ' Finally disposes both objects even if Send throws; the exception then propagates and the
        ' completion message is skipped.
        Try
            client.Send(message) 'サーバーにメール送信
        Finally
            message.Dispose() 'すべてのリソースを解放する
            client.Dispose()
        End Try
        MessageBox.Show("送信終了")

    End Sub

    Private Sub Main_form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Current_dir As String = Application.StartupPath 'このプロジェクトの場所
        Dim Joblist_file As String = Current_dir & "\joblist.txt" 'コマンドリストの場所
        Dim Setting_file As String = Current_dir & "\h_system_setting.txt" '設定ファイルの場所
        Dim MAX_ As Integer
        Joblist_lines = File.ReadAllLines(Joblist_file, Encoding.Default) 'すべて読み込み
        ' UBound gives the last index, so the loop from 1 covers every line after the header.
        MAX_ = UBound(Joblist_lines)

        For I_ As Integer = 1 To MAX_ '0行目をスキップ
            ' Each line needs at least two tab-separated columns, e.g. "A01<tab>Backup" shows as
            ' 【A01】Backup; shorter lines throw.
            Dim strColumn() As String = Split(Joblist_lines(I_), vbTab)
            Dim Combo_disp As String = "【" + strColumn(0) + "】" + strColumn(1)
            ComboBox1.Items.Add(Combo_disp)
        Next

        Dim setting_lines() As String = File.ReadAllLines(Setting_file, Encoding.Default)
        ' Line order: recipient, sender, server, account, password; a file with fewer than five
        ' lines throws.
        uke.Text = setting_lines(0)
        dasu.Text = setting_lines(1)
        Mserver = setting_lines(2)
        Sender_ac = setting_lines(3)
        Sender_pass = setting_lines(4)

        '各コントロールの情報をクリア
        Box_cls()
    End Sub
    Private Sub Box_cls()
        Button_01.Enabled = False
        Button_02.Enabled = False
        sendmail.Enabled = False

        paraBox.Text = ""
        paraBox.ReadOnly = True

        ken.Text = ""
        Honbun.Text = ""
        TextBox1.Text = ""

        TextBox_01.Text = ""
        TextBox_02.Text = ""

        My.Application.DoEvents()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        'コマンド選択
        Dim selectline As String = Nothing
        Dim Combox_info() As String
        Dim Shori_info() As String

        ' SelectedIndex is -1 when nothing is selected, giving 0, so this pumps messages until a
        ' real item is chosen.
        Do
            My.Application.DoEvents()
            Comand_no = ComboBox1.SelectedIndex + 1
        Loop Until 1 <= Comand_no

        '現在活性の各コントロールクリア
        Box_cls()

        ' The first combo item (index 0) maps to Comand_no 1, the first job line after the header.
        selectline = Joblist_lines(Comand_no)
        Combox_info = selectline.Split(vbTab)
        Comand_name = Combox_info(1)
        ' Column 2 is split on full-width spaces; the first two parts label the buttons.
        Shori_info = Combox_info(2).Split("　")

        ' Columns 3 and 4 are converted implicitly to Integer; non-numeric text throws.
        File_num = Combox_info(3) '必要ファイル数

        Para_num = Combox_info(4) '必要パラメータ数
        If 0 <> Para_num Then
            ' When parameters are needed, column 5 describes them and is appended to the
            ' description shown.
            Combox_info(2) &= "　パラメータ（" & Combox_info(5) & "）"
        End If
        TextBox1.Text = Combox_info(2)

        Button_01.Enabled = True
        Button_01.Text = Shori_info(0) & "準備"
        If 1 < File_num Then
            Button_02.Enabled = True
            Button_02.Text = Shori_info(1) & "準備"
        Else
            Button_02.Enabled = False
        End If

        If 0 < Para_num Then
            paraBox.ReadOnly = False
        Else
            paraBox.ReadOnly = True
        End If

        ken.Text = Comand_name

    End Sub

    ''' <summary>
    ''' Returns True only when a job is chosen, the first file is set, the second is set if File_num
    ''' &gt; 1, and a parameter is given if Para_num &gt; 0; when no parameter is needed it also
    ''' clears paraBox.
    ''' </summary>
    Function is_sendok() As Boolean
        Dim ok_1 As Boolean = False
        Dim ok_2 As Boolean = False
        Dim ok_3 As Boolean = False
        Dim ok_para As Boolean = False
        Dim is_ok As Boolean

        If 1 <= Comand_no Then
            ok_1 = True
        Else
            Return False
        End If

        If "" <> TextBox_01.Text Then
            ok_2 = True
        End If

        If 1 < File_num Then
            If "" <> TextBox_02.Text Then
                ok_3 = True
            Else
                Return False
            End If
        Else
            ok_3 = True
        End If

        If 0 < Para_num Then
            If "" <> paraBox.Text Then
                ok_para = True
            Else
                Return False
            End If
        Else
            ok_para = True
            paraBox.Text = ""
        End If

        is_ok = False
        If ok_1 And ok_2 And ok_3 And ok_para Then
            is_ok = True
        Else
            is_ok = False
        End If

        Return is_ok
    End Function

    Private Sub auto_hantei()
        'パーツが入力されているかチェック
        Dim kanou As Boolean = is_sendok()

        If kanou Then
            ' Three elements, indexes 0 to 2.
            Dim nakami_(2) As String
            nakami_(0) = My.Computer.FileSystem.GetName(TextBox_01.Text)

            If "" = TextBox_02.Text Then
                nakami_(1) = ""
            Else
                nakami_(1) = My.Computer.FileSystem.GetName(TextBox_02.Text)
            End If
            nakami_(2) = paraBox.Text

            ' Body is one line each for first file name, second file name (empty if none) and
            ' parameter, e.g. "a.txt", "", "X".
            Nakami = Join(nakami_, Environment.NewLine)
            Honbun.Text = Nakami
            sendmail.Enabled = True
        Else
            Honbun.Text = ""
            sendmail.Enabled = False
        End If
    End Sub

    Private Sub TextBox_01_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_01.TextChanged
        auto_hantei()
    End Sub

    Private Sub TextBox_02_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_02.TextChanged
        auto_hantei()
    End Sub

    Private Sub paraBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles paraBox.TextChanged
        auto_hantei()
    End Sub

    Private Sub Button_01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_01.Click
        Dim base_kz As String = Environment.GetEnvironmentVariable("tmp") 'tmpファイル
        Dim Rand_fname As String
        ' GetRandomFileName returns a name with one dot, e.g. "ab12cd34.efg", which becomes
        ' "ab12cd34efg.txt".
        Rand_fname = Replace(System.IO.Path.GetRandomFileName, ".", "") + ".txt"
        Dim file_path As String = base_kz + "\" + Rand_fname
        ' Setting the path fires TextChanged before the file is written; if the clipboard has no
        ' text the box is cleared again, rerunning auto_hantei and disabling sending.
        TextBox_01.Text = file_path
        If Clipboard.ContainsText() Then
            System.IO.File.WriteAllText(file_path, Clipboard.GetText(), System.Text.Encoding.Default)
        Else
            TextBox_01.Text = ""
        End If
        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same as Button_01_Click but fills the second file box.
    ''' </summary>
    Private Sub Button_02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_02.Click
        Dim base_kz As String = Environment.GetEnvironmentVariable("tmp") 'tmpファイル
        Dim Rand_fname As String
        Rand_fname = Replace(System.IO.Path.GetRandomFileName, ".", "") + ".txt"
        Dim file_path As String = base_kz + "\" + Rand_fname
        TextBox_02.Text = file_path
        If Clipboard.ContainsText() Then
            System.IO.File.WriteAllText(file_path, Clipboard.GetText(), System.Text.Encoding.Default)
        Else
            TextBox_02.Text = ""
        End If
        My.Application.DoEvents()
    End Sub

    Private Sub owari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles owari.Click
        Application.Exit()
    End Sub
End Class
