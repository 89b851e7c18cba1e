''' <summary>
''' Lets the user split the values of a chosen item among rows, each row holding comma-separated
''' values and a head count, and stores the result in the shared Haibun string. Picking an item in
''' Combo_項目 rebuilds the panel rows through DeletePanelControls and MakeAndAddForPanelControl. Row
''' 1 comes from the designer, and later rows are created at runtime and found by name through
''' Panel_項目対象.Controls. Bt_追加 moves listed values into one row and removes them from every other
''' row. Bt_設定完了 checks the rows, joins them into Haibun and closes the form. Save and expand pass
''' rows through AtaiBox to F_履歴.
''' </summary>
Public Class F_配分

    Private Sub F_配分_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Combo_項目.Items.Clear()

        ' Each ItemData entry is a ';'-separated record of name, kind and comma-separated values,
        ' and only records whose kind is "Combo" are offered.
        For idx As Integer = 0 To UBound(ItemData)

            TempBox = Split(ItemData(idx), ";")

            If TempBox(1) = "Combo" Then
                Combo_項目.Items.Add(TempBox(0))
            End If

        Next

        ' This is the target total that Bt_設定完了 compares the summed head counts against.
        Lab_結果項目.Text = H - 1

        Str1 = ""

        ' Index 0 is skipped because the save path puts the "<@>name" header there, and entries
        ' from 1 on are rows.
        For idx As Integer = 1 To UBound(AtaiBox)
            Str1 = Str1 & AtaiBox(idx) & vbCrLf
        Next
        ToolTip_説明.SetToolTip(Lab_結果項目, Str1)

        ' Row 1 is never removed, so a count of 1 matches the bare form until an item is chosen.
        DeletePanelControls()
        Lab_コントロール数.Text = 1

        If Haibun = "" Then
            Exit Sub
        End If

        ' Haibun holds the item name, then one "values<@>count" segment per row. Setting
        ' SelectedItem runs Combo_項目_SelectedIndexChanged, which rebuilds the rows and resets
        ' Lab_コントロール数, so the loop below reads the new row count.
        TempBox3 = Split(Haibun, ";")
        Combo_項目.SelectedItem = TempBox3(0)

        For idx As Integer = 1 To CInt(Lab_コントロール数.Text)

            TextB(0) = Panel_項目対象.Controls("Text_項目_" & Format(idx, "00"))
            TextB(1) = Panel_項目対象.Controls("Text_人数_" & Format(idx, "00"))

            ' TempBox3(idx) is row idx because Bt_設定完了 writes every row, with empty ones written
            ' as "<@>".
            TempBox2 = Split(TempBox3(idx), "<@>")

            TextB(0).Text = TempBox2(0)
            TextB(1).Text = TempBox2(1)

            If TextB(0).Text = "" Then
                Continue For
            End If

            ' Values no longer in the item's list are dropped, so "A,X,B" with X missing becomes
            ' "A,B". Rows whose values are all found are left as they are.
            TempBox = Split(TextB(0).Text, ",")
            FLG = False

            '項目が既に存在するか確認
            For pos As Integer = 0 To UBound(TempBox)
                I = List_項目データ一覧.FindStringExact(TempBox(pos))
                If I = -1 Then
                    TempBox(pos) = ""
                    FLG = True
                End If
            Next

            If FLG = False Then
                Continue For
            End If

            TextB(0).Text = ""

            For pos As Integer = 0 To UBound(TempBox)
                If TempBox(pos) <> "" Then
                    TextB(0).Text = TextB(0).Text & TempBox(pos) & ","
                End If
            Next

            ' Removes the trailing comma added by the loop above; a row whose values are all gone
            ' stays empty.
            If TextB(0).Text <> "" Then TextB(0).Text = Mid(TextB(0).Text, 1, Len(TextB(0).Text) - 1)

        Next

    End Sub

    Private Sub F_配分_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' The Ctrl shortcuts fire the buttons through PerformClick, so the same checks run as for
        ' a mouse click.
        If (e.Modifiers And Keys.Control) = Keys.Control Then
            If e.KeyCode = Keys.R Then
                Bt_設定完了.PerformClick()
            ElseIf e.KeyCode = Keys.H Then
                Bt_解除.PerformClick()
            ElseIf e.KeyCode = Keys.S Then
                Bt_配分保存.PerformClick()
            ElseIf e.KeyCode = Keys.D Then
                Bt_配分展開.PerformClick()
            ElseIf e.KeyCode = Keys.P Then
                Bt_追加.PerformClick()
            End If
        End If

    End Sub

    Private Sub Combo_項目_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo_項目.SelectedIndexChanged

        DeletePanelControls()

        If Combo_項目.SelectedIndex = -1 Then
            Exit Sub
        End If

        '選択された項目の情報を検索
        TempBox = (From item In ItemData
                   Where item.StartsWith(Combo_項目.SelectedItem.ToString() & ";")).ToArray

        ' Only the first record whose name matches is used. Its third field is the comma-separated
        ' value list.
        TempBox = Split(TempBox(0), ";")
        TempBox2 = Split(TempBox(2), ",")
        PosY2 = 33

        ' There is one row per value. For "A,B,C" this gives 3 rows: row 1 from the designer, then
        ' rows 2 and 3 built with K = 2 and 3, starting at PosY2 33 and stepping 27. The target
        ' combo gets テキストボックス1 to 3 in row order, which is the order Bt_追加 relies on.
        Lab_コントロール数.Text = TempBox2.Length

        For idx As Integer = 0 To UBound(TempBox2) - 1
            K = idx + 2
            MakeAndAddForPanelControl()
            Combo_項目データ一覧.Items.Add("テキストボックス" & idx + 1) '格納先のコンボボックスにテキストボックス選択肢追加
        Next
        Combo_項目データ一覧.Items.Add("テキストボックス" & UBound(TempBox2) + 1) '格納先のコンボボックスにテキストボックス選択肢追加

        ' All values start in row 1, and Bt_追加 moves them to other rows from there.
        Text_項目_01.Text = TempBox(2)
        TempBox = Split(TempBox(2), ",")

        For idx As Integer = 0 To UBound(TempBox)
            List_項目データ一覧.Items.Add(TempBox(idx))
        Next

    End Sub

    Private Sub Text_人数_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_人数_01.KeyPress

        ' Only digits and Backspace are accepted as typed characters.
        If (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If

    End Sub

    Private Sub Text_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_項目_01.KeyDown, Text_人数_01.KeyDown

        If e.KeyCode <> Keys.Down And e.KeyCode <> Keys.Up Then
            Exit Sub
        End If

        Text1 = sender
        ' The row number is the digits after the last '_', so "Text_人数_03" gives 3, and Down then
        ' targets row 4.
        I = Mid(Text1.Name, InStrRev(Text1.Name, "_") + 1)

        If e.KeyCode = Keys.Down Then
            I = I + 1
        End If

        If e.KeyCode = Keys.Up Then
            I = I - 1
        End If

        If sender.name Like "*項目*" Then
            Text1 = Panel_項目対象.Controls("Text_項目_" & Format(I, "00"))
        End If

        If sender.name Like "*人数*" Then
            Text1 = Panel_項目対象.Controls("Text_人数_" & Format(I, "00"))
        End If

        ' Controls(key) returns Nothing when no control has that name, so Up on row 1 or Down on
        ' the last row does nothing.
        If Text1 Is Nothing Then
            Exit Sub
        End If
        Text1.Select()

    End Sub

    Private Sub Text_Enter(sender As Object, e As EventArgs) Handles Text_項目_01.Enter, Text_人数_01.Enter

        sender.selectall()

    End Sub

    Private Sub Text_項目_Leave(sender As Object, e As EventArgs) Handles Text_項目_01.Leave

        ' This strips one leading comma and one trailing comma and replaces ",," pairs, so
        ' hand-typed lists split cleanly later.
        If sender.text Like ",*" Then
            sender.text = Mid(sender.text, 2)
        End If

        If sender.text Like "*," Then
            sender.text = Mid(sender.text, 1, Len(sender.text) - 1)
        End If

        If sender.text Like "*,,*" Then
            sender.text = Replace(sender.text, ",,", ",")
        End If

    End Sub

    Private Sub Bt_追加_Click(sender As Object, e As EventArgs) Handles Bt_追加.Click

        'リスト選択されていない場合
        If List_項目データ一覧.SelectedItems.Count = 0 Then
            MsgBox("追加する値を選択してください", vbExclamation, "【注意】")
            List_項目データ一覧.Select()
            Exit Sub
        End If

        '格納先が選択されていない場合
        If Combo_項目データ一覧.SelectedIndex = -1 Then
            MsgBox("追加先を設定してください", vbExclamation, "【注意】")
            Combo_項目データ一覧.Select()
            Exit Sub
        End If

        '格納先のインデックスからテキストボックス情報取得
        I = Combo_項目データ一覧.SelectedIndex + 1
        Text1 = Panel_項目対象.Controls("Text_項目_" & Format(I, "00"))

        ' When overwrite is checked the row's old text is replaced. Otherwise the new values are
        ' appended after a separating comma.
        If Check_上書き.Checked = True Then
            Text1.Text = ""
        End If

        If Check_上書き.Checked = False And Text1.Text <> "" Then
            Text1.Text = Text1.Text & ","
        End If

        For idx As Integer = 1 To List_項目データ一覧.SelectedItems.Count
            Text1.Text = Text1.Text & List_項目データ一覧.SelectedItems(idx - 1) & ","
        Next

        ' This drops the comma left after the last appended value.
        Text1.Text = Mid(Text1.Text, 1, Len(Text1.Text) - 1)

        'コントロールの設定項目をチェック
        For idx As Integer = 1 To Lab_コントロール数.Text

            '追加先以外をチェック
            TextB(0) = Panel_項目対象.Controls("Text_項目_" & Format(idx, "00"))

            ' The target row is skipped, so only the other rows lose the moved values.
            If TextB(0).Name = Text1.Name Then
                Continue For
            End If

            'リストに選択されている数値を削除
            For pos As Integer = 0 To List_項目データ一覧.SelectedItems.Count - 1

                ' Each selected value is taken out of every other row, so a value sits in one row
                ' only. Whole values are compared, so "AB" stays when "A" moves.
                Str2 = List_項目データ一覧.SelectedItems(pos)

                TextB(0).Text = Join(Split(TextB(0).Text, ",").Where(Function(v) v <> Str2).ToArray(), ",")

            Next

        Next

    End Sub

    Private Sub Bt_設定完了_Click(sender As Object, e As EventArgs) Handles Bt_設定完了.Click

        'コンボボックス未選択の場合
        If Combo_項目.SelectedIndex = -1 Then
            MsgBox("配分対象の項目を選択してください", vbExclamation, "【注意】")
            Combo_項目.Select()
            Exit Sub
        End If

        J = 0
        K = 0
        ' ReDim gives count+1 slots. The last slot stays Nothing, which VB treats as equal to "",
        ' so the Haibun join drops it, while empty rows store "<@>" and are kept.
        ReDim TempBox(Lab_コントロール数.Text)

        For idx As Integer = 1 To Lab_コントロール数.Text

            TextB(0) = Panel_項目対象.Controls("Text_項目_" & Format(idx, "00"))
            TextB(1) = Panel_項目対象.Controls("Text_人数_" & Format(idx, "00"))

            '項目のみ未入力で人数入力されている場合
            If TextB(0).Text <> "" And TextB(1).Text = "" Or
                TextB(0).Text = "" And TextB(1).Text <> "" Then
                ' And binds tighter than Or, so this fires when exactly one of the pair is filled.
                MsgBox("項目と人数は必ずセットで入力してください", vbExclamation, "【注意】")
                TextB(0).Select()
                Exit Sub
            End If

            '項目が登録されていない場合
            TempBox2 = Split(TextB(0).Text, ",")

            ' Checking stops at the first empty piece of the split.
            For pos As Integer = 0 To UBound(TempBox2)

                If TempBox2(pos) = "" Then
                    Exit For
                End If

                If List_項目データ一覧.FindStringExact(TempBox2(pos)) = -1 Then
                    MsgBox("リストに含まれる項目のみが使用可能です", vbExclamation, "【注意】")
                    TextB(0).Select()
                    Exit Sub
                End If
            Next

            '未入力項目をカウント
            If TextB(0).Text = "" Then
                J = J + 1
            End If

            '人数が入力されていれば加算
            If TextB(1).Text <> "" Then
                ' The summed counts must equal Lab_結果項目. With a target of 10, counts 3 and 7 pass,
                ' while 3 and 6 fail.
                K = K + CInt(TextB(1).Text)
            End If

            TempBox(idx - 1) = TextB(0).Text & "<@>" & TextB(1).Text

        Next

        'すべての項目が未入力の場合
        If J = CInt(Lab_コントロール数.Text) Then
            MsgBox("項目を設定してください", vbExclamation, "【注意】")
            Text_項目_01.Select()
            Exit Sub
        End If

        '対象人数が結果項目と異なる場合
        If K > CInt(Lab_結果項目.Text) Then
            MsgBox("対象人数が結果項目数よりも多いです。減らしてください", vbExclamation, "【注意】")
            Text_人数_01.Select()
            Exit Sub
        End If

        If K < CInt(Lab_結果項目.Text) Then
            MsgBox("対象人数が結果項目数よりも少ないです。増やしてください", vbExclamation, "【注意】")
            Text_人数_01.Select()
            Exit Sub
        End If

        ' Haibun becomes the name plus each row's segment, which is the format Load reads back.
        Haibun = Combo_項目.SelectedItem.ToString

        For idx As Integer = 0 To UBound(TempBox)
            If TempBox(idx) <> "" Then
                Haibun = Haibun & ";" & TempBox(idx)
            End If
        Next

        Me.Close()

    End Sub

    Private Sub Bt_解除_Click(sender As Object, e As EventArgs) Handles Bt_解除.Click

        ' With Haibun empty, the next Load stops right after resetting the rows.
        Haibun = ""
        Text_項目_01.Text = ""
        Text_人数_01.Text = ""
        Me.Close()

    End Sub

    Private Sub Bt_配分保存_Click(sender As Object, e As EventArgs) Handles Bt_配分保存.Click, Bt_配分展開.Click

        '保存ボタンクリックの場合
        If sender.name = "Bt_配分保存" Then

            If Combo_項目.SelectedIndex = -1 Then
                MsgBox("保存対象が存在しません", vbExclamation, "【注意】")
                Combo_項目.Select()
                Exit Sub
            End If

            If Text_項目_01.Text = "" Then
                MsgBox("保存対象が存在しません", vbExclamation, "【注意】")
                Text_項目_01.Select()
                Exit Sub
            End If

            ' AtaiBox(0) gets the "<@>name" header and each later slot gets one row. F_履歴 is then
            ' shown modally with BtValue and KouHai set.
            BtValue = "保存"
            ReDim AtaiBox(Lab_コントロール数.Text)
            AtaiBox(0) = "<@>" & Combo_項目.SelectedItem.ToString

            For idx As Integer = 1 To UBound(AtaiBox)

                '保存
                TextB(0) = Panel_項目対象.Controls("Text_項目_" & Format(idx, "00"))
                TextB(1) = Panel_項目対象.Controls("Text_人数_" & Format(idx, "00"))

                ' Filling stops at the first row whose control is not found.
                If TextB(0) Is Nothing Then
                    Exit For
                Else
                    AtaiBox(idx) = TextB(0).Text & "<@>" & TextB(1).Text
                End If
            Next

        ElseIf sender.name = "Bt_配分展開" Then
            BtValue = "展開"
        End If

        '履歴フォーム起動
        KouHai = "Haibun"
        F_履歴.ShowDialog()

        ' EndFG after the dialog decides whether anything else happens here.
        If EndFG = False Then
            Exit Sub
        End If

        '保存ボタンを押したのであれば、フォーム上の現在の入力状態を保存して終了
        If BtValue = "保存" Then
            Exit Sub
        End If

        '展開の場合、追加されたコントロールを削除
        For idx As Integer = 2 To Lab_コントロール数.Text
            TextB(0) = Panel_項目対象.Controls("Text_項目_" & Format(idx, "00"))
            TextB(1) = Panel_項目対象.Controls("Text_対象_" & Format(idx, "00"))
            Panel_項目対象.Controls.Remove(TextB(0))
            Panel_項目対象.Controls.Remove(TextB(1))
        Next

        '値をクリアした上で比較
        Text_項目_01.Text = ""
        Text_人数_01.Text = ""
        KaisiNo = 1
        ' "<@>name" splits into "" and the name, so the name is at index 1.
        TempBox = Split(AtaiBox(0), "<@>")

        I = Combo_項目.FindStringExact(TempBox(1))

        If I = -1 Then
            MsgBox("該当項目が存在しません", vbExclamation, "【注意】")
            Exit Sub
        Else
            ' Clearing the selection first makes SelectedIndexChanged run again even when the same
            ' item was already selected, so the rows are rebuilt before they are filled.
            Combo_項目.SelectedIndex = -1
            Combo_項目.SelectedItem = TempBox(1)
        End If

        ' AtaiBox entries from 1 on map to rows by index, in the "values<@>count" form the save
        ' path writes.
        For idx As Integer = 1 To UBound(AtaiBox)
            TextB(0) = Panel_項目対象.Controls("Text_項目_" & Format(idx, "00"))
            TextB(1) = Panel_項目対象.Controls("Text_人数_" & Format(idx, "00"))
            TempBox = Split(AtaiBox(idx), "<@>")
            TextB(0).Text = TempBox(0)
            TextB(1).Text = TempBox(1)
        Next

        ' Focus goes to the last row's item box.
        I = CInt(Lab_コントロール数.Text)
        Text1 = Panel_項目対象.Controls("Text_項目_" & Format(I, "00"))
        Text1.Select()

    End Sub

    '配分パネル内のコントロールを削除
    Public Sub DeletePanelControls()

        ' Rows 2 to count are removed and disposed, and ?. skips any control not found.
        ' Lab_コントロール数 is left unchanged, so callers reset it.
        For idx As Integer = 2 To Lab_コントロール数.Text
            TextB(0) = Panel_項目対象.Controls("Text_項目_" & Format(idx, "00"))
            TextB(1) = Panel_項目対象.Controls("Text_人数_" & Format(idx, "00"))
            Lab1 = Panel_項目対象.Controls("Lab_人_" & Format(idx, "00"))
            Panel_項目対象.Controls.Remove(TextB(0))
            Panel_項目対象.Controls.Remove(TextB(1))
            Panel_項目対象.Controls.Remove(Lab1)
            TextB(0)?.Dispose()
            TextB(1)?.Dispose()
            Lab1?.Dispose()
        Next

        ' Both lists are cleared, so the next item starts with only its own values and targets.
        List_項目データ一覧.Items.Clear()
        Combo_項目データ一覧.Items.Clear()

    End Sub

    '配分パネル内にコントロール追加
    Public Sub MakeAndAddForPanelControl()

        ' When the panel has more than 11 controls, the next row goes 27 below the last row.
        ' Otherwise PosY2 is whatever the caller set, 33 for the first added row.
        If Panel_項目対象.Controls.Count > 11 Then
            ' The last row's count box; its label sits 4 pixels lower.
            PosY2 = Panel_項目対象.Controls(Panel_項目対象.Controls.Count - 2).Top + 27
        End If

        ' idx 0 is the item box and idx 1 the count box. Their handlers match row 1's Handles
        ' clauses, so new rows behave the same way.
        For idx As Integer = 0 To 1

            TextB(idx) = New TextBox
            With TextB(idx)
                If idx = 0 Then
                    .Name = "Text_項目_" & Format(K, "00")
                    .Bounds = New Rectangle(3, PosY2, 208, 22)
                    .ImeMode = ImeMode.Hiragana
                    AddHandler .Enter, AddressOf Text_Enter
                    AddHandler .Leave, AddressOf Text_項目_Leave
                    AddHandler .KeyDown, AddressOf Text_KeyDown
                Else
                    .Name = "Text_人数_" & Format(K, "00")
                    .Bounds = New Rectangle(231, PosY2, 65, 22)
                    .ImeMode = ImeMode.Disable
                    .TextAlign = HorizontalAlignment.Center
                    AddHandler .KeyPress, AddressOf Text_人数_KeyPress
                    AddHandler .Enter, AddressOf Text_Enter
                    AddHandler .KeyDown, AddressOf Text_KeyDown
                End If
            End With
            Panel_項目対象.Controls.Add(TextB(idx))
        Next

        Lab1 = New Label
        With Lab1
            .Name = "Lab_人_" & Format(K, "00")
            .Text = "人"
            .SetBounds(301, PosY2 + 4, 22, 15)
        End With
        Panel_項目対象.Controls.Add(Lab1)
        ' The next row will sit 27 pixels lower.
        PosY2 = PosY2 + 27

    End Sub

End Class
