''' <summary>
''' Drives CSV import and export in the people editor and checks the files they leave behind. Import
''' writes the CSV, then hands InEditor a queue of dialog answers: the file choice first, then
''' whatever the test adds. Decide builds the answers for the duplicate dialog. Each test reuses one
''' folder across several imports, so every assertion sees the rows that earlier imports left. The
''' tests read MonData.txt and ItemData.txt back, and People reduces each person line to its first
''' three values.
''' </summary>
Public Class ImportExportTests

    ''' <summary>Writes a CSV beside the data and imports it in 人物編集, answering the dialogs; then saves.</summary>
    Private Shared Function Import(main As F_メイン, folder As String, csv As String, ParamArray more As Action(Of Form)()) As List(Of String)
        ' Written in the same Encoding.Default that Lines reads with. The folder is joined without
        ' a separator, so it must already end in one.
        File.WriteAllText(folder & "in.csv", csv, Text.Encoding.Default)
        ' Save follows the import so the imported rows reach MonData.txt before the assertions
        ' read it. The messages the session collected are returned for tests that check them.
        Return EditorTests.InEditor(main, Sub(editor)
                                              editor.TSMI_インポート.PerformClick()
                                              editor.TSMI_保存.PerformClick()
                                          End Sub, {ChooseFile(folder & "in.csv")}.Concat(more).ToArray())
    End Function

    ''' <summary>An answer for F_人物追加上書き判断: a choice, for this line or all, and an overwrite target.</summary>
    Private Shared Function Decide(choice As String, Optional all As Boolean = False, Optional target As Integer = -1) As Action(Of Form)
        Return Sub(f)
                   Dim d = DirectCast(f, F_人物追加上書き判断)
                   If choice = "追加" Then d.OP_追加.Checked = True
                   If choice = "上書き" Then d.OP_上書き.Checked = True
                   If choice = "しない" Then d.OP_しない.Checked = True
                   ' target picks a control of Panel_上書き対象 as a RadioButton; the default -1 leaves
                   ' the form's own selection.
                   If target >= 0 Then DirectCast(d.Panel_上書き対象.Controls(target), RadioButton).Checked = True
                   ' Index 1 applies the choice to every remaining duplicate, so no further dialog
                   ' needs an answer; 0 answers this line only.
                   d.Combo_動作.SelectedIndex = If(all, 1, 0)
                   d.Bt_実行.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub ImportKnownHeadersAndAnUnknownOneAddedAsAColumn()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        ' Imported rows also get the empty 血液型 field of the item list the folder
                        ' starts with; Skip(4) passes over the four people already there.
                        Import(main, folder, "名前,作品名,性別" & vbCrLf & "D,W1,女" & vbCrLf & "E,W2,男" & vbCrLf)
                        Assert.Equal({"名前<@>D;作品名<@>W1;性別<@>女;血液型<@>", "名前<@>E;作品名<@>W2;性別<@>男;血液型<@>"}, MainFormTests.Lines(folder & "MonData.txt").Skip(4))
                        Assert.Contains("E(W2)", main.List_対象人物一覧.Items.Cast(Of String))

                        ' 身長 is unknown: Yes agrees to add it, and F_人物項目 then adds it as a column
                        ' with the settings the next assertion checks.
                        Import(main, folder, "名前,作品名,身長" & vbCrLf & "F,W1,170" & vbCrLf,
                               Reply(DialogResult.Yes), Sub(f) DirectCast(f, F_人物項目).Bt_追加.PerformClick())
                        Assert.Equal("身長;Text;;IME-Non;;32767;False", MainFormTests.Lines(folder & "ItemData.txt").Last())
                        ' D was imported before the column existed and now has an empty 身長; F has
                        ' no 性別 in its CSV, so that field is blank.
                        Assert.Equal({"名前<@>D;作品名<@>W1;性別<@>女;血液型<@>;身長<@>", "名前<@>F;作品名<@>W1;性別<@>;血液型<@>;身長<@>170"}, MainFormTests.Lines(folder & "MonData.txt").Skip(4).Where(Function(l) l.StartsWith("名前<@>D") OrElse l.StartsWith("名前<@>F")))

                        ' An unknown header answered Yes, then its column form closed without adding.
                        Import(main, folder, "名前,血液型,趣味" & vbCrLf & "Mia,A,Chess" & vbCrLf,
                               Reply(DialogResult.Yes), Sub(f) f.Close())
                        Assert.DoesNotContain(MainFormTests.Lines(folder & "ItemData.txt"), Function(l) l.StartsWith("趣味;"))
                        Assert.Equal("名前<@>Mia;作品名<@>;性別<@>;血液型<@>A;身長<@>", MainFormTests.Lines(folder & "MonData.txt").Last())

                        ' A header added as a column, then dropped by closing with No: 身長, which begins
                        ' with its name, stays.
                        File.WriteAllText(folder & "in.csv", "名前,身" & vbCrLf & "Zed,1" & vbCrLf, Text.Encoding.Default)
                        ' Unlike Import, this session never clicks save before its final No.
                        EditorTests.InEditor(main, Sub(editor) editor.TSMI_インポート.PerformClick(),
                                             ChooseFile(folder & "in.csv"), Reply(DialogResult.Yes), Sub(f) DirectCast(f, F_人物項目).Bt_追加.PerformClick(), Reply(DialogResult.No))
                        EditorTests.InEditor(main, Sub(editor) Assert.Equal({"名前", "作品名", "性別", "血液型", "身長"}, editor.DGV_人物.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText)))
                    End Sub, AddressOf EditorTests.WriteFolder)
    End Sub

    <Fact>
    Public Sub DuplicatesAddOverwriteStopOrApplyToAll()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        ' Duplicates are found by 名前 alone: A, B and C each open the dialog
                        ' although A and C carry another 作品名, and D does not. A is added as a new
                        ' row, B overwrites the person chosen by control 0 of Panel_上書き対象, and C
                        ' is skipped.
                        Import(main, folder, "名前,作品名,性別" & vbCrLf & "A,W2,女" & vbCrLf & "B,W1,男" & vbCrLf & "C,W2,女" & vbCrLf & "D,W1,男" & vbCrLf,
                               Decide("追加"), Decide("上書き", target:=0), Decide("しない"))
                        ' D follows A as an ordinary new row; both C rows stay, no C/W2 row
                        ' appears, and B keeps its place.
                        Assert.Equal({"A/W1/男", "B/W1/男", "C/W1/男", "C/W1/男", "A/W2/女", "D/W1/男"}, People(folder))

                        ' One answer with all:=True adds both B and A without a second dialog; Z
                        ' is not a duplicate and is added too.
                        Import(main, folder, "名前,作品名,性別" & vbCrLf & "B,W2,女" & vbCrLf & "A,W1,女" & vbCrLf & "Z,W1,男" & vbCrLf,
                               Decide("追加", all:=True))
                        Assert.Equal({"A/W1/男", "B/W1/男", "C/W1/男", "C/W1/男", "A/W2/女", "D/W1/男", "B/W2/女", "A/W1/女", "Z/W1/男"}, People(folder))

                        ' Two imports in one session: stopping for all lines holds for the first only.
                        File.WriteAllText(folder & "in.csv", "名前,作品名,性別" & vbCrLf & "A,W3,男" & vbCrLf & "B,W3,女" & vbCrLf & "Y,W1,女" & vbCrLf, Text.Encoding.Default)
                        File.WriteAllText(folder & "in2.csv", "名前,作品名,性別" & vbCrLf & "Y,W1,女" & vbCrLf, Text.Encoding.Default)
                        ' Both imports run in one session, followed by a single save. Only the
                        ' first import's duplicate gets an answer; the second gets nothing but its
                        ' file.
                        EditorTests.InEditor(main, Sub(editor)
                                                       editor.TSMI_インポート.PerformClick()
                                                       editor.TSMI_インポート.PerformClick()
                                                       editor.TSMI_保存.PerformClick()
                                                   End Sub, ChooseFile(folder & "in.csv"), Decide("しない", all:=True), ChooseFile(folder & "in2.csv"))
                        ' Exactly one row, Y, is added over both imports: the count below is ten,
                        ' one more than before.
                        Assert.Equal("Y/W1/女", People(folder).Last())

                        ' An empty CSV gives one message, answered OK, and the save that follows
                        ' adds nothing.
                        Dim messages = Import(main, folder, "", Reply(DialogResult.OK))
                        Assert.Equal({"読み込みデータがありません"}, messages)
                        Assert.Equal(10, People(folder).Length)
                    End Sub, AddressOf EditorTests.WriteFolder)
    End Sub

    Private Shared Function People(folder As String) As String()
        ' Keeps each line's first three fields, taking the text after each field's <@>:
        ' 名前<@>A;作品名<@>W1;性別<@>男 gives A/W1/男.
        Return MainFormTests.Lines(folder & "MonData.txt").Select(Function(l) String.Join("/", l.Split(";"c).Take(3).Select(Function(f) f.Substring(f.IndexOf("<@>") + 3)))).ToArray()
    End Function

    ''' <summary>Exports from 人物編集 under the name typed into the InputBox.</summary>
    Private Shared Sub Export(main As F_メイン, name As String, ParamArray more As Action(Of Form)())
        EditorTests.InEditor(main, Sub(editor) editor.TSMI_エクスポート.PerformClick(), {TypeInto(name)}.Concat(more).ToArray())
    End Sub

    <Fact>
    Public Sub ExportDropsRowsByValueAndAColumn()
        RunOnFolder(Sub(folder)
                        Dim main = StartMain()
                        ' An empty name in the InputBox ends the export with no file written.
                        Export(main, "")
                        Assert.Empty(Directory.GetFiles(folder, "*.csv"))

                        Export(main, "out", Sub(f)
                                          Dim d = DirectCast(f, F_エクスポート)
                                          ' 作品名 is removed as a column and restored at once, so it
                                          ' must come back in its place. Then rows whose 性別 is 女
                                          ' are removed, and so is the 血液型 column.
                                          d.Combo_項目.SelectedItem = "作品名"
                                          d.Bt_削除2.PerformClick()
                                          d.Bt_戻す.PerformClick()
                                          d.Combo_項目.SelectedItem = "性別"
                                          d.Combo_項目データ.SelectedItem = "女"
                                          d.Bt_削除.PerformClick()
                                          d.Combo_項目.SelectedItem = "血液型"
                                          d.Bt_削除2.PerformClick()
                                          d.Bt_決定.PerformClick()
                                      End Sub, Reply(DialogResult.Yes), Reply(DialogResult.Yes), Reply(DialogResult.Yes), Reply(DialogResult.Yes), Reply(DialogResult.OK))
                        ' Only 男 rows are left, in file order with the duplicate C kept, and 血液型
                        ' is gone from both the header and the rows.
                        Assert.Equal({"名前,作品名,性別", "A,W1,男", "C,W1,男", "C,W1,男"}, MainFormTests.Lines(folder & "out.csv"))
                    End Sub, AddressOf EditorTests.WriteFolder)
    End Sub

End Class
