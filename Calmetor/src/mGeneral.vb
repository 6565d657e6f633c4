Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' The start of CalmeTor and the globals and helpers every screen calls. Device facts come from
''' coredll, as on the Pocket PC; the shell's full-screen call is answered here, on the program's forms.
''' </summary>
Public Module mGeneral

    ''' <summary>Set by any tweak that needs a soft reset to apply; the menu offers it on leaving.</summary>
    Public RegChd As Boolean
    ''' <summary>Whether one of the screens has the focus, which MantienePortrait needs.</summary>
    Public tengofoco As Boolean
    ''' <summary>Makes the file picker list every file (*.*) instead of programs (*.EXE).</summary>
    Public vTodo As Boolean
    ''' <summary>The file and folder last chosen in the picker, FOpenFTWK.</summary>
    Public _filename As String = ""
    Public _filepath As String = ""
    ''' <summary>Whether this copy is sold through Handango, which About then names.</summary>
    Public Handango As Boolean

    Public Const SHFS_HIDESTARTICON As Integer = &H20
    Public Const HKEY_LOCAL_MACHINE As Registry.RootKey = Registry.RootKey.LocalMachine
    Public Const HKEY_CURRENT_USER As Registry.RootKey = Registry.RootKey.CurrentUser

    Private Const IOCTL_HAL_REBOOT As Integer = &H101003C
    Private Const SPI_GETOEMINFO As Integer = 258
    Private Const CSIDL_STARTUP As Integer = 7

    <DllImport("coredll.dll")> Private Function KernelIoControl(ByVal dwIoControlCode As Integer, ByVal lpInBuf As IntPtr, ByVal nInBufSize As Integer, ByVal lpOutBuf As IntPtr, ByVal nOutBufSize As Integer, ByRef lpBytesReturned As Integer) As Boolean
    End Function
    <DllImport("coredll.dll")> Private Function GetVersionEx(ByVal lpVersionInformation() As Byte) As Boolean
    End Function
    <DllImport("coredll.dll")> Private Function SystemParametersInfo(ByVal uiAction As Integer, ByVal uiParam As Integer, ByVal pvParam As System.Text.StringBuilder, ByVal fWinIni As Integer) As Boolean
    End Function
    <DllImport("coredll.dll")> Private Function GetUserDefaultUILanguage() As Short
    End Function
    <DllImport("coredll.dll")> Private Function GetSystemDefaultUILanguage() As Short
    End Function
    <DllImport("coredll.dll")> Private Sub GlobalMemoryStatus(ByVal lpBuffer() As Integer)
    End Sub
    <DllImport("coredll.dll")> Private Function SHGetSpecialFolderPath(ByVal hwndOwner As IntPtr, ByVal lpszPath As System.Text.StringBuilder, ByVal nFolder As Integer, ByVal fCreate As Boolean) As Boolean
    End Function
    <DllImport("coredll.dll")> Private Function CreateProcess(ByVal pszImageName As String, ByVal pszCmdLine As String, ByVal psaProcess As IntPtr, ByVal psaThread As IntPtr, ByVal fInheritHandles As Boolean, ByVal fdwCreate As Integer, ByVal pvEnvironment As IntPtr, ByVal pszCurDir As IntPtr, ByVal psiStartInfo As IntPtr, ByVal pProcInfo() As Integer) As Boolean
    End Function
    <DllImport("coredll.dll", EntryPoint:="DeleteFile")> Private Function DeleteFileW(ByVal lpFileName As String) As Boolean
    End Function
    <DllImport("wininet.dll")> Private Function InternetGetConnectedState(ByRef lpdwFlags As Integer, ByVal dwReserved As Integer) As Boolean
    End Function

    Public Sub Main()
        Application.Run(New fMenu)
    End Sub

    ''' <summary>Spanish texts, on a device whose language is Spanish.</summary>
    Public ReadOnly Property SiTrad() As Boolean
        Get
            Return Idioma = "SPA"
        End Get
    End Property

    ''' <summary>The language of the device's screens: "ENG", "SPA", "GER", "FRN", "POR" or "ITA".</summary>
    Public ReadOnly Property Idioma() As String
        Get
            Return CodigoIdioma(GetUserDefaultUILanguage())
        End Get
    End Property

    ''' <summary>The language the device's system (its ROM) is in, with the same codes.</summary>
    Public ReadOnly Property CheckLang() As String
        Get
            Return CodigoIdioma(GetSystemDefaultUILanguage())
        End Get
    End Property

    ''' <summary>The code of a language ID's primary language (its low ten bits).</summary>
    Private Function CodigoIdioma(ByVal langId As Short) As String
        Select Case langId And &H3FF
            Case &H9 : Return "ENG"
            Case &HA : Return "SPA"
            Case &H7 : Return "GER"
            Case &HC : Return "FRN"
            Case &H16 : Return "POR"
            Case &H10 : Return "ITA"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>Major, minor and build of the device's Windows CE.</summary>
    Private Function Version() As Integer()
        Dim info(275) As Byte
        BitConverter.GetBytes(info.Length).CopyTo(info, 0)
        GetVersionEx(info)
        Return New Integer() {BitConverter.ToInt32(info, 4), BitConverter.ToInt32(info, 8), BitConverter.ToInt32(info, 12)}
    End Function

    ''' <summary>
    ''' "PPC2000" and "PPC2002" (CE 3.0, builds before and from 11000), "WM2003" (CE 4.20) or
    ''' "WM2003SE" (CE 4.21 on); "" for any other system.
    ''' </summary>
    Public Function OSType() As String
        Dim v() As Integer = Version()
        If v(0) = 3 Then Return If(v(2) >= 11000, "PPC2002", "PPC2000")
        If v(0) = 4 Then Return If(v(1) >= 21, "WM2003SE", "WM2003")
        Return ""
    End Function

    ''' <summary>The device's Windows CE version, such as "4.21.1088".</summary>
    Public ReadOnly Property OSVersion() As String
        Get
            Return String.Join(".", Array.ConvertAll(Version(), Function(n As Integer) n.ToString()))
        End Get
    End Property

    ''' <summary>The maker's name for the device model, such as "hp iPAQ h5500".</summary>
    Public ReadOnly Property strOEM() As String
        Get
            Dim oem As New System.Text.StringBuilder(128)
            SystemParametersInfo(SPI_GETOEMINFO, oem.Capacity * 2, oem, 0)
            Return oem.ToString()
        End Get
    End Property

    ''' <summary>How many times the device has started (HKLM\Comm Bootcount).</summary>
    Public ReadOnly Property BootTimes() As String
        Get
            Return Registry.GetInt(HKEY_LOCAL_MACHINE, "Comm", "Bootcount").ToString()
        End Get
    End Property

    ''' <summary>A VGA device: 480 pixels or more across its shorter side.</summary>
    Public Function isVGA() As Boolean
        Return Math.Min(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height) >= 480
    End Function

    ''' <summary>The device's memory in MB.</summary>
    Public Function TotalMemory() As Integer
        Dim estado(7) As Integer
        estado(0) = 32
        GlobalMemoryStatus(estado)
        Return CInt(CUInt(estado(2) And &HFFFFFFFFL) \ (1024 * 1024))
    End Function

    ''' <summary>The device's Startup folder, whose programs run when it starts.</summary>
    Public Function StartUpPath() As String
        Dim ruta As New System.Text.StringBuilder(260)
        SHGetSpecialFolderPath(IntPtr.Zero, ruta, CSIDL_STARTUP, False)
        Return ruta.ToString()
    End Function

    ''' <summary>The folder of the program, with device separators.</summary>
    Public Function AppPath() As String
        Return Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location).Replace("/", "\")
    End Function

    ''' <summary>Deletes a file through the device; throws when the device holds it open.</summary>
    Public Sub DeleteFile(ByVal archivo As String)
        If Not DeleteFileW(archivo) Then Throw New IOException("Cannot delete " & archivo & ": it is in use.")
    End Sub

    ''' <summary>
    ''' Unpacks one entry of the zip archive into the folder, over any file of that name. Throws
    ''' FileNotFoundException when the entry is missing, IOException when it cannot write.
    ''' </summary>
    Public Sub Unzip(ByVal archivo As String, ByVal carpeta As String, ByVal nombre As String)
        Using zip As New ZipArchive(File.OpenRead(archivo), ZipArchiveMode.Read)
            Dim entrada As ZipArchiveEntry = zip.GetEntry(nombre)
            If entrada Is Nothing Then Throw New FileNotFoundException(nombre & " is not in " & archivo, nombre)
            Using origen As Stream = entrada.Open(), destino As Stream = File.Create(carpeta & "\" & nombre)
                origen.CopyTo(destino)
            End Using
        End Using
    End Sub

    Public Function FileSize(ByVal carpeta As String, ByVal nombre As String) As Long
        Return New FileInfo(carpeta & "\" & nombre).Length
    End Function

    ''' <summary>Two hex digits a byte, in order: {&amp;H12, &amp;H34, &amp;H56, 0} gives "12345600".</summary>
    Public Function ToHexString(ByVal bytes() As Byte) As String
        Return BitConverter.ToString(bytes).Replace("-", "")
    End Function

    ''' <summary>The binary digits of a value; padded, all 32 of them.</summary>
    Public Function LongToBinary(ByVal valor As Long, ByVal rellenar As Boolean) As String
        Dim binario As String = Convert.ToString(valor, 2)
        Return If(rellenar, binario.PadLeft(32, "0"c), binario)
    End Function

    Public Function BinaryToLong(ByVal binario As String) As Long
        Return Convert.ToInt64(binario, 2)
    End Function

    ''' <summary>The storage card a stored path lies on: "\Storage Card\Temp" gives "Storage Card".</summary>
    Public Function GetDriveName(ByVal ruta As String) As String
        Dim partes() As String = ruta.TrimStart("\"c).Split("\"c)
        Return partes(0)
    End Function

    Public Function IsConnected() As Boolean
        Dim estado As Integer
        Return InternetGetConnectedState(estado, 0)
    End Function

    ''' <summary>Starts a program on the device with the arguments.</summary>
    Public Function Execute(ByVal programa As String, ByVal argumentos As String) As Boolean
        Dim proceso(3) As Integer
        Return CreateProcess(programa, argumentos, IntPtr.Zero, IntPtr.Zero, False, 0, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero, proceso)
    End Function

    ''' <summary>Soft resets the device, which applies the registry changes and ends the program.</summary>
    Public Sub ResetPocketPC()
        KernelIoControl(IOCTL_HAL_REBOOT, IntPtr.Zero, 0, IntPtr.Zero, 0, 0)
    End Sub

    ''' <summary>The window that holds the mouse capture: the program's form that took it.</summary>
    Public Function GetCapture() As IntPtr
        For Each f As Form In Application.OpenForms
            If f.Capture Then Return f.Handle
        Next
        Return IntPtr.Zero
    End Function

    ''' <summary>
    ''' The shell's full-screen call. On the Pocket PC a screen fills the display, its toolbar in the
    ''' menu bar at the bottom; here it does so on the desktop's screen.
    ''' </summary>
    Public Function SHFullScreen(ByVal hwndRequester As IntPtr, ByVal dwState As Integer) As Boolean
        Dim pantalla As Form = TryCast(Control.FromHandle(hwndRequester), Form)
        If pantalla Is Nothing Then Return False
        For Each barra As ToolBar In pantalla.Controls.OfType(Of ToolBar)()
            barra.Dock = DockStyle.Bottom
        Next
        pantalla.Bounds = Screen.PrimaryScreen.WorkingArea
        Return True
    End Function

    ''' <summary>One of the program's icons, embedded as Calmetor.&lt;name&gt;.ico.</summary>
    Public Function GetIcon(ByVal name As String) As Icon
        Dim iconImage As Icon
        Dim Assembly As Assembly
        Dim input As Stream

        Assembly = System.Reflection.Assembly.GetExecutingAssembly
        ' The resource name is assembly name, dot, name, ".ico". For example, an assembly named
        ' App with "home" gives "App.home.ico".
        input = Assembly.GetManifestResourceStream(Assembly.GetName.Name & "." & name & ".ico")
        iconImage = New Icon(input)

        Return iconImage

    End Function

End Module
