' Drives a settings form that reads and changes hidden soft input panel options by reading and
' writing the device registry and by placing or removing keyboard skin files in \Windows. On load
' it picks toolbar icons for the screen density, hides the Start icon and translates captions when
' SiTrad is set. It then runs Presencia, which greys out checkboxes for input methods whose CLSID
' keys are absent, and CheckStatus, which ticks boxes from the current registry values and files;
' CheckStatus must run second because it reads visibility only for boxes Presencia left enabled.
' Each checkbox Click handler writes its setting straight back: boxes 1 to 5 choose the DefaultIm
' CLSID, boxes 6 to 10 toggle IsSIPInputMethod, box 18 sets SuggWords, and box 11 installs or
' removes a skin file and soft resets the device. Most write handlers also set the shared RegChd
' flag.
Imports OpenNETCF.Win32

Partial Public Class fKeyboards

    ''' <summary>
    ''' The button index follows the toolbar's button order: index 0 closes the form and index 1
    ''' shows a help message, in Spanish when SiTrad is set and in English otherwise; any other
    ''' index does nothing.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim strAyuda As String
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1 'Botón Ayuda
                If SiTrad Then
                    strAyuda = "Esta pantalla le ayuda a cambiar opciones ocultas de los Teclados."
                    MessageBox.Show(strAyuda, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Else
                    strAyuda = "This Screen allows you to change hidden features relative to SIP"
                    MessageBox.Show(strAyuda, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Builds the toolbar images, then sets up the form in a fixed order: DPI scaling, optional
    ''' Spanish captions, Presencia and finally CheckStatus, which depends on the Enabled states
    ''' that Presencia leaves behind.
    ''' </summary>
    Private Sub fKeyboards_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A reading of 192 DPI selects the large icons at 32x32; any other value, for example 96,
        ' falls through to the "qvga" icons at 16x16, so ImageSize matches the bitmaps that were
        ' added.
        If HiRes.BuscaDPI = 192 Then
            ImageList1.Images.Add(GetIcon("home"))
            ImageList1.Images.Add(GetIcon("help"))
            ImageList1.ImageSize = New Size(32, 32)
        Else
            ImageList1.Images.Add(GetIcon("homeqvga"))
            ImageList1.Images.Add(GetIcon("helpqvga"))
            ImageList1.ImageSize = New Size(16, 16)
        End If
        ' The images were added with home first and help second, so indexes 0 and 1 line up with
        ' the two toolbar buttons that the ButtonClick handler tests by position.
        ToolBar1.ImageList = ImageList1
        ToolBarButton1.ImageIndex = 0
        ToolBarButton2.ImageIndex = 1
        HideStart() 'Removes the Start Bar

        HiRes.AjustaADPI(Me)
        If SiTrad Then Call SPATrad()
        Call Presencia()
        Call CheckStatus()
    End Sub

    ''' <summary>
    ''' Greys out each optional input-method checkbox (3, 4, 5, 8, 9 and 10) whose CLSID key is
    ''' missing or whose registered name lacks an expected word. Every block follows the same
    ''' pattern: start disabled, enable only on a positive match, then after the Try force the box
    ''' unchecked and grey if it stayed disabled. A box left disabled here is later skipped by
    ''' CheckStatus for the visibility lookup (boxes 8 to 10) and cannot be clicked. The function
    ''' assigns no return value.
    ''' </summary>
    Private Function Presencia()
        'Check if keyboards are available
        'WordLogic
        CheckBoxEx3.Enabled = False
        ' If the key cannot be opened or its "Default" value cannot be read, the following lines
        ' throw and the Catch leaves the box disabled, so any read failure counts as not
        ' installed.
        Try
            Dim TeclaClave As OpenNETCF.Win32.RegistryKey
            TeclaClave = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{4345EA53-B8A5-4E24-A14A-F7C34DD78077}")
            Dim Valor As String = CStr(TeclaClave.GetValue("Default"))
            ' The value is upper-cased so the match ignores case. InStr returns the 1-based
            ' position of "WORD" or 0, and any nonzero position is taken as True; for example, a
            ' name with "WORD" starting at position 5 gives 5 and enables the box.
            If InStr(1, Valor.ToUpper, "WORD") Then
                CheckBoxEx3.Enabled = True
            Else
                CheckBoxEx3.Enabled = False
            End If
            TeclaClave.Close()
        Catch ex As Exception
            CheckBoxEx3.Enabled = False
        End Try
        ' Unchecking a disabled box keeps it from showing as selected; grey text marks it as
        ' unavailable.
        If Not CheckBoxEx3.Enabled Then
            CheckBoxEx3.Checked = False
            CheckBoxEx3.Enabled = False
            CheckBoxEx3.ForeColor = Color.Gray
        End If

        'Nanopad
        CheckBoxEx4.Enabled = False
        Try
            Dim TeclaClave As OpenNETCF.Win32.RegistryKey
            TeclaClave = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{4128DEE4-EE84-4338-A261-CC704CB32C19}")
            Dim Valor As String = CStr(TeclaClave.GetValue("Default"))
            If InStr(1, Valor.ToUpper, "NANO") Then
                CheckBoxEx4.Enabled = True
            Else
                CheckBoxEx4.Enabled = False
            End If
            TeclaClave.Close()
        Catch ex As Exception
            CheckBoxEx4.Enabled = False
        End Try
        If Not CheckBoxEx4.Enabled Then
            CheckBoxEx4.Checked = False
            CheckBoxEx4.Enabled = False
            CheckBoxEx4.ForeColor = Color.Gray
        End If

        'TenGo
        CheckBoxEx5.Enabled = False
        Try
            Dim TeclaClave As OpenNETCF.Win32.RegistryKey
            TeclaClave = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{5EFAB5BD-0AF5-48f8-ABEC-6F36E3A0B5AF}")
            Dim Valor As String = CStr(TeclaClave.GetValue("Default"))
            If InStr(1, Valor.ToUpper, "TENGO") Then
                CheckBoxEx5.Enabled = True
            Else
                CheckBoxEx5.Enabled = False
            End If
            TeclaClave.Close()
        Catch ex As Exception
            CheckBoxEx5.Enabled = False
        End Try
        If Not CheckBoxEx5.Enabled Then
            CheckBoxEx5.Checked = False
            CheckBoxEx5.Enabled = False
            CheckBoxEx5.ForeColor = Color.Gray
        End If

        'Transcriber
        CheckBoxEx8.Enabled = False
        Try
            Dim TeclaClave As OpenNETCF.Win32.RegistryKey
            TeclaClave = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{F0034DD0-2AD4-11d1-9CB0-E84BE8000000}")
            Dim Valor As String = CStr(TeclaClave.GetValue("Default"))
            If InStr(1, Valor.ToUpper, "TRANSCRIBER") Then
                CheckBoxEx8.Enabled = True
            Else
                CheckBoxEx8.Enabled = False
            End If
            TeclaClave.Close()
        Catch ex As Exception
            CheckBoxEx8.Enabled = False
        End Try
        If Not CheckBoxEx8.Enabled Then
            CheckBoxEx8.Checked = False
            CheckBoxEx8.Enabled = False
            CheckBoxEx8.ForeColor = Color.Gray
        End If

        ' CE-Star
        CheckBoxEx9.Enabled = False
        Try
            Dim TeclaClave As OpenNETCF.Win32.RegistryKey
            TeclaClave = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{903D7A20-A2E9-11D2-9272-00A0C919143A}")
            Dim Valor As String = CStr(TeclaClave.GetValue("Default"))
            ' The match word here is only "CE", so any registered name containing those two
            ' letters, in any case, enables checkbox 9.
            If InStr(1, Valor.ToUpper, "CE") Then
                CheckBoxEx9.Enabled = True
            Else
                CheckBoxEx9.Enabled = False
            End If
            TeclaClave.Close()
        Catch ex As Exception
            CheckBoxEx9.Enabled = False
        End Try
        If Not CheckBoxEx9.Enabled Then
            CheckBoxEx9.Checked = False
            CheckBoxEx9.Enabled = False
            CheckBoxEx9.ForeColor = Color.Gray
        End If

        ' PenPower
        CheckBoxEx10.Enabled = False
        Try
            Dim TeclaClave As OpenNETCF.Win32.RegistryKey
            TeclaClave = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{D6781318-631F-443f-BF99-A13AF04ACEEC}")
            Dim Valor As String = CStr(TeclaClave.GetValue("Default"))
            If InStr(1, Valor.ToUpper, "PEN") Then
                CheckBoxEx10.Enabled = True
            Else
                CheckBoxEx10.Enabled = False
            End If
            TeclaClave.Close()
        Catch ex As Exception
            CheckBoxEx10.Enabled = False
        End Try
        If Not CheckBoxEx10.Enabled Then
            CheckBoxEx10.Checked = False
            CheckBoxEx10.Enabled = False
            CheckBoxEx10.ForeColor = Color.Gray
        End If

    End Function

    ''' <summary>
    ''' Syncs the checkboxes with the current settings. It reads the default input method from HKCU
    ''' ControlPanel\Sip, the IsSIPInputMethod flags under HKCR for the visibility boxes that are
    ''' still enabled, the SuggWords count, and the skin state, which is read differently on WM2003
    ''' and on 2003SE. It must run after Presencia because it tests the Enabled state Presencia
    ''' sets. A single key variable is reused for every lookup, and whichever key is still open is
    ''' closed at the end.
    ''' </summary>
    Private Function CheckStatus()
        'Find Default Value
        Dim tecla As OpenNETCF.Win32.RegistryKey
        Dim Valor As String
        Dim Valor1 As UInt32
        '****************************
        'Encuentra Keyboard predeterminado
        tecla = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
        Dim keyboard As String = CStr(tecla.GetValue("DefaultIm"))
        tecla.Close()
        ' The stored CLSID is upper-cased and has trailing whitespace trimmed before matching.
        ' This lets a value written in lower case, such as the one checkbox 5 stores with "48f8",
        ' still match its upper-case Case.
        Select Case keyboard.ToUpper().TrimEnd
            ' Only the five default-box CLSIDs are matched. The language fallback CLSIDs that the
            ' click handlers write when a box is cleared match no Case, so in that state all five
            ' boxes stay unchecked.
            Case "{42429690-AE04-11D0-A4F8-00AA00A749B9}"
                CheckBoxEx1.Checked = True
            Case "{42429691-AE04-11D0-A4F8-00AA00A749B9}"
                CheckBoxEx2.Checked = True
            Case "{4345EA53-B8A5-4E24-A14A-F7C34DD78077}"
                CheckBoxEx3.Checked = True
            Case "{4128DEE4-EE84-4338-A261-CC704CB32C19}"
                CheckBoxEx4.Checked = True
            Case "{5EFAB5BD-0AF5-48F8-ABEC-6F36E3A0B5AF}"
                CheckBoxEx5.Checked = True
        End Select
        '****************************

        '****************************
        ' Encuentra estado de visibilidad del Keyboard
        If CheckBoxEx6.Enabled = True Then
            tecla = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{42429690-AE04-11D0-A4F8-00AA00A749B9}\IsSIPInputMethod", True)
            Valor = tecla.GetValue("Default")
            tecla.Close()
            ' Val turns the stored string into a number, and only exactly 1 counts as shown; "0",
            ' an empty string or any other number reads as hidden. A hidden keyboard also disables
            ' its default box (box 1 for box 6, box 2 for box 7), so it cannot be chosen as the
            ' default.
            If Val(Valor) = 1 Then
                CheckBoxEx6.Checked = True
            Else
                CheckBoxEx6.Checked = False
                CheckBoxEx1.Enabled = False
            End If
        End If
        ' Encuentra estado de visibilidad del Block Recognizer
        If CheckBoxEx7.Enabled = True Then
            ' Any failure reading this key is treated the same as a stored 0: box 7 is unticked
            ' and default box 2 is disabled.
            Try
                tecla = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{42429691-AE04-11D0-A4F8-00AA00A749B9}\IsSIPInputMethod", True)
                Valor = tecla.GetValue("Default")
                tecla.Close()
                If Val(Valor) = 1 Then
                    CheckBoxEx7.Checked = True
                Else
                    CheckBoxEx7.Checked = False
                    CheckBoxEx2.Enabled = False
                End If
            Catch ex As Exception
                CheckBoxEx7.Checked = False
                CheckBoxEx2.Enabled = False
            End Try
        End If

        ' Boxes 8, 9 and 10 are read only when Presencia left them enabled. A read failure simply
        ' unchecks the box, and no default box is touched, since none of these three has one on
        ' this form.
        If CheckBoxEx8.Enabled = True Then
            Try
                tecla = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{F0034DD0-2AD4-11d1-9CB0-E84BE8000000}\IsSIPInputMethod", True)
                Valor = tecla.GetValue("Default")
                tecla.Close()
                If Val(Valor) = 1 Then
                    CheckBoxEx8.Checked = True
                Else
                    CheckBoxEx8.Checked = False
                End If
            Catch ex As Exception
                CheckBoxEx8.Checked = False
            End Try
        End If

        If CheckBoxEx9.Enabled = True Then
            Try
                tecla = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{903D7A20-A2E9-11D2-9272-00A0C919143A}\IsSIPInputMethod", True)
                Valor = tecla.GetValue("Default")
                tecla.Close()
                If Val(Valor) = 1 Then
                    CheckBoxEx9.Checked = True
                Else
                    CheckBoxEx9.Checked = False
                End If
            Catch ex As Exception
                CheckBoxEx9.Checked = False
            End Try
        End If

        If CheckBoxEx10.Enabled = True Then
            Try
                tecla = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{D6781318-631F-443f-BF99-A13AF04ACEEC}\IsSIPInputMethod", True)
                Valor = tecla.GetValue("Default")
                tecla.Close()
                If Val(Valor) = 1 Then
                    CheckBoxEx10.Checked = True
                Else
                    CheckBoxEx10.Checked = False
                End If
            Catch ex As Exception
                CheckBoxEx10.Checked = False
            End Try
        End If

        '****************************

        ' Encuentra estado de SuggWords
        tecla = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("ControlPanel\Sip", True)
        ' A missing SuggWords value converts to 0 when assigned to the UInt32. The key stays open
        ' here: the WM2003 branch closes it before reusing the variable, and otherwise the Close
        ' at the end of the method handles it.
        Valor1 = tecla.GetValue("SuggWords")
        ' Only exactly 6 ticks the box, matching the 6 that checkbox 18 writes. The 4 it writes
        ' when cleared, or any other count, shows the box unchecked.
        If Val(Valor1.ToString) = 6 Then
            CheckBoxEx18.Checked = True
        Else
            CheckBoxEx18.Checked = False
        End If

        ' OSType is searched for "2003", so both "WM2003" and any name containing "2003SE" enter
        ' this block. The exact-match test below handles plain WM2003, and the second test handles
        ' 2003SE. Any other OS name disables the skin box.
        If InStr(OSType, "2003") Then
            ' Plain WM2003 keeps its skin state in HKLM\MUI "Enable" together with the language
            ' MUI file. The Sip key is closed first because tecla is reused for the MUI key.
            If OSType() = "WM2003" Then
                tecla.Close()
                tecla = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("MUI", True)
                Valor1 = tecla.GetValue("Enable")
                ' Only English or Spanish systems get a usable skin box; any other language leaves
                ' it unchecked, disabled and grey.
                If CheckLang.ToUpper = "ENG" Or CheckLang.ToUpper = "SPA" Then
                    ' Encuentra estado de visibilidad del MUI de Español (Solo en Inglés/Español)
                    ' Encuentra estado de visibilidad del MUI de Inglés (Solo en Inglés/Español)
                    If Val(Valor1.ToString) = 1 And (IO.File.Exists("\Windows\msim.dll.0409.mui") Or IO.File.Exists("\Windows\msimes.dll.0c0a.mui")) Then
                        ' The box shows as active only when Enable equals 1 and at least one of
                        ' the two MUI files is present in \Windows; for example, Enable 1 with
                        ' neither file present leaves it unchecked.
                        CheckBoxEx11.Checked = True
                    Else
                        CheckBoxEx11.Checked = False
                        ' When the skin is off, a leftover _temp.bak from an earlier disable is
                        ' removed during load. If the deletion throws, the message tells the user
                        ' that a soft reset is needed instead.
                        If IO.File.Exists("\Windows\_temp.bak") Then
                            Try
                                DeleteFile("\Windows\_temp.bak")
                                MsgBox("No longer needed file has been deleted!", MsgBoxStyle.Information)
                            Catch ex As Exception
                                MsgBox("To disable the keyboard skin a soft reset is needed!", MsgBoxStyle.Critical)
                            End Try
                        Else
                            CheckBoxEx11.Checked = False
                        End If
                    End If
                Else
                    CheckBoxEx11.Checked = False
                    CheckBoxEx11.Enabled = False
                    CheckBoxEx11.ForeColor = Color.Gray
                End If
            End If
            ' On 2003SE the skin file name depends on both screen density and language. Only ENG
            ' and SPA assign a name; GER and FRN have empty cases.
            If InStr(OSType, "2003SE") Then
                Dim Lang As String
                Dim skin As String
                ' isVGA picks the 192 variant of the file name, and otherwise the 96 variant is
                ' used; for example, an English VGA device looks for msim.192.dll.0409.mui.
                If isVGA() Then
                    Lang = Idioma
                    Select Case Lang
                        Case "ENG"
                            skin = "msim.192.dll.0409.mui"
                        Case "SPA"
                            skin = "msimes.192.dll.0c0a.mui"
                        Case "GER"
                        Case "FRN"
                    End Select
                Else
                    Lang = Idioma
                    Select Case Lang
                        Case "ENG"
                            skin = "msim.96.dll.0409.mui"
                        Case "SPA"
                            skin = "msimes.96.dll.0c0a.mui"
                        Case "GER"
                        Case "FRN"
                    End Select
                End If
                ' Encuentra estado de visibilidad del Skin
                If CheckLang.ToUpper = "ENG" Or CheckLang.ToUpper = "SPA" Then
                    ' On 2003SE the skin counts as active purely because its file is present in
                    ' \Windows; the MUI Enable value is not consulted on this path.
                    If IO.File.Exists("\Windows\" & skin) Then
                        CheckBoxEx11.Checked = True
                    Else
                        CheckBoxEx11.Checked = False
                    End If
                Else
                    CheckBoxEx11.Checked = False
                    CheckBoxEx11.Enabled = False
                    CheckBoxEx11.ForeColor = Color.Gray
                End If
            End If
        Else
            CheckBoxEx11.Checked = False
            CheckBoxEx11.Enabled = False
            CheckBoxEx11.ForeColor = Color.Gray
        End If

        ' Closes whichever key tecla holds at this point: the MUI key on plain WM2003, otherwise
        ' the Sip key that was opened for SuggWords.
        tecla.Close()
    End Function

    ''' <summary>
    ''' Briefly takes mouse capture so that GetCapture returns this form's window handle, then
    ''' releases it and passes that handle to SHFullScreen to hide the Start icon. The declared
    ''' return value is never assigned, so callers receive Nothing.
    ''' </summary>
    Public Function HideStart() As Object
        Me.Capture = True
        Dim hwnd As IntPtr = GetCapture()
        Me.Capture = False
        SHFullScreen(hwnd, SHFS_HIDESTARTICON)
    End Function

    ''' <summary>
    ''' Enables or disables the keyboard skin on 2003SE, driven by the current state of checkbox 11.
    ''' When the box is checked, it extracts the density- and language-specific skin file from
    ''' twkres.twk into \Windows; when unchecked, it renames that file to \Windows\_temp.bak. Both
    ''' paths end in ResetPocketPC, so the change takes effect only after the device resets. Any
    ''' early return skips the reset.
    ''' </summary>
    Private Sub KeySkin2003()
        Dim skin As String
        ' CleanW.exe is unpacked beside the program if it is absent. If extraction throws, the
        ' method returns before any skin change is made.
        If Not IO.File.Exists(StartUpPath() & "\CleanW.exe") Then
            Try
                Cursor.Current = Cursors.WaitCursor
                Unzip(AppPath() & "\twkres.twk", StartUpPath, "CleanW.exe")
                Cursor.Current = Cursors.Default
            Catch ex As Exception
                Exit Sub
            End Try
        End If
        ' Uses the same name selection as CheckStatus, so both agree on which file marks the skin
        ' as installed; GER and FRN get no name.
        If isVGA() Then
            Dim Lang As String = Idioma
            Select Case Lang
                Case "ENG"
                    skin = "msim.192.dll.0409.mui"
                Case "SPA"
                    skin = "msimes.192.dll.0c0a.mui"
                Case "GER"
                Case "FRN"
            End Select
        Else
            Dim Lang As String = Idioma
            Select Case Lang
                Case "ENG"
                    skin = "msim.96.dll.0409.mui"
                Case "SPA"
                    skin = "msimes.96.dll.0c0a.mui"
                Case "GER"
                Case "FRN"
            End Select
        End If

        ' A previous disable leaves _temp.bak behind, and File.Move fails when its target already
        ' exists, so the old copy is deleted before another rename.
        If IO.File.Exists("\Windows\_temp.bak") Then
            Try
                DeleteFile("\Windows\_temp.bak")
                If SiTrad Then
                    MsgBox("¡Han sido borrados archivos no necesarios.", MsgBoxStyle.Information)
                Else
                    MsgBox("No longer needed file has been deleted!", MsgBoxStyle.Information)
                End If
            Catch ex As Exception
                If SiTrad Then
                    MsgBox("Para desactivar hay que hacer un Soft Reset.", MsgBoxStyle.Critical)
                Else
                    MsgBox("To disable the keyboard skin a soft reset is needed!", MsgBoxStyle.Critical)
                End If
                ' If the deletion fails while disabling, the method stops because the rename would
                ' collide with the existing file. While enabling, it carries on, since extraction
                ' does not involve that file.
                If Not CheckBoxEx11.Checked Then Exit Sub
            End Try
        End If
        Cursor.Current = Cursors.WaitCursor
        ' The check state at this moment, already flipped by the user's click, decides whether the
        ' skin is installed or removed.
        If CheckBoxEx11.Checked Then
            Unzip(AppPath() & "\twkres.twk", "\Windows", skin)
            If SiTrad Then
                MsgBox("A continuación haremos un Soft Reset.", MsgBoxStyle.Information)
            Else
                MsgBox("Skin have been applied, a soft reset will be needed!", MsgBoxStyle.Information)
            End If
        Else
            ' The skin file is renamed rather than deleted, so CheckStatus no longer finds it in
            ' \Windows. Its copy remains until a later run removes _temp.bak.
            IO.File.Move("\Windows\" & skin, "\Windows\_temp.bak")
            If SiTrad Then
                MsgBox("A continuación haremos un Soft Reset.", MsgBoxStyle.Information)
            Else
                MsgBox("Skin have been disabled, a soft reset is needed!", MsgBoxStyle.Information)
            End If
        End If
        Cursor.Current = Cursors.Default
        ' Runs after either branch; only the early exits above avoid the reset.
        ResetPocketPC()
    End Sub
    ''' <summary>
    ''' MantienePortrait is called on every resize and again each time the form gains focus.
    ''' </summary>
    Private Sub fKeyboards_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MantienePortrait()
    End Sub

    ''' <summary>
    ''' tengofoco tracks whether this form holds focus: it is cleared here and set again in
    ''' GotFocus.
    ''' </summary>
    Private Sub fKeyboards_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        tengofoco = False
    End Sub

    Private Sub fKeyboards_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        tengofoco = True
        MantienePortrait()
    End Sub

    Private Sub CheckBoxEx1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx1.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Makes checkbox 1 the default input method by writing its CLSID to DefaultIm and unchecking
    ''' boxes 2 to 5, so only one default shows at a time. The choice is refused, and the box
    ''' unticked again, while visibility box 6 is clear, because a hidden keyboard cannot be the
    ''' default. Clearing the box writes a language-specific fallback CLSID chosen by Idioma
    ''' instead.
    ''' </summary>
    Private Sub CheckBoxEx1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx1.Click
        If CheckBoxEx1.Checked Then
            If CheckBoxEx6.Checked Then
                CheckBoxEx2.Checked = False
                CheckBoxEx3.Checked = False
                CheckBoxEx4.Checked = False
                CheckBoxEx5.Checked = False
                Dim Teclado As OpenNETCF.Win32.RegistryKey
                Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                Teclado.SetValue("DefaultIm", "{42429690-ae04-11d0-a4f8-00aa00a749b9}")
                Teclado.Close()
            Else
                ' Unticking the box undoes the click, so the box again matches the unchanged
                ' DefaultIm value.
                CheckBoxEx1.Checked = False
                If SiTrad Then
                    MsgBox("No puede seleccionar como predeterminado un teclado que está oculto.", MsgBoxStyle.Critical)
                Else
                    MsgBox("You can't set as default this keyboard because it's hidden.", MsgBoxStyle.Critical)
                End If
            End If
        Else
            Dim Teclado As OpenNETCF.Win32.RegistryKey
            ' Each supported language (ENG, SPA, GER, FRN, POR, ITA) maps to its own fallback
            ' CLSID. Any other value shows a warning and writes nothing, which leaves Teclado as
            ' Nothing; the guarded Close below handles that case.
            Select Case Idioma
                Case "ENG"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{42429667-ae04-11d0-a4f8-00aa00a749b9}")
                Case "SPA"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{A9BC9200-AAE8-11d1-8912-0000F81EA21F}")
                Case "GER"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{615623e0-a400-11d1-8910-0000f81ea21f}")
                Case "FRN"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{9d30d4d0-a261-11d1-890f-0000f81ea21f}")
                Case "POR"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{4C08EF90-AA51-11d1-8912-0000F81EA21F}")
                Case "ITA"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{717208D0-A932-11d1-8912-0000F81EA21F}")
                Case Else
                    MsgBox("Warning: This program does not support your Pocket PC" & Chr(13) & _
                           "Please contact Author by email.", MsgBoxStyle.Critical)
            End Select
            If Teclado IsNot Nothing Then Teclado.Close()
        End If
    End Sub

    Private Sub CheckBoxEx2_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx2.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Mirrors the checkbox 1 handler for checkbox 2, gated on visibility box 7 instead of box 6.
    ''' The fallback table used when the box is cleared is identical.
    ''' </summary>
    Private Sub CheckBoxEx2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx2.Click
        If CheckBoxEx2.Checked Then
            If CheckBoxEx7.Checked Then
                CheckBoxEx1.Checked = False
                CheckBoxEx3.Checked = False
                CheckBoxEx4.Checked = False
                CheckBoxEx5.Checked = False
                Dim Teclado As OpenNETCF.Win32.RegistryKey
                Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                Teclado.SetValue("DefaultIm", "{42429691-ae04-11d0-a4f8-00aa00a749b9}")
                Teclado.Close()
            Else
                CheckBoxEx2.Checked = False
                If SiTrad Then
                    MsgBox("No puede seleccionar como predeterminado un teclado que está oculto.", MsgBoxStyle.Critical)
                Else
                    MsgBox("You can't set as default this keyboard because it's hidden.", MsgBoxStyle.Critical)
                End If
            End If
        Else
            Dim Teclado As OpenNETCF.Win32.RegistryKey
            Select Case Idioma
                Case "ENG"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{42429667-ae04-11d0-a4f8-00aa00a749b9}")
                Case "SPA"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{A9BC9200-AAE8-11d1-8912-0000F81EA21F}")
                Case "GER"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{615623e0-a400-11d1-8910-0000f81ea21f}")
                Case "FRN"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{9d30d4d0-a261-11d1-890f-0000f81ea21f}")
                Case "POR"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{4C08EF90-AA51-11d1-8912-0000F81EA21F}")
                Case "ITA"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{717208D0-A932-11d1-8912-0000F81EA21F}")
                Case Else
                    MsgBox("Warning: This program does not support your Pocket PC" & Chr(13) & _
                           "Please contact Author by email.", MsgBoxStyle.Critical)
            End Select
            If Teclado IsNot Nothing Then Teclado.Close()
        End If
    End Sub

    Private Sub CheckBoxEx3_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx3.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Sets checkbox 3's CLSID as the default and clears the other four default boxes. Unlike boxes
    ''' 1 and 2 it has no visibility check, since this form has no visibility box for it. The single
    ''' Close after the If covers both branches.
    ''' </summary>
    Private Sub CheckBoxEx3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx3.Click
        Dim Teclado As OpenNETCF.Win32.RegistryKey
        If CheckBoxEx3.Checked Then
            CheckBoxEx2.Checked = False
            CheckBoxEx1.Checked = False
            CheckBoxEx4.Checked = False
            CheckBoxEx5.Checked = False
            Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
            Teclado.SetValue("DefaultIm", "{4345EA53-B8A5-4E24-A14A-F7C34DD78077}")
        Else
            Select Case Idioma
                Case "ENG"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{42429667-ae04-11d0-a4f8-00aa00a749b9}")
                Case "SPA"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{A9BC9200-AAE8-11d1-8912-0000F81EA21F}")
                Case "GER"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{615623e0-a400-11d1-8910-0000f81ea21f}")
                Case "FRN"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{9d30d4d0-a261-11d1-890f-0000f81ea21f}")
                Case "POR"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{4C08EF90-AA51-11d1-8912-0000F81EA21F}")
                Case "ITA"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{717208D0-A932-11d1-8912-0000F81EA21F}")
                Case Else
                    MsgBox("Warning: This program does not support your Pocket PC" & Chr(13) & _
                           "Please contact Author by email.", MsgBoxStyle.Critical)
            End Select
        End If
        If Teclado IsNot Nothing Then Teclado.Close()
    End Sub

    Private Sub CheckBoxEx4_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx4.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Same pattern as checkbox 3, writing checkbox 4's CLSID.
    ''' </summary>
    Private Sub CheckBoxEx4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx4.Click
        Dim Teclado As OpenNETCF.Win32.RegistryKey
        If CheckBoxEx4.Checked Then
            CheckBoxEx2.Checked = False
            CheckBoxEx3.Checked = False
            CheckBoxEx1.Checked = False
            CheckBoxEx5.Checked = False
            Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
            Teclado.SetValue("DefaultIm", "{4128DEE4-EE84-4338-A261-CC704CB32C19}")
        Else
            Select Case Idioma
                Case "ENG"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{42429667-ae04-11d0-a4f8-00aa00a749b9}")
                Case "SPA"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{A9BC9200-AAE8-11d1-8912-0000F81EA21F}")
                Case "GER"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{615623e0-a400-11d1-8910-0000f81ea21f}")
                Case "FRN"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{9d30d4d0-a261-11d1-890f-0000f81ea21f}")
                Case "POR"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{4C08EF90-AA51-11d1-8912-0000F81EA21F}")
                Case "ITA"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{717208D0-A932-11d1-8912-0000F81EA21F}")
                Case Else
                    MsgBox("Warning: This program does not support your Pocket PC" & Chr(13) & _
                           "Please contact Author by email.", MsgBoxStyle.Critical)
            End Select
        End If
        If Teclado IsNot Nothing Then Teclado.Close()
    End Sub

    Private Sub CheckBoxEx5_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx5.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Same pattern for checkbox 5. Its CLSID is written with a lower-case "48f8", which
    ''' CheckStatus still matches because it upper-cases the stored value.
    ''' </summary>
    Private Sub CheckBoxEx5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx5.Click
        Dim Teclado As OpenNETCF.Win32.RegistryKey
        If CheckBoxEx5.Checked Then
            CheckBoxEx2.Checked = False
            CheckBoxEx3.Checked = False
            CheckBoxEx4.Checked = False
            CheckBoxEx1.Checked = False
            Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
            Teclado.SetValue("DefaultIm", "{5EFAB5BD-0AF5-48f8-ABEC-6F36E3A0B5AF}")
        Else
            Select Case Idioma
                Case "ENG"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{42429667-ae04-11d0-a4f8-00aa00a749b9}")
                Case "SPA"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{A9BC9200-AAE8-11d1-8912-0000F81EA21F}")
                Case "GER"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{615623e0-a400-11d1-8910-0000f81ea21f}")
                Case "FRN"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{9d30d4d0-a261-11d1-890f-0000f81ea21f}")
                Case "POR"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{4C08EF90-AA51-11d1-8912-0000F81EA21F}")
                Case "ITA"
                    Teclado = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Sip")
                    Teclado.SetValue("DefaultIm", "{717208D0-A932-11d1-8912-0000F81EA21F}")
                Case Else
                    MsgBox("Warning: This program does not support your Pocket PC" & Chr(13) & _
                           "Please contact Author by email.", MsgBoxStyle.Critical)
            End Select
        End If
        If Teclado IsNot Nothing Then Teclado.Close()
    End Sub

    Private Sub CheckBoxEx6_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx6.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Writes "1" or "0" as a string into the Default value of the IsSIPInputMethod key.
    ''' CheckStatus reads it back through Val, so "1" means shown. Hiding is refused while checkbox
    ''' 1 makes this keyboard the default, and the box is ticked again. RegChd is set on every path,
    ''' including the refused one.
    ''' </summary>
    Private Sub CheckBoxEx6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx6.Click
        Dim Teclado As OpenNETCF.Win32.RegistryKey = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{42429690-ae04-11d0-a4f8-00aa00a749b9}\IsSIPInputMethod", True)
        If CheckBoxEx6.Checked Then
            Teclado.SetValue("Default", "1")
        Else
            If CheckBoxEx1.Checked Then
                ' Ticking the box again undoes the click, so it matches the stored value, which is
                ' left unwritten.
                CheckBoxEx6.Checked = True
                If SiTrad Then
                    MsgBox("No puedo ocultar este teclado porque está seleccionado como predeterminado.", MsgBoxStyle.Critical)
                Else
                    MsgBox("You can't hide this keyboard because it's selected as Default SIP", MsgBoxStyle.Critical)
                End If
            Else
                Teclado.SetValue("Default", "0")
            End If
        End If
        Teclado.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx7_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx7.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Same logic as the checkbox 6 handler, applied to checkbox 7 and guarded by default box 2.
    ''' </summary>
    Private Sub CheckBoxEx7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx7.Click
        Dim Teclado As OpenNETCF.Win32.RegistryKey = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{42429691-ae04-11d0-a4f8-00aa00a749b9}\IsSIPInputMethod", True)
        If CheckBoxEx7.Checked Then
            Teclado.SetValue("Default", "1")
        Else
            If CheckBoxEx2.Checked Then
                CheckBoxEx7.Checked = True
                If SiTrad Then
                    MsgBox("No puedo ocultar este teclado porque está seleccionado como predeterminado.", MsgBoxStyle.Critical)
                Else
                    MsgBox("You can't hide this keyboard because it's selected as Default SIP", MsgBoxStyle.Critical)
                End If
            Else
                Teclado.SetValue("Default", "0")
            End If
        End If
        Teclado.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx8_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx8.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Boxes 8 to 10 toggle visibility with no default-box guard, since none of those input methods
    ''' can be chosen as the default on this form. They can only be clicked when Presencia found the
    ''' method installed.
    ''' </summary>
    Private Sub CheckBoxEx8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx8.Click
        Dim Teclado As OpenNETCF.Win32.RegistryKey = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{F0034DD0-2AD4-11d1-9CB0-E84BE8000000}\IsSIPInputMethod", True)
        If CheckBoxEx8.Checked Then
            Teclado.SetValue("Default", "1")
        Else
            Teclado.SetValue("Default", "0")
        End If
        Teclado.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx9_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx9.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Same toggle as checkbox 8, applied to the CLSID that Presencia checked for checkbox 9.
    ''' </summary>
    Private Sub CheckBoxEx9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx9.Click
        Dim Teclado As OpenNETCF.Win32.RegistryKey = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{903D7A20-A2E9-11D2-9272-00A0C919143A}\IsSIPInputMethod", True)
        If CheckBoxEx9.Checked Then
            Teclado.SetValue("Default", "1")
        Else
            Teclado.SetValue("Default", "0")
        End If
        Teclado.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx10_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx10.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Same toggle as checkbox 8, applied to the CLSID that Presencia checked for checkbox 10.
    ''' </summary>
    Private Sub CheckBoxEx10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx10.Click
        Dim Teclado As OpenNETCF.Win32.RegistryKey = OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\{D6781318-631F-443f-BF99-A13AF04ACEEC}\IsSIPInputMethod", True)
        If CheckBoxEx10.Checked Then
            Teclado.SetValue("Default", "1")
        Else
            Teclado.SetValue("Default", "0")
        End If
        Teclado.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx18_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx18.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Writes SuggWords as the integer 6 when the box is ticked and 4 when it is cleared;
    ''' CheckStatus shows the box ticked only for a value of 6.
    ''' </summary>
    Private Sub CheckBoxEx18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx18.Click
        Dim Teclado As OpenNETCF.Win32.RegistryKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("ControlPanel\Sip", True)
        If CheckBoxEx18.Checked Then
            Teclado.SetValue("SuggWords", 6)
        Else
            Teclado.SetValue("SuggWords", 4)
        End If
        Teclado.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx11_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx11.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Toggles the keyboard skin. On 2003SE the work is handed to KeySkin2003. Otherwise the
    ''' language MUI file is extracted into \Windows or renamed away here, and the device is then
    ''' reset, so on plain WM2003 the skin is effectively switched by whether that file is present.
    ''' </summary>
    Private Sub CheckBoxEx11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx11.Click
        'SIP Skin is stored in HKLM\MUI (DWORD:1=> Skin)
        Dim Teclado As OpenNETCF.Win32.RegistryKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("MUI")
        ' Enable is written before any branching, so it stays 1 even when the skin is being
        ' removed. On WM2003, CheckStatus needs both this value and the file to tick the box.
        Teclado.SetValue("Enable", 1)
        Teclado.Close()
        If InStr(OSType, "2003SE") Then
            KeySkin2003()
            Exit Sub
        End If
        ' As in KeySkin2003, a failed extraction returns silently before any change is made.
        If Not IO.File.Exists(StartUpPath() & "\CleanW.exe") Then
            Try
                Cursor.Current = Cursors.WaitCursor
                Unzip(AppPath() & "\twkres.twk", StartUpPath, "CleanW.exe")
                Cursor.Current = Cursors.Default
            Catch ex As Exception
                Exit Sub
            End Try
        End If
        If CheckBoxEx11.Checked Then
            Cursor.Current = Cursors.WaitCursor
            Try
                ' Only ENG and SPA extract a file. GER and FRN match empty cases and go on to the
                ' success message and reset, while any other language shows a warning and returns.
                Select Case Idioma
                    Case "ENG"
                        Unzip(AppPath() & "\twkres.twk", "\Windows", "msim.dll.0409.mui")
                    Case "SPA"
                        Unzip(AppPath() & "\twkres.twk", "\Windows", "msimes.dll.0c0a.mui")
                    Case "GER"
                    Case "FRN"
                    Case Else
                        MsgBox("Warning: This program does not support your Pocket PC" & Chr(13) & _
                               "Please contact Author by email.", MsgBoxStyle.Critical)
                        Exit Sub
                End Select
                Cursor.Current = Cursors.Default
                If SiTrad Then
                    MsgBox("¡La Piel ha sido cambiada, es necesario un Soft Reset!", MsgBoxStyle.Information)
                Else
                    MsgBox("Skin have been applied, a soft reset will be needed!", MsgBoxStyle.Information)
                End If
            Catch ex As System.IO.IOException
                If SiTrad Then
                    MsgBox("La piel del teclado se encuentra activa!", MsgBoxStyle.Critical)
                Else
                    MsgBox("The Skin is currently in use!", MsgBoxStyle.Critical)
                End If
                Exit Sub
            End Try
        Else
            ' A leftover _temp.bak must go first because the rename below targets that same name.
            ' If it cannot be deleted, the method returns without renaming anything.
            If IO.File.Exists("\Windows\_temp.bak") Then
                Try
                    DeleteFile("\Windows\_temp.bak")
                    If SiTrad Then
                        MsgBox("¡Han sido borrados archivos no necesarios.", MsgBoxStyle.Information)
                    Else
                        MsgBox("No longer needed file has been deleted!", MsgBoxStyle.Information)
                    End If
                Catch ex As Exception
                    If SiTrad Then
                        MsgBox("A continuación haremos un Soft Reset.", MsgBoxStyle.Information)
                    Else
                        MsgBox("To disable the keyboard skin a soft reset is needed!", MsgBoxStyle.Critical)
                    End If
                    Exit Sub
                End Try
            End If
            ' The active MUI file is renamed to _temp.bak, keeping a copy until a later disable,
            ' or a WM2003 load in CheckStatus, removes it. GER and FRN rename nothing.
            Select Case Idioma
                Case "ENG"
                    IO.File.Move("\Windows\msim.dll.0409.mui", "\Windows\_temp.bak")
                Case "SPA"
                    IO.File.Move("\Windows\msimes.dll.0c0a.mui", "\Windows\_temp.bak")
                Case "GER"
                Case "FRN"
                Case Else
                    MsgBox("Warning: This program does not support your Pocket PC" & Chr(13) & _
                           "Please contact Author by email.", MsgBoxStyle.Critical)
                    Exit Sub
            End Select
            If SiTrad Then
                MsgBox("A continuación haremos un Soft Reset.", MsgBoxStyle.Information)
            Else
                MsgBox("Skin have been disabled, a soft reset is needed!", MsgBoxStyle.Information)
            End If
        End If
        ' Reached only on paths that did not exit early, after a file was extracted or renamed or
        ' a language with an empty case fell through.
        ResetPocketPC()
        RegChd = True
    End Sub

    ''' <summary>
    ''' Replaces the English captions of the tabs, labels and checkboxes with Spanish text. Load
    ''' calls it only when SiTrad is set, before Presencia and CheckStatus run; help and message
    ''' texts are instead chosen by SiTrad at each use.
    ''' </summary>
    Private Sub SPATrad()
        TabPage1.Text = "Predeterminado"
        Label3.Text = "Predeterminada de teclado."
        Label2.Text = "no pueden ser utilizados como opción"
        Label1.Text = "El Transcriber y el Calligrapher"
        CheckBoxEx5.Text = "Teclado Tengo Predeterminado"
        CheckBoxEx4.Text = "Teclado Nanopad Predeterminado"
        CheckBoxEx3.Text = "Teclado WordLogic Predeterminado"
        CheckBoxEx2.Text = "Trazos Aprendidos Predeterminado"
        CheckBoxEx1.Text = "Trazos Naturales Predeterminado"
        TabPage2.Text = "Ocultar"
        CheckBoxEx10.Text = "Mostrar PenPower"
        CheckBoxEx9.Text = "Mostrar CE-Star"
        CheckBoxEx8.Text = "Mostrar Transcriber"
        CheckBoxEx7.Text = "Mostrar Trazos Aprendidos"
        CheckBoxEx6.Text = "Mostrar Trazos Naturales"
        TabPage3.Text = "Misc"
        CheckBoxEx18.Text = "Sugerir 6 palabras"
        TabPage4.Text = "Piel"
        Label6.Text = "y Documentos antes de usarla."
        Label5.Text = "Cierre todos los Programas"
        Label4.Text = "Esta opción requiere un Soft Reset"
        CheckBoxEx11.Text = "Cambiar Piel del Teclado"
    End Sub

End Class
