''' <summary>
''' Exercises the three ways the people editor reorders its grid: sorting by header click, dragging
''' a row, and dragging a column. It also checks how the mode menu items enable each other. Each
''' test seeds people C, A, B so any reorder shows, and drives DGV_人物 by calling its On handlers
''' through Raise. It then checks both the grid and the saved files. Names reads the 名前 values back
''' in file order, so a test can tell whether the saved order follows the screen.
''' </summary>
Public Class OrderTests

    ' People C, A, B, and the extra 血液型 column of EditorTests.
    Private Shared Sub WriteFolder(folder As String)
        File.WriteAllText(folder & "ItemData.txt", EditorTests.Items, Text.Encoding.Default)
        ' Written out of order so that a sort by 名前 moves every row.
        File.WriteAllText(folder & "MonData.txt", String.Join(vbCrLf, {
            "名前<@>C;作品名<@>W1;性別<@>男;血液型<@>O", "名前<@>A;作品名<@>W2;性別<@>女;血液型<@>A",
            "名前<@>B;作品名<@>W1;性別<@>男;血液型<@>B"}) & vbCrLf, Text.Encoding.Default)
    End Sub

    Private Shared Function Names(folder As String) As String()
        ' Drops the 名前<@> prefix, so 名前<@>C becomes C.
        Return EditorTests.Column(folder, 0).Select(Function(f) f.Substring(f.IndexOf("<@>") + 3)).ToArray()
    End Function

    <Fact>
    Public Sub SortThenSaveAndSortThenEdit()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        EditorTests.InEditor(main, Sub(editor)
                                                       Dim g = editor.DGV_人物
                                                       editor.TSMI_画面上でソート.PerformClick()
                                                       ' Column index 0 with row index -1 is a click on the
                                                       ' 名前 header, which sorts the rows ascending.
                                                       Raise(g, "OnColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(0, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
                                                       Assert.Equal({"A", "B", "C"}, EditorTests.Names(g))
                                                       ' Saving here asks one question, answered Yes.
                                                       editor.TSMI_保存.PerformClick()
                                                   End Sub, Reply(DialogResult.Yes))
                        Assert.Equal({"A", "B", "C"}, Names(folder))
                        ' The whole row moves with its name: the first saved line is A's, with W2,
                        ' 女 and A.
                        Assert.Equal("名前<@>A;作品名<@>W2;性別<@>女;血液型<@>A", MainFormTests.Lines(folder & "MonData.txt")(0))

                        EditorTests.InEditor(main, Sub(editor)
                                                       Dim g = editor.DGV_人物
                                                       editor.TSMI_画面上でソート.PerformClick()
                                                       ' Sorts by 血液型 instead, whose values are O for C, A
                                                       ' for A and B for B. Ascending gives A, B, O, so the
                                                       ' names read A, B, C; a second click reverses them
                                                       ' to C, B, A.
                                                       Raise(g, "OnColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(3, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
                                                       Assert.Equal({"A", "B", "C"}, EditorTests.Names(g))
                                                       Raise(g, "OnColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(3, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
                                                       Assert.Equal({"C", "B", "A"}, EditorTests.Names(g))
                                                       ' The edit hits the row shown second, B. Saving
                                                       ' keeps the descending order, so Bee lands in the
                                                       ' middle with B's other values.
                                                       EditorTests.EditCell(g, 0, 1, "Bee")
                                                       editor.TSMI_保存.PerformClick()
                                                   End Sub, Reply(DialogResult.Yes))
                        Assert.Equal({"C", "Bee", "A"}, Names(folder))
                        Assert.Equal("名前<@>Bee;作品名<@>W1;性別<@>男;血液型<@>B", MainFormTests.Lines(folder & "MonData.txt")(1))
                    End Sub, AddressOf WriteFolder)
    End Sub

    <Fact>
    Public Sub RowMovedByDragAndDropThenEdited()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        EditorTests.InEditor(main, Sub(editor)
                                                       Dim g = editor.DGV_人物
                                                       ' In row reorder mode, clicking the header of row 2
                                                       ' (B, the third person) starts the move.
                                                       editor.TSMI_行の並べ替え.PerformClick()
                                                       Raise(g, "OnRowHeaderMouseClick", New DataGridViewCellMouseEventArgs(-1, 2, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
                                                       g.ClearSelection()
                                                       g.Rows(2).Selected = True
                                                       ' Drag positions are in screen coordinates, so the
                                                       ' point 5 pixels inside the first cell is converted
                                                       ' from grid coordinates.
                                                       Dim target = g.PointToScreen(g.GetCellDisplayRectangle(0, 0, False).Location + New Size(5, 5))
                                                       Dim drop As New DragEventArgs(New DataObject("B"), 0, target.X, target.Y, DragDropEffects.Copy, DragDropEffects.Copy)
                                                       Raise(g, "OnDragOver", drop)
                                                       ' Dropping onto the first row puts B at the top and
                                                       ' shifts C and A down one.
                                                       Raise(g, "OnDragDrop", drop)
                                                       Assert.Equal({"B", "C", "A"}, EditorTests.Names(g))
                                                       ' A is now the third row, so editing row 2 renames
                                                       ' A; this session saves without a question.
                                                       EditorTests.EditCell(g, 0, 2, "Ann")
                                                       editor.TSMI_保存.PerformClick()
                                                   End Sub)
                        Assert.Equal({"B", "C", "Ann"}, Names(folder))
                    End Sub, AddressOf WriteFolder)
    End Sub

    <Fact>
    Public Sub ColumnMovedThenReorderSwitchedOff()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        EditorTests.InEditor(main, Sub(editor)
                                                       Dim g = editor.DGV_人物
                                                       editor.TSMI_列の並べ替え.PerformClick()
                                                       ' Pressed and released right of the last column, outside every column.
                                                       Dim outside = g.GetColumnDisplayRectangle(g.ColumnCount - 1, False).Right + 20
                                                       Assert.Equal(-1, g.HitTest(outside, 5).ColumnIndex)
                                                       Raise(g, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, outside, 5, 0))
                                                       Raise(g, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, outside, 5, 0))
                                                       Dim header = g.GetCellDisplayRectangle(3, -1, False).Location + New Size(5, 5)
                                                       Raise(g, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, header.X, header.Y, 0))
                                                       Dim pressed = DateTime.Now
                                                       ' The button stays down on the 血液型 header for 700 ms
                                                       ' while DoEvents pumps messages, so anything the
                                                       ' form does during a held press runs before the drag
                                                       ' is finished.
                                                       Do While (DateTime.Now - pressed).TotalMilliseconds < 700
                                                           Application.DoEvents()
                                                       Loop
                                                       ' The drag's own work. Mono renumbers display positions at once, the lower
                                                       ' index first on a tie, so position 1 lands 血液型 at position 2, before 性別.
                                                       g.Columns(3).DisplayIndex = 1
                                                       Assert.Equal(2, g.Columns(3).DisplayIndex)
                                                       Raise(g, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, header.X, header.Y, 0))
                                                       ' Turning column reorder off makes the display order
                                                       ' real: the Columns collection and each row's values
                                                       ' follow it, with C's row reading O, then 男.
                                                       editor.TSMI_列の並べ替え.PerformClick()
                                                       Assert.Equal({"名前", "作品名", "血液型", "性別"}, g.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
                                                       Assert.Equal({"O", "男"}, {g(2, 0).Value, g(3, 0).Value})
                                                       ' Only the two columns frozen by the seeded ItemData
                                                       ' stay frozen, although 血液型 now sits third.
                                                       Assert.Equal({True, True, False, False}, g.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Frozen))
                                                   End Sub)
                        ' This session has no save click, yet ItemData already lists the items
                        ' after its first line in the new order.
                        Assert.Equal({"名前", "作品名", "血液型", "性別"}, MainFormTests.Lines(folder & "ItemData.txt").Skip(1).Select(Function(l) l.Split(";"c)(0)))
                    End Sub, Sub(folder)
                                 ' 名前 and 作品名 frozen.
                                 WriteFolder(folder)
                                 ' Setting the last field to True on the 名前 and 作品名 lines freezes
                                 ' those two columns.
                                 File.WriteAllText(folder & "ItemData.txt", EditorTests.Items.Replace("IME-Hira;;;False", "IME-Hira;;;True").Replace("W1,W2;;;;False", "W1,W2;;;;True"), Text.Encoding.Default)
                             End Sub)
    End Sub

    <Fact>
    Public Sub OnScreenSortFollowsTheModes()
        RunOnFolder(Sub(folder)
                        EditorTests.InEditor(StartMain(), Sub(editor)
                                                              editor.TSMI_行の並べ替え.PerformClick()
                                                              editor.TSMI_列の並べ替え.PerformClick()
                                                              ' With row and column reorder both on, sort is
                                                              ' disabled. Turning column reorder off alone enables
                                                              ' it again, so row reorder mode does not block
                                                              ' sorting.
                                                              Assert.False(editor.TSMI_画面上でソート.Enabled)
                                                              editor.TSMI_列の並べ替え.PerformClick()
                                                              Assert.True(editor.TSMI_画面上でソート.Enabled)
                                                          End Sub)
                    End Sub, AddressOf WriteFolder)
    End Sub

End Class
