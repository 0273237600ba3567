' Stand-in for the IP lookup web service that IP Tracer reads, which can't be had here. It answers
' GET ?ip=ADDRESS on localhost (port from the command line, else the one src/App.config names) with
' a page rendered from the record of ranges.txt whose range holds the address. The page's cells
' fall on the '>' segments that Areaemetro reads; a postal code adds four '>' for areametroposta.
Module Program

    Sub Main(args As String())
        Dim records As String() = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ranges.txt"))
        Dim listener As New HttpListener()
        listener.Prefixes.Add($"http://localhost:{If(args.Length > 0, args(0), "8765")}/")
        listener.Start()
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim body As Byte() = Encoding.UTF8.GetBytes(Page(If(context.Request.QueryString("ip"), ""), records))
            context.Response.ContentType = "text/html; charset=utf-8"
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        Loop
    End Sub

    ' The address as a number, or -1 when it is not four dotted numbers from 0 to 255.
    Function Number(address As String) As Long
        Dim parts As String() = address.Split("."c)
        Dim n As Long = 0, b As Byte
        If parts.Length <> 4 Then Return -1
        For Each part In parts
            If Not Byte.TryParse(part, b) Then Return -1
            n = n * 256 + b
        Next
        Return n
    End Function

    Function Page(address As String, records As String()) As String
        Dim n As Long = Number(address)
        For Each line In records
            Dim r As String() = line.Split("|"c)
            If r.Length = 15 AndAlso Number(r(0)) <= n AndAlso n <= Number(r(1)) Then
                Dim tld As String = r(5).ToLowerInvariant()
                Dim localTime As String = DateTime.UtcNow.Add(TimeSpan.Parse(r(11).Substring(3).TrimStart("+"c))).ToString("HH:mm")
                Dim postal As String = If(r(8) = "", "", $"<td>Postal code:</td><td>{r(8)}</td>")
                Return $"<html><body><h1>IP lookup</h1><table><tr><th colspan=2>{address}</th></tr>" &
                    $"<tr><td>Host name:</td><td>{r(2)}</td></tr><tr><th colspan=2>Location</th></tr>" &
                    $"<tr><td>Continent:</td><td>{r(3)}</td></tr>" &
                    $"<tr><td>Country:</td><td>{r(4)}&nbsp;&nbsp;<img src=""flags/{tld}.png""> ({r(5)})</td></tr>" &
                    $"<tr><td>State /<br>Region:</td><td>{r(6)}</td></tr><tr><td>City:</td><td>{r(7)}</td>{postal}</tr>" &
                    $"<tr><th colspan=2>Network</th></tr><tr><td colspan=2>{r(0)} - {r(1)}</td></tr>" &
                    $"<tr><td>Address number:</td><td>{n}</td></tr><tr><td>ISP:</td><td>{r(9)}</td></tr>" &
                    $"<tr><td>Organization:</td><td>{r(10)}</td></tr><tr><td>Time zone:</td><td>{r(11)}</td></tr>" &
                    $"<tr><td>Local time:</td><td>{localTime}</td></tr><tr><th colspan=2>Country</th></tr>" &
                    $"<tr><td>Country code:</td><td>{r(5)}</td></tr><tr><td>Top-level domain:</td><td>.{tld}</td></tr>" &
                    $"<tr><td>Language:</td><td>{r(12)}</td></tr><tr><td>Currency:</td><td>{r(13)}</td></tr>" &
                    $"<tr><td>IDD:</td><td>{r(14)}</td></tr></table></body></html>"
            End If
        Next
        Return "<html><body><p>No record of this address.</p></body></html>"
    End Function

End Module
