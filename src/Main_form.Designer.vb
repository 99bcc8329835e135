<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_form
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main_form))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.paraBox = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Honbun = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ken = New System.Windows.Forms.TextBox()
        Me.uke = New System.Windows.Forms.TextBox()
        Me.dasu = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.sendmail = New System.Windows.Forms.Button()
        Me.owari = New System.Windows.Forms.Button()
        Me.Button_01 = New System.Windows.Forms.Button()
        Me.Button_02 = New System.Windows.Forms.Button()
        Me.TextBox_01 = New System.Windows.Forms.TextBox()
        Me.TextBox_02 = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "コマンド選択"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(12, 24)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(236, 20)
        Me.ComboBox1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(253, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "必要な情報"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(255, 24)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(339, 19)
        Me.TextBox1.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(81, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "パラメータ"
        '
        'paraBox
        '
        Me.paraBox.Location = New System.Drawing.Point(150, 102)
        Me.paraBox.Name = "paraBox"
        Me.paraBox.ReadOnly = True
        Me.paraBox.Size = New System.Drawing.Size(122, 19)
        Me.paraBox.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Honbun)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.ken)
        Me.GroupBox1.Controls.Add(Me.uke)
        Me.GroupBox1.Controls.Add(Me.dasu)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 127)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(584, 196)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "送信情報"
        '
        'Honbun
        '
        Me.Honbun.Location = New System.Drawing.Point(58, 124)
        Me.Honbun.Multiline = True
        Me.Honbun.Name = "Honbun"
        Me.Honbun.ReadOnly = True
        Me.Honbun.Size = New System.Drawing.Size(509, 54)
        Me.Honbun.TabIndex = 18
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 127)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "本文"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "宛先"
        '
        'ken
        '
        Me.ken.Location = New System.Drawing.Point(58, 89)
        Me.ken.Name = "ken"
        Me.ken.ReadOnly = True
        Me.ken.Size = New System.Drawing.Size(509, 19)
        Me.ken.TabIndex = 16
        '
        'uke
        '
        Me.uke.Location = New System.Drawing.Point(58, 19)
        Me.uke.Name = "uke"
        Me.uke.ReadOnly = True
        Me.uke.Size = New System.Drawing.Size(509, 19)
        Me.uke.TabIndex = 15
        '
        'dasu
        '
        Me.dasu.Location = New System.Drawing.Point(57, 52)
        Me.dasu.Name = "dasu"
        Me.dasu.ReadOnly = True
        Me.dasu.Size = New System.Drawing.Size(509, 19)
        Me.dasu.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(11, 92)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "件名"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "差出人"
        '
        'sendmail
        '
        Me.sendmail.Location = New System.Drawing.Point(278, 99)
        Me.sendmail.Name = "sendmail"
        Me.sendmail.Size = New System.Drawing.Size(155, 24)
        Me.sendmail.TabIndex = 13
        Me.sendmail.Text = "処理内容送信"
        Me.sendmail.UseVisualStyleBackColor = True
        '
        'owari
        '
        Me.owari.Location = New System.Drawing.Point(439, 99)
        Me.owari.Name = "owari"
        Me.owari.Size = New System.Drawing.Size(155, 24)
        Me.owari.TabIndex = 14
        Me.owari.Text = "終了"
        Me.owari.UseVisualStyleBackColor = True
        '
        'Button_01
        '
        Me.Button_01.AutoSize = True
        Me.Button_01.Location = New System.Drawing.Point(9, 48)
        Me.Button_01.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_01.Name = "Button_01"
        Me.Button_01.Size = New System.Drawing.Size(121, 22)
        Me.Button_01.TabIndex = 16
        Me.Button_01.Text = "処理対象準備"
        Me.Button_01.UseVisualStyleBackColor = True
        '
        'Button_02
        '
        Me.Button_02.AutoSize = True
        Me.Button_02.Enabled = False
        Me.Button_02.Location = New System.Drawing.Point(9, 73)
        Me.Button_02.Margin = New System.Windows.Forms.Padding(2)
        Me.Button_02.Name = "Button_02"
        Me.Button_02.Size = New System.Drawing.Size(121, 22)
        Me.Button_02.TabIndex = 17
        Me.Button_02.Text = "添付資料準備"
        Me.Button_02.UseVisualStyleBackColor = True
        '
        'TextBox_01
        '
        Me.TextBox_01.Location = New System.Drawing.Point(150, 50)
        Me.TextBox_01.Name = "TextBox_01"
        Me.TextBox_01.ReadOnly = True
        Me.TextBox_01.Size = New System.Drawing.Size(444, 19)
        Me.TextBox_01.TabIndex = 18
        '
        'TextBox_02
        '
        Me.TextBox_02.Location = New System.Drawing.Point(150, 74)
        Me.TextBox_02.Name = "TextBox_02"
        Me.TextBox_02.ReadOnly = True
        Me.TextBox_02.Size = New System.Drawing.Size(444, 19)
        Me.TextBox_02.TabIndex = 19
        '
        'Main_form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 332)
        Me.Controls.Add(Me.TextBox_02)
        Me.Controls.Add(Me.TextBox_01)
        Me.Controls.Add(Me.Button_02)
        Me.Controls.Add(Me.Button_01)
        Me.Controls.Add(Me.owari)
        Me.Controls.Add(Me.sendmail)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.paraBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Main_form"
        Me.Text = "h_system(100720)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents paraBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ken As System.Windows.Forms.TextBox
    Friend WithEvents uke As System.Windows.Forms.TextBox
    Friend WithEvents dasu As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents sendmail As System.Windows.Forms.Button
    Friend WithEvents owari As System.Windows.Forms.Button
    Friend WithEvents Honbun As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button_01 As System.Windows.Forms.Button
    Friend WithEvents Button_02 As System.Windows.Forms.Button
    Friend WithEvents TextBox_01 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_02 As System.Windows.Forms.TextBox

End Class
