<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_列の固定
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_列の固定))
        Me.CList_項目一覧 = New System.Windows.Forms.CheckedListBox()
        Me.Bt_確定 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTip_説明 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'CList_項目一覧
        '
        Me.CList_項目一覧.FormattingEnabled = True
        Me.CList_項目一覧.Location = New System.Drawing.Point(12, 75)
        Me.CList_項目一覧.Name = "CList_項目一覧"
        Me.CList_項目一覧.Size = New System.Drawing.Size(295, 242)
        Me.CList_項目一覧.TabIndex = 1
        '
        'Bt_確定
        '
        Me.Bt_確定.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Bt_確定.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_確定.Location = New System.Drawing.Point(67, 336)
        Me.Bt_確定.Name = "Bt_確定"
        Me.Bt_確定.Size = New System.Drawing.Size(184, 39)
        Me.Bt_確定.TabIndex = 2
        Me.Bt_確定.Text = "確　　定"
        Me.ToolTip_説明.SetToolTip(Me.Bt_確定, "列固定の設定を確定する（Ctrl+R）")
        Me.Bt_確定.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "固定したい列にチェックを入れてください"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(285, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "チェックを入れた一番下の項目まで固定されます"
        '
        'F_列の固定
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(319, 387)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Bt_確定)
        Me.Controls.Add(Me.CList_項目一覧)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_列の固定"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "項目の固定設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CList_項目一覧 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Bt_確定 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip_説明 As System.Windows.Forms.ToolTip
End Class
