Imports System.Threading

''' <summary>
''' Runs a test on a UI thread of its own, on a fresh data folder, and answers the dialogs that
''' the program opens meanwhile.
''' </summary>
Friend Module Ui

    ''' <summary>
    ''' Gives M_変数一覧.DataPath a new empty folder, runs body on a new STA thread (which gets its
    ''' own My.Forms instances) and rethrows what it threw. Returns the folder.
    ''' </summary>
    Friend Function RunOnFolder(body As Action(Of String), Optional prepare As Action(Of String) = Nothing) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "evvira-" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(folder)
        If prepare IsNot Nothing Then prepare(folder)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    ResetSharedVariables()
                                    DataPath = folder
                                    body(folder)
                                Catch ex As Exception
                                    failure = ex
                                Finally
                                    For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                        f.Dispose()
                                    Next
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        If Not t.Join(TimeSpan.FromSeconds(90)) Then Throw New TimeoutException("the program hung")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        Return folder
    End Function

    ''' <summary>Puts the shared variables of M_変数一覧 back as a new start of the program has them.</summary>
    Private Sub ResetSharedVariables()
        For Each field In GetType(F_メイン).Assembly.GetType("Evvira.M_変数一覧").GetFields()
            If field.Name <> "DefoPath" AndAlso field.Name <> "Rand" Then
                field.SetValue(Nothing, If(field.FieldType.IsValueType, Activator.CreateInstance(field.FieldType), Nothing))
            End If
        Next
        ReDim PosS(1)
        OpenFD = New OpenFileDialog
    End Sub

    ''' <summary>A prepare step for RunOnFolder: the files an earlier run left in folder, for the next start.</summary>
    Friend Function FilesOf(folder As String) As Action(Of String)
        Return Sub(target) Array.ForEach(Directory.GetFiles(folder), Sub(f) File.Copy(f, target & Path.GetFileName(f)))
    End Function

    ''' <summary>The main form as the program starts it.</summary>
    Friend Function StartMain() As F_メイン
        Dim main = My.MyProject.Forms.F_メイン
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>What the program threw inside a message loop (a modal dialog), if anything.</summary>
    Private thrown As Exception

    Private Sub Record(sender As Object, e As ThreadExceptionEventArgs)
        If thrown Is Nothing Then thrown = e.Exception
    End Sub

    ''' <summary>
    ''' Runs action while a timer hands each form that opens meanwhile (a dialog, a MsgBox or a
    ''' modeless form) to the next of answers, in order; returns the texts of the MsgBoxes seen.
    ''' A window left over, an exception or 20 seconds close every new window and fail the test.
    ''' </summary>
    Friend Function Answering(action As Action, ParamArray answers As Action(Of Form)()) As List(Of String)
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim seen As New HashSet(Of Form)(before)
        Dim queue As New Queue(Of Action(Of Form))(answers)
        Dim messages As New List(Of String)
        Dim problem As Exception = Nothing
        Dim deadline = DateTime.Now.AddSeconds(20)
        Dim closeNew = Sub()
                           For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) Not before.Contains(x)).ToList()
                               f.DialogResult = DialogResult.Cancel
                               If Not f.Modal Then f.Hide()
                           Next
                       End Sub
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   If thrown IsNot Nothing AndAlso problem Is Nothing Then problem = thrown
                                   If problem Is Nothing AndAlso DateTime.Now > deadline Then problem = New TimeoutException("a window stayed open: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Where(Function(x) Not before.Contains(x)).Select(Function(x) x.Name & " " & x.Text)))
                                   If problem IsNot Nothing Then
                                       closeNew()
                                       Return
                                   End If
                                   Try
                                       For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                           If seen.Contains(f) OrElse Not f.Visible Then Continue For
                                           seen.Add(f)
                                           ' A dialog closed is only hidden, and may be shown again.
                                           Dim form = f
                                           AddHandler f.VisibleChanged, Sub() If Not form.Visible Then seen.Remove(form)
                                           Dim text = MessageText(f)
                                           If text IsNot Nothing Then messages.Add(text)
                                           If queue.Count = 0 Then Throw New InvalidOperationException("unanswered window: " & f.Text & " " & text)
                                           ' Posted, so that a dialog the answer opens gets its own ticks.
                                           Dim answer = queue.Dequeue()
                                           f.BeginInvoke(Sub()
                                                             Try
                                                                 answer(f)
                                                             Catch ex As Exception
                                                                 If problem Is Nothing Then problem = ex
                                                             End Try
                                                         End Sub)
                                       Next
                                   Catch ex As Exception
                                       If problem Is Nothing Then problem = ex
                                       closeNew()
                                   End Try
                               End Sub
        thrown = Nothing
        AddHandler Application.ThreadException, AddressOf Record
        timer.Start()
        Try
            action()
            Application.DoEvents()
        Finally
            timer.Stop()
            timer.Dispose()
            RemoveHandler Application.ThreadException, AddressOf Record
        End Try
        If problem Is Nothing Then problem = thrown
        If problem IsNot Nothing Then Throw New Exception(problem.Message & " (messages: " & String.Join(" / ", messages) & ")", problem)
        If queue.Count > 0 Then Throw New InvalidOperationException(queue.Count & " answers left unused; messages: " & String.Join(" / ", messages))
        Return messages
    End Function

    ''' <summary>The text of Mono's MsgBox window, or Nothing for another form.</summary>
    Friend Function MessageText(f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If field Is Nothing Then Return Nothing
        Return CStr(field.GetValue(f))
    End Function

    ''' <summary>Calls a control's protected On… method, as the window system does for an event.</summary>
    Friend Sub Raise(c As Control, name As String, args As EventArgs)
        c.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(c, {args})
    End Sub

    ''' <summary>An answer for Mono's open-file dialog: types the path as a user does and presses Open.</summary>
    Friend Function ChooseFile(path As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.Text = "").Text = path
                   f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
               End Sub
    End Function

    ''' <summary>An answer for an InputBox: types text and presses OK.</summary>
    Friend Function TypeInto(text As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of TextBox).First().Text = text
                   f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
               End Sub
    End Function

    ''' <summary>An answer that closes a MsgBox or a dialog with the given result.</summary>
    Friend Function Reply(result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

End Module
