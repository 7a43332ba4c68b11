' Each test shows Form1 under X against the stand-in tile server on 127.0.0.1, with a fresh
' ApplicationData folder (XDG_CONFIG_HOME under Mono).
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' A random name under the temp folder gives each test instance its own folder, which is
    ''' deleted again in Dispose.
    ''' </summary>
    Private ReadOnly appdata As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private server As Net.HttpListener
    Private port As Integer

    Public Sub New()
        IO.Directory.CreateDirectory(appdata)
        ' This is set before any Form1 exists; Dlazdice expects the tile cache under this folder,
        ' in mapy-65.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", appdata)
        ' The loop variable is the field port, so after Exit For it holds the port that Start
        ' could bind. Ports are tried from 8020 down to 1024.
        For port = 8020 To 1024 Step -1
            Try
                server = TileServer.TileServer.Start(port)
                Exit For
            Catch ex As Exception
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing the listener makes GetContext throw in Serve, which then returns and ends its
        ' background thread.
        server.Close()
        ' ToArray copies the list first, because each Close removes a form from OpenForms during
        ' the loop.
        For Each okno In Application.OpenForms.Cast(Of Form)().ToArray()
            okno.Close()
        Next
        IO.Directory.Delete(appdata, True)
    End Sub

    ' Shows Form1 as the program does and waits for its town loader to finish.
    Private Function Ukaz() As Form1
        Dim f As New Form1()
        f.numPort.Value = port
        f.Show()
        Application.DoEvents()
        ' The private loader thread is read by reflection. Polling IsAlive with DoEvents keeps the
        ' UI thread pumping messages while it waits.
        Dim nacitani = CType(GetType(Form1).GetField("threadProNacitaniMest", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Threading.Thread)
        While nacitani.IsAlive
            Application.DoEvents()
        End While
        Return f
    End Function

    ' Clicks Najit Město and types the name into its InputBox.
    Private Function Hledej(f As Form1, jmeno As String) As String()
        ' The timer is started before the click, so its ticks run inside the InputBox's modal
        ' loop.
        Using casovac As New Timer With {.Interval = 50}
            AddHandler casovac.Tick,
                Sub()
                    ' Any visible form other than f is taken as the InputBox. Until it appears,
                    ' the tick returns and tries again 50 ms later.
                    Dim okno = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o IsNot f AndAlso o.Visible)
                    If okno Is Nothing Then Return
                    ' The timer is stopped first, so a later tick cannot type into the box or
                    ' click again.
                    casovac.Stop()
                    okno.Controls.OfType(Of TextBox)().First().Text = jmeno
                    okno.AcceptButton.PerformClick()
                End Sub
            casovac.Start()
            f.btnNajdiMesto.PerformClick()
        End Using
        ' This runs after PerformClick returns, which is once the InputBox has closed.
        Return f.listHledanaMesta.Items.Cast(Of Object)().Select(Function(m) m.ToString()).ToArray()
    End Function

    Private Function Dlazdice(z As Integer, x As Integer, y As Integer) As String
        ' For example, (3, 5, 7) gives appdata/mapy-65/img-3-5-7.jpg.
        Return IO.Path.Combine(appdata, "mapy-65", String.Format("img-{0}-{1}-{2}.jpg", z, x, y))
    End Function

    <Fact>
    Public Sub StartLoadsTheTownsFromTheServer()
        Dim f = Ukaz()
        Assert.Equal({"Praha"}, Hledej(f, "Praha"))
        f.Close()
        ' A search while the loader still runs, right after it starts, waits for it.
        IO.File.Delete(IO.Path.Combine(appdata, "mapy-65\obce.xml"))
        Dim g As New Form1()
        g.numPort.Value = port
        Dim nalezena As String() = Nothing
        ' The search runs from the Load handler inside Show, so nalezena is already filled when
        ' Show returns.
        AddHandler g.Load, Sub() nalezena = Hledej(g, "Brno")
        g.Show()
        Assert.Equal({"Brno"}, nalezena)
    End Sub

    <Fact>
    Public Sub RedrawFetchesTheNineTilesAroundXY()
        Dim f = Ukaz()
        ' Refresh repaints synchronously, so a download made by painting would already exist here.
        f.pcbMapa.Refresh()
        Assert.False(IO.File.Exists(Dlazdice(0, 1, 1)), "a repaint downloads nothing")
        f.numX.Value = 5
        f.numY.Value = 7
        f.numZ.Value = 3
        ' With z 3, x 5 and y 7, the nine files checked are x 4 to 6 by y 6 to 8.
        f.btnPrekresli.PerformClick()
        For x = 4 To 6
            For y = 6 To 8
                Assert.True(IO.File.Exists(Dlazdice(3, x, y)), Dlazdice(3, x, y))
            Next
        Next
    End Sub

    <Fact>
    Public Sub FindListsEveryTownOfTheWholeNameInAnyCase()
        Dim f = Ukaz()
        ' Two towns share this name, and a mere prefix such as Lhot matches nothing.
        Assert.Equal({"Lhota", "Lhota"}, Hledej(f, "LHOTA"))
        Assert.Empty(Hledej(f, "Lhot"))
    End Sub

    <Fact>
    Public Sub ChoosingATownGoesToItsTileAtZoom9()
        Dim f = Ukaz()
        Hledej(f, "lhota")
        ' Index 1 is the second Lhota.
        f.listHledanaMesta.SelectedIndex = 1
        ' Lhota at x 5000, y 700: 19.5 and 2.7 tiles, rounded.
        Assert.Equal({9D, 20D, 3D}, {f.numZ.Value, f.numX.Value, f.numY.Value})
        Assert.True(IO.File.Exists(Dlazdice(9, 20, 3)))
    End Sub

    <Fact>
    Public Sub LinesWithABadCoordinateOrTooFewTokensAreSkipped()
        Dim f = Ukaz()
        Assert.Empty(Hledej(f, "Kolín"))
        Assert.Equal({"Ostrava"}, Hledej(f, "Ostrava"))
    End Sub

    <Fact>
    Public Sub WithTheServerGoneTheCacheIsUsed()
        Dim prvni = Ukaz()
        prvni.btnPrekresli.PerformClick()
        prvni.Close()
        ' With the listener closed, the second form can only read what the first one cached.
        server.Close()
        Dim f = Ukaz()
        f.btnPrekresli.PerformClick()
        ' Server tiles always have blue 200, so a non-white pixel here means a cached tile was
        ' drawn.
        Dim bod = f.pcbMapa.PointToScreen(New Point(384, 384))
        Using obrazovka As New Bitmap(1, 1), g = Graphics.FromImage(obrazovka)
            g.CopyFromScreen(bod, Point.Empty, New Size(1, 1))
            Assert.NotEqual(Color.White.ToArgb(), obrazovka.GetPixel(0, 0).ToArgb())
        End Using
        Assert.Equal({"Brno"}, Hledej(f, "brno"))
    End Sub
End Class
