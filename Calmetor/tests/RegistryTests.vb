Imports Calmetor.Registry

Public Class RegistryTests
    Inherits DeviceTest

    ''' <summary>
    ''' Test key under HKEY_CURRENT_USER that each test writes before reading.
    ''' </summary>
    Const Clave As String = "Software\CalmeTor Tests"

    <Fact>
    Public Sub Values_round_trip_through_the_device()
        SetString(RootKey.CurrentUser, Clave, "Texto", "abc")
        SetInt(RootKey.CurrentUser, Clave, "Numero", -11)
        SetStringMulti(RootKey.CurrentUser, Clave, "Lista", New String() {"\Windows\", "\Storage Card\System\"})
        SetBinary(RootKey.CurrentUser, Clave, "Bytes", New Byte() {1, 171, 0})

        ' A leading backslash, an upper-cased key path and an upper-cased value name still find
        ' the value. Lookups here ignore case and a leading "\".
        Assert.Equal("abc", GetString(RootKey.CurrentUser, "\" & Clave.ToUpper(), "TEXTO"))
        ' A negative number survives the DWORD round trip as -11.
        Assert.Equal(-11, GetInt(RootKey.CurrentUser, Clave, "Numero"))
        Assert.Equal(New String() {"\Windows\", "\Storage Card\System\"}, GetStringMulti(RootKey.CurrentUser, Clave, "Lista"))
        Assert.Equal(New Byte() {1, 171, 0}, GetBinary(RootKey.CurrentUser, Clave, "Bytes"))
        Assert.True(ExisteClave(RootKey.CurrentUser, Clave))
        Assert.True(ExisteValor(RootKey.CurrentUser, Clave, "Numero"))
    End Sub

    <Fact>
    Public Sub Deleted_and_missing_values_read_as_empty()
        SetInt(RootKey.CurrentUser, Clave, "Numero", 5)
        ' After DeleteValue the value no longer exists, and GetInt returns 0 for it.
        DeleteValue(RootKey.CurrentUser, Clave, "Numero")

        Assert.False(ExisteValor(RootKey.CurrentUser, Clave, "Numero"))
        Assert.Equal(0, GetInt(RootKey.CurrentUser, Clave, "Numero"))
        ' Missing values read as empty rather than failing: "" for a string, an empty array for a
        ' multi-string, and False for a missing subkey.
        Assert.Equal("", GetString(RootKey.CurrentUser, Clave, "Nada"))
        Assert.Empty(GetStringMulti(RootKey.CurrentUser, Clave, "Nada"))
        Assert.False(ExisteClave(RootKey.CurrentUser, Clave & "\Nada"))
    End Sub

    <Fact>
    Public Sub A_value_longer_than_255_bytes_is_listed_whole()
        ' The array holds 300 bytes with values 0 to 199 followed by 0 to 99, more than the 255
        ' bytes the test name refers to.
        Dim largo(299) As Byte
        For x As Integer = 0 To largo.Length - 1
            largo(x) = CByte(x Mod 200)
        Next
        SetBinary(RootKey.CurrentUser, Clave, "Largo", largo)
        SetInt(RootKey.CurrentUser, Clave, "Numero", 7)

        Dim valores() As valor_registro = ListValues(RootKey.CurrentUser, Clave)
        ' Here ListValues returns Largo and then Numero, each with its name and raw data. The
        ' DWORD 7 comes back as four bytes, decoded with BitConverter.ToInt32.
        Assert.Equal(New String() {"Largo", "Numero"}, valores.Select(Function(v) v.nombre).ToArray())
        Assert.Equal(largo, valores(0).data)
        Assert.Equal(7, BitConverter.ToInt32(valores(1).data, 0))
    End Sub
End Class
