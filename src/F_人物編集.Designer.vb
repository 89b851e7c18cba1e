<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_人物編集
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_人物編集))
        Me.Panel_左側 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DGV_人物 = New System.Windows.Forms.DataGridView()
        Me.Col_名前 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_作品名 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Col_性別 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Panel_左中央 = New System.Windows.Forms.Panel()
        Me.Lab_並べ替えヘルプ = New System.Windows.Forms.Label()
        Me.Lab_ヘルプ = New System.Windows.Forms.Label()
        Me.Check_行ソート = New System.Windows.Forms.CheckBox()
        Me.Check_列ソート = New System.Windows.Forms.CheckBox()
        Me.Check_編集 = New System.Windows.Forms.CheckBox()
        Me.Menu_ツールバー = New System.Windows.Forms.MenuStrip()
        Me.TSMI_ファイル = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_保存 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_インポート = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_エクスポート = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_編集 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_行の挿入 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_行の削除 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_項目の追加 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_項目の編集 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_項目の削除 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_項目の固定 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_並べ替え = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_列の並べ替え = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_行の並べ替え = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_画面上でソート = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip_説明 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer_長押し = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_ソート = New System.Windows.Forms.Timer(Me.components)
        Me.CMS_右クリ_行 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RTSMI_行の挿入 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RTSMI_行の削除 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMS_右クリ_列 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RTSMI_項目の追加 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RTSMI_項目の編集 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RTSMI_項目の削除 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_左側.SuspendLayout()
        CType(Me.DGV_人物, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_左中央.SuspendLayout()
        Me.Menu_ツールバー.SuspendLayout()
        Me.CMS_右クリ_行.SuspendLayout()
        Me.CMS_右クリ_列.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_左側
        '
        Me.Panel_左側.Controls.Add(Me.Button1)
        Me.Panel_左側.Controls.Add(Me.DGV_人物)
        Me.Panel_左側.Controls.Add(Me.Panel_左中央)
        Me.Panel_左側.Controls.Add(Me.Menu_ツールバー)
        Me.Panel_左側.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_左側.Location = New System.Drawing.Point(0, 0)
        Me.Panel_左側.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel_左側.Name = "Panel_左側"
        Me.Panel_左側.Size = New System.Drawing.Size(873, 490)
        Me.Panel_左側.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(499, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'DGV_人物
        '
        Me.DGV_人物.AllowDrop = True
        Me.DGV_人物.AllowUserToDeleteRows = False
        Me.DGV_人物.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_人物.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_名前, Me.Col_作品名, Me.Col_性別})
        Me.DGV_人物.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_人物.EnableHeadersVisualStyles = False
        Me.DGV_人物.Location = New System.Drawing.Point(0, 58)
        Me.DGV_人物.Margin = New System.Windows.Forms.Padding(4)
        Me.DGV_人物.Name = "DGV_人物"
        Me.DGV_人物.RowTemplate.Height = 21
        Me.DGV_人物.Size = New System.Drawing.Size(873, 432)
        Me.DGV_人物.TabIndex = 2
        '
        'Col_名前
        '
        Me.Col_名前.Frozen = True
        Me.Col_名前.HeaderText = "名前"
        Me.Col_名前.Name = "Col_名前"
        Me.Col_名前.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Col_名前.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Col_作品名
        '
        Me.Col_作品名.Frozen = True
        Me.Col_作品名.HeaderText = "作品名"
        Me.Col_作品名.Name = "Col_作品名"
        '
        'Col_性別
        '
        Me.Col_性別.Frozen = True
        Me.Col_性別.HeaderText = "性別"
        Me.Col_性別.Items.AddRange(New Object() {"男", "女", "両性", "無性", "不明"})
        Me.Col_性別.Name = "Col_性別"
        '
        'Panel_左中央
        '
        Me.Panel_左中央.Controls.Add(Me.Lab_並べ替えヘルプ)
        Me.Panel_左中央.Controls.Add(Me.Lab_ヘルプ)
        Me.Panel_左中央.Controls.Add(Me.Check_行ソート)
        Me.Panel_左中央.Controls.Add(Me.Check_列ソート)
        Me.Panel_左中央.Controls.Add(Me.Check_編集)
        Me.Panel_左中央.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_左中央.Location = New System.Drawing.Point(0, 29)
        Me.Panel_左中央.Name = "Panel_左中央"
        Me.Panel_左中央.Size = New System.Drawing.Size(873, 29)
        Me.Panel_左中央.TabIndex = 1
        '
        'Lab_並べ替えヘルプ
        '
        Me.Lab_並べ替えヘルプ.AutoSize = True
        Me.Lab_並べ替えヘルプ.Location = New System.Drawing.Point(342, 7)
        Me.Lab_並べ替えヘルプ.Name = "Lab_並べ替えヘルプ"
        Me.Lab_並べ替えヘルプ.Size = New System.Drawing.Size(92, 15)
        Me.Lab_並べ替えヘルプ.TabIndex = 4
        Me.Lab_並べ替えヘルプ.Text = "（※）並べ替え"
        Me.ToolTip_説明.SetToolTip(Me.Lab_並べ替えヘルプ, "＜手順＞" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１．左クリックで選択（複数選択可）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "２．右クリックでドラッグ＆ドロップ")
        '
        'Lab_ヘルプ
        '
        Me.Lab_ヘルプ.AutoSize = True
        Me.Lab_ヘルプ.Location = New System.Drawing.Point(268, 7)
        Me.Lab_ヘルプ.Name = "Lab_ヘルプ"
        Me.Lab_ヘルプ.Size = New System.Drawing.Size(68, 15)
        Me.Lab_ヘルプ.TabIndex = 4
        Me.Lab_ヘルプ.Text = "（※）名前"
        Me.ToolTip_説明.SetToolTip(Me.Lab_ヘルプ, "「名前」列と「作品名」列の値がどちらも" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "一致する行が複数存在する場合、行の色が" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "変わります" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "例）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "AAA　○○" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "BBB　××" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "AAA　○○　←この行の色が変わる")
        '
        'Check_行ソート
        '
        Me.Check_行ソート.AutoSize = True
        Me.Check_行ソート.Enabled = False
        Me.Check_行ソート.Location = New System.Drawing.Point(187, 6)
        Me.Check_行ソート.Name = "Check_行ソート"
        Me.Check_行ソート.Size = New System.Drawing.Size(75, 19)
        Me.Check_行ソート.TabIndex = 4
        Me.Check_行ソート.Text = "行ソート"
        Me.Check_行ソート.UseVisualStyleBackColor = True
        '
        'Check_列ソート
        '
        Me.Check_列ソート.AutoSize = True
        Me.Check_列ソート.Enabled = False
        Me.Check_列ソート.Location = New System.Drawing.Point(106, 6)
        Me.Check_列ソート.Name = "Check_列ソート"
        Me.Check_列ソート.Size = New System.Drawing.Size(75, 19)
        Me.Check_列ソート.TabIndex = 3
        Me.Check_列ソート.Text = "列ソート"
        Me.Check_列ソート.UseVisualStyleBackColor = True
        '
        'Check_編集
        '
        Me.Check_編集.AutoSize = True
        Me.Check_編集.Enabled = False
        Me.Check_編集.Location = New System.Drawing.Point(14, 6)
        Me.Check_編集.Name = "Check_編集"
        Me.Check_編集.Size = New System.Drawing.Size(86, 19)
        Me.Check_編集.TabIndex = 2
        Me.Check_編集.Text = "項目編集"
        Me.Check_編集.UseVisualStyleBackColor = True
        '
        'Menu_ツールバー
        '
        Me.Menu_ツールバー.Font = New System.Drawing.Font("メイリオ", 10.0!)
        Me.Menu_ツールバー.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_ファイル, Me.TSMI_編集, Me.TSMI_並べ替え})
        Me.Menu_ツールバー.Location = New System.Drawing.Point(0, 0)
        Me.Menu_ツールバー.Name = "Menu_ツールバー"
        Me.Menu_ツールバー.Size = New System.Drawing.Size(873, 29)
        Me.Menu_ツールバー.TabIndex = 0
        '
        'TSMI_ファイル
        '
        Me.TSMI_ファイル.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_保存, Me.ToolStripSeparator2, Me.TSMI_インポート, Me.TSMI_エクスポート})
        Me.TSMI_ファイル.Name = "TSMI_ファイル"
        Me.TSMI_ファイル.Size = New System.Drawing.Size(98, 25)
        Me.TSMI_ファイル.Text = "ファイル(&F)"
        '
        'TSMI_保存
        '
        Me.TSMI_保存.Name = "TSMI_保存"
        Me.TSMI_保存.ShortcutKeyDisplayString = "Ctrl+S"
        Me.TSMI_保存.Size = New System.Drawing.Size(305, 26)
        Me.TSMI_保存.Text = "保存(&S)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(302, 6)
        '
        'TSMI_インポート
        '
        Me.TSMI_インポート.Name = "TSMI_インポート"
        Me.TSMI_インポート.ShortcutKeyDisplayString = "Ctrl+R"
        Me.TSMI_インポート.Size = New System.Drawing.Size(305, 26)
        Me.TSMI_インポート.Text = "インポート（CSV）(&R)"
        Me.TSMI_インポート.ToolTipText = "CSVからデータを読み込み"
        '
        'TSMI_エクスポート
        '
        Me.TSMI_エクスポート.Name = "TSMI_エクスポート"
        Me.TSMI_エクスポート.ShortcutKeyDisplayString = "Ctrl+W"
        Me.TSMI_エクスポート.Size = New System.Drawing.Size(305, 26)
        Me.TSMI_エクスポート.Text = "エクスポート（CSV）(&W)"
        Me.TSMI_エクスポート.ToolTipText = "現在の表示内容をCSVとして保存する"
        '
        'TSMI_編集
        '
        Me.TSMI_編集.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_行の挿入, Me.TSMI_行の削除, Me.TSMI_項目の追加, Me.TSMI_項目の編集, Me.TSMI_項目の削除, Me.TSMI_項目の固定})
        Me.TSMI_編集.Name = "TSMI_編集"
        Me.TSMI_編集.Size = New System.Drawing.Size(71, 25)
        Me.TSMI_編集.Text = "編集(&E)"
        '
        'TSMI_行の挿入
        '
        Me.TSMI_行の挿入.Name = "TSMI_行の挿入"
        Me.TSMI_行の挿入.ShortcutKeyDisplayString = "Ctrl+I"
        Me.TSMI_行の挿入.Size = New System.Drawing.Size(287, 26)
        Me.TSMI_行の挿入.Text = "行の挿入(&I)"
        '
        'TSMI_行の削除
        '
        Me.TSMI_行の削除.Name = "TSMI_行の削除"
        Me.TSMI_行の削除.ShortcutKeyDisplayString = "（行選択後）Del"
        Me.TSMI_行の削除.Size = New System.Drawing.Size(287, 26)
        Me.TSMI_行の削除.Text = "行の削除(&D)"
        '
        'TSMI_項目の追加
        '
        Me.TSMI_項目の追加.Name = "TSMI_項目の追加"
        Me.TSMI_項目の追加.ShortcutKeyDisplayString = "Ctrl+;"
        Me.TSMI_項目の追加.Size = New System.Drawing.Size(287, 26)
        Me.TSMI_項目の追加.Text = "項目の追加(&A)"
        '
        'TSMI_項目の編集
        '
        Me.TSMI_項目の編集.Name = "TSMI_項目の編集"
        Me.TSMI_項目の編集.ShortcutKeyDisplayString = "Ctrl+E"
        Me.TSMI_項目の編集.Size = New System.Drawing.Size(287, 26)
        Me.TSMI_項目の編集.Text = "項目の編集(&E)"
        '
        'TSMI_項目の削除
        '
        Me.TSMI_項目の削除.Name = "TSMI_項目の削除"
        Me.TSMI_項目の削除.ShortcutKeyDisplayString = "（列選択後）Del"
        Me.TSMI_項目の削除.Size = New System.Drawing.Size(287, 26)
        Me.TSMI_項目の削除.Text = "項目の削除(&C)"
        '
        'TSMI_項目の固定
        '
        Me.TSMI_項目の固定.Name = "TSMI_項目の固定"
        Me.TSMI_項目の固定.Size = New System.Drawing.Size(287, 26)
        Me.TSMI_項目の固定.Text = "項目の固定(&F)"
        '
        'TSMI_並べ替え
        '
        Me.TSMI_並べ替え.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_列の並べ替え, Me.TSMI_行の並べ替え, Me.TSMI_画面上でソート})
        Me.TSMI_並べ替え.Name = "TSMI_並べ替え"
        Me.TSMI_並べ替え.Size = New System.Drawing.Size(99, 25)
        Me.TSMI_並べ替え.Text = "並べ替え(&S)"
        Me.TSMI_並べ替え.ToolTipText = "＜手順＞" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１．左クリックで選択（複数選択可）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "２．右クリックでドラッグ＆ドロップ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'TSMI_列の並べ替え
        '
        Me.TSMI_列の並べ替え.Name = "TSMI_列の並べ替え"
        Me.TSMI_列の並べ替え.Size = New System.Drawing.Size(283, 26)
        Me.TSMI_列の並べ替え.Text = "列（項目）の並べ替え(&C)"
        Me.TSMI_列の並べ替え.ToolTipText = "項目をドラッグ＆ドロップで並べ替える" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※チェックを外した時点で保存される" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　項目１　　項目２　　項目３" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　↓" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　項目３　　項目１　　項目２"
        '
        'TSMI_行の並べ替え
        '
        Me.TSMI_行の並べ替え.Name = "TSMI_行の並べ替え"
        Me.TSMI_行の並べ替え.Size = New System.Drawing.Size(283, 26)
        Me.TSMI_行の並べ替え.Text = "行（データ)の並べ替え(&R)"
        Me.TSMI_行の並べ替え.ToolTipText = "登録内容の順番をドラッグ＆ドロップで並べ替える" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※チェックを外した時点で保存される" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　1行目　：　あああ　　いいい　　ううう" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　2行目　：　かかか　　ききき　　くくく" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　　↓" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　1行目　：　かかか　　ききき　　くくく" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　2行目　：　あああ　　いいい　　ううう"
        '
        'TSMI_画面上でソート
        '
        Me.TSMI_画面上でソート.Name = "TSMI_画面上でソート"
        Me.TSMI_画面上でソート.Size = New System.Drawing.Size(283, 26)
        Me.TSMI_画面上でソート.Text = "画面上でのソート（行のみ）(&S)"
        Me.TSMI_画面上でソート.ToolTipText = "項目名クリックでデータのソート" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※このソートによる変更は保存されません"
        '
        'ToolTip_説明
        '
        Me.ToolTip_説明.AutoPopDelay = 6000
        Me.ToolTip_説明.InitialDelay = 500
        Me.ToolTip_説明.ReshowDelay = 100
        '
        'Timer_長押し
        '
        Me.Timer_長押し.Interval = 200
        '
        'Timer_ソート
        '
        Me.Timer_ソート.Interval = 300
        '
        'CMS_右クリ_行
        '
        Me.CMS_右クリ_行.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RTSMI_行の挿入, Me.RTSMI_行の削除})
        Me.CMS_右クリ_行.Name = "CMS_右クリ_行"
        Me.CMS_右クリ_行.Size = New System.Drawing.Size(144, 48)
        '
        'RTSMI_行の挿入
        '
        Me.RTSMI_行の挿入.Name = "RTSMI_行の挿入"
        Me.RTSMI_行の挿入.Size = New System.Drawing.Size(143, 22)
        Me.RTSMI_行の挿入.Text = "行の挿入(&I)"
        '
        'RTSMI_行の削除
        '
        Me.RTSMI_行の削除.Name = "RTSMI_行の削除"
        Me.RTSMI_行の削除.Size = New System.Drawing.Size(143, 22)
        Me.RTSMI_行の削除.Text = "行の削除(&D)"
        '
        'CMS_右クリ_列
        '
        Me.CMS_右クリ_列.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RTSMI_項目の追加, Me.RTSMI_項目の編集, Me.RTSMI_項目の削除})
        Me.CMS_右クリ_列.Name = "CMS_右クリ_列"
        Me.CMS_右クリ_列.Size = New System.Drawing.Size(155, 70)
        '
        'RTSMI_項目の追加
        '
        Me.RTSMI_項目の追加.Name = "RTSMI_項目の追加"
        Me.RTSMI_項目の追加.Size = New System.Drawing.Size(154, 22)
        Me.RTSMI_項目の追加.Text = "項目の追加(&A)"
        '
        'RTSMI_項目の編集
        '
        Me.RTSMI_項目の編集.Name = "RTSMI_項目の編集"
        Me.RTSMI_項目の編集.Size = New System.Drawing.Size(154, 22)
        Me.RTSMI_項目の編集.Text = "項目の編集(&E)"
        '
        'RTSMI_項目の削除
        '
        Me.RTSMI_項目の削除.Name = "RTSMI_項目の削除"
        Me.RTSMI_項目の削除.Size = New System.Drawing.Size(154, 22)
        Me.RTSMI_項目の削除.Text = "項目の削除(&C)"
        '
        'F_人物編集
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(873, 490)
        Me.Controls.Add(Me.Panel_左側)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.Menu_ツールバー
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "F_人物編集"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "人物編集"
        Me.Panel_左側.ResumeLayout(False)
        Me.Panel_左側.PerformLayout()
        CType(Me.DGV_人物, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_左中央.ResumeLayout(False)
        Me.Panel_左中央.PerformLayout()
        Me.Menu_ツールバー.ResumeLayout(False)
        Me.Menu_ツールバー.PerformLayout()
        Me.CMS_右クリ_行.ResumeLayout(False)
        Me.CMS_右クリ_列.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel_左側 As System.Windows.Forms.Panel
    Friend WithEvents DGV_人物 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolTip_説明 As System.Windows.Forms.ToolTip
    Friend WithEvents Menu_ツールバー As System.Windows.Forms.MenuStrip
    Friend WithEvents TSMI_編集 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_行の挿入 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_行の削除 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_項目の追加 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_項目の編集 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_項目の削除 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_並べ替え As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_列の並べ替え As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_行の並べ替え As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_画面上でソート As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_左中央 As System.Windows.Forms.Panel
    Friend WithEvents Check_編集 As System.Windows.Forms.CheckBox
    Friend WithEvents TSMI_ファイル As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_保存 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer_長押し As System.Windows.Forms.Timer
    Friend WithEvents Check_行ソート As System.Windows.Forms.CheckBox
    Friend WithEvents Check_列ソート As System.Windows.Forms.CheckBox
    Friend WithEvents Lab_ヘルプ As System.Windows.Forms.Label
    Friend WithEvents Lab_並べ替えヘルプ As System.Windows.Forms.Label
    Friend WithEvents Timer_ソート As System.Windows.Forms.Timer
    Friend WithEvents TSMI_項目の固定 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Col_名前 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_作品名 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Col_性別 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_インポート As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_エクスポート As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CMS_右クリ_行 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RTSMI_行の挿入 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RTSMI_行の削除 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMS_右クリ_列 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RTSMI_項目の追加 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RTSMI_項目の編集 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RTSMI_項目の削除 As System.Windows.Forms.ToolStripMenuItem
End Class
