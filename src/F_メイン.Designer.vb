<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_メイン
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_メイン))
        Me.ToolTip_説明 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Bt_人物編集 = New System.Windows.Forms.Button()
        Me.Bt_条件設定 = New System.Windows.Forms.Button()
        Me.Bt_実行 = New System.Windows.Forms.Button()
        Me.Bt_配分 = New System.Windows.Forms.Button()
        Me.Bt_項目保存 = New System.Windows.Forms.Button()
        Me.Bt_項目展開 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel_項目対象 = New System.Windows.Forms.Panel()
        Me.Text_対象_01 = New System.Windows.Forms.TextBox()
        Me.Text_項目_01 = New System.Windows.Forms.TextBox()
        Me.GB_対象 = New System.Windows.Forms.GroupBox()
        Me.Check_条件 = New System.Windows.Forms.CheckBox()
        Me.OP_選択 = New System.Windows.Forms.RadioButton()
        Me.OP_全員 = New System.Windows.Forms.RadioButton()
        Me.List_対象人物一覧 = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumUD_コントロール数 = New System.Windows.Forms.NumericUpDown()
        Me.Text_URL = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel_項目対象.SuspendLayout()
        Me.GB_対象.SuspendLayout()
        CType(Me.NumUD_コントロール数, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Bt_人物編集
        '
        Me.Bt_人物編集.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bt_人物編集.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_人物編集.Location = New System.Drawing.Point(367, 36)
        Me.Bt_人物編集.Name = "Bt_人物編集"
        Me.Bt_人物編集.Size = New System.Drawing.Size(206, 35)
        Me.Bt_人物編集.TabIndex = 1
        Me.Bt_人物編集.Text = "人 物 編 集"
        Me.ToolTip_説明.SetToolTip(Me.Bt_人物編集, "人物の登録・編集・削除（別画面）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ここで登録した人物一覧が下に" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "表示される（Ctrl" & _
        "+E）")
        Me.Bt_人物編集.UseVisualStyleBackColor = False
        '
        'Bt_条件設定
        '
        Me.Bt_条件設定.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bt_条件設定.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_条件設定.Enabled = False
        Me.Bt_条件設定.Location = New System.Drawing.Point(97, 50)
        Me.Bt_条件設定.Name = "Bt_条件設定"
        Me.Bt_条件設定.Size = New System.Drawing.Size(99, 28)
        Me.Bt_条件設定.TabIndex = 2
        Me.Bt_条件設定.Text = "条件設定"
        Me.ToolTip_説明.SetToolTip(Me.Bt_条件設定, "抜き出す条件を設定（別画面）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ここで設定した条件に合うものだけが" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "下の一覧に表示される")
        Me.Bt_条件設定.UseVisualStyleBackColor = False
        '
        'Bt_実行
        '
        Me.Bt_実行.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bt_実行.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_実行.Location = New System.Drawing.Point(470, 375)
        Me.Bt_実行.Name = "Bt_実行"
        Me.Bt_実行.Size = New System.Drawing.Size(103, 35)
        Me.Bt_実行.TabIndex = 5
        Me.Bt_実行.Text = "実　行"
        Me.ToolTip_説明.SetToolTip(Me.Bt_実行, "設定項目分人物を対応表示" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（Ctrl+R）")
        Me.Bt_実行.UseVisualStyleBackColor = False
        '
        'Bt_配分
        '
        Me.Bt_配分.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Bt_配分.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_配分.Location = New System.Drawing.Point(367, 375)
        Me.Bt_配分.Name = "Bt_配分"
        Me.Bt_配分.Size = New System.Drawing.Size(103, 35)
        Me.Bt_配分.TabIndex = 4
        Me.Bt_配分.Text = "配　分"
        Me.ToolTip_説明.SetToolTip(Me.Bt_配分, "人物登録の項目でコンボボックスになっている" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "項目データで配分値を設定する（別画面）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "例）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "項目＝性別　→　男：2人、女" & _
        ":2人" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "項目＝所属　→　所属1：1人、所属2：3人" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（Ctrl+H）")
        Me.Bt_配分.UseVisualStyleBackColor = False
        '
        'Bt_項目保存
        '
        Me.Bt_項目保存.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Bt_項目保存.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_項目保存.Enabled = False
        Me.Bt_項目保存.Location = New System.Drawing.Point(12, 359)
        Me.Bt_項目保存.Name = "Bt_項目保存"
        Me.Bt_項目保存.Size = New System.Drawing.Size(163, 37)
        Me.Bt_項目保存.TabIndex = 6
        Me.Bt_項目保存.Text = "現在の項目を保存"
        Me.ToolTip_説明.SetToolTip(Me.Bt_項目保存, "現在の入力項目を履歴として保存" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（Ctrl+S）")
        Me.Bt_項目保存.UseVisualStyleBackColor = False
        '
        'Bt_項目展開
        '
        Me.Bt_項目展開.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Bt_項目展開.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_項目展開.Location = New System.Drawing.Point(180, 359)
        Me.Bt_項目展開.Name = "Bt_項目展開"
        Me.Bt_項目展開.Size = New System.Drawing.Size(163, 37)
        Me.Bt_項目展開.TabIndex = 7
        Me.Bt_項目展開.Text = "過去の項目を展開"
        Me.ToolTip_説明.SetToolTip(Me.Bt_項目展開, "過去の入力履歴を展開" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（Ctrl+D）")
        Me.Bt_項目展開.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(63, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "項目"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(210, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "対象者"
        '
        'Panel_項目対象
        '
        Me.Panel_項目対象.AutoScroll = True
        Me.Panel_項目対象.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_項目対象.Controls.Add(Me.Text_対象_01)
        Me.Panel_項目対象.Controls.Add(Me.Text_項目_01)
        Me.Panel_項目対象.Location = New System.Drawing.Point(12, 36)
        Me.Panel_項目対象.Name = "Panel_項目対象"
        Me.Panel_項目対象.Size = New System.Drawing.Size(331, 317)
        Me.Panel_項目対象.TabIndex = 0
        '
        'Text_対象_01
        '
        Me.Text_対象_01.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Text_対象_01.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Text_対象_01.Location = New System.Drawing.Point(162, 6)
        Me.Text_対象_01.Name = "Text_対象_01"
        Me.Text_対象_01.ReadOnly = True
        Me.Text_対象_01.Size = New System.Drawing.Size(150, 22)
        Me.Text_対象_01.TabIndex = 1
        Me.Text_対象_01.TabStop = False
        '
        'Text_項目_01
        '
        Me.Text_項目_01.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Text_項目_01.Location = New System.Drawing.Point(7, 6)
        Me.Text_項目_01.Name = "Text_項目_01"
        Me.Text_項目_01.Size = New System.Drawing.Size(150, 22)
        Me.Text_項目_01.TabIndex = 0
        '
        'GB_対象
        '
        Me.GB_対象.Controls.Add(Me.Check_条件)
        Me.GB_対象.Controls.Add(Me.OP_選択)
        Me.GB_対象.Controls.Add(Me.Bt_条件設定)
        Me.GB_対象.Controls.Add(Me.OP_全員)
        Me.GB_対象.Location = New System.Drawing.Point(367, 77)
        Me.GB_対象.Name = "GB_対象"
        Me.GB_対象.Size = New System.Drawing.Size(206, 89)
        Me.GB_対象.TabIndex = 2
        Me.GB_対象.TabStop = False
        '
        'Check_条件
        '
        Me.Check_条件.AutoSize = True
        Me.Check_条件.Location = New System.Drawing.Point(117, 23)
        Me.Check_条件.Name = "Check_条件"
        Me.Check_条件.Size = New System.Drawing.Size(56, 19)
        Me.Check_条件.TabIndex = 3
        Me.Check_条件.Text = "条件"
        Me.Check_条件.UseVisualStyleBackColor = True
        Me.Check_条件.Visible = False
        '
        'OP_選択
        '
        Me.OP_選択.AutoSize = True
        Me.OP_選択.Location = New System.Drawing.Point(20, 55)
        Me.OP_選択.Name = "OP_選択"
        Me.OP_選択.Size = New System.Drawing.Size(55, 19)
        Me.OP_選択.TabIndex = 1
        Me.OP_選択.Text = "選択"
        Me.OP_選択.UseVisualStyleBackColor = True
        '
        'OP_全員
        '
        Me.OP_全員.AutoSize = True
        Me.OP_全員.Checked = True
        Me.OP_全員.Location = New System.Drawing.Point(20, 21)
        Me.OP_全員.Name = "OP_全員"
        Me.OP_全員.Size = New System.Drawing.Size(55, 19)
        Me.OP_全員.TabIndex = 0
        Me.OP_全員.TabStop = True
        Me.OP_全員.Text = "全員"
        Me.OP_全員.UseVisualStyleBackColor = True
        '
        'List_対象人物一覧
        '
        Me.List_対象人物一覧.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.List_対象人物一覧.FormattingEnabled = True
        Me.List_対象人物一覧.HorizontalScrollbar = True
        Me.List_対象人物一覧.ItemHeight = 15
        Me.List_対象人物一覧.Location = New System.Drawing.Point(367, 216)
        Me.List_対象人物一覧.Name = "List_対象人物一覧"
        Me.List_対象人物一覧.Size = New System.Drawing.Size(206, 139)
        Me.List_対象人物一覧.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(364, 188)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "対象人物一覧"
        '
        'NumUD_コントロール数
        '
        Me.NumUD_コントロール数.Location = New System.Drawing.Point(4, 6)
        Me.NumUD_コントロール数.Name = "NumUD_コントロール数"
        Me.NumUD_コントロール数.Size = New System.Drawing.Size(42, 22)
        Me.NumUD_コントロール数.TabIndex = 5
        Me.NumUD_コントロール数.Value = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumUD_コントロール数.Visible = False
        '
        'Text_URL
        '
        Me.Text_URL.BackColor = System.Drawing.SystemColors.Control
        Me.Text_URL.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Text_URL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Text_URL.Location = New System.Drawing.Point(0, 424)
        Me.Text_URL.Name = "Text_URL"
        Me.Text_URL.ReadOnly = True
        Me.Text_URL.Size = New System.Drawing.Size(599, 19)
        Me.Text_URL.TabIndex = 6
        Me.Text_URL.Text = "http://author-blog.example/ 　　（C) 2016 山田 太郎"
        Me.Text_URL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(498, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'F_メイン
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(599, 443)
        Me.Controls.Add(Me.Bt_項目展開)
        Me.Controls.Add(Me.Bt_項目保存)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Text_URL)
        Me.Controls.Add(Me.NumUD_コントロール数)
        Me.Controls.Add(Me.List_対象人物一覧)
        Me.Controls.Add(Me.GB_対象)
        Me.Controls.Add(Me.Bt_配分)
        Me.Controls.Add(Me.Bt_実行)
        Me.Controls.Add(Me.Bt_人物編集)
        Me.Controls.Add(Me.Panel_項目対象)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "F_メイン"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "あみだソフト　阿弥助"
        Me.Panel_項目対象.ResumeLayout(False)
        Me.Panel_項目対象.PerformLayout()
        Me.GB_対象.ResumeLayout(False)
        Me.GB_対象.PerformLayout()
        CType(Me.NumUD_コントロール数, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip_説明 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel_項目対象 As System.Windows.Forms.Panel
    Friend WithEvents Text_対象_01 As System.Windows.Forms.TextBox
    Friend WithEvents Text_項目_01 As System.Windows.Forms.TextBox
    Friend WithEvents Bt_人物編集 As System.Windows.Forms.Button
    Friend WithEvents GB_対象 As System.Windows.Forms.GroupBox
    Friend WithEvents OP_選択 As System.Windows.Forms.RadioButton
    Friend WithEvents Bt_条件設定 As System.Windows.Forms.Button
    Friend WithEvents OP_全員 As System.Windows.Forms.RadioButton
    Friend WithEvents List_対象人物一覧 As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Bt_実行 As System.Windows.Forms.Button
    Friend WithEvents NumUD_コントロール数 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Text_URL As System.Windows.Forms.TextBox
    Friend WithEvents Bt_配分 As System.Windows.Forms.Button
    Friend WithEvents Check_条件 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Bt_項目保存 As System.Windows.Forms.Button
    Friend WithEvents Bt_項目展開 As System.Windows.Forms.Button

End Class
