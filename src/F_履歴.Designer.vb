<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_履歴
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
    '編集するには、Windows フォーム デザイナーを使用してください。  
    'コード エディターを使って編集しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_履歴))
        Me.List_履歴一覧 = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.List_個別 = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Bt_確定 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Text_保存名 = New System.Windows.Forms.TextBox()
        Me.Bt_編集 = New System.Windows.Forms.Button()
        Me.Bt_削除 = New System.Windows.Forms.Button()
        Me.Bt_保存 = New System.Windows.Forms.Button()
        Me.Text_コンボ内容 = New System.Windows.Forms.TextBox()
        Me.Text_コンボ内容_保存時 = New System.Windows.Forms.TextBox()
        Me.ToolTip_説明 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'List_履歴一覧
        '
        Me.List_履歴一覧.FormattingEnabled = True
        Me.List_履歴一覧.HorizontalScrollbar = True
        Me.List_履歴一覧.ItemHeight = 15
        Me.List_履歴一覧.Location = New System.Drawing.Point(13, 37)
        Me.List_履歴一覧.Margin = New System.Windows.Forms.Padding(4)
        Me.List_履歴一覧.Name = "List_履歴一覧"
        Me.List_履歴一覧.Size = New System.Drawing.Size(214, 349)
        Me.List_履歴一覧.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 12)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "履歴一覧"
        '
        'List_個別
        '
        Me.List_個別.FormattingEnabled = True
        Me.List_個別.HorizontalScrollbar = True
        Me.List_個別.ItemHeight = 15
        Me.List_個別.Location = New System.Drawing.Point(244, 37)
        Me.List_個別.Margin = New System.Windows.Forms.Padding(4)
        Me.List_個別.Name = "List_個別"
        Me.List_個別.Size = New System.Drawing.Size(214, 349)
        Me.List_個別.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(259, 12)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "展開状態"
        '
        'Bt_確定
        '
        Me.Bt_確定.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bt_確定.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_確定.Location = New System.Drawing.Point(585, 94)
        Me.Bt_確定.Name = "Bt_確定"
        Me.Bt_確定.Size = New System.Drawing.Size(102, 35)
        Me.Bt_確定.TabIndex = 2
        Me.Bt_確定.Text = "確　定"
        Me.ToolTip_説明.SetToolTip(Me.Bt_確定, "選択したものを元画面で展開する" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（Ctrl+R）")
        Me.Bt_確定.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(476, 12)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "保存名"
        '
        'Text_保存名
        '
        Me.Text_保存名.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Text_保存名.Location = New System.Drawing.Point(475, 37)
        Me.Text_保存名.Name = "Text_保存名"
        Me.Text_保存名.Size = New System.Drawing.Size(214, 22)
        Me.Text_保存名.TabIndex = 0
        '
        'Bt_編集
        '
        Me.Bt_編集.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bt_編集.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_編集.Location = New System.Drawing.Point(473, 135)
        Me.Bt_編集.Name = "Bt_編集"
        Me.Bt_編集.Size = New System.Drawing.Size(214, 35)
        Me.Bt_編集.TabIndex = 3
        Me.Bt_編集.Text = "選択履歴の保存名変更"
        Me.ToolTip_説明.SetToolTip(Me.Bt_編集, "選択履歴の保存名を変更する。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "同じ名前の場合は確認後上書きされる" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（Ctrl+E）")
        Me.Bt_編集.UseVisualStyleBackColor = False
        '
        'Bt_削除
        '
        Me.Bt_削除.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Bt_削除.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_削除.Location = New System.Drawing.Point(473, 176)
        Me.Bt_削除.Name = "Bt_削除"
        Me.Bt_削除.Size = New System.Drawing.Size(214, 35)
        Me.Bt_削除.TabIndex = 4
        Me.Bt_削除.Text = "選択履歴の削除"
        Me.ToolTip_説明.SetToolTip(Me.Bt_削除, "選択履歴を削除（Ctrl+D）")
        Me.Bt_削除.UseVisualStyleBackColor = False
        '
        'Bt_保存
        '
        Me.Bt_保存.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Bt_保存.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_保存.Location = New System.Drawing.Point(473, 94)
        Me.Bt_保存.Name = "Bt_保存"
        Me.Bt_保存.Size = New System.Drawing.Size(102, 35)
        Me.Bt_保存.TabIndex = 1
        Me.Bt_保存.Text = "保　存"
        Me.ToolTip_説明.SetToolTip(Me.Bt_保存, "指定した保存名で保存（Ctrl+S）")
        Me.Bt_保存.UseVisualStyleBackColor = False
        '
        'Text_コンボ内容
        '
        Me.Text_コンボ内容.Location = New System.Drawing.Point(566, 292)
        Me.Text_コンボ内容.Name = "Text_コンボ内容"
        Me.Text_コンボ内容.Size = New System.Drawing.Size(100, 22)
        Me.Text_コンボ内容.TabIndex = 7
        Me.Text_コンボ内容.Visible = False
        '
        'Text_コンボ内容_保存時
        '
        Me.Text_コンボ内容_保存時.Location = New System.Drawing.Point(566, 331)
        Me.Text_コンボ内容_保存時.Name = "Text_コンボ内容_保存時"
        Me.Text_コンボ内容_保存時.Size = New System.Drawing.Size(100, 22)
        Me.Text_コンボ内容_保存時.TabIndex = 8
        Me.Text_コンボ内容_保存時.Visible = False
        '
        'F_履歴
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(699, 403)
        Me.Controls.Add(Me.Text_コンボ内容_保存時)
        Me.Controls.Add(Me.Text_コンボ内容)
        Me.Controls.Add(Me.Text_保存名)
        Me.Controls.Add(Me.Bt_削除)
        Me.Controls.Add(Me.Bt_編集)
        Me.Controls.Add(Me.Bt_保存)
        Me.Controls.Add(Me.Bt_確定)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.List_個別)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.List_履歴一覧)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_履歴"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "履歴"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents List_履歴一覧 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents List_個別 As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Bt_確定 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Text_保存名 As System.Windows.Forms.TextBox
    Friend WithEvents Bt_編集 As System.Windows.Forms.Button
    Friend WithEvents Bt_削除 As System.Windows.Forms.Button
    Friend WithEvents Bt_保存 As System.Windows.Forms.Button
    Friend WithEvents Text_コンボ内容 As System.Windows.Forms.TextBox
    Friend WithEvents Text_コンボ内容_保存時 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip_説明 As System.Windows.Forms.ToolTip
End Class
