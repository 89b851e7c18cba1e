''' <summary>
''' Holds program-wide state as public module fields (paths, flags, counters, string arrays, control
''' references) that routines such as ReadAct share instead of passing parameters.
''' </summary>
Module M_変数一覧
    ''' <summary>
    ''' The trailing backslash lets DataPath append the folder name directly, giving data\Evvira\
    ''' under the executable's folder.
    ''' </summary>
    Public DefoPath As String = Application.StartupPath & "\"
    Public DataPath As String = DefoPath & "data\Evvira\"      'データフォルダの指定

    Public FLG, EndFG, EditFlg, SortFlg, ActFlg As Boolean        'FLG
    Public FlgBox() As Boolean
    ''' <summary>
    ''' PosS(1) has indices 0 and 1, and every name in a comma list shares the closing As type, so
    ''' StrLen is also a Double.
    ''' </summary>
    Public PosS(1) As Double, PosX, PosY, StrLen, PosY2 As Double     '数字
    Public H, I, J, K, L As Integer, Row, Column, BefRow As Integer      '数字（整数型）
    Public InsertIndex As Integer,KaisiNo As Integer, IntBox() As Integer, RndInt() As Integer '数字（整数型）
    Public Str1, Str2, Str3 As String               '文字
    ''' <summary>
    ''' StrBox stays unallocated until some code ReDims it.
    ''' </summary>
    Public StrBox() As String       '文字（配列）
    Public MyFile, KouHai As String          'ファイル名
    Public TempBox(), TempBox2(), TempBox3(), Overlap() As String       '文字（テンポラリー）
    Public FileData(), ItemData(), BtValue As String	'ファイルデータ
    Public ReadBox(), Jouken(), AtaiBox(), FileData2(), AndOr As String
    Public HistBox(), Haibun, HaibunHist() As String, PuFileData(), NukiFileD(), AddKoumoku() As String       'ファイルデータ
    ''' <summary>
    ''' ReadAct disposes this shared instance after each use.
    ''' </summary>
    Public OpenFD As New OpenFileDialog
    Public Text1 As TextBox
    Public TextB() As TextBox
    Public Bt1 As Button
    Public Lab1 As Label
    Public OP1 As RadioButton
    Public ColType As DataGridViewColumn
    Public Col As DataGridViewComboBoxColumn
    Public DGVText As DataGridViewTextBoxEditingControl
    Public ComCell As DataGridViewComboBoxCell
    Public TextCol As DataGridViewTextBoxColumn
    Public ItemPoint As System.Drawing.Point
    Public Hit As DataGridView.HitTestInfo
    Public Rand As New System.Random
    Public MyBrush As Brush
    Public MyFont As Font
    Public Grp As Graphics

End Module
