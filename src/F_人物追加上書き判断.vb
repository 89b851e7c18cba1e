'================================================================================
'　機能：追加&&上書き時判断画面
'================================================================================
Public Class F_人物追加上書き判断

#Region "起動処理"
    ''' <summary>
    ''' Builds one radio button per Overlap entry inside the panel. Each entry is split on ";" and
    ''' field 1 becomes the label, while the button name ends with the entry index so that Bt_実行 can
    ''' map the choice back to Overlap. Buttons are stacked 30 pixels apart starting at 5, giving
    ''' tops of 5, 35 and 65 for three entries.
    ''' </summary>
    Private Sub F_人物追加上書き判断_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '対象名表示
        Lab_対象名.Text = Str2
        '一覧表示エリアクリア
        Panel_上書き対象.Controls.Clear()
        '座標のセット
        I = 5
        For I2 As Integer = 0 To UBound(Overlap)
            'オブジェクト生成
            OP1 = New RadioButton
            With OP1
                'オブジェクト名の設定
                .Name = "OP_上書き対象_" & I2
                'データのセパレータ到達まで読み取る
                TempBox = Split(Overlap(I2), ";")
                'ラジオボタンテキスト設定
                .Text = TempBox(1)
                '座標のセット
                .Top = I
                .Left = 5
                .AutoSize = True
                ' After auto-sizing, a label narrower than the panel is widened to the panel width
                ' minus 30, so a 300-wide panel gives a 270-wide button.
                If .Width < Panel_上書き対象.Width Then
                    .AutoSize = False
                    .Width = Panel_上書き対象.Width - 30
                End If
                ' The targets start disabled while 追加 is checked; OP_CheckedChanged re-enables
                ' them only when 上書き is chosen.
                If OP_追加.Checked = True Then
                    .Enabled = False
                End If
                .Cursor = Cursors.Hand
            End With
            'パネルにラジオボタンを入れる
            Panel_上書き対象.Controls.Add(OP1)

            'y座標の移動
            I = I + 30
        Next
    End Sub
#End Region

#Region "フォームの状態を抜け"
    Private Sub F_人物追加上書き判断_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' A user close is cancelled while Jouken(0) is still empty, and Bt_実行 fills it from the
        ' combo before calling Me.Close.
        If e.CloseReason = CloseReason.UserClosing Then
            If Jouken(0) = "" Then
                '閉じない
                e.Cancel = True
            End If
        End If
    End Sub
#End Region

#Region "ラジオボタンが押された時"
    Private Sub OP_CheckedChanged(sender As Object, e As EventArgs) Handles OP_しない.CheckedChanged, OP_追加.CheckedChanged, OP_上書き.CheckedChanged
        '追加
        If sender.name = "OP_追加" Or sender.name = "OP_しない" Then
            ' FLG is reused here as the enabled state applied to every target button in the panel.
            FLG = False
        End If
        '上書き
        If sender.name = "OP_上書き" Then
            FLG = True
        End If
        For I As Integer = 0 To Panel_上書き対象.Controls.Count - 1
            Panel_上書き対象.Controls(I).Enabled = FLG
        Next
    End Sub
#End Region

#Region "パネルにマウスポインタがあった時"
    Private Sub Panel_上書き対象_MouseHover(sender As Object, e As EventArgs) Handles Panel_上書き対象.MouseHover
        '自身にフォーカスをセット
        Panel_上書き対象.Select()
    End Sub
#End Region

#Region "実行ボタンが押された時"
    Private Sub Bt_実行_Click(sender As Object, e As EventArgs) Handles Bt_実行.Click
        'チェックのリセット
        FLG = False
        I = -1
        If OP_上書き.Checked Then
            '上書き対象のチェックがあれば取得する
            For Each OP1 As RadioButton In Panel_上書き対象.Controls
                If OP1.Checked Then
                    ' The index is taken from the text after the last "_" of the name, so
                    ' "OP_上書き対象_2" gives 2.
                    I = Mid(OP1.Name, InStrRev(OP1.Name, "_") + 1)
                    FLG = True
                    Exit For
                End If
            Next
            'チェック入ってない時
            If FLG = False Then
                MsgBox("上書き対象を選択してください", vbExclamation, "【注意】")
                Panel_上書き対象.Select()
                Exit Sub
            End If
            '複数結果出る場合の注意
            If Combo_動作.SelectedIndex = 1 Then
                MsgBox("複数結果が出た際は再度表示されますのでご注意ください", vbExclamation, "【注意】")
            End If
        End If
        '適用対象の選択無い時
        If Combo_動作.SelectedIndex = -1 Then
            MsgBox("適用対象を選択してください", vbExclamation, "【注意】")
            Combo_動作.Select()
            Exit Sub
        End If
        '上書き対象格納
        If I <> -1 Then
            ' The chosen index is replaced by the text before the first ";" of that Overlap entry,
            ' so "12;…" stores 12 in I.
            I = Mid(Overlap(I), 1, InStr(Overlap(I), ";") - 1)
        End If
        '適用状態の格納
        If Combo_動作.SelectedIndex = 0 Then
            Jouken(0) = "1つずつ"
        End If
        If Combo_動作.SelectedIndex = 1 Then
            Jouken(0) = "全て適用"
        End If
        '上書き・終了状態の格納
        If OP_追加.Checked Then
            Jouken(1) = "追加"
        End If
        If OP_上書き.Checked Then
            Jouken(1) = "上書き"
        End If
        If OP_しない.Checked Then
            Jouken(1) = "終了"
        End If
        '終了
        Me.Close()
    End Sub
#End Region

End Class
