Imports System.Data.OleDb
Imports System.IO
Public Class Form1
    ''' <summary>
    ''' The page shown (counted from 1), the earliest news date and the number of matching news
    ''' items from the last query, kept so that the Prev and Next buttons can call ChangePage again
    ''' with the same date.
    ''' </summary>
    Private page As Integer, day As Date, pages As Integer

    ' Shows page 'page' (one news item a page, newest first) of the news dated on or after 'day'.
    Public Sub ChangePage(ByVal page As Integer, ByVal day As Date)
        Me.page = page
        Me.day = day
        ' Every call counts the matching rows again, one for each row the reader returns, so after
        ' the loop pages holds the total used by the page label and by NextButton_Click.
        pages = 0
        ' These defaults remain whenever no row's position equals page, for example when page is 0
        ' or no news is stored.
        TitleLabel.Text = "There is no news"
        DateLabel.Text = ""
        NewsTextBox.Text = ""
        PageLabel.Text = ""
        PictureBox1.Image = Nothing
        Dim cn As New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;data source=main;Persist Security Info=True;Jet OLEDB:Database Password=<database-password>")
        Dim cmd As New OleDbCommand("select title, newsdate, mainnews, picture from news where newsdate >= @day order by newsdate desc", cn)
        cmd.Parameters.AddWithValue("@day", day)
        cn.Open()
        Dim reader As OleDbDataReader = cmd.ExecuteReader()
        While reader.Read()
            pages += 1
            ' Only the row at the 1-based position page fills the controls; the other rows are
            ' only counted, so the whole result is read on every page change.
            If pages = page Then
                TitleLabel.Text = reader(0).ToString
                DateLabel.Text = reader(1).ToString
                NewsTextBox.Text = reader(2).ToString
                ' The picture is read into memory, so that Clean DB can delete its file.
                Dim picPath As String = Path.GetFullPath("pic/" & reader(3).ToString)
                ' A news item whose picture file is missing shows no picture.
                If File.Exists(picPath) Then
                    PictureBox1.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(picPath)))
                End If
            End If
        End While
        reader.Close()
        cn.Close()
        ' With page outside 1 to pages the label stays empty; for example, with no news, pages is
        ' 0 and the label stays empty even on page 1.
        If page >= 1 And page <= pages Then
            PageLabel.Text = "page " & page & " of " & pages
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form opens on page 1 of all news dated on or after a fixed early date.
        ChangePage(1, #3/12/1999#)
    End Sub

    Private Sub PrevButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrevButton.Click
        ' Prev never goes below page 1: from page 1, Max(0, 1) gives 1 again.
        ChangePage(Math.Max(page - 1, 1), day)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        ' Min keeps Next on the last page: on page 2 of 2, Min(3, 2) gives 2. Max handles an empty
        ' result: with pages 0, Min(1, 0) gives 0 and Max raises it to 1.
        ChangePage(Math.Max(Math.Min(page + 1, pages), 1), day)
    End Sub

    Private Sub LoadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadButton.Click
        LoadNewsDlg.ShowDialog()
    End Sub

    Private Sub OptionsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsButton.Click
        OptionsDlg.ShowDialog()
    End Sub

    ' LoginForm is only hidden behind this window: closing it ends the program.
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
    End Sub
End Class
