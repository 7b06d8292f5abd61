' A settings dialog that loads proxy and location settings from a local Jet database when it
' opens. It lets the user search an online location service for the text in City, going through
' the configured proxy when CheckBox1 is ticked. On OK it writes the proxy row back, and also the
' location row if an entry was picked. CityListBox and AllCodes share indexes and are filled
' either by Load from the database or by FindCity from the downloaded XML. Selecting an entry
' copies its code and name into nCity and CityName, which OK then saves.
Imports System.IO
Imports System.Net
Imports System.Xml

Public Class OptionsDlg
    ''' <summary>
    ''' Shared by every FindCity call; each Load replaces the previous document's content.
    ''' </summary>
    Private xmldoc As New XmlDocument
    ''' <summary>
    ''' Stays Nothing until a list entry is selected, and OK relies on that to leave the location
    ''' row untouched.
    ''' </summary>
    Dim nCity As String
    Dim CityName As String
    ''' <summary>
    ''' Holds location codes in step with CityListBox: list item i has its code in AllCodes(i).
    ''' There are 101 slots (0 to 100).
    ''' </summary>
    Dim AllCodes(100) As String
    ''' <summary>
    ''' Uses one connection for both updates. The proxy row is always rewritten, but the location
    ''' row is rewritten only when a city has been selected since the dialog opened.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim strConnection As String = "provider=Microsoft.Jet.OLEDB.4.0;data source=main;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        Dim cn As New OleDb.OleDbConnection(strConnection)
        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand("update proxy set id=1, server=@server,port=@port, isused=@isused where id=1", cn)
        ' OleDb binds parameters by position, so they must be added in the order their
        ' placeholders appear in the SQL text. The values given here are overwritten by the Value
        ' assignments below.
        cmd.Parameters.AddWithValue("@server", SqlDbType.VarChar)
        cmd.Parameters.AddWithValue("@port", SqlDbType.Int)
        cmd.Parameters.AddWithValue("@isused", SqlDbType.Int)
        cmd.Parameters("@server").Value = Server.Text
        cmd.Parameters("@port").Value = Port.Text
        ' The box state is stored as 1 or 0, and Load reads it back to decide whether Server and
        ' Port start enabled.
        If CheckBox1.Checked = True Then
            cmd.Parameters("@isused").Value = 1
        Else
            cmd.Parameters("@isused").Value = 0
        End If
        cn.Open()
        cmd.ExecuteNonQuery()
        If nCity <> "" Then
            cmd = New OleDb.OleDbCommand("update drugoe set id=1, KodGoroda=@KodGoroda, Gorod=@Gorod, Scale=@Scale where id=1", cn)
            cmd.Parameters.AddWithValue("@KodGoroda", SqlDbType.VarChar)
            cmd.Parameters.AddWithValue("@Gorod", SqlDbType.VarChar)
            cmd.Parameters.AddWithValue("@Scale", SqlDbType.VarChar)
            cmd.Parameters("@KodGoroda").Value = nCity
            cmd.Parameters("@Gorod").Value = CityName

            ' Only the exact text "Celsius" is kept. Anything else, including an empty combo box,
            ' is saved as "Fahrenheit".
            If ScaleComboBox.Text = "Celsius" Then
                cmd.Parameters("@Scale").Value = "Celsius"
            Else
                cmd.Parameters("@Scale").Value = "Fahrenheit"
            End If
            cmd.ExecuteNonQuery()
        End If
        cn.Close()
        ' Lets the code that called ShowDialog tell an OK close from a cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub


    ''' <summary>
    ''' Opens one connection, reads the proxy row and then the location row, and closes it. A failed
    ''' query shows its message and leaves the remaining controls unfilled.
    ''' </summary>
    Private Sub OptionsDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CityListBox.Items.Clear()
        Dim strConnection As String = "provider=Microsoft.Jet.OLEDB.4.0;data source=main;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        Dim cn As New OleDb.OleDbConnection(strConnection)
        Dim cmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        cmd = New OleDb.OleDbCommand("select id, server,port,isused from proxy where id=1", cn)
        cn.Open()
        Try
            reader = cmd.ExecuteReader()
        Catch exp As Exception
            MsgBox(exp.Message)
            cn.Close()
            Exit Sub
        End Try

        While (reader.Read())
            If reader(3) = 1 Then
                CheckBox1.Checked = True
                Server.Text = reader(1).ToString
                Port.Text = reader(2).ToString
            Else
                CheckBox1.Checked = False
                ' Setting Checked to False may not raise CheckedChanged if the box was already
                ' unchecked, so the fields are disabled here directly.
                Server.Enabled = False
                Server.Text = reader(1).ToString
                Port.Enabled = False
                Port.Text = reader(2).ToString
            End If
        End While
        reader.Close()
        cmd = New OleDb.OleDbCommand("select id, KodGoroda,Gorod,Scale from drugoe where id=1", cn)
        Try
            reader = cmd.ExecuteReader()
        Catch exp As Exception
            MsgBox(exp.Message)
            cn.Close()
            Exit Sub
        End Try
        ' Puts each stored code at the same index as its list item, so selecting entry 0 picks
        ' AllCodes(0).
        Dim IndexOfCity As Integer = 0
        While (reader.Read())
            CityListBox.Items.Add(reader(2).ToString)
            ScaleComboBox.Text = reader(3).ToString
            AllCodes(IndexOfCity) = reader(1).ToString
            IndexOfCity = IndexOfCity + 1
        End While

        cn.Close()
        ' The scale stays locked until a city is selected in the list.
        ScaleComboBox.Enabled = False
    End Sub


    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            Server.Enabled = True
            Port.Enabled = True
        Else
            Server.Enabled = False
            Port.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reads every news row first so the picture file named in column 5 can be deleted from the pic
    ''' folder. Only after that are the rows removed, because once they are gone the file names can
    ''' no longer be read.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim strConnection As String = "provider=Microsoft.Jet.OLEDB.4.0;data source=main;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        Dim cn As New OleDb.OleDbConnection(strConnection)
        Dim cmd As OleDb.OleDbCommand
        Dim cmd2 As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        cmd = New OleDb.OleDbCommand("delete * from news", cn)
        cmd2 = New OleDb.OleDbCommand("select * from news", cn)
        cn.Open()
        Try
            reader = cmd2.ExecuteReader()
        Catch exp As Exception
            MsgBox(exp.Message)
            cn.Close()
            Exit Sub
        End Try

        While (reader.Read())
            Try
                ' The empty Catch skips files that are missing or can't be deleted, so the loop
                ' still reaches the remaining rows.
                My.Computer.FileSystem.DeleteFile(System.IO.Path.GetFullPath("pic/" + reader(5).ToString))
            Catch exp As Exception

            End Try
        End While
        cmd.ExecuteNonQuery()
        cn.Close()
        Form1.ChangePage(1, #3/12/1999#)
        MsgBox("All data is deleted!!!")
    End Sub

    ''' <summary>
    ''' Downloads search results for City.Text and loads them into xmldoc. Each child of every
    ''' "search" element becomes a list entry, and its id attribute is stored in AllCodes at the
    ''' matching index.
    ''' </summary>
    Public Sub FindCity()
        Dim xNode As XmlNode
        Dim xNodeList As XmlNodeList
        Try
            CityListBox.Items.Clear()
            If CheckBox1.CheckState = CheckState.Checked Then
                ' CInt throws on a non-numeric port, and the outer Catch then handles it like any
                ' other failure.
                Dim proxy As New WebProxy(Server.Text, CInt(Port.Text))
                Dim uri As New Uri("http://xoap.weather.com/search/search?where='" & City.Text & "'")
                Me.webClient.Proxy = proxy
                Dim mem As MemoryStream
                mem = New MemoryStream(webClient.DownloadData(uri.ToString))
                xmldoc.Load(mem)
            Else
                Dim uri As New Uri("http://xoap.weather.com/search/search?where='" & City.Text & "'")
                ' Resets any proxy set by an earlier checked search, so unchecked searches use the
                ' system default.
                Me.webClient.Proxy = WebRequest.DefaultWebProxy
                Dim mem As MemoryStream
                mem = New MemoryStream(webClient.DownloadData(uri.ToString))
                xmldoc.Load(mem)
            End If
            xNodeList = xmldoc.GetElementsByTagName("search")
            For Each xNode In xNodeList
                Dim indexforcode As Integer = 0
                For Each cityNode As XmlNode In xNode
                    Dim attrCol As XmlAttributeCollection = cityNode.Attributes
                    Dim attr As XmlAttribute
                    attr = attrCol.ItemOf("id")
                    CityListBox.Items.Add(cityNode.InnerText)
                    AllCodes(indexforcode) = attr.Value
                    indexforcode = indexforcode + 1
                Next
            Next
        Catch
            ' Network, XML, port or missing-attribute failures all end here with the same message.
            MsgBox(LoginForm.check)
        End Try
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FindCity()
    End Sub

    Private Sub CityListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CityListBox.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected, for example after FindCity clears the
        ' list; exiting avoids reading AllCodes(-1).
        If CityListBox.SelectedIndex < 0 Then
            Exit Sub
        End If
        nCity = AllCodes(CityListBox.SelectedIndex).ToString
        CityName = CityListBox.Text
        ScaleComboBox.Enabled = True
    End Sub

    Private Sub City_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles City.KeyDown
        ' Pressing Enter in the city box runs the same search as Button2.
        If e.KeyCode = Keys.Return Then
            FindCity()
        End If
    End Sub
End Class
