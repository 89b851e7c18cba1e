' Lets the user save, rename, delete and apply named sets of values kept as text lines. Two modes
' share the form: the default mode stores "name;v1;v2" in HistBox, and "Haibun" mode stores
' "name<@>combo;v1;v2" in HaibunHist. Load copies the active history into TempBox3, which every
' handler edits and SaveHist writes back to disk. Values move between AtaiBox and the stored
' lines: GetDataForVariable builds a line from AtaiBox, and selecting an entry or pressing 確定
' fills AtaiBox from a line. BtValue chooses between save and expand mode, and EndFG becomes True
' only when 確定 applies an entry.
Option Explicit On


Imports System.IO

Public Class F_履歴


    'フォームロードイベント
    Private Sub F_履歴_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Bt_編集.Enabled = False
        Bt_削除.Enabled = False

        If BtValue = "保存" Then
            Bt_保存.Enabled = True
            Bt_確定.Enabled = False
        End If

        If BtValue = "展開" Then
            Bt_保存.Enabled = False
            Bt_確定.Enabled = True
        End If

        List_履歴一覧.Items.Clear()
        List_個別.Items.Clear()
        Text_保存名.Text = ""
        Text_コンボ内容.Text = ""
        Text_コンボ内容_保存時.Text = ""

        ' Starting with one empty slot lets the listing loop below exit at once when there is no
        ' history.
        ReDim TempBox3(0)    '履歴を一旦すべて格納する
        TempBox3(0) = ""

        If HistBox(0) <> "" And KouHai <> "Haibun" Then
            ReDim TempBox3(UBound(HistBox))    '履歴を一旦すべて格納する
            For I As Integer = 0 To UBound(HistBox)
                TempBox3(I) = HistBox(I)
            Next

        ElseIf HaibunHist(0) <> "" And KouHai = "Haibun" Then
            ReDim TempBox3(UBound(HaibunHist))    '履歴を一旦すべて格納する
            For I As Integer = 0 To UBound(HaibunHist)
                TempBox3(I) = HaibunHist(I)
            Next
        End If

        ' In Haibun mode the header in AtaiBox(0) carries the current combo text, and
        ' GetDataForVariable stores it in preference to the selected entry's combo text.
        If KouHai = "Haibun" And AtaiBox(0) Like "*<@>*" Then
            TempBox = Split(AtaiBox(0), "<@>", , vbBinaryCompare)  'コンボの選択状態と名前を分割
            Text_コンボ内容_保存時.Text = TempBox(1)
        End If

        ' Entries after the first empty slot are never listed, so list indices match TempBox3
        ' indices only while no empty slot sits between stored entries.
        For I As Integer = 0 To UBound(TempBox3)
            If TempBox3(I) = "" Then Exit For
            TempBox = Split(TempBox3(I), ";", , vbBinaryCompare)

            If KouHai = "Haibun" Then
                ' Only the name is listed. For example, "Plan<@>X;10;20" shows as "Plan".
                TempBox = Split(TempBox(0), "<@>", , vbBinaryCompare)  'コンボの選択状態と名前を分割
            End If

            List_履歴一覧.Items.Add(TempBox(0))
        Next I

        ' This stays False unless 確定 closes the form.
        EndFG = False
    End Sub


    '　↓以下イベント　でした

    'フォームキーダウンイベント（ショートカット処理）
    Private Sub F_履歴_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        '-------------------------------------------------------
        '各キーが押された場合に指定のボタンのクリックイベントを発生させます
        '-------------------------------------------------------
        If (e.Modifiers And Keys.Control) = Keys.Control Then
            ' PerformClick raises Click only on an enabled button, so a shortcut for a disabled
            ' button does nothing.
            If e.KeyCode = Keys.R Then   'CtrlR
                Bt_確定.PerformClick()
            ElseIf e.KeyCode = Keys.S Then 'CtrlS
                Bt_保存.PerformClick()
            ElseIf e.KeyCode = Keys.E Then 'CtrlE
                Bt_編集.PerformClick()
            ElseIf e.KeyCode = Keys.D Then 'CtrlD
                Bt_削除.PerformClick()
            End If
        End If
    End Sub


    '履歴一覧リストボックス変更イベント
    Private Sub List_履歴一覧_SelectedIndexChanged(sender As Object, e As EventArgs) Handles List_履歴一覧.SelectedIndexChanged
        If List_履歴一覧.SelectedIndex = -1 Then
            List_個別.Items.Clear()
            Bt_編集.Enabled = False
            Bt_削除.Enabled = False
            Exit Sub
        Else
            Bt_編集.Enabled = True
            Bt_削除.Enabled = True
        End If

        I = List_履歴一覧.SelectedIndex
        List_個別.Items.Clear()

        ' In expand mode AtaiBox is sized to the number of fields and filled as the values are
        ' listed, so choosing an entry already loads its values.
        TempBox = Split(TempBox3(I), ";", , vbBinaryCompare)     '選択対象が;を区切りで複数項目存在
        If BtValue = "展開" Then
            ReDim AtaiBox(UBound(TempBox))
        End If

        If KouHai <> "Haibun" Then
            Text_保存名.Text = TempBox(0)
        End If

        If KouHai = "Haibun" Then
            If BtValue = "展開" Then
                ' In Haibun mode AtaiBox(0) keeps the whole "name<@>combo" header, and the values
                ' keep their field indices.
                AtaiBox(0) = TempBox(0)     'コンボの選択状態と名前分割　前処理
            End If

            TempBox2 = Split(TempBox(0), "<@>", , vbBinaryCompare)  'コンボの選択状態と名前を分割
            Text_保存名.Text = TempBox2(0)
            Text_コンボ内容.Text = TempBox2(1)
        End If

        For I2 As Integer = 1 To UBound(TempBox)

            List_個別.Items.Add(TempBox(I2))

            If BtValue = "展開" Then
                If KouHai <> "Haibun" Then
                    AtaiBox(I2 - 1) = TempBox(I2)
                ElseIf KouHai = "Haibun" Then
                    AtaiBox(I2) = TempBox(I2)
                End If
            End If
        Next
        ' In normal expand mode the loop fills only slots 0 to UBound-1, so the empty last slot is
        ' dropped. Example: "A;1;2" gives AtaiBox(0..2) holding 1 and 2, trimmed to AtaiBox(0..1).
        ' In save mode AtaiBox keeps the caller's current rows.
        If BtValue = "展開" AndAlso AtaiBox(UBound(AtaiBox)) Is Nothing Then
            ReDim Preserve AtaiBox(UBound(AtaiBox) - 1)
        End If
    End Sub


    '保存名テキストボックス入力時に既存文字列を選択状態にする
    Private Sub Text_保存名_Enter(sender As Object, e As EventArgs) Handles Text_保存名.Enter
        Text_保存名.SelectAll()
    End Sub


    '保存ボタンクリックイベント
    Private Sub Bt_保存_Click(sender As Object, e As EventArgs) Handles Bt_保存.Click

        If Text_保存名.Text = "" Then   '記録名が未指定の場合
            MsgBox("保存名を設定してください", MsgBoxStyle.Exclamation, "【注意】")
            Text_保存名.Select()
            Exit Sub
        End If

        ' FindStringExact ignores case, so a name that differs only in case overwrites the
        ' existing entry.
        I = List_履歴一覧.FindStringExact(Text_保存名.Text)    '文字列が存在した場合はその場所を代入、なければ-1

        If I <> -1 Then      '同一保存名が存在する場合
            Str2 = MsgBox("同一保存名が存在します。上書きしますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "【確認】")
            If Str2 = vbNo Then
                Exit Sub
            End If

            ' GetDataForVariable writes to slot I, which here is the slot of the matching name.
            GetDataForVariable()

            List_履歴一覧.Items.Item(I) = Text_保存名.Text

            SaveHist()

        Else

            ' A filled last slot means every slot is in use, so the arrays grow by one to
            ' Items.Count. For example, three entries in slots 0 to 2 grow the arrays to slot 3.
            ' An empty last slot, such as the single slot of an empty history, is reused.
            I = UBound(TempBox3)

            If TempBox3(I) <> "" Then    '最大長を超える場合

                I = List_履歴一覧.Items.Count

                ReDim Preserve TempBox3(I)
                If KouHai <> "Haibun" Then
                    ReDim Preserve HistBox(I)
                End If

                If KouHai = "Haibun" Then
                    ReDim Preserve HaibunHist(I)
                End If
            End If

            GetDataForVariable()
            List_履歴一覧.Items.Add(Text_保存名.Text)

            SaveHist()

        End If

        ' After one save the button stays disabled until the form is opened again.
        Bt_保存.Enabled = False

    End Sub


    '確定ボタンクリックイベント
    Private Sub Bt_確定_Click(sender As Object, e As EventArgs) Handles Bt_確定.Click

        If List_履歴一覧.SelectedIndex = -1 Then
            MsgBox("展開対象を選択してください", MsgBoxStyle.Exclamation, "【注意】")
            List_履歴一覧.Select()
            Exit Sub
        End If

        I = List_履歴一覧.SelectedIndex
        TempBox = Split(TempBox3(I), ";", , vbBinaryCompare)     '選択対象が;を区切りで複数項目存在

        If KouHai <> "Haibun" Then
            ' List_個別 holds fields 1 onward of the selected line, so its count equals the last
            ' field index. In default mode the values move down one slot. In Haibun mode the
            ' header is copied into slot 0 as well.
            ReDim AtaiBox(List_個別.Items.Count - 1)
            For I2 As Integer = 1 To UBound(TempBox)
                AtaiBox(I2 - 1) = TempBox(I2)
            Next
        ElseIf KouHai = "Haibun" Then
            ReDim AtaiBox(List_個別.Items.Count)
            For I2 As Integer = 0 To UBound(TempBox)
                AtaiBox(I2) = TempBox(I2)
            Next
        End If

        EndFG = True
        Me.Close()

    End Sub


    '名前編集ボタン
    Private Sub Bt_編集_Click(sender As Object, e As EventArgs) Handles Bt_編集.Click

        I = List_履歴一覧.SelectedIndex

        '   名前だけを置き換え、値（配分ではコンボ内容も）はそのまま残す
        TempBox = Split(TempBox3(I), ";", , vbBinaryCompare)
        ' In default mode the first field has no "<@>", so the split gives one element and Join
        ' adds no separator.
        TempBox2 = Split(TempBox(0), "<@>", , vbBinaryCompare)
        TempBox2(0) = Text_保存名.Text
        TempBox(0) = Join(TempBox2, "<@>")
        TempBox3(I) = Join(TempBox, ";")
        If KouHai <> "Haibun" Then
            HistBox(I) = TempBox3(I)
        Else
            HaibunHist(I) = TempBox3(I)
        End If

        List_履歴一覧.Items.Item(I) = Text_保存名.Text

        SaveHist()
    End Sub


    '履歴削除ボタンクリックイベント
    Private Sub Bt_削除_Click(sender As Object, e As EventArgs) Handles Bt_削除.Click

        Str2 = MsgBox("以下の履歴を削除します。よろしいですか？" & vbCrLf & vbCrLf & List_履歴一覧.SelectedItem.ToString, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "【確認】")
        If Str2 = vbNo Then
            Exit Sub
        End If

        I = List_履歴一覧.SelectedIndex
        ' Blanking the slot marks it for removal in the compaction below.
        TempBox3(I) = ""
        List_履歴一覧.Items.RemoveAt(I)

        ReDim TempBox(0)
        Dim I3 As Long
        I = 0
        ' TempBox grows one slot past each kept entry, so it ends with one spare slot. For
        ' example, {a,"",c} gives {a,c,""} with I=2, which becomes I=1 and is then trimmed to
        ' {a,c}.
        For I2 As Integer = 0 To UBound(TempBox3)
            If TempBox3(I2) <> "" Then
                TempBox(I) = TempBox3(I2)
                I = I + 1
                ReDim Preserve TempBox(I)
            End If
        Next I2

        I = I - 1
        If I < 0 Then I = 0    '全件削除時も空の1件を残す
        ReDim Preserve TempBox(I)
        ReDim TempBox3(I)

        If KouHai <> "Haibun" Then
            ReDim HistBox(I)
        End If
        If KouHai = "Haibun" Then
            ReDim HaibunHist(I)
        End If

        ' The rebuilt TempBox3 and the history array hold the same lines, in the original order.
        For I3 = 0 To I

            TempBox3(I3) = TempBox(I3)

            If KouHai <> "Haibun" Then
                HistBox(I3) = TempBox(I3)
            End If
            If KouHai = "Haibun" Then
                HaibunHist(I3) = TempBox(I3)
            End If
        Next

        Text_保存名.Text = ""

        SaveHist()

    End Sub

    '履歴↑=========================================

    '↓履歴プール処理
    Sub GetDataForVariable()
        If KouHai <> "Haibun" Then
            HistBox(I) = Text_保存名.Text & ";"
        End If


        If KouHai = "Haibun" Then
            HaibunHist(I) = Text_保存名.Text & "<@>"
            ' The combo text kept at load takes priority over the combo text of the selected
            ' entry.
            If Text_コンボ内容_保存時.Text = "" Then     '操作保存（空白の場合置き換える。空白じゃない場合蓄積されていくのは初期状態を認識できないため）
                HaibunHist(I) += Text_コンボ内容.Text & ";"
            End If
            If Not Text_コンボ内容_保存時.Text = "" Then     '初期保存
                HaibunHist(I) += Text_コンボ内容_保存時.Text & ";"
            End If
        End If

        For J As Integer = 0 To UBound(AtaiBox)

            If KouHai <> "Haibun" Then
                HistBox(I) += AtaiBox(J) & ";"
            ElseIf KouHai = "Haibun" Then

                ' AtaiBox(0) is the header, so values come from slots 1 to UBound. For example,
                ' name "B", combo "X" and AtaiBox {header,5,6} give "B<@>X;5;6".
                If J = UBound(AtaiBox) Then
                    Exit For
                End If

                HaibunHist(I) += AtaiBox(J + 1) & ";"
            End If
        Next

        If KouHai <> "Haibun" Then
            ' Each field was appended with a trailing ";", so the last character is removed. For
            ' example, name "A" and AtaiBox {1,2} give "A;1;2".
            HistBox(I) = Mid(HistBox(I), 1, Len(HistBox(I)) - 1)
        End If
        If KouHai = "Haibun" Then
            HaibunHist(I) = Mid(HaibunHist(I), 1, Len(HaibunHist(I)) - 1)
        End If

        If KouHai <> "Haibun" Then
            TempBox3(I) = HistBox(I)
        End If
        If KouHai = "Haibun" Then
            TempBox3(I) = HaibunHist(I)
        End If

    End Sub

    Sub SaveHist()

        If KouHai <> "Haibun" Then
            MyFile = DataPath & "HistFile.txt"
        End If
        If KouHai = "Haibun" Then
            MyFile = DataPath & "HaibunHistFile.txt"
        End If

        ' The file is overwritten, not appended to. Every slot is written, including empty ones,
        ' so deleting every entry writes a single blank line, which Load stops at.
        Using SW As New StreamWriter(MyFile, False, System.Text.Encoding.Default)
            For I As Integer = 0 To UBound(TempBox3)
                SW.WriteLine(TempBox3(I))
            Next
        End Using

    End Sub

End Class
