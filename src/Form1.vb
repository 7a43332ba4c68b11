' Shows a 3x3 grid of 256-pixel map tiles from a tile server and lets the user jump to a town by
' name. Tiles are fetched as /Z/x/y.jpg from the typed server and port, cached in a folder under
' application data, and drawn around the tile kdeJsme. At load a background thread fills mesta
' from a town list, and the search waits for that thread before reading it.
Imports System.IO

Public Class Form1


    Dim kdeJsme As New souradnice With {.x = 1, .y = 1}
    ''' <summary>
    ''' Created once at load. pcbMapa_Paint never reads its PaintEventArgs, which lets other
    ''' handlers call it with Nothing.
    ''' </summary>
    Dim gMapy As Graphics
    Dim appdata As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    Dim mapfolder = Path.Combine(appdata, "mapy-65")
    Dim mesta As New List(Of mesto)
    Dim threadProNacitaniMest As System.Threading.Thread
    Dim _Z As Integer


    ''' <summary>
    ''' numZ is set before _Z, so a value outside its range throws and leaves _Z unchanged. Setting
    ''' numZ raises numZ_ValueChanged, which sets Z again with the same value, so no further event
    ''' follows.
    ''' </summary>
    Property Z As Integer
        Set(value As Integer)
            numZ.Value = value
            _Z = value


        End Set
        Get
            Return _Z
        End Get
    End Property

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        gMapy = pcbMapa.CreateGraphics

        threadProNacitaniMest = New System.Threading.Thread(AddressOf Me.nactiObce)
        ' Start passes the URL to nactiObce as its parameter, with the server and port as they
        ' stand at load.
        threadProNacitaniMest.Start(String.Format("http://{0}:{1}/obce.xml", txtServer.Text, numPort.Value))


    End Sub


    Private Sub downloadImage(x, y)
        Dim url As String = String.Format("http://{0}:{1}/{2}/{3}/{4}.jpg", txtServer.Text, numPort.Value, Z, x, y)
        Dim cilovySoubor = Path.Combine(mapfolder, String.Format("img-{0}-{1}-{2}.jpg", Z, x, y))

        ' DownloadFile does not overwrite by default, so once a tile file exists a later download
        ' throws here and the cached file is kept.
        Try
            My.Computer.Network.DownloadFile(url, cilovySoubor)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub pcbMapa_Paint(sender As Object, e As PaintEventArgs) Handles pcbMapa.Paint
        If Not Directory.Exists(mapfolder) Then
            Directory.CreateDirectory(mapfolder)
        End If

        gMapy.Clear(Color.White)

        ' Tile (x+i, y+j) goes to pixel ((i+1)*256, (j+1)*256). With kdeJsme at (5,7), i=-1 and
        ' j=1 draw tile (4,8) at (0,512), and the centre tile lands at (256,256).
        For i As Integer = -1 To 1 Step 1
            For j As Integer = -1 To 1 Step 1
                ' Only Překresli, which passes no sender, downloads; a repaint draws the cached tiles.
                ' Failed downloads are ignored, so a tile already cached is still drawn.
                If sender Is Nothing Then downloadImage(kdeJsme.x + i, kdeJsme.y + j)
                Try
                    ' Disposing releases the lock FromFile holds on the file. A missing or
                    ' unreadable file throws, and that cell stays white.
                    Using obrazek As Image = Bitmap.FromFile(Path.Combine(mapfolder, String.Format("img-{0}-{1}-{2}.jpg", Z, kdeJsme.x + i, kdeJsme.y + j)))
                        gMapy.DrawImage(obrazek, (i + 1) * 256, (j + 1) * 256, 256, 256)
                    End Using
                Catch ex As System.Exception

                End Try

            Next
        Next

    End Sub

    Private Sub nactiObce(url As String)

        Try
            ' As with tiles, an existing obce.xml is not overwritten, so the first copy is parsed
            ' on later runs.
            My.Computer.Network.DownloadFile(url, Path.Combine(appdata, "mapy-65\obce.xml"))
        Catch ex As Exception

        End Try


        Try

            Using soubor As New StreamReader(Path.Combine(appdata, "mapy-65\obce.xml"))
                While Not soubor.EndOfStream
                    Try
                        Dim slova = soubor.ReadLine().Split(" ")

                        ' Fields are cut from space-separated tokens by fixed offsets. The name
                        ' drops 7 leading and 1 trailing characters of token 3, x drops 3 and 1 of
                        ' token 4, and y drops 3 and 3 of token 5. A short line or non-numeric
                        ' coordinates throw, and that line is skipped.
                        Dim jmenoMesta = slova(3).Substring(7, slova(3).Length - 8)
                        Dim xmesta = slova(4).Substring(3, slova(4).Length - 4)
                        Dim ymesta = slova(5).Substring(3, slova(5).Length - 6)

                        mesta.Add(New mesto With {.jmeno = jmenoMesta, .x = xmesta, .y = ymesta})

                    Catch ex As Exception

                    End Try




                End While
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub numZ_ValueChanged(sender As Object, e As EventArgs) Handles numZ.ValueChanged
        Z = Convert.ToInt32(numZ.Value)
    End Sub

    Private Sub btnPrekresli_Click(sender As Object, e As EventArgs) Handles btnPrekresli.Click
        kdeJsme.x = Convert.ToInt32(numX.Value)
        kdeJsme.y = Convert.ToInt32(numY.Value)
        Z = Convert.ToInt32(numZ.Value)
        ' The paint handler draws through gMapy; Nothing as sender makes it download the tiles first.
        pcbMapa_Paint(Nothing, Nothing)
    End Sub

    Private Sub numX_ValueChanged(sender As Object, e As EventArgs) Handles numX.ValueChanged
        kdeJsme.x = Convert.ToInt32(numX.Value)

    End Sub

    Private Sub numY_ValueChanged(sender As Object, e As EventArgs) Handles numY.ValueChanged
        kdeJsme.y = Convert.ToInt32(numY.Value)

    End Sub

    Private Sub btnNajdiMesto_Click(sender As Object, e As EventArgs) Handles btnNajdiMesto.Click
        ' Waits for the loader so mesta stops changing during the search and every town is found.
        threadProNacitaniMest.Join()
        listHledanaMesta.Items.Clear()

        Dim mestaToSort As New List(Of mesto)

        Dim jmenoMesta = InputBox("Zadejte název města (obce)", "Hledat město (obec)")
        For Each m In mesta
            ' This is a whole-name match that ignores case, and each same-named town is listed
            ' separately.
            If m.jmeno.ToUpper = jmenoMesta.ToUpper Then
                listHledanaMesta.Items.Add(m)
                mestaToSort.Add(m)
            End If
        Next


    End Sub

    Private Sub listHledanaMesta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listHledanaMesta.SelectedIndexChanged
        Try
            If listHledanaMesta.SelectedItem Is Nothing Then Return
            Z = 9
            Dim vybrane_mesto As mesto = CType(listHledanaMesta.SelectedItem, mesto)
            ' Dividing by 256 gives tile indexes, and CInt rounds ties to even, so 1000 gives 4
            ' and 640 gives 2. numX and numY must be set too, because btnPrekresli_Click rereads
            ' the position from them.
            kdeJsme.x = CInt(vybrane_mesto.x / 256)
            kdeJsme.y = CInt(vybrane_mesto.y / 256)
            numX.Value = kdeJsme.x
            numY.Value = kdeJsme.y
            btnPrekresli_Click(Nothing, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' ToString returns the name so the list box shows each town by name.
    ''' </summary>
    Private Structure mesto
        Public jmeno As String
        Public x As Integer
        Public y As Integer

        Public Overrides Function ToString() As String
            Return jmeno
        End Function


    End Structure

    Private Structure mestoKserazeni
        Implements IComparer
        Dim jmeno As String
        Dim vzdalenost As Double
        ''' <summary>
        ''' Orders by vzdalenost ascending, and equal distances compare as 0.
        ''' </summary>
        Public Function Compare(x As Object, y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim m1 As mestoKserazeni = x
            Dim m2 As mestoKserazeni = y
            If m1.vzdalenost < m2.vzdalenost Then
                Return -1
            ElseIf m1.vzdalenost > m2.vzdalenost Then
                Return 1
            Else
                Return 0
            End If
        End Function
    End Structure

    Private Structure souradnice
        Public x As Integer
        Public y As Integer
    End Structure
End Class
