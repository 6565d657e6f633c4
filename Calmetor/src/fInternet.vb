' Builds a tabbed settings screen that reads browser, mail and networking values from the device
' registry into check boxes, combo boxes and a port text box, then writes changes back as
' individual check boxes and buttons are clicked. Load prepares the toolbar icons, applies Spanish
' captions when SiTrad is set, hides the Start icon and finally runs CheckStatus, which fills the
' storage combo boxes and sets the starting state of the setting controls. The click handlers
' depend on that pass: several build paths from the combo text it leaves, and the user-agent
' handlers branch on the vNF31 field it sets. Most registry-writing handlers also raise the shared
' RegChd flag, while the ButtonEx handlers only show help text in the chosen language.
Option Strict Off
Option Explicit On 
Public Class fInternet
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' True when CheckStatus found a name value longer than one character under the UAData0 key;
    ''' CheckBoxEx5_Click and CheckBoxEx6_Click then write a UAIndex selection plus a UAData profile
    ''' instead of the BrowserPref custom-agent strings.
    ''' </summary>
    Public vNF31 As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Runs when the form first loads; what it sets up, including the combo box items CheckStatus
    ''' adds, is appended rather than replaced, so the form expects a single load.
    ''' </summary>
    Private Sub fInternet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A 192 DPI screen gets the 32-pixel home and help icons, any other DPI the 16-pixel qvga
        ' pair. Both branches add home first and help second, which fixes image 0 and image 1 for
        ' the toolbar buttons below.
        If HiRes.BuscaDPI() = 192 Then
            ImageList1.Images.Add(mGeneral.GetIcon("home"))
            ImageList1.Images.Add(mGeneral.GetIcon("help"))
            ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Else
            ImageList1.Images.Add(mGeneral.GetIcon("homeqvga"))
            ImageList1.Images.Add(mGeneral.GetIcon("helpqvga"))
            ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        End If

        ToolBar1.ImageList = ImageList1

        ' ToolBarButton1 shows the home image and ToolBarButton2 the help image;
        ' ToolBar1_ButtonClick maps the same two positions to closing the form and showing help.
        ToolBarButton1.ImageIndex = 0
        ToolBarButton2.ImageIndex = 1
        HiRes.AjustaADPI(Me)

        ' PictureBox5 is the resting image of the reset-port control and PictureBox6 its pressed
        ' image; the mouse handlers swap them so one is visible at a time.
        PictureBox5.Visible = True
        PictureBox6.Visible = False
        ' Translation must come before CheckStatus: when AttsOnCard reads as 0, CheckStatus
        ' overwrites CheckBoxEx8's caption with an English sentence, and running SPATrad
        ' afterwards would replace that with the Spanish storage caption.
        If mGeneral.SiTrad Then SPATrad()
        ' 3389 is the shown default; CheckStatus replaces it only when a Server Port value exists,
        ' and puts 3389 back if that read fails.
        TextBox1.Text = "3389"
        HideStart()

        ' Runs last so the registry state overrides the defaults set above, including the port
        ' text and the picture and caption setup.
        CheckStatus()

    End Sub

    ''' <summary>
    ''' Fills the three storage combo boxes and sets each setting control's starting state from the
    ''' registry. Blocks are independent and most sit in their own Try, so a missing key or a value
    ''' of the wrong type leaves just that box unchecked. Several later blocks run only when the
    ''' storage-card block left a box enabled, so that block must stay first. Items are appended
    ''' without clearing, so this is meant to run once per form.
    ''' </summary>
    Function CheckStatus()
        Dim nm() As String
        Dim i As Integer
        Dim RegPath As String
        Dim RegDir As String
        ' Each returned name is used later as the first segment of a path, so a card named Storage
        ' Card leads to paths such as \Storage Card\History.
        nm = OpenNETCF.IO.StorageCard.GetStorageCardNames()
        Dim RegKey As OpenNETCF.Win32.RegistryKey
        ' Set when one of the listed names is the network entry; with it, a single returned name
        ' still means no card is present.
        Dim GotNetwork As Boolean = False
        Dim Values As UInteger
        'list external storage devices
        'we'll assume that they're all external
        'you could refine this list if you wanted to

        For i = 0 To nm.Length - 1
            ' Compared upper-cased, so Network in any letter case is left out of the combos and
            ' only flags GotNetwork.
            If nm(i).ToUpper() <> "NETWORK" Then
                ComboBox1.Items.Add(nm(i))
                ComboBox2.Items.Add(nm(i))
                ComboBox3.Items.Add(nm(i))
            Else
                GotNetwork = True
            End If
        Next
        ' Windows is appended after the cards so it is always the last choice; the handlers turn
        ' it into paths under \Windows, the main-memory location their unchecked states write.
        ComboBox1.Items.Add("Windows")
        ComboBox2.Items.Add("Windows")
        ComboBox3.Items.Add("Windows")


        Dim NoCF As Boolean = False
        ' Worked cases: names {Network} give GotNetwork and a length of 1, so NoCF is True; names
        ' {Network, Storage Card} give length 2, so the combos stay enabled; an empty list skips
        ' this test and is caught by the length check below.
        If GotNetwork = True And nm.Length = 1 Then
            NoCF = True
        End If

        ' With no card, the combos are pinned to Windows and the three card-location boxes are
        ' unchecked, disabled and greyed. Their Enabled state then gates the cache,
        ' DatabaseLocation and attachment reads further down, so those paths are never read on a
        ' card-less device.
        If nm.Length = 0 Or NoCF = True Then
            ComboBox1.Text = "Windows"
            ComboBox2.Text = "Windows"
            ComboBox3.Text = "Windows"

            ComboBox1.Enabled = False
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False

            CheckBoxEx3.Checked = False
            CheckBoxEx3.Enabled = False
            CheckBoxEx3.ForeColor = Color.Gray

            CheckBoxEx4.Checked = False
            CheckBoxEx4.Enabled = False
            CheckBoxEx4.ForeColor = Color.Gray

            CheckBoxEx8.Checked = False
            CheckBoxEx8.Enabled = False
            CheckBoxEx8.ForeColor = Color.Gray

        End If

        'Is Web Cache In The Cf?
        If CheckBoxEx3.Enabled = True Then
            ' OSType() containing 2003 selects where the cache path is read: the per-user Shell
            ' Folders Cache value, otherwise the machine-wide Cache\Content CachePath value.
            ' CheckBoxEx3_Click writes the same two places on the same test, so the read and the
            ' write stay paired.
            If InStr(OSType(), "2003") Then
                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True)
                RegDir = RegKey.GetValue("Cache")
                RegKey.Close()
            Else
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\Cache\Content", True)
                RegDir = RegKey.GetValue("CachePath")
                RegKey.Close()
            End If
            ' Searching for indow rather than Windows sidesteps the case of the first letter under
            ' InStr's default binary compare. A path such as \Windows\Profiles\guest\Temporary
            ' Internet Files\ unchecks the box; \Storage Card\Temporary Internet Files\ checks it
            ' and shows GetDriveName's result for that path.
            If InStr(RegDir, "indow") <> 0 Then
                CheckBoxEx3.Checked = False
                ComboBox1.Text = "Windows"
            Else
                CheckBoxEx3.Checked = True
                ComboBox1.Text = GetDriveName(RegDir)
            End If
        End If


        ' A Platform value containing CE, such as Windows CE, means the device identity is in use,
        ' so the desktop-identity box is unchecked; Windows NT 5.0, written by CheckBoxEx1_Click
        ' when checked, has no CE and checks it. The compare is case-sensitive, and any failure to
        ' open or read the key also leaves the box unchecked.
        Try
            'Pass As IE 6.0
            If InStr(OSType(), "2003") Then
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\5.0\User Agent", True)
            Else
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent", True)
            End If
            Dim RegPlatform As String
            RegPlatform = RegKey.GetValue("Platform")
            RegKey.Close()
            If InStr(RegPlatform, "CE") <> 0 Then
                CheckBoxEx1.Checked = False
            Else : CheckBoxEx1.Checked = True

            End If

        Catch ex As Exception
            CheckBoxEx1.Checked = False

        End Try

        'Caption In iNBOX
        If (InStr(1, OSType(), "SE", CompareMethod.Text)) Then
            ' Reached when OSType() contains SE in any letter case; the inbox font option is then
            ' unchecked and locked, matching the ButtonEx10 help text.
            CheckBoxEx14.Checked = False
            CheckBoxEx14.Enabled = False
            CheckBoxEx14.ForeColor = Color.Gray
        Else

            Try
                ' CreateSubKey opens the key, creating it when absent. If MsgListHeaderFont comes
                ' back as Nothing, the TrimEnd call below throws and the Catch unchecks the box.
                RegKey = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("software\microsoft\inbox\settings")
                Dim RegFont As String
                RegFont = RegKey.GetValue("MsgListHeaderFont")
                RegKey.Close()
                ' Worked values: Tahoma,80, written by CheckBoxEx14_Click when unchecked, contains
                ' 80 and unchecks the box; Tahoma,100, written when checked, does not and checks
                ' it.
                If InStr(1, RegFont.TrimEnd(), "80", CompareMethod.Text) <> 0 Then
                    CheckBoxEx14.Checked = False
                Else
                    CheckBoxEx14.Checked = True
                End If
            Catch ex As Exception
                CheckBoxEx14.Checked = False

            End Try
        End If
        ' Cleartype
        Try
            ' ClearTypeText of 1 checks the box and anything else unchecks it; CheckBoxEx2_Click
            ' writes only 1 or 0. Values is UInteger, so a value returned as another type fails
            ' DirectCast and lands in the Catch.
            RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings", True)
            Values = DirectCast(RegKey.GetValue("ClearTypeText"), UInteger)
            RegKey.Close()
            If Val(Values.ToString) = 1 Then
                CheckBoxEx2.Checked = True
            Else
                CheckBoxEx2.Checked = False
            End If
        Catch ex As Exception
            CheckBoxEx2.Checked = False

        End Try

        ' Skipped on card-less devices, where CheckBoxEx4 was disabled above and ComboBox2 already
        ' reads Windows.
        If CheckBoxEx4.Enabled = True Then
            'AvantGo File Path
            Try
                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\AvantGo", True)
                RegPath = RegKey.GetValue("DatabaseLocation")
                RegKey.Close()
            Catch ex As Exception
                ' A missing key or value is treated as the main-memory location, so the box starts
                ' unchecked.
                RegPath = "Windows"
            End Try

            ' Worked values: a DatabaseLocation under \Windows unchecks the box; one under a card
            ' folder checks it and puts GetDriveName's result in ComboBox2, the combo
            ' CheckBoxEx4_Click reads when building the path.
            If InStr(RegPath, "indows") <> 0 Then
                CheckBoxEx4.Checked = False
                ComboBox2.Text = "Windows"
            Else
                CheckBoxEx4.Checked = True
                ComboBox2.Text = GetDriveName(RegPath)
            End If


        End If

        ' Probes for the UAData0 name value; a read failure turns into an empty RegPath, which
        ' keeps vNF31 False below.
        Try
            RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\access.co.jp\NetFront3\UAData0", True)
            RegPath = RegKey.GetValue("name")
            RegKey.Close()
        Catch ex As Exception
            RegPath = ""
        End Try

        ' Reset first so the field reflects only this read; a name of one character or none leaves
        ' it False.
        vNF31 = False
        If Len(RegPath) > 1 Then
            vNF31 = True
            CheckBoxEx6.Checked = False
            CheckBoxEx5.Checked = False

            ' UAIndex 7 checks CheckBoxEx5 and 6 checks CheckBoxEx6; these are the indexes the two
            ' click handlers write, and any other value, including the 0 they write on uncheck,
            ' leaves both boxes unchecked. A failed read keeps the unchecked state set just above,
            ' since the Catch is empty.
            Try
                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\access.co.jp\NetFront3\UA", True)
                Values = DirectCast(RegKey.GetValue("UAIndex"), UInteger)
                RegKey.Close()
                If Val(Values.ToString) = 7 Then
                    CheckBoxEx5.Checked = True
                Else
                    CheckBoxEx5.Checked = False
                End If
                If Val(Values.ToString) = 6 Then
                    CheckBoxEx6.Checked = True
                Else
                    CheckBoxEx6.Checked = False
                End If

            Catch ex As Exception

            End Try

        Else
            ' Without the UAData0 name, CheckBoxEx6 is locked off, and CheckBoxEx5 falls back to
            ' the BrowserPref custom-agent values.
            CheckBoxEx6.Checked = False
            CheckBoxEx6.Enabled = False
            CheckBoxEx6.ForeColor = Color.Gray
            'NetFront 3.1 Not Installed

            Try
                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\access.co.jp\NetFront3\BrowserPref", True)
                RegPath = RegKey.GetValue("UseCustomUA")
                RegKey.Close()
            Catch ex As Exception
                RegPath = ""
            End Try

            ' UseCustomUA is read into a String, so a stored 0 becomes the text 0 with length 1
            ' and keeps CheckBoxEx5 enabled; only a missing key or value, a read failure or an
            ' empty value disables it.
            If Len(RegPath) = 0 Then
                CheckBoxEx5.Enabled = False
                CheckBoxEx5.ForeColor = Color.Gray
            Else
                'NetFront Check
                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\access.co.jp\NetFront3\BrowserPref", True)
                RegPath = RegKey.GetValue("CustomUAName")
                RegKey.Close()
                ' The box is checked when the custom name contains Q312461 in any case, a token
                ' present in the string CheckBoxEx5_Click writes when checked and absent from the
                ' one it writes when unchecked.
                If InStr(1, RegPath, "Q312461", CompareMethod.Text) <> 0 Then
                    CheckBoxEx5.Checked = True
                Else
                    CheckBoxEx5.Checked = False
                End If
            End If
        End If
        'downlad 8 files
        Try
            ' CheckBoxEx7_Click writes 8 or 4, so only 8 checks the box; 4, any other count or a
            ' failed read unchecks it.
            RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings", True)
            Values = DirectCast(RegKey.GetValue("MaxConnectionsPerServer"), UInteger)
            RegKey.Close()
            If Val(Values.ToString) = 8 Then
                CheckBoxEx7.Checked = True
            Else
                CheckBoxEx7.Checked = False
            End If

        Catch ex As Exception
            CheckBoxEx7.Checked = False
        End Try

        ' Inverted mapping: a value of 0 checks CheckBoxEx10, matching CheckBoxEx10_Click, which
        ' writes 0 when checked and 1 when unchecked.
        Try
            RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings", True)
            Values = DirectCast(RegKey.GetValue("DisableCachingOfSSLPages"), UInteger)
            RegKey.Close()
            If Val(Values.ToString) = 0 Then
                CheckBoxEx10.Checked = True
            Else
                CheckBoxEx10.Checked = False
            End If
        Catch ex As Exception
            CheckBoxEx10.Checked = False
        End Try
        ' Also inverted: Security_RunActiveXControls of 0 checks CheckBoxEx11, the value
        ' CheckBoxEx11_Click writes on check; 1 or a failed read unchecks it.
        Try
            RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings", True)
            Values = DirectCast(RegKey.GetValue("Security_RunActiveXControls"), UInteger)
            RegKey.Close()
            If Val(Values.ToString) = 0 Then
                CheckBoxEx11.Checked = True
            Else
                CheckBoxEx11.Checked = False
            End If
        Catch ex As Exception
            CheckBoxEx11.Checked = False
        End Try
        ' Same inverted rule, where 0 checks the box, for Security_RunScripts and CheckBoxEx12,
        ' read from the same machine-wide key.
        Try
            RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings", True)
            Values = DirectCast(RegKey.GetValue("Security_RunScripts"), UInteger)
            RegKey.Close()
            If Val(Values.ToString) = 0 Then
                CheckBoxEx12.Checked = True
            Else
                CheckBoxEx12.Checked = False
            End If
        Catch ex As Exception
            CheckBoxEx12.Checked = False
        End Try
        ' Direct mapping: ShowScriptErrors of 1 checks CheckBoxEx13, as written by
        ' CheckBoxEx13_Click; 0 or a failed read unchecks it.
        Try
            RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Internet Explorer\Main", True)
            Values = DirectCast(RegKey.GetValue("ShowScriptErrors"), UInteger)
            RegKey.Close()
            If Val(Values.ToString) = 1 Then
                CheckBoxEx13.Checked = True
            Else
                CheckBoxEx13.Checked = False
            End If
        Catch ex As Exception
            CheckBoxEx13.Checked = False
        End Try
        ' Declared outside the Try so the path and the card flag are still in scope for the tests
        ' after it; supp starts at 0.
        Dim sPath As String
        Dim supp As UInteger

        If CheckBoxEx8.Enabled = True Then
            'save eMail Attachment in
            Try
                ' A missing MAPI or Inbox settings key reads as attachments kept in RAM.
                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\MAPI", True)
                sPath = RegKey.GetValue("AttachPath")
                RegKey.Close()
                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Inbox\Settings", True)
                supp = DirectCast(RegKey.GetValue("AttsOnCard"), UInteger)
                RegKey.Close()
            Catch ex As Exception
                sPath = "Windows"
            End Try
            CheckBoxEx8.Checked = False
            ' Case-insensitive this time. \Windows\Messaging\Attachments, which CheckBoxEx8_Click
            ' writes on uncheck, contains indow and unchecks the box; a path under a card folder
            ' checks it and shows GetDriveName's result in ComboBox3.
            If InStr(1, sPath, "indow", CompareMethod.Text) <> 0 Then
                CheckBoxEx8.Checked = False
                ComboBox3.Text = "Windows"

            Else
                CheckBoxEx8.Checked = True
                ComboBox3.Text = GetDriveName(sPath)
            End If

            ' Runs after the path test and overrides it: with AttsOnCard at 0 the box is
            ' unchecked, disabled and given a fixed English caption, even after SPATrad. Since
            ' CheckBoxEx8_Click writes 0 whenever the box is unchecked, unchecking it leaves it
            ' disabled on later loads until AttsOnCard becomes nonzero.
            If Val(supp.ToString) = 0 Then
                ComboBox3.Enabled = False
                CheckBoxEx8.Checked = False
                CheckBoxEx8.Enabled = False
                CheckBoxEx8.Text = "Attachments saved in RAM"
                CheckBoxEx8.ForeColor = Color.Gray
                ComboBox3.Text = "Windows"
            End If
        End If

        ' 65535 checks the box; CheckBoxEx9_Click writes 65535 or 32768, so 32768 or any other
        ' size unchecks it.
        Try
            RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("Comm\Tcpip\Parms", True)
            Values = DirectCast(RegKey.GetValue("TcpWindowSize"), UInteger)
            RegKey.Close()
            If Val(Values.ToString()) = 65535 Then
                CheckBoxEx9.Checked = True
            Else
                CheckBoxEx9.Checked = False
            End If
        Catch ex As Exception
            CheckBoxEx9.Checked = False
        End Try

        ' Only OSType() values containing 2003 offer the ControlPanel\Network option; other
        ' versions leave it unchecked and locked.
        If InStr(OSType(), "2003") Then
            Try
                ' CreateSubKey creates ControlPanel\Network when absent, so reading this option
                ' can add the key. Hide of 0 checks the box, the value CheckBoxEx17_Click writes
                ' on check.
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Network")
                Values = DirectCast(RegKey.GetValue("Hide"), UInteger)
                RegKey.Close()
                If Val(Values.ToString) = 0 Then
                    CheckBoxEx17.Checked = True
                Else
                    CheckBoxEx17.Checked = False
                End If
            Catch ex As Exception
                CheckBoxEx17.Checked = False
            End Try

        Else
            CheckBoxEx17.Checked = False
            CheckBoxEx17.Enabled = False
            CheckBoxEx17.ForeColor = Color.Gray
        End If

        ' ForceOffSSL of 1 checks CheckBoxEx15, matching CheckBoxEx15_Click; 0 or a failed read
        ' unchecks it.
        Try
            RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Inbox", True)
            Values = DirectCast(RegKey.GetValue("ForceOffSSL"), UInteger)
            RegKey.Close()
            If Val(Values.ToString) = 1 Then
                CheckBoxEx15.Checked = True
            Else
                CheckBoxEx15.Checked = False
            End If
        Catch ex As Exception
            CheckBoxEx15.Checked = False
        End Try

        ' The ZeroConfig option is offered only when OSType() contains 2003 and the Dll value
        ' names WZCSVC.DLL in some form; otherwise it is locked off.
        If InStr(OSType(), "2003") Then
            Try
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("Drivers\BuiltIn\ZeroConfig", True)
                RegPath = RegKey.GetValue("Dll")
                RegKey.Close()
            Catch ex As Exception
                RegPath = ""
            End Try
            ' Worked values, compared upper-cased: WZCSVC.dll equals WZCSVC.DLL exactly, so the
            ' box is unchecked; XWZCSVC.dllX, written by CheckBoxEx16_Click on check, contains it
            ' without equalling it, so the box is checked; an empty or unrelated value disables
            ' the option.
            If Len(Trim(RegPath)) <> 0 And InStr(RegPath.ToUpper(), "WZCSVC.DLL", CompareMethod.Text) <> 0 Then
                If RegPath.ToUpper() = "WZCSVC.DLL" Then
                    CheckBoxEx16.Checked = False
                Else
                    CheckBoxEx16.Checked = True
                End If
            Else
                CheckBoxEx16.Checked = False
                CheckBoxEx16.Enabled = False
                CheckBoxEx16.ForeColor = Color.Gray
            End If

        Else
            CheckBoxEx16.Checked = False
            CheckBoxEx16.Enabled = False
            CheckBoxEx16.ForeColor = Color.Gray
        End If
        Try
            ' Server Port replaces the 3389 set in Load only when the value exists; a failing
            ' lookup or read puts 3389 back.
            If Registry.ExisteValor(Registry.RootKey.CurrentUser, "Software\Microsoft\Terminal Server Client\Default", "Server Port") = True Then
                TextBox1.Text = Registry.GetInt(Registry.RootKey.CurrentUser, "Software\Microsoft\Terminal Server Client\Default", "Server Port").ToString
            End If
        Catch ex As Exception
            TextBox1.Text = "3389"
        End Try
        Try
            ' A missing 4-Way Nav value locks the option off. When present, 1 unchecks the box and
            ' any other value checks it, matching CheckBoxEx18_Click, which writes 0 on check and
            ' 1 on uncheck.
            If Registry.ExisteValor(Registry.RootKey.LocalMachine, "Software\Microsoft\Internet Explorer\Navigation", "4-Way Nav") = True Then
                Try
                    If Registry.GetInt(Registry.RootKey.LocalMachine, "Software\Microsoft\Internet Explorer\Navigation", "4-Way Nav") = 1 Then
                        CheckBoxEx18.Checked = False
                    Else
                        CheckBoxEx18.Checked = True
                    End If
                Catch ex As Exception
                    CheckBoxEx18.Checked = False
                End Try
            Else
                CheckBoxEx18.Checked = False
                CheckBoxEx18.Enabled = False
                CheckBoxEx18.ForeColor = Color.Gray
            End If
        Catch ex As Exception
            CheckBoxEx18.Checked = False
        End Try

        Try
            ' ZoomSetting of 1 checks CheckBox1; CheckBox1_Click writes 1 or 2, so 2, any other
            ' value, a missing value or a failed read unchecks it. Unlike the 4-Way Nav option, a
            ' missing value leaves the box enabled.
            If Registry.ExisteValor(Registry.RootKey.CurrentUser, "Software\Microsoft\Internet Explorer\Main", "ZoomSetting") = True Then
                If Registry.GetInt(Registry.RootKey.CurrentUser, "Software\Microsoft\Internet Explorer\Main", "ZoomSetting") = 1 Then
                    CheckBox1.Checked = True
                Else
                    CheckBox1.Checked = False
                End If
            Else
                CheckBox1.Checked = False
            End If
        Catch ex As Exception
            CheckBox1.Checked = False
        End Try

    End Function

    ''' <summary>
    ''' Briefly capturing the mouse makes this form the capture window, so GetCapture returns its
    ''' handle; capture is released before SHFullScreen applies SHFS_HIDESTARTICON to that handle.
    ''' It is called for its effect and returns Nothing.
    ''' </summary>
    Function HideStart()
        Capture = True
        Dim hwnd As IntPtr = GetCapture()
        Capture = False
        SHFullScreen(hwnd, SHFS_HIDESTARTICON)
    End Function

    ''' <summary>
    ''' Button position, not image index, picks the action: position 0 closes the form and position
    ''' 1 shows the help text; other positions do nothing.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0 'Close window
                Me.Close()

            Case 1

                If SiTrad Then
                    Dim st As String = "Esta pantalla le ayudará a configurar opciones ocultas del Pocket Internet Explorer, la Bandeja de Entrada y la Red."
                    MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Else
                    Dim st As String = "This Screen allows you to change hidden features relative to Pocket Internet Explorer, Inbox and Networking."
                    MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Help for the inbox font option in CheckBoxEx14; each Chr(13) pair splits the text into
    ''' paragraphs.
    ''' </summary>
    Private Sub ButtonEx10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx10.Click
        If mGeneral.SiTrad Then
            Dim st As String = "Esta opción sólo aumenta las letras en el listado de los títulos de los mensajes." & Chr(13) & Chr(13) & "Esta opción no es necesaria en Windows Mobile 2003 SE."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim st As String = "This feature does not increase the font size in the email body while reading or replying." & Chr(13) & Chr(13) & "This Option is not longer needed in Windows Mobile 2003 SE."
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Treats Checked as the state just chosen. Checked writes a desktop identity with Platform
    ''' Windows NT 5.0, which CheckStatus recognises by the missing CE; unchecked writes Platform
    ''' Windows CE back. When OSType() contains 2003 both the 5.0\User Agent and User Agent keys are
    ''' written, otherwise only User Agent.
    ''' </summary>
    Private Sub CheckBoxEx1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx1.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey
        If CheckBoxEx1.Checked = True Then

            If InStr(OSType(), "2003") Then
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\5.0\User Agent", True)
                RegKey.SetValue("Version", "MSIE 6.0")
                RegKey.SetValue("Default", "Mozilla/4.0")
                RegKey.SetValue("Platform", "Windows NT 5.0")
                RegKey.Close()

                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent", True)
                RegKey.SetValue("Version", "MSIE 6.0")
                RegKey.SetValue("Platform", "Windows NT 5.0")
                RegKey.Close()

                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent\Post Platform", True)
                ' On 2003 the PPC; 240x320 entry under Post Platform is a value name, so the
                ' desktop identity deletes it and the device identity re-creates it with an empty
                ' value.
                RegKey.DeleteValue("PPC; 240x320")

            Else
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent", True)
                RegKey.SetValue("Version", "MSIE 6.0")
                RegKey.SetValue("Default", "Mozilla/4.0")
                RegKey.SetValue("Platform", "Windows NT 5.0")
                RegKey.Close()

                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent\Post Platform", True)
                ' On other versions the Post Platform entry is the PPC value itself: emptied here,
                ' set back to 240x320 when unchecked.
                RegKey.SetValue("PPC", "")
            End If

        Else
            ' The device identity differs by version: 2003 keeps MSIE 6.0 and Mozilla/4.0 in
            ' 5.0\User Agent but writes MSIE 4.01 to User Agent, while other versions write MSIE
            ' 3.02 and Mozilla/2.0.
            If InStr(OSType(), "2003") Then
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\5.0\User Agent", True)
                RegKey.SetValue("Version", "MSIE 6.0")
                RegKey.SetValue("Default", "Mozilla/4.0")
                RegKey.SetValue("Platform", "Windows CE")
                RegKey.Close()

                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent", True)
                RegKey.SetValue("Version", "MSIE 4.01")
                RegKey.SetValue("Platform", "Windows CE")
                RegKey.Close()

                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent\Post Platform", True)
                RegKey.SetValue("PPC; 240x320", "")

            Else
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent", True)
                RegKey.SetValue("Version", "MSIE 3.02")
                RegKey.SetValue("Default", "Mozilla/2.0")
                RegKey.SetValue("Platform", "Windows CE")
                RegKey.Close()

                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent\Post Platform", True)
                RegKey.SetValue("PPC", "240x320")
            End If
        End If
        RegKey.Close()
        ' RegChd is a shared flag; this handler and most other writers here set it after changing
        ' a value.
        RegChd = True
        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes 1 or 0, the two values CheckStatus distinguishes by testing for 1.
    ''' </summary>
    Private Sub CheckBoxEx2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx2.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey
        RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings", True)
        If CheckBoxEx2.Checked = True Then
            RegKey.SetValue("ClearTypeText", 1)
        Else
            RegKey.SetValue("ClearTypeText", 0)
        End If
        RegKey.Close()
        RegChd = True
        Exit Sub
    End Sub

    Private Sub CheckBoxEx3CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Two write schemes, chosen by vNF31 from CheckStatus. With it, checking selects profile 7,
    ''' fills UAData7 with a desktop identity and unchecks CheckBoxEx6 on screen, since UAIndex
    ''' holds one profile at a time; unchecking selects profile 0. Without it, the BrowserPref
    ''' custom-agent string and UseCustomUA flag are written instead.
    ''' </summary>
    Private Sub CheckBoxEx5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx5.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey
        If vNF31 = True Then

            If CheckBoxEx5.Checked = True Then
                CheckBoxEx6.Checked = False

                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\access.co.jp\NetFront3\UA", True)
                RegKey.SetValue("UAIndex", 7)
                RegKey.Close()

                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\access.co.jp\NetFront3\UAData7", True)
                RegKey.SetValue("AppCodeName", "Mozilla")
                RegKey.SetValue("AppName", "MSIE")
                RegKey.SetValue("AppVersion", "6.0")
                RegKey.SetValue("Language", "en")
                RegKey.SetValue("name", "Calmetor")
                RegKey.SetValue("Platform", "Windows NT 5.1")
                RegKey.SetValue("UA", "Mozilla/4.08 (compatible; Windows NT/5.1) 6.0")
                RegKey.Close()
            Else
                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\access.co.jp\NetFront3\UA", True)
                RegKey.SetValue("UAIndex", 0)
                RegKey.Close()
            End If
            ' Ends here so the BrowserPref values below are written only when vNF31 is False.
            Exit Sub
        End If

        RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\access.co.jp\NetFront3\BrowserPref", True)
        If CheckBoxEx5.Checked = True Then
            ' This string carries the Q312461 token that CheckStatus searches for to show the box
            ' checked on the next load; UseCustomUA is set to 1 with it and to 0 with the fallback
            ' string.
            RegKey.SetValue("CustomUAName", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1; Q312461; .NET CLR 1.0.3705)")
            RegKey.SetValue("UseCustomUA", 1)
        Else
            RegKey.SetValue("CustomUAName", "Mozilla/4.0 (PDA; Windows CE/1.0.0) NetFront/3.0")
            RegKey.SetValue("UseCustomUA", 0)
        End If
        RegKey.Close()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Counterpart of CheckBoxEx5_Click for profile 6, whose UAData6 entry holds a device identity.
    ''' It acts only when vNF31 is True; CheckStatus disables the box otherwise, so the False case
    ''' is not reached from the screen.
    ''' </summary>
    Private Sub CheckBoxEx6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx6.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey
        If vNF31 = True Then
            If CheckBoxEx6.Checked = True Then
                CheckBoxEx5.Checked = False

                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\access.co.jp\NetFront3\UA", True)
                RegKey.SetValue("UAIndex", 6)
                RegKey.Close()

                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\access.co.jp\NetFront3\UAData6", True)
                RegKey.SetValue("AppCodeName", "Mozilla")
                RegKey.SetValue("AppName", "Microsoft Pocket Internet Explorer")
                RegKey.SetValue("AppVersion", "4.01")
                RegKey.SetValue("Language", "en")
                RegKey.SetValue("name", "Calmetor-PIE")
                RegKey.SetValue("Platform", "Windows CE")
                RegKey.SetValue("UA", "Mozilla/4.0 (compatible; MSIE 4.01; Windows CE; PPC; 240x320) 4.01")
                RegKey.Close()

            Else
                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\access.co.jp\NetFront3\UA", True)
                RegKey.SetValue("UAIndex", 0)
                RegKey.Close()
            End If
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Writes 8 when checked and 4 otherwise; CheckStatus checks the box only for 8.
    ''' </summary>
    Private Sub CheckBoxEx7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx7.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey

        RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings", True)
        If CheckBoxEx7.Checked Then
            RegKey.SetValue("MaxConnectionsPerServer", 8)
        Else
            RegKey.SetValue("MaxConnectionsPerServer", 4)
        End If
        RegChd = True
        RegKey.Close()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Help text for the script-error option written by CheckBoxEx13_Click.
    ''' </summary>
    Private Sub ButtonEx8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx8.Click
        If mGeneral.SiTrad Then
            Dim st As String = "Mostar los mensajes de error producidos por Scripts en Pocket Internet Explorer."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim st As String = "This setting allow you to control whether script errors generate a warning message on Pocket Internet Explorer."
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Help text for the ActiveX option written by CheckBoxEx11_Click.
    ''' </summary>
    Private Sub ButtonEx9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx9.Click
        If mGeneral.SiTrad Then
            Dim st As String = "Habilitar-Deshabilitar los controles ActiveX y plug-ins."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim st As String = "Enable/Disable ActiveX controls and plug-ins."
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Help text for the script option written by CheckBoxEx12_Click.
    ''' </summary>
    Private Sub ButtonEx11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx11.Click
        If mGeneral.SiTrad Then
            Dim st As String = "Habilitar-Deshabilitar ActiveX scripts."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim st As String = "Enable/Disable the execution of ActiveX scripts."
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Help for the attachment-location option; it asks for card storage to be enabled in Inbox
    ''' first, the AttsOnCard condition CheckStatus tests before enabling CheckBoxEx8, and describes
    ''' the uncheck, pick, recheck order CheckBoxEx8_Click needs to move the path.
    ''' </summary>
    Private Sub ButtonEx6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx6.Click
        If mGeneral.SiTrad Then
            Dim st As String = "Active primero la opción en Bandeja de Entrada, Herramientas, Opciones, Memoria Externa. Asegúrese que la bandeja de entrada no esté funcionando." & Chr(13) & Chr(13) & "Para cambiar el lugar de almacenaje, desmarque, seleccione el lugar deseado y marque la opción otra vez."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim st As String = "To use this option you have to activate it first in Inbox/Tools/Options/Storage. Be sure that Inbox in not running before you apply this hack." & Chr(13) & Chr(13) & "To Change the Storage Device, uncheck this option first, select the new Storage Device and then check the check box again."
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Help for the cache-location option, describing the same uncheck, pick, recheck order
    ''' CheckBoxEx3_Click relies on, since the combo text is read only at click time.
    ''' </summary>
    Private Sub ButtonEx2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx2.Click
        If mGeneral.SiTrad Then
            Dim st As String = "Después de navegar sin una CF tendrá que aplicar esta opción otra vez. También debe borrar los archivos en \Windows\Temporary Internet Files, y así ahorrará memoria. Para cambiar el lugar de almacenaje, desmarque, seleccione el lugar deseado y marque la opción otra vez."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim st As String = "After browsing Internet without a CF you will have to apply this option again. Also you should go and manually delete all files and subfolders in \Windows\Temporary Internet Files, getting in this way more free space in your main memory. To Change the Storage Device, uncheck first, then select the new Storage Device and then check it again."
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Help for CheckBoxEx4's location option. The Spanish branch splits the text over two message
    ''' boxes; the English branch uses one.
    ''' </summary>
    Private Sub ButtonEx3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx3.Click
        If mGeneral.SiTrad Then
            Dim st As String = "Marque, haga un Soft Reset, sin conectar su PPC al AS, mueva  \Windows\Avantgo usando el explorador de archivos de AS hacia su Tarjeta. Vaya a AS en su PC  y seleccione configuraciones, propiedades de Avantgo, y marque la opción de refrescar todo el contenido en la próxima sincronización."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            st = "Para cambiar el lugar de almacenaje, desmarque, seleccione el lugar deseado y marque la opción otra vez."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim st As String = "Once you have the option checked and after a Soft Reset, do not connect your PPC to AS, move the \Windows\Avantgo folder using your AS file explorer to Storage Card. After that, Go to AS on your desktop and select settings, then properties for Avantgo, and check refresh all content on next sync.To Change the Storage Device, uncheck first, then select the new Storage Device and then check it again."
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Help for the desktop-identity option written by CheckBoxEx1_Click.
    ''' </summary>
    Private Sub ButtonEx1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx1.Click
        If mGeneral.SiTrad Then
            Dim st As String = "Pocket Internet Explorer pretende ser Internet Explorer 6.0 funcionando en Windows 2000, de esta forma podrá conectarse a páginas que chequean la versión del Explorador."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim st As String = "Pocket Internet Explorer pretends to be Internet Explorer 6.0 running on Windows 2000, this may let you connect to web sites that check the browser version, but it will also prevent web sites that provide Pocket PC specific content to be able to know you're actually using a Pocket PC."
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Help for the two browser identity options, CheckBoxEx5 and CheckBoxEx6.
    ''' </summary>
    Private Sub ButtonEx4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx4.Click
        If mGeneral.SiTrad Then
            Dim st As String = "Sólo trabaja si tiene NetFront 3 or 3.1 de www.access.co.jp . Asegúrese que NetFront no está funcionando antes de aplicar esta opción."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim st As String = "This option only will work if you have installed NetFront 3 or 3.1 from www.access.co.jp . Before you apply this option be sure that NetFront is not running in memory."
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Help for the eight-connection option written by CheckBoxEx7_Click.
    ''' </summary>
    Private Sub ButtonEx5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx5.Click
        If mGeneral.SiTrad Then
            Dim st As String = "Permite a PIE bajar hasta 8 archivos a la misma vez, si usa una conexión lenta con esta opción el PIE funcionará más lento."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim st As String = "This option allows PIE to download up to 8 files simultaneously, if you are using a very slow connection this option will make the PIE to work slower."
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Help for the TCP window option written by CheckBoxEx9_Click; the Spanish text is split over
    ''' two message boxes.
    ''' </summary>
    Private Sub ButtonEx7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx7.Click
        If mGeneral.SiTrad Then
            Dim st As String = "El tamaño de la ventana TCP de recibido es el tamaño de datos que se recibe (en Bytes) que se almacena en memoria de una sola vez."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            st = " El que envia solo puede enviar esta cantidad luego espera por la señal del recibidor diciendo que está bien. Si usas un tamaño mayor tendrás que enviar menos OKs así ahorrarás tiempo de transmisión. "
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim st As String = "The TCP receive window size is the amount of receive data (in bytes) that can be buffered at one time on a connection. The sending host can send only that amount of data before waiting for an acknowledgment and window update from the receiving host. Using a larger TcpWindowSize will allow to receive more data without sending Ack, this will provide better network performances on reliable networks. "
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    ''' <summary>
    ''' Help for the ForceOffSSL option written by CheckBoxEx15_Click.
    ''' </summary>
    Private Sub ButtonEx12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx12.Click
        If mGeneral.SiTrad Then
            Dim st As String = "Aumenta la velocidad en que el POP3 se conecta para bajar los emails. La bandeja busca primero la manera de conectarse via SSL al servidor y luego trata de conectarse normalmente  esto causa una demora de casi un minuto. Al deshabilitar esta opción la Bandeja no hace este proceso ahorrando tiempo."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim st As String = "This option increases the speed at which POP3 connects to get mail. Turns out that Inbox queries SSL on the server side and waits to see, before it tries NON SSL and this causes about a 1 minute delay."
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Help for the ZeroConfig option written by CheckBoxEx16_Click; Chr(13) puts the warning on
    ''' its own line.
    ''' </summary>
    Private Sub ButtonEx13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx13.Click
        If mGeneral.SiTrad Then
            Dim st As String = "Deshabilita/Habilita la opción de Cero Configuración en las conexiones WiFi. " & Chr(13) & "Atención: Después de deshabilitada esta opción no será posible salvar ningún perfil WiFi."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim st As String = "Disable/Enable Zero Configuration. " & Chr(13) & "Warning: You wont be able to save any WiFi profile after you have disabled this option."
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' MantienePortrait runs on each resize and again whenever the form regains focus.
    ''' </summary>
    Private Sub fInternet_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MantienePortrait()
    End Sub

    ''' <summary>
    ''' tengofoco follows this form's focus: cleared here, set again in the GotFocus handler.
    ''' </summary>
    Private Sub fInternet_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        tengofoco = False
    End Sub

    Private Sub fInternet_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        tengofoco = True
        MantienePortrait()
    End Sub

    ''' <summary>
    ''' Val reads leading digits, so "3389abc" gives 3389, and "abc", 0, a negative number or one
    ''' above 65535 is refused. CInt rounds fractions, so "3389.6" becomes 3390.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' An out-of-range entry writes nothing and only shows the message; a valid one is written
        ' at once, without setting RegChd.
        If Val(TextBox1.Text) > 0 And Val(TextBox1.Text) <= 65535 Then
            Dim Iport As Integer = CInt(Val(TextBox1.Text))
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Microsoft\Terminal Server Client\Default", "Server Port", Iport)
        Else
            If mGeneral.SiTrad Then
                MsgBox("Lo siento, El valor del Puerto tiene que ser mayor que 0 y menor que 65536.")
            Else
                MsgBox("Sorry, Port value should be a number greater than 0 and less than 65536")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Help for the port setting saved by Button1_Click and reset by PictureBox5_Click.
    ''' </summary>
    Private Sub ButtonEx15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx15.Click
        Dim st As String
        If mGeneral.SiTrad Then
            st = "Este truco permite cambiar el valor predeterminado del Puerto del Terminal Service Client, 3389, por cualquier otro valor."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            st = "This trick allows you to change the default Terminal Service Client Port from it's default value, 3389, to any one desired."
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Scrolls by moving inpanel up by the bar's value: a value of 40 sets Top to -40, bringing
    ''' content 40 pixels further down into view.
    ''' </summary>
    Private Sub VScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        inpanel.Top = -VScrollBar1.Value
    End Sub

    ''' <summary>
    ''' Inverted: checking writes 0 and unchecking writes 1, the value CheckStatus treats as
    ''' unchecked.
    ''' </summary>
    Private Sub CheckBoxEx18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx18.Click
        If CheckBoxEx18.Checked = True Then
            Registry.SetInt(Registry.RootKey.LocalMachine, "Software\Microsoft\Internet Explorer\Navigation", "4-Way Nav", 0)
        Else
            Registry.SetInt(Registry.RootKey.LocalMachine, "Software\Microsoft\Internet Explorer\Navigation", "4-Way Nav", 1)
        End If
        RegChd = True
    End Sub

    ''' <summary>
    ''' Help for the scrolling option written by CheckBoxEx18_Click.
    ''' </summary>
    Private Sub ButtonEx16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx16.Click
        Dim st As String
        If mGeneral.SiTrad Then
            st = "Esta opción cambia el modo de navegar de PIE, normalmente al moverse hacia abajo éste lo hace de enlace en enlace y si no hay enlaces lo hace suavemente. Al aplicar el truco siempre se mueve hacia abajo suavemente."
            MessageBox.Show(st, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            st = "By Default scroll goes to the next hyperlink if there is one. With no hyperlinks, the command scrolls the window. After the aplication of this hack scroll will ignore any hyperlink."
            MessageBox.Show(st, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Moves the browser cache and, on 2003, cookies and history too. ComboBox1.Text is read only
    ''' here, so a new card must be picked before the box is checked.
    ''' </summary>
    Private Sub CheckBoxEx3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx3.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey
        Dim RegValue As String
        Dim RegDircooki As String
        Dim RegDirHistory As String

        If CheckBoxEx3.Checked = True Then
            'Temp.files
            If InStr(OSType(), "2003") Then
                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True)
                ' With ComboBox1 set to Storage Card this gives \Storage Card\Temporary Internet
                ' Files\, \Storage Card\Cookies and \Storage Card\History.
                RegValue = "\" & ComboBox1.Text & "\Temporary Internet Files\"
                RegDircooki = "\" & ComboBox1.Text & "\Cookies"
                RegDirHistory = "\" & ComboBox1.Text & "\History"
                RegKey.SetValue("Cache", RegValue)
                RegKey.SetValue("Cookies", RegDircooki)
                RegKey.SetValue("History", RegDirHistory)
                RegKey.Close()
            Else
                ' On other versions the one cache path is written to Cache\Content, the Paths
                ' Directory value and each of Path1 to Path4.
                RegValue = "\" & ComboBox1.Text & "\Temporary Internet Files\"
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\Cache\Content", True)
                RegKey.SetValue("CachePath", RegValue)

                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\Cache\Paths", True)
                RegKey.SetValue("Directory", RegValue)


                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\Cache\Paths\Path1", True)
                RegKey.SetValue("CachePath", RegValue)

                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\Cache\Paths\Path2", True)
                RegKey.SetValue("CachePath", RegValue)

                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\Cache\Paths\Path3", True)
                RegKey.SetValue("CachePath", RegValue)

                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\Cache\Paths\Path4", True)
                RegKey.SetValue("CachePath", RegValue)
                RegKey.Close()
            End If




        Else
            'Windows >> Profiles>> guest
            If InStr(OSType(), "2003") Then
                ' Unchecking on 2003 points all three folders back under \Windows\Profiles\guest,
                ' which CheckStatus reads back as unchecked through its indow test.
                RegValue = "\Windows\Profiles\guest\Temporary Internet Files\"
                RegDircooki = "\Windows\Profiles\guest\Cookies"
                RegDirHistory = "\Windows\Profiles\guest\History"
                RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True)
                RegKey.SetValue("Cache", RegValue)
                RegKey.SetValue("Cookies", RegDircooki)
                RegKey.SetValue("History", RegDirHistory)
                RegKey.Close()
            Else
                'IE Files go to windows 
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\Cache\Content", True)
                ' Other versions get \Windows\Temporary Internet Files\ in each of the six places
                ' the checked branch wrote.
                RegKey.SetValue("CachePath", "\Windows\Temporary Internet Files\")
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\Cache\Paths", True)
                RegKey.SetValue("Directory", "\Windows\Temporary Internet Files\")
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\Cache\Paths\Path1", True)
                RegKey.SetValue("CachePath", "\Windows\Temporary Internet Files\")
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\Cache\Paths\Path2", True)
                RegKey.SetValue("CachePath", "\Windows\Temporary Internet Files\")
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\Cache\Paths\Path3", True)
                RegKey.SetValue("CachePath", "\Windows\Temporary Internet Files\")
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings\Cache\Paths\Path4", True)
                RegKey.SetValue("CachePath", "\Windows\Temporary Internet Files\")
                RegKey.Close()
            End If

            ' Resets the combo so it matches what CheckStatus would show on the next load.
            ComboBox1.Text = "Windows"


        End If
        RegChd = True
    End Sub

    Private Sub CheckBoxEx4_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx4.CheckStateChanged

    End Sub


    ''' <summary>
    ''' Writes DatabaseLocation as the chosen card folder plus a fixed subfolder when checked, and
    ''' the fixed \Windows location otherwise; as with the cache option, ComboBox2 must be set
    ''' before checking.
    ''' </summary>
    Private Sub CheckBoxEx4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx4.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey
        RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\AvantGo", True)

        If CheckBoxEx4.Checked = True Then
            Dim Folder As String = "\" & ComboBox2.Text & "\AvantGo"
            RegKey.SetValue("DatabaseLocation", Folder)
        Else
            RegKey.SetValue("DatabaseLocation", "\Windows\AvantGo")
            ComboBox2.Text = "Windows"
        End If
        RegChd = True
        RegKey.Close()
    End Sub

    Private Sub CheckBoxEx10_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx10.CheckStateChanged
    End Sub

    ''' <summary>
    ''' Inverted: 0 when checked, 1 when unchecked, matching CheckStatus's rule that 0 checks the
    ''' box.
    ''' </summary>
    Private Sub CheckBoxEx10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx10.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey

        RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings", True)
        If CheckBoxEx10.Checked Then
            RegKey.SetValue("DisableCachingOfSSLPages", 0)
        Else
            RegKey.SetValue("DisableCachingOfSSLPages", 1)
        End If
        RegChd = True
        RegKey.Close()
        Exit Sub
    End Sub

    Private Sub CheckBoxEx11_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx11.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Writes 0 when checked and 1 when unchecked, the inverted pair CheckStatus reads back.
    ''' </summary>
    Private Sub CheckBoxEx11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx11.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey

        RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings", True)
        If CheckBoxEx11.Checked Then
            RegKey.SetValue("Security_RunActiveXControls", 0)
        Else : RegKey.SetValue("Security_RunActiveXControls", 1)

        End If

        RegKey.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx12_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx12.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Same inverted pair as CheckBoxEx11_Click, for Security_RunScripts.
    ''' </summary>
    Private Sub CheckBoxEx12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx12.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey

        RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings", True)
        If CheckBoxEx12.Checked Then
            RegKey.SetValue("Security_RunScripts", 0)
        Else : RegKey.SetValue("Security_RunScripts", 1)

        End If

        RegKey.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx13_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx13.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Direct pair: 1 when checked, 0 when unchecked.
    ''' </summary>
    Private Sub CheckBoxEx13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx13.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey

        RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Internet Explorer\Main", True)
        If CheckBoxEx13.Checked Then
            RegKey.SetValue("ShowScriptErrors", 1)
        Else : RegKey.SetValue("ShowScriptErrors", 0)

        End If

        RegKey.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx14_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx14.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Sets the header, read and bold list fonts together to size 100 or 80; CheckStatus looks only
    ''' at the header font for 80, so the three must stay in step.
    ''' </summary>
    Private Sub CheckBoxEx14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx14.Click

        Dim RegKey As OpenNETCF.Win32.RegistryKey

        ' CreateSubKey opens the key, creating it when absent, the same call CheckStatus uses to
        ' read it.
        RegKey = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("software\microsoft\inbox\settings")

        If CheckBoxEx14.Checked = True Then
            RegKey.SetValue("MsgListHeaderFont", "Tahoma,100")
            RegKey.SetValue("MsgListReadFont", "Tahoma,100")
            RegKey.SetValue("MsgListBoldFont", "Tahoma,100,b")
        Else
            RegKey.SetValue("MsgListHeaderFont", "Tahoma,80")
            RegKey.SetValue("MsgListReadFont", "Tahoma,80")
            RegKey.SetValue("MsgListBoldFont", "Tahoma,80,b")
        End If

        RegKey.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx8_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx8.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Moves attachment storage by writing both the MAPI AttachPath and the AttsOnCard flag;
    ''' ComboBox3 must hold the target card before the box is checked.
    ''' </summary>
    Private Sub CheckBoxEx8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx8.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey
        'save Attachment in
        If CheckBoxEx8.Checked = True Then
            RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Inbox\Attachments", True)
            Dim AttsDir As String = RegKey.GetValue("AttsDir")
            RegKey.Close()
            ' AttsDir comes from the machine-wide Attachments key and is appended to the card:
            ' with Storage Card selected and an AttsDir of Attachments, the path is \Storage
            ' Card\Attachments.
            Dim RegDir As String = "\" & ComboBox3.Text & "\" & AttsDir
            'Cambia Lugar
            RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\MAPI", True)
            RegKey.SetValue("AttachPath", RegDir)
            RegKey.Close()
            RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Inbox\Settings", True)
            RegKey.SetValue("AttsOnCard", 1)
            RegKey.Close()

        Else

            RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\MAPI", True)
            RegKey.SetValue("AttachPath", "\Windows\Messaging\Attachments")
            RegKey.Close()
            RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Inbox\Settings", True)
            ' Writing 0 here means CheckStatus will lock this box off on the next load, because a
            ' zero AttsOnCard disables the option there.
            RegKey.SetValue("AttsOnCard", 0)
            RegKey.Close()
            ComboBox3.Text = "Windows"

        End If
        RegChd = True
    End Sub

    Private Sub CheckBoxEx15_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx15.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Writes 1 when checked and 0 otherwise, the pair CheckStatus tests for 1.
    ''' </summary>
    Private Sub CheckBoxEx15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx15.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey

        RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Inbox", True)
        If CheckBoxEx15.Checked Then
            RegKey.SetValue("ForceOffSSL", 1)
        Else
            RegKey.SetValue("ForceOffSSL", 0)
        End If
        RegKey.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx17_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx17.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Writes Hide 0 with Group 2 when checked and Hide 1 with Group 7 when unchecked under
    ''' ControlPanel\Network, which CreateSubKey creates when absent. Redirect is read first; an
    ''' empty or unreadable value leads to DeleteValue before the writes. CheckStatus reads back
    ''' only Hide.
    ''' </summary>
    Private Sub CheckBoxEx17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx17.Click
        Dim RedirectKey As String = ""


        Dim RegKey As OpenNETCF.Win32.RegistryKey
        RegKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Network")
        Try
            RedirectKey = RegKey.GetValue("Redirect")
        Catch ex As Exception
        End Try


        If CheckBoxEx17.Checked = True Then
            If Len(RedirectKey) = 0 Then
                RegKey.DeleteValue("Redirect")
            End If
            RegKey.SetValue("Group", 2)
            RegKey.SetValue("Hide", 0)
        Else
            If Len(RedirectKey) = 0 Then
                RegKey.DeleteValue("Redirect")
            End If
            RegKey.SetValue("Group", 7)
            RegKey.SetValue("Hide", 1)
        End If
        RegKey.Close()
        RegChd = True

    End Sub

    Private Sub CheckBoxEx9_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx9.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Writes 65535 when checked and 32768 otherwise; CheckStatus checks the box only for 65535.
    ''' </summary>
    Private Sub CheckBoxEx9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx9.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey

        RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("Comm\Tcpip\Parms", True)
        If CheckBoxEx9.Checked Then
            RegKey.SetValue("TcpWindowSize", 65535)
        Else
            RegKey.SetValue("TcpWindowSize", 32768)
        End If
        RegKey.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx16_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx16.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Writes a padded file name when checked and the plain WZCSVC.dll when unchecked; CheckStatus
    ''' tells them apart by exact upper-case equality, so any checked value must still contain
    ''' WZCSVC.DLL or the option is disabled on the next load.
    ''' </summary>
    Private Sub CheckBoxEx16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx16.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey

        RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("Drivers\BuiltIn\ZeroConfig", True)
        If CheckBoxEx16.Checked Then
            RegKey.SetValue("Dll", "XWZCSVC.dllX")
        Else
            RegKey.SetValue("Dll", "WZCSVC.dll")
        End If
        RegKey.Close()
        RegChd = True
    End Sub

    Private Sub PictureBox5_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox5.ParentChanged

    End Sub

    ''' <summary>
    ''' Shows the pressed image while the button is held.
    ''' </summary>
    Private Sub PictureBox5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseDown
        PictureBox5.Visible = False
        PictureBox6.Visible = True
    End Sub

    ''' <summary>
    ''' Restores the resting image on release.
    ''' </summary>
    Private Sub PictureBox5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseUp
        PictureBox5.Visible = True
        PictureBox6.Visible = False
    End Sub

    ''' <summary>
    ''' Resets the port to 3389 in both the registry and the text box, skipping the range check
    ''' Button1_Click applies since the value is fixed.
    ''' </summary>
    Private Sub PictureBox5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Microsoft\Terminal Server Client\Default", "Server Port", 3389)
        TextBox1.Text = "3389"
    End Sub

    ''' <summary>
    ''' Sets Spanish captions on the tabs and controls; it runs before CheckStatus, which may still
    ''' replace CheckBoxEx8's caption with English text.
    ''' </summary>
    Private Sub SPATrad()
        TabPage1.Text = "PIE"

        CheckBoxEx7.Text = "Bajar 8 archivos a la vez"
        CheckBoxEx6.Text = "Pasar NetFront 3.1 como PIE"
        CheckBoxEx5.Text = "NetFront 3.x  como IE 6.0"
        CheckBoxEx4.Text = "Mover AvantGo hacia"
        CheckBoxEx3.Text = "IE Temp. hacia"
        CheckBoxEx2.Text = "Usar ClearType en PIE"
        CheckBoxEx1.Text = "Pasar como IE 6.0"

        TabPage2.Text = "Bandeja"

        CheckBoxEx15.Text = "Forzar apagado de SSL"
        CheckBoxEx8.Text = "Guardar Adjuntos en"
        CheckBoxEx14.Text = "Aumentar letras en la Bandeja"

        TabPage4.Text = "Seguridad"

        CheckBoxEx13.Text = "Mostrar Errores de Scripts"
        CheckBoxEx12.Text = "Apagar Scripting"
        CheckBoxEx11.Text = "Apagar Controles ActiveX "
        CheckBoxEx10.Text = "Cache de Páginas SSL"

        TabPage3.Text = "Red"

        Button1.Text = "Cambiar Puerto de TSC "
        CheckBoxEx16.Text = "Desactivar Cero Configuración"
        CheckBoxEx9.Text = "Aumentar ventana TCPIP"
        CheckBoxEx17.Text = "Icono de WIFI Ethernet(2K3)"
        CheckBoxEx18.Text = "Navegación Suave"

        CheckBox1.Text = "Letras Pequeñas en PIE"
    End Sub
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Writes ZoomSetting 1 when checked and 2 otherwise; CheckStatus checks the box only for 1.
    ''' RegChd is left unchanged.
    ''' </summary>
    Private Sub CheckBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked Then
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Microsoft\Internet Explorer\Main", "ZoomSetting", 1)
        Else
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Microsoft\Internet Explorer\Main", "ZoomSetting", 2)
        End If
    End Sub

    Private Sub PictureBox6_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox6.ParentChanged

    End Sub

End Class
