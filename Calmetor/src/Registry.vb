' Wraps the registry functions of coredll.dll so callers can create, read, write, list and delete
' keys and values under the predefined roots. Typed setters encode their argument into a byte
' array and pass it to SetValue, which makes sure the key exists, opens it and writes. Typed
' getters decode the bytes returned by GetValue, which asks for the value's size before reading
' it. ListKeys and ListValues walk a key by index and return sorted arrays, and three converters
' turn a listed value to text and back. No state is kept in the class between calls, and errors in
' the typed getters and setters are caught and dropped, leaving default results.
Imports System.Runtime.InteropServices
Imports System.Text

Public Class Registry

    ''' <summary>
    ''' Each member is a predefined root handle, passed straight as the hKey argument of the WinApi
    ''' calls.
    ''' </summary>
    Public Enum RootKey As Integer
        'ClassesRoot is HKEY_CLASSES_ROOT
        ClassesRoot = &H80000000

        'CurrentUser is HKEY_CURRENT_USER
        CurrentUser = &H80000001

        'LocalMachine is HKEY_LOCAL_MACHINE
        LocalMachine = &H80000002

        'Users is HKEY_USERS
        Users = &H80000003
    End Enum

    ''' <summary>
    ''' Value type codes, stored in valor_registro.tipo and passed as dataType to SetValue; they
    ''' choose the encoding in the converters below.
    ''' </summary>
    Public Const REG_SZ As Integer = 1
    Public Const REG_EXPAND_SZ As Integer = 2
    Public Const REG_BINARY As Integer = 3
    Public Const REG_DWORD As Integer = 4
    Public Const REG_MULTI_SZ As Integer = 7
    Public Const KEY_ALL_ACCESS As Integer = &H3F

    ''' <summary>
    ''' ERROR_NO_MORE_ITEMS is the code that ends the index loops in ListKeys and ListValues.
    ''' </summary>
    Public Const ERROR_SUCCESS As Integer = 0&
    Public Const ERROR_NO_MORE_ITEMS As Integer = 259

    ''' <summary>
    ''' P/Invoke declarations into coredll.dll, with handles carried as Integer. String buffers are
    ''' filled by the callee, and their lengths are passed ByRef as in/out counts.
    ''' </summary>
    Public Class WinApi

        <DllImport("coredll.dll")> _
        Public Shared Function RegOpenKeyEx(ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
        End Function

        <DllImport("coredll.dll")> _
        Public Shared Function RegCloseKey(ByVal hKey As Integer) As Integer
        End Function

        <DllImport("coredll.dll")> _
        Public Shared Function RegCreateKeyEx(ByVal hKey As Integer, ByVal lpSubKey As String, ByVal Reserved As Integer, ByVal lpClass As String, ByVal dwOptions As Integer, ByVal samDesired As Integer, ByRef lpSecurityAttributes As Integer, ByRef phkResult As Integer, ByRef lpdwDisposition As Integer) As Integer
        End Function

        <DllImport("coredll.dll")> _
        Public Shared Function RegDeleteKey(ByVal hKey As Integer, ByVal subkeyName As String) As Integer
        End Function

        <DllImport("coredll.dll")> _
        Public Shared Function RegQueryValueEx(ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, _
         ByVal lpData() As Byte, ByRef lpcbData As Integer) As Integer
        End Function

        <DllImport("coredll.dll")> _
        Public Shared Function RegSetValueEx(ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByVal lpType As Integer, _
         ByVal lpData() As Byte, ByVal lpcbData As Integer) As Integer
        End Function

        <DllImport("coredll.dll")> _
        Public Shared Function RegDeleteValue(ByVal hKey As Integer, ByVal valueName As String) As Integer
        End Function

        <DllImport("coredll.dll")> _
        Public Shared Function RegEnumKeyEx(ByVal hKey As Integer, ByVal dwIndex As Integer, ByVal lpKeyName As String, ByRef lpcbName As Integer, ByVal lpReserved As Integer, ByVal lpClass As String, ByRef lpcbClass As Integer, ByRef lpftLastWriteTime As Object) As Integer
        End Function

        <DllImport("coredll.dll")> _
        Public Shared Function RegEnumValue(ByVal hKey As Integer, ByVal dwIndex As Integer, ByVal lpValueName As String, ByRef lpcbValueName As Integer, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As String, ByRef lpcbData As Integer) As Integer
        End Function

        <DllImport("coredll.dll", SetLastError:=True)> _
        Private Shared Function RegQueryInfoKey(ByVal hKey As UInteger, ByVal lpClass() As Char, ByRef lpcbClass As Integer, ByVal reservedZero As Integer, <Out()> ByRef cSubkey As Integer, <Out()> ByRef iMaxSubkeyLen As Integer, <Out()> ByRef lpcbMaxSubkeyClassLen As Integer, <Out()> ByRef cValueNames As Integer, <Out()> ByRef iMaxValueNameLen As Integer, <Out()> ByRef iMaxValueLen As Integer, ByVal securityDescriptorZero As Integer, ByVal lastWriteTimeZero As Integer) As Integer
        End Function

    End Class

    ''' <summary>
    ''' The class has only shared members, so it can't be instantiated.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' RegCreateKeyEx opens the key if it exists and creates it otherwise, so this acts as an
    ''' ensure-exists step for the setters.
    ''' </summary>
    Public Shared Function CreateKey(ByVal rootKey As RootKey, ByVal keyName As String) As Integer
        Dim phkResult, lpdwDisposition As Integer
        Dim ret As Integer = WinApi.RegCreateKeyEx(rootKey, keyName, 0, Nothing, 0, KEY_ALL_ACCESS, 0, phkResult, lpdwDisposition)
        ' The handle is closed at once because callers reopen the key themselves when they need
        ' it.
        WinApi.RegCloseKey(phkResult)
    End Function
    ''' <summary>
    ''' Returns the raw Win32 code, where 0 (ERROR_SUCCESS) means the key was removed.
    ''' </summary>
    Public Shared Function DeleteKey(ByVal rootKey As RootKey, ByVal keyName As String) As Integer
        Dim ret As Integer = WinApi.RegDeleteKey(rootKey, keyName)
        Return ret
    End Function
    ''' <summary>
    ''' Writes valor as REG_SZ and creates the key first; failures are discarded.
    ''' </summary>
    Public Shared Function SetString(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String, ByVal valor As String) As Integer
        Dim ret As Integer = 0
        Dim bData() As Byte = Nothing
        Try
            CreateKey(rootKey, keyName)
        Catch ex As Exception
        End Try
        Try
            ' UTF-16 with a trailing null, e.g. "hi" becomes 6 bytes: h, i and a null, two bytes
            ' each.
            bData = System.Text.Encoding.Unicode.GetBytes(valor & vbNullChar)
            SetValue(rootKey, keyName, valueName, bData, REG_SZ)
        Catch
        End Try
    End Function
    ''' <summary>
    ''' Returns "" when the value can't be read, otherwise the decoded text without trailing nulls.
    ''' </summary>
    Public Shared Function GetString(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String) As String
        Dim valor As String = ""
        Try
            Dim data() As Byte = GetValue(rootKey, keyName, valueName)
            If Not data Is Nothing Then
                ' aux holds two default (null) chars, so TrimEnd strips the terminator written by
                ' SetString, e.g. "hi\0" gives "hi".
                Dim aux(1) As Char
                valor = (System.Text.Encoding.Unicode.GetString(data, 0, data.Length()).TrimEnd(aux))
            End If

        Catch
        End Try
        Return valor
    End Function
    ''' <summary>
    ''' Stores valor as REG_EXPAND_SZ; SetValue creates the key if needed.
    ''' </summary>
    Public Shared Function SetStringExpand(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String, ByVal valor As String) As Integer
        Dim ret As Integer = 0
        Dim bData() As Byte = Nothing
        Try
            ReDim bData(Len(valor) - 1)
            ' No terminator is appended: "%A%" (3 chars) gives 6 bytes, and an empty string gives
            ' 0 bytes, which SetValue does not write.
            bData = System.Text.Encoding.Unicode.GetBytes(valor.ToCharArray())
            SetValue(rootKey, keyName, valueName, bData, REG_EXPAND_SZ)
        Catch
        End Try
    End Function
    ''' <summary>
    ''' Builds the REG_MULTI_SZ layout: each string followed by a null, then one more null, e.g.
    ''' {"a","b"} gives "a\0b\0\0".
    ''' </summary>
    Public Shared Function SetStringMulti(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String, ByVal valor() As String) As Integer
        Dim ret As Integer = 0
        Dim bData() As Byte = Nothing
        Dim sb As New System.Text.StringBuilder
        Try

            For Each v As String In valor
                sb.Append(v & vbNullChar)

            Next
            sb.Append(vbNullChar)

            bData = System.Text.Encoding.Unicode.GetBytes(sb.ToString())

            SetValue(rootKey, keyName, valueName, bData, REG_MULTI_SZ)

        Catch
        End Try

    End Function

    ''' <summary>
    ''' Reverses SetStringMulti: the bytes are decoded as UTF-16 and split on nulls.
    ''' </summary>
    Public Shared Function GetStringMulti(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String) As String()
        Dim data() As Byte
        Dim data_s As String
        Dim data_a() As String
        Dim data_ai() As String = Nothing

        Try
            data = GetValue(rootKey, keyName, valueName)
            If Not data Is Nothing Then
                data_s = System.Text.Encoding.Unicode.GetString(data, 0, data.Length())
            End If

        Catch
        End Try

        data_a = Split(data_s, vbNullChar)

        ' For stored "a\0b\0\0", Split gives {"a","b","",""}; the upper bound Length - 3 keeps the
        ' first two entries. A missing value gives {""}, and the bound -1 an empty array.
        ReDim data_ai(Math.Max(data_a.Length() - 3, -1))

        For x As Integer = 0 To data_ai.Length() - 1
            data_ai(x) = data_a(x)

        Next

        GetStringMulti = data_ai


    End Function
    ''' <summary>
    ''' Stores valor as a 4-byte REG_DWORD; BitConverter gives the bytes in machine order.
    ''' </summary>
    Public Shared Function SetInt(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String, ByVal valor As Integer) As Integer
        Dim ret As Integer = 0
        Dim bData() As Byte = Nothing
        Try
            CreateKey(rootKey, keyName)
        Catch ex As Exception
        End Try
        Try
            ReDim bData(3)
            bData = BitConverter.GetBytes(valor)
            SetValue(rootKey, keyName, valueName, bData, REG_DWORD)

        Catch
        End Try
    End Function
    ''' <summary>
    ''' Returns 0 when the value can't be read.
    ''' </summary>
    Public Shared Function GetInt(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String) As Integer
        Dim valor As Integer = 0
        Try
            Dim data() As Byte = GetValue(rootKey, keyName, valueName)
            If Not data Is Nothing Then
                ' Reads the first four bytes; a shorter value makes ToInt32 throw, and the empty
                ' Catch then leaves 0.
                valor = BitConverter.ToInt32(data, 0)
            End If

        Catch
        End Try
        Return valor
    End Function
    ''' <summary>
    ''' Writes the bytes unchanged as REG_BINARY; an empty array writes nothing, since SetValue
    ''' skips zero-length data.
    ''' </summary>
    Public Shared Function SetBinary(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String, ByVal valor() As Byte) As Integer
        Dim ret As Integer = 0
        Try
            CreateKey(rootKey, keyName)
        Catch ex As Exception
        End Try
        Try
            SetValue(rootKey, keyName, valueName, valor, REG_BINARY)
        Catch
        End Try
    End Function
    ''' <summary>
    ''' Returns Nothing when the key or value can't be read or has no data.
    ''' </summary>
    Public Shared Function GetBinary(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String) As Byte()
        Dim valor() As Byte = Nothing
        Try
            valor = GetValue(rootKey, keyName, valueName)
        Catch
        End Try
        Return valor
    End Function


    ''' <summary>
    ''' Lists the subkey names of subkey in sorted order.
    ''' </summary>
    Public Shared Function ListKeys(ByVal rootkey As RootKey, ByVal subkey As String) As Array
        Dim hKey As Integer
        Dim lpcbname As Integer
        Dim c As Integer
        Dim retvalue As Array

        Dim ls As New ArrayList


        lpcbname = 0
        If WinApi.RegOpenKeyEx(rootkey, subkey, 0, KEY_ALL_ACCESS, hKey) = ERROR_SUCCESS Then
            c = 0

            Dim name_s As String = Space(255)
            Dim name_l As Integer = 255

            ' The index c rises from 0 while name_l goes in as the buffer size and comes back as
            ' the name length in characters.
            While WinApi.RegEnumKeyEx(hKey, c, name_s, name_l, 0, "", lpcbname, lpcbname) <> ERROR_NO_MORE_ITEMS
                ' Cutting to name_l drops the unused padding, e.g. "Apps" leaves 4 of the 255
                ' characters.
                name_s = Microsoft.VisualBasic.Left(name_s, name_l)
                ls.Add(name_s)
                c = c + 1

                ' The buffer and its size are reset because name_s was replaced by the shorter
                ' trimmed string.
                name_s = Space(255)
                name_l = 255
            End While

            ' ArrayList.Sort uses the default string comparer.
            ls.Sort()

            Dim retstring(ls.Count - 1) As String

            For c = 0 To ls.Count - 1
                retstring(c) = ls.Item(c)
            Next

            WinApi.RegCloseKey(hKey)
            Return retstring
        End If

        ListKeys = retvalue
    End Function

    ''' <summary>
    ''' One enumerated value: its name, its REG_* type code and its raw bytes.
    ''' </summary>
    Public Structure valor_registro
        Implements IComparable
        Public nombre As String
        Public tipo As Integer
        Public data() As Byte

        ''' <summary>
        ''' Orders by name only, which gives the sort in ListValues.
        ''' </summary>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Dim v As valor_registro = obj
            Return Me.nombre.CompareTo(v.nombre)
        End Function


    End Structure

    ''' <summary>
    ''' Lists the values of subkey as valor_registro entries sorted by name.
    ''' </summary>
    Public Shared Function ListValues(ByVal rootkey As RootKey, ByVal subkey As String) As Array
        Dim hKey As Integer
        Dim lpcbname As Integer
        Dim c As Integer
        Dim retvalue As Array

        Dim valuebuf() As Byte

        Dim ls As New ArrayList

        lpcbname = 0
        If WinApi.RegOpenKeyEx(rootkey, subkey, 0, KEY_ALL_ACCESS, hKey) = ERROR_SUCCESS Then
            c = 0

            Dim name_s As String = Space(255)

            Dim value_s As String = Space(255)

            Dim name_l As Integer = 255
            Dim type As Integer
            Dim value_l As Integer = 255

            Dim v As valor_registro

            While WinApi.RegEnumValue(hKey, c, name_s, name_l, 0, type, value_s, value_l) <> ERROR_NO_MORE_ITEMS
                ' A value longer than the buffer gives ERROR_MORE_DATA and its size in value_l, so
                ' the same value is read again into a buffer that large.
                If value_l > 255 Then
                    name_s = Space(255)
                    name_l = 255
                    value_s = Space(value_l)
                    WinApi.RegEnumValue(hKey, c, name_s, name_l, 0, type, value_s, value_l)
                End If
                ' value_l counts bytes written into the characters of value_s; taking value_l
                ' characters and re-encoding them as UTF-16 gives twice that many bytes, whose
                ' first value_l are the raw data. E.g. a 4-byte DWORD fills 2 characters, Left
                ' takes 4, GetBytes yields 8, and bytes 0 to 3 are copied.
                name_s = Microsoft.VisualBasic.Left(name_s, name_l)
                value_s = Microsoft.VisualBasic.Left(value_s, value_l)
                valuebuf = System.Text.Encoding.Unicode.GetBytes(value_s)
                ReDim v.data(value_l - 1)
                For x As Integer = 0 To value_l - 1
                    v.data(x) = valuebuf(x)
                Next
                v.tipo = type
                v.nombre = name_s
                ls.Add(v)
                c = c + 1
                name_s = Space(255)
                value_s = Space(255)
                name_l = 255
                value_l = 255

            End While

            ' The sort uses valor_registro.CompareTo, so entries come out by name.
            ls.Sort()


            Dim resultado(ls.Count - 1) As valor_registro

            For c = 0 To ls.Count - 1
                resultado(c) = ls.Item(c)
            Next

            WinApi.RegCloseKey(hKey)
            Return resultado

        End If

        ListValues = retvalue

    End Function


    ''' <summary>
    ''' Ensures the key exists, reopens it with full access and writes data with the given type
    ''' code.
    ''' </summary>
    Public Shared Function SetValue(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String, ByVal data() As Byte, ByVal dataType As Integer) As Long
        Dim retval As Integer
        Dim hKey As Integer
        Dim ret As Long

        'opens the key, if it don't exist it will be created, in the end we close the key
        'we are using Try..Catch..Finally structure for unexpected situations that can ocurr
        Try
            'open or create a new key
            CreateKey(rootKey, keyName)
        Catch ex As Exception
            'maybe the key already exists
        End Try
        Try

            'if one key exists, get it and enables to write
            retval = WinApi.RegOpenKeyEx(rootKey, keyName, 0, KEY_ALL_ACCESS, hKey)

            'verificamos que se haya abierto la clave, si no fuera asi el retorno sera distinto a cero
            If retval = 0 Then
                'primero obtenemos el tamaño de los datos que vamos a escribir
                Dim lenght As Integer = data.GetLength(0)

                ' Zero-length data is skipped, so an empty array never reaches RegSetValueEx.
                If lenght <> 0 Then
                    retval = WinApi.RegSetValueEx(hKey, valueName, 0, dataType, data, lenght)
                End If

            End If
        Finally
            ' Closing in Finally releases the handle even when the write throws.
            WinApi.RegCloseKey(hKey)

        End Try

        Return ret
    End Function
    ''' <summary>
    ''' Reads a value's raw bytes in two steps: first its size, then its data.
    ''' </summary>
    Public Shared Function GetValue(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String) As Byte()
        Dim retval As Integer
        Dim hKey As Integer

        Dim retData() As Byte = Nothing

        'open a key, and if the key is valid we try to read a value
        Try
            ' samDesired 0 is enough here because the key is only queried.
            retval = WinApi.RegOpenKeyEx(rootKey, keyName, 0, 0, hKey)

            If retval = 0 Then
                Dim ldata As Integer = 0
                Dim valueType As Integer
                ' With no buffer, RegQueryValueEx only reports the size in ldata; a missing or
                ' empty value leaves it 0, and retData stays Nothing.
                WinApi.RegQueryValueEx(hKey, valueName, 0, valueType, Nothing, ldata)
                If ldata <> 0 Then
                    ReDim retData(ldata - 1)
                    ' The second query fills a buffer of exactly that size, e.g. "hi\0" as REG_SZ
                    ' gives ldata 6 and indexes 0 to 5.
                    WinApi.RegQueryValueEx(hKey, valueName, 0, valueType, retData, ldata)
                End If
            End If

        Finally
            ' hKey stays 0 when the open fails, so only a real handle is closed.
            If hKey <> 0 Then
                WinApi.RegCloseKey(hKey)
            End If
        End Try

        Return retData
    End Function

    ''' <summary>
    ''' True when the key opens with full access, so a key that exists but denies that access also
    ''' reports False.
    ''' </summary>
    Public Shared Function ExisteClave(ByVal root As RootKey, ByVal clave As String) As Boolean
        Dim hKey As Integer

        If (WinApi.RegOpenKeyEx(root, clave, 0, KEY_ALL_ACCESS, hKey) = ERROR_SUCCESS) Then
            'La clave existe
            ExisteClave = True
        Else
            ExisteClave = False
        End If

        ' The handle is closed only when the open set it.
        If Not hKey = Nothing Then
            WinApi.RegCloseKey(hKey)

        End If

    End Function

    ''' <summary>
    ''' True when the key opens and a size query on the value succeeds; no data is read.
    ''' </summary>
    Public Shared Function ExisteValor(ByVal root As RootKey, ByVal clave As String, ByVal valor As String) As Boolean
        Dim hKey As Integer

        'Primero abrimos la clave
        If (WinApi.RegOpenKeyEx(root, clave, 0, KEY_ALL_ACCESS, hKey) = ERROR_SUCCESS) Then
            'Obtenemos el tamaño del buffer que vamos a usar para almacernar el resultado
            Dim lendata, lendata_real As Integer
            lendata = 0
            lendata_real = 0

            'Consultamos el tamaño del buffer
            If WinApi.RegQueryValueEx(hKey, valor, 0, lendata_real, Nothing, lendata) = ERROR_SUCCESS Then
                'El valor existe, por lo tanto retornamos verdadero
                ExisteValor = True
            Else
                ExisteValor = False
            End If

        Else
            ExisteValor = False
        End If

        If Not hKey = Nothing Then
            WinApi.RegCloseKey(hKey)
        End If

    End Function

    ''' <summary>
    ''' Formats a listed value for display: strings as text, DWORDs as decimal, multi-strings joined
    ''' with " || ", anything else as hex bytes.
    ''' </summary>
    Public Shared Function ValorRegistroACadena(ByVal v As valor_registro) As String
        Dim s As String
        Select Case v.tipo
            Case REG_SZ
                s = System.Text.Encoding.Unicode.GetString(v.data, 0, v.data.Length())
            Case REG_EXPAND_SZ
                s = System.Text.Encoding.Unicode.GetString(v.data, 0, v.data.Length())
            Case REG_DWORD
                ' Str puts a leading space before non-negative numbers, e.g. 5 gives " 5", and the
                ' RTrim at the end leaves it.
                s = Str(BitConverter.ToInt32(v.data, 0))
            Case REG_MULTI_SZ
                ' The last 4 bytes are the two closing nulls: "a\0b\0\0" is 10 bytes, the first 6
                ' decode to "a\0b", and the join gives "a || b".
                s = System.Text.Encoding.Unicode.GetString(v.data, 0, v.data.Length() - 4)
                Dim vs() As String = Split(s, vbNullChar)

                s = Join(vs, " || ")
            Case Else
                s = ""
                ' Each byte becomes two hex digits and a space, e.g. {1, 171} gives "01 AB ".
                For x As Integer = 0 To v.data.Length() - 1
                    s = s & Hex(v.data(x)).PadLeft(2, "0"c) & " "

                Next
        End Select


        Dim caracteres(0) As Char
        caracteres(0) = vbNullChar

        ' Trailing nulls go first, then trailing spaces, so the hex example ends as "01 AB".
        Return RTrim((s.TrimEnd(caracteres)))
    End Function

    ''' <summary>
    ''' Same as ValorRegistroACadena, but multi-strings are not joined and fall through to the hex
    ''' form, which CadenaGuardarAValorRegistro can parse back.
    ''' </summary>
    Public Shared Function ValorRegistroACadenaGuardar(ByVal v As valor_registro) As String
        Dim s As String
        Select Case v.tipo
            Case REG_SZ
                s = System.Text.Encoding.Unicode.GetString(v.data, 0, v.data.Length())
            Case REG_EXPAND_SZ
                s = System.Text.Encoding.Unicode.GetString(v.data, 0, v.data.Length())
            Case REG_DWORD
                s = Str(BitConverter.ToInt32(v.data, 0))
            ' Every type other than REG_SZ, REG_EXPAND_SZ and REG_DWORD, REG_MULTI_SZ included, is
            ' written as space-separated hex bytes.
            Case Else
                s = ""
                For x As Integer = 0 To v.data.Length() - 1
                    s = s & Hex(v.data(x)).PadLeft(2, "0"c) & " "

                Next
        End Select

        Dim caracteres(0) As Char
        caracteres(0) = vbNullChar


        Return RTrim((s.TrimEnd(caracteres)))
    End Function

    ''' <summary>
    ''' Rebuilds a valor_registro from the text made by ValorRegistroACadenaGuardar.
    ''' </summary>
    Public Shared Function CadenaGuardarAValorRegistro(ByVal nombre As String, ByVal tipo As Integer, ByVal valor As String) As valor_registro
        Dim rvalor As New valor_registro
        Select Case tipo
            Case REG_SZ
                ReDim rvalor.data(Len(valor) - 1)
                rvalor.data = System.Text.Encoding.Unicode.GetBytes(valor.ToCharArray())
            Case REG_EXPAND_SZ
                ReDim rvalor.data(Len(valor) - 1)
                rvalor.data = System.Text.Encoding.Unicode.GetBytes(valor.ToCharArray())
            Case REG_DWORD
                ReDim rvalor.data(3)
                ' Val reads the number and skips the leading space left by Str, so " 5" becomes
                ' bytes 5, 0, 0, 0.
                rvalor.data = BitConverter.GetBytes(CInt(Val(valor)))
            Case Else
                'Byte array
                Dim sb() As String
                ' Trim drops the outer spaces so the split gives only hex tokens, e.g. "01 AB"
                ' gives {"01","AB"}.
                sb = Split(Trim(valor), " ")
                ReDim rvalor.data(sb.Length() - 1)
                For x As Integer = 0 To sb.Length() - 1

                    ' The "&h" prefix makes Val read the token as hex: "AB" gives 171.
                    rvalor.data(x) = CByte(Val("&h" & sb(x)))

                Next
        End Select

        rvalor.tipo = tipo
        rvalor.nombre = nombre
        Return rvalor
    End Function

    ''' <summary>
    ''' Deletes one value from clave; the result is True only when RegDeleteValue reports success.
    ''' </summary>
    Public Shared Function DeleteValue(ByVal root As RootKey, ByVal clave As String, ByVal valor As String) As Boolean
        Dim hKey As Integer

        If (WinApi.RegOpenKeyEx(root, clave, 0, KEY_ALL_ACCESS, hKey) = ERROR_SUCCESS) Then
            'Borramos el valor
            Dim ret As Integer = WinApi.RegDeleteValue(hKey, valor)
            ' When the key can't be opened this line isn't reached, so the result keeps its
            ' Boolean default, False.
            DeleteValue = (ret = ERROR_SUCCESS)
        End If

        If Not hKey = Nothing Then
            WinApi.RegCloseKey(hKey)

        End If

    End Function

End Class
