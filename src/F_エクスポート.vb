''' <summary>
''' Loads the comma-joined lines held in ReadBox into the grid, using the first line as column
''' headers and each later line as one data row. The user can delete every row whose cell in a
''' chosen column equals a chosen value, or delete that whole column, and can rebuild the grid from
''' ReadBox at any time. Confirming writes the grid back into ReadBox in the same line format and
''' sets EndFG to True before closing, while Load resets EndFG to False. ReadBox must therefore be
''' filled before the form loads.
''' </summary>
Public Class F_エクスポート

#Region " 初期化 "

    Private Sub F_エクスポート_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        'DGVに表示するデータを設置
        DispDataForDGV()

        ' Starts False so that closing the form any way other than confirming leaves EndFG False.
        EndFG = False

        '偶数行は色変え
        DGV_データ一覧.AlternatingRowsDefaultCellStyle.BackColor = Color.Aquamarine
    End Sub

#End Region

#Region " フォームのショートカット機能 "

    ''' <summary>
    ''' Ctrl+R confirms and Ctrl+F resets, by clicking those buttons so the same checks and
    ''' confirmations run.
    ''' </summary>
    Private Sub F_エクスポート_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        'コントロールが押されている場合
        If (e.Modifiers And Keys.Control) = Keys.Control Then

            If e.KeyCode = Keys.R Then

                'ボタン:決定
                Bt_決定.PerformClick()

                'ボタン:データを戻す
            ElseIf e.KeyCode = Keys.F Then

                Bt_戻す.PerformClick()

            End If
        End If

    End Sub

#End Region

#Region " イベント : 項目変更 "

    ''' <summary>
    ''' Fills the value list with the distinct values of the selected column. The combo index is
    ''' used as the grid column index, which holds because both are built in the same order and
    ''' removed together.
    ''' </summary>
    Private Sub Combo_項目_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Combo_項目.SelectedIndexChanged

        Combo_項目データ.Items.Clear()
        Bt_削除2.Enabled = True

        If Combo_項目.SelectedIndex <> -1 Then

            '一度Combobox2の値をクリア
            TempBox = New String(0) {}
            I = 0

            '該当項目の全データを取得
            For Idx As Integer = 0 To DGV_データ一覧.RowCount - 1
                Str1 = DGV_データ一覧(Combo_項目.SelectedIndex, Idx).Value
                If Array.IndexOf(TempBox, Str1) = -1 Then
                    TempBox(I) = Str1
                    I += 1
                    ReDim Preserve TempBox(I)
                End If
            Next

            I -= 1
            ReDim Preserve TempBox(I)

            'Combobox2への設置
            Combo_項目データ.Items.AddRange(TempBox)

        End If

    End Sub

#End Region

#Region " イベント : 項目データ変更 "

    ''' <summary>
    ''' The column-delete button is available only while no value is selected, so a selected value
    ''' leads to a row delete instead.
    ''' </summary>
    Private Sub Combo_項目データ_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Combo_項目データ.SelectedIndexChanged
        Bt_削除2.Enabled = True
        If Combo_項目データ.SelectedIndex = -1 Then Exit Sub
        Bt_削除2.Enabled = False

    End Sub

#End Region

#Region " イベント : 削除 "

    ''' <summary>
    ''' Handles both buttons. Bt_削除 removes the rows that match the selected value, and the other
    ''' button removes the whole selected column.
    ''' </summary>
    Private Sub Bt_削除_Click(sender As System.Object, e As System.EventArgs) Handles Bt_削除.Click, Bt_削除2.Click

        '未選択の場合
        If Combo_項目.SelectedIndex = -1 Then
            MsgBox("項目を選択してください", MsgBoxStyle.Exclamation, "【注意】")
            Combo_項目.Select()
            Exit Sub
        End If

        '削除レベルに応じてメッセージ変更
        Str1 = ""
        If sender.name = "Bt_削除" Then
            If Combo_項目データ.SelectedIndex = -1 Then
                MsgBox("項目データを選択してください", MsgBoxStyle.Exclamation, "【注意】")
                Combo_項目データ.Select()
                Exit Sub
            End If
            Str1 = vbCrLf & "項目データ ： " & Combo_項目データ.SelectedItem.ToString
            Str2 = "データ"
        Else
            Str2 = "項目列"
        End If

        '削除確認
        Str1 = MsgBox("項目 ： " & Combo_項目.SelectedItem.ToString & Str1 & vbCrLf & vbCrLf & _
                    "上記に該当する" & Str2 & "を削除します。よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "【確認】")

        'その他の場合、戻す
        If Str1 = vbNo Then Exit Sub

        '削除レベルに応じて、データあるいは項目列を削除
        If sender.name = "Bt_削除" Then
            Row = 0
            Column = Combo_項目.SelectedIndex
            Do While Row <= DGV_データ一覧.RowCount - 1
                If DGV_データ一覧(Column, Row).Value = Combo_項目データ.SelectedItem.ToString Then
                    ' Stepping Row back means the row that moved up into this index is checked
                    ' next. For the values X, X, Y with X selected, index 0 is removed twice
                    ' before Y is reached.
                    DGV_データ一覧.Rows.RemoveAt(Row) : Row -= 1
                End If
                Row += 1
            Loop
        Else
            DGV_データ一覧.Columns.RemoveAt(Combo_項目.SelectedIndex)
            ' Removing the combo item at the same index keeps the headers list aligned with the
            ' grid columns.
            Combo_項目.Items.RemoveAt(Combo_項目.SelectedIndex)
        End If

    End Sub

#End Region

#Region " イベント : 戻す "

    Private Sub Bt_戻す_Click(sender As System.Object, e As System.EventArgs) Handles Bt_戻す.Click

        Str1 = MsgBox("データの状態を初期値に戻します。よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "【確認】")

        'その他の場合、戻す
        If Str1 = vbNo Then Exit Sub
        ' ReadBox changes only on confirm, so this restores the data as it was when the form
        ' opened.
        DispDataForDGV()

    End Sub

#End Region

#Region " イベント : 決定 "

    Private Sub Bt_決定_Click(sender As System.Object, e As System.EventArgs) Handles Bt_決定.Click

        'データがない場合
        If DGV_データ一覧.RowCount = 0 Then
            MsgBox("データが存在しません。" & vbCrLf & "一度フォームを消してやり直してください", MsgBoxStyle.Exclamation, "【注意】")
            Exit Sub
        End If

        'データを配列に設置
        ReDim ReadBox(DGV_データ一覧.RowCount)
        For Row As Integer = 0 To DGV_データ一覧.RowCount
            For Column As Integer = 0 To DGV_データ一覧.Columns.Count - 1
                If Row = 0 Then
                    ReadBox(Row) &= DGV_データ一覧.Columns(Column).HeaderText & ","
                Else
                    ReadBox(Row) &= DGV_データ一覧(Column, Row - 1).Value & ","
                End If
            Next
            ' Cuts the trailing comma, so the headers a and b become "a,b" rather than "a,b,".
            ReadBox(Row) = Mid(ReadBox(Row), 1, Len(ReadBox(Row)) - 1)
        Next

        EndFG = True

        '終了
        Me.Close()

    End Sub

#End Region

#Region " DGVへのデータ設置 "

    ''' <summary>
    ''' Called at load and on reset. It clears both lists and the grid before rebuilding them from
    ''' ReadBox.
    ''' </summary>
    Public Sub DispDataForDGV()

        Combo_項目.Items.Clear()
        Combo_項目データ.Items.Clear()

        '一度DGVをクリア
        If DGV_データ一覧.RowCount > 0 Then
            DGV_データ一覧.Rows.Clear()
        End If
        If DGV_データ一覧.ColumnCount > 0 Then
            DGV_データ一覧.Columns.Clear()
        End If

        For RowNo As Integer = 0 To UBound(ReadBox)
            TempBox = Split(ReadBox(RowNo), ",")
            If RowNo = 0 Then
                '1行目は項目列として設置
                For ColNo As Integer = 0 To UBound(TempBox)
                    Combo_項目.Items.Add(TempBox(ColNo))
                    ColType = New DataGridViewTextBoxColumn
                    With DGV_データ一覧
                        .Columns.Add(ColType)
                        ' A header such as 名前 produces a column named Col_名前.
                        .Columns(ColNo).Name = "Col_" & TempBox(ColNo)
                        .Columns(ColNo).HeaderText = TempBox(ColNo)
                    End With
                Next
            Else
                DGV_データ一覧.Rows.Add()
                For ColNo As Integer = 0 To UBound(TempBox)
                    DGV_データ一覧(ColNo, RowNo - 1).Value = TempBox(ColNo)
                Next
            End If
        Next

    End Sub

#End Region

End Class
