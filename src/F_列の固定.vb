Public Class F_列の固定

    Private Sub F_列の固定_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' EndFG stays False unless the confirm button runs, so closing the form any other way
        ' leaves it False; I = -1 means no toggle is pending.
        EndFG = False
        I = -1
        Dim i2 As Integer

        CList_項目一覧.Items.Clear()
        For i2 = 0 To UBound(TempBox)
            ' Each TempBox entry is read as "flag;name", so "True;Price" becomes the item Price
            ' shown checked.
            TempBox2 = Split(TempBox(i2), ";")
            CList_項目一覧.Items.Add(TempBox2(1))
            CList_項目一覧.SetItemChecked(i2, CBool(TempBox2(0)))
        Next
    End Sub
    
    Private Sub F_列の固定_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        '色々なのをキーに追加
        If (e.Modifiers And Keys.Control) = Keys.Control Then
            If (e.KeyCode = Keys.R) Then
                Bt_確定.PerformClick
            End If
        End If
    End Sub


    Private Sub CList_項目一覧_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CList_項目一覧.SelectedIndexChanged
        ' When selection reaches the item just toggled in MouseDown, its state is set to FLG
        ' again, so the list's own click handling cannot leave a different check; clearing Str1
        ' makes this happen once.
        If (I = CList_項目一覧.SelectedIndex And Str1 = "Changed") Then
            Str1 = ""
            CList_項目一覧.SetItemChecked(I, FLG)
            Application.DoEvents
        End If
    End Sub


    Private Sub CList_項目一覧_MouseDown(sender As Object, e As MouseEventArgs) Handles CList_項目一覧.MouseDown
        ' Only clicks within 14 pixels of the left edge toggle an item directly.
        If e.X > 14 Then
            Exit Sub
        End If
        
        I = CList_項目一覧.IndexFromPoint(e.Location)
        If I < 0 Then
            Exit Sub
        End If
        FLG = Not(CList_項目一覧.GetItemChecked(I))
        CList_項目一覧.SetItemChecked(I, FLG)
        Str1 = "Changed"
    End Sub

    Private Sub Bt_確定_Click(sender As Object, e As EventArgs) Handles Bt_確定.Click
        Dim I2 As Integer

        For I2 = 0 To UBound(TempBox)
            ' Entries are written back in the same "flag;name" form the load step reads.
            TempBox(I2) = CList_項目一覧.GetItemChecked(I2) & ";" & CList_項目一覧.Items(I2).ToString
        Next
        EndFG = True
        Me.Close()
    End Sub
End Class
