Imports Calmetor.mGeneral

Public Class InternetTests
    Inherits DeviceTest

    ''' <summary>
    ''' Key paths shared by the rows below. IS_ is also the base of the older User Agent and Cache
    ''' keys checked for Pocket PC 2002.
    ''' </summary>
    Const IS_ As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings"
    Const NF As String = "Software\access.co.jp\NetFront3\"
    Const TS As String = "Software\Microsoft\Terminal Server Client\Default"

    ''' <summary>
    ''' Reflection reaches the form's boxes through its non-public instance properties, so each
    ''' theory row can name its box as a string.
    ''' </summary>
    Private Shared Function Caja(ByVal f As fInternet, ByVal nombre As String) As CheckBox
        Return CType(GetType(fInternet).GetProperty(nombre, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), CheckBox)
    End Function

    ''' <summary>
    ''' Opens the key under HKLM or HKCU and converts the value with CStr, so a number reads back as
    ''' its decimal digits, such as "65535". The key must exist.
    ''' </summary>
    Private Shared Function Valor(ByVal raiz As String, ByVal clave As String, ByVal nombre As String) As String
        Dim k As OpenNETCF.Win32.RegistryKey = If(raiz = "HKLM", OpenNETCF.Win32.Registry.LocalMachine, OpenNETCF.Win32.Registry.CurrentUser).OpenSubKey(clave)
        Return CStr(k.GetValue(nombre))
    End Function

    ''' <summary>
    ''' Each row gives the box, the root, the key, the value name, the value that ticking writes,
    ''' the value that unticking writes, and the system version to pose, empty for the default
    ''' device.
    ''' </summary>
    <Theory>
    <InlineData("CheckBoxEx1", "HKLM", IS_ & "\5.0\User Agent", "Platform", "Windows NT 5.0", "Windows CE", "")>
    <InlineData("CheckBoxEx2", "HKLM", IS_, "ClearTypeText", "1", "0", "")>
    <InlineData("CheckBoxEx7", "HKCU", IS_, "MaxConnectionsPerServer", "8", "4", "")>
    <InlineData("CheckBoxEx18", "HKLM", "Software\Microsoft\Internet Explorer\Navigation", "4-Way Nav", "0", "1", "")>
    <InlineData("CheckBox1", "HKCU", "Software\Microsoft\Internet Explorer\Main", "ZoomSetting", "1", "2", "")>
    <InlineData("CheckBoxEx10", "HKCU", IS_, "DisableCachingOfSSLPages", "0", "1", "")>
    <InlineData("CheckBoxEx11", "HKLM", IS_, "Security_RunActiveXControls", "0", "1", "")>
    <InlineData("CheckBoxEx12", "HKLM", IS_, "Security_RunScripts", "0", "1", "")>
    <InlineData("CheckBoxEx13", "HKCU", "Software\Microsoft\Internet Explorer\Main", "ShowScriptErrors", "1", "0", "")>
    <InlineData("CheckBoxEx14", "HKCU", "Software\Microsoft\Inbox\Settings", "MsgListHeaderFont", "Tahoma,100", "Tahoma,80", "4.20.1081")>
    <InlineData("CheckBoxEx15", "HKLM", "Software\Microsoft\Inbox", "ForceOffSSL", "1", "0", "")>
    <InlineData("CheckBoxEx17", "HKLM", "ControlPanel\Network", "Hide", "0", "1", "")>
    <InlineData("CheckBoxEx9", "HKLM", "Comm\Tcpip\Parms", "TcpWindowSize", "65535", "32768", "")>
    <InlineData("CheckBoxEx16", "HKLM", "Drivers\BuiltIn\ZeroConfig", "Dll", "XWZCSVC.dllX", "WZCSVC.dll", "")>
    Public Sub Each_tweak_writes_its_value_and_reads_back_after_reopening(ByVal fila As String, ByVal raiz As String, ByVal clave As String, ByVal nombre As String, ByVal marcado As String, ByVal desmarcado As String, ByVal os As String)
        ' CheckBoxEx14 is enabled only on older systems, so its row poses as 4.20.
        If os <> "" Then Ajuste("OSVersion", os)
        Dim f As New fInternet
        f.Show()
        Assert.True(Caja(f, fila).Enabled)
        ' The box starts as the default device left it. Two toggles test both directions, each
        ' after reopening, so the state shown comes from the registry and not from the form.
        Dim esperado As Boolean = Not Caja(f, fila).Checked
        For vuelta As Integer = 1 To 2
            Clic(Caja(f, fila))
            f = Reabre(f)
            Assert.Equal(esperado, Caja(f, fila).Checked)
            Assert.Equal(If(esperado, marcado, desmarcado), Valor(raiz, clave, nombre))
            esperado = Not esperado
        Next
        f.Close()
    End Sub

    <Fact>
    Public Sub The_card_rows_list_the_cards_and_move_their_folders_to_the_chosen_one()
        ' Two cards are posed. Each combo lists them in that order, then Windows, and starts on
        ' Windows.
        Ajuste("StorageCards", "Storage Card;SD Card")
        Dim f As New fInternet
        f.Show()
        ' Until Inbox itself keeps attachments on a card, its row stays off.
        Assert.False(f.CheckBoxEx8.Enabled)
        Assert.Equal("Attachments saved in RAM", f.CheckBoxEx8.Text)
        ' Setting AttsOnCard makes the attachments row usable once the screen reopens.
        Registry.SetInt(HKEY_CURRENT_USER, "Software\Microsoft\Inbox\Settings", "AttsOnCard", 1)
        f = Reabre(f)
        Dim combos() As ComboBox = {f.ComboBox1, f.ComboBox2, f.ComboBox3}
        For Each c As ComboBox In combos
            Assert.Equal(New String() {"Storage Card", "SD Card", "Windows"}, c.Items.Cast(Of String)().ToArray())
            Assert.Equal("Windows", c.Text)
            ' The card is selected before ticking, so the tick moves that row's folder onto it.
            c.SelectedItem = "SD Card"
        Next
        Clic(f.CheckBoxEx3) : Clic(f.CheckBoxEx4) : Clic(f.CheckBoxEx8)
        f = Reabre(f)
        combos = New ComboBox() {f.ComboBox1, f.ComboBox2, f.ComboBox3}
        Assert.True(f.CheckBoxEx3.Checked AndAlso f.CheckBoxEx4.Checked AndAlso f.CheckBoxEx8.Checked)
        Assert.All(combos, Sub(c) Assert.Equal("SD Card", c.Text))
        ' Temporary files, the DatabaseLocation folder and attachments each move under \SD Card.
        ' The change also sets RegChd, so a soft reset is offered on leaving.
        Assert.Equal("\SD Card\Temporary Internet Files\", Valor("HKCU", "Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", "Cache"))
        Assert.Equal("\SD Card\AvantGo", Valor("HKCU", "Software\AvantGo", "DatabaseLocation"))
        Assert.Equal("\SD Card\Attachments", Valor("HKCU", "Software\Microsoft\MAPI", "AttachPath"))
        Assert.True(RegChd)

        ' Unticking all three moves the folders back under \Windows, and the attachments row
        ' reopens disabled, as before AttsOnCard was set.
        Clic(f.CheckBoxEx3) : Clic(f.CheckBoxEx4) : Clic(f.CheckBoxEx8)
        f = Reabre(f)
        Assert.False(f.CheckBoxEx3.Checked OrElse f.CheckBoxEx4.Checked OrElse f.CheckBoxEx8.Enabled)
        Assert.All(New ComboBox() {f.ComboBox1, f.ComboBox2, f.ComboBox3}, Sub(c) Assert.Equal("Windows", c.Text))
        Assert.Equal("\Windows\Profiles\guest\Temporary Internet Files\", Valor("HKCU", "Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", "Cache"))
        Assert.Equal("\Windows\AvantGo", Valor("HKCU", "Software\AvantGo", "DatabaseLocation"))
        Assert.Equal("\Windows\Messaging\Attachments", Valor("HKCU", "Software\Microsoft\MAPI", "AttachPath"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Without_a_card_the_card_rows_are_pinned_to_Windows()
        ' Neither an empty list nor one naming only Network gives a usable card. Each combo then
        ' holds only Windows and is disabled, and the three card rows are disabled.
        For Each tarjetas As String In New String() {"", "Network"}
            Ajuste("StorageCards", tarjetas)
            Dim f As New fInternet
            f.Show()
            For Each c As ComboBox In New ComboBox() {f.ComboBox1, f.ComboBox2, f.ComboBox3}
                Assert.Equal(New String() {"Windows"}, c.Items.Cast(Of String)().ToArray())
                Assert.False(c.Enabled)
            Next
            Assert.False(f.CheckBoxEx3.Enabled OrElse f.CheckBoxEx4.Enabled OrElse f.CheckBoxEx8.Enabled)
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub NetFront_3_passes_as_IE_6_through_its_custom_user_agent()
        Dim f As New fInternet
        f.Show()
        ' Both user-agent rows start disabled. Creating UseCustomUA under BrowserPref enables
        ' CheckBoxEx5 only.
        Assert.False(f.CheckBoxEx5.Enabled OrElse f.CheckBoxEx6.Enabled)
        Registry.SetInt(HKEY_CURRENT_USER, NF & "BrowserPref", "UseCustomUA", 0)
        f = Reabre(f)
        Assert.True(f.CheckBoxEx5.Enabled)
        Assert.False(f.CheckBoxEx6.Enabled)
        ' Ticking turns UseCustomUA to 1 and writes a CustomUAName that claims MSIE 6.0.
        Clic(f.CheckBoxEx5)
        f = Reabre(f)
        Assert.True(f.CheckBoxEx5.Checked)
        Assert.Equal("1", Valor("HKCU", NF & "BrowserPref", "UseCustomUA"))
        Assert.Contains("MSIE 6.0", Valor("HKCU", NF & "BrowserPref", "CustomUAName"))
        f.Close()
    End Sub

    <Fact>
    Public Sub NetFront_3_1_switches_between_its_two_user_agent_slots()
        ' A UA key holding UAIndex, together with the named slots UAData0, UAData6 and UAData7, is
        ' the layout that enables CheckBoxEx6.
        Registry.SetString(HKEY_CURRENT_USER, NF & "UAData0", "name", "NetFront")
        Registry.SetInt(HKEY_CURRENT_USER, NF & "UA", "UAIndex", 0)
        Registry.SetString(HKEY_CURRENT_USER, NF & "UAData6", "name", "")
        Registry.SetString(HKEY_CURRENT_USER, NF & "UAData7", "name", "")
        Dim f As New fInternet
        f.Show()
        Assert.True(f.CheckBoxEx6.Enabled)
        ' Ticking CheckBoxEx6 points UAIndex at slot 6, whose UA string names Windows CE.
        Clic(f.CheckBoxEx6)
        f = Reabre(f)
        Assert.True(f.CheckBoxEx6.Checked)
        Assert.Equal("6", Valor("HKCU", NF & "UA", "UAIndex"))
        Assert.Contains("Windows CE", Valor("HKCU", NF & "UAData6", "UA"))
        ' The two rows exclude each other. Ticking CheckBoxEx5 unticks CheckBoxEx6 at once and
        ' points UAIndex at slot 7, whose AppName names MSIE.
        Clic(f.CheckBoxEx5)
        Assert.False(f.CheckBoxEx6.Checked)
        f = Reabre(f)
        Assert.True(f.CheckBoxEx5.Checked)
        Assert.False(f.CheckBoxEx6.Checked)
        Assert.Equal("7", Valor("HKCU", NF & "UA", "UAIndex"))
        Assert.Contains("MSIE", Valor("HKCU", NF & "UAData7", "AppName"))
        ' Unticking the remaining row points UAIndex back at slot 0, and neither box is ticked on
        ' reopening.
        Clic(f.CheckBoxEx5)
        f = Reabre(f)
        Assert.False(f.CheckBoxEx5.Checked OrElse f.CheckBoxEx6.Checked)
        Assert.Equal("0", Valor("HKCU", NF & "UA", "UAIndex"))
        f.Close()
    End Sub

    <Fact>
    Public Sub The_Terminal_Server_port_is_kept_and_an_empty_one_refused()
        Using d As New Dialogos
            Dim f As New fInternet
            f.Show()
            ' The box shows the stored Server Port, 3389 on the default device, and Button1 stores
            ' a new one.
            Assert.Equal("3389", f.TextBox1.Text)
            f.TextBox1.Text = "4000"
            Clic(f.Button1)
            f = Reabre(f)
            Assert.Equal("4000", f.TextBox1.Text)
            ' An empty port is refused with a message, and the stored 4000 stays.
            f.TextBox1.Text = ""
            Clic(f.Button1)
            Assert.Equal(New String() {"Sorry, Port value should be a number greater than 0 and less than 65536"}, d.Mensajes)
            Assert.Equal(4000, Registry.GetInt(HKEY_CURRENT_USER, TS, "Server Port"))
            ' PictureBox5 restores 3389 in both the box and the registry.
            Clic(f.PictureBox5)
            Assert.Equal("3389", f.TextBox1.Text)
            Assert.Equal(3389, Registry.GetInt(HKEY_CURRENT_USER, TS, "Server Port"))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub A_Spanish_device_gets_Spanish_captions_and_messages()
        ' Spanish covers the tab names, the box captions and the port message, which here ends
        ' with a full stop, unlike the English one.
        Ajuste("UILanguage", "0x0C0A")
        Using d As New Dialogos
            Dim f As New fInternet
            f.Show()
            Assert.Equal(New String() {"PIE", "Bandeja", "Seguridad", "Red"}, f.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray())
            Assert.Equal("Pasar como IE 6.0", f.CheckBoxEx1.Text)
            Assert.Equal("Desactivar Cero Configuración", f.CheckBoxEx16.Text)
            Assert.Equal("Letras Pequeñas en PIE", f.CheckBox1.Text)
            f.TextBox1.Text = ""
            Clic(f.Button1)
            Assert.Equal(New String() {"Lo siento, El valor del Puerto tiene que ser mayor que 0 y menor que 65536."}, d.Mensajes)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Rows_follow_the_system_and_the_features_the_device_holds()
        Dim f As New fInternet
        f.Show()
        ' Windows Mobile 2003 SE needs no larger inbox font.
        Assert.False(f.CheckBoxEx14.Enabled)
        ' These rows are enabled only while their setting exists. Deleting the ZeroConfig key and
        ' the 4-Way Nav value disables rows 16 and 18 on reopening, and without the
        ' DatabaseLocation and MAPI keys the card rows 4 and 8 open unticked.
        Assert.True(f.CheckBoxEx16.Enabled AndAlso f.CheckBoxEx17.Enabled AndAlso f.CheckBoxEx18.Enabled)
        Registry.DeleteKey(HKEY_LOCAL_MACHINE, "Drivers\BuiltIn\ZeroConfig")
        Registry.DeleteValue(HKEY_LOCAL_MACHINE, "Software\Microsoft\Internet Explorer\Navigation", "4-Way Nav")
        Registry.DeleteKey(HKEY_CURRENT_USER, "Software\AvantGo")
        Registry.DeleteKey(HKEY_CURRENT_USER, "SOFTWARE\Microsoft\MAPI")
        f = Reabre(f)
        Assert.False(f.CheckBoxEx16.Enabled OrElse f.CheckBoxEx18.Enabled OrElse f.CheckBoxEx4.Checked OrElse f.CheckBoxEx8.Checked)

        ' Pocket PC 2002 keeps its user agent and cache folders in the older keys.
        Ajuste("OSVersion", "3.0.11171")
        ' Each of these cache keys is created first, pointing under \Windows, so the cache row has
        ' the older layout to move.
        For Each k As String In New String() {"Content", "Paths", "Paths\Path1", "Paths\Path2", "Paths\Path3", "Paths\Path4"}
            Registry.SetString(HKEY_LOCAL_MACHINE, IS_ & "\Cache\" & k, "CachePath", "\Windows\Temporary Internet Files\")
        Next
        f = Reabre(f)
        Assert.True(f.CheckBoxEx14.Enabled)
        ' On Pocket PC 2002 the larger inbox font row is enabled, while the ZeroConfig and
        ' network-hiding rows are disabled.
        Assert.False(f.CheckBoxEx16.Enabled OrElse f.CheckBoxEx17.Enabled)
        ' Ticking CheckBoxEx1 here writes Windows NT 5.0 to the older User Agent key, while the
        ' 5.0 key reads Windows CE. The cache tick moves the Path4 cache path to the chosen card.
        Clic(f.CheckBoxEx1)
        f.ComboBox1.SelectedItem = "Storage Card"
        Clic(f.CheckBoxEx3)
        f = Reabre(f)
        Assert.True(f.CheckBoxEx1.Checked AndAlso f.CheckBoxEx3.Checked)
        Assert.Equal("Storage Card", f.ComboBox1.Text)
        Assert.Equal("Windows NT 5.0", Valor("HKLM", IS_ & "\User Agent", "Platform"))
        Assert.Equal("Windows CE", Valor("HKLM", IS_ & "\5.0\User Agent", "Platform"))
        Assert.Equal("\Storage Card\Temporary Internet Files\", Valor("HKLM", IS_ & "\Cache\Paths\Path4", "CachePath"))
        ' Unticking writes back the older agent's own values: version MSIE 3.02 and a Post
        ' Platform PPC entry of 240x320.
        Clic(f.CheckBoxEx1)
        f = Reabre(f)
        Assert.False(f.CheckBoxEx1.Checked)
        Assert.Equal("MSIE 3.02", Valor("HKLM", IS_ & "\User Agent", "Version"))
        Assert.Equal("240x320", Valor("HKLM", IS_ & "\User Agent\Post Platform", "PPC"))
        f.Close()
    End Sub
End Class
