''' <summary>
''' Edits records in DGV_人物: grid columns are built from the M_変数一覧.ItemData entries, grid rows
''' mirror the M_変数一覧.FileData strings, and both are written to ItemData.txt and MonData.txt under
''' DataPath. Load deploys columns through ReadItemAndDeployment and rows through
''' ReadMonAndDeployment. Cell edits, row moves, column changes and CSV import then update grid and
''' FileData together. State is shared through M_変数一覧 fields I, J, TempBox and Str1, which many
''' routines overwrite. Str1 also carries mode words ("Insert", "Delete", "RowSort", "Import",
''' "FirstRead") that make grid event handlers ignore writes made by code. FileData2 keeps the last
''' loaded or saved rows for a close without saving.
''' </summary>
Public Class F_人物編集

    '=================================================================================================================================================
    '=================================================== Form_Load（フォームロード）==================================================================
    '=================================================================================================================================================

    Private Sub F_人物編集_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim I, J, K As Integer

        ' Rows are cleared and every column past index 2 is removed, so only the first three
        ' columns remain. Columns built from ItemData are therefore not added a second time when
        ' the form loads again.
        DGV_人物.Rows.Clear()                             '行をクリア
        Do Until DGV_人物.ColumnCount = 3
            DGV_人物.Columns.RemoveAt(3)                '列をクリア（列ごと削除）
        Loop
        DGV_人物.Refresh()                          '再描画（画面上から消す）

        ' With InsertIndex at -1, ReadItemAndDeployment appends each column at the end instead of
        ' replacing an existing one.
        M_変数一覧.InsertIndex = -1                       'InsertIndex使用前提にしないよう初期化
        '--------------------------------------------------------------------------------------------------------------------------------------------

        'Cell内容作成（コンボボックスの項目に初期値を設定）
        ReDim M_変数一覧.AddKoumoku(0)
        ' AddKoumoku lists the columns added by an import since the last save. A single empty
        ' entry means none, and the close handler checks for that before removing any.
        M_変数一覧.AddKoumoku(0) = ""
        ' Column 1 is used as a combo column and gets its choices from field 2 of ItemData(2), a
        ' comma list. ItemData entry c + 1 describes grid column c, and fields inside an entry are
        ' separated by ";". Empty list items are skipped, so "A,,B" adds A and B.
        M_変数一覧.Col = DGV_人物.Columns.Item(1)
        M_変数一覧.TempBox = Split(M_変数一覧.ItemData(2), ";")
        M_変数一覧.TempBox = Split(M_変数一覧.TempBox(2), ",")
        For I = 0 To UBound(M_変数一覧.TempBox)
            If M_変数一覧.TempBox(I) <> "" Then
                M_変数一覧.Col.Items.Add(M_変数一覧.TempBox(I))
            End If
        Next

        ' If the grid has a column named Col_性別, the first ItemData entry whose text starts with
        ' 性別 supplies extra choices from its field 2. Only choices not yet in the column's Items
        ' are added, so repeated values are not duplicated.
        M_変数一覧.Col = DGV_人物.Columns.Item("Col_性別")      '固定で追加すべき項目（存在しない場合のみ）
        If M_変数一覧.Col Is Nothing = False Then
            M_変数一覧.I = -1
            For J = 0 To UBound(M_変数一覧.ItemData)
                If M_変数一覧.ItemData(J) Like "性別*" Then
                    M_変数一覧.I = J
                    Exit For
                End If
            Next
            If M_変数一覧.I <> -1 Then
                M_変数一覧.TempBox = Split(M_変数一覧.ItemData(M_変数一覧.I), ";")
                M_変数一覧.TempBox = Split(M_変数一覧.TempBox(2), ",")
                For K = 0 To UBound(M_変数一覧.TempBox)
                    If M_変数一覧.Col.Items.IndexOf(M_変数一覧.TempBox(K)) = -1 Then
                        M_変数一覧.Col.Items.Add(M_変数一覧.TempBox(K))
                    End If
                Next
            End If
        End If

        'すでに登録済みのデータ項目数分について、処理を繰り返す
        For I = 4 To UBound(M_変数一覧.ItemData)
            If M_変数一覧.ItemData(I) = "" Then Exit For        '空データならば終了
            M_変数一覧.I = I
            ReadItemAndDeployment()                             '各データを展開
        Next I

        For I = 1 To UBound(M_変数一覧.ItemData)                                    '列固定の項目があるか確認するため
            M_変数一覧.TempBox = Split(M_変数一覧.ItemData(I), ";")
            DGV_人物.Columns(I - 1).Frozen = M_変数一覧.TempBox(6)
        Next

        ' Each FileData string becomes one grid row at the same index, and loading stops at the
        ' first empty string. CheckDGVWithName runs after every row, so duplicate highlighting
        ' stays current as rows appear.
        For I = 0 To UBound(M_変数一覧.FileData)            'データがある場合
            If M_変数一覧.FileData(I) = "" Then Exit For                    '空データならば終了
            DGV_人物.Rows.Add()                                     'データから読み込まれた分だけ、データグリッドビューに行を追加
            M_変数一覧.I = I
            ReadMonAndDeployment()                                  'データフォームに各データを転記
            CheckDGVWithName()
        Next

        DGV_人物.Select()                                   'フォーカスのセット
        DGV_人物.CurrentCell = DGV_人物.Item(0, 0)

        ' FileData is copied to FileData2 only after all rows are deployed. This gives the close
        ' handler a snapshot to restore when the user declines to save. Jouken, the pair of
        ' remembered import decisions, starts empty.
        FileDataForFileData2()
        ReDim M_変数一覧.Jouken(1)
        M_変数一覧.Jouken(0) = ""
        M_変数一覧.Jouken(1) = ""

    End Sub
    '=================================================================================================================================================
    '=================================================== Form_FormClosing（終了）==================================================================
    '=================================================================================================================================================

    Private Sub F_人物編集_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim I, K As Integer

        '終了時に編集済の場合
        If Check_編集.Checked Then
            '終了時のちぇっく
            M_変数一覧.Str1 = MsgBox("データが編集されています。保存を行いますか？", MsgBoxStyle.Question Or
                MsgBoxStyle.YesNoCancel, "【確認】")
            ' MsgBox returns Yes, No or Cancel. Cancel sets e.Cancel so the form stays open, and
            ' nothing below runs, including the trailing-slot trim and showing F_メイン.
            If M_変数一覧.Str1 = vbCancel Then
                e.Cancel = True             'Cancel選択ならば強制中止を行わない
                Exit Sub                    'キャンセル時点でExit
            ElseIf M_変数一覧.Str1 = vbYes Then    'はい選択ならば保存

                ' ItemData is rebuilt from the grid before saving. Column order, frozen state,
                ' combo choices and text length limits as shown on screen are what ItemData.txt
                ' receives.
                MakeItemDataFromDGV()       'DGVに登録されている情報においてItemDataの再作成
                SaveItemData()              'ItemDataの保存
                SaveMonData()               'MonDataの保存

            ElseIf M_変数一覧.Str1 = vbNo Then
                'ロードしたときの状態にFileDataをCopy

                '▲-----FileDataの中に初期化時の行が含まれた場合の処理-----▼

                ReDim M_変数一覧.FileData(UBound(M_変数一覧.FileData2))
                ' The No branch restores rows only in memory: FileData becomes a copy of
                ' FileData2, which is the state after load or after the last save, and nothing is
                ' written to disk.
                For I = 0 To UBound(M_変数一覧.FileData2)
                    M_変数一覧.FileData(I) = M_変数一覧.FileData2(I)
                Next

                '▲-----削除した項目が復元可能である場合削除項目の復元（FileDataを含む）-----▼

                If M_変数一覧.AddKoumoku(0) <> "" Then
                    ' Removes the ItemData entry of each column the import added, found by its
                    ' whole name; only the first match per name is blanked.
                    For I = 0 To UBound(M_変数一覧.AddKoumoku)
                        For K = 0 To UBound(M_変数一覧.ItemData)
                            If Split(M_変数一覧.ItemData(K), ";")(0) = M_変数一覧.AddKoumoku(I) Then
                                M_変数一覧.ItemData(K) = ""
                                Exit For
                            End If
                        Next K
                    Next I
                    '【Foam】ItemData空データ削除
                    M_変数一覧.I = 0
                    ' The compaction keeps non-empty ItemData entries in their order. TempBox
                    ' grows one slot past each kept entry, and the final decrement and ReDim
                    ' Preserve drop that spare slot. Example: entries A, "", B give TempBox A, B
                    ' and an ItemData of two entries.
                    ReDim M_変数一覧.TempBox(0)
                    For I = 0 To UBound(M_変数一覧.ItemData)
                        If M_変数一覧.ItemData(I) <> "" Then
                            M_変数一覧.TempBox(M_変数一覧.I) = M_変数一覧.ItemData(I)
                            M_変数一覧.I = M_変数一覧.I + 1
                            ReDim Preserve M_変数一覧.TempBox(M_変数一覧.I)
                        End If
                    Next
                    M_変数一覧.I = M_変数一覧.I - 1
                    ReDim Preserve M_変数一覧.TempBox(M_変数一覧.I)
                    ReDim M_変数一覧.ItemData(M_変数一覧.I)
                    For I = 0 To M_変数一覧.I
                        M_変数一覧.ItemData(I) = M_変数一覧.TempBox(I)
                    Next I
                End If

            End If
        End If

        '▲-----空データがある場合そのデータの削除-----▼

        If M_変数一覧.FileData IsNot Nothing = True Then
            ' A last FileData slot that is Nothing, as row deletion leaves behind, is dropped
            ' before the main form is shown. An array with a single element is left as it is.
            If UBound(M_変数一覧.FileData) > 0 AndAlso M_変数一覧.FileData(UBound(M_変数一覧.FileData)) Is Nothing Then
                ReDim Preserve M_変数一覧.FileData(UBound(M_変数一覧.FileData) - 1)
            End If
        End If
        ' F_メイン is shown on every close that is not cancelled, whether the data was saved,
        ' restored or unchanged.
        F_メイン.Show()
    End Sub

    '=================================================================================================================================================
    '=================================================== Form_KeyDown（フォームキー入力イベント）=====================================================
    '=================================================================================================================================================

    Private Sub F_人物編集_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Shortcuts reuse the menu items through PerformClick, so keyboard and menu run the same
        ' handler with the same checks.
        If (e.Modifiers And Keys.Control) = Keys.Control Then
            If e.KeyCode = Keys.S Then
                TSMI_保存.PerformClick()            'Ctrl+S     データの保存
            ElseIf e.KeyCode = Keys.R Then
                TSMI_インポート.PerformClick()      'Ctrl+R     データのインポート
            ElseIf e.KeyCode = Keys.W Then
                TSMI_エクスポート.PerformClick()    'Ctrl+W     データのエクスポート
            End If
        End If
    End Sub

    '=================================================================================================================================================
    '=================================================== DGV_KeyDown（DGVでのキー入力イベント）=======================================================
    '=================================================================================================================================================

    Private Sub DGV_人物_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_人物.KeyDown
        Dim I As Integer

        ' Ctrl shortcuts reach the same menu handlers as clicks, so those handlers' guards, such
        ' as the edit-mode check and the column 0 refusal, also apply here.
        If (e.Modifiers And Keys.Control) = Keys.Control Then
            If e.KeyCode = Keys.I Then
                TSMI_行の挿入.PerformClick()                    'Ctrl+I     行の挿入
            ElseIf e.KeyCode = Keys.Oemplus Then
                TSMI_項目の追加.PerformClick()                  'Ctrl+;     項目の追加
            ElseIf e.KeyCode = Keys.E Then
                TSMI_項目の編集.PerformClick()                  'Ctrl+E     項目の編集
            ElseIf e.KeyCode = Keys.F Then
                TSMI_項目の固定.PerformClick()                  'Ctrl+F     項目の固定
            End If
        Else
            If e.KeyCode = Keys.Delete Then
                ' Delキーによる削除

                'Viewの項目選択状況からDelキー実行後の処理を決定
                M_変数一覧.FLG = False
                ' Delete checks whole-column selection first, so with both a column and a row
                ' selected the column is deleted. Str1 carries the result, "Col" or "Row", to the
                ' dispatch below.
                M_変数一覧.Str1 = ""
                For I = 0 To DGV_人物.ColumnCount - 1
                    If DGV_人物.Columns(I).Selected = True Then
                        M_変数一覧.FLG = True
                        M_変数一覧.Str1 = "Col"
                        Exit For
                    End If
                Next I
                If M_変数一覧.FLG = False Then
                    ' The grid's last row is left out of the row check. Throughout this form,
                    ' RowCount - 2 is treated as the last row that holds data.
                    For I = 0 To DGV_人物.RowCount - 2
                        If DGV_人物.Rows(I).Selected = True Then
                            M_変数一覧.FLG = True
                            M_変数一覧.Str1 = "Row"
                            Exit For
                        End If
                    Next I
                End If

                '▲-----選択が行でもなく項目でもない場合何もできない（処理の終了）-----▼

                If M_変数一覧.FLG = False Then
                    MsgBox("行、または列を選択してください")
                    Exit Sub
                End If

                '▲-----タイプに合わせた処理-----▼

                If M_変数一覧.Str1 = "Row" Then
                    TSMI_行の削除.PerformClick()                    'Delキー実行時に行削除
                End If
                If M_変数一覧.Str1 = "Col" Then
                    TSMI_項目の削除.PerformClick()                  'Delキー実行時に項目削除
                End If
            End If

        End If
    End Sub
    '=================================================================================================================================================
    '=================================================== ContextMenuStrip_Click（右クリックメニュー - クリックイベント）==============================
    '=================================================================================================================================================

    Private Sub RTSMI_右クリ内容_Click(sender As Object, e As EventArgs) Handles RTSMI_行の挿入.Click,
        RTSMI_行の削除.Click, RTSMI_項目の追加.Click, RTSMI_項目の編集.Click, RTSMI_項目の削除.Click
        ' Context menu items are told apart by their Name through late binding on sender. Each
        ' forwards to the matching main menu item, so both menus share one implementation.
        If sender.name = "RTSMI_行の挿入" Then TSMI_行の挿入.PerformClick()
        If sender.name = "RTSMI_行の削除" Then TSMI_行の削除.PerformClick()
        If sender.name = "RTSMI_項目の追加" Then TSMI_項目の追加.PerformClick()
        If sender.name = "RTSMI_項目の編集" Then TSMI_項目の編集.PerformClick()
        If sender.name = "RTSMI_項目の削除" Then TSMI_項目の削除.PerformClick()
    End Sub

    '=================================================================================================================================================
    '=================================================== DGV_CellEndEdit（DGV - 値の変更）===========================================================
    '=================================================================================================================================================


    Private Sub DGV_人物_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_人物.CellEndEdit
        ' Cell writes made by loading, row insertion or row moving also raise this event. Those
        ' modes in Str1 skip it, so the writes neither mark the form edited nor rebuild FileData.
        If M_変数一覧.Str1 = "FirstRead" Then Exit Sub                                        'データのフォームへの読み込みではないならば
        If M_変数一覧.Str1 = "RowInsert" Then Exit Sub                                        '行挿入による空読み込み時以外ならば
        If M_変数一覧.Str1 = "RowSort" Then Exit Sub                                          '行移動時以外ならば
        Check_編集.Checked = True                           '編集されたことの反映

        ' An edit on a row that FileData does not yet cover, such as a newly filled last row,
        ' grows FileData by one slot so that the index used below exists.
        If DGV_人物.RowCount <> M_変数一覧.FileData.Length Then                        'DGVの行数とFileDataの数が異なっていれば合わせる
            ReDim Preserve M_変数一覧.FileData(UBound(M_変数一覧.FileData) + 1)
        End If

        'FileDataの該当行を初期化
        M_変数一覧.I = e.RowIndex
        ' The record for the edited row is rebuilt from every non-image column in grid column
        ' order, as Header<@>value pairs joined by ";". Example: headers 名前 and 作品名 with values A
        ' and B give 名前<@>A;作品名<@>B, and the Mid call removes the trailing ";".
        M_変数一覧.FileData(M_変数一覧.I) = ""

        ' 各セルの値をテキスト変換し、1つのString型に統合
        For C As Integer = 0 To DGV_人物.ColumnCount - 1
            If TypeOf DGV_人物.Columns(C) Is DataGridViewImageColumn = False Then
                M_変数一覧.FileData(M_変数一覧.I) = M_変数一覧.FileData(M_変数一覧.I) & DGV_人物.Columns(C).HeaderText &
                "<@>" & DGV_人物(C, e.RowIndex).Value & ";"
            End If
        Next C
        M_変数一覧.FileData(M_変数一覧.I) = Mid(M_変数一覧.FileData(M_変数一覧.I), 1,
                Len(M_変数一覧.FileData(M_変数一覧.I)) - 1)
        ' Recolouring runs after each edit because a changed 名前 or 作品名 value can create or end a
        ' duplicate.
        CheckDGVWithName()
    End Sub


    '=================================================================================================================================================
    '=================================================== DGV_MouseMove（DGV - マウス移動）===========================================================
    '=================================================================================================================================================

    Private Sub DGV_人物_MouseMove(sender As Object, e As MouseEventArgs) Handles DGV_人物.MouseMove
        ' The context menu is cleared on every move and set again only over a column header or a
        ' row header. Right-clicking a cell or an empty area therefore shows no menu.
        DGV_人物.ContextMenuStrip = Nothing
        If DGV_人物.HitTest(e.X, e.Y).Type = DataGridViewHitTestType.None Then
            DGV_人物.Cursor = Cursors.Default                               'カーソルデフォルト
        ElseIf DGV_人物.HitTest(e.X, e.Y).Type = DataGridViewHitTestType.ColumnHeader Then
            '▼　ColumnHeader　▼
            DGV_人物.Cursor = Cursors.Default 'カーソルデフォルト
            DGV_人物.ContextMenuStrip = CMS_右クリ_列

            If M_変数一覧.SortFlg Then                               '列移動中ならば
                M_変数一覧.I = DGV_人物.HitTest(e.X, e.Y).ColumnIndex             'I 行先列のインデックス
                M_変数一覧.J = DGV_人物.HitTest(e.X, e.Y).RowIndex                '移動中の場合、RowIndexは-1が返ってくる
                ' During a header drag the hit test reports row -1, so row 0 is used to form a
                ' valid cell address.
                If M_変数一覧.J = -1 Then M_変数一覧.J = 0
                M_変数一覧.PosX = DGV_人物.RowHeadersWidth
                ' While a column is dragged in reorder mode, the pointer within 2 pixels of the
                ' row headers moves the current cell one column left, and within 3 pixels of the
                ' right edge one column right. CurrentCellChanged then scrolls that column into
                ' view, so the drag can reach columns that are off screen.
                If M_変数一覧.I > 0 And e.X < M_変数一覧.PosX + 2 Then                           'マウスの位置から左側2pixel以内であれば
                    DGV_人物.CurrentCell = DGV_人物(M_変数一覧.I - 1, M_変数一覧.J)                     'セルのフォーカス切り替え
                ElseIf M_変数一覧.I < DGV_人物.Columns.Count - 1 _
                And e.X + 3 > DGV_人物.Width Then                             'マウスの位置から右端の場合
                    DGV_人物.CurrentCell = DGV_人物(M_変数一覧.I + 1, M_変数一覧.J)                     'セルのフォーカス切り替え
                End If
            End If

        ElseIf DGV_人物.HitTest(e.X, e.Y).Type = DataGridViewHitTestType.RowHeader Then
            '▼　RowHeader　▼
            DGV_人物.Cursor = Cursors.Default                               'カーソルデフォルト
            DGV_人物.ContextMenuStrip = CMS_右クリ_行

            ' In row-reorder mode, a right-button move over a row header starts a copy drag of the
            ' current cell value, and DragOver and DragDrop then perform the move. A set EditFlg
            ' cancels just one drag start and is cleared.
            If TSMI_行の並べ替え.Checked And e.Button = Windows.Forms.MouseButtons.Right Then      '行並べ替え中かつマウス右クリック中ならば
                If M_変数一覧.EditFlg = True Then M_変数一覧.EditFlg = False : Exit Sub
                M_変数一覧.Hit = DGV_人物.HitTest(e.X, e.Y)
                M_変数一覧.I = M_変数一覧.Hit.RowIndex
                ' Nothing is replaced by "" so that DoDragDrop is not handed Nothing as its data.
                If DGV_人物.CurrentCell.Value Is Nothing Then                    '値が無ければ
                    DGV_人物.CurrentCell.Value = ""
                End If
                DGV_人物.DoDragDrop(DGV_人物.CurrentCell.Value, DragDropEffects.Copy)
            End If

        End If

    End Sub

    '=================================================================================================================================================
    '=================================================== DGV_CellEnter（セル選択変更)=================================================================
    '=================================================================================================================================================

    Private Sub DGV_人物_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_人物.CellEnter
        If M_変数一覧.Str1 = "Insert" Then Exit Sub
        If M_変数一覧.Str1 = "Delete" Then Exit Sub
        If M_変数一覧.Str1 = "RowSort" Then Exit Sub  '行移動時以外ならば
        If M_変数一覧.Str1 = "Import" Then Exit Sub  'インポート時以外ならば
        Dim I As Integer
        Dim TempBox() As String
        ' The ItemData entry for grid column c is at c + 1. An empty field 3 counts as IME-Dis,
        ' and an unknown token leaves the mode unchanged. Locals, because the grid raises this
        ' event while other procedures are using the shared I and TempBox.
        I = e.ColumnIndex + 1
        TempBox = Split(M_変数一覧.ItemData(I), ";")
        ' ImeMode is set on the grid as a whole each time a cell is entered, so the input mode
        ' follows the column of the current cell.
        Select Case TempBox(3)
            Case "IME-No"
                DGV_人物.ImeMode = ImeMode.NoControl        'IME制御なし（前のを踏襲）
            Case "IME-On"
                DGV_人物.ImeMode = ImeMode.On               'IME On
            Case "IME-Off"
                DGV_人物.ImeMode = ImeMode.Off              'IME Off
            Case "IME-Dis", ""
                DGV_人物.ImeMode = ImeMode.Disable          'IME 使用不可（デフォルト）
            Case "IME-Hira"
                DGV_人物.ImeMode = ImeMode.Hiragana         'IME ひらがな入力
            Case "IME-Kata"
                DGV_人物.ImeMode = ImeMode.Katakana         'IME 全角カタカナ入力
            Case "IME-KataHan"
                DGV_人物.ImeMode = ImeMode.KatakanaHalf     'IME 半角カタカナ入力
            Case "IME-Alpha"
                DGV_人物.ImeMode = ImeMode.Alpha            'IME 半角英数　※本機能の動作に制約有り（親クラス参照）
            Case "IME-AlphaFull"
                DGV_人物.ImeMode = ImeMode.AlphaFull        'IME 全角英数
        End Select
    End Sub

    '=================================================================================================================================================
    '=================================================== DGV_CurrentCellChanged（カレントセル変更)=====================================================
    '=================================================================================================================================================

    Private Sub DGV_人物_CurrentCellChanged(sender As Object, e As EventArgs) Handles DGV_人物.CurrentCellChanged
        With DGV_人物
            If .CurrentCell IsNot Nothing Then
                ' IntBox(0) holds the new current column. If that column is off screen it becomes
                ' the first scrolled column, which is also what makes edge scrolling work during
                ' column drags.
                ReDim M_変数一覧.IntBox(0)
                M_変数一覧.IntBox(0) = DGV_人物.CurrentCell.ColumnIndex
                If DGV_人物.Columns(M_変数一覧.IntBox(0)).Displayed = False Then
                    DGV_人物.FirstDisplayedScrollingColumnIndex = M_変数一覧.IntBox(0)
                End If
            End If
        End With
    End Sub

    '=================================================================================================================================================
    '=================================================== DGV_EditingControlShowing（数値制御)=========================================================
    '=================================================================================================================================================

    Private Sub DGV_人物_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DGV_人物.EditingControlShowing
        ' Only text-box editors get key filtering; combo and other editors return at once.
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl = False Then
            Exit Sub
        Else
            M_変数一覧.DGVText = CType(e.Control, DataGridViewTextBoxEditingControl)
            ' The handler is removed before it may be added because the grid reuses its editing
            ' control. Adding it on every show would run the filter more than once per key.
            RemoveHandler M_変数一覧.DGVText.KeyPress, AddressOf DGV_人物_KeyPress                           'いったん制御解除
            M_変数一覧.I = DGV_人物.CurrentCell.ColumnIndex + 1
            ' The column's ItemData fields are left in the shared TempBox, and DGV_人物_KeyPress
            ' reads field 4 from there. The rule in force is whatever TempBox holds when a key is
            ' typed.
            M_変数一覧.TempBox = Split(M_変数一覧.ItemData(M_変数一覧.I), ";")
            If M_変数一覧.TempBox(4) <> "" Then
                AddHandler M_変数一覧.DGVText.KeyPress, AddressOf DGV_人物_KeyPress                         '入力規則があれば、入力チェックを掛ける
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters keystrokes by the input rule in field 4: Double, Int, NumAndAlpha or NumAndSlash,
    ''' with e.Handled = True dropping the key. The checks use the editor's whole text, not the
    ''' caret position or the selection.
    ''' </summary>
    Private Sub DGV_人物_KeyPress(sender As Object, e As KeyPressEventArgs)
        If M_変数一覧.TempBox(4) = "Double" Then      '数値かつ小数点下数の設定があるならば小数点下数の設定条件のみ
            ' Digits, backspace and "." pass. A "." is refused on empty text or when the text
            ' already has one, so ".5" and "1.2.3" cannot be typed but "1.25" can.
            If (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And e.KeyChar <> "." Then
                e.Handled = True                'イベントをキャンセルする
            End If
            If e.KeyChar = "." Then
                If sender.text = "" Then e.Handled = True
                If sender.text Like "*.*" Then e.Handled = True
            End If
            ' A lone "0" is cleared before the key is applied, so typing 0 then 7 leaves 7, while
            ' 0 then "." keeps the 0.
            If sender.text = "0" And e.KeyChar <> "." Then      '０が入っている状態で数字が入力された時点で、１文字目の０は消す
                sender.text = ""
            End If
        ElseIf M_変数一覧.TempBox(4) = "Int" Then      '数値のみならば数値のみ
            If (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack Then
                e.Handled = True                'イベントをキャンセルする
            End If
            ' For Int, a lone "0" is cleared whatever key follows, so typing 0 then 5 gives 5.
            If sender.text = "0" Then
                sender.text = ""      '０が入っている状態で数字が入力された時点で、１文字目の０は消す
            End If
        ElseIf M_変数一覧.TempBox(4) = "NumAndAlpha" Then     '英数のみならば英数のみ（半角のみ。全角は外してください）
            ' NumAndAlpha accepts one ASCII letter or digit per key, plus backspace and ".".
            If Not e.KeyChar Like "*[0-9a-zA-Z]*" And e.KeyChar <> vbBack And e.KeyChar <> "." Then
                e.Handled = True                'イベントをキャンセルする
            End If
        ElseIf M_変数一覧.TempBox(4) = "NumAndSlash" Then
            ' NumAndSlash allows digits and a single "/" that cannot come first. For example, 12/3
            ' is accepted and a second "/" is refused.
            If (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And e.KeyChar <> "/" Then
                e.Handled = True
            End If
            If e.KeyChar = "/" Then
                If sender.text = "" Then e.Handled = True
                If sender.text Like "*/*" Then e.Handled = True
            End If
        End If
    End Sub

    '=================================================================================================================================================
    '=================================================== DGV_ColumnHeaderMouseClick（DGV列ヘッダークリック）==========================================
    '=================================================================================================================================================

    Private Sub DGV_人物_ColumnHeaderMouseClick _
        (sender As Object, e As DataGridViewCellMouseEventArgs) _
        Handles DGV_人物.ColumnHeaderMouseClick

        M_変数一覧.I = e.ColumnIndex
        ' A header click first moves the current cell to row 0 of that column. Menu actions that
        ' use CurrentCell, such as item edit and item delete, then act on the clicked column.
        If DGV_人物.CurrentCell.ColumnIndex <> M_変数一覧.I Then
            DGV_人物.CurrentCell = DGV_人物.Item(M_変数一覧.I, 0)
        End If
        ' Outside column-reorder mode the grid switches to column-header selection, so a header
        ' click selects the whole column. The Delete key then reads that selection as a column
        ' delete.
        If TSMI_列の並べ替え.Checked = False Then
            DGV_人物.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
            If TSMI_画面上でソート.Checked = True Then
                ' With on-screen sort on, each click sorts by the clicked column: descending if
                ' the grid is currently ascending, otherwise ascending. The direction comes from
                ' the grid's current sort, not from the clicked column. ReMakeMonData2 then
                ' rewrites FileData in the new row order, so a later save follows the screen.
                If DGV_人物.SortOrder = SortOrder.Ascending Then
                    DGV_人物.Sort(DGV_人物.Columns(e.ColumnIndex), System.ComponentModel.ListSortDirection.Descending)
                Else
                    DGV_人物.Sort(DGV_人物.Columns(e.ColumnIndex), System.ComponentModel.ListSortDirection.Ascending)
                End If
                ReMakeMonData2()
            End If
        Else
            DGV_人物.SelectionMode = DataGridViewSelectionMode.CellSelect
        End If
    End Sub


    '=================================================================================================================================================
    '=================================================== DGV_RowHeaderMouseClick（DGV行ヘッダークリック）=============================================
    '=================================================================================================================================================

    Private Sub DGV_人物_RowHeaderMouseClick _
        (sender As Object, e As DataGridViewCellMouseEventArgs) _
        Handles DGV_人物.RowHeaderMouseClick

        M_変数一覧.I = e.RowIndex  'I 移動元行のインデックス
        ' Row-reorder mode needs full-row selection so that SelectedRows holds the rows to move;
        ' otherwise row-header selection is used, which Delete reads as a row delete. The current
        ' cell moves to column 1 of the clicked row when the click reports column 0 or when no
        ' cell is current.
        If TSMI_行の並べ替え.Checked = False Then
            DGV_人物.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        Else
            DGV_人物.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            If DGV_人物.CurrentCell IsNot Nothing Then
                If e.ColumnIndex = 0 Then
                    DGV_人物.CurrentCell = DGV_人物.Item(1, e.RowIndex)
                End If
            Else
                DGV_人物.CurrentCell = DGV_人物.Item(1, e.RowIndex)
            End If
        End If
    End Sub

    '=================================================================================================================================================
    '=================================================== DGV_MouseDown（DGVマウスダウン）=============================================================
    '=================================================================================================================================================

    Private Sub DGV_人物_MouseDown(sender As Object, e As MouseEventArgs) Handles DGV_人物.MouseDown

        ' Presses only matter in one of the two reorder modes, and only with the left button.
        If TSMI_列の並べ替え.Checked = False And TSMI_行の並べ替え.Checked = False Then
            '通常クリック
            Exit Sub
        End If
        If e.Button <> MouseButtons.Left Then Exit Sub  'マウス左クリック以外を無視
        If TSMI_列の並べ替え.Checked Then
            '列長押し
            M_変数一覧.I = DGV_人物.HitTest(e.X, e.Y).ColumnIndex             'I 移動元列のインデックス
            ' Columns 0 and 1 are pinned: pressing on them turns off user column ordering, so they
            ' cannot be dragged out of the first two places.
            If M_変数一覧.I < 2 Then
                'columnheaderで選択した項目が名前列と作品名列ならば並べ替え禁止
                DGV_人物.AllowUserToOrderColumns = False
                Exit Sub
            Else
                DGV_人物.AllowUserToOrderColumns = True
            End If
            ' The pressed column is tinted Bisque until MouseUp. K is reset so the timer can count
            ' how long the button is held.
            DGV_人物.Columns(M_変数一覧.I).HeaderCell.Style.BackColor = Color.Bisque
            DGV_人物.Columns(M_変数一覧.I).DefaultCellStyle.BackColor = Color.Bisque
            M_変数一覧.K = 0
            Timer_長押し.Start()                          'タイマー起動
            If M_変数一覧.I = -1 Then
                'columnheaderで選択した項目以外ならばI=0
                M_変数一覧.I = 0
            End If
            M_変数一覧.J = DGV_人物.HitTest(e.X, e.Y).RowIndex                '移動中の場合、RowIndexは-1が返ってくる
            If M_変数一覧.J < 0 Then
                '列を選択した時点(行未選択時)
                M_変数一覧.J = 0
            End If
            M_変数一覧.KaisiNo = M_変数一覧.I             '開始場所の退避
            M_変数一覧.Row = M_変数一覧.J                 '現在行の退避
            DGV_人物.CurrentCell = DGV_人物.Item(M_変数一覧.I, M_変数一覧.J)
            If DGV_人物.HitTest(e.X, e.Y).Type = DataGridViewHitTestType.ColumnHeader Then
                M_変数一覧.SortFlg = True
            End If
        ElseIf TSMI_行の並べ替え.Checked Then
            '行並べ替え中
            M_変数一覧.Row = DGV_人物.HitTest(e.X, e.Y).RowIndex
            ' In row-reorder mode only the pressed row is stored in Row; the drag itself starts
            ' from MouseMove.
            Exit Sub
        End If
    End Sub
    '=================================================================================================================================================
    '=================================================== Timer_Timer（DGV長押し判定）========================================================
    '=================================================================================================================================================

    Private Sub Timer_長押し_Tick(sender As Object, e As EventArgs) Handles Timer_長押し.Tick
        ' タイマー起動時に一定間隔で実行
        M_変数一覧.K = M_変数一覧.K + 1
        ' K counts ticks while the button is held, and the cursor change signals that the column
        ' is being held. MouseUp ignores presses shorter than two ticks.
        If M_変数一覧.K > 0 Then

            Cursor = Cursors.NoMoveHoriz
        End If
    End Sub

    '=================================================================================================================================================
    '=================================================== DGV_MouseUp（DGVでのマウスアップ）==========================================================
    '=================================================================================================================================================

    Private Sub DGV_人物_MouseUp(sender As Object, e As MouseEventArgs) Handles DGV_人物.MouseUp
        ' Only a left press sets I (MouseDown), and a press outside every column leaves it at -1.
        If TSMI_列の並べ替え.Checked And e.Button = MouseButtons.Left And M_変数一覧.I >= 0 Then
            ' The tint is cleared on any left release in column-reorder mode, putting the header
            ' colour back and the cells to the default background.
            DGV_人物.Columns(M_変数一覧.I).HeaderCell.Style.BackColor = Color.FromArgb(240, 240, 240)
            DGV_人物.Columns(M_変数一覧.I).DefaultCellStyle.BackColor = Color.Empty
        End If
        ' Cursor and timer are reset on every release. The steps below run only after a hold of at
        ' least two ticks, in column-reorder mode, with a header drag in progress.
        Cursor = Cursors.Arrow
        Timer_長押し.Stop()                     'タイマーストップ
        If M_変数一覧.K < 2 Then Exit Sub
        If TSMI_列の並べ替え.Checked = False Then Exit Sub
        If M_変数一覧.SortFlg = False Then Exit Sub
        M_変数一覧.SortFlg = False
        If DGV_人物.HitTest(e.X, e.Y).Type = DataGridViewHitTestType.ColumnHeader And _
            DGV_人物.CurrentCell Is Nothing Then
            'columnheaderで選択した項目以外かつ前行未選択なので行選択
            M_変数一覧.J = DGV_人物.HitTest(e.X, e.Y).RowIndex
            DGV_人物.CurrentCell = DGV_人物.Item(0, M_変数一覧.J)
        End If
        M_変数一覧.I = M_変数一覧.KaisiNo                   'I 移動元列のインデックス
        DGV_人物.Columns(M_変数一覧.I).HeaderCell.Style.BackColor = Color.FromArgb(240, 240, 240)
        DGV_人物.Columns(M_変数一覧.I).DefaultCellStyle.BackColor = Color.Empty

        ' The grid has already moved the column during the drag, and J is its new display
        ' position. If it landed at place 0 or 1, column 0 or 1 is put back at that place and the
        ' dragged column, found by the Col_ name from its ItemData entry, goes right after it.
        ' Example: a drop at place 1 sets column 1 to place 1 and the dragged column to place 2.
        M_変数一覧.J = DGV_人物.Columns(M_変数一覧.I).DisplayIndex    'J 配置位置
        M_変数一覧.TempBox = Split(M_変数一覧.ItemData(M_変数一覧.I + 1), ";")
        If M_変数一覧.J < 2 Then
            If M_変数一覧.J = 0 Then M_変数一覧.H = 0
            If M_変数一覧.J = 1 Then M_変数一覧.H = 1
            DGV_人物.Columns(M_変数一覧.H).DisplayIndex = M_変数一覧.H          '移動先とされている列の入れ替え
            DGV_人物.Columns("Col_" & M_変数一覧.TempBox(0)).DisplayIndex = M_変数一覧.H + 1
            Exit Sub
        End If
        If M_変数一覧.I = 0 And M_変数一覧.J <> 0 Then
            DGV_人物.Columns(0).DisplayIndex = 0
            Exit Sub
        End If
        DGV_人物.Columns(M_変数一覧.I).HeaderCell.Style.BackColor = Color.FromArgb(240, 240, 240)            '背景をもとに戻す
        ' Check_列ソート records that the display order differs from ItemData; turning off
        ' column-reorder mode later rewrites ItemData in that order.
        Check_列ソート.Checked = True
    End Sub

    '=================================================================================================================================================
    '=================================================== DGV_DragEnter（行移動DragEnter）============================================================
    '=================================================================================================================================================

    Private Sub DGV_人物_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DGV_人物.DragEnter
        ' Drops are taken only in row-reorder mode. File drops are refused, and any other data is
        ' accepted as a copy.
        If TSMI_行の並べ替え.Checked = False Then Exit Sub                       'Checkがない場合何もしない
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'ファイル以外はOK
            e.Effect = DragDropEffects.Copy
        Else
            'ファイルは無効
            e.Effect = DragDropEffects.None
        End If
    End Sub

    '=================================================================================================================================================
    '=================================================== DGV_DragOver（行移動DragOver）==============================================================
    '=================================================================================================================================================


    Private Sub DGV_人物_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DGV_人物.DragOver
        ' DragEventArgs coordinates are in screen space, so they are converted to grid client
        ' space before hit testing. The target row left in J is read by DragDrop.
        M_変数一覧.ItemPoint = DGV_人物.PointToClient(New Point(e.X, e.Y))
        M_変数一覧.Hit = DGV_人物.HitTest(M_変数一覧.ItemPoint.X, M_変数一覧.ItemPoint.Y)
        M_変数一覧.J = M_変数一覧.Hit.RowIndex                              '移動中の場合、RowIndexは-1が返ってくる
    End Sub

    '=================================================================================================================================================
    '=================================================== DGV_DragDrop（行移動DragDrop）==============================================================
    '=================================================================================================================================================

    Private Sub DGV_人物_DragDrop(sender As Object, e As DragEventArgs) Handles DGV_人物.DragDrop
        Dim I, J, K As Integer
        ' J is -1 when the last DragOver was outside any row, and then nothing moves.
        If M_変数一覧.J = -1 Then                           '場所がDataGridViewの枠外ならば
            Exit Sub
        End If
        ' Str1 = "RowSort" makes CellEndEdit and CellEnter ignore the cell writes below, until the
        ' end of this handler.
        M_変数一覧.Str1 = "RowSort"
        ' A target past the last row is pulled back to the last row index.
        If M_変数一覧.J = DGV_人物.RowCount Then

            '▲-----データによって右下シートの行が表示されている場合の対策-----▼

            M_変数一覧.J = DGV_人物.RowCount - 1
        End If


        ' K is the number of selected rows. The move copies them into K blank rows at the target
        ' and then deletes the originals. A target above the last row gets K rows inserted there;
        ' the last row instead gets K rows appended, with J set to the first of them.
        M_変数一覧.K = DGV_人物.SelectedRows.Count : Dim SR As DataGridViewRow '行数
        If M_変数一覧.J <> DGV_人物.RowCount - 1 Then                          '最終行より上ならば
            DGV_人物.Rows.Insert(M_変数一覧.J, M_変数一覧.K)                'View行挿入
        Else
            For I = 1 To M_変数一覧.K
                DGV_人物.Rows.Add()                   '最終行ならば移動する行数分行を追加
            Next
            M_変数一覧.J = DGV_人物.Rows.Count - 1 - M_変数一覧.K       '挿入される行の位置
        End If
        M_変数一覧.FLG = False
        If M_変数一覧.J < M_変数一覧.I Then                          '挿入により移動元の行が下にずれた場合
            M_変数一覧.I = M_変数一覧.I + M_変数一覧.K
            M_変数一覧.FLG = True
        End If

        ' Selected row indices are collected and sorted ascending, so the rows keep their relative
        ' order at the destination.
        ReDim M_変数一覧.IntBox(DGV_人物.SelectedRows.Count - 1)
        M_変数一覧.KaisiNo = 0
        For Each SR In DGV_人物.SelectedRows
            ' DGV内の各行の処理を行う
            M_変数一覧.IntBox(M_変数一覧.KaisiNo) = SR.Index             '選択行の行インデックスをKaisiNoの位置に保存
            M_変数一覧.KaisiNo = M_変数一覧.KaisiNo + 1
        Next

        Array.Sort(M_変数一覧.IntBox)

        M_変数一覧.Row = 0
        For I = 0 To UBound(M_変数一覧.IntBox)            '選択行数だけ処理
            For C As Integer = 0 To DGV_人物.Columns.Count - 1
                ' Each selected row's values are copied column by column into the blank rows from
                ' J downward.
                DGV_人物.Rows(M_変数一覧.J + M_変数一覧.Row).Cells(C).Value = DGV_人物.Rows(M_変数一覧.IntBox(I)).Cells(C).Value
            Next
            M_変数一覧.Row = M_変数一覧.Row + 1
        Next

        ' The originals are removed as K rows starting at I. This requires the selection to be one
        ' contiguous block whose first row is the row-header row stored in I.
        For I = M_変数一覧.I To M_変数一覧.I + (M_変数一覧.K - 1)                               '移動元の古いデータの削除
            DGV_人物.Rows.RemoveAt(M_変数一覧.I)
        Next

        ' A move keeps the row count, so FileData is cleared at its current size and rebuilt from
        ' every data row. Fields are placed by each column's DisplayIndex, so records follow the
        ' on-screen column order. Example: the column shown first gives the first Header<@>value
        ' field.
        ReDim M_変数一覧.FileData(UBound(M_変数一覧.FileData))

        For J = 0 To DGV_人物.RowCount - 2
            M_変数一覧.TempBox = New String(DGV_人物.ColumnCount - 1) {}
            For K = 0 To DGV_人物.ColumnCount - 1
                M_変数一覧.I = DGV_人物.Columns(K).DisplayIndex
                M_変数一覧.TempBox(M_変数一覧.I) = M_変数一覧.TempBox(M_変数一覧.I) & DGV_人物.Columns(K).HeaderText & "<@>" & DGV_人物(K, J).Value
            Next
            M_変数一覧.FileData(J) = ""
            For I = 0 To UBound(M_変数一覧.TempBox)
                M_変数一覧.FileData(J) = M_変数一覧.FileData(J) & M_変数一覧.TempBox(I) & ";"
            Next
            M_変数一覧.FileData(J) = Mid(M_変数一覧.FileData(J), 1, Len(M_変数一覧.FileData(J)) - 1)
        Next

        DGV_人物.ClearSelection()  '選択解除
        ' When the target was below the source, removing the K originals above it shifts the moved
        ' rows up by K, so J is lowered to select their new first row. Example: K = 1, source 2,
        ' target 6 inserts at 6, removes row 2, and the moved row ends at 5.
        If M_変数一覧.FLG = False Then
            M_変数一覧.J = M_変数一覧.J - M_変数一覧.K
        End If
        DGV_人物.Rows(M_変数一覧.J).Selected = True
        DGV_人物.CurrentCell = DGV_人物.Item(0, M_変数一覧.J)
        M_変数一覧.Str1 = ""
        ' Check_行ソート and Check_編集 record the unsaved move; SaveMonData clears both.
        Check_行ソート.Checked = True
        Check_編集.Checked = True
    End Sub

    '=================================================================================================================================================
    '=================================================== TSMI保存（保存メニュー保存クリック）========================================================
    '=================================================================================================================================================

    Private Sub TSMI_保存_Click(sender As Object, e As EventArgs) Handles TSMI_保存.Click

        'データは表示順を優先し保存する。MonDataを保存した時点で表示順と同じになる

        '▲-----データグリッドビュー（DGV）のセル編集中の場合強制終了（中断）-----▼

        If DGV_人物.IsCurrentCellInEditMode Then
            ' Saving is refused during a cell edit because the value being typed is not yet in the
            ' cell or in FileData.
            MsgBox("ただいまセルの編集中です。" & vbNewLine &
                   "編集を完了しないと変更が反映されません", MsgBoxStyle.Exclamation, "【注意】")
            Exit Sub
        End If

        '▲-----行画面ソートを行っている場合の警告-----▼
        If TSMI_画面上でソート.Checked Then
            ' With on-screen sort on, FileData already follows the sorted rows, so saving fixes
            ' that order in the file. No cancels the save.
            M_変数一覧.Str1 = MsgBox("現在画面上での並べ替えにチェックが入っております。" & vbNewLine &
            "今保存すると画面の並び順で保存されます。よろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "【確認】")
            If M_変数一覧.Str1 = vbNo Then
                Exit Sub
            End If
        End If

        '▲-----各データの保存-----▼

        SaveMonData()                           'MonDataの保存
        ' With MonData.txt written from FileData just before, ItemData is rebuilt from the grid
        ' and written, and FileData2 takes the saved rows as the new restore point. AddKoumoku is
        ' cleared so that a later close without saving keeps columns an import added before this
        ' save.
        MakeItemDataFromDGV()                   'DGVに登録されている情報においてItemDataの再作成
        SaveItemData()                          'ItemDataの保存
        FileDataForFileData2()                  '画面表示データをロードデータに複写
        ReDim M_変数一覧.AddKoumoku(0)
        M_変数一覧.AddKoumoku(0) = ""
    End Sub

    '=================================================================================================================================================
    '=================================================== TSMI_インポート（インポートメニュークリック）===============================================
    '=================================================================================================================================================

    Private Sub TSMI_インポート_Click(sender As Object, e As EventArgs) Handles TSMI_インポート.Click
        Dim I, J As Integer
        ' StrBox(0) = "CSV" is passed to ReadAct, and StrBox(1) is read back as the file to
        ' import; an empty value ends the import.
        ReDim M_変数一覧.StrBox(1)
        M_変数一覧.StrBox(0) = "CSV"
        ReadAct()
        If M_変数一覧.StrBox(1) = "" Then Exit Sub
        M_変数一覧.MyFile = M_変数一覧.StrBox(1)

        ReDim M_変数一覧.StrBox(0)
        M_変数一覧.I = 0
        Using sr As New IO.StreamReader(M_変数一覧.MyFile, System.Text.Encoding.Default)
            While sr.EndOfStream = False
                M_変数一覧.Str1 = sr.ReadLine
                If M_変数一覧.Str1 <> "" Then
                    M_変数一覧.StrBox(M_変数一覧.I) = M_変数一覧.Str1
                    M_変数一覧.I = M_変数一覧.I + 1
                    ReDim Preserve M_変数一覧.StrBox(M_変数一覧.I)
                End If
            End While
        End Using

        '▲-----読み込みデータが存在しない場合のエラー処理-----▼

        If M_変数一覧.I = 0 Then
            MsgBox("読み込みデータがありません", MsgBoxStyle.Exclamation, "【注意】")
            Exit Sub
        End If

        '▲-----データの読み込み（インポート）-----▼

        M_変数一覧.I = M_変数一覧.I - 1
        ReDim Preserve M_変数一覧.StrBox(M_変数一覧.I)
        ' AddKoumoku restarts empty, so only the columns added by this import are removed if the
        ' form later closes without saving; L counts them.
        ReDim M_変数一覧.AddKoumoku(0)
        M_変数一覧.AddKoumoku(0) = ""
        M_変数一覧.L = 0

        '▲-----存在しない項目への対処 / VIEWへの項目の追加-----▼

        M_変数一覧.TempBox = Split(M_変数一覧.StrBox(0), ",")
        ' Each header name without a matching Col_ column triggers a question. On Yes, F_人物項目 is
        ' shown with Str1 = "Import" and the name in TempBox3(0). When the dialog sets EndFG, Str1
        ' holds the new ItemData entry, which is appended and deployed as the last column.
        For I = 0 To UBound(M_変数一覧.TempBox)
            M_変数一覧.ColType = DGV_人物.Columns("Col_" & M_変数一覧.TempBox(I))
            If M_変数一覧.ColType Is Nothing Then
                '列が存在しない場合、追加するか問い合わせる
                M_変数一覧.Str3 = MsgBox("対象列 ： " & "「 " & M_変数一覧.TempBox(I) & " 」" _
                & "が存在しません" & Chr(13) & Chr(10) &
                "追加しますか？（しない場合は該当列のデータは読み込まれません）", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "【確認】")
                If M_変数一覧.Str3 = vbYes Then
                    M_変数一覧.Str1 = "Import"
                    M_変数一覧.Str2 = "False"
                    ReDim M_変数一覧.TempBox3(0)
                    M_変数一覧.TempBox3(0) = M_変数一覧.TempBox(I)
                    M_変数一覧.EndFG = False
                    F_人物項目.ShowDialog()
                    If M_変数一覧.EndFG Then
                        '▲-----項目の追加を処理（一覧にある場合は下でComboの値として追加する）-----▼

                        M_変数一覧.I = M_変数一覧.ItemData.Length                                       '現在データ末尾の行数の取得
                        ' ItemData.Length before the ReDim is the index of the new entry.
                        ' InsertIndex = -1 makes ReadItemAndDeployment append the column at the
                        ' end.
                        ReDim Preserve M_変数一覧.ItemData(M_変数一覧.I)
                        M_変数一覧.ItemData(M_変数一覧.I) = M_変数一覧.Str1
                        M_変数一覧.BtValue = "追加"
                        M_変数一覧.Str1 = "Import"
                        M_変数一覧.InsertIndex = -1
                        ReadItemAndDeployment()
                        ' Each existing record gets a field for the new last column, Header<@>
                        ' plus its cell value, so records keep one field per column. The loop
                        ' stops at the first Nothing slot.
                        For I2 As Integer = 0 To UBound(M_変数一覧.FileData)            'データがある場合
                            If M_変数一覧.FileData(I2) Is Nothing Then Exit For                    '空データならば終了
                            M_変数一覧.I = DGV_人物.ColumnCount - 1
                            M_変数一覧.TempBox = Split(M_変数一覧.ItemData(M_変数一覧.I), ";")
                            M_変数一覧.Str1 = DGV_人物.Columns(M_変数一覧.I).HeaderText
                            M_変数一覧.FileData(I2) = M_変数一覧.FileData(I2) &
                                ";" & M_変数一覧.Str1 & "<@>" & DGV_人物(M_変数一覧.I, I2).Value
                        Next                     '行数分繰り返し
                        ' ReadItemAndDeployment and the loop above overwrite the shared TempBox,
                        ' so the header names are split again before the outer loop continues with
                        ' index I.
                        M_変数一覧.TempBox = Split(M_変数一覧.StrBox(0), ",")
                    End If
                    M_変数一覧.I = M_変数一覧.IntBox(0)
                    M_変数一覧.Str1 = "Import"
                    ' The name is recorded in AddKoumoku whenever the user answered Yes, once the
                    ' dialog has closed.
                    M_変数一覧.AddKoumoku(M_変数一覧.L) = M_変数一覧.TempBox(I)
                    M_変数一覧.L = M_変数一覧.L + 1
                    ReDim Preserve M_変数一覧.AddKoumoku(M_変数一覧.L)
                End If
            End If

        Next I
        ' The spare slot is dropped. With no added columns, AddKoumoku stays a single empty entry.
        If M_変数一覧.L > 0 Then
            M_変数一覧.L = M_変数一覧.L - 1
            ReDim Preserve M_変数一覧.AddKoumoku(M_変数一覧.L)
        End If

        '▲-----項目にそってのデータの読み取り-----▼

        M_変数一覧.BtValue = ""
        ' Jouken(0) is the scope, where "全て適用" means the choice applies to later lines too, and
        ' Jouken(1) is the action: "追加", "上書き" or "終了". It starts empty for each import, so
        ' choices from an earlier import do not carry over.
        M_変数一覧.Jouken = New String() {"", ""}                        '取り込みごとに選択なしから始める
        For J = 1 To UBound(M_変数一覧.StrBox)

            '項目名によるデータの分割を行いTempBoxにセット
            M_変数一覧.TempBox = Split(M_変数一覧.StrBox(J), ",")

            '▲-----重複登録の防止-----▼

            'すでに登録されている名前に該当する実データのIndexをOverlapに登録して取得
            M_変数一覧.FLG = False : M_変数一覧.Str2 = "" : M_変数一覧.Overlap = New String() {""}
            ' Rows whose column 0 equals the line's first field are duplicates. Each is listed in
            ' Overlap as its row index and its cell values joined by " - ". Example: row 3 holding
            ' A and X gives "3;A - X".
            M_変数一覧.L = 0 : M_変数一覧.Overlap(0) = ""
            For I1 As Integer = 0 To DGV_人物.RowCount - 1
                If DGV_人物(0, I1).Value = M_変数一覧.TempBox(0) Then
                    M_変数一覧.FLG = True
                    M_変数一覧.Str3 = ""
                    For J2 As Integer = 0 To DGV_人物.ColumnCount - 1
                        M_変数一覧.Str3 = M_変数一覧.Str3 & DGV_人物(J2, I1).Value & " - "
                    Next
                    M_変数一覧.Str3 = Mid(M_変数一覧.Str3, 1, Len(M_変数一覧.Str3) - 3)
                    M_変数一覧.Overlap(M_変数一覧.L) = I1 & ";" & M_変数一覧.Str3
                    M_変数一覧.L = M_変数一覧.L + 1
                    ReDim Preserve M_変数一覧.Overlap(M_変数一覧.L)
                End If
            Next
            ' After the trim, L is the last Overlap index, so L = 0 means at most one duplicate.
            ' FLG means the user must be asked. The checks below drop it when a remembered 全て適用
            ' decision covers the case: for 追加 and 終了 with any duplicates, and for 上書き only with
            ' exactly one duplicate.
            If M_変数一覧.L > 0 Then
                M_変数一覧.L = M_変数一覧.L - 1
                ReDim Preserve M_変数一覧.Overlap(M_変数一覧.L)
            End If

            '「全て適用」選択時、すでに登録されている場合の「追加」選択なら問い合わせない
            If M_変数一覧.FLG And M_変数一覧.Jouken(0) = "全て適用" And
                        M_変数一覧.Jouken(1) = "追加" Then
                M_変数一覧.FLG = False
            End If
            '「全て適用」で「上書き」選択時、重複が存在しないなら問い合わせない
            If M_変数一覧.FLG And M_変数一覧.Jouken(0) = "全て適用" And
                        M_変数一覧.Jouken(1) = "上書き" And M_変数一覧.L = 0 Then
                M_変数一覧.FLG = False
            End If
            'すでに登録されているかつ条件「終了」選択時、問い合わせない
            If M_変数一覧.FLG And M_変数一覧.Jouken(0) = "全て適用" And
                        M_変数一覧.Jouken(1) = "終了" Then M_変数一覧.FLG = False

            M_変数一覧.Str1 = "Import"

            M_変数一覧.BefRow = DGV_人物.RowCount - 2
            If M_変数一覧.BefRow < 0 Then M_変数一覧.BefRow = 0

            '問い合わせ不要の場合、条件選択によるフォーカス位置を決定する
            If M_変数一覧.FLG = False Then
                ' Without a question, 上書き writes into the first duplicate row, whose index is the
                ' text of Overlap(0) before ";". Any other action except 終了 appends a row.
                ' RowCount - 1, taken before Rows.Add, is the index the added row gets while the
                ' grid keeps its trailing entry row.
                If M_変数一覧.Jouken(1) = "上書き" And M_変数一覧.Overlap(0) <> "" Then
                    '上書きが選ばれていて重複行が１行以上存在していたらそのインデックスを取得
                    M_変数一覧.I = Mid(M_変数一覧.Overlap(0), 1, InStr(M_変数一覧.Overlap(0), ";") - 1)
                ElseIf M_変数一覧.Jouken(1) <> "終了" Then
                    '上記以外で条件が終了以外ならば現在の最終行の次に追加
                    If DGV_人物.RowCount = 0 Then M_変数一覧.I = 0
                    If DGV_人物.RowCount > 0 Then M_変数一覧.I = DGV_人物.RowCount - 1
                    DGV_人物.Rows.Add()
                End If
            Else
                'すでに登録内容が存在し、条件適用状況が明確でない場合、初期化してフォームでの追加状況を問い合わせる
                M_変数一覧.Jouken = New String() {"", ""}
                M_変数一覧.Str2 = M_変数一覧.TempBox(0)
                F_人物追加上書き判断.ShowDialog()
                If M_変数一覧.I = -1 And M_変数一覧.Jouken(1) = "追加" Then
                    'フォームで「追加」が選ばれた場合、最終行の次に追加
                    If DGV_人物.RowCount = 0 Then M_変数一覧.I = 0
                    If DGV_人物.RowCount > 0 Then M_変数一覧.I = DGV_人物.RowCount - 1
                    DGV_人物.Rows.Add()
                End If
            End If

            'CellにImportしたデータを書き込む
            M_変数一覧.TempBox = Split(M_変数一覧.StrBox(J), ",")
            M_変数一覧.TempBox2 = Split(M_変数一覧.StrBox(0), ",")
            For I3 As Integer = 0 To UBound(M_変数一覧.TempBox2)
                ' "終了" stops writing for this line, and with "全て適用" for all following lines;
                ' those lines are still read but change nothing.
                If M_変数一覧.Jouken(1) = "終了" Then Exit For
                M_変数一覧.ColType = DGV_人物.Columns("Col_" & M_変数一覧.TempBox2(I3))
                If M_変数一覧.ColType Is Nothing = False Then
                    M_変数一覧.K = M_変数一覧.ColType.Index

                    ' Text cells take the value as it is. Combo cells first get a missing value
                    ' added to the column's Items, because the grid reports a combo value outside
                    ' its Items as a data error, and then the value is set.
                    If TypeOf M_変数一覧.ColType Is DataGridViewTextBoxColumn Then
                        '▲-----TextCellの場合-----▼

                        DGV_人物(M_変数一覧.K, M_変数一覧.I).Value =
                            M_変数一覧.TempBox(I3)
                    ElseIf TypeOf M_変数一覧.ColType Is DataGridViewComboBoxColumn Then
                        '▲-----ComboCellの場合-----▼

                        M_変数一覧.ComCell = CType(DGV_人物(M_変数一覧.K, M_変数一覧.I),
                                             DataGridViewComboBoxCell)               'CellをComboCellにキャスト
                        M_変数一覧.J = M_変数一覧.ComCell.Items.IndexOf(M_変数一覧.TempBox(I3))
                        If M_変数一覧.J = -1 Then
                            '存在しなければItemに登録
                            M_変数一覧.Col = CType(DGV_人物.Columns(M_変数一覧.K),
                                          DataGridViewComboBoxColumn)        'キャスト先をColに設定
                            M_変数一覧.Col.Items.Add(M_変数一覧.TempBox(I3))
                        End If
                        M_変数一覧.ComCell.Value = M_変数一覧.TempBox(I3)
                    End If
                End If

            Next I3
            '「1つずつ」の選択はこの行だけに適用する
            If M_変数一覧.Jouken(0) <> "全て適用" Then M_変数一覧.Jouken = New String() {"", ""}
        Next J
        ' After all lines, duplicates are recoloured, FileData is rebuilt from the grid in row
        ' order, and the form is marked edited. Nothing reaches disk until a save.
        CheckDGVWithName()

        '▲-----登録の確定-----▼

        ReMakeMonData2()
        Check_編集.Checked = True
    End Sub

    '=================================================================================================================================================
    '=================================================== TSMI_エクスポート（エクスポート）===========================================================
    '=================================================================================================================================================

    Private Sub TSMI_エクスポート_Click(sender As Object, e As EventArgs) Handles TSMI_エクスポート.Click
        ' Export needs at least one filled row: an empty grid, or a single row with an empty first
        ' cell, is refused.
        If DGV_人物.RowCount = 0 Then                           '行数が0ならば
            MsgBox("対象データが存在しません", MsgBoxStyle.Exclamation, "【注意】")
            DGV_人物.Select()
            Exit Sub
        End If
        If DGV_人物.RowCount = 1 And DGV_人物(0, 0).Value = "" Then       '行数が1かつ1行目が空であれば
            MsgBox("対象データが存在しません", MsgBoxStyle.Exclamation, "【注意】")
            DGV_人物.Select()
            Exit Sub
        End If

        ' ReadBox holds the header line plus one line per data row, RowCount entries in all, since
        ' the last grid row is not exported. Values are joined with "," as they stand. Example:
        ' headers 名前 and 作品名 with a row A, X give the lines 名前,作品名 and A,X.
        ReDim M_変数一覧.ReadBox(DGV_人物.RowCount - 1)                      '必要行数に合わせ配列の初期化
        For C As Integer = 0 To DGV_人物.ColumnCount - 1    '1行目列数分
            M_変数一覧.ReadBox(0) = M_変数一覧.ReadBox(0) & DGV_人物.Columns(C).HeaderText & ","     '0行目ヘッダの記入
        Next
        M_変数一覧.ReadBox(0) = Mid(M_変数一覧.ReadBox(0), 1, Len(M_変数一覧.ReadBox(0)) - 1)          '最終","を消す

        For I = 0 To DGV_人物.RowCount - 2   '行数分繰り返し
            For C As Integer = 0 To DGV_人物.ColumnCount - 1    '列数分繰り返し
                M_変数一覧.ReadBox(I + 1) = M_変数一覧.ReadBox(I + 1) & DGV_人物(C, I).Value & ","       '2行目以降の記入
            Next C
            M_変数一覧.ReadBox(I + 1) = Mid(M_変数一覧.ReadBox(I + 1), 1, Len(M_変数一覧.ReadBox(I + 1)) - 1)         '最終","を消す
        Next    '行数分繰り返し

        '▲-----保存名の決定-----▼
        M_変数一覧.FLG = True

        ' The name prompt repeats until a free name is given or an overwrite is confirmed. An
        ' empty name or Cancel stops, Yes accepts the existing file, and No asks again.
        Do While M_変数一覧.FLG = True
            M_変数一覧.MyFile = InputBox("保存名を入力してください", "保存名の設定")
            If M_変数一覧.MyFile = "" Then
                Exit Sub
            End If
            M_変数一覧.FLG = IO.File.Exists(M_変数一覧.DataPath & M_変数一覧.MyFile & ".csv")      '保存名の存在を調査
            If M_変数一覧.FLG Then
                M_変数一覧.Str2 = MsgBox("同一名ファイルが存在します。上書きしますか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, "【確認】")
                If M_変数一覧.Str2 = vbCancel Then
                    Exit Sub
                ElseIf M_変数一覧.Str2 = vbYes Then
                    M_変数一覧.FLG = False
                End If
            End If
        Loop

        ' F_エクスポート must set EndFG for the export to go ahead. The full path is formed afterwards
        ' from DataPath, the name and .csv, and the file is overwritten with the system default
        ' encoding.
        F_エクスポート.ShowDialog()
        If M_変数一覧.EndFG = False Then Exit Sub

        M_変数一覧.MyFile = M_変数一覧.DataPath & M_変数一覧.MyFile & ".csv" '初期処理終了後から保存位置を確定可能のため、確定を行う

        '▲-----実動作-----▼

        Using sw As New IO.StreamWriter(M_変数一覧.MyFile, False, System.Text.Encoding.Default)

            For J = 0 To UBound(M_変数一覧.ReadBox)
                sw.WriteLine(M_変数一覧.ReadBox(J))
            Next J
        End Using
        MsgBox("エクスポートしました", vbInformation, "【報告】")

    End Sub

    '=================================================================================================================================================
    '=================================================== TSMI_行列の挿入（行挿入）===================================================================
    '=================================================================================================================================================

    Private Sub TSMI_行の挿入_Click(sender As Object, e As EventArgs) Handles TSMI_行の挿入.Click
        '▲-----データグリッドビュー（DGV）のセル編集中の場合強制終了（中断）-----▼

        If DGV_人物.IsCurrentCellInEditMode Then
            MsgBox("ただいまセルの編集中です。" & vbNewLine &
                   "編集を完了しないと変更が反映されません", MsgBoxStyle.Exclamation, "【注意】")
            Exit Sub
        End If

        ' The blank row is inserted above the current row, and J remembers the current column for
        ' the selection afterwards. Str1 = "RowInsert" covers the insert itself and is cleared
        ' before the default values are written.
        M_変数一覧.InsertIndex = DGV_人物.CurrentRow.Index     'Index値は行の挿入先
        M_変数一覧.J = DGV_人物.CurrentCell.ColumnIndex            '列のフォーカス位置の設定
        M_変数一覧.Str1 = "RowInsert"                           '空データ作成時エラーの回避

        DGV_人物.Rows.Insert(M_変数一覧.InsertIndex, 1)       'View行挿入
        Check_編集.Checked = True                           '編集されたことの反映

        '▲-----行挿入に伴う追加行に空データを設定-----▼

        M_変数一覧.Str1 = ""
        ' Blank defaults depend on the column type: False for check-box columns and "" for text
        ' and combo columns.
        For C As Integer = 0 To DGV_人物.ColumnCount - 1
            'コントロールの種類ごとに空データの挿入
            If TypeOf DGV_人物.Columns(C) Is DataGridViewCheckBoxColumn Then
                'CheckBoxType列はFalseとする
                DGV_人物(C, M_変数一覧.InsertIndex).Value = False                      'データの初期値としてFalseをセット
            ElseIf TypeOf DGV_人物.Columns(C) Is DataGridViewTextBoxColumn Then
                'TextBoxType列は値なしとする
                DGV_人物(C, M_変数一覧.InsertIndex).Value = ""                         'データの初期値として空白をセット
            ElseIf TypeOf DGV_人物.Columns(C) Is DataGridViewComboBoxColumn Then
                'ComboBoxType列は値なしとする
                DGV_人物(C, M_変数一覧.InsertIndex).Value = ""                         'データの初期値として空白をセット
            End If
        Next C

        ' FileData grows by one and the entries from InsertIndex down shift one place, keeping
        ' FileData(i) in step with grid row i. Example: A, B, C with InsertIndex 1 becomes A, new,
        ' B, C. The I = 0 test stops the shift before index -1.
        ReDim Preserve M_変数一覧.FileData(UBound(M_変数一覧.FileData) + 1)        '掲示データ空白行追加

        For I = UBound(M_変数一覧.FileData) To M_変数一覧.InsertIndex Step -1      '行番号が指定された次を挿入位置として下方向へのデータ移動
            If I = 0 Then Exit For                                  'インデックス0以下にならないよう処理
            M_変数一覧.FileData(I) = M_変数一覧.FileData(I - 1)               '一処理ごとにひとつデータをずらす
        Next I

        ' The new record lists every column header with an empty value, e.g. 名前<@>;作品名<@>, so code
        ' that works on fields by index finds one field per column.
        M_変数一覧.FileData(M_変数一覧.InsertIndex) = ""               'Cell値にカラ文字をセット
        For C As Integer = 0 To DGV_人物.ColumnCount - 1
            M_変数一覧.FileData(M_変数一覧.InsertIndex) = M_変数一覧.FileData(M_変数一覧.InsertIndex) & _
                DGV_人物.Columns(C).HeaderText & "<@>" & ";"
        Next C
        M_変数一覧.FileData(M_変数一覧.InsertIndex) = Mid(M_変数一覧.FileData(M_変数一覧.InsertIndex), 1,
            Len(M_変数一覧.FileData(M_変数一覧.InsertIndex)) - 1)

        DGV_人物.ClearSelection()  '選択解除
        DGV_人物.Rows(M_変数一覧.InsertIndex).Cells(M_変数一覧.J).Selected = True
        DGV_人物.Select()
    End Sub

    '=================================================================================================================================================
    '=================================================== TSMI_行列の削除（行の削除）=================================================================
    '=================================================================================================================================================

    Private Sub TSMI_行の削除_Click(sender As Object, e As EventArgs) Handles TSMI_行の削除.Click
        Dim I, J As Integer
        ' This edit guard applies only when exactly one column is selected.
        If DGV_人物.SelectedColumns.Count = 1 And DGV_人物.IsCurrentCellInEditMode Then
            MsgBox("ただいまセルの編集中です。" & vbNewLine &
                   "編集を完了しないと変更が反映されません", MsgBoxStyle.Exclamation, "【注意】")    '行の削除終了
            Exit Sub
        End If

        ' A grid with a single row has no data rows, since the last row is not treated as data
        ' here.
        If DGV_人物.Rows.Count = 1 Then
            MsgBox("削除できる行がありません", MsgBoxStyle.Exclamation, "【注意】")    '行の削除終了
            'InsertIndexがないため保存処理はなし
            DGV_人物.Select()
            Exit Sub
        End If
        ' Only whole selected rows are deleted; a selection of cells is refused.
        If DGV_人物.SelectedRows.Count = 0 Then                                  '行の選択がない場合、終了する

            MsgBox("削除行を選択してください（行ごと選択）", MsgBoxStyle.Exclamation, "【注意】")    '行の削除終了
            Exit Sub
        End If

        '▲-----削除するか否かの問い合わせ-----▼
        M_変数一覧.Str1 = ""
        M_変数一覧.J = -1
        ' The confirmation list appends an index above the previous one and prepends any other.
        ' Example: SelectedRows in the order 5 then 3 lists 3 before 5.
        For I = 0 To DGV_人物.SelectedRows.Count - 1
            M_変数一覧.I = DGV_人物.SelectedRows(I).Index
            If M_変数一覧.J < M_変数一覧.I Then
                M_変数一覧.Str1 = M_変数一覧.Str1 & "　・" & DGV_人物.Item(0, M_変数一覧.I).Value & vbNewLine
            Else
                M_変数一覧.Str1 = "　・" & DGV_人物.Item(0, M_変数一覧.I).Value & vbNewLine &
                               M_変数一覧.Str1
            End If
            M_変数一覧.J = M_変数一覧.I
        Next
        M_変数一覧.Str1 = MsgBox("対象行を削除します。よろしいですか？" _
           & vbNewLine & vbNewLine & M_変数一覧.Str1,
           MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "【確認】")
        If M_変数一覧.Str1 = vbNo Then
            Exit Sub
        End If
        '▲-----選択行の削除（方法として後ろから実行）-----▼

        For J = DGV_人物.SelectedRows.Count - 1 To 0 Step -1
            ' Rows are removed from the last SelectedRows entry to the first, and each removal is
            ' followed by the matching FileData removal. Str1 = "Delete" keeps CellEnter quiet
            ' while the grid moves the current cell.
            M_変数一覧.InsertIndex = DGV_人物.SelectedRows(J).Index
            M_変数一覧.I = M_変数一覧.InsertIndex
            M_変数一覧.Str1 = "Delete"
            DGV_人物.Rows.RemoveAt(M_変数一覧.InsertIndex)
            DGV_人物.Select()
            M_変数一覧.Str1 = ""
            ReDim M_変数一覧.TempBox(0)
            M_変数一覧.I = 0
            ' FileData is rebuilt from every entry, skipping the deleted row's index. The result
            ' ends with one extra slot that is left Nothing.
            For I = 0 To UBound(M_変数一覧.FileData)
                If I <> M_変数一覧.InsertIndex Then
                    M_変数一覧.TempBox(M_変数一覧.I) = M_変数一覧.FileData(I)
                    M_変数一覧.I = M_変数一覧.I + 1
                    ReDim Preserve M_変数一覧.TempBox(M_変数一覧.I)
                End If
            Next

            ReDim M_変数一覧.FileData(M_変数一覧.I)
            For I = 0 To M_変数一覧.I
                If M_変数一覧.TempBox Is Nothing = False Then
                    M_変数一覧.FileData(I) = M_変数一覧.TempBox(I)
                End If
            Next I
        Next
        Check_編集.Checked = True
    End Sub
    '=================================================================================================================================================
    '=================================================== TSMI_項目の追加_編集（項目の追加・編集）====================================================
    '=================================================================================================================================================

    Private Sub TSMI_項目の追加_編集_Click(sender As Object, e As EventArgs) Handles TSMI_項目の追加.Click, TSMI_項目の編集.Click
        Dim I, J As Integer
        If DGV_人物.IsCurrentCellInEditMode Then
            MsgBox("ただいまセルの編集中です。" & vbNewLine &
                   "編集を完了しないと変更が反映されません", MsgBoxStyle.Exclamation, "【注意】")
            Exit Sub
        End If
        ' EndFG is cleared so that the change goes ahead only if F_人物項目 sets it.
        M_変数一覧.EndFG = False
        M_変数一覧.EditFlg = False
        If sender.name = "TSMI_項目の追加" Then
            '[項目の追加]
            M_変数一覧.Str1 = "項目追加" : M_変数一覧.Str2 = False
            ' For an add, F_人物項目 receives Str1 = "項目追加" and Str2 = False, and InsertIndex = -1
            ' makes the new column go to the end.
            M_変数一覧.InsertIndex = -1                    'データ項目の位置情報初期化
        End If
        If sender.name = "TSMI_項目の編集" Then
            '[項目の編集]
            If DGV_人物.CurrentCell Is Nothing Then
                MsgBox("編集項目を選択してください", MsgBoxStyle.Exclamation, "【注意】")
                DGV_人物.Select()
                Exit Sub
            End If
            If DGV_人物.CurrentCell.ColumnIndex = 0 Then
                MsgBox("名前列の編集は行えません", MsgBoxStyle.Exclamation, "【注意】")
                DGV_人物.Select()
                Exit Sub
            End If
            ' For an edit, the dialog receives "項目編集" and the column's frozen state. InsertIndex
            ' becomes the column's ItemData index, which is the grid column + 1, and EditFlg is
            ' raised while the dialog is open.
            M_変数一覧.Str1 = "項目編集" : M_変数一覧.Str2 = DGV_人物.Columns(DGV_人物.CurrentCell.ColumnIndex).Frozen
            M_変数一覧.InsertIndex = DGV_人物.CurrentCell.ColumnIndex + 1
            M_変数一覧.EditFlg = True
        End If

        F_人物項目.ShowDialog()
        If M_変数一覧.EndFG = False Then Exit Sub

        M_変数一覧.EditFlg = False
        M_変数一覧.ActFlg = False
        ' A new text column starts with automatic sort mode, which the grid does not allow in
        ' ColumnHeaderSelect mode. That mode is therefore swapped for CellSelect while columns are
        ' rebuilt and restored afterwards, with ActFlg remembering it.
        If DGV_人物.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect Then
            DGV_人物.SelectionMode = DataGridViewSelectionMode.CellSelect
            M_変数一覧.ActFlg = True
        End If
        M_変数一覧.K = 0
        If sender.name = "TSMI_項目の追加" Then

            '▲-----項目の追加を処理-----▼

            M_変数一覧.I = M_変数一覧.ItemData.Length
            ' After the dialog, Str1 holds the new ItemData entry. An add appends it at index
            ' ItemData.Length, an edit replaces the entry at InsertIndex, and BtValue tells which
            ' happened.
            ReDim Preserve M_変数一覧.ItemData(M_変数一覧.I)
            M_変数一覧.ItemData(M_変数一覧.I) = M_変数一覧.Str1
            M_変数一覧.BtValue = "追加"

        Else

            '▲-----項目の編集を処理-----▼

            M_変数一覧.I = M_変数一覧.InsertIndex
            M_変数一覧.ItemData(M_変数一覧.InsertIndex) = M_変数一覧.Str1
            M_変数一覧.BtValue = "編集"

        End If
        SaveItemData()
        For K2 As Long = 0 To M_変数一覧.K
            ReadItemAndDeployment()
        Next K2
        ' FileData is then brought in line. An add appends the new last column's Header<@>value to
        ' each record. An edit renames the field at the edited column's position through
        ' ReMakeMonData, with K as the record index and Str1 = "ItemEdit".
        For I = 0 To UBound(M_変数一覧.FileData)            'データがある場合
            If M_変数一覧.FileData(I) Is Nothing Then Exit For
            If sender.name = "TSMI_項目の追加" Then         'データの最終項目
                M_変数一覧.I = DGV_人物.ColumnCount - 1
                M_変数一覧.TempBox = Split(M_変数一覧.ItemData(M_変数一覧.I), ";")     '最終項目が対象
                M_変数一覧.Str1 = DGV_人物.Columns(M_変数一覧.I).HeaderText
                M_変数一覧.FileData(I) = M_変数一覧.FileData(I) &
                        ";" & M_変数一覧.Str1 & "<@>" & DGV_人物(M_変数一覧.I, I).Value

            Else   '編集による追加の場合
                ReDim M_変数一覧.IntBox(0)
                M_変数一覧.I = M_変数一覧.InsertIndex
                M_変数一覧.TempBox = Split(M_変数一覧.ItemData(M_変数一覧.I), ";")
                M_変数一覧.IntBox(0) = 0
                're-read-prosess
                M_変数一覧.Str1 = "ItemEdit"
                For J = 0 To M_変数一覧.IntBox(0)
                    M_変数一覧.K = I
                    M_変数一覧.InsertIndex = M_変数一覧.InsertIndex + M_変数一覧.IntBox(0)
                    ReMakeMonData()
                Next
                M_変数一覧.Str1 = ""
            End If

        Next I
        ' MonData.txt is written right away here, while plain cell edits wait for a save.
        SaveMonData()

        If M_変数一覧.ActFlg = True Then
            DGV_人物.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
        End If
        Check_編集.Checked = True
        DGV_人物.Select()
        ' InsertIndex is turned back into a grid column: an edit's ItemData index minus 1, or the
        ' last column after an add. The current cell moves there and is scrolled into view when
        ' hidden.
        If M_変数一覧.InsertIndex <> -1 Then
            M_変数一覧.InsertIndex = M_変数一覧.InsertIndex - 1
        End If
        If M_変数一覧.InsertIndex = -1 Then
            M_変数一覧.InsertIndex = DGV_人物.Columns.Count - 1
        End If
        If DGV_人物.CurrentRow Is Nothing Then
            M_変数一覧.J = 0
        End If
        If DGV_人物.CurrentRow Is Nothing = False Then
            M_変数一覧.J = DGV_人物.CurrentRow.Index
        End If
        DGV_人物.CurrentCell = DGV_人物.Item(M_変数一覧.InsertIndex, M_変数一覧.J)
        If DGV_人物.Columns(M_変数一覧.InsertIndex).Displayed = False Then
            DGV_人物.FirstDisplayedScrollingColumnIndex = M_変数一覧.InsertIndex
            DGV_人物.CurrentCell = DGV_人物.Item(M_変数一覧.InsertIndex, M_変数一覧.J)
        End If
    End Sub

    '=================================================================================================================================================
    '=================================================== TSMI_項目の削除（項目の削除）================================================================
    '=================================================================================================================================================

    Private Sub TSMI_項目の削除_Click(sender As Object, e As EventArgs) Handles TSMI_項目の削除.Click
        Dim I As Integer
        If DGV_人物.IsCurrentCellInEditMode Then
            MsgBox("ただいまセルの編集中です。" & vbNewLine &
                   "編集を完了しないと変更が反映されません", MsgBoxStyle.Exclamation, "【注意】")
            Exit Sub
        End If
        If DGV_人物.CurrentCell Is Nothing Then
            MsgBox("削除項目を選択してください", MsgBoxStyle.Exclamation, "【注意】")
            DGV_人物.Select()
            Exit Sub
        End If
        ' The first two columns cannot be deleted here, matching MouseDown, which also keeps them
        ' from being reordered.
        If DGV_人物.CurrentCell.ColumnIndex = 0 Then
            MsgBox("名前項目は削除できません", MsgBoxStyle.Exclamation, "【注意】")
            DGV_人物.Select()
            Exit Sub
        End If
        If DGV_人物.CurrentCell.ColumnIndex = 1 Then
            MsgBox("作品名項目は削除できません", MsgBoxStyle.Exclamation, "【注意】")
            DGV_人物.Select()
            Exit Sub
        End If

        '▲-----削除対象項目のインデックスを指定し各数値をセット-----▼

        M_変数一覧.InsertIndex = DGV_人物.CurrentCell.ColumnIndex
        ' Str1 first holds the header text for the question and then the user's answer.
        M_変数一覧.Str1 = DGV_人物.Columns(M_変数一覧.InsertIndex).HeaderText

        '▲-----削除の問い合わせ-----▼

        M_変数一覧.Str1 = MsgBox("以下の項目を削除します。よろしいですか？" & vbNewLine &
            vbNewLine & vbNewLine &
            "　対象" & " ＝ " & "「 " & M_変数一覧.Str1 & " 」",
            MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "【確認】")
        If M_変数一覧.Str1 = vbNo Then
            Exit Sub
        End If

        '▲-----ItemDataから値の抹消-----▼

        M_変数一覧.Str1 = "Delete"
        ' The grid column and its ItemData entry at column + 1 are removed together. ItemData is
        ' then compacted, so entries stay in grid column order with no blanks.
        DGV_人物.Columns.RemoveAt(M_変数一覧.InsertIndex)          'DataGridViewの列変数から列を削除
        M_変数一覧.ItemData(M_変数一覧.InsertIndex + 1) = ""

        ReDim M_変数一覧.TempBox(0)                       '空の配列を宣言
        M_変数一覧.I = 0
        For I = 0 To UBound(M_変数一覧.ItemData)                     '項目の登録が行われた情報行数分処理を実行
            If M_変数一覧.ItemData(I) <> "" Then
                M_変数一覧.TempBox(M_変数一覧.I) = M_変数一覧.ItemData(I)
                M_変数一覧.I = M_変数一覧.I + 1
                ReDim Preserve M_変数一覧.TempBox(M_変数一覧.I)
            End If
        Next
        M_変数一覧.I = M_変数一覧.I - 1
        ReDim M_変数一覧.ItemData(M_変数一覧.I)
        For I = 0 To M_変数一覧.I
            M_変数一覧.ItemData(I) = M_変数一覧.TempBox(I)
        Next I

        SaveItemData()
        ' In each record the field at the deleted column's position is blanked and dropped, so
        ' records must list their fields in grid column order. Example: deleting column 2 turns
        ' 名前<@>A;作品名<@>X;旧<@>1;新<@>2 into 名前<@>A;作品名<@>X;新<@>2.
        For I = 0 To UBound(M_変数一覧.FileData)            'データがある場合
            If M_変数一覧.FileData(I) Is Nothing Then Exit For
            M_変数一覧.TempBox = Split(M_変数一覧.FileData(I), ";")
            M_変数一覧.TempBox(M_変数一覧.InsertIndex) = ""
            M_変数一覧.FileData(I) = ""
            For C = 0 To UBound(M_変数一覧.TempBox)
                If M_変数一覧.TempBox(C) <> "" Then
                    M_変数一覧.FileData(I) = M_変数一覧.FileData(I) & M_変数一覧.TempBox(C) & ";"
                End If
            Next C
            M_変数一覧.FileData(I) = Mid(M_変数一覧.FileData(I), 1, Len(M_変数一覧.FileData(I)) - 1)
        Next I
        SaveMonData()
        Check_編集.Checked = True
        DGV_人物.Select()
    End Sub
    '=================================================================================================================================================
    '=================================================== TSMI_項目の固定（項目の固定管理）===========================================================
    '=================================================================================================================================================
    'ItemDataの列固定項目を使用し、列を固定

    Private Sub TSMI_項目の固定_Click(sender As Object, e As EventArgs) Handles TSMI_項目の固定.Click
        ' F_列の固定 receives each column as Frozen;Header in TempBox, and TempBox is read back in
        ' that layout once EndFG is set. Each column's Frozen is then applied, and field 6 of its
        ' ItemData entry, the text after the last ";", is replaced. Example: ...;False becomes
        ' ...;True.
        ReDim M_変数一覧.TempBox(DGV_人物.ColumnCount - 1)         '必要行数に合わせ配列の拡張
        For I = 0 To UBound(M_変数一覧.TempBox)
            M_変数一覧.TempBox(I) = DGV_人物.Columns(I).Frozen & ";" & DGV_人物.Columns(I).HeaderText        '固定状態・項目名
        Next I
        F_列の固定.ShowDialog()
        If M_変数一覧.EndFG = False Then Exit Sub
        For I = 0 To UBound(M_変数一覧.TempBox)
            M_変数一覧.TempBox2 = Split(M_変数一覧.TempBox(I), ";")
            DGV_人物.Columns(I).Frozen = M_変数一覧.TempBox2(0)
            M_変数一覧.ItemData(I + 1) = Mid(M_変数一覧.ItemData(I + 1), 1, InStrRev(M_変数一覧.ItemData(I + 1), ";")) & CBool(M_変数一覧.TempBox2(0))
        Next
        SaveItemData()
    End Sub

    '=================================================================================================================================================
    '=================================================== TSMI_行列の並べ替え（並べ替え設定メニュー）================================================
    '=================================================================================================================================================

    Private Sub TSMI_行列の並べ替え_Click(sender As Object, e As EventArgs) Handles TSMI_列の並べ替え.Click, TSMI_行の並べ替え.Click, TSMI_画面上でソート.Click
        Dim I As Integer

        ' Column and row reorder modes exclude each other, and each one turns on-screen sort off.
        ' On-screen sort stays disabled while column reorder is checked.
        If sender.name = "TSMI_列の並べ替え" Then
            'チェックボックスの状態を反転
            TSMI_列の並べ替え.Checked = Not (TSMI_列の並べ替え.Checked)
            TSMI_行の並べ替え.Checked = False   '行並べ替えのチェックを外す
            TSMI_画面上でソート.Checked = False     '画面上ソートのチェックを外す
            TSMI_画面上でソート.Enabled = Not (TSMI_列の並べ替え.Checked)
            If TSMI_列の並べ替え.Checked = True Then     '列並べ替えが有効ならば
                DGV_人物.AllowUserToOrderColumns = True
            End If
            If TSMI_列の並べ替え.Checked = False Then     '列並べ替えが無効ならば
                DGV_人物.AllowUserToOrderColumns = False
                ' Leaving column reorder after a drag rewrites ItemData so its order matches the
                ' screen: the entry of column C moves to slot DisplayIndex + 1. Example: with
                ' columns 2 and 3 swapped on screen, column 2 has DisplayIndex 3 and its entry
                ' goes to slot 4.
                If Check_列ソート.Checked = True Then     '列ソートのチェックがある場合
                    '▲-----順位が入れ替わっている項目の差し替え-----▼

                    ReDim M_変数一覧.TempBox(UBound(M_変数一覧.ItemData))
                    M_変数一覧.I = 0
                    M_変数一覧.TempBox(0) = M_変数一覧.ItemData(0)         '項目数は変わらないため0行目の仮データ挿入
                    For C = 0 To DGV_人物.Columns.Count - 1
                        M_変数一覧.K = DGV_人物.Columns(C).DisplayIndex       'Col_の列情報として挿入
                        If M_変数一覧.K = C Then
                            '順位が入れ替わっていない場合
                            M_変数一覧.TempBox(C + 1) = M_変数一覧.ItemData(C + 1)
                        Else
                            M_変数一覧.TempBox(M_変数一覧.K + 1) = M_変数一覧.ItemData(C + 1)
                        End If
                    Next
                    ReDim M_変数一覧.ItemData(UBound(M_変数一覧.ItemData))
                    For I = 0 To UBound(M_変数一覧.TempBox)
                        M_変数一覧.ItemData(I) = M_変数一覧.TempBox(I)
                    Next
                    SaveItemData()
                    Check_列ソート.Checked = False
                    ' The current cell is remembered by its display position, because after the
                    ' rebuild the grid's column indices equal the old display order.
                    If DGV_人物.CurrentCell Is Nothing Then
                        M_変数一覧.KaisiNo = 0 : M_変数一覧.Row = 0
                    End If
                    If DGV_人物.CurrentCell Is Nothing = False Then
                        M_変数一覧.KaisiNo = DGV_人物.CurrentCell.ColumnIndex
                        M_変数一覧.KaisiNo = DGV_人物.Columns(M_変数一覧.KaisiNo).DisplayIndex
                        M_変数一覧.Row = DGV_人物.CurrentCell.RowIndex
                    End If

                    ' All rows and columns are cleared and rebuilt from the reordered ItemData,
                    ' starting at entry 1 so the first columns are recreated too. Rows are
                    ' refilled from every FileData entry; ReadMonAndDeployment matches fields by
                    ' header, so the records need no reordering.
                    DGV_人物.Rows.Clear()
                    DGV_人物.Columns.Clear()
                    M_変数一覧.InsertIndex = -1
                    For I = 1 To UBound(M_変数一覧.ItemData)                                      'すでに登録済みのデータ項目数分について、処理を繰り返す
                        If M_変数一覧.ItemData(I) = "" Then Exit For                       '空データならば終了
                        M_変数一覧.I = I
                        ReadItemAndDeployment()                            '各データを展開
                    Next
                    For I = 1 To UBound(M_変数一覧.ItemData)                                    '列固定をLoadと同じく反映
                        M_変数一覧.TempBox = Split(M_変数一覧.ItemData(I), ";")
                        DGV_人物.Columns(I - 1).Frozen = M_変数一覧.TempBox(6)
                    Next

                    For I = 0 To UBound(M_変数一覧.FileData)            'データがある場合
                        DGV_人物.Rows.Add()                                     'データから読み込まれた分だけ、データグリッドビューに行を追加
                        M_変数一覧.I = I
                        ReadMonAndDeployment()                                  'データフォームに各データを転記
                    Next
                    DGV_人物.CurrentCell = DGV_人物.Item(M_変数一覧.KaisiNo, M_変数一覧.Row)
                End If
            End If
        End If

        ' Row reorder uses full-row selection so that SelectedRows holds the rows to drag. Leaving
        ' it returns the grid to cell selection and enables on-screen sort again.
        If sender.name = "TSMI_行の並べ替え" Then
            'チェックボックスの状態を反転
            TSMI_行の並べ替え.Checked = Not (TSMI_行の並べ替え.Checked)
            TSMI_列の並べ替え.Checked = False   '列並べ替えのチェックを外す
            TSMI_画面上でソート.Checked = False     '画面上ソートのチェックを外す
            If TSMI_行の並べ替え.Checked = True Then     '行並べ替えが有効ならば
                TSMI_画面上でソート.Enabled = False
                DGV_人物.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Else
                TSMI_画面上でソート.Enabled = True
                DGV_人物.SelectionMode = DataGridViewSelectionMode.CellSelect
            End If
        End If

        ' On-screen sort only toggles its check here; the header click handler reads it.
        If sender.name = "TSMI_画面上でソート" Then
            'チェックボックスの状態を反転
            TSMI_画面上でソート.Checked = Not (TSMI_画面上でソート.Checked)
        End If

    End Sub

    '=================================================================================================================================================
    '=================================================== MakeItemDataFromDGV（DGVの情報よりitemデータの再作成）=========================================
    '=================================================================================================================================================

    Sub MakeItemDataFromDGV()
        ReDim M_変数一覧.TempBox(UBound(M_変数一覧.ItemData))         'IME設定用の配列の用意
        ReDim M_変数一覧.TempBox2(UBound(M_変数一覧.ItemData))        '入力規則用の配列の用意
        For I = 0 To UBound(M_変数一覧.ItemData)            'データがある場合
            M_変数一覧.TempBox3 = Split(M_変数一覧.ItemData(I), ";")                        'itemデータの変換
            M_変数一覧.TempBox(I) = M_変数一覧.TempBox3(3)                                  'TempBox(I)にIME列の値を仮登録
            M_変数一覧.TempBox2(I) = M_変数一覧.TempBox3(4)
        Next
        ' Entry 0 gets the fixed header text, and entry c + 1 is rebuilt from grid column c.
        ' Example: a text column 身長 with IME-Off, rule Int, MaxInputLength 3 and not frozen gives
        ' 身長;Text;;IME-Off;Int;3;False.
        ReDim M_変数一覧.ItemData(DGV_人物.ColumnCount)              '列数分の行定義
        M_変数一覧.ItemData(0) = "項目名;コントロール種類;データ内容;IME;入力規則;桁数;列固定"           '第一行用タイトル
        For I = 0 To DGV_人物.ColumnCount - 1
            M_変数一覧.ColType = DGV_人物.Columns(I)
            M_変数一覧.ItemData(I + 1) = M_変数一覧.ColType.HeaderText
            If TypeOf M_変数一覧.ColType Is DataGridViewTextBoxColumn Then
                '▲-----Textボックスの場合の処理-----▼
                M_変数一覧.ItemData(I + 1) = M_変数一覧.ItemData(I + 1) & ";" & "Text" & ";" & ";"           'ヘッダの項目名取得後、種類を付加
                'IME制御
                M_変数一覧.ItemData(I + 1) = M_変数一覧.ItemData(I + 1) & M_変数一覧.TempBox(I + 1) & ";"
                '入力規則
                M_変数一覧.ItemData(I + 1) = M_変数一覧.ItemData(I + 1) & M_変数一覧.TempBox2(I + 1) & ";"
                'TextCell長制限
                M_変数一覧.TextCol = CType(M_変数一覧.ColType, DataGridViewTextBoxColumn)        'キャスト先をTextColに設定
                ' MaxInputLength is written for every text column, so a column that was never
                ' limited stores the TextBox column default of 32767.
                M_変数一覧.ItemData(I + 1) = M_変数一覧.ItemData(I + 1) & M_変数一覧.TextCol.MaxInputLength & ";"
            ElseIf TypeOf M_変数一覧.ColType Is DataGridViewComboBoxColumn Then
                '▲-----Comboの場合の処理-----▼
                M_変数一覧.ItemData(I + 1) = M_変数一覧.ItemData(I + 1) & ";" & "Combo" & ";"    '-２文字列目
                ' Combo entries keep field 2 as the comma list of the choices and leave fields 3
                ' to 5 empty. Example: choices A and B give 性別;Combo;A,B;;;;False. The choices are
                ' read from the row 0 cell, so the grid needs at least one row.
                M_変数一覧.ComCell = CType(DGV_人物(I, 0), DataGridViewComboBoxCell)                'DGV_1行と該当する列のComboCellをComCellにキャストする（先頭行としておくが、実際にはすべて同一）
                '▲-----コンボの項目分項目を作る（Items）-----▼
                M_変数一覧.Str1 = ""
                For J = 0 To M_変数一覧.ComCell.Items.Count - 1
                    M_変数一覧.Str1 = M_変数一覧.Str1 & M_変数一覧.ComCell.Items(J).ToString() & ","
                Next
                ' Drops the trailing ","; a combo column with no items keeps an empty list.
                If M_変数一覧.Str1 <> "" Then M_変数一覧.Str1 = Mid(M_変数一覧.Str1, 1, Len(M_変数一覧.Str1) - 1)
                M_変数一覧.ItemData(I + 1) = M_変数一覧.ItemData(I + 1) & M_変数一覧.Str1 & ";;;;"
            End If
            ' Field 6 is the column's Frozen state written as True or False.
            M_変数一覧.ItemData(I + 1) = M_変数一覧.ItemData(I + 1) & M_変数一覧.ColType.Frozen
        Next I
    End Sub

    '==============================================================================================
    '======================================================= 情報の保存関連  ======================
    '==============================================================================================
    '=================================================================================================================================================
    '=================================================== SaveItemData（ItemDataの保存）==============================================================
    '=================================================================================================================================================

    Sub SaveItemData()
        Dim I As Integer
        M_変数一覧.MyFile = M_変数一覧.DataPath & "ItemData.txt"
        Using sw As New IO.StreamWriter(M_変数一覧.MyFile, False, System.Text.Encoding.Default)
            For I = 0 To UBound(M_変数一覧.ItemData)                       '行数分繰り返し
                If I = 0 Then
                    sw.WriteLine("項目名;コントロール種類;データ内容;IME;入力規則;桁数;列固定")                                                   'WriteLineは自動的に末尾に改行を行う
                End If
                If I > 0 Then
                    sw.WriteLine(M_変数一覧.ItemData(I))                                                                 'WriteLineは自動的に末尾に改行を行う
                End If
            Next I
        End Using
    End Sub
    '=================================================================================================================================================
    '=================================================== SaveMonData（MonDataの保存）================================================================
    '=================================================================================================================================================

    Sub SaveMonData()
        '-----データは表示順を優先し保存する。MonDataを保存した時点で表示順と同じになる
        M_変数一覧.MyFile = M_変数一覧.DataPath & "MonData.txt"
        ' Writes each FileData entry that is not Nothing as one line of MonData.txt, so the
        ' trailing slot left by row deletion is skipped while empty strings are still written.
        ' Clearing Check_編集 and Check_行ソート marks the data as saved.
        Using sw As New IO.StreamWriter(M_変数一覧.MyFile, False, System.Text.Encoding.Default)
            For I = 0 To UBound(M_変数一覧.FileData)                       '行数分繰り返し
                If M_変数一覧.FileData(I) Is Nothing = False Then
                    sw.WriteLine(M_変数一覧.FileData(I))                                                                 'WriteLineは自動的に末尾に改行を行う
                End If
            Next I
        End Using
        Check_編集.Checked = False                        '編集されていないことの反映（チェックOFF）
        Check_行ソート.Checked = False

    End Sub
    '==============================================================================================
    '======================================================= 情報の読み込み・配置  ================
    '==============================================================================================

    '=================================================================================================================================================
    '=================================================== ReadItemAndDeployment（項目の読み込みと配置）===============================================
    '=================================================================================================================================================

    Sub ReadItemAndDeployment()

        Dim I, J As Integer
        With DGV_人物

            J = UBound(M_変数一覧.ItemData)
            M_変数一覧.TempBox = Split(M_変数一覧.ItemData(M_変数一覧.I), ";")
            If M_変数一覧.I <> M_変数一覧.InsertIndex Then
                M_変数一覧.J = M_変数一覧.I - 1                        '【Foam】条件処理I=InsertIndexの位置では新項目用にJ=Iを挿入し後続が1後ろにずれる事への処置
            End If
            If M_変数一覧.I = M_変数一覧.InsertIndex Then
                M_変数一覧.J = M_変数一覧.I
            End If
            ' Field 1 chooses the column type, and the new column object is kept in ColType.
            If M_変数一覧.TempBox(1) = "Text" Then
                M_変数一覧.ColType = New DataGridViewTextBoxColumn
            End If
            If M_変数一覧.TempBox(1) = "Combo" Then
                M_変数一覧.ColType = New DataGridViewComboBoxColumn
            End If

            ' Str1 = "Insert" keeps CellEnter from acting on events the grid raises while columns
            ' are added or removed.
            M_変数一覧.Str1 = "Insert"                     'エラー無視できる空データ作成

            If M_変数一覧.I <> M_変数一覧.InsertIndex Then .Columns.Add(M_変数一覧.ColType)                     '【Foam】末尾への項目追加
            If M_変数一覧.I = M_変数一覧.InsertIndex Then
                If M_変数一覧.J < .Columns.Count Then                 '追加場所が末尾ではないならその場所へ挿入

                    If .Columns(M_変数一覧.J).Frozen = True Then  '追加位置が固定列の場合、一旦固定を解除
                        .Columns(M_変数一覧.J).Frozen = False
                        M_変数一覧.FLG = True
                    End If
                    .Columns.Insert(M_変数一覧.J, M_変数一覧.ColType)
                    If M_変数一覧.FLG = True Then
                        .Columns(M_変数一覧.J).Frozen = True
                        M_変数一覧.FLG = False
                    End If
                Else
                    .Columns.Add(M_変数一覧.ColType)                 '【Foam】条件処理末尾であれば追加
                End If
            End If
            ' Columns are named Col_ plus field 0, the name the rest of this form and the import
            ' use to find them; the header text is field 0 as well.
            .Columns(M_変数一覧.J).Name = "Col_" & M_変数一覧.TempBox(0)
            .Columns(M_変数一覧.J).HeaderText = M_変数一覧.TempBox(0)

            If M_変数一覧.TempBox(1) = "Text" Then
                'テキストボックスの場合文字制限があれば反映
                If M_変数一覧.TempBox(5) <> "" Then
                    ' A non-empty field 5 sets MaxInputLength and must be numeric.
                    CType(.Columns(M_変数一覧.J), DataGridViewTextBoxColumn).MaxInputLength = M_変数一覧.TempBox(5)
                End If

                ' For a replacement, each data row's old value is copied over and cut to field 5's
                ' length when that field is numeric. Example: with a limit of 3, ABCDE becomes
                ' ABC.
                If M_変数一覧.I = M_変数一覧.InsertIndex Then
                    For I = 0 To .Rows.Count - 2
                        M_変数一覧.Str1 = .Rows(I).Cells(M_変数一覧.J - 1).Value
                        If IsNumeric(M_変数一覧.TempBox(5)) AndAlso Len(M_変数一覧.Str1) > CInt(M_変数一覧.TempBox(5)) Then
                            M_変数一覧.Str1 = Mid(M_変数一覧.Str1, 1, M_変数一覧.TempBox(5))
                        End If
                        .Rows(I).Cells(M_変数一覧.J).Value = M_変数一覧.Str1
                    Next
                End If
            ElseIf M_変数一覧.TempBox(1) = "Combo" Then
                '▲-----ComboBoxの場合の処理を追加-----▼

                M_変数一覧.Col = CType(.Columns(M_変数一覧.J), DataGridViewComboBoxColumn)        'キャスト先をColに設定
                ' Field 2 choices are added up to the first empty one, so A,,B adds only A.
                M_変数一覧.TempBox2 = Split(M_変数一覧.TempBox(2), ",")               'データ内容の項目を","区切りで取得
                For I = 0 To UBound(M_変数一覧.TempBox2)                    '取得した項目分実行
                    If M_変数一覧.TempBox2(I) = "" Then Exit For       '処理中データが空白ならば処理終了
                    M_変数一覧.Col.Items.Add(M_変数一覧.TempBox2(I))          'Valuesをアイテムに追加
                Next I

                ' For a replacement combo, any old cell value not among the choices is added to
                ' Items and appended to field 2, and EditFlg marks the entry for rewriting.
                ' Example: choices A,B with an old value X give A,B,X. Values are copied only
                ' after all of them are registered.
                If M_変数一覧.I = M_変数一覧.InsertIndex Then
                    M_変数一覧.EditFlg = False
                    For I = 0 To .RowCount - 2                      '行数分繰り返し
                        M_変数一覧.FLG = False
                        For I2 As Integer = 0 To M_変数一覧.Col.Items.Count - 1       '処理中項目が決定したデータ内容行の総数分実行
                            If .Rows(I).Cells(M_変数一覧.J - 1).Value = "" Then    '空欄ならば
                                M_変数一覧.FLG = True                                    'フラグオンによりスキップ
                                Exit For
                            End If
                            If .Rows(I).Cells(M_変数一覧.J - 1).Value = M_変数一覧.Col.Items(I2) Then 'すでに登録されている内容であったらフラグをオンに
                                M_変数一覧.FLG = True                                    'フラグオンによりスキップ
                                Exit For
                            End If
                        Next I2
                        If M_変数一覧.FLG = False Then
                            M_変数一覧.Col.Items.Add(.Rows(I).Cells(M_変数一覧.J - 1).Value)   '上記に登録されていないならItemに登録する
                            M_変数一覧.TempBox(2) = M_変数一覧.TempBox(2) & "," & M_変数一覧.Col.Items(M_変数一覧.Col.Items.Count - 1)       'Itemへ項目を追加したらデータ内容にも追加
                            M_変数一覧.EditFlg = True
                        End If
                    Next

                    '▲-----項目の追加-----▼

                    For I = 0 To .RowCount - 2                      '行数分繰り返し
                        .Rows(I).Cells(M_変数一覧.J).Value = .Rows(I).Cells(M_変数一覧.J - 1).Value
                    Next
                End If
            End If
            ' Columns cannot be sorted by clicking, and sorting is done in code instead.
            ' ColumnHeaderSelect, which the header click handler switches to, is not accepted
            ' while any column's SortMode is Automatic.
            .Columns(M_変数一覧.J).SortMode = DataGridViewColumnSortMode.NotSortable                             '列のソートを禁止
            If M_変数一覧.I = M_変数一覧.InsertIndex Then
                M_変数一覧.Str1 = "Insert"
                .Columns.RemoveAt(M_変数一覧.J - 1)
            End If

            '▲-----編集されている場合ItemDataを更新する-----▼

            M_変数一覧.Str1 = ""
            ' When choices were added, the entry is rebuilt from TempBox with ";" between fields,
            ' so field 2 keeps the longer list.
            If M_変数一覧.EditFlg = True Then
                M_変数一覧.ItemData(M_変数一覧.I) = ""
                For I = 0 To UBound(M_変数一覧.TempBox)
                    M_変数一覧.ItemData(M_変数一覧.I) = M_変数一覧.ItemData(M_変数一覧.I) & M_変数一覧.TempBox(I) & ";"
                Next
                M_変数一覧.ItemData(M_変数一覧.I) = Mid(M_変数一覧.ItemData(M_変数一覧.I), 1, Len(M_変数一覧.ItemData(M_変数一覧.I)) - 1)
                If M_変数一覧.Str1 <> "Import" Then SaveItemData()              'インポート時以外ならば保存の実行（EditFlgが立っている場合のみ）
            End If
        End With
    End Sub

    '=================================================================================================================================================
    '=================================================== ReadMonAndDeployment（リード情報の読み込みと配置）=========================================
    '=================================================================================================================================================


    Sub ReadMonAndDeployment()
        M_変数一覧.Str1 = "FirstRead"
        Dim J As Integer
        With DGV_人物
            M_変数一覧.TempBox = Split(M_変数一覧.FileData(M_変数一覧.I), ";")         '列のみ　※行データ自体は純粋に行数でカウントしてよい
            For K = 0 To UBound(M_変数一覧.TempBox)             '列数分繰り返し
                M_変数一覧.TempBox2 = Split(M_変数一覧.TempBox(K), "<@>")            'データの分割 0:項目名 1:データの実体
                For J = 0 To DGV_人物.ColumnCount - 1
                    If DGV_人物.Columns(J).HeaderText = M_変数一覧.TempBox2(0) Then
                        If TypeOf DGV_人物.Columns(J) Is DataGridViewImageColumn Then Exit For
                        DGV_人物(J, M_変数一覧.I).Value = M_変数一覧.TempBox2(1)
                        Exit For
                    End If
                Next J
            Next K
        End With
        M_変数一覧.Str1 = ""
    End Sub

    '=======================================================================================
    '=========================MonDataの更新=================================================
    '=========================================================================================
    Sub ReMakeMonData()
        ' Rebuilds record FileData(K) with the field at InsertIndex - H replaced by
        ' TempBox2(0)<@>TempBox2(1). In "ItemEdit" mode H is 1, and the field at the edited
        ' column's grid position keeps its value but takes the column's new header. Example:
        ' renaming grid column 2 to 新 turns 名前<@>A;作品名<@>X;旧<@>1 into 名前<@>A;作品名<@>X;新<@>1.
        M_変数一覧.TempBox = Split(M_変数一覧.FileData(M_変数一覧.K), ";")           '行データの作成
        If M_変数一覧.Str1 = "ItemEdit" Then
            M_変数一覧.H = 1             'データの切り分けを行ったものの配列番号
            M_変数一覧.TempBox2 = Split(M_変数一覧.TempBox(M_変数一覧.InsertIndex - 1), "<@>")   'itemのデータの切り分け
            M_変数一覧.TempBox2(0) = DGV_人物.Columns(M_変数一覧.InsertIndex - 1).HeaderText        '項目名の変更を行う
        End If
        M_変数一覧.TempBox(M_変数一覧.InsertIndex - M_変数一覧.H) = M_変数一覧.TempBox2(0) & "<@>" &
                                                         M_変数一覧.TempBox2(1)
        M_変数一覧.FileData(M_変数一覧.K) = ""
        For C As Integer = 0 To UBound(M_変数一覧.TempBox)
            M_変数一覧.FileData(M_変数一覧.K) = M_変数一覧.FileData(M_変数一覧.K) & M_変数一覧.TempBox(C) & ";"
        Next
        M_変数一覧.FileData(M_変数一覧.K) = Mid(M_変数一覧.FileData(M_変数一覧.K), 1,
            Len(M_変数一覧.FileData(M_変数一覧.K)) - 1)
    End Sub

    '=======================================================================================
    '=========================MonData再作成（表示並び替えソート時）=========================
    '=========================================================================================
    Sub ReMakeMonData2()
        ' Rebuilds FileData from the grid, one record per data row in the order the rows are shown,
        ' so that FileData(i) is grid row i again after a sort or an import.
        Dim I As Integer
        ' With only the trailing row, FileData is left untouched. Otherwise it is cut or grown to
        ' one slot per data row, and each record holds every column as Header<@>value.
        If DGV_人物.RowCount > 1 Then                            'データが一行でもあれば
            ReDim Preserve M_変数一覧.FileData(DGV_人物.RowCount - 2)
            For I = 0 To DGV_人物.RowCount - 2                      '行数分繰り返し
                M_変数一覧.Str1 = ""
                For C As Integer = 0 To DGV_人物.ColumnCount - 1            '列数分繰り返し
                    M_変数一覧.Str1 =
                        M_変数一覧.Str1 & DGV_人物.Columns(C).HeaderText & "<@>" & DGV_人物(C, I).Value & ";"
                Next C
                M_変数一覧.Str1 = Mid(M_変数一覧.Str1, 1, Len(M_変数一覧.Str1) - 1)
                M_変数一覧.FileData(I) = M_変数一覧.Str1
            Next
        End If
    End Sub

    '=======================================================================================
    '=========================画面制御関連処理==============================================
    '=========================================================================================

    '=================================================================================================================================================
    '=================================================== CheckDGVWithName（DGVでの名前確認による違い）===============================================
    '=================================================================================================================================================

    Sub CheckDGVWithName()                  'データグリッドビューで名前と作品名が一致する行の色を変える
        Dim I As Integer
        For I = 0 To DGV_人物.RowCount - 1
            DGV_人物.Rows(I).DefaultCellStyle.BackColor = Color.White
        Next
        M_変数一覧.I = DGV_人物.Columns("Col_名前").Index      'I=名前のインデックス
        M_変数一覧.J = DGV_人物.Columns("Col_作品名").Index        'J=作品名のインデックス
        For I = 0 To DGV_人物.RowCount - 2
            For I2 As Integer = I + 1 To DGV_人物.RowCount - 2
                If DGV_人物(M_変数一覧.I, I).Value = DGV_人物(M_変数一覧.I, I2).Value And
                   DGV_人物(M_変数一覧.J, I).Value = DGV_人物(M_変数一覧.J, I2).Value Then
                    DGV_人物.Rows(I2).DefaultCellStyle.BackColor = Color.BlueViolet
                End If
            Next
        Next
    End Sub

    '=================================================================================================================================================
    '=================================================== FileDataForFileData2（1つ目のFileDataを2つ目にコピーする）==================================
    '=================================================================================================================================================

    Sub FileDataForFileData2()                'データグリッドビューに割り当てたデータをFileData2に複製
        ' FileData2 becomes an element-by-element copy of FileData. Because strings cannot be
        ' changed in place, later edits to FileData leave this snapshot as it was.
        ReDim M_変数一覧.FileData2(UBound(M_変数一覧.FileData))
        For I = 0 To UBound(M_変数一覧.FileData)
            M_変数一覧.FileData2(I) = M_変数一覧.FileData(I)
        Next
    End Sub
    ''' <summary>
    ''' Looks up the column named Col_身長 and shows its grid index, or None when no such column
    ''' exists. Apart from the shared TempBox2, ColType and K, nothing changes.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        ReDim M_変数一覧.TempBox2(0)
        M_変数一覧.TempBox2(0) = "身長"

        M_変数一覧.ColType = DGV_人物.Columns("Col_" & M_変数一覧.TempBox2(0))
        If M_変数一覧.ColType Is Nothing Then
            MsgBox("None")
            Exit Sub
        End If
        M_変数一覧.K = M_変数一覧.ColType.Index
        MsgBox(M_変数一覧.K)

    End Sub


    Private Sub DGV_人物_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_人物.CellContentClick

    End Sub
End Class
