Imports Calmetor.mGeneral

Public Class GeneralTests
    Inherits DeviceTest

    ''' <summary>
    ''' 3.0 builds below 11000 are PPC2000 and builds from 11000 are PPC2002. 4.20 is WM2003 and
    ''' 4.21 is WM2003SE, while major version 5 falls through to the empty string.
    ''' </summary>
    <Theory>
    <InlineData("3.0.9348", "PPC2000")>
    <InlineData("3.0.11171", "PPC2002")>
    <InlineData("4.20.1081", "WM2003")>
    <InlineData("4.21.1088", "WM2003SE")>
    <InlineData("5.1.1700", "")>
    Public Sub OSType_tells_the_system_from_the_device_version(ByVal version As String, ByVal tipo As String)
        Ajuste("OSVersion", version)
        Assert.Equal(tipo, OSType())
    End Sub

    <Fact>
    Public Sub Spanish_texts_follow_the_device_language()
        Assert.Equal("ENG", Idioma)
        Assert.False(SiTrad)
        ' 0x0C0A keeps &H0A in its low ten bits, which CodigoIdioma maps to SPA. CheckLang reads
        ' the system language, which this setting leaves at ENG.
        Ajuste("UILanguage", "0x0C0A")
        Assert.Equal("SPA", Idioma)
        Assert.True(SiTrad)
        Assert.Equal("ENG", CheckLang)
    End Sub

    <Fact>
    Public Sub GetDriveName_gives_the_card_of_a_stored_path()
        ' The leading backslash is trimmed before splitting, so a path with or without it gives
        ' its first segment.
        Assert.Equal("Storage Card", GetDriveName("\Storage Card\Temp\"))
        Assert.Equal("SD", GetDriveName("SD\Mail"))
    End Sub

    <Fact>
    Public Sub Binary_digits_round_trip_and_pad_to_full_bytes()
        ' 62 is 111110, six digits. Padding adds 26 zeros to make 32, and leading zeros parse back
        ' to the same number.
        Assert.Equal("111110", LongToBinary(62, False))
        Assert.Equal(New String("0"c, 26) & "111110", LongToBinary(62, True))
        Assert.Equal(62, BinaryToLong("0111110"))
    End Sub

    <Fact>
    Public Sub ToHexString_gives_two_digits_a_byte_in_order()
        ' 10 gives 0A, keeping its leading zero, and 255 gives FF.
        Assert.Equal("010AFF00", ToHexString(New Byte() {1, 10, 255, 0}))
    End Sub

    <Fact>
    Public Sub Unzip_unpacks_one_entry_and_refuses_what_it_cannot()
        Dim archivo As String = AppPath() & "\twkres.twk"
        Unzip(archivo, "\My Documents", "hi_res.mui")
        Assert.Equal(10752, FileSize("\My Documents", "hi_res.mui"))
        Assert.Throws(Of FileNotFoundException)(Sub() Unzip(archivo, "\My Documents", "nada.exe"))
        ' The entry check comes before File.Create, so TwkCL.exe must be in the archive for the
        ' missing folder to raise DirectoryNotFoundException.
        Assert.Throws(Of DirectoryNotFoundException)(Sub() Unzip(archivo, "\Nada", "TwkCL.exe"))
    End Sub

    <Fact>
    Public Sub DeleteFile_refuses_a_file_the_device_holds()
        File.WriteAllText("\My Documents\a.txt", "a")
        File.WriteAllText("\My Documents\b.txt", "b")
        ' The held path is given in another case, so the device matches held files without regard
        ' to case.
        Ajuste("HeldFiles", "\my documents\B.TXT")
        DeleteFile("\My Documents\a.txt")
        Assert.False(File.Exists("\My Documents\a.txt"))
        Assert.Throws(Of IOException)(Sub() DeleteFile("\My Documents\b.txt"))
        Assert.True(File.Exists("\My Documents\b.txt"))
    End Sub
End Class
