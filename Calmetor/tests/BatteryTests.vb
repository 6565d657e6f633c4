''' <summary>
''' Checks the battery screen's two system lines, which name the system posed in device.ini and give
''' its version, and its battery gauge, in English and in Spanish. The default device is Windows
''' Mobile 2003 SE 4.21.1088 at 85 percent.
''' </summary>
Public Class BatteryTests
    Inherits DeviceTest

    <Fact>
    Public Sub Battery_shows_the_system_and_the_battery_level()
        Dim f As New fBattery
        f.Show()
        Assert.Equal("OS: Windows Mobile 2003 SE", f.Label1.Text)
        Assert.Equal("OS Version: 4.21.1088", f.Label2.Text)
        Assert.Equal(85, f.BatteryLife1.Percent)
        f.Close()
    End Sub

    ''' <summary>
    ''' A version outside the three known systems, such as 5.1, gives the line "OS: UNKNOW", spelled
    ''' as the screen shows it.
    ''' </summary>
    <Theory>
    <InlineData("3.0.9348", "OS: Pocket PC 2000")>
    <InlineData("3.0.11171", "OS: Pocket PC 2002")>
    <InlineData("4.20.1081", "OS: Windows Mobile 2003")>
    <InlineData("5.1.1700", "OS: UNKNOW")>
    Public Sub Each_system_has_its_line(ByVal version As String, ByVal linea As String)
        Ajuste("OSVersion", version)
        Dim f As New fBattery
        f.Show()
        Assert.Equal(linea, f.Label1.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Battery_speaks_Spanish()
        ' 0x0C0A poses a Spanish device, which changes the captions and the "OS" prefix.
        Ajuste("UILanguage", "0x0C0A")
        Dim f As New fBattery
        f.Show()
        Assert.Equal("SO: Windows Mobile 2003 SE", f.Label1.Text)
        Assert.Equal("Versión del SO: 4.21.1088", f.Label2.Text)
        Assert.Equal("Nivel de Batería Interna", f.Label4.Text)
        f.Close()
    End Sub
End Class
