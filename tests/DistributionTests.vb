''' <summary>
''' Checks the 配分 dialog F_配分, which fixes how many people with each value of a category are drawn
''' when the main window runs. InDistribution opens the dialog through Answering with steps as the
''' first answer, and TypeSplit picks 性別 and types value and count rows. RunNames presses 実行 and
''' reads the assigned names, and Sexes turns them into a sorted M/F/- string, so draws can be
''' compared without knowing who was picked. A split stays in force across runs and reopenings, and
''' a saved split can be expanded again after a fresh start from the saved files.
''' </summary>
Public Class DistributionTests

    ' Men A, C, E; women B, D. The default ItemData.txt offers 性別 with 男,女,両性,無性,不明.
    Private Shared Sub WritePeople(folder As String)
        File.WriteAllText(folder & "MonData.txt", String.Join(vbCrLf, {
            "名前<@>A;作品名<@>W;性別<@>男", "名前<@>B;作品名<@>W;性別<@>女", "名前<@>C;作品名<@>W;性別<@>男",
            "名前<@>D;作品名<@>W;性別<@>女", "名前<@>E;作品名<@>W;性別<@>男"}) & vbCrLf, Text.Encoding.Default)
    End Sub

    Private Shared Function Row(d As F_配分, n As Integer) As TextBox
        ' Rows are found by control name with a two-digit number, so row 1 is Text_項目_01. A name
        ' not in the panel gives Nothing.
        Return d.Panel_項目対象.Controls("Text_項目_" & Format(n, "00"))
    End Function

    Private Shared Function Count(d As F_配分, n As Integer) As TextBox
        ' Uses the same numbering as Row, but returns the count box of that row.
        Return d.Panel_項目対象.Controls("Text_人数_" & Format(n, "00"))
    End Function

    ''' <summary>Opens 配分 from the main window and does steps in it.</summary>
    Private Shared Function InDistribution(main As F_メイン, steps As Action(Of F_配分), ParamArray more As Action(Of Form)()) As List(Of String)
        Dim first As Action(Of Form) = Sub(f)
                                           Dim d = DirectCast(f, F_配分)
                                           steps(d)
                                           ' The dialog is closed only if it is still shown, so
                                           ' steps may end with a button that closes it.
                                           If d.Visible Then d.Close()
                                       End Sub
        Return Answering(Sub() main.Bt_配分.PerformClick(), {first}.Concat(more).ToArray())
    End Function

    ''' <summary>性別 with the given values and counts typed row by row.</summary>
    Private Shared Sub TypeSplit(d As F_配分, ParamArray rows As String())
        ' Clearing the selection first makes choosing 性別 a real selection change even when it is
        ' already selected, so the combo raises its change event on every call.
        d.Combo_項目.SelectedIndex = -1
        d.Combo_項目.SelectedItem = "性別"
        Row(d, 1).Text = ""
        ' rows holds value, count pairs, and pair n goes to row n: 男,1,女,1 puts 男/1 in row 1 and
        ' 女/1 in row 2. With an odd length the bound is, for example, 3/2 = 1.5, so the unpaired
        ' last value is ignored.
        For n = 1 To rows.Length / 2
            Row(d, n).Text = rows(2 * n - 2)
            Count(d, n).Text = rows(2 * n - 1)
        Next
    End Sub

    Private Shared Function RunNames(main As F_メイン, rows As Integer) As String
        main.Bt_実行.PerformClick()
        ' Blank item boxes become "-" and the names are sorted, so the result reflects who was
        ' drawn, not which box got whom.
        Return String.Concat(Enumerable.Range(1, rows).Select(Function(n) MainFormTests.Assigned(main, n).Text).Select(Function(s) If(s = "", "-", s)).OrderBy(Function(s) s))
    End Function

    Private Shared Function Sexes(names As String) As String
        ' A, C and E map to M, B and D to F, and anything else to "-". The characters are then
        ' sorted by code, so names B, C, E give FMM, and two blanks with C give --M.
        Return String.Concat(names.Select(Function(c) If("ACE".Contains(c), "M", If("BD".Contains(c), "F", "-"))).OrderBy(Function(c) c))
    End Function

    <Fact>
    Public Sub CountsHoldOverRepeatedRuns()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        MainFormTests.TypeItems(main, "x", "y", "z")
                        InDistribution(main, Sub(d)
                                                 d.Combo_項目.SelectedItem = "性別"
                                                 d.List_項目データ一覧.SelectedItem = "女"
                                                 ' 女 is moved to the fifth row (index 4 of the row
                                                 ' choice), leaving the other four values together in
                                                 ' row 1.
                                                 d.Combo_項目データ一覧.SelectedIndex = 4
                                                 d.Bt_追加.PerformClick()
                                                 ' Row 1 draws 2 and row 5 draws 1. Among row 1's
                                                 ' values only 男 belongs to anyone, so each run must
                                                 ' give two men and one woman.
                                                 Count(d, 1).Text = "2"
                                                 Count(d, 5).Text = "1"
                                                 d.Bt_設定完了.PerformClick()
                                             End Sub)
                        ' Eight runs check that the counts hold on every run, not just the first.
                        For run = 1 To 8
                            Assert.Equal("FMM", Sexes(RunNames(main, 3)))
                        Next

                        ' Reopened, every row is back, the last one too; 解除 then makes Run plain.
                        InDistribution(main, Sub(d)
                                                 Assert.Equal({"男,両性,無性,不明", "2", "女", "1"}, {Row(d, 1).Text, Count(d, 1).Text, Row(d, 5).Text, Count(d, 5).Text})
                                                 d.Bt_解除.PerformClick()
                                             End Sub)
                        ' Without a split, thirty free draws of three from five people are
                        ' expected to produce more than one M/F pattern.
                        Dim plain = Enumerable.Range(1, 30).Select(Function(i) Sexes(RunNames(main, 3))).Distinct().Count()
                        Assert.True(plain > 1)
                    End Sub, AddressOf WritePeople)
    End Sub

    <Fact>
    Public Sub CountsNobodyCanFillLeaveRowsBlank()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        MainFormTests.TypeItems(main, "x", "y", "z")
                        InDistribution(main, Sub(d)
                                                 ' Nobody is 両性, so its two places stay blank: the
                                                 ' result is one man and two blanks, --M.
                                                 TypeSplit(d, "男", "1", "両性", "2")
                                                 d.Bt_設定完了.PerformClick()
                                             End Sub)
                        Assert.Equal("--M", Sexes(RunNames(main, 3)))
                        InDistribution(main, Sub(d)
                                                 ' Only two women exist, so a count of 3 leaves one
                                                 ' box blank.
                                                 TypeSplit(d, "女", "3")
                                                 d.Bt_設定完了.PerformClick()
                                             End Sub)
                        Assert.Equal("-FF", Sexes(RunNames(main, 3)))
                        InDistribution(main, Sub(d)
                                                 ' A value that nobody has leaves all three boxes
                                                 ' blank.
                                                 TypeSplit(d, "両性", "3")
                                                 d.Bt_設定完了.PerformClick()
                                             End Sub)
                        Assert.Equal("---", Sexes(RunNames(main, 3)))
                    End Sub, AddressOf WritePeople)
    End Sub

    <Fact>
    Public Sub MistakesSetNoSplit()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        MainFormTests.TypeItems(main, "x", "y", "z")
                        Dim messages = InDistribution(main, Sub(d)
                                                                ' Counts of 1 and 1 add up to 2, fewer than the
                                                                ' three items, so this split is refused with the
                                                                ' first message.
                                                                TypeSplit(d, "男", "1", "女", "1")
                                                                d.Bt_設定完了.PerformClick()
                                                                ' 犬 is not among 性別's values, so this split is
                                                                ' refused with the second message.
                                                                TypeSplit(d, "男", "2", "犬", "1")
                                                                d.Bt_設定完了.PerformClick()
                                                            End Sub, Reply(DialogResult.OK), Reply(DialogResult.OK))
                        Assert.Equal({"対象人数が結果項目数よりも少ないです。増やしてください", "リストに含まれる項目のみが使用可能です"}, messages)
                        ' Neither refused attempt leaves a split in Haibun.
                        Assert.Equal("", Haibun)
                    End Sub, AddressOf WritePeople)
    End Sub

    <Fact>
    Public Sub RowsFollowTheChosenCategoryAndItsCurrentValues()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        MainFormTests.TypeItems(main, "x", "y", "z")
                        InDistribution(main, Sub(d)
                                                 ' 血液型詳細 comes first and begins with the name chosen.
                                                 d.Combo_項目.SelectedItem = "血液型"
                                                 ' The rows offer 血液型's own Combo values, including
                                                 ' the AB added by the folder setup below.
                                                 Assert.Equal({"A", "B", "AB", "O"}, d.List_項目データ一覧.Items.Cast(Of String))
                                                 d.List_項目データ一覧.SelectedItem = "A"
                                                 d.Combo_項目データ一覧.SelectedIndex = 1
                                                 d.Bt_追加.PerformClick()
                                                 ' After A is moved to row 2, row 1 keeps the
                                                 ' remaining values.
                                                 Assert.Equal({"B,AB,O", "A"}, {Row(d, 1).Text, Row(d, 2).Text})
                                                 Count(d, 1).Text = "2"
                                                 Count(d, 2).Text = "1"
                                                 d.Bt_設定完了.PerformClick()
                                             End Sub)
                        ' A is taken out of the list in the people editor; reopened, its row is empty.
                        EditorTests.InEditor(main, Sub(editor)
                                                       editor.DGV_人物.CurrentCell = editor.DGV_人物("Col_血液型", 0)
                                                       ' The column is edited to B,AB,O through ColumnForm,
                                                       ' and the prompt is answered Yes, which drops A from
                                                       ' 血液型's values.
                                                       editor.TSMI_項目の編集.PerformClick()
                                                   End Sub, EditorTests.ColumnForm("血液型", "B,AB,O"), Reply(DialogResult.Yes))
                        ' Reopened, row 1 is unchanged and row 2 has lost A, but row 2 still keeps
                        ' its count of 1.
                        InDistribution(main, Sub(d) Assert.Equal({"B,AB,O", "", "1"}, {Row(d, 1).Text, Row(d, 2).Text, Count(d, 2).Text}))
                    End Sub, Sub(folder)
                                 ' 血液型詳細, a Text item, is inserted just before 血液型 in the item
                                 ' file, and 血液型's values gain AB.
                                 File.WriteAllText(folder & "ItemData.txt", EditorTests.Items.Replace("血液型;Combo;A,B,O", "血液型詳細;Text;;IME-Hira;;;False" & vbCrLf & "血液型;Combo;A,B,AB,O"), Text.Encoding.Default)
                                 ' The folder holds a single person, P, with 血液型 O and an empty
                                 ' 血液型詳細.
                                 File.WriteAllText(folder & "MonData.txt", "名前<@>P;作品名<@>W1;性別<@>男;血液型詳細<@>;血液型<@>O" & vbCrLf, Text.Encoding.Default)
                             End Sub)
    End Sub

    <Fact>
    Public Sub SplitHistorySavesAndExpandsAlsoAfterRestart()
        Dim saved = RunOnFolder(Sub(folder)
                                    Dim main = StartMain()
                                    MainFormTests.TypeItems(main, "x", "y", "z")
                                    InDistribution(main, Sub(d)
                                                             TypeSplit(d, "男", "2", "女", "1")
                                                             d.Bt_配分保存.PerformClick()
                                                             ' Renamed while other counts are typed: the entry keeps its own.
                                                             TypeSplit(d, "男", "1", "女", "2")
                                                             d.Bt_配分保存.PerformClick()
                                                         End Sub,
                                                   MainFormTests.InHistory(Sub(h)
                                                                               h.Text_保存名.Text = "h0"
                                                                               h.Bt_保存.PerformClick()
                                                                           End Sub),
                                                   MainFormTests.InHistory(Sub(h)
                                                                               h.List_履歴一覧.SelectedIndex = 0
                                                                               h.Text_保存名.Text = "h1"
                                                                               h.Bt_編集.PerformClick()
                                                                           End Sub))
                                    ' A single line is stored for the entry: its name, the
                                    ' category, then five value<@>count rows, the last three
                                    ' empty. It holds the first save's counts, 男 2 and 女 1.
                                    Assert.Equal({"h1<@>性別;男<@>2;女<@>1;<@>;<@>;<@>"}, MainFormTests.Lines(folder & "HaibunHistFile.txt"))
                                End Sub, AddressOf WritePeople)
        ' A second start works from the files saved by the first run, so the history must be read
        ' back from disk.
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        MainFormTests.TypeItems(main, "x", "y", "z")
                        InDistribution(main, Sub(d)
                                                 ' 展開 opens the history window, whose answer below
                                                 ' picks entry 0 and confirms it, refilling the rows.
                                                 d.Bt_配分展開.PerformClick()
                                                 Assert.Equal({"男", "2", "女", "1"}, {Row(d, 1).Text, Count(d, 1).Text, Row(d, 2).Text, Count(d, 2).Text})
                                                 d.Bt_設定完了.PerformClick()
                                             End Sub,
                                       MainFormTests.InHistory(Sub(h)
                                                                   h.List_履歴一覧.SelectedIndex = 0
                                                                   h.Bt_確定.PerformClick()
                                                               End Sub))
                        ' The restored split draws two men and one woman.
                        Assert.Equal("FMM", Sexes(RunNames(main, 3)))
                    End Sub, FilesOf(saved))
    End Sub

End Class
