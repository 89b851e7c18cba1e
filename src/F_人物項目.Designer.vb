<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_人物項目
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_人物項目))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Text_項目名 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Combo_項目種類 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Text_データ内容 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Combo_IMEモード = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel_入力規則 = New System.Windows.Forms.Panel()
        Me.OP_日付 = New System.Windows.Forms.RadioButton()
        Me.OP_数字のみ少数なし = New System.Windows.Forms.RadioButton()
        Me.OP_英数字 = New System.Windows.Forms.RadioButton()
        Me.OP_規則なし = New System.Windows.Forms.RadioButton()
        Me.OP_数字のみ少数あり = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NumUD_桁数 = New System.Windows.Forms.NumericUpDown()
        Me.Bt_追加 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ToolTip_説明 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel_入力規則.SuspendLayout()
        CType(Me.NumUD_桁数, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "項目名"
        '
        'Text_項目名
        '
        Me.Text_項目名.BackColor = System.Drawing.Color.White
        Me.Text_項目名.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Text_項目名.Location = New System.Drawing.Point(108, 20)
        Me.Text_項目名.Name = "Text_項目名"
        Me.Text_項目名.Size = New System.Drawing.Size(272, 22)
        Me.Text_項目名.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "項目種類"
        '
        'Combo_項目種類
        '
        Me.Combo_項目種類.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_項目種類.FormattingEnabled = True
        Me.Combo_項目種類.Items.AddRange(New Object() {"テキストボックス", "コンボボックス"})
        Me.Combo_項目種類.Location = New System.Drawing.Point(108, 61)
        Me.Combo_項目種類.Name = "Combo_項目種類"
        Me.Combo_項目種類.Size = New System.Drawing.Size(272, 23)
        Me.Combo_項目種類.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "データ内容（※）"
        Me.ToolTip_説明.SetToolTip(Me.Label3, "「,」（半角カンマ）で区切る。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「;」（セミコロン）は入力不可")
        '
        'Text_データ内容
        '
        Me.Text_データ内容.Enabled = False
        Me.Text_データ内容.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Text_データ内容.Location = New System.Drawing.Point(108, 103)
        Me.Text_データ内容.Multiline = True
        Me.Text_データ内容.Name = "Text_データ内容"
        Me.Text_データ内容.Size = New System.Drawing.Size(272, 55)
        Me.Text_データ内容.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 177)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "IMEモード"
        '
        'Combo_IMEモード
        '
        Me.Combo_IMEモード.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_IMEモード.DropDownWidth = 310
        Me.Combo_IMEモード.FormattingEnabled = True
        Me.Combo_IMEモード.Items.AddRange(New Object() {"NoControl（指定なし）", "On（IMEの設定をオンにする）", "Off（IMEの設定をオフにする＝英字入力と同機能）", "Disable（IMEを無効にする。日本語使用不可）", "Hiragana（ひらがな入力モード）", "Katakana（カナ入力モード）", "KatakanaHalf（半角カナ入力モード）", "Alpha（半角ローマ字入力モード）", "AlphaFull（全角ローマ字入力モード）"})
        Me.Combo_IMEモード.Location = New System.Drawing.Point(108, 175)
        Me.Combo_IMEモード.Name = "Combo_IMEモード"
        Me.Combo_IMEモード.Size = New System.Drawing.Size(272, 23)
        Me.Combo_IMEモード.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 217)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 15)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "入力規則"
        '
        'Panel_入力規則
        '
        Me.Panel_入力規則.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_入力規則.Controls.Add(Me.OP_日付)
        Me.Panel_入力規則.Controls.Add(Me.OP_数字のみ少数なし)
        Me.Panel_入力規則.Controls.Add(Me.OP_英数字)
        Me.Panel_入力規則.Controls.Add(Me.OP_規則なし)
        Me.Panel_入力規則.Controls.Add(Me.OP_数字のみ少数あり)
        Me.Panel_入力規則.Location = New System.Drawing.Point(108, 214)
        Me.Panel_入力規則.Name = "Panel_入力規則"
        Me.Panel_入力規則.Size = New System.Drawing.Size(268, 149)
        Me.Panel_入力規則.TabIndex = 4
        '
        'OP_日付
        '
        Me.OP_日付.Location = New System.Drawing.Point(13, 116)
        Me.OP_日付.Name = "OP_日付"
        Me.OP_日付.Size = New System.Drawing.Size(239, 19)
        Me.OP_日付.TabIndex = 4
        Me.OP_日付.TabStop = True
        Me.OP_日付.Text = "日付（m/d形式）"
        Me.OP_日付.UseVisualStyleBackColor = True
        '
        'OP_数字のみ少数なし
        '
        Me.OP_数字のみ少数なし.Location = New System.Drawing.Point(13, 64)
        Me.OP_数字のみ少数なし.Name = "OP_数字のみ少数なし"
        Me.OP_数字のみ少数なし.Size = New System.Drawing.Size(239, 19)
        Me.OP_数字のみ少数なし.TabIndex = 2
        Me.OP_数字のみ少数なし.TabStop = True
        Me.OP_数字のみ少数なし.Text = "数字のみ（小数点なし）"
        Me.OP_数字のみ少数なし.UseVisualStyleBackColor = True
        '
        'OP_英数字
        '
        Me.OP_英数字.Location = New System.Drawing.Point(13, 90)
        Me.OP_英数字.Name = "OP_英数字"
        Me.OP_英数字.Size = New System.Drawing.Size(239, 19)
        Me.OP_英数字.TabIndex = 3
        Me.OP_英数字.TabStop = True
        Me.OP_英数字.Text = "英数字のみ"
        Me.OP_英数字.UseVisualStyleBackColor = True
        '
        'OP_規則なし
        '
        Me.OP_規則なし.Location = New System.Drawing.Point(13, 12)
        Me.OP_規則なし.Name = "OP_規則なし"
        Me.OP_規則なし.Size = New System.Drawing.Size(239, 19)
        Me.OP_規則なし.TabIndex = 0
        Me.OP_規則なし.TabStop = True
        Me.OP_規則なし.Text = "規則なし"
        Me.OP_規則なし.UseVisualStyleBackColor = True
        '
        'OP_数字のみ少数あり
        '
        Me.OP_数字のみ少数あり.Location = New System.Drawing.Point(13, 38)
        Me.OP_数字のみ少数あり.Name = "OP_数字のみ少数あり"
        Me.OP_数字のみ少数あり.Size = New System.Drawing.Size(239, 19)
        Me.OP_数字のみ少数あり.TabIndex = 1
        Me.OP_数字のみ少数あり.TabStop = True
        Me.OP_数字のみ少数あり.Text = "数字のみ（小数点あり）"
        Me.OP_数字のみ少数あり.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 377)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 15)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "桁数（※）"
        Me.ToolTip_説明.SetToolTip(Me.Label6, "設定なし＝０")
        '
        'NumUD_桁数
        '
        Me.NumUD_桁数.Location = New System.Drawing.Point(108, 375)
        Me.NumUD_桁数.Name = "NumUD_桁数"
        Me.NumUD_桁数.Size = New System.Drawing.Size(106, 22)
        Me.NumUD_桁数.TabIndex = 5
        Me.NumUD_桁数.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Bt_追加
        '
        Me.Bt_追加.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bt_追加.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_追加.Location = New System.Drawing.Point(129, 427)
        Me.Bt_追加.Name = "Bt_追加"
        Me.Bt_追加.Size = New System.Drawing.Size(150, 35)
        Me.Bt_追加.TabIndex = 6
        Me.Bt_追加.Text = "追　加"
        Me.Bt_追加.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(-4, 413)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(420, 1)
        Me.Label7.TabIndex = 7
        '
        'F_人物項目
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(408, 470)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Bt_追加)
        Me.Controls.Add(Me.NumUD_桁数)
        Me.Controls.Add(Me.Panel_入力規則)
        Me.Controls.Add(Me.Combo_IMEモード)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Combo_項目種類)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Text_データ内容)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Text_項目名)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_人物項目"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "項目追加"
        Me.Panel_入力規則.ResumeLayout(False)
        CType(Me.NumUD_桁数, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Text_項目名 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Combo_項目種類 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Text_データ内容 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Combo_IMEモード As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel_入力規則 As System.Windows.Forms.Panel
    Friend WithEvents OP_日付 As System.Windows.Forms.RadioButton
    Friend WithEvents OP_数字のみ少数なし As System.Windows.Forms.RadioButton
    Friend WithEvents OP_英数字 As System.Windows.Forms.RadioButton
    Friend WithEvents OP_規則なし As System.Windows.Forms.RadioButton
    Friend WithEvents OP_数字のみ少数あり As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NumUD_桁数 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Bt_追加 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ToolTip_説明 As System.Windows.Forms.ToolTip
End Class
