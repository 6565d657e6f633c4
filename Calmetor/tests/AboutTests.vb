''' <summary>
''' Checks the About screen: it shows the program's version, toolbar button 1 shows a message,
''' button 0 closes the screen, and a tap on the picture starts the browser on the product page only
''' when the device is connected.
''' </summary>
Public Class AboutTests
    Inherits DeviceTest

    ''' <summary>
    ''' The device lists each program it starts in this file, one line per launch with its
    ''' arguments, so deleting the file first leaves only this test's launches.
    ''' </summary>
    Shared ReadOnly Lanzados As String = Path.Combine(Environment.GetEnvironmentVariable("COREDLL_DIR"), "launches.log")

    <Fact>
    Public Sub About_shows_the_version_and_its_picture_opens_the_page_when_connected()
        File.Delete(Lanzados)
        Ajuste("Connected", "1")
        Using d As New Dialogos
            Dim f As New About
            f.Show()
            Assert.Equal(GetType(About).Assembly.GetName().Version.ToString(), f.Label3.Text)
            Assert.Equal("www.pocketutility.example", f.Label6.Text)
            Boton(f.ToolBar1, 1)
            Clic(f.PictureBox1)
            Boton(f.ToolBar1, 0)

            Assert.True(f.IsDisposed)
            ' Single proves that the picture tap showed no message of its own when connected. The
            ' one message came from toolbar button 1.
            Assert.Contains("taping in the picture", Assert.Single(d.Mensajes))
        End Using
        Assert.Equal(New String() {"\Windows\iexplore.exe http://www.pocketutility.example/mobile.htm"}, File.ReadAllLines(Lanzados))
    End Sub

    ''' <summary>
    ''' Offline, the picture tap shows the not-connected notice before the message from button 1, in
    ''' that order.
    ''' </summary>
    <Fact>
    Public Sub Offline_the_picture_only_says_so_in_Spanish()
        File.Delete(Lanzados)
        Ajuste("UILanguage", "0x0C0A")
        Using d As New Dialogos
            Dim f As New About
            f.Show()
            Assert.Equal("por Alex Moreno", f.Label2.Text)
            Clic(f.PictureBox1)
            Boton(f.ToolBar1, 1)
            f.Close()

            Assert.StartsWith("No está conectado a Internet", d.Mensajes(0))
            Assert.StartsWith("¡Tome el Control de su Pocket PC!", d.Mensajes(1))
        End Using
        ' The file never comes back, so nothing was started.
        Assert.False(File.Exists(Lanzados))
    End Sub
End Class
