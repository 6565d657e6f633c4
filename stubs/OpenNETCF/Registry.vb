' Stand-in for OpenNETCF.Win32.Registry and RegistryKey: the device registry through the coredll
' stand-in, the same registry CalmeTor's own Registry class reaches.

<Module: DefaultCharSet(CharSet.Unicode)>

Namespace Win32

    Public NotInheritable Class Registry
        Public Shared ReadOnly ClassesRoot As New RegistryKey(&H80000000UI, "HKEY_CLASSES_ROOT")
        Public Shared ReadOnly CurrentUser As New RegistryKey(&H80000001UI, "HKEY_CURRENT_USER")
        Public Shared ReadOnly LocalMachine As New RegistryKey(&H80000002UI, "HKEY_LOCAL_MACHINE")

        Private Sub New()
        End Sub
    End Class

    ''' <summary>
    ''' An open key. REG_DWORD values read as UInteger, REG_SZ as String, REG_MULTI_SZ as String(),
    ''' REG_BINARY as Byte(); a missing value or key reads as Nothing.
    ''' </summary>
    Public Class RegistryKey
        Private Const REG_SZ As Integer = 1, REG_EXPAND_SZ As Integer = 2, REG_BINARY As Integer = 3
        Private Const REG_DWORD As Integer = 4, REG_MULTI_SZ As Integer = 7

        <DllImport("coredll.dll")> Private Shared Function RegOpenKeyEx(ByVal hKey As UInteger, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As UInteger) As Integer
        End Function
        <DllImport("coredll.dll")> Private Shared Function RegCreateKeyEx(ByVal hKey As UInteger, ByVal lpSubKey As String, ByVal Reserved As Integer, ByVal lpClass As String, ByVal dwOptions As Integer, ByVal samDesired As Integer, ByVal lpSecurityAttributes As IntPtr, ByRef phkResult As UInteger, ByRef lpdwDisposition As Integer) As Integer
        End Function
        <DllImport("coredll.dll")> Private Shared Function RegCloseKey(ByVal hKey As UInteger) As Integer
        End Function
        <DllImport("coredll.dll")> Private Shared Function RegQueryValueEx(ByVal hKey As UInteger, ByVal lpValueName As String, ByVal lpReserved As IntPtr, ByRef lpType As Integer, ByVal lpData() As Byte, ByRef lpcbData As Integer) As Integer
        End Function
        <DllImport("coredll.dll")> Private Shared Function RegSetValueEx(ByVal hKey As UInteger, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByVal lpData() As Byte, ByVal cbData As Integer) As Integer
        End Function
        <DllImport("coredll.dll")> Private Shared Function RegDeleteValue(ByVal hKey As UInteger, ByVal lpValueName As String) As Integer
        End Function
        <DllImport("coredll.dll")> Private Shared Function RegQueryInfoKey(ByVal hKey As UInteger, ByVal lpClass As IntPtr, ByVal lpcbClass As IntPtr, ByVal lpReserved As IntPtr, ByRef lpcSubKeys As Integer, ByRef lpcbMaxSubKeyLen As Integer, ByRef lpcbMaxClassLen As Integer, ByRef lpcValues As Integer, ByRef lpcbMaxValueNameLen As Integer, ByRef lpcbMaxValueLen As Integer, ByVal lpcbSecurityDescriptor As IntPtr, ByVal lpftLastWriteTime As IntPtr) As Integer
        End Function

        Private ReadOnly handle As UInteger
        Private ReadOnly nombre As String

        Friend Sub New(ByVal handle As UInteger, ByVal nombre As String)
            Me.handle = handle
            Me.nombre = nombre
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return nombre
            End Get
        End Property

        Public Function OpenSubKey(ByVal name As String) As RegistryKey
            Return OpenSubKey(name, False)
        End Function

        ''' <summary>
        ''' Writable is ignored here, so a key opened read-only still accepts SetValue; the desktop
        ''' RegistryKey refuses writes to a key opened that way.
        ''' </summary>
        Public Function OpenSubKey(ByVal name As String, ByVal writable As Boolean) As RegistryKey
            Dim hKey As UInteger
            If RegOpenKeyEx(handle, name, 0, 0, hKey) <> 0 Then Return Nothing
            Return New RegistryKey(hKey, nombre & "\" & name)
        End Function

        Public Function CreateSubKey(ByVal name As String) As RegistryKey
            Dim hKey As UInteger, disposition As Integer
            If RegCreateKeyEx(handle, name, 0, Nothing, 0, 0, IntPtr.Zero, hKey, disposition) <> 0 Then Return Nothing
            Return New RegistryKey(hKey, nombre & "\" & name)
        End Function

        Public Function GetValue(ByVal name As String) As Object
            Dim type As Integer, size As Integer
            If RegQueryValueEx(handle, name, IntPtr.Zero, type, Nothing, size) <> 0 Then Return Nothing
            Dim data(size - 1) As Byte
            RegQueryValueEx(handle, name, IntPtr.Zero, type, data, size)
            Select Case type
                Case REG_DWORD
                    Return BitConverter.ToUInt32(data, 0)
                Case REG_SZ, REG_EXPAND_SZ
                    Dim texto As String = System.Text.Encoding.Unicode.GetString(data)
                    Dim fin As Integer = texto.IndexOf(ChrW(0))
                    Return If(fin < 0, texto, texto.Substring(0, fin))
                Case REG_MULTI_SZ
                    Return System.Text.Encoding.Unicode.GetString(data).TrimEnd(ChrW(0)).Split(ChrW(0))
                Case Else
                    Return data
            End Select
        End Function

        Public Sub SetValue(ByVal name As String, ByVal value As Object)
            Dim type As Integer, data() As Byte
            If TypeOf value Is Integer Then
                type = REG_DWORD
                data = BitConverter.GetBytes(CInt(value))
            ElseIf TypeOf value Is UInteger Then
                type = REG_DWORD
                data = BitConverter.GetBytes(CUInt(value))
            ElseIf TypeOf value Is String() Then
                type = REG_MULTI_SZ
                data = System.Text.Encoding.Unicode.GetBytes(String.Join(ChrW(0), CType(value, String())) & ChrW(0) & ChrW(0))
            ElseIf TypeOf value Is Byte() Then
                type = REG_BINARY
                data = value
            Else
                type = REG_SZ
                data = System.Text.Encoding.Unicode.GetBytes(value.ToString() & ChrW(0))
            End If
            RegSetValueEx(handle, name, 0, type, data, data.Length)
        End Sub

        ''' <summary>A missing value is no error.</summary>
        Public Sub DeleteValue(ByVal name As String)
            RegDeleteValue(handle, name)
        End Sub

        Public ReadOnly Property ValueCount() As Integer
            Get
                Dim subKeys, maxSubKey, maxClass, values, maxName, maxValue As Integer
                RegQueryInfoKey(handle, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero, subKeys, maxSubKey, maxClass, values, maxName, maxValue, IntPtr.Zero, IntPtr.Zero)
                Return values
            End Get
        End Property

        Public Sub Close()
            If handle < &H80000000UI Then RegCloseKey(handle)
        End Sub
    End Class

End Namespace
