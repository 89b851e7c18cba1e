''' <summary>
''' A dialog that creates or edits one column definition stored as a semicolon-separated line. The
''' caller sets the shared Str1 to "項目追加", "項目編集" or "Import" before showing it. Load then fills the
''' controls from defaults, from ItemData(InsertIndex) or from TempBox3(0). The kind combo and the
''' rule radio buttons enable or force the related controls. On confirm, the click handler validates
''' the input, rebuilds the line into Str1 with Str2 appended, sets EndFG and closes, so the caller
''' reads the result from Str1.
''' </summary>
Public Class F_人物項目


    Private Sub F_人物項目_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Str1

        ' The mode string also decides the window title and the button caption; import reuses the
        ' add caption.
        If Str1 = "項目追加" Then Bt_追加.Text = "追加"
        If Str1 = "項目編集" Then Bt_追加.Text = "編集"
        If Str1 = "Import" Then
            Me.Text = "インポート中：項目追加"
            Bt_追加.Text = "追加"
        End If


        ' Both start enabled; edit mode may lock them again below.
        Text_項目名.Enabled = True
        Combo_項目種類.Enabled = True


        ' An import adds a column from the same defaults, then names it after the CSV header.
        If Str1 = "項目追加" Or Str1 = "Import" Then
            Text_項目名.Text = ""
            Combo_項目種類.SelectedIndex = 0  'テキストボックスに設定
            Text_データ内容.Text = ""
            Combo_IMEモード.SelectedIndex = 0  'NoControl（指定なし）に設定
            OP_規則なし.Checked = True
            NumUD_桁数.Value = 0

        ElseIf Str1 = "項目編集" Then

            ' Field layout is name;kind;combo list;IME;rule;digits, read by index 0 to 5 below.
            TempBox = Split(ItemData(InsertIndex), ";")

            Text_項目名.Text = TempBox(0)
            Text_項目名.Enabled = True
            Combo_項目種類.Enabled = True

            ' For "作品名" and "性別", neither the name nor the kind can be changed.
            If Text_項目名.Text = "作品名" Then
                Text_項目名.Enabled = False
                Combo_項目種類.Enabled = False
            End If
            If Text_項目名.Text = "性別" Then
                Text_項目名.Enabled = False
                Combo_項目種類.Enabled = False
            End If

            ' Setting the kind fires Combo_項目種類_SelectedIndexChanged, which resets the IME for
            ' Text, so the stored IME is applied after this.
            If TempBox(1) = "Text" Then Combo_項目種類.SelectedIndex = 0
            If TempBox(1) = "Combo" Then Combo_項目種類.SelectedIndex = 1
            If TempBox(1) = "Img" Then
                Combo_項目種類.SelectedIndex = 2
                Combo_項目種類.Enabled = False
            End If

            If TempBox(2) <> "" Then Text_データ内容.Text = TempBox(2)

            ' Checking any rule but 規則なし fires OP_CheckedChanged, which forces IME to Disable, so
            ' the rule is set before the stored IME is read.
            If TempBox(4) = "" Then OP_規則なし.Checked = True
            If TempBox(4) = "Double" Then OP_数字のみ少数あり.Checked = True
            If TempBox(4) = "Int" Then OP_数字のみ少数なし.Checked = True
            If TempBox(4) = "NumAndAlpha" Then OP_英数字.Checked = True
            If TempBox(4) = "NumAndSlash" Then OP_日付.Checked = True

            If TempBox(3) = "IME-Non" Then Combo_IMEモード.SelectedIndex = 0
            If TempBox(3) = "IME-On" Then Combo_IMEモード.SelectedIndex = 1
            If TempBox(3) = "IME-Off" Then Combo_IMEモード.SelectedIndex = 2
            If TempBox(3) = "IME-Dis" Then Combo_IMEモード.SelectedIndex = 3
            If TempBox(3) = "IME-Hira" Then Combo_IMEモード.SelectedIndex = 4
            If TempBox(3) = "IME-Kata" Then Combo_IMEモード.SelectedIndex = 5
            If TempBox(3) = "IME-KataHan" Then Combo_IMEモード.SelectedIndex = 6
            If TempBox(3) = "IME-Alpha" Then Combo_IMEモード.SelectedIndex = 7
            If TempBox(3) = "IME-PlphaFull" Then Combo_IMEモード.SelectedIndex = 8

            ' An empty digits field means no limit and maps to 0, the value the save step treats
            ' as "omit".
            If TempBox(5) = "" Then NumUD_桁数.Value = 0
            If TempBox(5) <> "" Then NumUD_桁数.Value = CInt(TempBox(5))


        End If
        ' The import header name replaces whatever the defaults set and is locked so the column
        ' keeps the CSV name.
        If Str1 = "Import" Then
            Text_項目名.Text = TempBox3(0)
            Text_項目名.Enabled = False

        End If

        'デフォルトボタンの設定
        Me.AcceptButton = Me.Bt_追加

        Text_項目名.Select()
        Text_項目名.SelectAll()

    End Sub

    ''' <summary>
    ''' Ctrl+R confirms the dialog like pressing the button.
    ''' </summary>
    Private Sub F_人物項目_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.Modifiers And Keys.Control) = Keys.Control Then
            If e.KeyCode = Keys.R Then Bt_追加.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Serves both text boxes; the call is late-bound on the sender.
    ''' </summary>
    Private Sub Text_項目名_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_項目名.Enter, Text_データ内容.Enter
        sender.selectall()
    End Sub

    ''' <summary>
    ''' The combo list is editable only for kind 1 (Combo). IME and input rules apply only to kind 0
    ''' (Text); other kinds clear the IME to -1 and disable the rule buttons except 規則なし.
    ''' </summary>
    Private Sub Combo_項目種類_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_項目種類.SelectedIndexChanged


        If Combo_項目種類.SelectedIndex = 1 Then Text_データ内容.Enabled = True
        If Combo_項目種類.SelectedIndex <> 1 Then Text_データ内容.Enabled = False

        If Combo_項目種類.SelectedIndex = 0 Then
            Combo_IMEモード.Enabled = True
            Combo_IMEモード.SelectedIndex = 0 'NoControl（指定なし）に設定

            OP_数字のみ少数あり.Enabled = True
            OP_数字のみ少数なし.Enabled = True
            OP_英数字.Enabled = True
            OP_日付.Enabled = True
            NumUD_桁数.Enabled = True
        Else
            Combo_IMEモード.Enabled = False
            Combo_IMEモード.SelectedIndex = -1 '無効

            OP_数字のみ少数あり.Enabled = False
            OP_数字のみ少数なし.Enabled = False
            OP_英数字.Enabled = False
            OP_日付.Enabled = False
            NumUD_桁数.Enabled = False

        End If


    End Sub

    Private Sub Text_データ内容_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text_データ内容.KeyPress, Text_項目名.KeyPress
        ' ";" separates fields in the stored line, so it is blocked in both half and full width,
        ' in the item name as in the combo list.
        If e.KeyChar = ";" Or e.KeyChar = "；" Then e.Handled = True
    End Sub

    Private Sub OP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OP_数字のみ少数あり.CheckedChanged, OP_数字のみ少数なし.CheckedChanged, OP_英数字.CheckedChanged, OP_日付.CheckedChanged, OP_規則なし.CheckedChanged

        ' CheckedChanged fires on both the button being checked and the one being unchecked; only
        ' a rule being checked sets Disable.
        If sender.name <> "OP_規則なし" And sender.Checked Then Combo_IMEモード.SelectedIndex = 3 'IME-Dis にする


    End Sub

    Private Sub Bt_追加_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bt_追加.Click
        ' A missing name, or a Combo with an empty list, aborts the save and returns focus to the
        ' offending box.
        If Text_項目名.Text = "" Then
            MsgBox("項目名を入力してください", MsgBoxStyle.Exclamation, "【注意】")
            Text_項目名.Select()
            Exit Sub
        End If

        If Combo_項目種類.SelectedIndex = 1 And Text_データ内容.Text = "" Then
            MsgBox("コンボボックスの項目を入力してください", MsgBoxStyle.Exclamation, "【注意】")
            Text_データ内容.Select()
            Exit Sub
        End If

        '同一項目があるかチェックする（編集時はしない）
        If EditFlg = False Then
            ' Edits skip this check, since the edited record already holds its own name.
            For J As Integer = 0 To UBound(ItemData)
                ' A record matches when its first field is the whole name.
                If Split(ItemData(J), ";")(0) = Text_項目名.Text Then
                    MsgBox("同一の項目名がすでに存在します。" & vbCrLf & vbCrLf & "　・追加したい場合　：　項目名を変更" & vbCrLf & "　・編集したい場合　：　画面を戻り「項目の編集」を選択", MsgBoxStyle.Exclamation, "【注意】")
                    Text_項目名.Select()
                    Text_項目名.SelectAll()
                    Exit Sub
                End If
            Next
        End If

        '--------------------
        '情報を文字列にする

        Str1 = Text_項目名.Text & ";"

        ' Example: name 年齢, Text, IME-Dis, Int, 3 digits gives "年齢;Text;;IME-Dis;Int;3;" followed
        ' by Str2.
        If Combo_項目種類.SelectedIndex = 0 Then

            Str1 = Str1 & "Text;;"

            I = Combo_IMEモード.SelectedIndex
            If I = 0 Then Str1 = Str1 & "IME-Non;"
            If I = 1 Then Str1 = Str1 & "IME-On;"
            If I = 2 Then Str1 = Str1 & "IME-Off;"
            If I = 3 Then Str1 = Str1 & "IME-Dis;"
            If I = 4 Then Str1 = Str1 & "IME-Hira;"
            If I = 5 Then Str1 = Str1 & "IME-Kata;"
            If I = 6 Then Str1 = Str1 & "IME-KataHan;"
            If I = 7 Then Str1 = Str1 & "IME-Alpha;"
            If I = 8 Then Str1 = Str1 & "IME-PlphaFull;"

            ' The radio buttons are exclusive, so exactly one rule token or an empty field closes
            ' field 4.
            If OP_規則なし.Checked = True Then Str1 = Str1 & ";"
            If OP_数字のみ少数あり.Checked = True Then Str1 = Str1 & "Double;"
            If OP_数字のみ少数なし.Checked = True Then Str1 = Str1 & "Int;"
            If OP_英数字.Checked = True Then Str1 = Str1 & "NumAndAlpha;"
            If OP_日付.Checked = True Then Str1 = Str1 & "NumAndSlash;"
            ' Digits end the line without a trailing ";", leaving field 5 empty when the value is
            ' 0.
            If NumUD_桁数.Value <> 0 Then Str1 = Str1 & NumUD_桁数.Value

        ElseIf Combo_項目種類.SelectedIndex = 1 Then
            ' A Combo leaves the IME, rule and digit fields empty.
            Str1 = Str1 & "Combo;" & Text_データ内容.Text & ";;;"

        End If

        ' Str2 is appended unchanged after the six fields.
        Str1 = Str1 & ";" & Str2


        '--------------------
        '追加終了

        EndFG = True
        ' EndFG is set before closing so the caller can tell a confirmed close from a cancelled
        ' one.
        Me.Close()

    End Sub
End Class
