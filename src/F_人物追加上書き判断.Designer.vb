<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_人物追加上書き判断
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_人物追加上書き判断))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel_追加上書き = New System.Windows.Forms.Panel()
        Me.OP_しない = New System.Windows.Forms.RadioButton()
        Me.Panel_上書き対象 = New System.Windows.Forms.Panel()
        Me.OP_上書き = New System.Windows.Forms.RadioButton()
        Me.OP_追加 = New System.Windows.Forms.RadioButton()
        Me.Combo_動作 = New System.Windows.Forms.ComboBox()
        Me.Bt_実行 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lab_対象名 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel_追加上書き.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(318, 63)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "同じ名前が登録済みです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "追加か上書きかを選択してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "上書きの" &
    "場合は、上書き対象を選択してください"
        '
        'Panel_追加上書き
        '
        Me.Panel_追加上書き.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_追加上書き.Controls.Add(Me.OP_しない)
        Me.Panel_追加上書き.Controls.Add(Me.Panel_上書き対象)
        Me.Panel_追加上書き.Controls.Add(Me.OP_上書き)
        Me.Panel_追加上書き.Controls.Add(Me.OP_追加)
        Me.Panel_追加上書き.Location = New System.Drawing.Point(14, 128)
        Me.Panel_追加上書き.Name = "Panel_追加上書き"
        Me.Panel_追加上書き.Size = New System.Drawing.Size(361, 285)
        Me.Panel_追加上書き.TabIndex = 0
        '
        'OP_しない
        '
        Me.OP_しない.Location = New System.Drawing.Point(13, 250)
        Me.OP_しない.Name = "OP_しない"
        Me.OP_しない.Size = New System.Drawing.Size(162, 25)
        Me.OP_しない.TabIndex = 3
        Me.OP_しない.TabStop = True
        Me.OP_しない.Text = "追加・上書きしない"
        Me.OP_しない.UseVisualStyleBackColor = True
        '
        'Panel_上書き対象
        '
        Me.Panel_上書き対象.AutoScroll = True
        Me.Panel_上書き対象.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_上書き対象.Location = New System.Drawing.Point(29, 76)
        Me.Panel_上書き対象.Name = "Panel_上書き対象"
        Me.Panel_上書き対象.Size = New System.Drawing.Size(313, 168)
        Me.Panel_上書き対象.TabIndex = 2
        '
        'OP_上書き
        '
        Me.OP_上書き.Location = New System.Drawing.Point(13, 45)
        Me.OP_上書き.Name = "OP_上書き"
        Me.OP_上書き.Size = New System.Drawing.Size(162, 25)
        Me.OP_上書き.TabIndex = 1
        Me.OP_上書き.TabStop = True
        Me.OP_上書き.Text = "上書き"
        Me.OP_上書き.UseVisualStyleBackColor = True
        '
        'OP_追加
        '
        Me.OP_追加.Location = New System.Drawing.Point(13, 11)
        Me.OP_追加.Name = "OP_追加"
        Me.OP_追加.Size = New System.Drawing.Size(162, 25)
        Me.OP_追加.TabIndex = 0
        Me.OP_追加.TabStop = True
        Me.OP_追加.Text = "追加"
        Me.OP_追加.UseVisualStyleBackColor = True
        '
        'Combo_動作
        '
        Me.Combo_動作.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_動作.FormattingEnabled = True
        Me.Combo_動作.Items.AddRange(New Object() {"この項目だけに適用する", "これ以降全ての重複項目に適用する"})
        Me.Combo_動作.Location = New System.Drawing.Point(12, 432)
        Me.Combo_動作.Name = "Combo_動作"
        Me.Combo_動作.Size = New System.Drawing.Size(255, 23)
        Me.Combo_動作.TabIndex = 1
        '
        'Bt_実行
        '
        Me.Bt_実行.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bt_実行.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_実行.Location = New System.Drawing.Point(273, 427)
        Me.Bt_実行.Name = "Bt_実行"
        Me.Bt_実行.Size = New System.Drawing.Size(102, 30)
        Me.Bt_実行.TabIndex = 2
        Me.Bt_実行.Text = "実行"
        Me.Bt_実行.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 21)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "対象　："
        '
        'Lab_対象名
        '
        Me.Lab_対象名.AutoSize = True
        Me.Lab_対象名.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_対象名.Location = New System.Drawing.Point(87, 17)
        Me.Lab_対象名.Name = "Lab_対象名"
        Me.Lab_対象名.Size = New System.Drawing.Size(24, 21)
        Me.Lab_対象名.TabIndex = 0
        Me.Lab_対象名.Text = "　"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(362, 1)
        Me.Label4.TabIndex = 0
        '
        'F_人物追加上書き判断
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(393, 472)
        Me.Controls.Add(Me.Bt_実行)
        Me.Controls.Add(Me.Combo_動作)
        Me.Controls.Add(Me.Panel_追加上書き)
        Me.Controls.Add(Me.Lab_対象名)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_人物追加上書き判断"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "追加/上書き判断"
        Me.Panel_追加上書き.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel_追加上書き As System.Windows.Forms.Panel
    Friend WithEvents Panel_上書き対象 As System.Windows.Forms.Panel
    Friend WithEvents OP_上書き As System.Windows.Forms.RadioButton
    Friend WithEvents OP_追加 As System.Windows.Forms.RadioButton
    Friend WithEvents Combo_動作 As System.Windows.Forms.ComboBox
    Friend WithEvents Bt_実行 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lab_対象名 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OP_しない As System.Windows.Forms.RadioButton
End Class
