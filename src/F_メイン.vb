''' <summary>
''' Runs the main window: loading reads the people, item definitions and two history lists from text
''' files under DataPath into shared arrays, and creates any file that is missing. Each person is
''' one line of ';'-separated fields shaped 'name&lt;@&gt;value'. The user types items into rows of
''' paired boxes Text_項目_NN and Text_対象_NN; NumUD_コントロール数 holds the number the next row will take,
''' so rows 01 to Value-1 exist. Conditions narrow FileData into NukiFileD, and the run button
''' places people at random onto the rows, either drawn from the whole pool or by per-value quotas.
''' Helpers share globals such as I, FlgBox, IntBox, RndInt and StrBox, which callers set right
''' before each call.
''' </summary>
Public Class F_メイン
    '***************************************************************************************
    '   初期表示
    '***************************************************************************************
    Private Sub F_メイン_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim I2 As Integer
        Dim K2 As Integer

        '   ファイル保存用フォルダ関係
        If Dir(DataPath, vbNormal) = "" Then
            ' Dir returns an empty string when nothing matches DataPath, so the folder is created
            ' before any of the files below are opened or written.
            IO.Directory.CreateDirectory(DataPath)
        End If

        '   標準フォント
        MyFont = New Font(List_対象人物一覧.Font.FontFamily, List_対象人物一覧.Font.Size)

        '   読み込みファイルバッファー関係
        K = 0
        ' FileData starts with one slot so the read loop can write index 0 before it grows the
        ' array.
        ReDim FileData(K)

        '   登録人物関係
        I = 0
        ' MonData.txt holds one registered person per line; blank lines are skipped, and each kept
        ' line is both stored in FileData and shown in the list.
        MyFile = DataPath & "MonData.txt"

        If IO.File.Exists(MyFile) Then
            '   登録人物ファイル履歴読込
            Using MySR As New IO.StreamReader(MyFile, System.Text.Encoding.Default)
                Do Until MySR.EndOfStream
                    Str1 = MySR.ReadLine()
                    '   登録人物一覧を作成
                    If Str1 <> "" Then
                        FileData(I) = Str1
                        I += 1
                        ' The array always keeps one spare slot after the last entry read. The
                        ' spare is dropped after the loop, unless it is the only slot.
                        ReDim Preserve FileData(I)

                        '   人物一覧に吐き出し
                        TempBox = Split(Str1, ";")
                        ' Each line is split into fields at ';' and each field into name and value
                        ' at '<@>'; the list text is the first field's value followed by the
                        ' second field's value in parentheses, so 名前<@>A;作品名<@>B;... is shown as
                        ' A(B).
                        TempBox2 = Split(TempBox(0), "<@>")
                        Str1 = TempBox2(1) & "("
                        TempBox2 = Split(TempBox(1), "<@>")
                        Str1 = Str1 & TempBox2(1) & ")"
                        List_対象人物一覧.Items.Add(Str1)
                    End If
                Loop
            End Using

            '   読込集計
            If I > 0 Then
                I -= 1
                ReDim Preserve FileData(I)
            End If

        Else
            '   登録人物ファイル作成
            Using MySW As New IO.StreamWriter(MyFile, False, System.Text.Encoding.Default)
                ' A missing file is created holding one empty line, and FileData(0) is set to an
                ' empty string, which DispName and Bt_条件設定 both read as no people registered.
                MySW.WriteLine("")
            End Using
            FileData(0) = ""
        End If

        '   登録項目データ関係
        ReDim ItemData(0)
        I = 0
        ' ItemData.txt is read the same way as MonData.txt, one definition per non-blank line; the
        ' defaults below show the layout, a header row followed by one ';'-separated definition
        ' per item.
        MyFile = DataPath & "ItemData.txt"

        If IO.File.Exists(MyFile) Then
            '   登録項目データ履歴読込
            Using MySR As New IO.StreamReader(MyFile, System.Text.Encoding.Default)

                '   登録項目一覧を作成
                Do Until MySR.EndOfStream
                    Str1 = MySR.ReadLine()
                    If Str1 <> "" Then
                        ItemData(I) = Str1
                        I += 1
                        ReDim Preserve ItemData(I)
                    End If
                Loop
            End Using
            ' Drops the spare slot the loop leaves after the last line read.
            I -= 1
            ReDim Preserve ItemData(I)
        Else
            '   登録項目データ履歴作成
            ReDim ItemData(3)
            ' With no file, four entries are built: a header naming the seven columns, then 名前 as
            ' a text entry with Hiragana input, 作品名 as a combo, and 性別 as a combo whose choices
            ' are listed with commas.
            ItemData(0) = "項目名;コントロール種類;データ内容;IME;入力規則;桁数;列固定"
            ItemData(1) = "名前;Text;;IME-Hira;;;True"
            ItemData(2) = "作品名;Combo;;;;;True"
            ItemData(3) = "性別;Combo;男,女,両性,無性,不明;;;;True"

            Using MySW As New IO.StreamWriter(MyFile, False, System.Text.Encoding.Default)
                ' The defaults are written back so the file exists on the next start.
                For K2 = 0 To 3
                    MySW.WriteLine(ItemData(K2))
                Next K2
            End Using
        End If

        '   項目設定用関係
        ReDim HistBox(0)
        ' HistBox begins as a single empty entry, so index 0 can be read even when the file is
        ' missing or holds only blank lines.
        HistBox(0) = ""
        I = 0
        MyFile = DataPath & "HistFile.txt"

        If IO.File.Exists(MyFile) Then
            '   履歴ファイル読込
            Using MySR As New IO.StreamReader(MyFile, System.Text.Encoding.Default)
                Do Until MySR.EndOfStream
                    Str1 = MySR.ReadLine()
                    '   項目設定用保管
                    If Str1 <> "" Then
                        HistBox(I) = Str1
                        I += 1
                        ReDim Preserve HistBox(I)
                    End If
                Loop
            End Using
            '   読込集計
            If I > 0 Then
                I -= 1
                ReDim Preserve HistBox(I)
            End If
        Else
            '   履歴ファイル作成（保管は行わない）
            Using MySW As New IO.StreamWriter(MyFile, False, System.Text.Encoding.Default)
                MySW.WriteLine("")
            End Using
        End If

        '   配分設定データ関係
        ReDim HaibunHist(0)
        ' HaibunHistFile.txt follows the same pattern as HistFile.txt, filling HaibunHist and
        ' creating an empty file when none exists.
        HaibunHist(0) = ""
        I = 0
        MyFile = DataPath & "HaibunHistFile.txt"

        If IO.File.Exists(MyFile) Then
            '   配分履歴ファイル読込
            Using MySR As New IO.StreamReader(MyFile, System.Text.Encoding.Default)
                Do Until MySR.EndOfStream
                    Str1 = MySR.ReadLine()
                    '   配分設定用保管
                    If Str1 <> "" Then
                        HaibunHist(I) = Str1
                        I += 1
                        ReDim Preserve HaibunHist(I)
                    End If
                Loop
            End Using

            '   読込集計
            If I > 0 Then
                I -= 1
                ReDim Preserve HaibunHist(I)
            End If
        Else
            '   配分履歴ファイル作成（保管は行わない）
            Using MySW As New IO.StreamWriter(MyFile, False, System.Text.Encoding.Default)
                MySW.WriteLine("")
            End Using
        End If

        '   一覧サイズ設定
        ListWidthSet()

        '   位置情報リセット
        PosX = 7
        ' PosX and PosY are the panel coordinates where MakeAndAddForPanelControl places the next
        ' row; 34 is the top of row 02 under the first row, and each row adds 27 pixels.
        PosY = 34

        '   配分情報リセット
        Haibun = ""

        '   条件内容リセット
        ReDim Jouken(0)

        '   読込ブランク戻り値を生成
        ReDim ReadBox(0)
        ' These shared arrays are reset to a single empty entry so that index 0 can be read before
        ' anything fills them.
        ReadBox(0) = ""

        '   項目データ一覧のバックアップ情報リセット
        ReDim PuFileData(0)
        PuFileData(0) = ""

        '   項目対象の取得情報リセット
        ReDim TextB(1)

        '   配分項目内容のリセット
        ReDim AtaiBox(0)
        AtaiBox(0) = ""

        '   写し取るファイルサイズを割り出し
        ReDim StrBox(UBound(FileData))
        ' StrBox starts as a copy of FileData, the same source DispName copies when all people are
        ' shown.
        For I2 = 0 To UBound(FileData)
            StrBox(I2) = FileData(I2)
        Next I2

    End Sub

    '***************************************************************************************
    '   ショートカットキー
    '***************************************************************************************
    Private Sub F_メイン_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        ' Only the Control bit is tested, so Ctrl+Shift with the same letter also triggers the
        ' button. Each shortcut goes through PerformClick, so it runs the same checks as a mouse
        ' click.
        If (e.Modifiers And Keys.Control) = Keys.Control Then
            If e.KeyCode = Keys.R Then
                Bt_実行.PerformClick()
            ElseIf e.KeyCode = Keys.E Then
                Bt_人物編集.PerformClick()
            ElseIf e.KeyCode = Keys.H Then
                Bt_配分.PerformClick()
            ElseIf e.KeyCode = Keys.S Then
                Bt_項目保存.PerformClick()
            ElseIf e.KeyCode = Keys.D Then
                Bt_項目展開.PerformClick()
            End If
        End If

    End Sub

    '***************************************************************************************
    '   項目にデータが入っているかを確認し、入ってれば次の設定行を作る
    '***************************************************************************************
    Private Sub Text_項目_TextChanged(sender As Object, e As EventArgs) Handles Text_項目_01.TextChanged

        '   設定箇所割り出し
        ReDim TextB(2)
        ' The row number is the text after the last '_' of the sender's name, for example '03'
        ' from Text_項目_03; the same suffix finds the paired read-only box.
        TextB(0) = sender
        Str1 = Mid(TextB(0).Name, InStrRev(TextB(0).Name, "_") + 1)

        '   対象名を割り出し
        TextB(1) = Panel_項目対象.Controls("Text_対象_" & Str1)

        '   保存ボタン有効
        Bt_項目保存.Enabled = True

        '   空白ならば保存ボタン無効
        If Text_項目_01.Text = "" Then
            ' Saving is allowed only while the first row holds text, whichever row raised the
            ' event.
            Bt_項目保存.Enabled = False
        End If

        '   コントロール数と同じか最終なら下の項目設定行を作る
        If CInt(Str1) < NumUD_コントロール数.Value - 2 Then
            '   追加設定行作成不要

        Else
            '   更新された項目の次の項目が入っているか？
            TextB(2) = Panel_項目対象.Controls("Text_項目_" & CInt(Str1) + 1)
            ' Only the last two rows can change the row count: text typed into the last row adds a
            ' row, and clearing the row before it removes the last row. For example with rows 01
            ' to 04 (Value 5), typing in 04 creates 05, and clearing 03 removes 04.
            If TextB(0).Text <> "" And Not TextB(2) Is Nothing Then
                '   次の項目は作成済み

            ElseIf TextB(0).Text <> "" And CInt(Str1) = NumUD_コントロール数.Value - 1 Then
                '   最終行では項目をセットした時点で行を増やす
                MakeAndAddForPanelControl()

            ElseIf TextB(0).Text = "" And CInt(Str1) = NumUD_コントロール数.Value - 2 Then
                '   最終の一つ前で項目を空にした時点で行を減らす

                '   設定箇所算出
                NumUD_コントロール数.Value -= 1
                ' Value is lowered first so that it names the last row, whose pair is then looked
                ' up and removed from the panel.
                TextB(0) = Panel_項目対象.Controls("Text_項目_" & Format(NumUD_コントロール数.Value, "00"))
                TextB(1) = Panel_項目対象.Controls("Text_対象_" & Format(NumUD_コントロール数.Value, "00"))

                '   設定項目を潰す
                With Panel_項目対象
                    .Controls.Remove(TextB(0))
                    .Controls.Remove(TextB(1))
                End With

                '   位置情報再設定
                PosY -= 27
                ' PosY steps back one row pitch; if that leaves a negative value, the position is
                ' taken instead from the Top of the row that is now last, plus 27.
                If PosY < 0 Then
                    TextB(2) = Panel_項目対象.Controls("Text_項目_" & Format(NumUD_コントロール数.Value - 1, "00"))
                    PosY = TextB(2).Top + 27
                End If
            End If
        End If

    End Sub

    '***************************************************************************************
    '   項目入力欄にて矢印キーで上下の入力箇所に移動する
    '***************************************************************************************
    Private Sub Text_項目_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_項目_01.KeyDown

        ' Only Up and Down are handled; every other key keeps its normal behaviour.
        If e.KeyCode <> Keys.Down And e.KeyCode <> Keys.Up Then
            Exit Sub
        End If

        '   通知があったコントロール名から入力位置を割り出し
        Text1 = sender
        I = Mid(Text1.Name, InStrRev(Text1.Name, "_") + 1)
        '   矢印キーに応じ次の項目に移動
        If e.KeyCode = Keys.Down Then
            I += 1
        End If
        If e.KeyCode = Keys.Up Then
            I -= 1
        End If

        '   移動先があればカーソルを移動
        Text1 = Panel_項目対象.Controls("Text_項目_" & Format(I, "00"))
        If Not Text1 Is Nothing Then
            With Text1
                .Select()
            End With
        End If

    End Sub

    '***************************************************************************************
    '   入力箇所に入ったとき内容を全選択
    '***************************************************************************************
    Private Sub Text_項目_01_Enter(sender As Object, e As EventArgs) Handles Text_項目_01.Enter
        With sender
            ' Selecting all on entry lets a typed value replace the old one at once; the call is
            ' late-bound on sender, and rows added later share this handler.
            .selectall()
        End With
    End Sub

    '***************************************************************************************
    '   履歴Formを呼出前に配分の場合は設定項目を連想配列に持っていく
    '***************************************************************************************
    Private Sub Bt_項目保存_展開_Click(sender As Object, e As EventArgs) Handles Bt_項目展開.Click, Bt_項目保存.Click

        Dim I2 As Integer
        Dim K2 As Decimal

        ' One handler serves both buttons, told apart by the sender's name; BtValue records the
        ' mode before F_履歴 is shown and is tested again after it closes.
        If sender.name = "Bt_項目保存" Then
            '   項目一覧所定値が入っているかの確認
            If Text_項目_01.Text = "" Then
                MsgBox("保存対象が存在しません", vbExclamation, "【注意】")
                Text_項目_01.Select()
                Exit Sub
            End If

            '   項目の値を取得し、保存にセット
            BtValue = "保存"

            '   配分仮置用サイズ設定
            ReDim AtaiBox(CInt(NumUD_コントロール数.Value - 3))

            '   ファイルサイズだけループし項目の値を保管
            For I2 = 0 To UBound(AtaiBox)
                ' Index I2 maps to row I2+1. Rows run 01 to Value-1, so the Value-2 values fill
                ' indexes 0 to Value-3; with Value 5, rows 01, 02 and 03 are copied. A missing row
                ' ends the handler before the dialog is shown.
                Text1 = Panel_項目対象.Controls("Text_項目_" & Format(I2 + 1, "00"))

                '   コントロールチェック
                If Text1 Is Nothing Then
                    Exit Sub
                End If
                AtaiBox(I2) = Text1.Text
            Next I2

        ElseIf sender.name = "Bt_項目展開" Then
            '   項目一覧所定値が入っているかの確認
            If Text_項目_01.Text <> "" Then
                ' Str1 keeps the button pressed: Yes clears the rows before the values are
                ' written, No appends after the current rows, Cancel stops. With an empty first
                ' row there is nothing to keep, so the append path is taken without asking.
                Str1 = MsgBox("現在の内容を上書きする場合は「はい」、" & vbCrLf & "現在の内容に追加する場合は「いいえ」を押してください", vbQuestion + vbYesNoCancel, "【確認】")
                If Str1 = vbCancel Then
                    Exit Sub
                End If
            Else
                Str1 = vbNo
            End If

            '   項目の値を取得し、項目一覧戻しにセット
            BtValue = "展開"
        End If

        '   保存・展開履歴Form呼出（項目の履歴を対象にする）
        KouHai = ""
        ' KouHai is emptied before the dialog, and processing goes on only when EndFG is True once
        ' the dialog closes.
        F_履歴.ShowDialog()

        '   応答が帰ってこなければ終わり
        If Not EndFG Then
            Exit Sub
        End If

        '   展開の場合の処理
        If Not BtValue = "保存" Then
            '   上書きの再から最後までの値をクリア
            If Str1 = vbYes Then
                ' Overwrite removes every row from 02 to the last, then puts the count, PosY and
                ' row 01 back to that one-row state, so new rows start again at 02 and PosY 34.
                For K2 = 2 To NumUD_コントロール数.Value - 1
                    '   表示項目削除
                    TextB(0) = Panel_項目対象.Controls("Text_項目_" & Format(K2, "00"))
                    TextB(1) = Panel_項目対象.Controls("Text_対象_" & Format(K2, "00"))
                    Panel_項目対象.Controls.Remove(TextB(0))
                    Panel_項目対象.Controls.Remove(TextB(1))
                Next K2
                '   行数と位置情報を先頭行のみの状態に戻す
                NumUD_コントロール数.Value = 2
                PosY = 34
                Text_項目_01.Text = ""
                KaisiNo = 1
            Else
                ' Append starts writing at the last row, which is the blank row in normal editing.
                KaisiNo = NumUD_コントロール数.Value - 1
            End If

            '   配分に戻された場合項目一覧に上書き
            For I2 = 0 To UBound(AtaiBox)
                I = KaisiNo + I2
                Text1 = Panel_項目対象.Controls("Text_項目_" & Format(I, "00"))
                ' Each assignment raises Text_項目_TextChanged. When the row written is the current
                ' last row, that handler adds the next row, so the row the following pass writes
                ' to already exists. For example, overwriting with three values fills rows 01, 02
                ' and 03 and leaves a new blank row 04. An empty value raises nothing, so the row
                ' after it is made here.
                If Text1 Is Nothing Then
                    MakeAndAddForPanelControl()
                    Text1 = Panel_項目対象.Controls("Text_項目_" & Format(I, "00"))
                End If
                Text1.Text = AtaiBox(I2)
            Next I2
            ' Focus ends on the last row so the next value can be typed directly.
            I = NumUD_コントロール数.Value - 1
            Text1 = Panel_項目対象.Controls("Text_項目_" & Format(I, "00"))
            Text1.Select()
        End If

    End Sub

    '***************************************************************************************
    '   人物編集
    '***************************************************************************************
    Private Sub Bt_人物編集_Click(sender As Object, e As EventArgs) Handles Bt_人物編集.Click

        '   別Formに遷移し終わるまで待機

        Me.Hide()
        ' PosX and PosY are saved in PosS and restored afterwards, so whatever the edit form does
        ' to these shared values does not change where this form adds its next row.
        PosS(0) = PosX
        PosS(1) = PosY

        ' F_人物編集 is shown modeless, and the loop pumps messages until the form is no longer
        ' visible, so this handler waits like a dialog call while the other form stays
        ' interactive.
        F_人物編集.Show()
        Do
            Application.DoEvents()
        Loop While F_人物編集.Visible

        PosX = PosS(0)
        PosY = PosS(1)

        ' The list is rebuilt from FileData or NukiFileD, as Check_条件 selects, and its scroll
        ' width is recomputed.
        List_対象人物一覧.Items.Clear()
        DispName()
        ListWidthSet()

    End Sub

    '***************************************************************************************
    '   抜き出し単位の全員名義を切り替える
    '***************************************************************************************
    Private Sub OP_CheckedChanged(sender As Object, e As EventArgs) Handles OP_全員.CheckedChanged, OP_選択.CheckedChanged

        ' Switching between the two option buttons can raise this once for each; the list is
        ' cleared at the start of every run, so repeated runs do not duplicate entries.
        List_対象人物一覧.Items.Clear()

        '   全員
        If OP_全員.Checked Then
            ' All mode switches conditions off and empties FileData2, then DispName shows FileData
            ' because Check_条件 is now unchecked.
            Bt_条件設定.Enabled = False
            Check_条件.Checked = False
            '   全員設定に伴い抽出条件を削除
            ReDim FileData2(0)
            FileData2(0) = ""

            DispName()

        Else
            '   選択モード
            Bt_条件設定.Enabled = True
            Check_条件.Checked = True
        End If

        ListWidthSet()

    End Sub

    '***************************************************************************************
    '   条件一覧ボタン
    '***************************************************************************************
    Private Sub Bt_条件設定_Click(sender As Object, e As EventArgs) Handles Bt_条件設定.Click

        Dim I2 As Long
        Dim I3 As Integer
        Dim J2 As Integer
        Dim J3 As Integer
        Dim K2 As Long
        Dim HanniBox() As String

        '   登録人物対象数が０なら条件は選択できない
        If FileData(0) = "" Then
            MsgBox("抜き出し対象が存在しません", vbExclamation, "【注意】")
            Exit Sub
        End If

        '   別Formに遷移し終わるまで待機

        EndFG = False

        ' EndFG is cleared before F_抜き出し条件 and must be True after it closes; otherwise the current
        ' filter and list stay as they are.
        F_抜き出し条件.ShowDialog()

        If Not EndFG Then
            Exit Sub
        End If

        '   取り出し元リストにて処理を実行
        ReDim FileData2(UBound(FileData))
        ' Filtering works on the copy FileData2, blanking rejected lines, so FileData itself is
        ' left unchanged.
        For J3 = 0 To UBound(FileData)
            FileData2(J3) = FileData(J3)
        Next J3

        '   取り出し条件を抽出
        K = UBound(Jouken)
        ' FlgBox holds one result per condition in Jouken and is reset to False for every person
        ' line.
        ReDim FlgBox(K)
        For J2 = 0 To UBound(FileData2)
            For I2 = 0 To K
                FlgBox(I2) = False
            Next I2

            '   欄区切り分割
            TempBox = Split(FileData2(J2), ";")

            '   取り出し条件の文字数分ループ
            For I3 = 0 To UBound(Jouken)
                '   条件欄項目名分割
                TempBox2 = Split(Jouken(I3), "[@]")

                '   何項目目かを取り出し
                TempBox3 = Split(TempBox2(0), ";")

                '   取り出した項目番号から項目欄の読込個所を割り出し
                For J3 = 0 To UBound(TempBox)
                    ' Each Jouken entry splits at '[@]' into the item part, the operator and then
                    ' one or more values; the item name is the item part up to its first ';'. The
                    ' person's field is the one that starts with that name plus '<@>', matched
                    ' with Like, so a condition on 性別 picks the field 性別<@>男 and J becomes its
                    ' index.
                    If TempBox(J3) Like TempBox3(0) & "<@>*" Then
                        J = J3
                        Exit For
                    End If
                Next J3

                '   項目欄項目名分割
                TempBox3 = Split(TempBox(J), "<@>")

                '   空白を割り出し
                Str2 = ""

                ' For every operator the flag turns True as soon as one listed value satisfies it,
                ' and the literal value 空白 stands for an empty field. So に一致する with values 男 and 女
                ' passes either, and に一致しない passes when the field differs from at least one listed
                ' value.
                Select Case TempBox2(1)

                    Case "に一致する"
                        '   一致していればフラグON(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "="
                            If Str1 = "空白" Then
                                Str1 = ""
                            End If

                            If TempBox3(1) = Str1 Then
                                FlgBox(I3) = True
                                Exit For
                            End If
                        Next J3

                    Case "に一致しない"
                        '   一致していないtrue(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "<>"
                            If Str1 = "空白" Then
                                Str1 = ""
                            End If

                            If TempBox3(1) <> Str1 Then
                                FlgBox(I3) = True
                                Exit For
                            End If
                        Next J3

                    ' The starts-with, ends-with and contains tests use Like with a '*' on the
                    ' open side, so characters such as '?', '#' or '[' in a value act as Like
                    ' patterns.
                    Case "で始まる"
                        '   一致していればフラグON(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "="
                            If Str1 = "空白" Then
                                Str1 = ""
                            End If

                            If TempBox3(1) Like Str1 & "*" Then
                                FlgBox(I3) = True
                                Exit For
                            End If
                        Next J3

                    Case "で始まらない"
                        '   一致していないtrue(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "<>"
                            If Str1 = "空白" Then
                                Str1 = ""
                            End If

                            If Not TempBox3(1) Like Str1 & "*" Then
                                FlgBox(I3) = True
                                Exit For
                            End If
                        Next J3

                    Case "で終わる"
                        '   一致していればフラグON(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "="
                            If Str1 = "空白" Then
                                Str1 = ""
                            End If

                            If TempBox3(1) Like "*" & Str1 Then
                                FlgBox(I3) = True
                                Exit For
                            End If
                        Next J3

                    Case "で終わらない"
                        '   一致していないtrue(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "<>"
                            If Str1 = "空白" Then
                                Str1 = ""
                            End If

                            If Not TempBox3(1) Like "*" & Str1 Then
                                FlgBox(I3) = True
                                Exit For
                            End If
                        Next J3

                    Case "を含む"
                        '   一致していればフラグON(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "="
                            If Str1 = "空白" Then
                                Str1 = ""
                            End If

                            If TempBox3(1) Like "*" & Str1 & "*" Then
                                FlgBox(I3) = True
                                Exit For
                            End If
                        Next J3

                    Case "を含まない"
                        '   一致していないtrue(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "<>"
                            If Str1 = "空白" Then
                                Str1 = ""
                            End If

                            If Not TempBox3(1) Like "*" & Str1 & "*" Then
                                FlgBox(I3) = True
                                Exit For
                            End If
                        Next J3

                    ' Size comparisons treat the field as a number when IsNumeric accepts it and
                    ' compare it with CDbl of the value; otherwise the field's character count is
                    ' compared, so 'abcd' passes より上 3 because 4 > 3.
                    Case "より上"
                        '   より上ならフラグON(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "="
                            If Str1 = "空白" Then
                                Str1 = ""
                            End If
                            '   数値ならば数値で計算される
                            If IsNumeric(TempBox3(1)) Then
                                If CDbl(TempBox3(1)) > CDbl(Str1) Then
                                    FlgBox(I3) = True
                                    Exit For
                                End If
                            Else
                                '   テキストの場合は文字数で換算
                                If Len(TempBox3(1)) > Str1 Then
                                    FlgBox(I3) = True
                                    Exit For
                                End If
                            End If
                        Next J3

                    Case "以上"
                        '   以上ならフラグON(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "="
                            If Str1 = "空白" Then
                                Str1 = ""
                            End If
                            '   数値ならば数値で計算される
                            If IsNumeric(TempBox3(1)) Then
                                If CDbl(TempBox3(1)) >= CDbl(Str1) Then
                                    FlgBox(I3) = True
                                    Exit For
                                End If
                            Else
                                '   テキストの場合は文字数で換算
                                If Len(TempBox3(1)) >= Str1 Then
                                    FlgBox(I3) = True
                                    Exit For
                                End If
                            End If
                        Next J3

                    Case "と等しい"
                        '   と等しいい場合ならフラグON(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "="
                            If Str1 = "空白" Then
                                Str1 = ""
                            End If
                            '   数値ならば数値で計算される
                            If IsNumeric(TempBox3(1)) Then
                                If CDbl(TempBox3(1)) = CDbl(Str1) Then
                                    FlgBox(I3) = True
                                    Exit For
                                End If
                            Else
                                '   テキストの場合は文字数で換算
                                If Len(TempBox3(1)) = Str1 Then
                                    FlgBox(I3) = True
                                    Exit For
                                End If
                            End If
                        Next J3

                    Case "と等しくない"
                        '   と等しくない場合ならフラグON(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "<>"
                            If Str1 = "空白" Then
                                Str1 = ""
                            End If

                            If IsNumeric(TempBox3(1)) Then
                                If Not CDbl(TempBox3(1)) = CDbl(Str1) Then
                                    FlgBox(I3) = True
                                    Exit For
                                End If
                            Else
                                If Not Len(TempBox3(1)) = Str1 Then
                                    FlgBox(I3) = True
                                    Exit For
                                End If
                            End If
                        Next J3

                    Case "以下"
                        '   以下ならフラグON(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "="
                            If Str1 = "空白" Then
                                Str1 = ""
                            End If
                            '   数値ならば数値で計算される
                            If IsNumeric(TempBox3(1)) Then
                                If CDbl(TempBox3(1)) <= CDbl(Str1) Then
                                    FlgBox(I3) = True
                                    Exit For
                                End If
                            Else
                                '   テキストの場合は文字数で換算
                                If Len(TempBox3(1)) <= Str1 Then
                                    FlgBox(I3) = True
                                    Exit For
                                End If
                            End If
                        Next J3

                    Case "より下"
                        '   より下ならフラグON(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "="
                            If Str1 = "空白" Then
                                Str1 = ""
                            End If
                            '   数値ならば数値で計算される
                            If IsNumeric(TempBox3(1)) Then
                                If CDbl(TempBox3(1)) < CDbl(Str1) Then
                                    FlgBox(I3) = True
                                    Exit For
                                End If
                            Else
                                '   テキストの場合は文字数で換算
                                If Len(TempBox3(1)) < Str1 Then
                                    FlgBox(I3) = True
                                    Exit For
                                End If
                            End If
                        Next J3

                    ' 以内 and 以外 read each value as 'low-high' split at '-', and a value that does
                    ' not split into exactly two parts is passed over. 以内 keeps fields from low to
                    ' high inclusive and 以外 keeps fields outside; 15 with '10-20' passes 以内, and
                    ' 'abc' with '1-2' counts as length 3 and passes 以外.
                    Case "以内"
                        '   以内ならフラグON(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "="
                            '   区切り分割
                            HanniBox = Split(Str1, "-")
                            '   分割が出来ていれば処理を続行
                            If HanniBox.Length = 2 Then
                                '   数値ならば数値で計算される
                                If IsNumeric(TempBox3(1)) Then
                                    If CDbl(TempBox3(1)) <= CDbl(HanniBox(1)) And CDbl(TempBox3(1)) >= CDbl(HanniBox(0)) Then
                                        FlgBox(I3) = True
                                        Exit For
                                    End If
                                Else
                                    '   テキストの場合は文字数で換算
                                    If Len(TempBox3(1)) <= HanniBox(1) And Len(TempBox3(1)) >= HanniBox(0) Then
                                        FlgBox(I3) = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Next J3

                    Case "以外"
                        '   以外ならフラグON(三要素以降)
                        For J3 = 2 To UBound(TempBox2)
                            Str1 = TempBox2(J3)
                            Str2 = "="
                            '   区切り分割
                            HanniBox = Split(Str1, "-")
                            '   分割が出来ていれば処理を続行
                            If HanniBox.Length = 2 Then
                                '   数値ならば数値で計算される
                                If IsNumeric(TempBox3(1)) Then
                                    If CDbl(TempBox3(1)) > CDbl(HanniBox(1)) Or CDbl(TempBox3(1)) < CDbl(HanniBox(0)) Then
                                        FlgBox(I3) = True
                                        Exit For
                                    End If
                                Else
                                    '   テキストの場合は文字数で換算
                                    If Len(TempBox3(1)) > HanniBox(1) Or Len(TempBox3(1)) < HanniBox(0) Then
                                        FlgBox(I3) = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Next J3

                End Select

            Next I3
            FLG = True
            '   フラグ結果がANDであればすべての値がTrue
            If AndOr = "And" Then
                For K2 = 0 To K
                    If Not FlgBox(K2) Then
                        FLG = False
                    End If
                Next K2

            ElseIf AndOr = "Or" Then
                '   フラグ結果がOrであれば一つ以上でもTrue
                I = K + 1
                For K2 = 0 To K
                    If Not FlgBox(K2) Then
                        I -= 1
                    End If
                Next K2
                If I = 0 Then
                    FLG = False
                End If
            End If
            '   フラグ結果がFalseであればデータを外す
            If Not FLG Then
                ' Rejected lines are blanked in place; the packing loop below removes them.
                FileData2(J2) = ""
            End If
        Next J2

        '   抽出結果を排除
        ReDim TempBox(0)
        I = 0
        For J3 = 0 To UBound(FileData2)
            If Not FileData2(J3) = "" Then
                TempBox(I) = FileData2(J3)
                I += 1
                ReDim Preserve TempBox(I)
            End If
        Next J3
        I -= 1
        ReDim Preserve TempBox(I)

        '   データ保管
        ReDim NukiFileD(I)
        For K2 = 0 To I
            NukiFileD(K2) = TempBox(K2)
        Next K2

        '   一覧表示クリア
        List_対象人物一覧.Items.Clear()

        '   一覧に表示
        DispName()

        ListWidthSet()

    End Sub

    '***************************************************************************************
    '   配分設定画面ボタン
    '***************************************************************************************
    Private Sub Bt_配分_Click(sender As Object, e As EventArgs) Handles Bt_配分.Click

        Dim J As Long

        '   登録人物対象数が０なら配分は設定できない
        If List_対象人物一覧.Items.Count = 0 Then
            MsgBox("対象人物が空の場合は使用出来ません", vbExclamation, "【注意】")
            Bt_人物編集.Select()
            Exit Sub
        End If

        '   項目一覧所定値が全部入っているかの確認
        If Text_項目_01.Text = "" Then
            MsgBox("項目を設定してください", vbExclamation, "【注意】")
            Text_項目_01.Select()
            Exit Sub
        End If

        '   配分シフト項目内容のリセット
        H = NumUD_コントロール数.Value - 1
        ReDim AtaiBox(H - 1)

        '   項目の値を取得し、項目一覧戻しにセット
        For J = 1 To H - 1
            Text1 = Panel_項目対象.Controls("Text_項目_" & Format(J, "00"))
            AtaiBox(J) = Text1.Text
        Next J

        ' F_配分 is shown modally, and nothing else runs here after it closes.
        F_配分.ShowDialog()

    End Sub

    '***************************************************************************************
    '   項目、対象者一覧より実行ボタン
    '***************************************************************************************
    Private Sub Bt_実行_Click(sender As Object, e As EventArgs) Handles Bt_実行.Click

        Dim I2 As Integer
        Dim I3 As Integer
        Dim J3 As Integer
        Dim J4 As Long


        '   登録人物対象数が０なら実行は出来ない
        If List_対象人物一覧.Items.Count = 0 Then
            MsgBox("人物を設定してください", vbExclamation, "【注意】")
            Bt_人物編集.Select()
            Exit Sub
        End If

        '   項目一覧所定値が全部入っているかの確認
        If Text_項目_01.Text = "" Then
            MsgBox("項目を設定してください", vbExclamation, "【注意】")
            Text_項目_01.Select()
            Exit Sub
        End If

        '   選択モードの場合は選択後のリストを写し取る
        If OP_全員.Checked Then
            '   全員の場合全文字列を格納
            ReDim PuFileData(UBound(FileData))
            ' The pool is FileData in all mode, or the filtered NukiFileD in selection mode,
            ' copied into PuFileData.
            For I2 = 0 To UBound(FileData)
                PuFileData(I2) = FileData(I2)
            Next I2
        Else
            '   抜き出しの場合抜き出し内容を格納
            ReDim PuFileData(UBound(NukiFileD))
            For I2 = 0 To UBound(NukiFileD)
                PuFileData(I2) = NukiFileD(I2)
            Next I2
        End If

        '   設定項目の数を割り出し一覧サイズを定義
        ReDim StrBox(NumUD_コントロール数.Value - 3)
        ' StrBox gets one slot per filled row (rows 01 to Value-2), and H is the next StrBox slot
        ' to fill.
        H = 0
        ReDim RndInt(3)     ' 0に個数 1に上限 2に乱数

        '   配分がなかったら全員一致で実行
        If Haibun = "" Then
            '   最後の番号を写し取り
            I = UBound(PuFileData)
            '   一致対象フラグ格納（コピー元から格納数分）
            ReDim FlgBox(I)
            '   上限に設定項目の数を指定（人数を超える分の行は空白）
            RndInt(1) = Math.Min(NumUD_コントロール数.Value - 2, I + 1)
            '   同一内容を配分分作成
            RandomIntGet()
            For I2 = 1 To UBound(IntBox)
                '   乱数結果によって個数分同じ内容を保管
                StrBox(H) = PuFileData(IntBox(I2))
                H += 1

                '   一致結果を吐き出し
                AndOr = AndOr & IntBox(I2) & ";"

            Next I2

            '   抽出結果を凝縮
            AndOr = Mid(AndOr, 1, Len(AndOr) - 1)

            '   抽出結果を保管
            TempBox = Split(AndOr, ";")
            ' IntBox becomes a 1-based identity map over the rows, for example three rows give
            ' {_, 0, 1, 2}. RandomSetData then shuffles StrBox onto the rows through it, and rows
            ' beyond the people drawn stay blank.
            ReDim IntBox(StrBox.Length)
            For I2 = 1 To UBound(IntBox)
                IntBox(I2) = I2 - 1
            Next I2

            '   上限に一致人数を指定
            RndInt(1) = StrBox.Length

            '   リスト数だけ表示項目を作る
            RandomSetData()

        Else
            '   区切り
            TempBox = Split(Haibun, ";")
            ' AndOr is emptied here and collects one ';'-terminated entry per StrBox slot written;
            ' the number of entries sizes IntBox below.
            AndOr = ""
            ' Index 0 of Haibun is skipped, and an element that is exactly "<@>" (an empty row) is
            ' passed over. Each other entry has the form "value1,value2<@>quota", for example "男<@>2".
            For I2 = 1 To UBound(TempBox)
                '   値が空の行であれば次の行へ
                If TempBox(I2) = "<@>" Then
                    Continue For
                End If

                '   配分設定仮格納
                ReDim FileData2(0)
                ' FileData2 and J gather every pool line that matches any of the entry's
                ' comma-separated values, and J counts them.
                J = 0

                '   また区切り
                TempBox2 = Split(TempBox(I2), "<@>")

                '   配分値を取得
                L = TempBox2(1)

                '   テキスト化
                TempBox2 = Split(TempBox2(0), ",")

                '   同じものがないか一覧から取得
                For I3 = 0 To UBound(TempBox2)
                    '   該当項目が存在するディメンジョンの内容を仮配列に移す
                    K = I3
                    ' A candidate is a line whose field of the category (TempBox(0)) holds exactly
                    ' the value, for example "性別<@>男" for 男; a value "男性" does not match.
                    TempBox3 = PuFileData.Where(Function(item) (";" & item & ";").Contains(";" & TempBox(0) & "<@>" & TempBox2(K) & ";")).ToArray()
                    '   取り出した項目一覧から該当項目の一覧を移す
                    For J3 = 0 To UBound(TempBox3)
                        '   該当項目の要素を仮格納に移す
                        FileData2(J) = TempBox3(J3)

                        '   仮格納数を１つ加算してインクリメント
                        J += 1
                        ReDim Preserve FileData2(J)

                    Next J3
                Next I3

                '   該当項目がなければ仮格納数は０
                If J > 0 Then
                    ' After the gather J is the last index, so J >= L means more candidates than
                    ' the quota, and L of them are drawn at random. With no more candidates than
                    ' the quota, all are taken in order and the rest of the quota is blank. A
                    ' quota of 2 with 5 candidates draws 2; a quota of 3 with 1 candidate gives
                    ' that person and two blanks.
                    J -= 1
                    ReDim Preserve FileData2(J)
                    '   配分値に該当する件数があれば仮格納を使用
                    If J >= L Then
                        '   一致対象フラグ格納（コピー元から格納数分）
                        I = UBound(FileData2)
                        ReDim FlgBox(I)

                        '   上限に配分値を指定
                        RndInt(1) = L
                        '   配分分乱数取得
                        RandomIntGet()

                        '   乱数値によりデータを抽出
                        For J3 = 1 To UBound(IntBox)
                            StrBox(H) = FileData2(IntBox(J3))
                            H += 1

                            '   一致結果を吐き出し
                            AndOr = AndOr & IntBox(J3) & ";"
                        Next J3
                    Else
                        '   件数に届かなかった場合は仮格納から可能な限り出力して残りを空にする
                        For J4 = 0 To L - 1
                            If J4 <= UBound(FileData2) Then
                                StrBox(H) = FileData2(J4)
                            End If
                            If J4 > UBound(FileData2) Then
                                StrBox(H) = ""
                            End If

                            '   一致結果を吐き出し
                            AndOr = AndOr & J4 & ";"

                            H += 1
                        Next J4

                    End If

                Else
                    '   該当項目がない場合は配分値分から値がない項目を作る
                    For J4 = 0 To L - 1
                        ' With no candidate at all, the quota becomes L blank slots.
                        StrBox(H) = ""
                        AndOr = AndOr & J4 & ";"
                        H += 1
                    Next J4
                End If

            Next I2

            '   抽出結果を凝縮
            AndOr = Mid(AndOr, 1, Len(AndOr) - 1)

            '   抽出結果を保管
            TempBox = Split(AndOr, ";")
            ' IntBox becomes a 1-based identity map over the slots written, the same shape as in
            ' the all-people branch, for RandomSetData to shuffle.
            ReDim IntBox(TempBox.Length)
            For J3 = 1 To UBound(IntBox)
                IntBox(J3) = J3 - 1
            Next J3

            '   上限に人数を指定
            RndInt(1) = StrBox.Length

            '   リスト数だけ表示項目を作る
            RandomSetData()

        End If

    End Sub

    '***************************************************************************************
    '   枠内一覧文字列表示（名前、作品名 等を表示）
    '***************************************************************************************
    Private Sub List_対象人物一覧_DrawItem(sender As Object, e As DrawItemEventArgs) Handles List_対象人物一覧.DrawItem

        Dim Str1 As String

        '   項目番号が０未満なら描画せず終了
        If e.Index = -1 Then
            ' Index -1 comes with no item to draw, so nothing is painted.
            Exit Sub
        End If

        '   項目を描く前にグラフィックスをクリア
        e.DrawBackground()
        '　選択されていない偶数行目は背景色を描く
        If e.Index Mod 2 = 1 Then
            ' Odd indexes, the 2nd, 4th and later rows, get a Bisque background unless selected,
            ' giving alternating stripes; selected rows keep the colour painted by DrawBackground.
            If (e.State And DrawItemState.Selected) = 0 Then
                e.Graphics.FillRectangle(Brushes.Bisque, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            End If
        End If
        '   項目を描く
        '   項目文字列の取得
        Str1 = List_対象人物一覧.GetItemText(List_対象人物一覧.Items().Item(e.Index))
        '   項目文字列をリストボックスの部分で描く
        MyBrush = New SolidBrush(e.ForeColor)

        ' Text is drawn 3 pixels below the item top, and the brush is made for each item and
        ' disposed right after use.
        e.Graphics.DrawString(Str1, e.Font, MyBrush, New RectangleF(e.Bounds.X, e.Bounds.Y + 3, e.Bounds.Width, e.Bounds.Height))
        MyBrush.Dispose()
        '   項目のフォーカス長方形を描く
        e.DrawFocusRectangle()

    End Sub

    '***************************************************************************************
    '   枠内の高さを２行表示出来るだけの高さに設定
    '***************************************************************************************
    Private Sub List_対象人物一覧_MeasureItem(sender As Object, e As MeasureItemEventArgs) Handles List_対象人物一覧.MeasureItem

        ' Every item gets a height of 23 pixels, which leaves room for the 3-pixel text offset
        ' used when drawing.
        e.ItemHeight = 23

    End Sub

    '***************************************************************************************
    '   Panel_項目対象の中に入力項目を動的で追加
    '***************************************************************************************
    Sub MakeAndAddForPanelControl()

        Dim I2 As Integer

        '   位置の再設定（Tabの動作変更で発生を抑えれないエラーを無視する場合は不要）
        '   作品名削除時と作品名、項目名の位置がズレる動作を排除する(自由設定の場合は不要)
        If Panel_項目対象.Controls.Count > 11 Then
            ' Once the panel holds more than 11 controls, PosY is taken from the Top of the last
            ' added control plus the row pitch of 27, so the new row lines up after the real last
            ' row rather than the stored position.
            PosY = Panel_項目対象.Controls.Item(Panel_項目対象.Controls.Count - 1).Top + 27
        End If

        '   新規設定構文作成
        For I2 = 0 To 1
            ' Each row is a pair: an editable item box at PosX with Hiragana input and the same
            ' TextChanged, Enter and KeyDown handlers as row 01, and a read-only pale yellow
            ' target box 155 pixels to the right that Tab skips. Both take Value in two digits, so
            ' Value 3 gives Text_項目_03 and Text_対象_03.
            TextB(I2) = New System.Windows.Forms.TextBox()
            With TextB(I2)
                '   ローカル名定義
                If I2 = 0 Then
                    .Name = "Text_項目_" & Format(NumUD_コントロール数.Value, "00")
                    .Bounds = New System.Drawing.Rectangle(PosX, PosY, 150, 22)
                    .ImeMode = ImeMode.Hiragana

                    '   イベント項目設定
                    AddHandler .TextChanged, AddressOf Text_項目_TextChanged
                    AddHandler .Enter, AddressOf Text_項目_01_Enter
                    AddHandler .KeyDown, AddressOf Text_項目_KeyDown
                Else
                    .Name = "Text_対象_" & Format(NumUD_コントロール数.Value, "00")
                    .Bounds = New System.Drawing.Rectangle(PosX + 155, PosY, 150, 22)
                    .ReadOnly = True
                    .BackColor = Color.FromArgb(255, 255, 192)
                    .TabStop = False
                End If
            End With
            Panel_項目対象.Controls.Add(TextB(I2))
        Next I2

        ' Advancing PosY and Value afterwards keeps the next call from reusing the same position
        ' and names.
        PosY += 27
        NumUD_コントロール数.Value += 1

    End Sub

    '***************************************************************************************
    '   一覧に表示
    '***************************************************************************************
    Sub DispName()

        Dim I2 As Integer
        Dim J2 As Integer
        Dim K2 As Integer

        '   全員ならばFileDataを指定
        If Not Check_条件.Checked Then
            ' Check_条件 picks the source: unchecked shows FileData, checked shows NukiFileD, and a
            ' source that was never filled shows nothing.
            If FileData Is Nothing Then
                Exit Sub
            End If
            ReDim StrBox(UBound(FileData))
            For I2 = 0 To UBound(FileData)
                StrBox(I2) = FileData(I2)
            Next I2
        Else
            '   条件設定ならばNukiFileDを指定
            If NukiFileD Is Nothing Then
                Exit Sub
            End If

            ReDim StrBox(UBound(NukiFileD))
            For J2 = 0 To UBound(NukiFileD)
                StrBox(J2) = NukiFileD(J2)
            Next J2
        End If

        '   一覧表に作品と人名を表示
        For K2 = 0 To UBound(StrBox)
            ' Entries are listed in order up to the first empty one, so an empty FileData(0) lists
            ' no one. Each line is shown as its first field's value with the second field's value
            ' in parentheses.
            If StrBox(K2) = "" Then
                Exit Sub
            End If
            TempBox = Split(StrBox(K2), ";")
            TempBox2 = Split(TempBox(0), "<@>")
            Str1 = TempBox2(1) & "("
            TempBox2 = Split(TempBox(1), "<@>")
            Str1 = Str1 & TempBox2(1) & ")"
            List_対象人物一覧.Items.Add(Str1)
        Next K2

    End Sub

    '***************************************************************************************
    '   一覧を広げた項目に表示
    '
    '   横スクロールバーの幅は次の値に設定してください
    '
    '   List1.HorizontalExtent = 200
    '
    '   通常はList1.Widthより長い文字列があるとき横スクロールバーが表示されます。文字列が
    '   長すぎて文字の途中でリスト欄の外にはみ出す場合、HorizontalExtent プロパティで
    '   スクロールバーの幅を文字列の長さに設定してください。
    '   HorizontalExtent プロパティは項目の長さから余白を除いた文字列幅を設定します。
    '   上記場合ListBox1.HorizontalExtentは200です。ListBox1.Widthよりも文字列が長いとき
    '   ListBox1.Widthは自動的に調整されません。
    '   必要に応じて項目の最大幅からHorizontalExtent.プロパティ値を動的に計算し設定
    '   して下さい。
    '***************************************************************************************
    Sub ListWidthSet()

        Dim I2 As Integer

        ' Each item is measured with MyFont and K keeps the widest width plus a 10-pixel margin;
        ' for widths 80 and 120, K goes to 90 and then 130. The graphics object is released after
        ' measuring.
        Grp = List_対象人物一覧.CreateGraphics

        K = 0
        For I2 = 0 To List_対象人物一覧.Items.Count - 1
            Str1 = List_対象人物一覧.Items.Item(I2)
            If K < Grp.MeasureString(Str1, MyFont).Width Then
                K = Grp.MeasureString(Str1, MyFont).Width + 10
            End If
        Next I2
        List_対象人物一覧.HorizontalExtent = K
        Grp.Dispose()

    End Sub

    '***************************************************************************************
    '   配分設定用乱数取得
    '***************************************************************************************
    Sub RandomIntGet()

        Dim I2 As Integer

        '   乱数カウンターリセット
        RndInt(0) = 0

        '   返し値固定数設定
        ReDim IntBox(RndInt(1))

        '   乱数取得
        For I2 = 1 To RndInt(1)
            Do
                '   乱数取得
                RndInt(2) = Rand.Next(0, I + 1)
            Loop While FlgBox(RndInt(2))

            '   使用した値は使用済みに設定
            IntBox(I2) = RndInt(2)
            FlgBox(RndInt(2)) = True

            '   取得カウンターをひとつ進める
            RndInt(0) += 1
        Next I2

    End Sub

    '***************************************************************************************
    '   実行ボタンにて抽出された人物の行に項目値を段付する
    '***************************************************************************************
    Sub RandomSetData()

        Dim I3 As Integer

        ' Walks rows 01 to RndInt(1) and gives each a random IntBox slot not yet marked -1, so the
        ' StrBox entries land on the rows in random order. The name shown is the value of the
        ' line's first field, so 名前<@>A;... puts A in that row's Text_対象_ box.
        For I3 = 1 To RndInt(1)
            '   コントロールセット
            TextB(0) = Panel_項目対象.Controls("Text_項目_" & Format(I3, "00"))
            TextB(1) = Panel_項目対象.Controls("Text_対象_" & Format(I3, "00"))

            '   乱数で指定された値を抽出
            Do
                '   乱数取得
                RndInt(2) = Rand.Next(1, RndInt(1) + 1)
                '   同じものは選ばない
            Loop While IntBox(RndInt(2)) = -1

            '   同じテキストデータカラムから人物を切り出し設定
            TempBox = Split(StrBox(IntBox(RndInt(2))), ";")

            '   人物名を切り出す
            TempBox = Split(TempBox(0), "<@>")
            '   人数に届かず空いた行は空白
            TextB(1).Text = If(UBound(TempBox) > 0, TempBox(1), "")
            '   同じものは選ばないようN/Aを設定
            IntBox(RndInt(2)) = -1
        Next I3

    End Sub

    '***************************************************************************************
    '   戻り値テスト
    '***************************************************************************************
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Fills Str2, Jouken and nine sample Overlap entries, shows F_人物追加上書き判断 modally, and then
        ' displays I, Jouken(0) and Jouken(1) as they stand after the dialog closes.
        Str2 = "名前1"
        ReDim Jouken(1)
        ReDim Overlap(8)
        Overlap(0) = "1;名前10 - 所属1 - 男 - 125"
        Overlap(1) = "2;名前10 - 所属2 - 女 - 162"
        Overlap(2) = "3;名前10 - 所属3 - 男 - 173"
        Overlap(3) = "4;名前10 - 所属4 - 男 - 125"
        Overlap(4) = "5;名前10 - 所属5 - 女 - 162"
        Overlap(5) = "6;名前10 - 所属6 - 男 - 173"
        Overlap(6) = "7;名前10 - 所属7 - 男 - 125"
        Overlap(7) = "8;名前10 - 所属8 - 女 - 162"
        Overlap(8) = "9;名前10 - 所属9 - 男 - 173"

        F_人物追加上書き判断.ShowDialog()

        MsgBox("I         = " & I & vbCrLf & "Jouken(0) = " & Jouken(0) & vbCrLf & "Jouken(1) = " & Jouken(1) & vbCrLf)
    End Sub
End Class
