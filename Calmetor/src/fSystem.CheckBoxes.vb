' Maps each tick box on the fSystem form to one or more device registry values: a user click
' writes the ticked setting, and unticking writes a fixed value back, deletes the value, or copies
' one from elsewhere. Most handlers either call the one-line Registry.SetInt/SetString/GetString
' helpers or open a RegistryKey with CreateSubKey or OpenSubKey, write to it and close it. Some
' handlers read a partner control on the form, such as ComboBox1, TextBox1 or a NumericUpDown, and
' some reset that control when unticked. Most handlers end by setting the shared RegChd flag;
' CheckBoxEx19 and CheckBoxEx14 leave it alone, and CheckBoxEx12 skips it when it refuses a zero.
' Only the Click events do any work, so setting Checked from code never writes the registry.
Imports OpenNETCF.Win32

Partial Public Class fSystem
    Inherits System.Windows.Forms.Form

#Region " Bold System font"
    ''' <summary>
    ''' Writes the Wt value of four font keys. Ticking gives all four the value 900. Unticking is
    ''' not uniform: SYSFNT and OOMFnt go back to 400, while the bar and popup menu fonts go back to
    ''' 700.
    ''' </summary>
    Private Sub CheckBoxEx2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx2.Click
        If CheckBoxEx2.Checked = True Then
            Registry.SetInt(Registry.RootKey.LocalMachine, "SYSTEM\GDI\SYSFNT", "Wt", 900)
            Registry.SetInt(Registry.RootKey.LocalMachine, "System\GWE\Menu\BarFnt", "Wt", 900)
            Registry.SetInt(Registry.RootKey.LocalMachine, "System\GWE\Menu\PopFnt", "Wt", 900)
            Registry.SetInt(Registry.RootKey.LocalMachine, "System\GWE\OOMFnt", "Wt", 900)
        Else
            Registry.SetInt(Registry.RootKey.LocalMachine, "SYSTEM\GDI\SYSFNT", "Wt", 400)
            Registry.SetInt(Registry.RootKey.LocalMachine, "System\GWE\Menu\BarFnt", "Wt", 700)
            Registry.SetInt(Registry.RootKey.LocalMachine, "System\GWE\Menu\PopFnt", "Wt", 700)
            Registry.SetInt(Registry.RootKey.LocalMachine, "System\GWE\OOMFnt", "Wt", 400)
        End If
        ' Records that this handler changed the registry. The other handlers set the same
        ' form-wide flag.
        RegChd = True
    End Sub
#End Region
#Region " System Font"
    Private Sub CheckBoxEx3_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx3.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Ticking copies the ComboBox1 text, with trailing whitespace trimmed, into Nm under the
    ''' system, menu bar and popup font keys. Unticking writes "Tahoma" to the same three keys and
    ''' puts that name back in the combo. Unlike the bold handler, this one never touches OOMFnt.
    ''' </summary>
    Private Sub CheckBoxEx3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx3.Click
        Dim ParentKey As RegistryKey
        If CheckBoxEx3.Checked = True Then
            ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\GDI\SYSFNT")
            ParentKey.SetValue("Nm", ComboBox1.Text.TrimEnd())
            ParentKey.Close()

            ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\GWE\Menu\BarFnt")
            ParentKey.SetValue("Nm", ComboBox1.Text.TrimEnd())
            ParentKey.Close()

            ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\GWE\Menu\PopFnt")
            ' The popup font key stays open here, and in the Else branch, so that the single Close
            ' after End If releases it in both branches.
            ParentKey.SetValue("Nm", ComboBox1.Text.TrimEnd())

        Else
            ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\GDI\SYSFNT")
            ParentKey.SetValue("Nm", "Tahoma")
            ParentKey.Close()

            ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\GWE\Menu\BarFnt")
            ParentKey.SetValue("Nm", "Tahoma")
            ParentKey.Close()

            ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\GWE\Menu\PopFnt")
            ParentKey.SetValue("Nm", "Tahoma")

            ' Puts the combo back on the restored name, so the next tick would write "Tahoma"
            ' unless the user picks another font first.
            ComboBox1.Text = "Tahoma"
        End If
        ParentKey.Close()
        RegChd = True
    End Sub

#End Region
#Region " Window Animation on startup"
    Private Sub CheckBoxEx4_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx4.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Sets Animate under SYSTEM\GWE to 1 when ticked and to 0 when unticked.
    ''' </summary>
    Private Sub CheckBoxEx4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx4.Click
        If CheckBoxEx4.Checked = True Then
            Registry.SetInt(Registry.RootKey.LocalMachine, "SYSTEM\GWE", "Animate", 1)
        Else
            Registry.SetInt(Registry.RootKey.LocalMachine, "SYSTEM\GWE", "Animate", 0)
        End If
        RegChd = True
    End Sub
#End Region
#Region " WMP Skin lag fix"
    Private Sub CheckBoxEx6_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx6.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Sets the Background parameter to 1 when ticked and to 2 when unticked. Neither state writes
    ''' 0.
    ''' </summary>
    Private Sub CheckBoxEx6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx6.Click
        If CheckBoxEx6.Checked = True Then
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Windows Media Player 8\Parameters", "Background", 1)
        Else
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Windows Media Player 8\Parameters", "Background", 2)
        End If
        RegChd = True
    End Sub
#End Region
#Region " Enables animated menus"
    Private Sub CheckBoxEx7_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx7.CheckStateChanged

    End Sub


    ''' <summary>
    ''' Sets the menu AniType to 6 when ticked and to 0 when unticked.
    ''' </summary>
    Private Sub CheckBoxEx7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx7.Click
        If CheckBoxEx7.Checked = True Then
            Registry.SetInt(Registry.RootKey.LocalMachine, "SYSTEM\GWE\Menu", "AniType", 6)
        Else
            Registry.SetInt(Registry.RootKey.LocalMachine, "SYSTEM\GWE\Menu", "AniType", 0)
        End If
        RegChd = True
    End Sub
#End Region
#Region " Memory card folder"
    Private Sub CheckBoxEx8_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx8.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Sets RegisterFSRoot under Comm\REDIR to 1 when ticked and to 0 when unticked.
    ''' </summary>
    Private Sub CheckBoxEx8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx8.Click
        If CheckBoxEx8.Checked = True Then
            Registry.SetInt(Registry.RootKey.LocalMachine, "Comm\REDIR", "RegisterFSRoot", 1)
        Else
            Registry.SetInt(Registry.RootKey.LocalMachine, "Comm\REDIR", "RegisterFSRoot", 0)
        End If
        RegChd = True
    End Sub
#End Region
#Region " Disable Long press action on buttons"
    Private Sub CheckBoxEx5_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx5.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Ticking does two things: it zeroes six per-user long-press times, and it blanks the action
    ''' and sets Flags 9 on six shell key entries, 40C7 through 40CC. Unticking sets the times to
    ''' 350 and copies each entry's Default and Flags back from same-named subkeys under the
    ''' program's own CurrentUser key.
    ''' </summary>
    Private Sub CheckBoxEx5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx5.Click
        Dim tmp As String
        Dim tmp1 As Integer
        If CheckBoxEx5.Checked = True Then

            ' The six TimeAP values run AP1 to AP6 and are written in the same order as the six
            ' shell key entries below.
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Platform\Button\LongPress", "TimeAP1", 0)
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Platform\Button\LongPress", "TimeAP2", 0)
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Platform\Button\LongPress", "TimeAP3", 0)
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Platform\Button\LongPress", "TimeAP4", 0)
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Platform\Button\LongPress", "TimeAP5", 0)
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Platform\Button\LongPress", "TimeAP6", 0)

            ' Each shell key entry gets a Default/Flags pair, and each pair uses the same Flags
            ' value 9.
            Registry.SetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C7", "Default", "")
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C7", "Flags", 9)
            Registry.SetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C8", "Default", "")
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C8", "Flags", 9)
            Registry.SetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C9", "Default", "")
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C9", "Flags", 9)
            Registry.SetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CA", "Default", "")
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CA", "Flags", 9)
            Registry.SetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CB", "Default", "")
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CB", "Flags", 9)
            Registry.SetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CC", "Default", "")
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CC", "Flags", 9)
        Else


            ' 350 is the time this handler restores for every one of the six entries. It does not
            ' read the previous times back.
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Platform\Button\LongPress", "TimeAP1", 350)
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Platform\Button\LongPress", "TimeAP2", 350)
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Platform\Button\LongPress", "TimeAP3", 350)
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Platform\Button\LongPress", "TimeAP4", 350)
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Platform\Button\LongPress", "TimeAP5", 350)
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Platform\Button\LongPress", "TimeAP6", 350)

            ' These restores read copies kept under the program's own CurrentUser key. Ticking
            ' never writes those copies, so they have to be stored somewhere else before this
            ' branch can put back the right actions.
            tmp = Registry.GetString(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40C7", "Default")
            Registry.SetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C7", "Default", tmp)
            tmp = Registry.GetString(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40C8", "Default")
            Registry.SetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C8", "Default", tmp)
            tmp = Registry.GetString(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40C9", "Default")
            Registry.SetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C9", "Default", tmp)
            tmp = Registry.GetString(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40CA", "Default")
            Registry.SetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CA", "Default", tmp)
            tmp = Registry.GetString(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40CB", "Default")
            Registry.SetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CB", "Default", tmp)
            tmp = Registry.GetString(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40CC", "Default")
            Registry.SetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CC", "Default", tmp)

            ' The Flags values are copied back the same way as Default, entry by entry, 40C7
            ' through 40CC, using the int helpers.
            tmp1 = Registry.GetInt(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40C7", "Flags")
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C7", "Flags", tmp1)
            tmp1 = Registry.GetInt(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40C8", "Flags")
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C8", "Flags", tmp1)
            tmp1 = Registry.GetInt(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40C9", "Flags")
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C9", "Flags", tmp1)
            tmp1 = Registry.GetInt(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40CA", "Flags")
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CA", "Flags", tmp1)
            tmp1 = Registry.GetInt(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40CB", "Flags")
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CB", "Flags", tmp1)
            tmp1 = Registry.GetInt(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40CC", "Flags")
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CC", "Flags", tmp1)
        End If
        RegChd = True
    End Sub
#End Region
#Region " Short date format"
    Private Sub CheckBoxEx10_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx10.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Ticking stores the text of TextBox1 as the SLDte override under nls\overrides. Unticking
    ''' removes that override value.
    ''' </summary>
    Private Sub CheckBoxEx10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx10.Click
        Dim Regnls As RegistryKey
        ' CreateSubKey opens nls\overrides, or creates it if it is missing, so the write succeeds
        ' even on a device without overrides.
        Regnls = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("nls\overrides")
        If CheckBoxEx10.Checked Then
            Regnls.SetValue("SLDte", TextBox1.Text)
        Else
            ' Unticking removes the value, expecting that an earlier tick or an existing override
            ' put it there.
            Regnls.DeleteValue("SLDte")
        End If
        Regnls.Close()
        RegChd = True
    End Sub
#End Region
#Region " Wake up interval"
    Private Sub CheckBoxEx11_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx11.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Sets WakeupPowerOff to 60 when ticked and to 180 when unticked.
    ''' </summary>
    Private Sub CheckBoxEx11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx11.Click
        If CheckBoxEx11.Checked = True Then
            Registry.SetInt(Registry.RootKey.LocalMachine, "SYSTEM\CurrentControlSet\Control\Power", "WakeupPowerOff", 60)
        Else
            Registry.SetInt(Registry.RootKey.LocalMachine, "SYSTEM\CurrentControlSet\Control\Power", "WakeupPowerOff", 180)
        End If
        RegChd = True
    End Sub
#End Region
#Region " Changes the size of the TaskBar and Up/dwn Letter"
    Private Sub CheckBoxEx12_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx12.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Sets the Ht height of the system, menu bar and popup fonts. It scales the value by 100 when
    ''' OSType() returns "WM2003SE" and uses it as it stands otherwise. A zero in NumericUpDown1 is
    ''' refused before the tick state is even looked at, so unticking with 0 also only shows the
    ''' message.
    ''' </summary>
    Private Sub CheckBoxEx12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx12.Click
        Dim ParentKey As RegistryKey
        Dim temp As UInteger
        ' temp1 starts as 2^32 - 11 = 4294967285, which still fits a UInt32. Only the unticked
        ' non-WM2003SE branch writes it unchanged, as the bar and popup Ht.
        Dim temp1 As Double = 2 ^ 32 - 11
        ' Exit Sub here skips the RegChd line at the end, so a refused zero records no change.
        If NumericUpDown1.Value = 0 Then
            MsgBox("0 is not a valid value")
            Exit Sub
        Else
            If CheckBoxEx12.Checked = True Then
                ' On WM2003SE the control value is scaled by 100. For example, 9 gives temp1 = 900
                ' for SYSFNT and 900 - 100 = 800 for the bar and popup fonts.
                If OSType() = "WM2003SE" Then
                    temp1 = NumericUpDown1.Value * 100
                    ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\GDI\SYSFNT")
                    ParentKey.SetValue("Ht", Convert.ToInt32(temp1))
                    ParentKey.Close()
                    ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\gwe\menu\barfnt")
                    ParentKey.SetValue("Ht", Convert.ToInt32(temp1 - 100))
                    ParentKey.Close()
                    ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\gwe\menu\popfnt")
                    ParentKey.SetValue("Ht", Convert.ToInt32(temp1 - 100))
                    ParentKey.Close()
                Else
                    ' On every other OS type the control value goes unscaled into all three Ht
                    ' values. For example, 14 writes 14 three times.
                    ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\GDI\SYSFNT")
                    ParentKey.SetValue("Ht", Convert.ToInt32(NumericUpDown1.Value))
                    ParentKey.Close()
                    ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\gwe\menu\barfnt")
                    ParentKey.SetValue("Ht", Convert.ToInt32(NumericUpDown1.Value))
                    ParentKey.Close()
                    ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\gwe\menu\popfnt")
                    ParentKey.SetValue("Ht", Convert.ToInt32(NumericUpDown1.Value))
                    ParentKey.Close()
                End If
            Else
                If OSType() = "WM2003SE" Then
                    ' The WM2003SE reset writes 900 for the system font and 800 for the two menu
                    ' fonts, then sets the control to 9, matching what ticking with 9 would write.
                    temp1 = 800
                    ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\GWE\OOMFNT")
                    ' DirectCast needs the stored Ht to come back as a boxed UInteger. Any other
                    ' type throws InvalidCastException before any font key is written.
                    temp = DirectCast(ParentKey.GetValue("Ht"), UInteger)
                    ParentKey.Close()

                    ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\GDI\SYSFNT")
                    ParentKey.SetValue("Ht", 900)


                    ParentKey.Close()
                    ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\gwe\menu\barfnt")
                    ParentKey.SetValue("Ht", Convert.ToUInt32(temp1))
                    ParentKey.Close()
                    ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\gwe\menu\popfnt")
                    ParentKey.SetValue("Ht", Convert.ToUInt32(temp1))
                    ParentKey.Close()
                    NumericUpDown1.Value = 9

                Else
                    ' The non-WM2003SE reset copies the system font height from OOMFNT Ht and sets
                    ' the control back to 14.
                    ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\GWE\OOMFNT")
                    temp = DirectCast(ParentKey.GetValue("Ht"), UInteger)
                    ParentKey.Close()

                    ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\GDI\SYSFNT")
                    ParentKey.SetValue("Ht", temp)
                    ParentKey.Close()
                    ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\gwe\menu\barfnt")
                    ' temp1 was never reassigned on this path, so both menu fonts get the
                    ' 4294967285 computed at the top.
                    ParentKey.SetValue("Ht", Convert.ToUInt32(temp1))
                    ParentKey.Close()
                    ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\gwe\menu\popfnt")
                    ParentKey.SetValue("Ht", Convert.ToUInt32(temp1))
                    ParentKey.Close()
                    NumericUpDown1.Value = 14
                End If
            End If
        End If
        RegChd = True
    End Sub
#End Region
#Region " Scroll Bar size"
    Private Sub CheckBoxEx13_CheckStateChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx13.CheckStateChanged


    End Sub

    ''' <summary>
    ''' Writes the NumericUpDown2 value into all three of cxVScr, cyHScr and cyThMin under
    ''' SYSTEM\gwe. Unticking writes 13 to all three and moves the control to 13, so the control and
    ''' the registry agree again.
    ''' </summary>
    Private Sub CheckBoxEx13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx13.Click
        Dim ParentKey As RegistryKey
        ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SYSTEM\gwe")
        If CheckBoxEx13.Checked = True Then
            ParentKey.SetValue("cxVScr", Convert.ToInt32(NumericUpDown2.Value))
            ParentKey.SetValue("cyHScr", Convert.ToInt32(NumericUpDown2.Value))
            ParentKey.SetValue("cyThMin", Convert.ToInt32(NumericUpDown2.Value))
        Else
            ParentKey.SetValue("cxVScr", 13)
            ParentKey.SetValue("cyHScr", 13)
            ParentKey.SetValue("cyThMin", 13)
            NumericUpDown2.Value = 13
        End If
        ParentKey.Close()
        RegChd = True
    End Sub
#End Region
#Region " Restore warning message when batt is removed, for soft reset"
    Private Sub CheckBoxEx24_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' This one is inverted: ticking writes NoBatteryCheck 0 and unticking writes 1.
    ''' </summary>
    Private Sub CheckBoxEx24_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx24.Click
        If CheckBoxEx24.Checked = True Then
            Registry.SetInt(Registry.RootKey.LocalMachine, "Drivers\PCMCIA", "NoBatteryCheck", 0)
        Else
            Registry.SetInt(Registry.RootKey.LocalMachine, "Drivers\PCMCIA", "NoBatteryCheck", 1)
        End If
        RegChd = True
    End Sub
#End Region
#Region " Redirects Contrast in Start settings to RAPI"
    Private Sub CheckBoxEx15_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx15.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Ticking removes the Redirect value and shows the Contrast entry with Hide 0. Unticking sets
    ''' Hide 1 and writes Redirect back as an empty string, so a later tick has a value to delete.
    ''' </summary>
    Private Sub CheckBoxEx15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx15.Click
        Dim ParentKey As RegistryKey
        ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Contrast")
        If CheckBoxEx15.Checked = True Then
            ParentKey.DeleteValue("Redirect")
            ParentKey.SetValue("Hide", 0)
        Else
            ParentKey.SetValue("Hide", 1)
            ParentKey.SetValue("Redirect", "")
        End If
        ParentKey.Close()
        RegChd = True
    End Sub
#End Region
#Region " Bluetooth Turn on Policy"
    Private Sub CheckBoxEx16_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx16.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Sets Enabled on service 0005 to 1 when ticked and to 0 when unticked.
    ''' </summary>
    Private Sub CheckBoxEx16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx16.Click
        If CheckBoxEx16.Checked = True Then
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Widcomm\BtConfig\Services\0005", "Enabled", 1)
        Else
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Widcomm\BtConfig\Services\0005", "Enabled", 0)

        End If
        RegChd = True
    End Sub
#End Region
#Region " ClearType Enable/Disable"
    Private Sub CheckBoxEx23_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx23.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Sets the per-user ClearType value to 1 when ticked and to 0 when unticked.
    ''' </summary>
    Private Sub CheckBoxEx23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx23.Click
        If CheckBoxEx23.Checked = True Then
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Microsoft\Shell", "ClearType", 1)
        Else
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Microsoft\Shell", "ClearType", 0)
        End If
        RegChd = True
    End Sub
#End Region
#Region " SoftReset Counter"
    Private Sub CheckBoxEx19_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx19.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Acts only on a tick: it zeroes Bootcount under Comm and writes the new count into the box's
    ''' own caption. Unticking does nothing, and RegChd is not set either way.
    ''' </summary>
    Private Sub CheckBoxEx19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx19.Click
        If CheckBoxEx19.Checked = True Then
            Registry.SetInt(Registry.RootKey.LocalMachine, "Comm", "Bootcount", 0)
            CheckBoxEx19.Text = "SoftReset Counter: 0"
        End If
    End Sub
#End Region
#Region " Extend Suspend key time"
    Private Sub CheckBoxEx20_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx20.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Copies NumericUpDown3 into both the battery and the AC resuming suspend timeouts, so the two
    ''' always match. Unticking sets both to 15.
    ''' </summary>
    Private Sub CheckBoxEx20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx20.Click
        Dim ParentKey As RegistryKey
        ParentKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("System\CurrentControlSet\Control\Power\Timeouts")
        If CheckBoxEx20.Checked = True Then
            ParentKey.SetValue("BattResumingSuspendTimeout", Convert.ToInt32(NumericUpDown3.Value))
            ParentKey.SetValue("ACResumingSuspendTimeout", Convert.ToInt32(NumericUpDown3.Value))
        Else
            ParentKey.SetValue("BattResumingSuspendTimeout", 15)
            ParentKey.SetValue("ACResumingSuspendTimeout", 15)
        End If
        ParentKey.Close()
        RegChd = True
    End Sub
#End Region
#Region " Disable Fast Resume"
    Private Sub CheckBoxEx21_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx21.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Unlike most handlers here, this one uses OpenSubKey with write access instead of
    ''' CreateSubKey, so the Resuming key and its GUID subkey must already exist. Ticking writes
    ''' Default 0 to both keys; unticking writes 2 to the Resuming key and 4 to the GUID key.
    ''' </summary>
    Private Sub CheckBoxEx21_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx21.Click
        Dim ParentKey As RegistryKey
        If CheckBoxEx21.Checked = True Then

            ParentKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\Power\State\Resuming", True)
            ParentKey.SetValue("Default", 0)
            ' BKL1: is written only when strOEM contains "e75". CompareMethod.Text makes that
            ' match case-insensitive, and the value goes to 0 on tick and 4 on untick.
            If InStr(1, strOEM, "e75", CompareMethod.Text) > 0 Then ParentKey.SetValue("BKL1:", 0)
            ParentKey.Close()


            ' In the ticked branch this GUID key is still open at End If, and the shared Close
            ' below releases it.
            ParentKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\Power\State\Resuming\{EB91C7C9-8BF6-4a2d-9AB8-69724EED97D1}", True)
            ParentKey.SetValue("Default", 0)



        Else


            ParentKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\Power\State\Resuming", True)
            ParentKey.SetValue("Default", 2)
            If InStr(1, strOEM, "e75", CompareMethod.Text) > 0 Then ParentKey.SetValue("BKL1:", 4)
            ParentKey.Close()

            ' The Resuming key is closed above, and the Close after End If closes the GUID key.
            ParentKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\Power\State\Resuming\{EB91C7C9-8BF6-4a2d-9AB8-69724EED97D1}", True)
            ParentKey.SetValue("Default", 4)


        End If
        ParentKey.Close()
        RegChd = True
    End Sub
#End Region
#Region " iTask 0 Alpha"
    Private Sub CheckBoxEx22_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx22.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Sets dwTrans under the per-user key to 400 when ticked and to 0 when unticked.
    ''' </summary>
    Private Sub CheckBoxEx22_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx22.Click
        If CheckBoxEx22.Checked = True Then
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Thumbs Up!\iTask", "dwTrans", 400)
        Else
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\Thumbs Up!\iTask", "dwTrans", 0)
        End If
        RegChd = True
    End Sub
#End Region
#Region " TwkCL"
    Private Sub CheckBoxEx14_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx14.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Ticking extracts TwkCL.exe into the startup folder, and unticking deletes it from there.
    ''' Neither path sets RegChd, because no registry value changes.
    ''' </summary>
    Private Sub CheckBoxEx14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx14.Click
        If CheckBoxEx14.Checked = True Then
            Try
                Cursor.Current = Cursors.WaitCursor
                ' Extracts only TwkCL.exe from the resource archive into the startup folder. An
                ' IOException ends the handler quietly, with the box unticked again.
                Unzip(AppPath() & "\twkres.twk", StartUpPath(), "TwkCL.exe")
                Cursor.Current = Cursors.Default
            Catch IOErr As System.IO.IOException
                Cursor.Current = Cursors.Default
                ' Setting Checked from code does not raise Click, so clearing the box here cannot
                ' run this handler again.
                CheckBoxEx14.Checked = False
                Exit Sub
            End Try
        Else
            ' File.Delete does not throw when the file is already gone, so unticking twice is
            ' harmless.
            IO.File.Delete(StartUpPath() & "\TwkCL.exe")
        End If
    End Sub
#End Region
#Region " Battery low warning"
    Private Sub CheckBoxEx9_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx9.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Ticking writes a Default string under the notification GUID key in CurrentUser. Unticking
    ''' deletes that Default value again.
    ''' </summary>
    Private Sub CheckBoxEx9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx9.Click
        Dim Regnls As RegistryKey
        Regnls = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("ControlPanel\Notifications\{A877D663-239C-47a7-9304-0D347F580408}")
        If CheckBoxEx9.Checked Then
            Regnls.SetValue("Default", "Low Battery Warning")
        Else
            Regnls.DeleteValue("Default")
        End If
        Regnls.Close()
        RegChd = True
    End Sub
#End Region
#Region " AM/PM in the clock"
    ''' <summary>
    ''' Ticking writes AM and PM as the S1159 and S2359 time designators under nls\overrides.
    ''' </summary>
    Private Sub CheckBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        Dim Regnls As RegistryKey
        Regnls = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("nls\overrides")
        If CheckBox1.Checked Then
            Regnls.SetValue("S1159", "AM")
            Regnls.SetValue("S2359", "PM")
        Else
            ' Unchecking removes both designators, as CheckStatus only asks whether S1159 exists.
            Regnls.DeleteValue("S1159")
            Regnls.DeleteValue("S2359")
        End If
        Regnls.Close()
        RegChd = True
    End Sub
#End Region
#Region " Disable TouchPad hx4700"
    ''' <summary>
    ''' Switches OperationMode under Drivers\BuiltIn\NavPoint between the two modes noted below.
    ''' </summary>
    Private Sub CheckBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.Click
        If CheckBox2.Checked = True Then
            ' 6 turns the touch pad off; 1 is its normal mode.
            Registry.SetInt(Registry.RootKey.LocalMachine, "Drivers\BuiltIn\NavPoint", "OperationMode", 6)
        Else
            Registry.SetInt(Registry.RootKey.LocalMachine, "Drivers\BuiltIn\NavPoint", "OperationMode", 1)
        End If
        RegChd = True
    End Sub
#End Region
#Region " Editor in Album HTC Magician"
    ''' <summary>
    ''' Writes Disable under the album DisableEditor key.
    ''' </summary>
    Private Sub CheckBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.Click
        If CheckBox3.Checked = True Then
            ' Inverted: Disable 0 lets the editor in.
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\HTC\Album\DisableEditor", "Disable", 0)
        Else
            Registry.SetInt(Registry.RootKey.LocalMachine, "SOFTWARE\HTC\Album\DisableEditor", "Disable", 1)
        End If
        RegChd = True
    End Sub
#End Region
End Class
