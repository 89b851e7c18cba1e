''' <summary>
''' Drives the main window F_メイン and its 条件設定 dialog F_抜き出し条件 as a user would, against five item
''' definitions and four people, and checks which names end up in the target list. Filter ticks 選択,
''' opens the dialog through Answering with setUp as the first answer and any further answers after
''' it, then reads the listed entries back. AddCondition builds one condition per call: it adds the
''' item, sets its operator and values, and presses 設定. The three tests cover And/Or, text and range
''' operators, and refused input.
''' </summary>
Public Class ConditionTests

    ' 写真 is neither Text nor Combo, so the dialog's item list leaves it out.
    Private Const Items As String = "項目名;コントロール種類;データ内容;IME;入力規則;桁数;列固定" & vbCrLf & "名前;Text;;IME-Hira;;;True" & vbCrLf & "作品名;Combo;;;;;True" & vbCrLf & "性別;Combo;男,女;;;;True" & vbCrLf & "写真;Img;;;;;True" & vbCrLf & "年齢;Text;;IME-Off;Int;;True" & vbCrLf

    Private Shared Sub WriteFolder(folder As String)
        File.WriteAllText(folder & "ItemData.txt", Items, Text.Encoding.Default)
        ' Ages 35, 40, 20 and 25, with sexes 男, 女, 男, 女, make And and Or give different lists. 男
        ' and at least 30 keeps only A, while either condition alone keeps A, B and C.
        File.WriteAllText(folder & "MonData.txt", String.Join(vbCrLf, {
            "名前<@>A;作品名<@>W;性別<@>男;年齢<@>35",
            "名前<@>B;作品名<@>W;性別<@>女;年齢<@>40",
            "名前<@>C;作品名<@>W;性別<@>男;年齢<@>20",
            "名前<@>D;作品名<@>W;性別<@>女;年齢<@>25"}) & vbCrLf, Text.Encoding.Default)
    End Sub

    ''' <summary>Adds a condition item in F_抜き出し条件 and sets its operator and values, as a user does.</summary>
    Private Shared Sub AddCondition(d As F_抜き出し条件, item As String, op As String, ParamArray values As String())
        d.List_項目一覧.SelectedItem = item
        d.Bt_追加.PerformClick()
        ' The item is selected again in the condition list, so the operator, values and 設定 that
        ' follow apply to it rather than to another condition.
        d.List_条件項目一覧.SelectedItem = item
        If op IsNot Nothing Then d.Combo_条件範囲.SelectedItem = op
        ' A free-text condition takes the values as one ';'-joined string, so A and B become
        ' "A;B". Otherwise each value is ticked in the checklist, and a value missing from the
        ' list gives IndexOf -1, which SetItemChecked rejects by throwing.
        If d.Text_条件.Enabled Then
            d.Text_条件.Text = String.Join(";", values)
        Else
            For Each v In values
                d.CList_条件.SetItemChecked(d.CList_条件.Items.IndexOf(v), True)
            Next
        End If
        d.Bt_設定.PerformClick()
    End Sub

    ''' <summary>Opens 条件設定 in 選択 mode, lets setUp fill the dialog, and returns the names listed.</summary>
    Private Shared Function Filter(main As F_メイン, setUp As Action(Of F_抜き出し条件), ParamArray more As Action(Of Form)()) As String()
        main.OP_選択.Checked = True
        ' setUp is wrapped so that Answering can hand it the dialog as a plain Form. It is placed
        ' ahead of the other answers in more.
        Dim first As Action(Of Form) = Sub(f) setUp(DirectCast(f, F_抜き出し条件))
        Answering(Sub() main.Bt_条件設定.PerformClick(), {first}.Concat(more).ToArray())
        ' Entries read like A(W), name then work, so keeping the first character yields the
        ' one-letter names. An empty entry would make Substring throw.
        Return main.List_対象人物一覧.Items.Cast(Of String).Select(Function(s) s.Substring(0, 1)).ToArray()
    End Function

    <Fact>
    Public Sub AndOrFilterTheListAndRunDrawsOnlyFromIt()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        Dim both = Sub(d As F_抜き出し条件)
                                       AddCondition(d, "性別", "に一致する", "男")
                                       AddCondition(d, "年齢", "以上", "30")
                                   End Sub
                        Assert.Equal({"A"}, Filter(main, Sub(d)
                                                             both(d)
                                                             d.OP_And.Checked = True
                                                             d.Bt_決定.PerformClick()
                                                         End Sub))
                        main.OP_全員.Checked = True
                        ' Reopened, the dialog keeps its conditions.
                        Assert.Equal({"A", "B", "C"}, Filter(main, Sub(d)
                                                                       ' Or is applied to the same two conditions. D, a
                                                                       ' 25-year-old woman, is the one person who meets
                                                                       ' neither.
                                                                       d.OP_OR.Checked = True
                                                                       d.Bt_決定.PerformClick()
                                                                   End Sub))
                        MainFormTests.TypeItems(main, "x", "y", "z")
                        main.Bt_実行.PerformClick()
                        ' There are three items and three listed people, and each draw must come
                        ' from the list, so the sorted names are exactly A, B and C.
                        Assert.Equal({"A", "B", "C"}, Enumerable.Range(1, 3).Select(Function(n) MainFormTests.Assigned(main, n).Text).OrderBy(Function(s) s))
                    End Sub, AddressOf WriteFolder)
    End Sub

    <Fact>
    Public Sub TextOperatorListMismatchAndRangesGivenHighFirst()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        Assert.Equal({"B"}, Filter(main, Sub(d)
                                                             ' で始まる with A;B keeps A and B, に一致しない 男 keeps B and
                                                             ' D, and And leaves only B.
                                                             AddCondition(d, "名前", "で始まる", "A", "B")
                                                             AddCondition(d, "性別", "に一致しない", "男")
                                                             d.OP_And.Checked = True
                                                             d.Bt_決定.PerformClick()
                                                         End Sub))
                        main.OP_全員.Checked = True
                        Assert.Equal({"B", "C", "D"}, Filter(main, Sub(d)
                                                                       ' Both earlier conditions are removed, so only the
                                                                       ' age ranges decide the next list.
                                                                       For Each item In {"性別", "名前"}
                                                                           d.List_条件項目一覧.SelectedItem = item
                                                                           d.Bt_削除.PerformClick()
                                                                       Next
                                                                       ' Each range is typed high value first: 30-5 covers
                                                                       ' 5 to 30 and 45-38 covers 38 to 45. So 40, 20 and
                                                                       ' 25 match, while 35 falls between the two ranges.
                                                                       AddCondition(d, "年齢", "以内", "30-5", "45-38")
                                                                       d.OP_And.Checked = True
                                                                       d.Bt_決定.PerformClick()
                                                                   End Sub))
                        main.OP_全員.Checked = True
                        ' Outside either range: 20 and 25 lie in both.
                        Assert.Equal({"A", "B"}, Filter(main, Sub(d)
                                                                 ' 年齢 is already a condition, so only its operator
                                                                 ' and text are changed and 設定 is pressed directly,
                                                                 ' without adding the item again.
                                                                 d.List_条件項目一覧.SelectedItem = "年齢"
                                                                 d.Combo_条件範囲.SelectedItem = "以外"
                                                                 d.Text_条件.Text = "10-50;20-30"
                                                                 d.Bt_設定.PerformClick()
                                                                 d.Bt_決定.PerformClick()
                                                             End Sub))
                    End Sub, AddressOf WriteFolder)
    End Sub

    <Fact>
    Public Sub MistakesAreRefusedAndLeaveTheListAlone()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        Dim messages As List(Of String) = Nothing
                        main.OP_選択.Checked = True
                        messages = Answering(Sub() main.Bt_条件設定.PerformClick(),
                                             Sub(f)
                                                 Dim d = DirectCast(f, F_抜き出し条件)
                                                 ' 決定 with no condition items is refused with the
                                                 ' first expected message.
                                                 d.Bt_決定.PerformClick()
                                                 ' A range typed without a hyphen is refused at 設定,
                                                 ' so 年齢 is left with neither its range nor its
                                                 ' values set.
                                                 AddCondition(d, "年齢", "以内", "5")
                                                 ' 決定 now reports 年齢's missing range and its missing
                                                 ' condition, one message box each; the four OK
                                                 ' replies answer the four boxes in turn.
                                                 d.Bt_決定.PerformClick()
                                                 d.Close()
                                             End Sub,
                                             Reply(DialogResult.OK), Reply(DialogResult.OK), Reply(DialogResult.OK), Reply(DialogResult.OK))
                        Assert.Equal({"条件項目が選択されていません", "ハイフンを入力してください", "年齢 の条件範囲を設定してください", "年齢 の条件を設定してください"}, messages)
                        ' Every 決定 was refused, so the target list stays empty.
                        Assert.Equal(0, main.List_対象人物一覧.Items.Count)
                    End Sub, AddressOf WriteFolder)
    End Sub

End Class
