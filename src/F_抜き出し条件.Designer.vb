<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_抜き出し条件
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_抜き出し条件))
        Me.ToolTip_説明 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Bt_削除 = New System.Windows.Forms.Button()
        Me.Bt_追加 = New System.Windows.Forms.Button()
        Me.Bt_決定 = New System.Windows.Forms.Button()
        Me.Bt_設定 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GB_条件つなぎ = New System.Windows.Forms.GroupBox()
        Me.OP_OR = New System.Windows.Forms.RadioButton()
        Me.OP_And = New System.Windows.Forms.RadioButton()
        Me.List_項目一覧 = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.List_条件項目一覧 = New System.Windows.Forms.ListBox()
        Me.Combo_条件範囲 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Text_条件 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CList_条件 = New System.Windows.Forms.CheckedListBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GB_条件つなぎ.SuspendLayout()
        Me.SuspendLayout()
        '
        'Bt_削除
        '
        Me.Bt_削除.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_削除.Enabled = False
        Me.Bt_削除.Image = CType(resources.GetObject("Bt_削除.Image"), System.Drawing.Image)
        Me.Bt_削除.Location = New System.Drawing.Point(242, 178)
        Me.Bt_削除.Name = "Bt_削除"
        Me.Bt_削除.Size = New System.Drawing.Size(32, 32)
        Me.Bt_削除.TabIndex = 2
        Me.ToolTip_説明.SetToolTip(Me.Bt_削除, "選択項目を削除（Ctrl+←）")
        Me.Bt_削除.UseVisualStyleBackColor = True
        '
        'Bt_追加
        '
        Me.Bt_追加.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_追加.Enabled = False
        Me.Bt_追加.Image = CType(resources.GetObject("Bt_追加.Image"), System.Drawing.Image)
        Me.Bt_追加.Location = New System.Drawing.Point(242, 88)
        Me.Bt_追加.Name = "Bt_追加"
        Me.Bt_追加.Size = New System.Drawing.Size(32, 32)
        Me.Bt_追加.TabIndex = 1
        Me.ToolTip_説明.SetToolTip(Me.Bt_追加, "選択項目を追加（Ctrl+→）")
        Me.Bt_追加.UseVisualStyleBackColor = True
        '
        'Bt_決定
        '
        Me.Bt_決定.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bt_決定.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_決定.Location = New System.Drawing.Point(634, 404)
        Me.Bt_決定.Name = "Bt_決定"
        Me.Bt_決定.Size = New System.Drawing.Size(120, 38)
        Me.Bt_決定.TabIndex = 9
        Me.Bt_決定.Text = "条件決定"
        Me.ToolTip_説明.SetToolTip(Me.Bt_決定, "条件設定を終了して抜き出しを行う" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（Ctrl+R）")
        Me.Bt_決定.UseVisualStyleBackColor = False
        '
        'Bt_設定
        '
        Me.Bt_設定.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Bt_設定.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_設定.Location = New System.Drawing.Point(660, 298)
        Me.Bt_設定.Name = "Bt_設定"
        Me.Bt_設定.Size = New System.Drawing.Size(94, 27)
        Me.Bt_設定.TabIndex = 7
        Me.Bt_設定.Text = "設定"
        Me.ToolTip_説明.SetToolTip(Me.Bt_設定, "該当項目の条件を決定する（Ctrl＋S）")
        Me.Bt_設定.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(12, 334)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(488, 51)
        Me.TextBox1.TabIndex = 11
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = "※「日本語で始まる」「英語で終わる」 →　この文にカーソルを当ててください" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　　　　　　　　　" & _
    "　　　　　　　　　　（漢字条件＝[亜-黑]）"
        Me.ToolTip_説明.SetToolTip(Me.TextBox1, "１．条件範囲を適するものに変更（一致する、一致しないは不可）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "２．条件に以下のようなものを入力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　ひらがな　＝　[あ-" & _
    "ん]（あ～んまで。「お」までなら[あ-お]）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　カタカナ　＝　[ア-ン]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　漢字　　　＝　[亜-黑]（漢字はこの範囲で含まれるはず）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　ローマ字　＝　[A(a)-Z" & _
    "(z)]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　数字　　　＝　[0-9]")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 386)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(374, 21)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "※あいまい検索　→　この文にカーソルを当ててください"
        Me.ToolTip_説明.SetToolTip(Me.Label8, "?（半角疑問符）　＝　任意の一文字" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*（半角アスタリスク）　＝　ゼロ文字以上の文字列" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "#（半角シャープ）　＝　任意の一桁（0～9）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[文字列]　＝　文字列に" & _
    "含まれる任意の一文字" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[!文字列]　＝　文字列に含まれない任意の一文字")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 304)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(444, 21)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "※条件が「以内」「以外」の場合は「－」（半角ハイフン）でつなぐ"
        Me.ToolTip_説明.SetToolTip(Me.Label7, "「1～99以内」→「1-99」" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(524, 93)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(199, 15)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "※テキストでの数値条件について"
        Me.ToolTip_説明.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'GB_条件つなぎ
        '
        Me.GB_条件つなぎ.Controls.Add(Me.OP_OR)
        Me.GB_条件つなぎ.Controls.Add(Me.OP_And)
        Me.GB_条件つなぎ.Location = New System.Drawing.Point(519, 336)
        Me.GB_条件つなぎ.Name = "GB_条件つなぎ"
        Me.GB_条件つなぎ.Size = New System.Drawing.Size(234, 53)
        Me.GB_条件つなぎ.TabIndex = 8
        Me.GB_条件つなぎ.TabStop = False
        Me.GB_条件つなぎ.Text = "条件間のつなぎ"
        Me.ToolTip_説明.SetToolTip(Me.GB_条件つなぎ, "対象＝各項目間の条件（項目1＝○○ And 項目2＝△△、など）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「And」＝○○かつ△△" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「Or」＝○○もしくは△△")
        '
        'OP_OR
        '
        Me.OP_OR.Location = New System.Drawing.Point(135, 21)
        Me.OP_OR.Name = "OP_OR"
        Me.OP_OR.Size = New System.Drawing.Size(74, 26)
        Me.OP_OR.TabIndex = 1
        Me.OP_OR.TabStop = True
        Me.OP_OR.Text = "Or"
        Me.OP_OR.UseVisualStyleBackColor = True
        '
        'OP_And
        '
        Me.OP_And.Checked = True
        Me.OP_And.Location = New System.Drawing.Point(30, 21)
        Me.OP_And.Name = "OP_And"
        Me.OP_And.Size = New System.Drawing.Size(74, 26)
        Me.OP_And.TabIndex = 0
        Me.OP_And.TabStop = True
        Me.OP_And.Text = "And"
        Me.OP_And.UseVisualStyleBackColor = True
        '
        'List_項目一覧
        '
        Me.List_項目一覧.FormattingEnabled = True
        Me.List_項目一覧.ItemHeight = 15
        Me.List_項目一覧.Location = New System.Drawing.Point(15, 30)
        Me.List_項目一覧.Name = "List_項目一覧"
        Me.List_項目一覧.Size = New System.Drawing.Size(206, 259)
        Me.List_項目一覧.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "項目一覧"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(292, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "条件項目一覧"
        '
        'List_条件項目一覧
        '
        Me.List_条件項目一覧.FormattingEnabled = True
        Me.List_条件項目一覧.ItemHeight = 15
        Me.List_条件項目一覧.Location = New System.Drawing.Point(294, 30)
        Me.List_条件項目一覧.Name = "List_条件項目一覧"
        Me.List_条件項目一覧.Size = New System.Drawing.Size(206, 259)
        Me.List_条件項目一覧.TabIndex = 3
        '
        'Combo_条件範囲
        '
        Me.Combo_条件範囲.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_条件範囲.Enabled = False
        Me.Combo_条件範囲.FormattingEnabled = True
        Me.Combo_条件範囲.Items.AddRange(New Object() {"に一致する", "に一致しない", "で始まる", "で始まらない", "で終わる", "で終わらない", "を含む", "を含まない", "より上", "以上", "と等しい", "と等しくない", "以下", "より下", "以内", "以外"})
        Me.Combo_条件範囲.Location = New System.Drawing.Point(601, 26)
        Me.Combo_条件範囲.Name = "Combo_条件範囲"
        Me.Combo_条件範囲.Size = New System.Drawing.Size(153, 23)
        Me.Combo_条件範囲.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(516, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "条件範囲"
        '
        'Text_条件
        '
        Me.Text_条件.Enabled = False
        Me.Text_条件.Location = New System.Drawing.Point(520, 112)
        Me.Text_条件.Name = "Text_条件"
        Me.Text_条件.Size = New System.Drawing.Size(234, 22)
        Me.Text_条件.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(524, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(245, 15)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "※複数条件は「；」で区切る（ORつなぎ）"
        '
        'CList_条件
        '
        Me.CList_条件.CheckOnClick = True
        Me.CList_条件.FormattingEnabled = True
        Me.CList_条件.HorizontalScrollbar = True
        Me.CList_条件.Location = New System.Drawing.Point(520, 165)
        Me.CList_条件.Name = "CList_条件"
        Me.CList_条件.Size = New System.Drawing.Size(234, 123)
        Me.CList_条件.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(524, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(182, 15)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "※条件に含めたい値にチェック"
        '
        'F_抜き出し条件
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(772, 454)
        Me.Controls.Add(Me.GB_条件つなぎ)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.CList_条件)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Bt_設定)
        Me.Controls.Add(Me.Bt_決定)
        Me.Controls.Add(Me.Text_条件)
        Me.Controls.Add(Me.Combo_条件範囲)
        Me.Controls.Add(Me.Bt_削除)
        Me.Controls.Add(Me.Bt_追加)
        Me.Controls.Add(Me.List_条件項目一覧)
        Me.Controls.Add(Me.List_項目一覧)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_抜き出し条件"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "抜き出し条件"
        Me.GB_条件つなぎ.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip_説明 As System.Windows.Forms.ToolTip
    Friend WithEvents List_項目一覧 As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Bt_削除 As System.Windows.Forms.Button
    Friend WithEvents Bt_追加 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents List_条件項目一覧 As System.Windows.Forms.ListBox
    Friend WithEvents Combo_条件範囲 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Text_条件 As System.Windows.Forms.TextBox
    Friend WithEvents Bt_決定 As System.Windows.Forms.Button
    Friend WithEvents Bt_設定 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CList_条件 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GB_条件つなぎ As System.Windows.Forms.GroupBox
    Friend WithEvents OP_OR As System.Windows.Forms.RadioButton
    Friend WithEvents OP_And As System.Windows.Forms.RadioButton
End Class
