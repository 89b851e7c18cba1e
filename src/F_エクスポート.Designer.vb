<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_エクスポート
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_エクスポート))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Combo_項目 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Combo_項目データ = New System.Windows.Forms.ComboBox()
        Me.Bt_削除 = New System.Windows.Forms.Button()
        Me.DGV_データ一覧 = New System.Windows.Forms.DataGridView()
        Me.Bt_決定 = New System.Windows.Forms.Button()
        Me.Panel_上 = New System.Windows.Forms.Panel()
        Me.Bt_削除2 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel_下 = New System.Windows.Forms.Panel()
        Me.Bt_戻す = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ToolTip_説明 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.DGV_データ一覧, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_上.SuspendLayout()
        Me.Panel_下.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "項目"
        '
        'Combo_項目
        '
        Me.Combo_項目.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_項目.FormattingEnabled = True
        Me.Combo_項目.Location = New System.Drawing.Point(57, 29)
        Me.Combo_項目.Name = "Combo_項目"
        Me.Combo_項目.Size = New System.Drawing.Size(171, 23)
        Me.Combo_項目.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(236, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "が"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(485, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "のものを"
        '
        'Combo_項目データ
        '
        Me.Combo_項目データ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_項目データ.FormattingEnabled = True
        Me.Combo_項目データ.Location = New System.Drawing.Point(259, 16)
        Me.Combo_項目データ.Name = "Combo_項目データ"
        Me.Combo_項目データ.Size = New System.Drawing.Size(221, 23)
        Me.Combo_項目データ.TabIndex = 1
        '
        'Bt_削除
        '
        Me.Bt_削除.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Bt_削除.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_削除.Location = New System.Drawing.Point(541, 16)
        Me.Bt_削除.Name = "Bt_削除"
        Me.Bt_削除.Size = New System.Drawing.Size(75, 23)
        Me.Bt_削除.TabIndex = 2
        Me.Bt_削除.Text = "削除"
        Me.ToolTip_説明.SetToolTip(Me.Bt_削除, "指定データを削除")
        Me.Bt_削除.UseVisualStyleBackColor = False
        '
        'DGV_データ一覧
        '
        Me.DGV_データ一覧.AllowUserToAddRows = False
        Me.DGV_データ一覧.AllowUserToDeleteRows = False
        Me.DGV_データ一覧.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_データ一覧.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_データ一覧.Location = New System.Drawing.Point(0, 83)
        Me.DGV_データ一覧.Name = "DGV_データ一覧"
        Me.DGV_データ一覧.ReadOnly = True
        Me.DGV_データ一覧.RowTemplate.Height = 21
        Me.DGV_データ一覧.Size = New System.Drawing.Size(681, 299)
        Me.DGV_データ一覧.TabIndex = 1
        '
        'Bt_決定
        '
        Me.Bt_決定.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bt_決定.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_決定.Dock = System.Windows.Forms.DockStyle.Right
        Me.Bt_決定.Location = New System.Drawing.Point(511, 5)
        Me.Bt_決定.Name = "Bt_決定"
        Me.Bt_決定.Size = New System.Drawing.Size(165, 34)
        Me.Bt_決定.TabIndex = 3
        Me.Bt_決定.Text = "決　定"
        Me.ToolTip_説明.SetToolTip(Me.Bt_決定, "CSVファイルを作成" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（Ctrl+R）")
        Me.Bt_決定.UseVisualStyleBackColor = False
        '
        'Panel_上
        '
        Me.Panel_上.Controls.Add(Me.Bt_削除2)
        Me.Panel_上.Controls.Add(Me.Bt_削除)
        Me.Panel_上.Controls.Add(Me.Label4)
        Me.Panel_上.Controls.Add(Me.Label3)
        Me.Panel_上.Controls.Add(Me.Combo_項目データ)
        Me.Panel_上.Controls.Add(Me.Label2)
        Me.Panel_上.Controls.Add(Me.Combo_項目)
        Me.Panel_上.Controls.Add(Me.Label1)
        Me.Panel_上.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_上.Location = New System.Drawing.Point(0, 0)
        Me.Panel_上.Name = "Panel_上"
        Me.Panel_上.Size = New System.Drawing.Size(681, 83)
        Me.Panel_上.TabIndex = 0
        '
        'Bt_削除2
        '
        Me.Bt_削除2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Bt_削除2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_削除2.Location = New System.Drawing.Point(540, 48)
        Me.Bt_削除2.Name = "Bt_削除2"
        Me.Bt_削除2.Size = New System.Drawing.Size(75, 23)
        Me.Bt_削除2.TabIndex = 3
        Me.Bt_削除2.Text = "削除"
        Me.ToolTip_説明.SetToolTip(Me.Bt_削除2, "選択項目を削除")
        Me.Bt_削除2.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(237, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "を"
        '
        'Panel_下
        '
        Me.Panel_下.Controls.Add(Me.Bt_戻す)
        Me.Panel_下.Controls.Add(Me.Bt_決定)
        Me.Panel_下.Controls.Add(Me.Label7)
        Me.Panel_下.Controls.Add(Me.Label6)
        Me.Panel_下.Controls.Add(Me.Label5)
        Me.Panel_下.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_下.Location = New System.Drawing.Point(0, 382)
        Me.Panel_下.Name = "Panel_下"
        Me.Panel_下.Size = New System.Drawing.Size(681, 44)
        Me.Panel_下.TabIndex = 2
        '
        'Bt_戻す
        '
        Me.Bt_戻す.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bt_戻す.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_戻す.Dock = System.Windows.Forms.DockStyle.Right
        Me.Bt_戻す.Location = New System.Drawing.Point(346, 5)
        Me.Bt_戻す.Name = "Bt_戻す"
        Me.Bt_戻す.Size = New System.Drawing.Size(165, 34)
        Me.Bt_戻す.TabIndex = 2
        Me.Bt_戻す.Text = "データを戻す"
        Me.ToolTip_説明.SetToolTip(Me.Bt_戻す, "データを最初の状態に戻す" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（Ctrl+F）")
        Me.Bt_戻す.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label7.Location = New System.Drawing.Point(676, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(5, 34)
        Me.Label7.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label6.Location = New System.Drawing.Point(0, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(681, 5)
        Me.Label6.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(681, 5)
        Me.Label5.TabIndex = 1
        '
        'F_エクスポート
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(681, 426)
        Me.Controls.Add(Me.DGV_データ一覧)
        Me.Controls.Add(Me.Panel_上)
        Me.Controls.Add(Me.Panel_下)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_エクスポート"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "エクスポート設定"
        CType(Me.DGV_データ一覧, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_上.ResumeLayout(False)
        Me.Panel_上.PerformLayout()
        Me.Panel_下.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Combo_項目 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Combo_項目データ As System.Windows.Forms.ComboBox
    Friend WithEvents Bt_削除 As System.Windows.Forms.Button
    Friend WithEvents ToolTip_説明 As System.Windows.Forms.ToolTip
    Friend WithEvents DGV_データ一覧 As System.Windows.Forms.DataGridView
    Friend WithEvents Bt_決定 As System.Windows.Forms.Button
    Friend WithEvents Panel_上 As System.Windows.Forms.Panel
    Friend WithEvents Panel_下 As System.Windows.Forms.Panel
    Friend WithEvents Bt_削除2 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Bt_戻す As System.Windows.Forms.Button
End Class
