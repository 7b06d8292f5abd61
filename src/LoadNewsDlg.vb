Imports System.Data.OleDb
Imports System.Xml
Imports System.Net
Imports System.ComponentModel
Imports System.IO
Public Class LoadNewsDlg
    ''' <summary>
    ''' Reused across calls to loadNews, so each parse loads the temporary file into the same
    ''' document instance.
    ''' </summary>
    Dim xmldoc As New XmlDocument()
    Public Server As String, Port As Integer, IsUsed As Integer
    Private newsNodes As XmlNodeList
    Private newsNode As XmlNode
    Private mainnews As String, restext As String
    Private cn As OleDbConnection
    Private cmd As OleDbCommand = New OleDbCommand("select id, name from category", cn)
    ''' <summary>
    ''' Per-row values filled from the XML in loadNews; only mainnews and the local body text are
    ''' reset per row, so a row missing an element keeps the previous row's value for it.
    ''' </summary>
    Private id As Integer, title As String, catid As Integer, vremya As Date, imageq As String

    Private svImage As Image
    Private objImage As MemoryStream
    Dim sURL As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Reads the proxy row with id 1 into Server, Port and IsUsed. If the query throws, it shows
    ''' the message and returns with those fields unchanged; if no row matches, they also keep their
    ''' previous values.
    ''' </summary>
    Sub CheckProxy()
        Dim cn As OleDbConnection
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        cn = New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;data source=main;Persist Security Info=True;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER")
        cmd = New OleDbCommand("select id, server,port,isused from proxy where id=1", cn)
        cn.Open()
        Try
            reader = cmd.ExecuteReader()
        Catch ex As Exception
            MsgBox(ex.Message)
            cn.Close()
            Exit Sub
        End Try
        ' If several rows match, the last one read wins.
        While reader.Read
            ' Server and Port are copied in both branches; only IsUsed depends on the fourth
            ' column being 1.
            If reader(3) = 1 Then
                IsUsed = 1
                Server = reader(1).ToString
                ' The port text is converted implicitly to Integer, so a non-numeric value throws
                ' here.
                Port = reader(2).ToString
            Else
                IsUsed = 0
                Server = reader(1).ToString
                Port = reader(2).ToString
            End If

        End While
        reader.Close()
        cn.Close()
    End Sub

    Private Sub LoadNewsDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0
        Label1.Text = "Press 'Load' to download news"
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        loadNews()
    End Sub
    ''' <summary>
    ''' Runs in two phases. The default "download" starts an asynchronous download into ~news.tmp
    ''' and returns. The completion handler then calls back with "no", and any value other than
    ''' "download" parses that file and stores each item.
    ''' </summary>
    Public Sub loadNews(Optional ByVal isdown As Object = "download")
        restext = "Download complete!!!"
        Dim myproxy As WebProxy
        cn = New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;data source=main;Persist Security Info=True;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER")
        Try
            Dim newsUri As Uri
            Dim strLoginname As String
            ' Must run before the WebProxy is built, since it fills Server and Port.
            CheckProxy()
            myproxy = New WebProxy(Server, Port)
            If isdown = "download" Then
                Button1.Enabled = False
                strLoginname = ""
                ' Both dates are sent as yyyy-MM-dd, and the login name and password are escaped
                ' so reserved characters survive in the query string.
                newsUri = New Uri("http://" + "portal.example/getnews.php?date1=" + Format(Date1.Value, "yyyy-MM-dd") + "&date2=" + Format(Date2.Value, "yyyy-MM-dd") + strLoginname + "&user_loginname=" + Uri.EscapeDataString(LoginForm.UsernameTextBox.Text) + "&user_password=" + Uri.EscapeDataString(LoginForm.PasswordTextBox.Text))
                If IsUsed = 1 Then
                    webClient.Proxy = myproxy
                    webClient.DownloadFileAsync(newsUri, "~news.tmp")
                Else
                    webClient.Proxy = WebRequest.DefaultWebProxy
                    webClient.DownloadFileAsync(newsUri, "~news.tmp")
                End If
            End If
        Catch
            MsgBox(LoginForm.check)
            Label1.Text = LoginForm.check
            Button1.Enabled = True
            Exit Sub
        End Try
        If Not isdown = "download" Then
            Try

                xmldoc.Load("~news.tmp")
                ' Each row element is one news item, and its child elements are matched by name.
                newsNodes = xmldoc.GetElementsByTagName("row")
                cn.Open()

                For Each newsNode In newsNodes

                    mainnews = ""
                    Dim subMainnews As String = ""
                    Dim newsDetails As XmlNodeList = newsNode.ChildNodes
                    For Each newsDetail As XmlNode In newsDetails


                        If newsDetail.Name = "news_id" Then id = CInt(newsDetail.InnerText)
                        If newsDetail.Name = "news_category" Then catid = CInt(newsDetail.InnerText)
                        If newsDetail.Name = "news_title" Then title = newsDetail.InnerText
                        If newsDetail.Name = "spisokimage" Then imageq = newsDetail.InnerText
                        If newsDetail.Name = "news_body" Then subMainnews = newsDetail.InnerText
                        If newsDetail.Name = "news_extended" Then mainnews = newsDetail.InnerText
                        If newsDetail.Name = "news_nomdate" Then
                            ' The date is formatted with the sortable "s" pattern and converted
                            ' back to Date, which drops fractional seconds.
                            vremya = Format(CDate(newsDetail.InnerText), "s")
                        End If
                    Next newsDetail
                    ' A new command is built for each row. OleDb binds parameters by position, so
                    ' the Add order below must match the placeholder order in the SQL. The later
                    ' Value assignments look them up by name, so their order does not matter.
                    cmd = New OleDbCommand("insert into news(id, catid,title,mainnews,newsdate, picture) values (@id,@catid,@title,@mainnews, @vremya, @imageq)", cn)
                    cmd.Parameters.AddWithValue("@id", SqlDbType.Int)
                    cmd.Parameters.AddWithValue("@catid", SqlDbType.Int)
                    cmd.Parameters.AddWithValue("@title", SqlDbType.VarChar)
                    cmd.Parameters.AddWithValue("@mainnews", SqlDbType.VarChar)
                    cmd.Parameters.AddWithValue("@vremya", SqlDbType.DateTime)
                    cmd.Parameters.AddWithValue("@imageq", SqlDbType.VarChar)
                    cmd.Parameters("@id").Value = id
                    cmd.Parameters("@catid").Value = catid
                    cmd.Parameters("@title").Value = title
                    ' Stored as news_body followed directly by news_extended.
                    cmd.Parameters("@mainnews").Value = subMainnews & mainnews
                    cmd.Parameters("@imageq").Value = imageq
                    cmd.Parameters("@vremya").Value = vremya

                    ' The picture name is appended to a fixed image folder URL, and Trim strips
                    ' spaces around the whole string.
                    sURL = Trim("http://portal.example/e107_images/newspost_images/" & imageq)

                    If Not sURL.ToLower().StartsWith("http://") Then
                        sURL = "http://" & sURL
                    End If


                    ' The proxy choice from CheckProxy also applies to each image download.
                    If IsUsed = 1 Then
                        WebClient1.Proxy = myproxy
                    Else
                        WebClient1.Proxy = WebRequest.DefaultWebProxy
                    End If


                    Dim myUri As New Uri(sURL)
                    ' Downloaded on the calling thread, one image per row, before the insert runs.
                    objImage = New MemoryStream(WebClient1.DownloadData(myUri))


                    ' A download that is not a readable image throws here and ends the whole loop
                    ' through the outer Catch.
                    svImage = Image.FromStream(objImage)

                    ' GetFullPath resolves segments such as "..", so a name like "../x.png"
                    ' resolves outside pic and is not saved.
                    Dim picFolder As String = Path.GetFullPath("pic/")
                    Dim picPath As String = Path.GetFullPath(picFolder & imageq)
                    If picPath.StartsWith(picFolder, StringComparison.OrdinalIgnoreCase) Then
                        svImage.Save(picPath)
                    End If
                    svImage.Dispose()
                    objImage.Dispose()
                    ' An insert error is discarded and the loop moves on to the next row.
                    Try
                        cmd.ExecuteNonQuery()

                    Catch
                    End Try


                Next
                ' Reached only after every row has been processed; the temporary file is deleted
                ' and Form1 is refreshed.
                cn.Close()
                Label1.Text = restext
                My.Computer.FileSystem.DeleteFile("~news.tmp")
                Form1.ChangePage(1, #3/12/1999#)
            Catch ex As Exception
                cn.Close()
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' On success, re-enters loadNews with "no" to parse the downloaded file. In either case the
    ''' progress bar is hidden and the button re-enabled.
    ''' </summary>
    Private Sub webClient_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles webClient.DownloadFileCompleted
        If e.Error Is Nothing Then loadNews("no") Else MsgBox(LoginForm.check)
        ProgressBar1.Visible = False
        Button1.Enabled = True
    End Sub

    Private Sub webClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles webClient.DownloadProgressChanged
        ProgressBar1.Visible = True
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Handles both CloseUp and ValueChanged. Resetting to Today raises ValueChanged again, which
    ''' then passes the check.
    ''' </summary>
    Private Sub Date2_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles Date2.CloseUp, Date2.ValueChanged
        Dim Dateasked As Date
        Dateasked = Date2.Value
        If Not Dateasked.Date <= Today Then
            MsgBox("You can't select this date", vbInformation)
            Date2.Value = Today
        End If

    End Sub

    Private Sub Date2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Date2.ValueChanged

    End Sub

    ''' <summary>
    ''' Shares ProgressBar1 with the news download handler.
    ''' </summary>
    Private Sub WebClient1_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles WebClient1.DownloadProgressChanged
        ProgressBar1.Visible = True
        ProgressBar1.Value = e.ProgressPercentage
    End Sub
End Class
