' Fills the system-settings form with the device's current values. CheckStatus reads many Windows
' CE registry values, a few files and the storage card list, and sets check boxes, numeric boxes,
' combo boxes and labels to match. Options that the detected OS type (OSType) or OEM string
' (strOEM) does not support are unchecked, disabled and greyed. A few checks also write values
' back when a setting is missing or out of range, such as TBOpt, a media player Background value
' and the loader system path. The track bar handler writes the ergonomy value back, and the two
' button handlers show help text in the language chosen by SiTrad.
Imports System.IO
Imports Microsoft.Win32
Partial Public Class fSystem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only for its effect on the form's controls and the registry; it never assigns a return
    ''' value.
    ''' </summary>
    Private Function CheckStatus()
        Dim lValueCount As Integer
        ' RegKey is reused for several keys in turn, and each new key is opened after the previous
        ' one is closed.
        Dim RegKey As OpenNETCF.Win32.RegistryKey
        Dim DebugWinCE As Boolean
        Dim TmpVar As String
        Dim strValue As String
        Dim i As Integer
        Try

            ' Installed font names are copied into ComboBox1, and the collection is then disposed
            ' and cleared. If enumeration throws, the user is told a font DLL is needed, and the
            ' combo keeps whatever names were added before the failure.
            fonts = New Calmetor.Font.Drawing.FontCollection

            For i = 0 To fonts.Count - 1
                ComboBox1.Items.Add(fonts.Item(i))
            Next

            fonts.Dispose()
            fonts = Nothing
        Catch
            Dim strMsg As String
            strMsg = "Please make sure fontenum.dll is installed"

            MessageBox.Show(strMsg, "CalmeTor .NET")
        End Try
        'TRABAR WINCE
        Dim winceval As Integer
        winceval = -100

        winceval = GetInt(HKEY_LOCAL_MACHINE, "SYSTEM\GDI\SYSFNT", "It")
        ' Only an exact 1 checks the box; 0, other values and any default GetInt gives all uncheck
        ' it.
        If winceval = 1 Then
            CheckBoxEx1.Checked = True
        Else
            CheckBoxEx1.Checked = False
        End If

        winceval = GetInt(HKEY_LOCAL_MACHINE, "SYSTEM\GDI\SYSFNT", "Wt")
        ' Only an exact 900 counts as set.
        If winceval = 900 Then
            CheckBoxEx2.Checked = True
        Else
            CheckBoxEx2.Checked = False
        End If
        'Animación
        winceval = GetInt(HKEY_LOCAL_MACHINE, "SYSTEM\GWE", "Animate")
        If winceval = 1 Then
            CheckBoxEx4.Checked = True
        Else
            CheckBoxEx4.Checked = False
        End If
        'Transparency Media Player
        Try
            ' A failed read is treated as 0, which both unchecks the box below and writes 2 as
            ' Background.
            winceval = GetInt(HKEY_LOCAL_MACHINE, "SOFTWARE\Microsoft\Windows Media Player 8\Parameters", "Background")
        Catch ex As Exception
            winceval = 0
        End Try

        ' Worked cases: a value of 1 checks the box; 0 or a failed read unchecks it and stores 2;
        ' a value of 2 unchecks it without any write.
        If winceval = 1 Then
            CheckBoxEx6.Checked = True
        Else : CheckBoxEx6.Checked = False
            If winceval = 0 Then
                SetInt(HKEY_LOCAL_MACHINE, "SOFTWARE\Microsoft\Windows Media Player 8\Parameters", "Background", 2)
            End If
        End If

        'ANIMAR MENÚ
        winceval = GetInt(HKEY_LOCAL_MACHINE, "SYSTEM\GWE\Menu", "AniType")
        ' Menu animation counts as on only when AniType is exactly 6.
        If winceval = 6 Then
            CheckBoxEx7.Checked = True
        Else
            CheckBoxEx7.Checked = False
        End If
        'AUTODETECT
        Try
            ' A missing key or a failed read leaves CheckBoxEx8 unchecked.
            winceval = GetInt(HKEY_LOCAL_MACHINE, "Comm\REDIR", "RegisterFSRoot")
            If winceval = 1 Then
                CheckBoxEx8.Checked = True
            Else
                CheckBoxEx8.Checked = False
            End If
        Catch ex As Exception
            CheckBoxEx8.Checked = False
        End Try
        'CharginBattery Warning
        Try
            Dim returnval As String = ""
            Dim BajaBateria As String = "Low Battery Warning"

            returnval = GetString(HKEY_CURRENT_USER, "ControlPanel\Notifications\{A877D663-239C-47a7-9304-0D347F580408}", "Default")
            ' StrComp returns 0 only when the notification's Default text equals the expected
            ' string; any other text unchecks the box.
            If StrComp(returnval, BajaBateria) = 0 Then
                CheckBoxEx9.Checked = True
            Else : CheckBoxEx9.Checked = False
            End If
        Catch ex As Exception
            CheckBoxEx9.Checked = False
        End Try

        '******************************
        'VELOCIDAD DE ERGONOMÍA
        '******************************
        winceval = GetInt(HKEY_LOCAL_MACHINE, "Software\Microsoft\Shell", "TBOpt")
        ' TBOpt is normalised before it drives TrackBar1: 0 is stored as 1 and anything above 3 is
        ' stored as 3. The value is then read again, so 7 becomes 3 and the track bar shows 3.
        ' Setting TrackBar1.Value raises ValueChanged, and that handler writes only while the bar
        ' holds mouse capture.
        If winceval = 0 Then
            SetInt(HKEY_LOCAL_MACHINE, "Software\Microsoft\Shell", "TBOpt", 1)
        End If
        If winceval > 3 Then
            SetInt(HKEY_LOCAL_MACHINE, "Software\Microsoft\Shell", "TBOpt", 3)
        End If
        TrackBar1.Value = GetInt(HKEY_LOCAL_MACHINE, "Software\Microsoft\Shell", "TBOpt")


        'Formato de Fecha...

        Try

            strValue = GetString(HKEY_LOCAL_MACHINE, "nls\overrides", "SLDte")
            ' An empty SLDte means no override, so the box is cleared; otherwise the override
            ' string is shown in TextBox1 for editing.
            If Len(strValue) = 0 Then
                CheckBoxEx10.Checked = False
            Else
                CheckBoxEx10.Checked = True
                TextBox1.Text = strValue
            End If
        Catch ex As Exception
            CheckBoxEx10.Checked = False
        End Try

        'PowerOf Para MQ1100
        Try
            winceval = GetInt(HKEY_LOCAL_MACHINE, "SYSTEM\CurrentControlSet\Control\Power", "WakeupPowerOff")
            ' Only a WakeupPowerOff value of exactly 60 checks CheckBoxEx11.
            If winceval = 60 Then
                CheckBoxEx11.Checked = True
            Else
                CheckBoxEx11.Checked = False
            End If
        Catch ex As Exception
            CheckBoxEx11.Checked = False
        End Try

        '******************************
        'TAMAÑO DE LETRA
        '******************************
        'Font Size
        RegKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\GDI\SYSFNT")
        ' Data is reused for several DWORD values below. DirectCast succeeds only when the stored
        ' value is boxed as UInteger and throws otherwise.
        Dim Data As UInteger

        Try
            ' A failed read sets strValue to "900" while Data stays 0, so on SE systems the
            ' default branch below is taken.
            Data = DirectCast(RegKey.GetValue("Ht"), UInteger)
            strValue = Data.ToString
        Catch
            strValue = "900"
        End Try

        ' On OS strings containing "SE", Ht is treated as hundreds. Text containing "900" shows
        ' the default 9 unchecked, a value not divisible by 100 shows 0 unchecked, and any other
        ' value shows Ht/100 checked. For example, 1100 shows 11 checked and 950 shows 0
        ' unchecked.
        If InStr(1, OSType, "SE", CompareMethod.Text) <> 0 Then
            If InStr(1, strValue, "900", CompareMethod.Text) <> 0 Then
                NumericUpDown1.Value = 9
                CheckBoxEx12.Checked = False
            ElseIf Int(Data / 100) <> Data / 100 Then
                NumericUpDown1.Value = 0
                CheckBoxEx12.Checked = False
            Else
                Try
                    ' NumericUpDown throws when the value is outside its range, and the catch
                    ' shows 0 while the box is still checked.
                    NumericUpDown1.Value = Int(Data / 100)
                Catch
                    NumericUpDown1.Value = 0
                End Try

                CheckBoxEx12.Checked = True
            End If
        Else
            ' On other OS types, Ht is matched as text against several strings this code treats as
            ' the default 14. A match shows 14 unchecked. Any other value is shown as is and
            ' checked, or 14 is shown if the control rejects it.
            If (InStr(1, Data.ToString, "-12", CompareMethod.Text) <> 0) Or (InStr(1, Data.ToString, "14") <> 0) Or (InStr(1, Data.ToString, "4294967284") <> 0) Or (InStr(1, Data.ToString, "4294967285") <> 0) Then
                NumericUpDown1.Value = 14
                CheckBoxEx12.Checked = False
            Else
                Try
                    NumericUpDown1.Value = Val(Data.ToString)
                Catch
                    NumericUpDown1.Value = 14
                End Try

                CheckBoxEx12.Checked = True
            End If
        End If

        'Abrir la clave para borrar el valor UIScale
        RegKey.Close()
        ' cxVScr equal to 13 is treated as the default. Other values are shown and checked. If the
        ' control rejects a value, 13 is shown and the box stays unchecked, because Checked=True
        ' follows the assignment inside the Try.
        RegKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\gwe")
        Data = DirectCast(RegKey.GetValue("cxVScr"), UInteger)
        If Data.ToString.TrimEnd = "13" Then
            NumericUpDown2.Value = 13
            CheckBoxEx13.Checked = False
        Else
            CheckBoxEx13.Checked = False

            Try
                NumericUpDown2.Value = Convert.ToDecimal(Data)
                CheckBoxEx13.Checked = True
            Catch
                NumericUpDown2.Value = 13
            End Try
        End If

        'Tipo de letra...

        RegKey.Close()
        RegKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\GDI\SYSFNT")
        ' A font name containing "Tahoma", in any case, counts as the default and unchecks
        ' CheckBoxEx3. Any other name becomes ComboBox1's text and checks the box.
        strValue = CStr(RegKey.GetValue("Nm"))
        If (InStr(1, strValue.TrimEnd, "Tahoma", CompareMethod.Text) <> 0) Then
            ComboBox1.Text = "Tahoma"
            CheckBoxEx3.Checked = False
        Else
            ComboBox1.Text = strValue
            CheckBoxEx3.Checked = True
        End If

        'No Battery Check for Wake Up
        Try
            winceval = GetInt(HKEY_LOCAL_MACHINE, "Drivers\PCMCIA", "NoBatteryCheck")

            ' The sense is inverted: the box is checked when NoBatteryCheck is 0.
            If winceval = 0 Then
                CheckBoxEx24.Checked = True
            Else : CheckBoxEx24.Checked = False
            End If

        Catch ex As Exception
            CheckBoxEx24.Checked = False
        End Try


        'DESBLOQUEAR SON. VAD 010
        If (InStr(1, strOEM, "e74", CompareMethod.Text) <> 0) Or (InStr(1, strOEM, "x50", CompareMethod.Text) <> 0) Then
            Try
                ' Checked means the contrast panel is not hidden: Hide=1 unchecks it, and any
                ' other value checks it.
                If GetInt(HKEY_LOCAL_MACHINE, "ControlPanel\Contrast", "Hide") = 1 Then
                    CheckBoxEx15.Checked = False
                Else : CheckBoxEx15.Checked = True
                End If
            Catch ex As Exception
                CheckBoxEx15.Checked = False
            End Try
        Else
            ' OEM strings without "e74" or "x50" get the unsupported pattern used throughout:
            ' unchecked, disabled and greyed.
            CheckBoxEx15.Checked = False
            CheckBoxEx15.Enabled = False
            CheckBoxEx15.ForeColor = Color.Gray '&H808080
        End If

        ' InStr > 0 here tests the same as the <> 0 tests elsewhere; only OEM strings containing
        ' "h5000" can use this option.
        If InStr(1, strOEM, "h5000", CompareMethod.Text) > 0 Then
            'Dispositivo Bluetooh.
            Try
                winceval = GetInt(HKEY_LOCAL_MACHINE, "SOFTWARE\Widcomm\BtConfig\Services\0005", "Enabled")
                ' The service counts as on only when Enabled is exactly 1.
                If winceval = 1 Then
                    CheckBoxEx16.Checked = True
                Else
                    CheckBoxEx16.Checked = False
                End If

            Catch ex As Exception
                CheckBoxEx16.Checked = False
            End Try
        Else
            CheckBoxEx16.Checked = False
            CheckBoxEx16.Enabled = False
            CheckBoxEx16.ForeColor = Color.Gray '&H808080
        End If


        'ClearType
        If InStr(1, OSType, "PPC2002", CompareMethod.Text) <> 0 Then
            Try
                ' Unlike most values here, this one is read from HKEY_CURRENT_USER, and only when
                ' OSType contains "PPC2002".
                winceval = GetInt(HKEY_CURRENT_USER, "Software\Microsoft\Shell", "ClearType")
                If winceval = 1 Then
                    CheckBoxEx23.Checked = True
                Else
                    CheckBoxEx23.Checked = False
                End If

            Catch ex As Exception
                CheckBoxEx23.Checked = False
            End Try
        Else
            CheckBoxEx23.Checked = False
            CheckBoxEx23.Enabled = False
            CheckBoxEx23.ForeColor = Color.Gray '&H808080
        End If

        'SOFT RESET COUNTER.
        CheckBoxEx19.Checked = False
        'Encontrar el Idioma.
        If SiTrad = True Then
            ' SiTrad selects the Spanish caption, and BootTimes is shown with trailing spaces
            ' trimmed. The reset box always starts unchecked.
            CheckBoxEx19.Text = "Conteo de SoftReset de " & BootTimes.TrimEnd & " a 0."
        Else
            CheckBoxEx19.Text = "SoftReset Counter from " & BootTimes.TrimEnd & " to 0."
        End If
        ' 15 is preset so that a value outside the accepted range still leaves a valid number on
        ' screen.
        NumericUpDown3.Value = 15

        If InStr(1, OSType, "2003", CompareMethod.Text) <> 0 Then
            Try

                winceval = GetInt(HKEY_LOCAL_MACHINE, "System\CurrentControlSet\Control\Power\Timeouts", "BattResumingSuspendTimeout")
                ' A value of 15 counts as the default. Values from 5 to 180 are shown and checked;
                ' for example, 30 shows 30 checked. Any other value, such as 200, keeps 15 and
                ' leaves CheckBoxEx20 as it was.
                If winceval = 15 Then
                    CheckBoxEx20.Checked = False
                Else
                    If (winceval >= 5) And (winceval <= 180) Then
                        NumericUpDown3.Value = winceval
                        CheckBoxEx20.Checked = True
                    End If
                End If
            Catch ex As Exception
                CheckBoxEx20.Checked = False
            End Try
        Else
            CheckBoxEx20.Checked = False
            CheckBoxEx20.Enabled = False
            CheckBoxEx20.ForeColor = Color.Gray '&H808080
            NumericUpDown3.Enabled = False
        End If

        'LCD FAVS

        winceval = 0
        If InStr(1, OSType, "2003", CompareMethod.Text) <> 0 Then
            Try
                ' A failed read counts as 0, and 0 checks CheckBoxEx21; any nonzero value unchecks
                ' it.
                winceval = GetInt(HKEY_LOCAL_MACHINE, "System\CurrentControlSet\Control\Power\State\Resuming", "Default")
            Catch ex As Exception
                winceval = 0
            End Try
            If winceval = 0 Then
                CheckBoxEx21.Checked = True
            Else
                CheckBoxEx21.Checked = False
            End If
        Else
            CheckBoxEx21.Checked = False
            CheckBoxEx21.Enabled = False
            CheckBoxEx21.ForeColor = Color.Gray '&H808080
        End If

        ' DebugWinCE starts True and is then set by whether the HKCU key below has any values.
        ' Opening or counting failures make it False, and so do a missing key or a missing dwTrans
        ' value further down.
        DebugWinCE = True
        '---------------------
        RegKey.Close()
        ' The key is opened writable; the value count is read and the key is closed inside the
        ' Try.
        RegKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\Thumbs Up!\iTask", True)
        Try

            lValueCount = RegKey.ValueCount()
            RegKey.Close()
            If lValueCount > 0 Then
                DebugWinCE = True
            Else
                DebugWinCE = False
            End If
        Catch
            DebugWinCE = False
        End Try

        '--
        If Registry.ExisteClave(HKEY_CURRENT_USER, "Software\Thumbs Up!\iTask") Then
            ' CheckBoxEx22 is checked only when dwTrans is exactly 400; a missing key or value
            ' disables and greys it.
            If (Registry.ExisteValor(HKEY_CURRENT_USER, "Software\Thumbs Up!\iTask", "dwTrans")) Then
                Try
                    winceval = Registry.GetInt(HKEY_CURRENT_USER, "Software\Thumbs Up!\iTask", "dwTrans")
                    If winceval = 400 Then
                        CheckBoxEx22.Checked = True
                    Else
                        CheckBoxEx22.Checked = False
                    End If
                Catch ex As Exception
                    CheckBoxEx22.Checked = False
                End Try
            Else
                DebugWinCE = False
                CheckBoxEx22.Checked = False
                CheckBoxEx22.Enabled = False
                CheckBoxEx22.ForeColor = Color.Gray
            End If
        Else
            DebugWinCE = False
            CheckBoxEx22.Checked = False
            CheckBoxEx22.Enabled = False
            CheckBoxEx22.ForeColor = Color.Gray
        End If

        If InStr(1, OSType, "SE", CompareMethod.Text) <> 0 Then
            ' On SE systems, the box mirrors whether TwkCL.exe exists in the startup folder.
            If File.Exists(StartUpPath() & "\TwkCL.exe") = True Then
                CheckBoxEx14.Checked = True
            Else
                CheckBoxEx14.Checked = False
            End If
        Else
            CheckBoxEx14.Checked = False
            CheckBoxEx14.Enabled = False
            CheckBoxEx14.ForeColor = Color.Gray
        End If

        'Puser Bypass Welcome Screen
        Dim BWelcomeScreen As String

        ' Each run deletes welcome.lnk from the startup folder if it is present and confirms it,
        ' so the message appears once for each copy of the file placed there.
        BWelcomeScreen = StartUpPath() & "\welcome.lnk"
        If File.Exists(BWelcomeScreen) = True Then
            DeleteFile(BWelcomeScreen)
            MsgBox("Screen Orientation Process Done!.")
        End If

        ' Rotation is offered only on non-SE systems whose OEM string contains "e31", "h50" or
        ' "h55". Each family reads Rotate from its own display driver key, and any nonzero Rotate
        ' checks CheckBoxEx17.
        If (InStr(1, OSType, "SE", CompareMethod.Text) = 0) Then
            If InStr(1, strOEM, "e31", CompareMethod.Text) <> 0 Or InStr(1, strOEM, "h50", CompareMethod.Text) <> 0 Or InStr(1, strOEM, "h55", CompareMethod.Text) <> 0 Then

                'Promateron Cambiar Orientación.
                If InStr(1, strOEM, "e31", CompareMethod.Text) <> 0 Then 'Pocket e3100-e3130  Modelo
                    RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("Drivers\Display\mq120", True)
                    Data = DirectCast(RegKey.GetValue("Rotate"), UInteger)
                    RegKey.Close()
                    If Val(Data.ToString) = 0 Then
                        CheckBoxEx17.Checked = False
                    Else
                        CheckBoxEx17.Checked = True
                    End If
                End If

                If (InStr(1, strOEM, "h50", CompareMethod.Text) <> 0) Or (InStr(1, strOEM, "h55", CompareMethod.Text) <> 0) Then 'Cell Xscape SDA Modelo
                    RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("Drivers\Display\MQ1100", True)
                    Data = DirectCast(RegKey.GetValue("Rotate"), UInteger)
                    RegKey.Close()
                    If Val(Data.ToString) = 0 Then
                        CheckBoxEx17.Checked = False
                    Else
                        CheckBoxEx17.Checked = True
                    End If
                End If

            Else
                CheckBoxEx17.Checked = False
                CheckBoxEx17.Enabled = False
                CheckBoxEx17.ForeColor = Color.Gray '&H808080
            End If
        Else
            CheckBoxEx17.Checked = False
            CheckBoxEx17.Enabled = False
            CheckBoxEx17.ForeColor = Color.Gray '&H808080
        End If

        '-------- Habilitar Cambiar Sistema. 
        Dim ObtenerSistemas() As String
        Dim ExisteSDCARD As Boolean
        Dim NoExisteAddon As Boolean

        ' OpenNETCF returns the names of the mounted storage folders; each one can be chosen as a
        ' system location.
        ObtenerSistemas = OpenNETCF.IO.StorageCard.GetStorageCardNames

        ExisteSDCARD = False


        ' "Windows" is always the first entry, ahead of any card names.
        ComboBox2.Items.Add("Windows")
        For i = 0 To ObtenerSistemas.Length - 1
            ' A name equal to "NETWORK" in any case is not listed; it only sets ExisteSDCARD.
            If ObtenerSistemas(i).ToUpper <> "NETWORK" Then
                ComboBox2.Items.Add(ObtenerSistemas(i))
            Else : ExisteSDCARD = True
            End If
        Next

        NoExisteAddon = False
        ' When the only name found is "NETWORK", there is nothing else to switch to.
        If ExisteSDCARD = True And ObtenerSistemas.Length = 1 Then
            NoExisteAddon = True
        End If

        ' With no names, or only "NETWORK", the combo is fixed to "Windows" and the switching
        ' controls are disabled. With {"Storage Card"}, the combo lists Windows and Storage Card
        ' and stays enabled.
        If ObtenerSistemas.Length = 0 Or NoExisteAddon = True Then
            ComboBox2.Text = "Windows"
            ComboBox2.Enabled = False
            ButtonEx16.Enabled = False
            ButtonEx17.Enabled = False
        Else
            RegKey = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("Software\PC Counselor CalmeTor .NET")
            ' SysPath is read as a string array. A missing value or an empty array makes indexing
            ' throw, which gives TmpVar an empty string, and a first entry without a backslash is
            ' not treated as a path.
            ObtenerSistemas = RegKey.GetValue("SysPath") 'Obtener la última ruta del sistema.
            Try
                TmpVar = ObtenerSistemas(0)
            Catch ex As Exception
                TmpVar = ""
            End Try

            If InStr(TmpVar, "\") = 0 Then
                RegKey.Close()
                ' The loader's SystemPath is the fallback. If it also lacks a backslash, a
                ' one-element array holding "\Windows\" is written and read back, then copied to
                ' SysPath with SPLocation set to "Windows".
                RegKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("Loader")
                ObtenerSistemas = RegKey.GetValue("SystemPath") 'Obtener la Ruta Predeterminada del Sistema.
                Try
                    TmpVar = ObtenerSistemas(0)
                Catch ex As Exception
                    TmpVar = ""
                End Try

                If InStr(TmpVar, "\") = 0 Then
                    Dim SysPDef(0) As String
                    SysPDef(0) = "\Windows\"
                    RegKey.SetValue("SystemPath", SysPDef)
                    ObtenerSistemas = RegKey.GetValue("SystemPath") 'Obtener la Ruta Predeterminada del Sistema.
                End If
                RegKey.Close()
                RegKey = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("Software\PC Counselor CalmeTor .NET")
                RegKey.SetValue("SysPath", ObtenerSistemas)
                RegKey.SetValue("SPLocation", "Windows")
            End If

            RegKey.Close()
            RegKey = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("Software\PC Counselor CalmeTor .NET")
            ' The stored location name, trimmed, becomes the combo's current text.
            TmpVar = Trim(RegKey.GetValue("SPLocation"))
            ComboBox2.Text = TmpVar
            RegKey.Close()
        End If

        '---------------Bitmap Directiry DockWare---------------
        'DockWareBitmapDir
        Dim DockWareBitmap As String

        DockWareBitmap = GetString(HKEY_CURRENT_USER, "Software\Ilium Software\Dockware", "BitMapDir")
        ' A bitmap folder value without a backslash is taken to mean the program is not installed;
        ' a localised notice is shown and PictureBox5 is disabled.
        If InStr(DockWareBitmap, "\") = 0 Then
            Dim TmpTxt As String
            If SiTrad = True Then
                TmpTxt = "DockWare no instalado"
            Else
                TmpTxt = "You Don't have DockWare Installed"
            End If

            Label8.Text = TmpTxt
            PictureBox5.Enabled = False
        Else
            Label8.Text = DockWareBitmap
        End If

        '--------------------------------------------------------------
        'HABILITAR PRESIONAR 4 BOTONES
        If Registry.ExisteValor(HKEY_CURRENT_USER, "Software\Platform\Button\LongPress", "TimeAP1") Then
            ' TimeAP1 equal to 0 checks CheckBoxEx5. Any other value first calls CheckAndBackup
            ' and then unchecks the box. A missing value disables the option.
            If Registry.GetInt(HKEY_CURRENT_USER, "Software\Platform\Button\LongPress", "TimeAP1") = 0 Then
                CheckBoxEx5.Checked = True
            Else
                CheckAndBackup()
                CheckBoxEx5.Checked = False
            End If
        Else
            CheckBoxEx5.Checked = False
            CheckBoxEx5.Enabled = False
            CheckBoxEx5.ForeColor = Color.Gray ' &H808080
        End If

        'Fecha Corta...

        If Registry.ExisteValor(HKEY_LOCAL_MACHINE, "nls\overrides", "S1159") Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If
        'navpoint
        If Registry.ExisteValor(HKEY_LOCAL_MACHINE, "Drivers\BuiltIn\NavPoint", "OperationMode") Then
            ' Only OperationMode 6 checks CheckBox2; other values leave it as the designer set it,
            ' and a missing value disables it.
            If Registry.GetInt(HKEY_LOCAL_MACHINE, "Drivers\BuiltIn\NavPoint", "OperationMode") = 6 Then
                CheckBox2.Checked = True
            End If
        Else
            CheckBox2.Enabled = False
        End If
        If Registry.ExisteValor(HKEY_LOCAL_MACHINE, "SOFTWARE\HTC\Album\DisableEditor", "Disable") Then
            ' Disable equal to 1 unchecks CheckBox3, any other stored value checks it, and a
            ' missing value disables it.
            If Registry.GetInt(HKEY_LOCAL_MACHINE, "SOFTWARE\HTC\Album\DisableEditor", "Disable") = 1 Then
                CheckBox3.Checked = False
            Else
                CheckBox3.Checked = True
            End If
        Else
            CheckBox3.Checked = False
            CheckBox3.Enabled = False
        End If
        '-------------------------------------------------------------------

    End Function

    Private Sub TrackBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged

        Dim RegKey As OpenNETCF.Win32.RegistryKey
        'Ergonomia.
        RegKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Shell", True)
        Dim Data As UInteger

        Data = DirectCast(RegKey.GetValue("TBOpt"), UInteger)
        ' TBOpt is written only while the track bar holds mouse capture, which happens when the
        ' user drags it. Values assigned in code, as CheckStatus does, therefore do not set the
        ' shared RegChd flag.
        If TrackBar1.Capture = True Then
            RegKey.SetValue("TBOpt", TrackBar1.Value)
            RegChd = True
        End If
        RegKey.Close()

    End Sub

    Private Sub CheckBoxEx13_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Help for the font option, in Spanish when SiTrad is True; Chr(13) breaks the lines.
    ''' </summary>
    Private Sub ButtonEx1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx1.Click
        Dim tmpTexto As String
        If SiTrad = True Then
            tmpTexto = "Aviso: Antes de desinstalar la letra seleccionada desmarque esta opción y haga un Soft Reset." & _
            "Para cambiar de letra, desmarque, seleccione la deseada y luego marque otra vez." + Chr(13) & _
            "El tipo de letra predeterminada se obtiene al desmarcar esta opción."
            MessageBox.Show(tmpTexto, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, _
           MessageBoxDefaultButton.Button1)
        Else
            tmpTexto = "Warning: If you uninstall the selected font you have to uncheck this option and Soft Reset your device." & _
            "To Change font, Uncheck the check box, select the desired font and then check the check box again." + Chr(13) & _
            "The default font is obtained when you uncheck the check box."
            MessageBox.Show(tmpTexto, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, _
          MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Explains the date format tokens dddd, MMMM, dd and yyyy and the default pattern, in the
    ''' language chosen by SiTrad.
    ''' </summary>
    Private Sub ButtonEx7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx7.Click
        Dim tmpTexto As String
        If SiTrad = True Then
            tmpTexto = "Esta opción cambia el formato de la Fecha en la pantalla de Hoy." & _
            "El formato predeterminado es: " + Chr(13) + " dddd, MMMM dd, yyyy" + Chr(13) & _
                        "Donde: " + Chr(13) + _
                        "  dddd - Día de la semana" + Chr(13) & _
                        "  MMMM - Mes" + Chr(13) & _
                        "  dd   - Día del Mes" + Chr(13) & _
                                    "  yyyy - Año"
            MessageBox.Show(tmpTexto, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, _
           MessageBoxDefaultButton.Button1)
        Else
            tmpTexto = "You can change the long date format shown in the Today Screen." & _
            "The default format is: " + Chr(13) + " dddd, MMMM dd, yyyy" + Chr(13) & _
                        "Where: " + Chr(13) + _
                        "  dddd - day of the week" + Chr(13) & _
                        "  MMMM - Month" + Chr(13) & _
                        "  dd   - Day of the Month" + Chr(13) & _
                        "  yyyy - Year"

            MessageBox.Show(tmpTexto, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, _
         MessageBoxDefaultButton.Button1)
        End If
    End Sub
End Class
