' Stand-in for the news service (news-service.example, portal.example) and the weather city search
' (xoap.weather.com), which can't be had here. It answers the program's requests as an HTTP proxy receives
' them, on the loopback port given on its command line, and computes every answer from data.xml and the
' files in pictures/ beside it. Point the program at it with Options -> Proxy: Use Proxy, 127.000.000.001,
' that port.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Serve takes each request line's target as an absolute URI, skips the headers, and hands the
''' target to Answer. Answer reloads data.xml on each request and reads the query through Value,
''' which gives an empty string for absent keys. From the path it builds XML rows for the login,
''' category and news requests, a city list for the search request, or a picture's bytes; any other
''' path gets 404 with an empty body.
''' </summary>
Public Module NewsService
    Private ReadOnly Folder As String = Path.GetDirectoryName(GetType(NewsService).Assembly.Location)

    Sub Main(ByVal args() As String)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Serve(listener)
    End Sub

    ' Answers one request a connection, one connection at a time, for as long as the process runs.
    Public Sub Serve(ByVal listener As TcpListener)
        Do
            Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim target As String = reader.ReadLine().Split(" "c)(1)
                Do While reader.ReadLine() <> ""
                Loop
                Dim status As String = "200 OK"
                Dim body() As Byte = Answer(New Uri(target), status)
                Dim head() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub

    Private Function Answer(ByVal target As Uri, ByRef status As String) As Byte()
        Dim data As XElement = XElement.Load(Path.Combine(Folder, "data.xml"))
        Dim query As New Dictionary(Of String, String)
        For Each pair As String In target.Query.TrimStart("?"c).Split("&"c)
            Dim parts() As String = pair.Split({"="c}, 2)
            query(parts(0)) = Uri.UnescapeDataString(parts(parts.Length - 1))
        Next
        Dim user As XElement = (From u In data.<user> Where u.@login = Value(query, "user_loginname")).FirstOrDefault()
        Dim signedIn As Boolean = user IsNot Nothing AndAlso user.@password = Value(query, "user_password")
        Dim categories = From c In data.<category> Where user IsNot Nothing AndAlso (user.@guest = "" OrElse c.@guest = "1") Select c.@id
        Dim rows As IEnumerable(Of XElement)
        Select Case target.AbsolutePath
            Case "/getlogin.php"
                rows = From u In {user} Where signedIn
                       Select <row><user_name><%= u.@name %></user_name><user_cash><%= u.@cash %></user_cash><user_datepay><%= u.@datepay %></user_datepay></row>
            Case "/getcategory.php"
                rows = From c In data.<category> Where categories.Contains(c.@id)
                       Select <row><category_id><%= c.@id %></category_id><category_name><%= c.@name %></category_name></row>
            Case "/getnews.php"
                Dim first As Date = Date.Parse(Value(query, "date1"), Globalization.CultureInfo.InvariantCulture)
                Dim last As Date = Date.Parse(Value(query, "date2"), Globalization.CultureInfo.InvariantCulture)
                rows = From n In data.<news>
                       Let day = Date.Parse(n.@date, Globalization.CultureInfo.InvariantCulture).Date
                       Where signedIn AndAlso categories.Contains(n.@category) AndAlso day >= first AndAlso day <= last
                       Select <row><news_id><%= n.@id %></news_id><news_category><%= n.@category %></news_category>
                                  <news_title><%= n.@title %></news_title><spisokimage><%= n.@picture %></spisokimage>
                                  <news_body><%= n.<body>.Value %></news_body><news_extended><%= n.<extended>.Value %></news_extended>
                                  <news_nomdate><%= n.@date %></news_nomdate></row>
            Case "/search/search"
                Dim text As String = Value(query, "where").Trim("'"c)
                Return Encoding.UTF8.GetBytes(<search><%= From c In data.<city> Where c.Value.IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0
                                                         Select <loc id=<%= c.@id %>><%= c.Value %></loc> %></search>.ToString())
            Case Else
                Dim picture As String = Path.Combine(Folder, "pictures", Path.GetFileName(target.AbsolutePath))
                If target.AbsolutePath.StartsWith("/e107_images/newspost_images/") AndAlso File.Exists(picture) Then
                    Return File.ReadAllBytes(picture)
                End If
                status = "404 Not Found"
                Return New Byte() {}
        End Select
        Return Encoding.UTF8.GetBytes(<rows><%= rows %></rows>.ToString())
    End Function

    Private Function Value(ByVal query As Dictionary(Of String, String), ByVal name As String) As String
        Value = ""
        query.TryGetValue(name, Value)
    End Function
End Module
