Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Each Run gets a new working folder, and Sql builds main from main.sql there, so no test sees
''' another test's stored data; values gathered inside a job are asserted after Run returns.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub StartShowsGuestOrTheSavedLogin()
        Run(Sub()
                Dim login As Daily.LoginForm = Forms.LoginForm
                login.Show()
                ' A new database shows the guest login with Guest ticked, and unticking Guest
                ' replaces the name with a prompt.
                Assert.Equal({"Guest", "Guest"}, {login.UsernameTextBox.Text, login.PasswordTextBox.Text})
                Assert.True(login.GuestCheckBox.Checked)
                login.GuestCheckBox.Checked = False
                Assert.Equal("<enter your login>", login.UsernameTextBox.Text)
            End Sub)
        Run(Sub()
                ' The saved login row is changed before LoginForm is first used, and the
                ' assertions expect it to be read when the form is shown; with IsShowUser = 1 the
                ' saved name and password appear and SavePass is ticked.
                Sql("update vhod set name = 'anna', pass = 'north7', IsShowUser = 1 where id = 1")
                Dim login As Daily.LoginForm = Forms.LoginForm
                login.Show()
                Assert.Equal({"anna", "north7"}, {login.UsernameTextBox.Text, login.PasswordTextBox.Text})
                Assert.True(login.SavePass.Checked)
                Assert.False(login.GuestCheckBox.Checked)
            End Sub)
    End Sub

    ''' <summary>
    ''' Joins title, date, text, whether a picture is shown and the page label with "|", so one
    ''' string compares a whole page; an empty page gives "There is no news|||False|".
    ''' </summary>
    Private Shared Function Shown(ByVal main As Daily.Form1) As String
        Return String.Join("|", main.TitleLabel.Text, main.DateLabel.Text, main.NewsTextBox.Text, main.PictureBox1.Image IsNot Nothing, main.PageLabel.Text)
    End Function

    <Fact>
    Public Sub OfflineShowsTheStoredNewsPageByPage()
        Dim pages As New List(Of String)
        Dim login As Daily.LoginForm = Nothing
        ' Run hands this handler Form1 once it is open as a modal window after Offline. It records
        ' the pages after start, Next, Next, Prev, Prev; with two items that is pages 1, 2, 2
        ' (Next stops at the last page) and 1 (Prev stops at 1).
        Dim pageThrough = Sub(window As Form)
                              Dim main As Daily.Form1 = window
                              pages.Add(Shown(main))
                              main.NextButton.PerformClick()
                              pages.Add(Shown(main))
                              main.NextButton.PerformClick()
                              pages.Add(Shown(main))
                              main.PrevButton.PerformClick()
                              main.PrevButton.PerformClick()
                              pages.Add(Shown(main))
                          End Sub
        Run(Sub()
                ' Form1 lists the newest item first, so Newer is page 1. Only two.png is written
                ' to pic/, so only the newer page shows a picture and the older page's picture
                ' flag is False.
                Sql("insert into news values (1, 1, 'Older', 'Text one', ?, 'none.png')", #11/3/2026 9:15:00 AM#)
                Sql("insert into news values (2, 2, 'Newer', 'Text two', ?, 'two.png')", #11/14/2026 6:40:00 PM#)
                Call New Drawing.Bitmap(4, 4).Save("pic/two.png")
                login = Forms.LoginForm
                login.Show()
                login.OfflineButton.PerformClick()
            End Sub, pageThrough)
        ' The date part uses ToString in the test's culture, which matches Form1's output because
        ' Run gives the job thread the caller's culture.
        Dim newer As String = "Newer|" & #11/14/2026 6:40:00 PM#.ToString() & "|Text two|True|page 1 of 2"
        Dim older As String = "Older|" & #11/3/2026 9:15:00 AM#.ToString() & "|Text one|False|page 2 of 2"
        Assert.Equal({newer, older, older, newer}, pages)
        Assert.True(login.IsDisposed)

        pages.Clear()
        ' This Run has a new folder with no news, so all four recorded pages are the empty
        ' default, and NextButton keeps page 1 through Max(Min(1, 0), 1).
        Run(Sub()
                Forms.LoginForm.Show()
                Forms.LoginForm.OfflineButton.PerformClick()
            End Sub, pageThrough)
        Assert.Equal(Enumerable.Repeat("There is no news|||False|", 4), pages)
    End Sub

    <Fact>
    Public Sub ConnectWelcomesAUserAndRefusesAWrongPassword()
        Dim opened As New List(Of Form)
        ' Points the proxy at the local news service, logs in as anna with Guest unticked and
        ' SavePass ticked, and presses OK.
        Dim connect = Sub(password As String)
                          UseStandIn()
                          Dim login As Daily.LoginForm = Forms.LoginForm
                          login.Show()
                          login.GuestCheckBox.Checked = False
                          login.UsernameTextBox.Text = "anna"
                          login.PasswordTextBox.Text = password
                          login.SavePass.Checked = True
                          login.OK.PerformClick()
                      End Sub
        ' opened collects each window Run hands to onDialog; a successful login must open exactly
        ' one, the main form.
        Run(Sub() connect("north7"), AddressOf opened.Add)
        Assert.Equal({"Welcome, Anna Smirnova!"}, Messages)
        ' A successful login stores the categories the service returned for this user, and
        ' SavePass stores the name and password with IsShowUser 1.
        Assert.Equal({"1 World", "2 Sport", "3 Science", "4 Business"}, Sql("select id || ' ' || name from category order by id").Select(Function(row) row(0)))
        Assert.Equal({"anna", "north7", 1L}, Sql("select name, pass, IsShowUser from vhod")(0))
        Assert.IsType(Of Daily.Form1)(Assert.Single(opened))

        opened.Clear()
        Run(Sub()
                ' This extra category row shows that a refused login leaves the category table as
                ' it was, and the assertions below expect no main form.
                Sql("insert into category values (9, 'Old')")
                connect("wrong")
            End Sub, AddressOf opened.Add)
        Assert.Equal({"Incorrect password or username!!!"}, Messages)
        Assert.Equal({"9 Old"}, Sql("select id || ' ' || name from category").Select(Function(row) row(0)))
        Assert.Empty(opened)
    End Sub

    <Fact>
    Public Sub ProxyIsShownSavedAndSwitched()
        Run(Sub()
                Dim options As Daily.OptionsDlg = Forms.OptionsDlg
                options.Show()
                ' These values come from main.sql, and the fields stay disabled while the proxy
                ' box is unticked.
                Assert.Equal({"127.000.000.001", "8080"}, {options.Server.Text, options.Port.Text})
                Assert.False(options.CheckBox1.Checked Or options.Server.Enabled Or options.Port.Enabled)
                options.CheckBox1.Checked = True
                Assert.True(options.Server.Enabled And options.Port.Enabled)
                options.Server.Text = "010.001.002.003"
                options.Port.Text = "3128"
                options.OK_Button.PerformClick()
                ' SQLite returns the stored port and flag as Long, so the expected values are
                ' 3128L and 1L.
                Assert.Equal({"010.001.002.003", 3128L, 1L}, Sql("select server, port, isused from proxy")(0))

                ' After OK, Forms.OptionsDlg is expected to give a dialog that shows the saved
                ' values again.
                options = Forms.OptionsDlg
                options.Show()
                Assert.Equal({"010.001.002.003", "3128"}, {options.Server.Text, options.Port.Text})
                Assert.True(options.CheckBox1.Checked)
                options.CheckBox1.Checked = False
                Assert.False(options.Server.Enabled Or options.Port.Enabled)

                options.Cancel_Button.PerformClick()
                ' With the proxy table gone, showing the dialog fails, and the expected result is
                ' that the error reaches a message box; Run collects that message box's text as
                ' the only message.
                Sql("drop table proxy")
                Forms.OptionsDlg.Show()
            End Sub)
        Assert.Contains("no such table: proxy", Assert.Single(Messages))
    End Sub

    <Fact>
    Public Sub WeatherCityIsFoundAndSaved()
        Run(Sub()
                UseStandIn()
                Dim options As Daily.OptionsDlg = Forms.OptionsDlg
                options.Show()
                options.TabControl1.SelectedTab = options.TabPage3
                ' The search is expected to return three city names that contain "LON".
                options.City.Text = "LON"
                options.Button2.PerformClick()
                Assert.Equal({"London", "London, Ontario", "Londonderry"}, options.CityListBox.Items.Cast(Of String))
                ' Without the proxy the search goes the machine's default way, here a loopback port where nothing listens.
                Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", 1)
                ' Unticking the proxy sends the search through the unreachable default proxy set
                ' above, which gives the connection message.
                options.CheckBox1.Checked = False
                options.Button2.PerformClick()
                Assert.Equal({"Please, check your Internet connection!"}, Messages)
                options.CheckBox1.Checked = True
                options.Button2.PerformClick()
                ' With the proxy ticked again the search succeeds, and index 1 selects London,
                ' Ontario, which OK saves with its code and the chosen scale.
                options.CityListBox.SelectedIndex = 1
                options.ScaleComboBox.Text = "Fahrenheit"
                options.OK_Button.PerformClick()
                Dim saved As Object() = {"LOND0002", "London, Ontario", "Fahrenheit"}
                Assert.Equal(saved, Sql("select KodGoroda, Gorod, Scale from drugoe")(0))

                ' When the dialog opens again, it lists only the saved city. Pressing OK without a
                ' new search must leave the saved row unchanged.
                options = Forms.OptionsDlg
                options.Show()
                Assert.Equal({"London, Ontario"}, options.CityListBox.Items.Cast(Of String))
                Assert.Equal("Fahrenheit", options.ScaleComboBox.Text)
                options.OK_Button.PerformClick()
                Assert.Equal(saved, Sql("select KodGoroda, Gorod, Scale from drugoe")(0))
            End Sub)
        ' The whole job produced only the one connection message.
        Assert.Single(Messages)

        ' The dialog is opened again as the same instance, and loads again.
        Dim scales As New List(Of String)
        Run(Sub()
                Forms.OptionsDlg.ShowDialog()
                Forms.OptionsDlg.ShowDialog()
            End Sub, Sub(window As Form) scales.Add(DirectCast(window, Daily.OptionsDlg).ScaleComboBox.Text))
        ' A new folder brings back the default scale, shown on both openings.
        Assert.Equal({"Celsius", "Celsius"}, scales)
    End Sub

    <Fact>
    Public Sub LoadNewsStoresAndShowsTheNewsOfTheDates()
        Dim page As String = Nothing
        ' Run copies this culture to the job thread, so the whole job runs in en-US.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Run(Sub()
                UseStandIn()
                Forms.LoginForm.Show()
                Forms.LoginForm.OfflineButton.PerformClick()
            End Sub,
            Sub(window As Form)
                ' The handler gets Form1 first. Pressing Load there returns only after the dialog
                ' is closed, so the page is recorded after the load.
                If TypeOf window Is Daily.Form1 Then
                    DirectCast(window, Daily.Form1).LoadButton.PerformClick()
                    page = Shown(window)
                    Return
                End If
                Dim dialog As Daily.LoadNewsDlg = window
                ' A date after today is refused: the value stays today and "You can't select this
                ' date" becomes the first message.
                dialog.Date2.Value = Today.AddDays(1)
                Assert.Equal(Today, dialog.Date2.Value)
                ' Each failure is told: the proxy refuses, the proxy is off with no server, pic/ is missing.
                Sql("update proxy set port = 1")
                LoadNews(dialog, #11/1/2026#, #11/20/2026#)
                Sql("update proxy set server = '', isused = 0")
                LoadNews(dialog, #11/1/2026#, #11/20/2026#)
                UseStandIn()
                Directory.Delete("pic")
                LoadNews(dialog, #11/1/2026#, #11/20/2026#)
                Directory.CreateDirectory("pic")
                LoadNews(dialog, #11/1/2026#, #11/20/2026#)
                Assert.Equal("Download complete!!!", dialog.Label1.Text)
                ' A second load of the same dates adds no message, and the assertion on the table
                ' below expects no duplicate rows.
                LoadNews(dialog, #11/1/2026#, #11/20/2026#)
            End Sub)
        Assert.Equal({
            New Object() {101L, 1L, "Harbour reopens after storm", "The old harbour opened again on Tuesday. Ferries run on the summer timetable until March.", #11/3/2026 9:15:00 AM#, "harbour.png"},
            New Object() {102L, 2L, "Home side wins the cup", "A late goal settled the final. The team returns to the city on Sunday.", #11/9/2026 6:40:00 PM#, "stadium.png"},
            New Object() {104L, 1L, "New bridge opens to traffic", "Cars crossed the new bridge for the first time this morning. Trams follow in spring.", #11/18/2026 7:30:00 AM#, "bridge.png"}},
            Sql("select * from news order by id"))
        Dim check As String = "Please, check your Internet connection!"
        Assert.Equal({"You can't select this date", check, check}, Messages.Take(3))
        Assert.Equal(4, Messages.Count)
        ' The download saves each stored item's picture into pic/ under its listed name.
        Assert.Equal({"bridge.png", "harbour.png", "stadium.png"}, Directory.GetFiles("pic").Select(AddressOf Path.GetFileName).OrderBy(Function(name) name))
        Assert.StartsWith("New bridge opens to traffic|", page)
        ' The main form is expected to show the newest loaded item, with its picture, as page 1 of
        ' 3.
        Assert.EndsWith("|True|page 1 of 3", page)
    End Sub

    <Fact>
    Public Sub CleanDbDeletesTheNewsAndTheirPictures()
        Run(Sub()
                UseStandIn()
                ' The saved password contains "&", which splits a query string unless it is
                ' escaped, so this login succeeds only if the name and password reach the service
                ' intact.
                Sql("update vhod set name = 'oleg', pass = 'river&3', IsShowUser = 1 where id = 1")
                Forms.LoginForm.Show()
                Dim dialog As Daily.LoadNewsDlg = Forms.LoadNewsDlg
                dialog.Show()
                LoadNews(dialog, #11/1/2026#, #11/30/2026#)
                ' Loading this wider date range is expected to leave six picture files in pic/.
                Assert.Equal(6, Directory.GetFiles("pic").Length)
                Dim options As Daily.OptionsDlg = Forms.OptionsDlg
                options.Show()
                options.TabControl1.SelectedTab = options.TabPage1
                ' Button1 on TabPage1 is expected to delete every news row and every file in pic/,
                ' and to reset the main form to its empty page.
                options.Button1.PerformClick()
                Assert.Empty(Sql("select * from news"))
                Assert.Empty(Directory.GetFiles("pic"))
                Assert.Equal("There is no news", Forms.Form1.TitleLabel.Text)
                ' With the news table gone, the second clean fails, and the expected result is
                ' that SQLite's error appears as the second message.
                Sql("drop table news")
                options.Button1.PerformClick()
            End Sub)
        Assert.Equal("All data is deleted!!!", Messages(0))
        Assert.Contains("no such table: news", Messages(1))
        Assert.Equal(2, Messages.Count)
    End Sub
End Class
