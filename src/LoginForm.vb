Imports System.Data.OleDb
Imports System.Xml
Imports System.Net
Imports System.IO
Public Class LoginForm
    ''' <summary>
    ''' Shown by the outer Catch in ConnectFunc when any step of the online login fails, whether a
    ''' download, an XML parse or a database call.
    ''' </summary>
    Public check As String = "Please, check your Internet connection!"
    ''' <summary>
    ''' Filled from the user_name, user_cash and user_datepay elements of the login reply; a field
    ''' keeps its earlier value if the reply lacks that element.
    ''' </summary>
    Public fullname, Cash, DatePay As String

    ''' <summary>
    ''' Saves the entered credentials, or Guest, into the single vhod row with id=1. It then
    ''' downloads the login and category XML through the configured proxy or the default one. If the
    ''' login reply has any child under a row element, it rebuilds the local category table and
    ''' opens Form1 modally.
    ''' </summary>
    Sub ConnectFunc()
        Dim doc As New XmlDocument()

        Dim doc2 As New XmlDocument()
        Dim category_name As String
        Dim category_id As Integer

        Dim con As New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;data source=main;Persist Security Info=True;Jet OLEDB:Database Password=<database-password>")
        con.Open()
        ' OleDb binds parameters by position, not by name, so the three AddWithValue calls must
        ' stay in the order @user, @pass, @is used in the SQL; the Value assigned later replaces
        ' the initial one.
        Dim cmd As New OleDbCommand("update vhod set id=1, name=@user, pass=@pass, IsShowUser=@is where id=1", con)
        cmd.Parameters.AddWithValue("@user", SqlDbType.VarChar)
        cmd.Parameters.AddWithValue("@pass", SqlDbType.VarChar)
        cmd.Parameters.AddWithValue("@is", SqlDbType.Int)
        ' When SavePass is unchecked, the row is overwritten with Guest/Guest and IsShowUser 0. On
        ' the next load GetUserPass then fills the boxes with Guest, and LoginForm_Load ticks
        ' GuestCheckBox.
        If SavePass.CheckState = CheckState.Checked Then
            cmd.Parameters("@user").Value = UsernameTextBox.Text
            cmd.Parameters("@pass").Value = PasswordTextBox.Text
            cmd.Parameters("@is").Value = "1"
            cmd.ExecuteNonQuery()
        Else
            cmd.Parameters("@user").Value = "Guest"
            cmd.Parameters("@pass").Value = "Guest"
            cmd.Parameters("@is").Value = "0"
            cmd.ExecuteNonQuery()
        End If

        ' CheckProxy runs before IsUsed, Server and Port are read, so the branch below uses the
        ' settings it has just loaded.
        LoadNewsDlg.CheckProxy()

        Try
            If LoadNewsDlg.IsUsed = 1 Then
                Dim myWebProxy As New Net.WebProxy(LoadNewsDlg.Server, LoadNewsDlg.Port)

                ' EscapeDataString keeps characters such as & or = in the credentials from
                ' splitting the query string; a password "a&b" is sent as "a%26b".
                Dim uri_login As New Uri("http://news-service.example/getlogin.php?user_loginname=" & Uri.EscapeDataString(UsernameTextBox.Text) & "&user_password=" & Uri.EscapeDataString(PasswordTextBox.Text))

                Dim uri_category As New Uri("http://news-service.example/getcategory.php?user_loginname=" & Uri.EscapeDataString(UsernameTextBox.Text))

                webClient.Proxy = myWebProxy
                ' DownloadData reads the whole response into memory. Both replies are downloaded
                ' and loaded before any parsing, so a failure in either jumps to the outer Catch
                ' before the local tables are touched.
                Dim loginStream As New MemoryStream(webClient.DownloadData(uri_login.ToString()))
                doc.Load(loginStream)
                Dim categoryStream As New MemoryStream(webClient.DownloadData(uri_category.ToString()))
                doc2.Load(categoryStream)
            Else
                webClient.Proxy = WebRequest.DefaultWebProxy
                Dim uri_category As New Uri("http://news-service.example/getcategory.php?user_loginname=" & Uri.EscapeDataString(UsernameTextBox.Text))
                Dim uri_login As New Uri("http://news-service.example/getlogin.php?user_loginname=" & Uri.EscapeDataString(UsernameTextBox.Text) & "&user_password=" & Uri.EscapeDataString(PasswordTextBox.Text))

                Dim loginStream As New MemoryStream(webClient.DownloadData(uri_login.ToString()))
                doc.Load(loginStream)
                Dim categoryStream As New MemoryStream(webClient.DownloadData(uri_category.ToString()))
                doc2.Load(categoryStream)
            End If

            ' iCount counts every child node of every row element, not only the three named ones.
            ' Any row with at least one child therefore counts as a successful login, and a reply
            ' with no row children leaves it at 0.
            Dim iCount As Integer = 0
            Dim dataNodeList As XmlNodeList = doc.GetElementsByTagName("row")
            For Each list1 As XmlNode In dataNodeList
                For Each list_n As XmlNode In list1
                    If list_n.Name = "user_name" Then
                        fullname = list_n.InnerText
                    End If
                    If list_n.Name = "user_cash" Then
                        Cash = list_n.InnerText
                    End If
                    If list_n.Name = "user_datepay" Then
                        DatePay = list_n.InnerText
                    End If
                    iCount += 1
                Next

            Next
            If iCount > 0 Then
                MsgBox("Welcome, " & fullname & "!")

                Dim dataNodeList2 As XmlNodeList = doc2.GetElementsByTagName("row")
                ' The category table is emptied only after the login check passes, and it is
                ' refilled from the already loaded doc2.
                Dim cmd1 As New OleDbCommand("delete * from category", con)
                cmd1.ExecuteNonQuery()
                ' category_id and category_name are declared outside this loop, so a row lacking
                ' one of them reuses the value left by the previous row.
                For Each list As XmlNode In dataNodeList2
                    For Each list_n As XmlNode In list
                        If list_n.Name = "category_id" Then
                            category_id = CInt(list_n.InnerText)
                        End If
                        If list_n.Name = "category_name" Then
                            category_name = list_n.InnerText
                        End If

                    Next


                    Dim cmd2 As New OleDbCommand("insert into category(id, name) values (@catid,@catname)", con)
                    cmd2.Parameters.AddWithValue("@catid", SqlDbType.Int)
                    cmd2.Parameters.AddWithValue("@catname", SqlDbType.Int)
                    cmd2.Parameters("@catid").Value = category_id
                    cmd2.Parameters("@catname").Value = category_name

                    ' Each insert is tried on its own, so a row the database rejects is skipped
                    ' and the remaining categories are still inserted.
                    Try
                        cmd2.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                Next
                ' The connection is closed before Form1 is shown, because ShowDialog blocks until
                ' Form1 closes. Finally then calls Close again on a closed connection, which does
                ' nothing.
                con.Close()
                Me.Hide()
                Form1.Refresh()
                Form1.ShowDialog()

            Else
                MsgBox("Incorrect password or username!!!", MsgBoxStyle.Information)
            End If

        Catch
            MsgBox(check)
        Finally
            con.Close()
        End Try

    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ConnectFunc()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the single vhod row with id=1 and copies name and pass into the text boxes. The third
    ''' column, IsShowUser, decides SavePass: "1" checks it and anything else clears it. If the
    ''' query fails, the error is shown and the boxes keep their current text.
    ''' </summary>
    Sub GetUserPass()
        Dim con As New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;data source=main;Persist Security Info=True;Jet OLEDB:Database Password=<database-password>")
        con.Open()
        Dim cmd As New OleDbCommand("select name, pass,IsShowUser from vhod where id=1", con)
        Dim dr As OleDbDataReader
        Try
            dr = cmd.ExecuteReader()
        Catch ex As Exception
            MsgBox(ex.Message)
            con.Close()
            Exit Sub
        End Try
        ' If no row with id=1 exists, the loop body never runs and the boxes are left unchanged.
        Do While dr.Read()
            If dr(2).ToString = "1" Then
                SavePass.CheckState = CheckState.Checked
                UsernameTextBox.Text = dr(0).ToString()
                PasswordTextBox.Text = dr(1).ToString()
            Else
                SavePass.CheckState = CheckState.Unchecked
                UsernameTextBox.Text = dr(0).ToString()
                PasswordTextBox.Text = dr(1).ToString()
            End If
        Loop
        con.Close()
    End Sub


    Private Sub LoginForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' LinkArea(0, 8) spans all of "Register", which is 8 characters long, so the whole label
        ' is clickable.
        LinkLabel1.LinkArea = New LinkArea(0, 8)
        LinkLabel1.Links(0).Visited = False
        LinkLabel1.Text = "Register"
        LinkLabel1.Links(0).LinkData = "http://news-service.example/signup.php"
        GetUserPass()  ' get user and pass from table and write in textbox
        ' A saved non-guest username shrinks the form to height 250. A saved Guest instead ticks
        ' GuestCheckBox, whose CheckedChanged handler sets Guest/Guest and height 320.
        If UsernameTextBox.Text <> "Guest" Then
            Me.Size = New Size(154, 250)
        Else
            GuestCheckBox.CheckState = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Unchecking replaces the boxes with placeholder text and focuses the username box; the
    ''' MouseClick handlers select all text, so one click lets the user type over it.
    ''' </summary>
    Private Sub GuestCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuestCheckBox.CheckedChanged
        If GuestCheckBox.CheckState = CheckState.Checked Then
            UsernameTextBox.Text = "Guest"
            PasswordTextBox.Text = "Guest"
            Me.Size = New Size(154, 320)
        Else
            UsernameTextBox.Text = "<enter your login>"
            UsernameTextBox.Select()
            PasswordTextBox.Text = "PVA"
            Me.Size = New Size(154, 250)
        End If
    End Sub

    ''' <summary>
    ''' Offline mode skips ConnectFunc, so the category table and fullname, Cash and DatePay keep
    ''' whatever they already held.
    ''' </summary>
    Private Sub OfflineButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OfflineButton.Click
        Me.Hide()
        Form1.ShowDialog()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OptionsDlg.ShowDialog()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        LinkLabel1.Links(LinkLabel1.Links.IndexOf(e.Link)).Visited = True
        Dim target As String = CStr(e.Link.LinkData)
        ' Only link data beginning with "http" is passed to Process.Start, which opens it with the
        ' system's default handler; any other value is only shown in a message box.
        If Not (vbNullString = target) And target.StartsWith("http") Then
            Process.Start(target)
        Else
            MessageBox.Show("Item clicked: " & target)
        End If

    End Sub


    ''' <summary>
    ''' Selecting all on click lets a single click replace the placeholder or saved text.
    ''' </summary>
    Private Sub UsernameTextBox_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UsernameTextBox.MouseClick
        UsernameTextBox.SelectAll()
    End Sub

    Private Sub UsernameTextBox_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsernameTextBox.MouseEnter
        ' Switching to FixedSingle on enter and back to Fixed3D on leave gives the box a hover
        ' highlight.
        UsernameTextBox.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub UsernameTextBox_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsernameTextBox.MouseLeave
        UsernameTextBox.BorderStyle = BorderStyle.Fixed3D
    End Sub


    ''' <summary>
    ''' Same select-all-on-click behaviour as the username box.
    ''' </summary>
    Private Sub PasswordTextBox_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PasswordTextBox.MouseClick
        PasswordTextBox.SelectAll()
    End Sub

    Private Sub PasswordTextBox_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordTextBox.MouseEnter
        ' Same hover border swap as the username box.
        PasswordTextBox.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub PasswordTextBox_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordTextBox.MouseLeave
        PasswordTextBox.BorderStyle = BorderStyle.Fixed3D
    End Sub

End Class
