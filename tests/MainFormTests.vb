''' <summary>
''' Checks the main form: the list and files it sets up at start, the growing list of item rows, the
''' item history kept in HistFile.txt, and the run that gives rows a person. The shared helpers find
''' numbered row text boxes by name, read files back without blank lines, and script F_履歴 through
''' InHistory. ImportExportTests and OrderTests reuse Lines. Each test starts the form on its own
''' folder, seeded or empty, and answers each dialog in the order it opens.
''' </summary>
Public Class MainFormTests

    ''' <summary>
    ''' Three people, one per line, each field written as name&lt;@&gt;value and the fields joined
    ''' by ';'.
    ''' </summary>
    Friend Const People As String = "名前<@>A;作品名<@>W1;性別<@>男" & vbCrLf & "名前<@>B;作品名<@>W2;性別<@>女" & vbCrLf & "名前<@>C;作品名<@>W3;性別<@>男" & vbCrLf

    Friend Shared Sub WritePeople(folder As String)
        ' Encoding.Default matches the encoding Lines reads with.
        File.WriteAllText(folder & "MonData.txt", People, Text.Encoding.Default)
    End Sub

    Friend Shared Function ItemRow(main As F_メイン, n As Integer) As TextBox
        ' Rows are text boxes named with a two-digit number, so row 3 is Text_項目_03; a row that
        ' does not exist gives Nothing.
        Return main.Panel_項目対象.Controls("Text_項目_" & Format(n, "00"))
    End Function

    Friend Shared Function Assigned(main As F_メイン, n As Integer) As TextBox
        Return main.Panel_項目対象.Controls("Text_対象_" & Format(n, "00"))
    End Function

    ''' <summary>Types each value into the next item row, as a user fills the list.</summary>
    Friend Shared Sub TypeItems(main As F_メイン, ParamArray values As String())
        ' Typing into the last row creates the next one, so each row is looked up only after the
        ' row above it is filled.
        For n = 1 To values.Length
            ItemRow(main, n).Text = values(n - 1)
        Next
    End Sub

    Friend Shared Function ItemTexts(main As F_メイン) As String()
        ' The counter is one above the row count: after x and y are typed it reads 4, giving rows
        ' 1 to 3.
        Return Enumerable.Range(1, CInt(main.NumUD_コントロール数.Value) - 1).Select(Function(n) ItemRow(main, n).Text).ToArray()
    End Function

    Friend Shared Function Lines(file As String) As String()
        ' Blank lines are dropped, so a file ending in an empty line reads the same as one that
        ' does not.
        Return IO.File.ReadAllLines(file, Text.Encoding.Default).Where(Function(l) l <> "").ToArray()
    End Function

    ''' <summary>An answer for F_履歴: does what a user does there, then closes it.</summary>
    Friend Shared Function InHistory(steps As Action(Of F_履歴)) As Action(Of Form)
        Return Sub(f)
                   Dim h = DirectCast(f, F_履歴)
                   steps(h)
                   ' The steps may already have closed the form, so it is closed only while it is
                   ' still shown.
                   If h.Visible Then h.Close()
               End Sub
    End Function

    <Fact>
    Public Sub StartListsPeopleAndCreatesFiles()
        Dim listed As String() = Nothing
        ' The second argument seeds the folder before the form starts.
        RunOnFolder(Sub(folder) listed = StartMain().List_対象人物一覧.Items.Cast(Of String).ToArray(), AddressOf WritePeople)
        Assert.Equal({"A(W1)", "B(W2)", "C(W3)"}, listed)

        ' With nothing seeded the list is empty, and the returned folder is kept so the files
        ' created at start can be inspected.
        Dim empty = RunOnFolder(Sub(folder) Assert.Equal(0, StartMain().List_対象人物一覧.Items.Count))
        Assert.Equal({"HaibunHistFile.txt", "HistFile.txt", "ItemData.txt", "MonData.txt"}, Directory.GetFiles(empty).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n, StringComparer.Ordinal))
        ' Read without Lines, so index 1 is the second physical line: the 名前 item as written at
        ' start.
        Assert.Equal("名前;Text;;IME-Hira;;;True", File.ReadAllLines(empty & "ItemData.txt", Text.Encoding.Default)(1))

        ' A second start on the files the first one wrote.
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        main.OP_選択.Checked = True
                        ' With OP_選択 set and no people, 条件設定 gives one message, answered OK.
                        Assert.Equal({"抜き出し対象が存在しません"}, Answering(Sub() main.Bt_条件設定.PerformClick(), Reply(DialogResult.OK)))
                    End Sub, FilesOf(empty))
    End Sub

    <Fact>
    Public Sub ItemRowsGrowShrinkAndMoveWithArrows()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        TypeItems(main, "x", "y")
                        ' The two typed rows plus the blank row that typing created.
                        Assert.Equal({"x", "y", ""}, ItemTexts(main))
                        ItemRow(main, 2).Text = ""
                        ' Clearing row 2 makes it the single blank row and removes row 3.
                        Assert.Equal({"x", ""}, ItemTexts(main))
                        Assert.Null(ItemRow(main, 3))

                        ItemRow(main, 1).Select()
                        ' Down moves focus to the row below, and Up moves it back to the row
                        ' above.
                        Raise(ItemRow(main, 1), "OnKeyDown", New KeyEventArgs(Keys.Down))
                        Assert.Same(ItemRow(main, 2), main.ActiveControl)
                        Raise(ItemRow(main, 2), "OnKeyDown", New KeyEventArgs(Keys.Up))
                        Assert.Same(ItemRow(main, 1), main.ActiveControl)

                        ' Cleared from the bottom after the panel was scrolled down.
                        TypeItems(main, Enumerable.Range(1, 20).Select(Function(n) "r" & n).ToArray())
                        main.Panel_項目対象.AutoScrollPosition = New Point(0, 10000)
                        ' Typing row 21 adds row 22, so clearing rows 21 down to 2 removes each
                        ' row beneath in turn and leaves r1 with one blank.
                        ItemRow(main, 21).Text = "r21"
                        For n = 21 To 2 Step -1
                            ItemRow(main, n).Text = ""
                        Next
                        Assert.Equal({"r1", ""}, ItemTexts(main))
                    End Sub)
    End Sub

    <Fact>
    Public Sub ItemHistorySaveOverwriteRenameDelete()
        RunOnFolder(Sub(folder)
                        Dim hist = folder & "HistFile.txt"
                        Dim main = StartMain()
                        TypeItems(main, "a", "b")
                        Answering(Sub() main.Bt_項目保存.PerformClick(),
                                  InHistory(Sub(h)
                                                h.Text_保存名.Text = "one"
                                                h.Bt_保存.PerformClick()
                                            End Sub))
                        ' Each entry is one line: its name, then the row values, joined by ';'.
                        Assert.Equal({"one;a;b"}, Lines(hist))

                        ' Chosen in the list, then written over with the current rows.
                        ItemRow(main, 1).Text = "c"
                        Answering(Sub() main.Bt_項目保存.PerformClick(),
                                  InHistory(Sub(h)
                                                h.List_履歴一覧.SelectedIndex = 0
                                                ' Saving over the selected entry first asks for a
                                                ' Yes; the entry keeps its name and takes the
                                                ' current rows.
                                                h.Bt_保存.PerformClick()
                                            End Sub),
                                  Reply(DialogResult.Yes))
                        Assert.Equal({"one;c;b"}, Lines(hist))

                        ' Chosen, then saved under a new name; then the first renamed (its values stay), the new one deleted.
                        ItemRow(main, 2).Text = "d"
                        Answering(Sub() main.Bt_項目保存.PerformClick(),
                                  InHistory(Sub(h)
                                                h.List_履歴一覧.SelectedIndex = 0
                                                h.Text_保存名.Text = "two"
                                                ' A new name saves a second entry, appended after
                                                ' the first, with no question asked.
                                                h.Bt_保存.PerformClick()
                                                h.List_履歴一覧.SelectedIndex = 0
                                                h.Text_保存名.Text = "uno"
                                                h.Bt_編集.PerformClick()
                                            End Sub))
                        Assert.Equal({"uno;c;b", "two;c;d"}, Lines(hist))
                        Answering(Sub() main.Bt_項目保存.PerformClick(),
                                  InHistory(Sub(h)
                                                h.List_履歴一覧.SelectedIndex = 1
                                                ' Deleting asks for a Yes, and only the selected
                                                ' second entry is removed.
                                                h.Bt_削除.PerformClick()
                                            End Sub),
                                  Reply(DialogResult.Yes))
                        Assert.Equal({"uno;c;b"}, Lines(hist))

                        ' With no name typed, save gives one message and writes nothing.
                        Dim messages = Answering(Sub() main.Bt_項目保存.PerformClick(),
                                                 InHistory(Sub(h) h.Bt_保存.PerformClick()),
                                                 Reply(DialogResult.OK))
                        Assert.Equal({"保存名を設定してください"}, messages)
                        Assert.Equal({"uno;c;b"}, Lines(hist))
                    End Sub)
    End Sub

    <Fact>
    Public Sub ItemHistoryExpandOverwritesOrAppends()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        TypeItems(main, "a")
                        ' The first answer, given before F_履歴 opens, decides where the entry's
                        ' rows go: Yes replaces the current rows, No appends after them.
                        Dim expand = Sub(answer As DialogResult)
                                         Answering(Sub() main.Bt_項目展開.PerformClick(),
                                                   Reply(answer),
                                                   InHistory(Sub(h)
                                                                 main.Refresh()
                                                                 h.List_履歴一覧.SelectedIndex = 0
                                                                 h.Bt_確定.PerformClick()
                                                             End Sub))
                                     End Sub
                        expand(DialogResult.Yes)
                        ' set1;p;;q gives rows p, an empty row, and q, plus the trailing blank; a
                        ' is gone.
                        Assert.Equal({"p", "", "q", ""}, ItemTexts(main))
                        expand(DialogResult.No)
                        ' No appends the three rows after the existing ones and keeps one blank at
                        ' the end.
                        Assert.Equal({"p", "", "q", "p", "", "q", ""}, ItemTexts(main))
                    End Sub,
                    Sub(folder)
                        WritePeople(folder)
                        File.WriteAllText(folder & "HistFile.txt", "set1;p;;q" & vbCrLf)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ItemHistoryAfterDistributionSaveStaysItems()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        TypeItems(main, "x", "y")
                        ' Saving from F_配分 opens F_履歴 as the next answer, and that entry goes to
                        ' HaibunHistFile.txt.
                        Answering(Sub() main.Bt_配分.PerformClick(),
                                  Sub(f)
                                      Dim d = DirectCast(f, F_配分)
                                      d.Combo_項目.SelectedItem = "性別"
                                      d.Bt_配分保存.PerformClick()
                                      d.Close()
                                  End Sub,
                                  InHistory(Sub(h)
                                                h.Text_保存名.Text = "h1"
                                                h.Bt_保存.PerformClick()
                                            End Sub))
                        Answering(Sub() main.Bt_項目保存.PerformClick(),
                                  InHistory(Sub(h)
                                                h.Text_保存名.Text = "s1"
                                                h.Bt_保存.PerformClick()
                                            End Sub))
                        ' A later item save still writes the item rows to HistFile.txt, not the
                        ' distribution, and each file holds its one entry.
                        Assert.Equal({"s1;x;y"}, Lines(folder & "HistFile.txt"))
                        Assert.Equal(1, Lines(folder & "HaibunHistFile.txt").Length)
                    End Sub, AddressOf WritePeople)
    End Sub

    <Fact>
    Public Sub RunGivesEveryRowADistinctPerson()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        ' With no item rows filled, 実行 gives one message and assigns nobody.
                        Dim messages = Answering(Sub() main.Bt_実行.PerformClick(), Reply(DialogResult.OK))
                        Assert.Equal({"項目を設定してください"}, messages)
                        Assert.Equal("", Assigned(main, 1).Text)

                        TypeItems(main, "x", "y", "z")
                        main.Bt_実行.PerformClick()
                        ' Sorted before comparing, since only the set of people given out is
                        ' checked, not which row gets whom.
                        Dim chosen = Enumerable.Range(1, 3).Select(Function(n) Assigned(main, n).Text).OrderBy(Function(s) s).ToArray()
                        Assert.Equal({"A", "B", "C"}, chosen)

                        ' More rows than people: each person once, the row left over blank.
                        TypeItems(main, "x", "y", "z", "w")
                        main.Bt_実行.PerformClick()
                        Assert.Equal({"", "A", "B", "C"}, Enumerable.Range(1, 4).Select(Function(n) Assigned(main, n).Text).OrderBy(Function(s) s))
                    End Sub, AddressOf WritePeople)
    End Sub

End Class
