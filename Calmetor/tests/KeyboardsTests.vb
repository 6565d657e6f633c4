Imports Calmetor.mGeneral

Public Class KeyboardsTests
    Inherits DeviceTest

    ''' <summary>
    ''' Key under HKEY_CURRENT_USER where the form keeps DefaultIm and SuggWords. Cu reads it back
    ''' so the tests can check what the form wrote.
    ''' </summary>
    Const Sip As String = "ControlPanel\Sip"
    ''' <summary>
    ''' CLSID that DefaultIm must hold after CheckBoxEx1 is ticked. Its IsSIPInputMethod value must
    ''' stay "1" while it is the default.
    ''' </summary>
    Const Letras As String = "{42429690-ae04-11d0-a4f8-00aa00a749b9}"
    ''' <summary>
    ''' CLSID that CheckBoxEx2 writes to DefaultIm and that CheckBoxEx7 hides.
    ''' </summary>
    Const Bloques As String = "{42429691-ae04-11d0-a4f8-00aa00a749b9}"

    ''' <summary>
    ''' Each call builds and shows a new form. Closing one form and opening another is how the tests
    ''' check that a setting was saved and then read back.
    ''' </summary>
    Private Shared Function Abre() As fKeyboards
        Dim f As New fKeyboards
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Reads HKEY_CURRENT_USER through OpenNETCF rather than through the project's Registry module.
    ''' The returned Object keeps the stored value type.
    ''' </summary>
    Private Shared Function Cu(ByVal clave As String, ByVal valor As String) As Object
        Return OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey(clave).GetValue(valor)
    End Function

    ''' <summary>
    ''' Returns the Default value under CLSID\&lt;clsid&gt;\IsSIPInputMethod. The show rows set it
    ''' to "0" when a method is hidden and leave it "1" while it is shown.
    ''' </summary>
    Private Shared Function Visible(ByVal clsid As String) As String
        Return OpenNETCF.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\" & clsid & "\IsSIPInputMethod").GetValue("Default")
    End Function

    ''' <summary>
    ''' Bootcount under HKEY_LOCAL_MACHINE\Comm. Each soft reset the form requests adds one, so
    ''' tests compare it with a reading taken before the action.
    ''' </summary>
    Private Shared Function Arranques() As Integer
        Return Registry.GetInt(HKEY_LOCAL_MACHINE, "Comm", "Bootcount")
    End Function

    <Fact>
    Public Sub The_installed_methods_enable_their_rows()
        Dim f As fKeyboards = Abre()
        ' With the starting registry, the show rows of installed methods are ticked and enabled.
        ' Rows for methods the device lacks are greyed.
        Assert.True(f.CheckBoxEx6.Checked And f.CheckBoxEx7.Checked And f.CheckBoxEx8.Checked)
        Assert.True(f.CheckBoxEx8.Enabled)
        For Each ausente As CheckBox In New CheckBox() {f.CheckBoxEx3, f.CheckBoxEx4, f.CheckBoxEx5, f.CheckBoxEx9, f.CheckBoxEx10}
            Assert.False(ausente.Enabled)
        Next
        ' Both default rows, the skin row and the six-word row start unticked.
        Assert.False(f.CheckBoxEx1.Checked Or f.CheckBoxEx2.Checked Or f.CheckBoxEx11.Checked Or f.CheckBoxEx18.Checked)
        f.Close()
    End Sub

    <Fact>
    Public Sub Default_rows_act_as_one_group_and_unticking_restores_the_language_default()
        Dim f As fKeyboards = Abre()
        ' The click writes DefaultIm at once, before the form closes.
        Clic(f.CheckBoxEx2)
        Assert.Equal(Bloques, Cu(Sip, "DefaultIm"))
        ' CheckBoxEx1 and CheckBoxEx2 behave as one group. Ticking one clears the other, and
        ' DefaultIm follows the last one ticked.
        Clic(f.CheckBoxEx1)
        Assert.False(f.CheckBoxEx2.Checked)
        Assert.Equal(Letras, Cu(Sip, "DefaultIm"))
        f.Close()

        f = Abre()
        Assert.True(f.CheckBoxEx1.Checked)
        ' Unticking the ticked default row writes a fixed CLSID instead of deleting DefaultIm. The
        ' test name calls this the language default.
        Clic(f.CheckBoxEx1)
        Assert.Equal("{42429667-ae04-11d0-a4f8-00aa00a749b9}", Cu(Sip, "DefaultIm"))
        f.Close()
    End Sub

    <Fact>
    Public Sub On_a_language_it_does_not_know_unticking_the_default_only_warns()
        ' With UILanguage 0x0411 the form has no language default to fall back to.
        Ajuste("UILanguage", "0x0411")
        ' Message boxes raised inside this block are read back from d.Mensajes.
        Using d As New Dialogos
            Dim f As fKeyboards = Abre()
            Clic(f.CheckBoxEx1)
            ' The second click unticks the row. It must raise exactly one warning and leave
            ' DefaultIm at Letras.
            Clic(f.CheckBoxEx1)
            f.Close()
            Assert.StartsWith("Warning: This program does not support your Pocket PC", d.Mensajes.Single())
        End Using
        Assert.Equal(Letras, Cu(Sip, "DefaultIm"))
    End Sub

    <Fact>
    Public Sub Show_rows_write_IsSIPInputMethod_and_keep_default_and_shown_together()
        Using d As New Dialogos
            Dim f As fKeyboards = Abre()
            ' Unticking a show row writes "0" under that CLSID and sets RegChd. With RegChd set,
            ' leaving the menu offers a soft reset.
            Clic(f.CheckBoxEx7)
            Assert.Equal("0", Visible(Bloques))
            Assert.True(RegChd)
            ' A hidden method can't be made the default. The tick is reverted and one message
            ' explains why.
            Clic(f.CheckBoxEx2)
            Assert.False(f.CheckBoxEx2.Checked)
            Assert.Equal("You can't set as default this keyboard because it's hidden.", d.Mensajes.Single())

            Clic(f.CheckBoxEx1)
            ' Once CheckBoxEx1 has made Letras the default, hiding it is refused. The box stays
            ' ticked, the value stays "1", and this produces the second message.
            Clic(f.CheckBoxEx6)
            Assert.True(f.CheckBoxEx6.Checked)
            Assert.Equal("1", Visible(Letras))
            Assert.Equal("You can't hide this keyboard because it's selected as Default SIP", d.Mensajes(1))
            f.Close()
        End Using

        Dim g As fKeyboards = Abre()
        ' After reopening, the hidden method's show row is unticked and its default row is greyed.
        Assert.False(g.CheckBoxEx7.Checked Or g.CheckBoxEx2.Enabled)
        g.Close()
    End Sub

    <Fact>
    Public Sub Six_suggested_words()
        Dim f As fKeyboards = Abre()
        Clic(f.CheckBoxEx18)
        ' SuggWords is read back as a boxed UInteger, so the expected value needs the UI suffix. A
        ' boxed Integer 6 would not compare equal.
        Assert.Equal(6UI, Cu(Sip, "SuggWords"))
        f.Close()
        f = Abre()
        Assert.True(f.CheckBoxEx18.Checked)
        Clic(f.CheckBoxEx18)
        Assert.Equal(4UI, Cu(Sip, "SuggWords"))
        f.Close()
    End Sub

    <Fact>
    Public Sub The_skin_goes_on_and_off_with_a_soft_reset()
        ' Reading taken before both toggles. Each toggle of the skin adds one reset, giving n + 1
        ' and then n + 2.
        Dim n As Integer = Arranques()
        Using d As New Dialogos
            Dim f As fKeyboards = Abre()
            ' Ticking the skin puts CleanW.exe in StartUp and the msim.96 mui file in \Windows,
            ' then requests a reset.
            Clic(f.CheckBoxEx11)
            f.Close()
            Assert.True(File.Exists("\Windows\StartUp\CleanW.exe"))
            Assert.True(File.Exists("\Windows\msim.96.dll.0409.mui"))
            Assert.Equal(n + 1, Arranques())

            f = Abre()
            Assert.True(f.CheckBoxEx11.Checked)
            ' Unticking removes the mui file and leaves _temp.bak behind. It requests a second
            ' reset, and each toggle raises one message.
            Clic(f.CheckBoxEx11)
            f.Close()
            Assert.False(File.Exists("\Windows\msim.96.dll.0409.mui"))
            Assert.True(File.Exists("\Windows\_temp.bak"))
            Assert.Equal(n + 2, Arranques())
            Assert.Equal(2, d.Mensajes.Count)
        End Using
        Dim g As fKeyboards = Abre()
        Assert.False(g.CheckBoxEx11.Checked)
        g.Close()
    End Sub

    <Fact>
    Public Sub On_WM2003_the_skin_needs_MUI_and_its_backup_goes_at_the_next_opening()
        ' With OSVersion 4.20.1081 and language settings 0x0C0A, the skin uses
        ' msimes.dll.0c0a.mui, sets MUI Enable to 1 and reports in Spanish.
        Ajuste("OSVersion", "4.20.1081")
        Ajuste("UILanguage", "0x0C0A")
        Ajuste("SystemLanguage", "0x0C0A")
        Using d As New Dialogos
            Dim f As fKeyboards = Abre()
            Clic(f.CheckBoxEx11)
            f.Close()
            Assert.True(File.Exists("\Windows\msimes.dll.0c0a.mui"))
            Assert.Equal(1, Registry.GetInt(HKEY_LOCAL_MACHINE, "MUI", "Enable"))
            Assert.Equal("¡La Piel ha sido cambiada, es necesario un Soft Reset!", d.Mensajes.Single())

            f = Abre()
            Assert.True(f.CheckBoxEx11.Checked)
            Clic(f.CheckBoxEx11)
            f.Close()
            ' Removing the skin leaves _temp.bak in place. The next opening of the form deletes
            ' it.
            Assert.True(File.Exists("\Windows\_temp.bak"))

            f = Abre()
            Assert.False(f.CheckBoxEx11.Checked)
            Assert.False(File.Exists("\Windows\_temp.bak"))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub A_skin_file_in_use_is_reported_and_no_reset_follows()
        Ajuste("OSVersion", "4.20.1081")
        Dim n As Integer = Arranques()
        Using d As New Dialogos
            Dim f As fKeyboards = Abre()
            ' Holding the skin file open with FileShare.None makes the form's write fail. The
            ' click must report this and request no reset.
            Using New FileStream("\Windows\msim.dll.0409.mui", FileMode.Create, FileAccess.Write, FileShare.None)
                Clic(f.CheckBoxEx11)
            End Using
            f.Close()
            Assert.Equal("The Skin is currently in use!", d.Mensajes.Single())
        End Using
        Assert.Equal(n, Arranques())
    End Sub

    <Theory>
    <InlineData("", "msim.96.dll.0409.mui")>
    <InlineData("4.20.1081", "msim.dll.0409.mui")>
    Public Sub A_held_backup_stops_the_removal_until_a_soft_reset(ByVal os As String, ByVal piel As String)
        ' An empty os keeps the starting OSVersion, whose skin file is msim.96.dll.0409.mui. The
        ' value 4.20.1081 uses msim.dll.0409.mui instead.
        If os <> "" Then Ajuste("OSVersion", os)
        Using d As New Dialogos
            Dim f As fKeyboards = Abre()
            Clic(f.CheckBoxEx11)
            File.WriteAllText("\Windows\_temp.bak", "")
            ' Bootcount is read after the first click's reset, so any reset from the second click
            ' would show.
            Dim n As Integer = Arranques()
            ' With _temp.bak held, unticking stops. The skin file stays, no reset is requested,
            ' and the last message says a soft reset is needed.
            Ajuste("HeldFiles", "\Windows\_temp.bak")
            Clic(f.CheckBoxEx11)
            f.Close()
            Assert.Equal("To disable the keyboard skin a soft reset is needed!", d.Mensajes.Last())
            Assert.True(File.Exists("\Windows\" & piel))
            Assert.Equal(n, Arranques())
        End Using
    End Sub

    <Fact>
    Public Sub The_skin_row_is_greyed_where_no_skin_fits()
        ' SystemLanguage 0x0407 has no matching skin. OSVersion 3.0.11171 with 0x0409 has none
        ' either, and both cases grey the row.
        Ajuste("SystemLanguage", "0x0407")
        Dim f As fKeyboards = Abre()
        Assert.False(f.CheckBoxEx11.Enabled)
        f.Close()
        Ajuste("SystemLanguage", "0x0409")
        Ajuste("OSVersion", "3.0.11171")
        f = Abre()
        Assert.False(f.CheckBoxEx11.Enabled)
        f.Close()
    End Sub
End Class
