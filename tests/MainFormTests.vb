Public Class MainFormTests

    Friend Const People As String = "名前<@>A;作品名<@>W1;性別<@>男" & vbCrLf & "名前<@>B;作品名<@>W2;性別<@>女" & vbCrLf & "名前<@>C;作品名<@>W3;性別<@>男" & vbCrLf

    Friend Shared Sub WritePeople(folder As String)
        File.WriteAllText(folder & "MonData.txt", People, Text.Encoding.Default)
    End Sub

    <Fact>
    Public Sub StartListsPeopleAndCreatesFiles()
        Dim listed As String() = Nothing
        RunOnFolder(Sub(folder) listed = StartMain().List_対象人物一覧.Items.Cast(Of String).ToArray(), AddressOf WritePeople)
        Assert.Equal({"A(W1)", "B(W2)", "C(W3)"}, listed)

        Dim empty = RunOnFolder(Sub(folder) Assert.Equal(0, StartMain().List_対象人物一覧.Items.Count))
        Assert.Equal({"HaibunHistFile.txt", "HistFile.txt", "ItemData.txt", "MonData.txt"}, Directory.GetFiles(empty).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n, StringComparer.Ordinal))
        Assert.Equal("名前;Text;;IME-Hira;;;True", File.ReadAllLines(empty & "ItemData.txt", Text.Encoding.Default)(1))
    End Sub

End Class
