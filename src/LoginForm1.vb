''' <summary>
''' A login dialog that checks the typed user name and password against the 管理员 table through the
''' OleDb connection conn.con. On a match it writes the user and login time into Form1's status bar
''' and shows Form1 modally. The dialog hides first and closes only after Form1 is dismissed.
''' </summary>
Public Class LoginForm1
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        If (Trim(Me.UsernameTextBox.Text) = "") Or (Trim(Me.PasswordTextBox.Text) = "") Then
            MsgBox("请输入用户名或密码！")
            Exit Sub
        End If
        Dim sql As String
        Dim adp As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        Dim adpAdmin As OleDb.OleDbDataAdapter
        Dim dsAdmin As DataSet

        ' Every 管理员 row is loaded only to count the rows; if the table is empty, each login is
        ' rejected before the name is looked up.
        sql = "select * from 管理员"
        adpAdmin = New OleDb.OleDbDataAdapter(sql, conn.con)
        dsAdmin = New DataSet
        adpAdmin.Fill(dsAdmin, "admin")
        If dsAdmin.Tables(0).Rows.Count > 0 Then
            ' OleDb binds "?" parameters by position, so the single AddWithValue below fills this
            ' placeholder.
            sql = "select * from 管理员 where 用户名=?"
            adp = New OleDb.OleDbDataAdapter(sql, conn.con)
            adp.SelectCommand.Parameters.AddWithValue("?", Trim(Me.UsernameTextBox.Text))
            ds = New DataSet
            adp.Fill(ds, "admin")

            If ds.Tables(0).Rows.Count > 0 Then
                ' Only the first returned row is compared, and both sides are trimmed, so " admin
                ' " matches "admin".
                If (ds.Tables(0).Rows(0).Item("用户名").ToString = Trim(Me.UsernameTextBox.Text)) And (ds.Tables(0).Rows(0).Item("密码").ToString = Trim(Me.PasswordTextBox.Text)) Then
                    Me.Hide()
                    Form1.ToolStripStatusLabel1.Text = "管理员：" & Me.UsernameTextBox.Text.Trim
                    Form1.ToolStripStatusLabel1.AutoSize = False
                    ' AutoSize is turned off first; otherwise the fixed Width would not take
                    ' effect.
                    Form1.ToolStripStatusLabel1.Width = 300
                    Form1.ToolStripStatusLabel1.BorderStyle = Border3DStyle.Flat
                    Form1.ToolStripStatusLabel2.Text = "登陆时间：" & Now
                    Form1.ToolStripStatusLabel2.AutoSize = False
                    Form1.ToolStripStatusLabel2.BorderStyle = Border3DStyle.Flat
                    ' ShowDialog blocks until Form1 closes, so Me.Close runs only afterwards.
                    Form1.ShowDialog()
                    Me.Close()
                Else
                    ' Retry and Cancel both just leave the login form open for another attempt.
                    Dim message As MsgBoxResult = MsgBox("用户名或密码错误，请重试？", MsgBoxStyle.RetryCancel, "用户名或密码错误")
                    If message = MsgBoxResult.Cancel Then
                    End If
                End If
            Else
                Dim message As MsgBoxResult = MsgBox("用户名或密码错误，请重试？", MsgBoxStyle.RetryCancel, "用户名或密码错误")
                If message = MsgBoxResult.Cancel Then
                End If
            End If
            ds = Nothing
            adp = Nothing
        Else
            MsgBox("用户名或密码错误，请重试？", MsgBoxStyle.RetryCancel, "用户名或密码错误")
        End If
        dsAdmin = Nothing
        adpAdmin = Nothing

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub LoginForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "星河机房IDC客户信息管理系统---登陆"
    End Sub
End Class
