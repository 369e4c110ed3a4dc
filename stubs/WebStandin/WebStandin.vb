' Stand-in for the web sites the program reads (weather, gas prices, word definitions,
' first names, name statistics and the update server), reached as an HTTP proxy: start it,
' then run the program with http_proxy=http://127.0.0.1:PORT so its own addresses arrive here.
' Each page is built from the tab-separated files in data\ for the query it was asked.
' Usage: WebStandin.exe [port]   (default 8089, listens on 127.0.0.1 only)
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module WebStandin

    Sub Main(ByVal args() As String)
        Dim port As Integer = 8089
        If args.Length > 0 Then port = CInt(args(0))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("Web stand-in listening on 127.0.0.1:" & port)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(AddressOf Serve)
            t.IsBackground = True
            t.Start(client)
        Loop
    End Sub

    Private Sub Serve(ByVal state As Object)
        Dim client As TcpClient = CType(state, TcpClient)
        Try
            Dim stream As NetworkStream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.ASCII)
            Dim requestLine As String = reader.ReadLine()
            If requestLine Is Nothing Then Exit Sub
            Dim host As String = ""
            Dim line As String = reader.ReadLine()
            Do While line IsNot Nothing AndAlso line <> ""
                If line.ToLowerInvariant().StartsWith("host:") Then host = line.Substring(5).Trim()
                line = reader.ReadLine()
            Loop
            Dim parts() As String = requestLine.Split(" "c)
            Dim target As String = If(parts.Length > 1, parts(1), "/")
            If target.StartsWith("/") Then target = "http://" & host & target
            Console.WriteLine(requestLine)

            Dim status As String = "200 OK"
            Dim contentType As String = "text/html; charset=utf-8"
            Dim body() As Byte = Answer(New Uri(target), contentType)
            If body Is Nothing Then
                status = "404 Not Found"
                body = Encoding.UTF8.GetBytes("<html><body>Not Found</body></html>")
            End If
            ' No Content-Length: the body ends when the connection closes. Mono holds a response with
            ' a length on its connection until it is disposed, so a reader the program left open
            ' would make its later requests through the proxy wait for a free connection.
            Dim head As String = "HTTP/1.0 " & status & vbCrLf & "Content-Type: " & contentType & vbCrLf & _
                "Connection: close" & vbCrLf & vbCrLf
            Dim headBytes() As Byte = Encoding.ASCII.GetBytes(head)
            stream.Write(headBytes, 0, headBytes.Length)
            stream.Write(body, 0, body.Length)
            stream.Flush()
        Catch ex As Exception
            Console.WriteLine("Request failed: " & ex.Message)
        Finally
            client.Close()
        End Try
    End Sub

    ' Picks the site by host and path; Nothing means 404.
    Private Function Answer(ByVal url As Uri, ByRef contentType As String) As Byte()
        Dim host As String = url.Host.ToLowerInvariant()
        Dim path As String = url.AbsolutePath.ToLowerInvariant()
        Dim page As String = Nothing
        If host = "www.weather.com" AndAlso path.StartsWith("/weather/local/") Then
            page = WeatherPage(Clean(url.AbsolutePath.Substring("/weather/local/".Length)))
        ElseIf host = "autos.msn.com" AndAlso path = "/everyday/gasstations.aspx" Then
            page = GasPage(QueryValue(url, "zip"))
        ElseIf host = "www.wordsmyth.net" AndAlso path = "/live/home.php" Then
            page = WordPage(QueryValue(url, "matchent"))
        ElseIf host = "123-baby-names.com" AndAlso path = "/search.php" Then
            page = NamePage(QueryValue(url, "p"))
        ElseIf host = "namestatistics.com" AndAlso path = "/search.php" Then
            page = NameStatsPage(QueryValue(url, "name"))
        ElseIf host = "updates.example" AndAlso path = "/" Then
            contentType = "text/plain"
            page = "<currentversion>" & File.ReadAllText(DataFile("version.txt")).Trim() & "</currentversion>"
        ElseIf host = "updates.example" AndAlso path = "/audioblast2.exe" Then
            contentType = "application/octet-stream"
            Return File.ReadAllBytes(DataFile("update.bin"))
        End If
        If page Is Nothing Then Return Nothing
        Return Encoding.UTF8.GetBytes(page)
    End Function

    Private Function DataFile(ByVal name As String) As String
        Return Path.Combine(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"), name)
    End Function

    ' URL-decodes a value and drops the stray quote the program appends to some addresses.
    Private Function Clean(ByVal value As String) As String
        Return Uri.UnescapeDataString(value.Replace("+", " ")).Replace("""", "").Trim()
    End Function

    Private Function QueryValue(ByVal url As Uri, ByVal key As String) As String
        For Each pair As String In url.Query.TrimStart("?"c).Split("&"c)
            Dim kv() As String = pair.Split(New Char() {"="c}, 2)
            If kv.Length = 2 AndAlso Clean(kv(0)).ToLowerInvariant() = key Then Return Clean(kv(1))
        Next
        Return ""
    End Function

    ' The row of a data file whose first column matches the key, ignoring case; Nothing if none.
    Private Function FindRow(ByVal fileName As String, ByVal key As String) As String()
        For Each line As String In File.ReadAllLines(DataFile(fileName))
            Dim cols() As String = line.Split(vbTab.ToCharArray())
            If key <> "" AndAlso String.Equals(cols(0), key, StringComparison.OrdinalIgnoreCase) Then Return cols
        Next
        Return Nothing
    End Function

    Private Function NotFound(ByVal what As String) As String
        Return "<html><body><p>No " & what & " found for that search.</p></body></html>"
    End Function

    ' zip, place, temperature, condition, humidity
    Private Function WeatherPage(ByVal zip As String) As String
        Dim row() As String = FindRow("weather.txt", zip)
        If row Is Nothing Then Return NotFound("local weather")
        Return "<html><body><table><tr><td><B>Right Now for</B><BR>" & row(1) & "<BR>" & vbLf & _
            "<IMG SRC=""/icons/now.gif"" WIDTH=52 HEIGHT=52 BORDER=0 ALT=><BR><B CLASS=obsTextA>" & row(3) & "</B></td>" & vbLf & _
            "<td><B CLASS=obsTempTextA>" & row(2) & "&deg;F</B></td></tr>" & vbLf & _
            "<tr><td>Humidity:</td><td class=""obsTextA"">" & row(4) & "%</td></tr></table></body></html>"
    End Function

    ' zip, city, station, date, unleaded price. The price carries its tenth of a cent (9), and
    ' the city caption ends in the zip, as on the real page.
    Private Function GasPage(ByVal zip As String) As String
        Dim row() As String = FindRow("gas.txt", zip)
        If row Is Nothing Then Return NotFound("gas stations")
        Return "<html><body><table><tr><td><span class=""text-subheadBold"">" & row(2) & "</span></td>" & vbLf & _
            "<td><span class=""text-subheadBold"">" & row(4) & "9</span></td>" & vbLf & _
            "<td><span class=""text-captionPlain"">" & row(3) & "</span></td>" & vbLf & _
            "<td><span class=""text-captionPlain"">" & row(1) & " " & row(0) & "</span></td></tr></table></body></html>"
    End Function

    ' word, then its numbered definitions
    Private Function WordPage(ByVal word As String) As String
        Dim row() As String = FindRow("words.txt", word)
        If row Is Nothing Then Return NotFound("entries")
        Dim page As New StringBuilder("<html><body><h1>" & row(0) & "</h1><table>" & vbLf)
        For i As Integer = 1 To row.Length - 1
            page.Append("<tr><td><SPAN style='font-weight: bold;'>" & i & ".</SPAN></td>")
            page.Append("<td><span class=""fieldValue"" STYLE=""font-weight: normal;"">" & row(i) & "</span></td></tr>" & vbLf)
        Next
        Return page.ToString() & "</table></body></html>"
    End Function

    ' first name, gender (Male/Female/Both), origin, meaning
    Private Function NamePage(ByVal name As String) As String
        Dim row() As String = FindRow("names.txt", name)
        If row Is Nothing Then Return NotFound("names")
        Dim male As String = "<img src=""images/male.gif"">"
        Dim female As String = "<img src=""images/female.gif"">"
        Dim gender As String = ""
        Select Case row(1).ToLowerInvariant()
            Case "male" : gender = male
            Case "female" : gender = female
            Case "both" : gender = male & female
        End Select
        Dim origin As String = If(row(2) = "", "&nbsp;", row(2))
        Return "<html><body><table><tr><td>" & row(0) & "</td>" & vbLf & _
            "<td style=""padding-left:15px;"" width=""62"">" & vbLf & vbTab & gender & vbLf & "</td>" & vbLf & _
            "<td width=""224"" style=""padding-left:0px;"">" & vbLf & vbTab & origin & vbLf & "</td>" & vbLf & _
            "<td style=""padding-left:0px;"" width=""180"">" & vbLf & vbTab & row(3) & vbLf & "</td></tr></table></body></html>"
    End Function

    ' name, male rank, male count, female rank, female count; a rank that is not a number
    ' (such as "rare") gives the "is a very ..." sentence.
    Private Function NameStatsPage(ByVal name As String) As String
        Dim row() As String = FindRow("namestats.txt", name)
        If row Is Nothing Then Return NotFound("statistics")
        Return "<html><body><p><b>" & Sentence(row(0), row(1), row(2), "male", "us men") & "</b>!</p>" & vbLf & _
            "<p>" & Sentence(row(0), row(3), row(4), "female", "us females") & "!</p></body></html>"
    End Function

    Private Function Sentence(ByVal name As String, ByVal rank As String, ByVal count As String, ByVal sex As String, ByVal people As String) As String
        If Not IsNumeric(rank) Then Return name & " is a very " & rank & " " & sex & " name"
        Return name & " is the #" & rank & " most common " & sex & " name in the US, with around " & count & " " & people
    End Function

End Module
