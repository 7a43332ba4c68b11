' Stand-in for the map tile server that Form1 reads; it is not the real server and renders no map.
' GET /{z}/{x}/{y}.jpg answers a plain 256×256 JPEG tile drawn from the request (a border, the text
' "z/x/y", a colour from x and y), GET /obce.xml answers the obce.xml beside this program, and
' anything else 404. It listens on 127.0.0.1, on the port of its first argument (default 80).
Public Module TileServer

    Sub Main(args As String())
        Dim port = If(args.Length > 0, CInt(args(0)), 80)
        Start(port)
        Console.WriteLine("Tile server stand-in on http://127.0.0.1:{0}/", port)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Function Start(port As Integer) As HttpListener
        Dim listener As New HttpListener()
        listener.Prefixes.Add(String.Format("http://127.0.0.1:{0}/", port))
        listener.Start()
        Dim vlakno As New Threading.Thread(Sub() Serve(listener)) With {.IsBackground = True}
        vlakno.Start()
        Return listener
    End Function

    Private Sub Serve(listener As HttpListener)
        While listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            Try
                Answer(context)
            Catch ex As Exception
                ' The client went away, or the answer failed; serve the next request.
                context.Response.Abort()
            End Try
        End While
    End Sub

    Private Sub Answer(context As HttpListenerContext)
        Dim cesta = context.Request.Url.AbsolutePath
        Dim dlazdice = Text.RegularExpressions.Regex.Match(cesta, "^/(-?\d+)/(-?\d+)/(-?\d+)\.jpg$")
        Dim data As Byte()
        If dlazdice.Success Then
            data = Tile(CInt(dlazdice.Groups(1).Value), CInt(dlazdice.Groups(2).Value), CInt(dlazdice.Groups(3).Value))
            context.Response.ContentType = "image/jpeg"
        ElseIf cesta = "/obce.xml" Then
            data = IO.File.ReadAllBytes(IO.Path.Combine(IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location), "obce.xml"))
            context.Response.ContentType = "text/xml"
        Else
            context.Response.StatusCode = 404
            data = New Byte() {}
        End If
        context.Response.ContentLength64 = data.Length
        context.Response.OutputStream.Write(data, 0, data.Length)
        context.Response.Close()
    End Sub

    Private Function Tile(z As Integer, x As Integer, y As Integer) As Byte()
        Using obrazek As New Bitmap(256, 256), g = Graphics.FromImage(obrazek), proud As New IO.MemoryStream()
            g.Clear(Color.FromArgb(128 + (x And 7) * 16, 128 + (y And 7) * 16, 200))
            g.DrawRectangle(Pens.Black, 0, 0, 255, 255)
            g.DrawString(String.Format("{0}/{1}/{2}", z, x, y), SystemFonts.DefaultFont, Brushes.Black, 8, 8)
            obrazek.Save(proud, Imaging.ImageFormat.Jpeg)
            Return proud.ToArray()
        End Using
    End Function
End Module
