''' <summary>
''' Lets the user pick one file through the shared OpenFD dialog, opening in DataPath, and returns
''' the chosen path to callers in StrBox(1).
''' </summary>
Module M_共通
    Public Sub ReadAct()

        With OpenFD
            .InitialDirectory = DataPath    '初期フォルダの設定
            .RestoreDirectory = True    '閉じる前にカレントディレクトリを復元
            .FileName = ""      '初期ファイル名
            .Multiselect = False    '複数選択はTrue

            ' StrBox needs at least two elements; only StrBox(0) = "CSV" sets the CSV title and
            ' filter.
            If StrBox(0) = "CSV" Then
                .Title = "インポートするファイルを選択してください"
                .Filter = "CSVファイル(*.csv)|*.csv"
            End If

            ' On Cancel, StrBox(1) keeps its previous value.
            If .ShowDialog() = DialogResult.OK Then
                'OKボタンがクリックされた時の処理
                On Error Resume Next

                StrBox(1) = .FileName
                If Err.Number <> 0 Then
                    MsgBox("エラーが発生しました" & vbNewLine & vbNewLine & Err.Description, MsgBoxStyle.Exclamation, "エラー報告")
                    On Error GoTo 0
                    Exit Sub
                End If
                On Error GoTo 0
            End If
        End With

        ' The error exit above skips this Dispose.
        OpenFD.Dispose()

    End Sub


End Module
