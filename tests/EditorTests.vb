''' <summary>
''' Exercises the people editor F_人物編集 and its column dialog F_人物項目 from the main window. Each test
''' checks the grid, the ItemData.txt and MonData.txt files written on save, and the main target
''' list. InEditor opens the editor through Answering, runs the steps and closes the editor if it is
''' still open, so a close can raise a prompt answered by a later Reply. EditCell types into a cell
''' as a user does, while Names and Column read the grid and the file back. ColumnForm builds
''' answers for F_人物項目 and is also used by DistributionTests.
''' </summary>
Public Class EditorTests

    ''' <summary>
    ''' Each line after the header is name;kind;choices;IME;rule;digits;列固定. This is the layout
    ''' F_人物項目 builds, ending with the field taken from Str2.
    ''' </summary>
    Friend Const Items As String = "項目名;コントロール種類;データ内容;IME;入力規則;桁数;列固定" & vbCrLf & "名前;Text;;IME-Hira;;;False" & vbCrLf & "作品名;Combo;W1,W2;;;;False" & vbCrLf & "性別;Combo;男,女;;;;False" & vbCrLf & "血液型;Combo;A,B,O;;;;False" & vbCrLf

    ''' <summary>Four people, the last two with the same name and work; an extra Combo column.</summary>
    Friend Shared Sub WriteFolder(folder As String)
        File.WriteAllText(folder & "ItemData.txt", Items, Text.Encoding.Default)
        ' The fourth person repeats the third's name and work (C, W1) but has a different 血液型, so
        ' the grid must tell the two apart by colour.
        File.WriteAllText(folder & "MonData.txt", String.Join(vbCrLf, {
            "名前<@>A;作品名<@>W1;性別<@>男;血液型<@>A", "名前<@>B;作品名<@>W2;性別<@>女;血液型<@>B",
            "名前<@>C;作品名<@>W1;性別<@>男;血液型<@>O", "名前<@>C;作品名<@>W1;性別<@>男;血液型<@>A"}) & vbCrLf, Text.Encoding.Default)
    End Sub

    ''' <summary>Opens 人物編集 from the main window, does steps in it and closes it.</summary>
    Friend Shared Function InEditor(main As F_メイン, steps As Action(Of F_人物編集), ParamArray more As Action(Of Form)()) As List(Of String)
        Dim first As Action(Of Form) = Sub(f)
                                           Dim editor = DirectCast(f, F_人物編集)
                                           steps(editor)
                                           If editor.Visible Then editor.Close()
                                       End Sub
        Return Answering(Sub() main.Bt_人物編集.PerformClick(), {first}.Concat(more).ToArray())
    End Function

    ''' <summary>Types value into a text cell, as a user ends an edit.</summary>
    Friend Shared Sub EditCell(g As DataGridView, col As Integer, row As Integer, value As String)
        g.CurrentCell = g(col, row)
        ' BeginEdit(True) selects the cell text, the editing control takes the new value, and
        ' EndEdit commits it to the cell.
        g.BeginEdit(True)
        g.EditingControl.Text = value
        g.EndEdit()
    End Sub

    Friend Shared Function Names(g As DataGridView) As String()
        ' The grid's last row is left out, so with four people rows 0 to 3 are read.
        Return Enumerable.Range(0, g.RowCount - 1).Select(Function(r) CStr(g(0, r).Value)).ToArray()
    End Function

    Friend Shared Function Column(folder As String, field As Integer) As String()
        ' MonData lines hold ';'-separated name<@>value fields, so field 0 of the first line is
        ' 名前<@>A.
        Return MainFormTests.Lines(folder & "MonData.txt").Select(Function(l) l.Split(";"c)(field)).ToArray()
    End Function

    <Fact>
    Public Sub OpensWithEveryPersonAndColoursTheRepeat()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        InEditor(main, Sub(editor)
                                           Dim g = editor.DGV_人物
                                           Assert.Equal({"A", "B", "C", "C"}, Names(g))
                                           ' Row 3 repeats row 2's name and work, and only that
                                           ' later row is coloured.
                                           Assert.Equal({"A", "B", "O", "A"}, Enumerable.Range(0, 4).Select(Function(r) CStr(g("Col_血液型", r).Value)))
                                           Assert.Equal({Color.White, Color.White, Color.White, Color.BlueViolet}, Enumerable.Range(0, 4).Select(Function(r) g.Rows(r).DefaultCellStyle.BackColor))
                                       End Sub)
                    End Sub, AddressOf WriteFolder)
    End Sub

    <Fact>
    Public Sub EditSaveReopenAndCloseAnswers()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        InEditor(main, Sub(editor)
                                           EditCell(editor.DGV_人物, 0, 1, "Bee")
                                           editor.TSMI_保存.PerformClick()
                                       End Sub)
                        ' 保存 writes the grid to MonData.txt at once, and the main list shows the
                        ' new name with its work, Bee(W2).
                        Assert.Equal({"名前<@>A", "名前<@>Bee", "名前<@>C", "名前<@>C"}, Column(folder, 0))
                        Assert.Contains("Bee(W2)", main.List_対象人物一覧.Items.Cast(Of String))

                        ' Cancel stays, No restores what was loaded, Yes saves.
                        InEditor(main, Sub(editor)
                                           Assert.Equal({"A", "Bee", "C", "C"}, Names(editor.DGV_人物))
                                           EditCell(editor.DGV_人物, 0, 0, "Ann")
                                           ' Closing with an unsaved edit brings a prompt. Cancel
                                           ' keeps the editor open, and InEditor's own close is
                                           ' then answered No.
                                           editor.Close()
                                           Assert.True(editor.Visible)
                                       End Sub, Reply(DialogResult.Cancel), Reply(DialogResult.No))
                        ' No discarded Ann, so both the file and the main list still hold A.
                        Assert.Equal("名前<@>A", Column(folder, 0)(0))
                        Assert.Contains("A(W1)", main.List_対象人物一覧.Items.Cast(Of String))
                        InEditor(main, Sub(editor)
                                           Assert.Equal("A", editor.DGV_人物(0, 0).Value)
                                           EditCell(editor.DGV_人物, 0, 0, "Ann")
                                       End Sub, Reply(DialogResult.Yes))
                        Assert.Equal("名前<@>Ann", Column(folder, 0)(0))
                        Assert.Contains("Ann(W1)", main.List_対象人物一覧.Items.Cast(Of String))
                    End Sub, AddressOf WriteFolder)
    End Sub

    <Fact>
    Public Sub InsertAndDeleteRows()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        Dim messages = InEditor(main, Sub(editor)
                                                          Dim g = editor.DGV_人物
                                                          g.CurrentCell = g(0, 1)
                                                          ' A blank row is inserted at row 1, above B, and
                                                          ' then named New.
                                                          editor.TSMI_行の挿入.PerformClick()
                                                          EditCell(g, 0, 1, "New")
                                                          g.ClearSelection()
                                                          ' With no row selected, the delete is refused with a
                                                          ' message answered by the first Reply.
                                                          editor.TSMI_行の削除.PerformClick()
                                                          g.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
                                                          ' Rows 0 (A) and 4 (the second C) are selected whole
                                                          ' and deleted together.
                                                          g.Rows(0).Selected = True
                                                          g.Rows(4).Selected = True
                                                          editor.TSMI_行の削除.PerformClick()
                                                          Assert.Equal({"New", "B", "C"}, Names(g))
                                                          editor.TSMI_保存.PerformClick()
                                                      End Sub, Reply(DialogResult.OK), Reply(DialogResult.Yes))
                        Assert.Equal("削除行を選択してください（行ごと選択）", messages(0))
                        Assert.Equal({"名前<@>New", "名前<@>B", "名前<@>C"}, Column(folder, 0))

                        ' Reopened, the records have no spare slot after the last; the first row deleted.
                        InEditor(main, Sub(editor)
                                           editor.DGV_人物.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
                                           editor.DGV_人物.Rows(0).Selected = True
                                           editor.TSMI_行の削除.PerformClick()
                                           editor.TSMI_保存.PerformClick()
                                       End Sub, Reply(DialogResult.Yes))
                        Assert.Equal({"名前<@>B", "名前<@>C"}, Column(folder, 0))
                    End Sub, AddressOf WriteFolder)
    End Sub

    ''' <summary>An answer for F_人物項目: fills it and presses its add (or edit) button.</summary>
    Friend Shared Function ColumnForm(name As String, Optional values As String = Nothing, Optional intRule As Boolean = False, Optional digits As Integer = 0) As Action(Of Form)
        ' Passing values picks kind Combo (index 1) and fills its choices. intRule ticks the Int
        ' rule, which in F_人物項目 also switches IME to Disable. Digits above zero are set, and the
        ' button then adds or edits depending on how the dialog was opened.
        Return Sub(f)
                   Dim p = DirectCast(f, F_人物項目)
                   p.Text_項目名.Text = name
                   If values IsNot Nothing Then
                       p.Combo_項目種類.SelectedIndex = 1
                       p.Text_データ内容.Text = values
                   End If
                   If intRule Then p.OP_数字のみ少数なし.Checked = True
                   If digits > 0 Then p.NumUD_桁数.Value = digits
                   p.Bt_追加.PerformClick()
               End Sub
    End Function

    Private Shared Function Refused(box As Control, key As Char) As Boolean
        ' Raises the control's protected OnKeyPress and reports whether a handler marked the key
        ' as handled, that is, refused it.
        Dim args As New KeyPressEventArgs(key)
        Raise(box, "OnKeyPress", args)
        Return args.Handled
    End Function

    <Fact>
    Public Sub ColumnsAddEditDeleteFollowInFilesAndIntRefusesLetters()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        Dim messages = InEditor(main, Sub(editor)
                                                          Dim g = editor.DGV_人物
                                                          ' The two adds, the edit and the delete consume the
                                                          ' answers below in order: 年齢, then 趣味, then the
                                                          ' rename to 歳, then Yes to the delete prompt.
                                                          editor.TSMI_項目の追加.PerformClick()
                                                          editor.TSMI_項目の追加.PerformClick()
                                                          g.CurrentCell = g("Col_年齢", 0)
                                                          editor.TSMI_項目の編集.PerformClick()
                                                          g.CurrentCell = g("Col_血液型", 0)
                                                          editor.TSMI_項目の削除.PerformClick()
                                                          ' The delete reaches ItemData.txt at once, and 歳
                                                          ' keeps 年齢's place in the order.
                                                          Assert.Equal({"名前", "作品名", "性別", "歳", "趣味"}, MainFormTests.Lines(folder & "ItemData.txt").Skip(1).Select(Function(l) l.Split(";"c)(0)))
                                                          g.CurrentCell = g(0, 0)
                                                          ' 名前 and 作品名 cannot be deleted. Each refusal shows a
                                                          ' message answered OK and leaves the columns as they
                                                          ' were.
                                                          editor.TSMI_項目の削除.PerformClick()
                                                          g.CurrentCell = g(1, 0)
                                                          editor.TSMI_項目の削除.PerformClick()
                                                          Assert.Equal({"名前", "作品名", "性別", "歳", "趣味"}, g.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
                                                          editor.TSMI_保存.PerformClick()
                                                          g.CurrentCell = g("Col_歳", 0)
                                                          g.BeginEdit(True)
                                                          ' 歳 kept 年齢's Int rule, so its cell refuses a letter
                                                          ' and accepts a digit.
                                                          Assert.True(Refused(g.EditingControl, "a"c))
                                                          Assert.False(Refused(g.EditingControl, "1"c))
                                                          g.CancelEdit()
                                                      End Sub,
                                        Sub(f)
                                            ' ";" separates the fields of ItemData.txt, so a name refuses it.
                                            Assert.True(Refused(DirectCast(f, F_人物項目).Text_項目名, ";"c))
                                            ' Adds 年齢 with the Int rule and 3 digits. The edit
                                            ' that renames it reads these fields back, so 歳 is
                                            ' stored as 歳;Text;;IME-Dis;Int;3.
                                            ColumnForm("年齢", intRule:=True, digits:=3)(f)
                                        End Sub, ColumnForm("趣味", "碁,将棋"), ColumnForm("歳"),
                                        Reply(DialogResult.Yes), Reply(DialogResult.OK), Reply(DialogResult.OK))
                        ' The first message comes from the delete prompt, and the next two are the
                        ' refusals for 名前 and 作品名.
                        Assert.Equal({"名前は削除できません", "作品名項目は削除できません"}.Select(Function(m) m.Replace("名前は", "名前項目は")), messages.Skip(1))
                        Assert.Equal({"名前;Text;;IME-Hira;;32767;False", "作品名;Combo;W1,W2;;;;False", "性別;Combo;男,女,両性,無性,不明;;;;False", "歳;Text;;IME-Dis;Int;3;False", "趣味;Combo;碁,将棋;;;;False"}, MainFormTests.Lines(folder & "ItemData.txt").Skip(1))
                        ' Person A loses 血液型 and gains empty 歳 and 趣味 fields, in the new column
                        ' order.
                        Assert.Equal("名前<@>A;作品名<@>W1;性別<@>男;歳<@>;趣味<@>", MainFormTests.Lines(folder & "MonData.txt")(0))
                    End Sub, AddressOf WriteFolder)
    End Sub

    <Fact>
    Public Sub FirstSaveOnANewFolderAndFreezing()
        ' No folder setup is passed here. A row is inserted at the top and named Ann before the
        ' first save.
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        InEditor(main, Sub(editor)
                                           editor.TSMI_行の挿入.PerformClick()
                                           EditCell(editor.DGV_人物, 0, 0, "Ann")
                                           editor.TSMI_保存.PerformClick()
                                           editor.TSMI_項目の固定.PerformClick()
                                           Assert.Equal({True, True, False}, editor.DGV_人物.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Frozen))
                                       End Sub,
                                 Sub(f)
                                     Dim d = DirectCast(f, F_列の固定)
                                     ' In F_列の固定 the third item, 性別, is unticked, so only the
                                     ' first two columns stay frozen.
                                     d.CList_項目一覧.SetItemChecked(2, False)
                                     d.Bt_確定.PerformClick()
                                 End Sub)
                        ' Ann is the only person stored, with empty 作品名 and 性別.
                        Assert.Equal({"名前<@>Ann;作品名<@>;性別<@>"}, MainFormTests.Lines(folder & "MonData.txt"))
                        ' The frozen state lands in the last field of each ItemData line: True,
                        ' True, False.
                        Assert.Equal({"名前;Text;;IME-Hira;;32767;True", "作品名;Combo;;;;;True", "性別;Combo;男,女,両性,無性,不明;;;;False"}, MainFormTests.Lines(folder & "ItemData.txt").Skip(1))
                    End Sub)
    End Sub

End Class
