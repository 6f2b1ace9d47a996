<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 歴シ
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(歴シ))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_year = New System.Windows.Forms.TextBox()
        Me.TextBox_month = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_man = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button_owari = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_hiki = New System.Windows.Forms.TextBox()
        Me.CheckBox_hyouji = New System.Windows.Forms.CheckBox()
        Me.Button_kaishi = New System.Windows.Forms.Button()
        Me.Button_kami = New System.Windows.Forms.Button()
        Me.Button_kamiend = New System.Windows.Forms.Button()
        Me.TextBox_kami_no = New System.Windows.Forms.TextBox()
        Me.TextBox_kami_n0 = New System.Windows.Forms.TextBox()
        Me.TextBox_kami_n = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox_sento = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox_kei1 = New System.Windows.Forms.TextBox()
        Me.TextBox_kei2 = New System.Windows.Forms.TextBox()
        Me.CheckBox_bmp = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox_k1 = New System.Windows.Forms.TextBox()
        Me.TextBox_k2 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox_k3 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox_k4 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox_k5 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox_k6 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox_k7 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox_k8 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(11, 2)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(800, 600)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(913, 193)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "年"
        '
        'TextBox_year
        '
        Me.TextBox_year.Location = New System.Drawing.Point(824, 190)
        Me.TextBox_year.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_year.Name = "TextBox_year"
        Me.TextBox_year.ReadOnly = True
        Me.TextBox_year.Size = New System.Drawing.Size(85, 19)
        Me.TextBox_year.TabIndex = 2
        '
        'TextBox_month
        '
        Me.TextBox_month.Location = New System.Drawing.Point(824, 213)
        Me.TextBox_month.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_month.Name = "TextBox_month"
        Me.TextBox_month.ReadOnly = True
        Me.TextBox_month.Size = New System.Drawing.Size(85, 19)
        Me.TextBox_month.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(913, 216)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "月"
        '
        'TextBox_man
        '
        Me.TextBox_man.Location = New System.Drawing.Point(824, 238)
        Me.TextBox_man.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_man.Name = "TextBox_man"
        Me.TextBox_man.ReadOnly = True
        Me.TextBox_man.Size = New System.Drawing.Size(85, 19)
        Me.TextBox_man.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(913, 241)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "国"
        '
        'Button_owari
        '
        Me.Button_owari.Enabled = False
        Me.Button_owari.Location = New System.Drawing.Point(824, 261)
        Me.Button_owari.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Button_owari.Name = "Button_owari"
        Me.Button_owari.Size = New System.Drawing.Size(106, 25)
        Me.Button_owari.TabIndex = 7
        Me.Button_owari.Text = "終了"
        Me.Button_owari.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(821, 4)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "引分率"
        '
        'TextBox_hiki
        '
        Me.TextBox_hiki.Location = New System.Drawing.Point(878, 2)
        Me.TextBox_hiki.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_hiki.Name = "TextBox_hiki"
        Me.TextBox_hiki.Size = New System.Drawing.Size(51, 19)
        Me.TextBox_hiki.TabIndex = 9
        Me.TextBox_hiki.Text = "10"
        '
        'CheckBox_hyouji
        '
        Me.CheckBox_hyouji.AutoSize = True
        Me.CheckBox_hyouji.Checked = True
        Me.CheckBox_hyouji.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_hyouji.Location = New System.Drawing.Point(823, 114)
        Me.CheckBox_hyouji.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.CheckBox_hyouji.Name = "CheckBox_hyouji"
        Me.CheckBox_hyouji.Size = New System.Drawing.Size(69, 16)
        Me.CheckBox_hyouji.TabIndex = 11
        Me.CheckBox_hyouji.Text = "表示のみ"
        Me.CheckBox_hyouji.UseVisualStyleBackColor = True
        '
        'Button_kaishi
        '
        Me.Button_kaishi.Enabled = False
        Me.Button_kaishi.Location = New System.Drawing.Point(824, 161)
        Me.Button_kaishi.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Button_kaishi.Name = "Button_kaishi"
        Me.Button_kaishi.Size = New System.Drawing.Size(106, 25)
        Me.Button_kaishi.TabIndex = 12
        Me.Button_kaishi.Text = "開始"
        Me.Button_kaishi.UseVisualStyleBackColor = True
        '
        'Button_kami
        '
        Me.Button_kami.Location = New System.Drawing.Point(824, 300)
        Me.Button_kami.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Button_kami.Name = "Button_kami"
        Me.Button_kami.Size = New System.Drawing.Size(106, 25)
        Me.Button_kami.TabIndex = 13
        Me.Button_kami.Text = "調整"
        Me.Button_kami.UseVisualStyleBackColor = True
        '
        'Button_kamiend
        '
        Me.Button_kamiend.Enabled = False
        Me.Button_kamiend.Location = New System.Drawing.Point(823, 398)
        Me.Button_kamiend.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Button_kamiend.Name = "Button_kamiend"
        Me.Button_kamiend.Size = New System.Drawing.Size(106, 25)
        Me.Button_kamiend.TabIndex = 14
        Me.Button_kamiend.Text = "調整終了"
        Me.Button_kamiend.UseVisualStyleBackColor = True
        '
        'TextBox_kami_no
        '
        Me.TextBox_kami_no.Location = New System.Drawing.Point(856, 329)
        Me.TextBox_kami_no.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_kami_no.Name = "TextBox_kami_no"
        Me.TextBox_kami_no.ReadOnly = True
        Me.TextBox_kami_no.Size = New System.Drawing.Size(75, 19)
        Me.TextBox_kami_no.TabIndex = 15
        Me.TextBox_kami_no.Text = "未設定"
        '
        'TextBox_kami_n0
        '
        Me.TextBox_kami_n0.Location = New System.Drawing.Point(856, 352)
        Me.TextBox_kami_n0.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_kami_n0.Name = "TextBox_kami_n0"
        Me.TextBox_kami_n0.ReadOnly = True
        Me.TextBox_kami_n0.Size = New System.Drawing.Size(75, 19)
        Me.TextBox_kami_n0.TabIndex = 16
        Me.TextBox_kami_n0.Text = "未設定"
        '
        'TextBox_kami_n
        '
        Me.TextBox_kami_n.Location = New System.Drawing.Point(856, 375)
        Me.TextBox_kami_n.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_kami_n.Name = "TextBox_kami_n"
        Me.TextBox_kami_n.ReadOnly = True
        Me.TextBox_kami_n.Size = New System.Drawing.Size(75, 19)
        Me.TextBox_kami_n.TabIndex = 17
        Me.TextBox_kami_n.Text = "未設定"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(821, 32)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "戦闘回数"
        '
        'TextBox_sento
        '
        Me.TextBox_sento.Location = New System.Drawing.Point(878, 30)
        Me.TextBox_sento.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_sento.Name = "TextBox_sento"
        Me.TextBox_sento.Size = New System.Drawing.Size(51, 19)
        Me.TextBox_sento.TabIndex = 19
        Me.TextBox_sento.Text = "100"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(823, 332)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "番号"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(823, 355)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "最初"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(823, 378)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "現在"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(822, 60)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 12)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "係数1"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(822, 88)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 12)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "係数2"
        '
        'TextBox_kei1
        '
        Me.TextBox_kei1.Location = New System.Drawing.Point(878, 58)
        Me.TextBox_kei1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_kei1.Name = "TextBox_kei1"
        Me.TextBox_kei1.Size = New System.Drawing.Size(51, 19)
        Me.TextBox_kei1.TabIndex = 25
        Me.TextBox_kei1.Text = "100"
        '
        'TextBox_kei2
        '
        Me.TextBox_kei2.Location = New System.Drawing.Point(877, 86)
        Me.TextBox_kei2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_kei2.Name = "TextBox_kei2"
        Me.TextBox_kei2.Size = New System.Drawing.Size(51, 19)
        Me.TextBox_kei2.TabIndex = 26
        Me.TextBox_kei2.Text = "100"
        '
        'CheckBox_bmp
        '
        Me.CheckBox_bmp.AutoSize = True
        Me.CheckBox_bmp.Location = New System.Drawing.Point(823, 132)
        Me.CheckBox_bmp.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.CheckBox_bmp.Name = "CheckBox_bmp"
        Me.CheckBox_bmp.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox_bmp.TabIndex = 27
        Me.CheckBox_bmp.Text = "BMP形式"
        Me.CheckBox_bmp.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(823, 443)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(23, 12)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "国1"
        '
        'TextBox_k1
        '
        Me.TextBox_k1.Location = New System.Drawing.Point(850, 440)
        Me.TextBox_k1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_k1.Name = "TextBox_k1"
        Me.TextBox_k1.ReadOnly = True
        Me.TextBox_k1.Size = New System.Drawing.Size(80, 19)
        Me.TextBox_k1.TabIndex = 29
        '
        'TextBox_k2
        '
        Me.TextBox_k2.Location = New System.Drawing.Point(850, 461)
        Me.TextBox_k2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_k2.Name = "TextBox_k2"
        Me.TextBox_k2.ReadOnly = True
        Me.TextBox_k2.Size = New System.Drawing.Size(80, 19)
        Me.TextBox_k2.TabIndex = 31
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(823, 464)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(23, 12)
        Me.Label12.TabIndex = 30
        Me.Label12.Text = "国2"
        '
        'TextBox_k3
        '
        Me.TextBox_k3.Location = New System.Drawing.Point(850, 482)
        Me.TextBox_k3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_k3.Name = "TextBox_k3"
        Me.TextBox_k3.ReadOnly = True
        Me.TextBox_k3.Size = New System.Drawing.Size(80, 19)
        Me.TextBox_k3.TabIndex = 33
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(823, 484)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(23, 12)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "国3"
        '
        'TextBox_k4
        '
        Me.TextBox_k4.Location = New System.Drawing.Point(850, 503)
        Me.TextBox_k4.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_k4.Name = "TextBox_k4"
        Me.TextBox_k4.ReadOnly = True
        Me.TextBox_k4.Size = New System.Drawing.Size(80, 19)
        Me.TextBox_k4.TabIndex = 35
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(823, 505)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(23, 12)
        Me.Label14.TabIndex = 34
        Me.Label14.Text = "国4"
        '
        'TextBox_k5
        '
        Me.TextBox_k5.Location = New System.Drawing.Point(850, 524)
        Me.TextBox_k5.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_k5.Name = "TextBox_k5"
        Me.TextBox_k5.ReadOnly = True
        Me.TextBox_k5.Size = New System.Drawing.Size(80, 19)
        Me.TextBox_k5.TabIndex = 37
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(823, 526)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(23, 12)
        Me.Label15.TabIndex = 36
        Me.Label15.Text = "国5"
        '
        'TextBox_k6
        '
        Me.TextBox_k6.Location = New System.Drawing.Point(850, 544)
        Me.TextBox_k6.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_k6.Name = "TextBox_k6"
        Me.TextBox_k6.ReadOnly = True
        Me.TextBox_k6.Size = New System.Drawing.Size(80, 19)
        Me.TextBox_k6.TabIndex = 39
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(823, 547)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(23, 12)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "国6"
        '
        'TextBox_k7
        '
        Me.TextBox_k7.Location = New System.Drawing.Point(850, 565)
        Me.TextBox_k7.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_k7.Name = "TextBox_k7"
        Me.TextBox_k7.ReadOnly = True
        Me.TextBox_k7.Size = New System.Drawing.Size(80, 19)
        Me.TextBox_k7.TabIndex = 41
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(823, 568)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(23, 12)
        Me.Label17.TabIndex = 40
        Me.Label17.Text = "国7"
        '
        'TextBox_k8
        '
        Me.TextBox_k8.Location = New System.Drawing.Point(850, 586)
        Me.TextBox_k8.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.TextBox_k8.Name = "TextBox_k8"
        Me.TextBox_k8.ReadOnly = True
        Me.TextBox_k8.Size = New System.Drawing.Size(80, 19)
        Me.TextBox_k8.TabIndex = 43
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(823, 588)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(23, 12)
        Me.Label18.TabIndex = 42
        Me.Label18.Text = "国8"
        '
        '歴シ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(944, 613)
        Me.Controls.Add(Me.TextBox_k8)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.TextBox_k7)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.TextBox_k6)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TextBox_k5)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextBox_k4)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TextBox_k3)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TextBox_k2)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TextBox_k1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.CheckBox_bmp)
        Me.Controls.Add(Me.TextBox_kei2)
        Me.Controls.Add(Me.TextBox_kei1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox_sento)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox_kami_n)
        Me.Controls.Add(Me.TextBox_kami_n0)
        Me.Controls.Add(Me.TextBox_kami_no)
        Me.Controls.Add(Me.Button_kamiend)
        Me.Controls.Add(Me.Button_kami)
        Me.Controls.Add(Me.Button_kaishi)
        Me.Controls.Add(Me.CheckBox_hyouji)
        Me.Controls.Add(Me.TextBox_hiki)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button_owari)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox_man)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox_month)
        Me.Controls.Add(Me.TextBox_year)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Name = "歴シ"
        Me.Text = "歴シ"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_year As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_month As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_man As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button_owari As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox_hiki As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_hyouji As System.Windows.Forms.CheckBox
    Friend WithEvents Button_kaishi As System.Windows.Forms.Button
    Friend WithEvents Button_kami As System.Windows.Forms.Button
    Friend WithEvents Button_kamiend As System.Windows.Forms.Button
    Friend WithEvents TextBox_kami_no As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_kami_n0 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_kami_n As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox_sento As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox_kei1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_kei2 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_bmp As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox_k1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_k2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox_k3 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox_k4 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox_k5 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox_k6 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox_k7 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox_k8 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label

End Class
