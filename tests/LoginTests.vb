''' <summary>
''' Tests drive the login window through the program's own message loop, against a data file that
''' MakeData rebuilds where conn looks for it. Dispose deletes that file after each test. RunProgram
''' runs Main with one timer that hands the first form to a test and another that gives up after ten
''' seconds. ClickOk presses 確定 while a polling timer catches the window the click opens, reads it
''' with a callback such as MessageBoxText, and closes it so the click can return.
''' </summary>
Public Class LoginTests
    Implements IDisposable

    Private Shared ReadOnly DataFile As String = Path.Combine(Application.StartupPath, "data.mdb")

    ' The data file that conn opens, made from src/schema.sql, with 管理员 rows given as name, password, name, password, ...
    Private Shared Sub MakeData(ByVal ParamArray namesAndPasswords As String())
        ' File.Delete does nothing when the file is absent, so a first run needs no file.
        File.Delete(DataFile)
        Using db As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DataFile)
            db.Open()
            Dim command = db.CreateCommand()
            command.CommandText = File.ReadAllText("schema.sql")
            command.ExecuteNonQuery()
            command.CommandText = "insert into 管理员 values (@name, @password)"
            ' Pairs are read two at a time, so an odd count fails on the last password's index.
            For i = 0 To namesAndPasswords.Length - 1 Step 2
                ' Cleared so each insert binds only the current pair.
                command.Parameters.Clear()
                command.Parameters.AddWithValue("@name", namesAndPasswords(i))
                command.Parameters.AddWithValue("@password", namesAndPasswords(i + 1))
                command.ExecuteNonQuery()
            Next
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(DataFile)
    End Sub

    ' Starts the program as its Main does, hands its first open form to act once the loop runs, and
    ' returns True when the program ended by itself, False when it was still running after ten seconds.
    Private Shared Function RunProgram(ByVal act As Action(Of Form)) As Boolean
        ' Only the watchdog sets this to False.
        Dim ended = True
        ' The 200 ms delay lets Main create and show its main form before OpenForms(0) is read.
        Dim start As New Timer With {.Interval = 200}
        Dim watchdog As New Timer With {.Interval = 10000}
        AddHandler start.Tick, Sub()
                                   start.Stop()
                                   act(Application.OpenForms(0))
                               End Sub
        AddHandler watchdog.Tick, Sub()
                                      watchdog.Stop()
                                      ended = False
                                      ' Exit ends Main's loop so that the call below returns.
                                      Application.Exit()
                                  End Sub
        start.Start()
        watchdog.Start()
        客户资料管理.My.MyApplication.Main(New String() {})
        ' Stopped so the watchdog cannot exit a later test's loop.
        watchdog.Stop()
        Return ended
    End Function

    ' Clicks 确定 on the login window; the first other window that opens is handed to read, then closed:
    ' a message box with its last button, any other window through its message queue, as a window
    ' manager's close arrives. Returns what read gave, or Nothing when no window opened.
    Private Shared Function ClickOk(ByVal login As LoginForm1, ByVal read As Func(Of Form, String)) As String
        Dim seen As String = Nothing
        Dim watch As New Timer With {.Interval = 100}
        AddHandler watch.Tick, Sub()
                                   ' Skips the login window itself and any hidden form.
                                   Dim opened = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot login AndAlso f.Visible)
                                   If opened Is Nothing Then Exit Sub
                                   watch.Stop()
                                   seen = read(opened)
                                   Dim buttons = opened.Controls.OfType(Of Button)()
                                   ' For a Retry/Cancel box the last button is Cancel, and for a
                                   ' prompt it is OK.
                                   If buttons.Any() Then buttons.Last().PerformClick() Else opened.BeginInvoke(New MethodInvoker(AddressOf opened.Close))
                               End Sub
        watch.Start()
        ' The watch timer can tick only while this click's handler pumps messages, for example in
        ' a modal box, because it is stopped as soon as the click returns.
        login.OK.PerformClick()
        watch.Stop()
        Return seen
    End Function

    ' A message box's caption, its buttons' texts and the strings it holds, its message among them.
    Private Shared Function MessageBoxText(ByVal box As Form) As String
        ' The message text is read from the box's non-public string fields through reflection.
        Dim texts = From field In box.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    Where field.FieldType Is GetType(String) Select CStr(field.GetValue(box))
        ' A prompt with an empty caption gives "|OK|" followed by its field strings, which matches
        ' the first InlineData row.
        Return box.Text & "|" & String.Join(" ", box.Controls.OfType(Of Button)().Select(Function(b) b.Text)) & "|" & String.Join("|", texts)
    End Function

    Private Shared Function ShowLogin(ByVal name As String, ByVal password As String) As LoginForm1
        ' This is the same default instance the program's code uses.
        Dim login = 客户资料管理.My.MyProject.Forms.LoginForm1
        login.Show()
        login.UsernameTextBox.Text = name
        login.PasswordTextBox.Text = password
        Return login
    End Function

    <Fact>
    Public Sub StartOpensTheLoginWindowAsMainForm()
        Dim main As Form = Nothing
        Dim title As String = Nothing, logo As Object = Nothing, icon As Object = Nothing
        Assert.True(RunProgram(Sub(form)
                                   main = form
                                   title = form.Text
                                   logo = CType(form, LoginForm1).LogoPictureBox.Image
                                   icon = form.Icon
                                   form.Close()
                               End Sub))
        Assert.IsType(Of LoginForm1)(main)
        Assert.Equal("星河机房IDC客户信息管理系统---登陆", title)
        Assert.NotNull(logo)
        Assert.NotNull(icon)
    End Sub

    <Fact>
    Public Sub CancelClosesTheLoginWindowAndEndsTheProgram()
        Dim login As LoginForm1 = Nothing
        Assert.True(RunProgram(Sub(form)
                                   login = CType(form, LoginForm1)
                                   login.Cancel.PerformClick()
                               End Sub))
        ' Cancel must close the window and dispose it, not just hide it.
        Assert.True(login.IsDisposed)
    End Sub

    <Theory>
    <InlineData("admin", "   ", "|OK|", "请输入用户名或密码！")>
    <InlineData("admin", "wrong", "用户名或密码错误|Retry Cancel|", "用户名或密码错误，请重试？")>
    <InlineData("nobody", "secret", "用户名或密码错误|Retry Cancel|", "用户名或密码错误，请重试？")>
    Public Sub RefusedLoginShowsItsMessageAndStays(ByVal name As String, ByVal password As String, ByVal captionAndButtons As String, ByVal message As String)
        ' The stored user is admin/secret, so a blank password, a wrong password and an unknown
        ' user are each refused.
        MakeData("admin", "secret")
        Dim login = ShowLogin(name, password)
        Dim seen = ClickOk(login, AddressOf MessageBoxText)
        Assert.Contains(captionAndButtons, seen)
        Assert.Contains(message, seen)
        Assert.True(login.Visible)
        ' No Form1 may open after a refusal.
        Assert.Empty(Application.OpenForms.OfType(Of Form1)())
        ' Closing the window lets the next test get a fresh default instance.
        login.Close()
    End Sub

    <Fact>
    Public Sub RightLoginOpensForm1AndClosingItEndsTheProgram()
        MakeData("admin", "secret", "operator", "pa55")
        Dim seen As String = Nothing
        ' The bound is one second early so that a login time shown without fractions of a second
        ' still falls in range.
        Dim before = Now.AddSeconds(-1)
        Assert.True(RunProgram(Sub(form)
                                   Dim login = CType(form, LoginForm1)
                                   login.UsernameTextBox.Text = "operator"
                                   login.PasswordTextBox.Text = "pa55"
                                   seen = ClickOk(login, Function(opened)
                                                             Dim main = TryCast(opened, Form1)
                                                             If main Is Nothing Then Return opened.Text
                                                             Return login.Visible & "|" & main.ToolStripStatusLabel1.Text & "|" & main.ToolStripStatusLabel2.Text
                                                         End Function)
                               End Sub))
        Dim parts = seen.Split("|"c)
        ' For example, seen is "False|管理员：operator|登陆时间：…". The login window must be hidden while
        ' Form1 shows.
        Assert.Equal({"False", "管理员：operator"}, parts.Take(2))
        Assert.StartsWith("登陆时间：", parts(2))
        ' Substring(5) drops the five-character prefix 登陆时间： before the time is parsed.
        Assert.InRange(CDate(parts(2).Substring(5)), before, Now)
    End Sub
End Class
