<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_配分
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_配分))
        Me.ToolTip_説明 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Bt_追加 = New System.Windows.Forms.Button()
        Me.Bt_設定完了 = New System.Windows.Forms.Button()
        Me.Bt_解除 = New System.Windows.Forms.Button()
        Me.Bt_配分展開 = New System.Windows.Forms.Button()
        Me.Bt_配分保存 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Combo_項目 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel_項目対象 = New System.Windows.Forms.Panel()
        Me.Text_項目_01 = New System.Windows.Forms.TextBox()
        Me.Text_人数_01 = New System.Windows.Forms.TextBox()
        Me.Lab_人_01 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.List_項目データ一覧 = New System.Windows.Forms.ListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Lab_結果項目 = New System.Windows.Forms.Label()
        Me.Lab_コントロール数 = New System.Windows.Forms.Label()
        Me.Combo_項目データ一覧 = New System.Windows.Forms.ComboBox()
        Me.Check_上書き = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel_項目対象.SuspendLayout()
        Me.SuspendLayout()
        '
        'Bt_追加
        '
        Me.Bt_追加.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bt_追加.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_追加.Location = New System.Drawing.Point(376, 367)
        Me.Bt_追加.Name = "Bt_追加"
        Me.Bt_追加.Size = New System.Drawing.Size(191, 31)
        Me.Bt_追加.TabIndex = 5
        Me.Bt_追加.Text = "追加"
        Me.ToolTip_説明.SetToolTip(Me.Bt_追加, "間違って項目データを消してしまった場合などに使用" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "＜手順＞" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　１．データ一" &
                "覧をクリック" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　２．格納先を設定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　（1番目のテキストなら「テキストボックス1」）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
                "　３．「追加」ボタン押下" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（Ctrl+P）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Bt_追加.UseVisualStyleBackColor = False
        '
        'Bt_設定完了
        '
        Me.Bt_設定完了.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bt_設定完了.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_設定完了.Location = New System.Drawing.Point(587, 341)
        Me.Bt_設定完了.Name = "Bt_設定完了"
        Me.Bt_設定完了.Size = New System.Drawing.Size(137, 31)
        Me.Bt_設定完了.TabIndex = 6
        Me.Bt_設定完了.Text = "設定完了"
        Me.ToolTip_説明.SetToolTip(Me.Bt_設定完了, "配分設定を確定する（Ctrl+R）")
        Me.Bt_設定完了.UseVisualStyleBackColor = False
        '
        'Bt_解除
        '
        Me.Bt_解除.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Bt_解除.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_解除.Location = New System.Drawing.Point(730, 341)
        Me.Bt_解除.Name = "Bt_解除"
        Me.Bt_解除.Size = New System.Drawing.Size(137, 31)
        Me.Bt_解除.TabIndex = 7
        Me.Bt_解除.Text = "配分解除"
        Me.ToolTip_説明.SetToolTip(Me.Bt_解除, "配分の設定を解除する" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（Ctrl+H）")
        Me.Bt_解除.UseVisualStyleBackColor = False
        '
        'Bt_配分展開
        '
        Me.Bt_配分展開.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Bt_配分展開.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_配分展開.Location = New System.Drawing.Point(730, 378)
        Me.Bt_配分展開.Name = "Bt_配分展開"
        Me.Bt_配分展開.Size = New System.Drawing.Size(137, 31)
        Me.Bt_配分展開.TabIndex = 9
        Me.Bt_配分展開.Text = "過去の配分を展開"
        Me.ToolTip_説明.SetToolTip(Me.Bt_配分展開, "過去の入力履歴を展開" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（Ctrl+D）")
        Me.Bt_配分展開.UseVisualStyleBackColor = False
        '
        'Bt_配分保存
        '
        Me.Bt_配分保存.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Bt_配分保存.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_配分保存.Location = New System.Drawing.Point(587, 378)
        Me.Bt_配分保存.Name = "Bt_配分保存"
        Me.Bt_配分保存.Size = New System.Drawing.Size(137, 31)
        Me.Bt_配分保存.TabIndex = 8
        Me.Bt_配分保存.Text = "現在の配分を保存"
        Me.ToolTip_説明.SetToolTip(Me.Bt_配分保存, "現在の入力内容を履歴として保存" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（Ctrl+S）")
        Me.Bt_配分保存.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(212, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "コンボボックスで設定されている項目"
        '
        'Combo_項目
        '
        Me.Combo_項目.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_項目.FormattingEnabled = True
        Me.Combo_項目.Location = New System.Drawing.Point(12, 52)
        Me.Combo_項目.Name = "Combo_項目"
        Me.Combo_項目.Size = New System.Drawing.Size(212, 23)
        Me.Combo_項目.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "項目データ"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(241, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "人数"
        '
        'Panel_項目対象
        '
        Me.Panel_項目対象.AutoScroll = True
        Me.Panel_項目対象.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_項目対象.Controls.Add(Me.Text_項目_01)
        Me.Panel_項目対象.Controls.Add(Me.Text_人数_01)
        Me.Panel_項目対象.Controls.Add(Me.Lab_人_01)
        Me.Panel_項目対象.Location = New System.Drawing.Point(12, 118)
        Me.Panel_項目対象.Name = "Panel_項目対象"
        Me.Panel_項目対象.Size = New System.Drawing.Size(352, 280)
        Me.Panel_項目対象.TabIndex = 1
        '
        'Text_項目_01
        '
        Me.Text_項目_01.BackColor = System.Drawing.Color.White
        Me.Text_項目_01.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Text_項目_01.Location = New System.Drawing.Point(3, 6)
        Me.Text_項目_01.Name = "Text_項目_01"
        Me.Text_項目_01.Size = New System.Drawing.Size(208, 22)
        Me.Text_項目_01.TabIndex = 0
        '
        'Text_人数_01
        '
        Me.Text_人数_01.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Text_人数_01.Location = New System.Drawing.Point(231, 6)
        Me.Text_人数_01.Name = "Text_人数_01"
        Me.Text_人数_01.Size = New System.Drawing.Size(65, 22)
        Me.Text_人数_01.TabIndex = 1
        Me.Text_人数_01.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lab_人_01
        '
        Me.Lab_人_01.AutoSize = True
        Me.Lab_人_01.Location = New System.Drawing.Point(301, 10)
        Me.Lab_人_01.Name = "Lab_人_01"
        Me.Lab_人_01.Size = New System.Drawing.Size(22, 15)
        Me.Lab_人_01.TabIndex = 0
        Me.Lab_人_01.Text = "人"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(595, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(2, 2, 5, 5)
        Me.Label4.Size = New System.Drawing.Size(257, 303)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'List_項目データ一覧
        '
        Me.List_項目データ一覧.FormattingEnabled = True
        Me.List_項目データ一覧.HorizontalScrollbar = True
        Me.List_項目データ一覧.ItemHeight = 15
        Me.List_項目データ一覧.Location = New System.Drawing.Point(376, 118)
        Me.List_項目データ一覧.Name = "List_項目データ一覧"
        Me.List_項目データ一覧.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.List_項目データ一覧.Size = New System.Drawing.Size(191, 184)
        Me.List_項目データ一覧.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(256, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 15)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "対象人数"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(310, 55)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(22, 15)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "人"
        '
        'Lab_結果項目
        '
        Me.Lab_結果項目.Location = New System.Drawing.Point(241, 55)
        Me.Lab_結果項目.Name = "Lab_結果項目"
        Me.Lab_結果項目.Size = New System.Drawing.Size(68, 15)
        Me.Lab_結果項目.TabIndex = 2
        Me.Lab_結果項目.Text = "○"
        Me.Lab_結果項目.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lab_コントロール数
        '
        Me.Lab_コントロール数.AutoSize = True
        Me.Lab_コントロール数.Location = New System.Drawing.Point(321, 90)
        Me.Lab_コントロール数.Name = "Lab_コントロール数"
        Me.Lab_コントロール数.Size = New System.Drawing.Size(15, 15)
        Me.Lab_コントロール数.TabIndex = 5
        Me.Lab_コントロール数.Text = "1"
        Me.Lab_コントロール数.Visible = False
        '
        'Combo_項目データ一覧
        '
        Me.Combo_項目データ一覧.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_項目データ一覧.FormattingEnabled = True
        Me.Combo_項目データ一覧.Location = New System.Drawing.Point(376, 309)
        Me.Combo_項目データ一覧.Name = "Combo_項目データ一覧"
        Me.Combo_項目データ一覧.Size = New System.Drawing.Size(191, 23)
        Me.Combo_項目データ一覧.TabIndex = 3
        '
        'Check_上書き
        '
        Me.Check_上書き.AutoSize = True
        Me.Check_上書き.Location = New System.Drawing.Point(376, 341)
        Me.Check_上書き.Name = "Check_上書き"
        Me.Check_上書き.Size = New System.Drawing.Size(188, 19)
        Me.Check_上書き.TabIndex = 4
        Me.Check_上書き.Text = "値が入っていたら上書きする"
        Me.Check_上書き.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(613, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New System.Windows.Forms.Padding(2)
        Me.Label8.Size = New System.Drawing.Size(98, 25)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "＜設定方法＞"
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(574, -1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(1, 419)
        Me.Label5.TabIndex = 8
        '
        'F_配分
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(878, 419)
        Me.Controls.Add(Me.Bt_配分展開)
        Me.Controls.Add(Me.Bt_配分保存)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Check_上書き)
        Me.Controls.Add(Me.Bt_解除)
        Me.Controls.Add(Me.Bt_設定完了)
        Me.Controls.Add(Me.Combo_項目データ一覧)
        Me.Controls.Add(Me.Lab_コントロール数)
        Me.Controls.Add(Me.Lab_結果項目)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Bt_追加)
        Me.Controls.Add(Me.List_項目データ一覧)
        Me.Controls.Add(Me.Panel_項目対象)
        Me.Controls.Add(Me.Combo_項目)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_配分"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "配分を設定"
        Me.Panel_項目対象.ResumeLayout(False)
        Me.Panel_項目対象.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip_説明 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Combo_項目 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel_項目対象 As System.Windows.Forms.Panel
    Friend WithEvents Text_項目_01 As System.Windows.Forms.TextBox
    Friend WithEvents Text_人数_01 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Lab_人_01 As System.Windows.Forms.Label
    Friend WithEvents List_項目データ一覧 As System.Windows.Forms.ListBox
    Friend WithEvents Bt_追加 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Lab_結果項目 As System.Windows.Forms.Label
    Friend WithEvents Lab_コントロール数 As System.Windows.Forms.Label
    Friend WithEvents Combo_項目データ一覧 As System.Windows.Forms.ComboBox
    Friend WithEvents Bt_設定完了 As System.Windows.Forms.Button
    Friend WithEvents Check_上書き As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Bt_解除 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Bt_配分展開 As System.Windows.Forms.Button
    Friend WithEvents Bt_配分保存 As System.Windows.Forms.Button
End Class
