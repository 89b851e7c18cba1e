''' <summary>
''' Lets the user pick which items to filter on and set the range and values for each, then hands
''' the finished conditions back through the shared module M_変数一覧. Load lists the Text and Combo
''' items from ItemData and mirrors them in ReadBox. It also restores earlier conditions from Jouken
''' into TempBox2. Each TempBox2 entry has the form "item fields[@]range[@]value1[@]value2…" and
''' keeps the same position as its row in List_条件項目一覧. 追加 and 削除 keep the two in step, and 設定
''' rewrites the selected entry. 決定 checks every entry, copies them to Jouken, records And/Or, sets
''' EndFG and closes.
''' </summary>
Public Class F_抜き出し条件

    ' *******************************************************************************************************************************
    ' ＊処理概要   : 抜き出し処理の条件設定をするフォーム
    ' *******************************************************************************************************************************

    ' ※メイン画面のボタンにて起動
    Private Sub F_抜き出し条件_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' --- コントロール初期設定

        List_項目一覧.Items.Clear()                 ' --- 項目一覧を初期化
        ' Both lists are cleared because the same module arrays persist across openings of the
        ' form.
        List_条件項目一覧.Items.Clear()             ' --- 条件項目一覧を初期化
        Combo_条件範囲.SelectedIndex = -1           ' --- 条件範囲を初期化
        Text_条件.Text = ""                         ' --- 条件を初期化
        CList_条件.Items.Clear()                    ' --- 条件を初期化

        ' --- 条件を取得し選択状態にする

        ReDim M_変数一覧.ReadBox(0)                     ' --- 一時保存用の配列の初期化
        ' ReadBox starts with one slot and always keeps one unused slot at the end, so its first
        ' entries line up with List_項目一覧 rows.
        M_変数一覧.I = 0                                ' --- 加算変数

        ' Scanning starts at index 1, so ItemData(0) never reaches the list.
        For i As Integer = 1 To UBound(M_変数一覧.ItemData)                                    ' --- 項目一覧から以下を取り出す
            M_変数一覧.TempBox = Split(M_変数一覧.ItemData(i), ";")                 ' --- 一覧に追加（項目名;項目タイプ;初期値;IMEモード;データの形;以降の文字数）
            ' Only Text and Combo items can be filtered on; item entries of other types are
            ' skipped and never enter ReadBox.
            If M_変数一覧.TempBox(1) = "Text" Or M_変数一覧.TempBox(1) = "Combo" Then
                List_項目一覧.Items.Add(M_変数一覧.TempBox(0))                      ' --- 一行ごとに出力
                M_変数一覧.ReadBox(M_変数一覧.I) = M_変数一覧.ItemData(i)
                M_変数一覧.I = M_変数一覧.I + 1
                ' The array is grown after each copy, so three matching items leave ReadBox with
                ' four slots, the last one empty.
                ReDim Preserve M_変数一覧.ReadBox(M_変数一覧.I)
            End If
        Next

        ReDim M_変数一覧.TempBox2(0)                    ' --- 一時保存用の配列の初期設定
        ' A non-empty first Jouken entry means conditions were confirmed on an earlier visit, so
        ' they are reloaded for editing; otherwise TempBox2 stays as the single empty slot that 追加
        ' fills first.
        If M_変数一覧.Jouken(0) <> "" Then              ' --- 入力値が残っていたら
            ReDim M_変数一覧.TempBox2(UBound(M_変数一覧.Jouken))

            For j As Integer = 0 To UBound(M_変数一覧.Jouken)                              ' --- 条件を取得
                M_変数一覧.TempBox2(j) = M_変数一覧.Jouken(j)
                ' The text before the first "[@]" holds the item fields, and the first ";" field
                ' of that part is the item name shown in the list.
                M_変数一覧.TempBox = Split(M_変数一覧.Jouken(j), "[@]")
                M_変数一覧.TempBox = Split(M_変数一覧.TempBox(0), ";")
                List_条件項目一覧.Items.Add(M_変数一覧.TempBox(0))
            Next
        End If

    End Sub

    ' *******************************************************************************************************************************
    '
    '  ショートカットキー操作
    '
    ' *******************************************************************************************************************************
    Private Sub F_抜き出し条件_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' The shortcuts need Ctrl held: Ctrl+R 決定, Ctrl+S 設定, Ctrl+Right 追加, Ctrl+Left 削除.
        If (e.Modifiers And Keys.Control) = Keys.Control Then
            '「決定」ボタン
            If e.KeyCode = Keys.R Then
                Me.Bt_決定.PerformClick()
                '「設定」ボタン
            ElseIf e.KeyCode = Keys.S Then
                Me.Bt_設定.PerformClick()
                '「追加」ボタン
            ElseIf e.KeyCode = Keys.Right Then
                Me.Bt_追加.PerformClick()
                '「削除」ボタン
            ElseIf e.KeyCode = Keys.Left Then
                Me.Bt_削除.PerformClick()
            End If
        End If
    End Sub

    ' *******************************************************************************************************************************
    '
    '  項目一覧が選択されている
    '
    ' *******************************************************************************************************************************
    Private Sub List_一覧_SelectedIndexChanged(sender As Object, e As EventArgs) Handles List_項目一覧.SelectedIndexChanged, List_条件項目一覧.SelectedIndexChanged

        ' --- ボタンの有効無効

        If M_変数一覧.Str1 = "Del" Then Exit Sub

        ' Bt1 holds the button this list controls: 追加 for the item list and 削除 for the condition
        ' list. The next two lines enable it only while a row is selected.
        If sender.name = "List_項目一覧" Then M_変数一覧.Bt1 = Bt_追加        ' --- 項目一覧が選択されたら。追加ボタンがアクティブになる
        If sender.name = "List_条件項目一覧" Then M_変数一覧.Bt1 = Bt_削除    ' --- 項目一覧が選択されたら。削除ボタンがアクティブになる

        If sender.SelectedIndex = -1 Then M_変数一覧.Bt1.Enabled = False     ' --- 選択がされていなければボタンは非アクティブ
        If sender.SelectedIndex <> -1 Then M_変数一覧.Bt1.Enabled = True      ' --- 選択がされていればボタンがアクティブ

        '　何かしら選択しており、項目一覧が変わったのでなければ（条件が選択された）、条件の設定をする

        If sender.name = "List_項目一覧" Then Exit Sub
        ' From here on only the condition list is handled. Its selected row is also the position
        ' of that condition's record in TempBox2.
        M_変数一覧.I = List_条件項目一覧.SelectedIndex                   ' --- 選択状態でなければ条件項目一覧は非選択になるので
        If M_変数一覧.I = -1 Then Exit Sub
        ' After splitting, TempBox(0) holds the item fields, TempBox(1) the range text and
        ' TempBox(2) onward the saved values.
        M_変数一覧.TempBox = Split(M_変数一覧.TempBox2(M_変数一覧.I), "[@]")    ' 選択された項目の状態を取得する

        Me.Combo_条件範囲.Enabled = True            ' --- 条件範囲を入力できるようにする

        Me.Text_条件.Text = ""                      ' --- テキスト条件を初期化する
        Me.Text_条件.Enabled = False                ' --- テキスト条件を無効にする
        Me.CList_条件.Items.Clear()                 ' --- リスト条件を初期化する
        Me.CList_条件.Enabled = False               ' --- リスト条件を無効にする

        Me.Bt_設定.Enabled = True                   ' --- 設定ボタンを有効にする

        ' --- 項目の形を取り出す

        M_変数一覧.TempBox3 = Split(M_変数一覧.TempBox(0), ";")

        ' Field 1 of the item fields is the item type. A Text item gets a free text box, and any
        ' other type gets the checklist of fixed choices.
        If M_変数一覧.TempBox3(1) = "Text" Then                 ' --- カスタム上では「項目タイプ」がテキストボックスであった場合

            ' The fourteen text ranges are appended after the combo's first two entries only when
            ' the count is not already 16. Switching between Text and Combo rows therefore does
            ' not add them twice. Indices 14 and 15 are 以内 and 以外.
            If Me.Combo_条件範囲.Items.Count <> 16 Then         ' --- コンボボックスにアイテムを追加する

                Me.Combo_条件範囲.Items.Add("で始まる")
                Me.Combo_条件範囲.Items.Add("で始まらない")
                Me.Combo_条件範囲.Items.Add("で終わる")
                Me.Combo_条件範囲.Items.Add("で終わらない")
                Me.Combo_条件範囲.Items.Add("を含む")
                Me.Combo_条件範囲.Items.Add("を含まない")
                Me.Combo_条件範囲.Items.Add("より上")
                Me.Combo_条件範囲.Items.Add("以上")
                Me.Combo_条件範囲.Items.Add("と等しい")
                Me.Combo_条件範囲.Items.Add("と等しくない")
                Me.Combo_条件範囲.Items.Add("以下")
                Me.Combo_条件範囲.Items.Add("より下")
                Me.Combo_条件範囲.Items.Add("以内")
                Me.Combo_条件範囲.Items.Add("以外")
            End If

            Me.Text_条件.Enabled = True                 ' --- テキスト条件に入力できるようにする
            Me.Text_条件.Text = ""

            '条件が設定されていれば取り出す
            For i = 2 To UBound(M_変数一覧.TempBox)
                ' Saved values are rejoined with ";", and the trailing ";" is dropped below. A
                ' freshly added record "x[@][@]" has one empty value, so the box ends up empty.
                Me.Text_条件.Text &= M_変数一覧.TempBox(i) & ";"
            Next
            Me.Text_条件.Text = Mid(Me.Text_条件.Text, 1, Len(Me.Text_条件.Text) - 1)

            ' --- IMEモードを設定する：IME-ON、IME-Off、IME-Dis、IME-Non、IME-Hira、IME-Kata、IME-KataHan、IME-Alpha、IME-AlphaFull(IMEの管理)
            If M_変数一覧.TempBox3(3) = "IME-On" Then Me.Text_条件.ImeMode = ImeMode.On
            ' Field 3 of the item fields names the IME mode; an unknown value leaves the box's
            ' current mode.
            If M_変数一覧.TempBox3(3) = "IME-Off" Then Me.Text_条件.ImeMode = ImeMode.Off
            If M_変数一覧.TempBox3(3) = "IME-Dis" Then Me.Text_条件.ImeMode = ImeMode.Disable
            If M_変数一覧.TempBox3(3) = "IME-Non" Then Me.Text_条件.ImeMode = ImeMode.NoControl
            If M_変数一覧.TempBox3(3) = "IME-Hira" Then Me.Text_条件.ImeMode = ImeMode.Hiragana
            If M_変数一覧.TempBox3(3) = "IME-Kata" Then Me.Text_条件.ImeMode = ImeMode.Katakana
            If M_変数一覧.TempBox3(3) = "IME-KataHan" Then Me.Text_条件.ImeMode = ImeMode.KatakanaHalf
            If M_変数一覧.TempBox3(3) = "IME-Alpha" Then Me.Text_条件.ImeMode = ImeMode.Alpha
            If M_変数一覧.TempBox3(3) = "IME-AlphaFull" Then Me.Text_条件.ImeMode = ImeMode.AlphaFull

            ' --- テキストボックスの入力文字数を指定する

            If M_変数一覧.TempBox3(5) = "" Then Me.Text_条件.MaxLength = 32767
            ' Field 5 is the item's maximum length. Blank means the text box maximum of 32767.
            If M_変数一覧.TempBox3(5) <> "" Then Me.Text_条件.MaxLength = M_変数一覧.TempBox3(5)
            ' Range conditions hold several values like "10-20;30-40", so they are not held to a
            ' single value's length.
            If Me.Combo_条件範囲.SelectedIndex = 14 Then Me.Text_条件.MaxLength = 32767        ' --- 以内などはファイルの最大値ではなく条件範囲のため

        Else                                                    ' --- カスタム上では「項目タイプ」がテキストボックスでなければ、「で始まる」以降を削除する

            ' For non-Text items the combo is cut back to its first two entries, and the appended
            ' text ranges are removed.
            Do While Me.Combo_条件範囲.Items.Count <> 2
                Me.Combo_条件範囲.Items.RemoveAt(2)
            Loop
            Me.CList_条件.Enabled = True                            ' --- リスト条件が選択できるようにする

            Me.CList_条件.Items.Add("空白")                         ' --- デフォルト
            ' For a Combo item, field 2 holds the choices separated by commas. They follow a fixed
            ' 空白 entry that stands for a blank value.
            M_変数一覧.TempBox3 = Split(M_変数一覧.TempBox3(2), ",")
            Me.CList_条件.Items.AddRange(M_変数一覧.TempBox3)

            ' --- 条件設定でチェック入れ

            For j = 2 To UBound(M_変数一覧.TempBox)             ' --- 条件がすでにあったときに条件にチェックを行う
                ' Each saved value is checked again by exact match; a value no longer among the
                ' choices is skipped.
                M_変数一覧.K = Me.CList_条件.FindStringExact(M_変数一覧.TempBox(j))
                If M_変数一覧.K <> -1 Then Me.CList_条件.SetItemChecked(M_変数一覧.K, True)
            Next
        End If

        ' --- 条件範囲を選択する

        Me.Combo_条件範囲.Text = M_変数一覧.TempBox(1)

    End Sub

    ' *******************************************************************************************************************************
    '
    '  リストか項目一覧にカーソルが移動し、フォーカスをえた
    '
    ' *******************************************************************************************************************************
    Private Sub List_一覧_Enter(sender As Object, e As EventArgs) Handles List_項目一覧.Enter, List_条件項目一覧.Enter

        ' Entering the item list clears the condition editor, since no condition row is being
        ' edited any more.
        If sender.name = "List_項目一覧" Then                           ' --- リストがが選択状態になり、カーソルが独立するので
            Me.Bt_削除.Enabled = False                                  ' --- 削除ボタンを無効にする
            Me.Combo_条件範囲.SelectedIndex = -1                        ' --- 抜き出し条件を削除する
            Me.Combo_条件範囲.Enabled = False
            Me.Text_条件.Text = ""
            Me.Text_条件.Enabled = False
            Me.CList_条件.Items.Clear()
            Me.CList_条件.Enabled = False
            Me.Bt_設定.Enabled = False

        ElseIf sender.name = "List_条件項目一覧" Then                   ' --- リストから項目一覧にカーソルが移動し、
            ' Entering the condition list drops the item list selection, so 追加 cannot act on a
            ' stale row.
            Me.Bt_追加.Enabled = False                                  ' --- 追加ボタンが無効になり、
            Me.List_項目一覧.SelectedIndex = -1                         ' --- 項目一覧の選択が外れる
        End If
    End Sub

    ' *******************************************************************************************************************************
    '
    '  「追加」ボタンを押下
    '
    ' *******************************************************************************************************************************
    Private Sub Bt_追加_Click(sender As Object, e As EventArgs) Handles Bt_追加.Click

        ' --- すでにあるかチェック

        M_変数一覧.Str1 = List_項目一覧.Items(List_項目一覧.SelectedIndex)          ' --- 追加されるアイテムを一時確保
        ' An item can appear only once among the conditions, which the exact-name match here
        ' checks.
        M_変数一覧.I = List_条件項目一覧.FindStringExact(M_変数一覧.Str1)
        If M_変数一覧.I <> -1 Then                                                  ' --- -１以外があれば
            MsgBox("その値はすでに条件に指定されています", MsgBoxStyle.Exclamation, "【注意】")
            Me.List_項目一覧.Select()
            Exit Sub
        End If

        ' --- すでになければ追加する（一覧と配列）
        Me.List_条件項目一覧.Items.Add(M_変数一覧.Str1)

        ' TempBox2 is never empty. When its only slot is still "" that slot is reused, otherwise a
        ' slot is appended. The new record therefore sits at the same index as the row just added
        ' to the list.
        M_変数一覧.I = UBound(M_変数一覧.TempBox2)                                  ' --- 配列の最大数
        If M_変数一覧.TempBox2(M_変数一覧.I) <> "" Then     ' --- 一番最初は追加済みでない状態である「""」が最後尾にあるため、最後尾の要素が""でない場合最後尾に追加する
            M_変数一覧.I = M_変数一覧.I + 1
            ReDim Preserve M_変数一覧.TempBox2(M_変数一覧.I)
        End If

        ' --- 種類別に並び順を入れる
        M_変数一覧.TempBox = Split(M_変数一覧.ReadBox(List_項目一覧.SelectedIndex), ";")  ' ReadBoxは項目一覧と同じ並び（Text・Comboのみ）

        ' Text and Combo items get the same record: the item fields followed by an empty range and
        ' one empty value, e.g. "name;Text;…[@][@]".
        If M_変数一覧.TempBox(1) = "Text" Then      ' --- 並び順を入れる（項目設定[@]条件範囲[@]条件１[@]条件２...)
            M_変数一覧.TempBox2(M_変数一覧.I) = M_変数一覧.ReadBox(List_項目一覧.SelectedIndex) & "[@][@]"
        End If

        If M_変数一覧.TempBox(1) = "Combo" Then
            M_変数一覧.TempBox2(M_変数一覧.I) = M_変数一覧.ReadBox(List_項目一覧.SelectedIndex) & "[@][@]"
        End If

    End Sub

    ' *******************************************************************************************************************************
    '
    '  「削除」ボタンを押下
    '
    ' *******************************************************************************************************************************
    Private Sub Bt_削除_Click(sender As Object, e As EventArgs) Handles Bt_削除.Click

        ' --- 削除する（一覧と配列）

        M_変数一覧.I = List_条件項目一覧.SelectedIndex                               ' --- 削除項目を取得
        ' Without a selected row there is nothing to remove.
        If M_変数一覧.I = -1 Then Exit Sub

        ' RemoveAt raises SelectedIndexChanged. The "Del" marker makes that handler return before
        ' it enables buttons or reads TempBox2 at a shifted index.
        M_変数一覧.Str1 = "Del"                                                     ' --- カーソルが移動しても有効化を避ける
        List_条件項目一覧.Items.RemoveAt(M_変数一覧.I)                               ' --- 表示から削除
        M_変数一覧.Str1 = ""
        ' The record is blanked first, and the pass below squeezes blanks out so TempBox2 matches
        ' the list again.
        M_変数一覧.TempBox2(M_変数一覧.I) = ""                                       ' --- 配列から削除

        ' --- 一覧と配列のズレを直す（最後尾を常に「""」にする）

        M_変数一覧.I = 0                                                            ' --- 配列計算用
        ' The new size is one less than before but never below one slot. For {A,B,C} with B
        ' removed, the buffer gets two slots.
        M_変数一覧.J = UBound(M_変数一覧.TempBox2) - 1                              ' --- 削除したのでそのサイズを新たな要素数とする
        If M_変数一覧.J < 0 Then M_変数一覧.J = 0
        ReDim M_変数一覧.TempBox3(M_変数一覧.J)

        For i As Integer = 0 To UBound(M_変数一覧.TempBox2)                                    ' --- 空ではない要素を前から後ろに向けて順に新しい変数に移動させる
            If M_変数一覧.TempBox2(i) <> "" Then
                M_変数一覧.TempBox3(M_変数一覧.I) = M_変数一覧.TempBox2(i)
                M_変数一覧.I = M_変数一覧.I + 1
            End If
        Next

        ' TempBox2 is reallocated to the number of records kept, with at least one slot. When
        ' nothing is kept, the single slot is empty, since ReDim leaves Nothing and VB compares
        ' Nothing equal to "".
        If M_変数一覧.I - 1 > 0 Then ReDim M_変数一覧.TempBox2(M_変数一覧.I - 1)       ' --- 前にずらした結果、 最後尾の1こ手前が、本来の最後尾であるから
        If M_変数一覧.I - 1 < 1 Then ReDim M_変数一覧.TempBox2(0)                      ' --- 移された要素が０なら再作成
        If M_変数一覧.TempBox3.Length = 0 Then                                          ' --- 配列数が0ならそのまま順に入れる。1でも配列は成り立つ
            M_変数一覧.TempBox2(0) = ""                                                 '       0なら0を1にし、要素には""を入れる
        Else
            For D As Long = 0 To M_変数一覧.I - 1                                       ' --- 結果をもとの配列に移す（空を除き移動）
                M_変数一覧.TempBox2(D) = M_変数一覧.TempBox3(D)
            Next
        End If

        ' --- 抜き出し条件の構成物を削除する
        Me.Combo_条件範囲.SelectedIndex = -1        ' --- 条件範囲を初期化
        Me.Combo_条件範囲.Enabled = False           ' --- 抜き出し条件を削除する
        Me.Text_条件.Text = ""
        Me.Text_条件.Enabled = False
        Me.CList_条件.Items.Clear()
        Me.CList_条件.Enabled = False

        ' 削除 stays enabled while rows remain, since another row may be selected next.
        If List_条件項目一覧.Items.Count = 0 Then Me.Bt_削除.Enabled = False         ' --- 項目がなければボタンを無効にする
    End Sub

    ' *******************************************************************************************************************************
    '
    '  条件範囲が変更されたので条件の入力方式を変える
    '
    ' *******************************************************************************************************************************
    Private Sub Combo_条件範囲_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo_条件範囲.SelectedIndexChanged

        ' --- テキストボックスで入力できるようにする
        If Me.Combo_条件範囲.SelectedIndex = -1 Then Me.Text_条件.ImeMode = ImeMode.On  ' もとに戻す
        ' Indices 0–7 are text matches and take Japanese input. From 8 on the ranges compare
        ' numbers, so the IME is turned off.
        Select Case Me.Combo_条件範囲.SelectedIndex
            Case 0 To 7
                Me.Text_条件.ImeMode = ImeMode.On           ' --- 文字の場合
            Case 8 To 15
                Me.Text_条件.ImeMode = ImeMode.Disable      ' --- 数値の場合
        End Select

        ' --- 入力する文字数を指定する

        If Me.Combo_条件範囲.SelectedIndex = 14 Or Me.Combo_条件範囲.SelectedIndex = 15 Then Me.Text_条件.MaxLength = 32767
    End Sub

    ' *******************************************************************************************************************************
    '
    '  キー入力の制限をかけます
    '
    '  【入力値】    項目タイプ Double(数値)、　Int(数値)                       キー単独入力制限   Backspace、「.」(Doubleのみ)　「;」
    '    　           項目タイプ NumAndAlpha (文字+数字)(半角英数字)             キー単独入力制限   「;」 
    '                項目タイプ NumAndSlash (文字+数字+記号)(数値条件限定)     キー単独入力制限   Backspace、「/」
    '
    '    入力値を刷新する場合は、イベントに処理を日本語でコメントしておいてください
    '
    ' *******************************************************************************************************************************
    Private Sub Text_条件_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_条件.KeyPress

        ' --- TEXT（数値）  ※ 条件が半角英数字でも制限はOFF

        M_変数一覧.I = List_条件項目一覧.SelectedIndex                              ' --- 変数を確認する
        ' The data shape is read from the selected condition's record, so the allowed keys follow
        ' that item's field 4.
        M_変数一覧.TempBox = Split(M_変数一覧.TempBox2(M_変数一覧.I), "[@]")        ' --- 初期設定前の状態を取得

        M_変数一覧.TempBox3 = Split(M_変数一覧.TempBox(0), ";")                 ' --- 設定タイプの取り出し

        ' Numeric rules apply when the item is Double or when any numeric range (index 8 or above)
        ' is chosen, whatever the item's own shape.
        If M_変数一覧.TempBox3(4) = "Double" Or Me.Combo_条件範囲.SelectedIndex > 7 Then  ' --- テキストのデータタイプが数値のとき（範囲が「以内」か「以外」であれば）
            If Me.Combo_条件範囲.SelectedIndex < 14 Then                            ' --- 条件範囲が「以内」か「以外」でなければ
                ' Below index 14 only digits, backspace, "." and the ";" separator pass. Setting
                ' Handled drops the key.
                If ((e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack And e.KeyChar <> "."c And e.KeyChar <> ";"c) Then e.Handled = True
            Else
                ' For 以内 and 以外 the "-" between range ends is also allowed.
                If ((e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack And e.KeyChar <> "."c And e.KeyChar <> ";"c And e.KeyChar <> "-"c) Then e.Handled = True
            End If
            If (e.KeyChar = "."c) Then
                ' A "." is refused as the first character and once any "." is already in the box,
                ' including in an earlier ";" value.
                If (sender.text = "") Then e.Handled = True                         ' --- .は2個以上であったり、最初に出現したり末尾に出現したり「.」「*.」はエラー
                If (sender.text Like "*.*") Then e.Handled = True
            End If
            ' "-" is refused as the first character and right after another "-". It is also
            ' refused when the box already has a "-" but no ";". So "10" accepts it, "10-20"
            ' refuses it, and "10-20;5" accepts it.
            If (e.KeyChar = "-"c) Then
                If (sender.text = "") Then e.Handled = True
                If (sender.text Like "*-") Then e.Handled = True
                If (sender.text Like "*-*" And Not (sender.text Like "*;*")) Then e.Handled = True
            End If
            ' A lone "0" is cleared before the key lands, so typing 5 after 0 gives "5". For
            ' Double, "." keeps "0.".
            If ((sender.text = "0") And (e.KeyChar <> "."c)) Then sender.text = ""                  ' --- 0は出現しない
        ElseIf M_変数一覧.TempBox3(4) = "Int" Then                              ' --- テキストのデータタイプがInt(整数)のとき
            ' Int items accept only digits, backspace and ";".
            If ((e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack And e.KeyChar <> ";"c) Then e.Handled = True
            If (sender.text = "0") Then sender.text = ""                                            ' --- 0は出現しない
        ElseIf M_変数一覧.TempBox3(4) = "NumAndAlpha" Then                      ' --- テキストのデータタイプが半角英数であるとき
            ' NumAndAlpha accepts ASCII letters and digits plus backspace, "." and ";".
            If Not (e.KeyChar Like "*[0-9a-zA-Z]*") And e.KeyChar <> vbBack And e.KeyChar <> "."c And e.KeyChar <> ";"c Then e.Handled = True
        ElseIf M_変数一覧.TempBox3(4) = "NumAndSlash" Then                       ' --- テキストのデータタイプが半角数字+/
            If ((e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack And e.KeyChar <> "/"c And e.KeyChar <> ";"c) Then e.Handled = True
            ' For NumAndSlash, "/" cannot come first, and only one "/" is allowed in the whole
            ' box.
            If (e.KeyChar = "/"c) Then
                If (sender.text = "") Then e.Handled = True
                If (sender.text Like "*/*") Then e.Handled = True
            End If
        End If

    End Sub

    ' *******************************************************************************************************************************
    '
    '  条件絞込みのための設定
    '
    ' *******************************************************************************************************************************
    Private Sub Bt_設定_Click(sender As Object, e As EventArgs) Handles Bt_設定.Click

        ' --- 変数を確認する

        M_変数一覧.I = List_条件項目一覧.SelectedIndex                              ' --- 変数を確認する
        ' With no condition row selected there is no record to update.
        If M_変数一覧.I = -1 Then Exit Sub
        M_変数一覧.TempBox = Split(M_変数一覧.TempBox2(M_変数一覧.I), "[@]")        ' --- 初期設定前の状態を取得

        ' --- 条件間つなぎ[区切]条件範囲　の上に上書き（削除）

        ReDim Preserve M_変数一覧.TempBox(2)                ' --- 大きければ小さくする　初期[@][@]
        M_変数一覧.TempBox(2) = ""                          ' --- 最後尾は条件（空欄から初期設定をする）
        M_変数一覧.TempBox(1) = Combo_条件範囲.Text         ' --- 条件範囲は常に値を取得する（空欄の時は空欄になっている）

        ' --- ハイフン指定にチェックする

        If Me.Text_条件.Enabled = True Then                                             ' --- 文字の場合
            ' Values typed in the box are separated by ";", and each piece becomes its own "[@]"
            ' field.
            M_変数一覧.TempBox3 = Split(Me.Text_条件.Text, ";")                         ' --- ";" 区切りの配列にする（条件は常に最後にあり）

            ' --- 「以内」などハイフン必須なものをチェックする

            If Me.Combo_条件範囲.SelectedIndex = 14 Or Me.Combo_条件範囲.SelectedIndex = 15 Then    ' --- 条件範囲が「以内」か「以外」であれば
                ' The original text is kept so it can be put back if a range fails the checks.
                M_変数一覧.Str1 = Me.Text_条件.Text                                                 ' --- 正常なものに戻す
                Me.Text_条件.Text = ""
                For i As Integer = 0 To UBound(M_変数一覧.TempBox3)                                            ' --- ;で区切って順にチェックする
                    M_変数一覧.FLG = False
                    ' Each piece must contain "-" with a value on both sides. The first bad piece
                    ' shows a message, restores the text and leaves the record unchanged.
                    If InStr(M_変数一覧.TempBox3(i), "-") = 0 Then MsgBox("ハイフンを入力してください", MsgBoxStyle.Exclamation, "【注意】") : M_変数一覧.FLG = True
                    If M_変数一覧.TempBox3(i) Like "-*" Then MsgBox("範囲（前）を指定してください", MsgBoxStyle.Exclamation, "【注意】") : M_変数一覧.FLG = True
                    If M_変数一覧.TempBox3(i) Like "*-" Then MsgBox("範囲（後ろ）を指定してください", MsgBoxStyle.Exclamation, "【注意】") : M_変数一覧.FLG = True
                    If M_変数一覧.FLG Then
                        Me.Text_条件.Select()
                        Me.Text_条件.Text = M_変数一覧.Str1
                        M_変数一覧.FLG = False
                        Exit Sub
                    Else
                        ' --- 範囲の選択肢の場合、左が右より大きいとき向きを変える

                        M_変数一覧.AtaiBox = Split(M_変数一覧.TempBox3(i), "-")
                        ' The ends are compared with Val and swapped when reversed, so "30-10" is
                        ' stored as "10-30".
                        If Val(M_変数一覧.AtaiBox(0)) > Val(M_変数一覧.AtaiBox(1)) Then
                            M_変数一覧.Str2 = M_変数一覧.AtaiBox(0)
                            M_変数一覧.AtaiBox(0) = M_変数一覧.AtaiBox(1)
                            M_変数一覧.AtaiBox(1) = M_変数一覧.Str2
                            M_変数一覧.TempBox3(i) = M_変数一覧.AtaiBox(0) & "-" & M_変数一覧.AtaiBox(1)
                        End If

                        ' The box is rebuilt from the checked, possibly swapped, pieces so it
                        ' shows what will be saved.
                        Me.Text_条件.Text = Me.Text_条件.Text & M_変数一覧.TempBox3(i) & ";"
                    End If
                Next
                ' The trailing ";" is removed, e.g. "10-30;5-8;" becomes "10-30;5-8".
                Me.Text_条件.Text = Mid(Me.Text_条件.Text, 1, Len(Me.Text_条件.Text) - 1)
            End If

            ' --- 配列に入れる

            M_変数一覧.J = 2
            ' The record grows only when more pieces exist than slots. "10-30;5-8" fills slots 2
            ' and 3.
            For i As Integer = 0 To UBound(M_変数一覧.TempBox3)                        ' --- 複数条件の場合改行
                If UBound(M_変数一覧.TempBox) < (M_変数一覧.J + i) Then     ' --- 初期設定なら
                    ReDim Preserve M_変数一覧.TempBox(M_変数一覧.J + i)     ' --- テンプレートの追加は常に空かつ要素の最後の１数+0=体数となるため0カウント
                End If
                M_変数一覧.TempBox(M_変数一覧.J + i) = M_変数一覧.TempBox3(i)
            Next
        ElseIf Me.CList_条件.Enabled = True Then                            ' --- リスト条件ならばチェック項目を要素数に入れる

            M_変数一覧.J = 2
            ' One slot per checked choice. With none checked, the loop is skipped and the final
            ' resize leaves only item fields and range.
            ReDim M_変数一覧.TempBox3(Me.CList_条件.CheckedItems.Count - 1) ' --- 行にデータ作成

            For i As Integer = 0 To UBound(M_変数一覧.TempBox3)                        ' --- 文字列として取り出す
                M_変数一覧.K = Me.CList_条件.CheckedIndices(i)
                M_変数一覧.TempBox(M_変数一覧.J) = CStr(Me.CList_条件.Items(M_変数一覧.K))
                M_変数一覧.J = M_変数一覧.J + 1
                ReDim Preserve M_変数一覧.TempBox(M_変数一覧.J)
            Next
            ' The slot appended after the last checked value is dropped.
            ReDim Preserve M_変数一覧.TempBox(M_変数一覧.J - 1)
        End If
        ' The record is rebuilt as fields, range, then values joined by "[@]". For example
        ' "name;Text;…[@]以内[@]10-30[@]5-8".
        M_変数一覧.TempBox2(M_変数一覧.I) = M_変数一覧.TempBox(0) & "[@]" & M_変数一覧.TempBox(1) & "[@]"
        For j As Integer = 2 To UBound(M_変数一覧.TempBox)
            M_変数一覧.TempBox2(M_変数一覧.I) = M_変数一覧.TempBox2(M_変数一覧.I) & M_変数一覧.TempBox(j) & "[@]"
        Next
        ' The last three characters are the trailing "[@]". With no values left, the record ends
        ' at the range and 決定 reports it.
        M_変数一覧.TempBox2(M_変数一覧.I) = Mid(M_変数一覧.TempBox2(M_変数一覧.I), 1, Len(M_変数一覧.TempBox2(M_変数一覧.I)) - 3)  ' --- 末尾の[@]を削除

    End Sub

    ' *******************************************************************************************************************************
    '
    '  設定が終わったので抜き出しに条件を移す
    '
    ' *******************************************************************************************************************************
    Private Sub Bt_決定_Click(sender As Object, e As EventArgs) Handles Bt_決定.Click

        ' --- 次に行く前の条件設定にチェックをする（必要）

        If List_条件項目一覧.Items.Count = 0 Then                                   ' --- 項目がなければメッセージを出力する
            MsgBox("条件項目が選択されていません", MsgBoxStyle.Exclamation, "【注意】")
            Me.List_項目一覧.Select()       ' --- カーソルを移動する
            Exit Sub
        End If

        ' The flag is reset before checking, so an earlier failed 設定 check cannot block
        ' confirmation.
        M_変数一覧.FLG = False

        ' Jouken gets one slot per condition record, at the same index as the list rows used in
        ' the messages.
        ReDim M_変数一覧.Jouken(UBound(M_変数一覧.TempBox2))        ' --- 配列を作成する
        For i = 0 To UBound(M_変数一覧.TempBox2)
            M_変数一覧.TempBox = Split(M_変数一覧.TempBox2(i), "[@]")      ' --- 設定の分解をする
            ' An empty range field means 設定 was never applied to this row.
            If M_変数一覧.TempBox(1) = "" Then
                MsgBox(List_条件項目一覧.Items(i) & " の条件範囲を設定してください", MsgBoxStyle.Exclamation, "【注意】")
                M_変数一覧.FLG = True
            End If
            ' A record may have no value field at all (no checklist item checked) or only an empty
            ' one. Both count as a missing condition.
            If UBound(M_変数一覧.TempBox) < 2 OrElse M_変数一覧.TempBox(2) = "" Then
                MsgBox(List_条件項目一覧.Items(i) & " の条件を設定してください", MsgBoxStyle.Exclamation, "【注意】")
                M_変数一覧.FLG = True
            End If
            If M_変数一覧.FLG Then                                      ' --- チェックが入ればエラー
                Me.List_条件項目一覧.Select()
                ' The failing row is selected, which loads its settings into the editor through
                ' SelectedIndexChanged.
                Me.List_条件項目一覧.SelectedIndex = i
                Exit Sub
            End If

            ' A record is copied only after it passes both checks.
            M_変数一覧.Jouken(i) = M_変数一覧.TempBox2(i)               ' --- コピーする
        Next

        ' AndOr is set only from whichever option is checked; with neither checked it keeps its
        ' previous value.
        If Me.OP_And.Checked Then M_変数一覧.AndOr = "And"         ' --- チェックされている方を選択する
        If Me.OP_OR.Checked Then M_変数一覧.AndOr = "Or"
        ' EndFG signals that conditions were confirmed rather than the form being closed another
        ' way.
        M_変数一覧.EndFG = True

        Me.Close()

    End Sub

End Class
