Imports Calmetor.mGeneral

Public Class SystemTests
    Inherits DeviceTest

    ''' <summary>
    ''' StartUp folder where the orientation and landscape ClearType rows place their files.
    ''' </summary>
    Const Startup As String = "\Windows\StartUp\"

    Private Shared Function Abre() As fSystem
        Dim f As New fSystem
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub Italic_font_is_written_kept_and_reverted()
        Dim f As fSystem = Abre()
        Assert.False(f.CheckBoxEx1.Checked)
        Clic(f.CheckBoxEx1)
        Assert.Equal(1, Registry.GetInt(HKEY_LOCAL_MACHINE, "SYSTEM\GDI\SYSFNT", "It"))
        Assert.True(RegChd)
        ' The change must also appear as a dword line in registry.txt inside the folder named by
        ' COREDLL_DIR.
        Assert.Contains("""It""=dword:00000001", File.ReadAllText(Path.Combine(Environment.GetEnvironmentVariable("COREDLL_DIR"), "registry.txt")))
        f = Reabre(f)
        Assert.True(f.CheckBoxEx1.Checked)
        Clic(f.CheckBoxEx1)
        Assert.Equal(0, Registry.GetInt(HKEY_LOCAL_MACHINE, "SYSTEM\GDI\SYSFNT", "It"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Scan_move_sends_the_dlls_to_the_card_and_undo_brings_them_back()
        Dim dlls() As String = {"agcmn.dll", "agnet.dll", "RFileShell.dll"}
        ' Total size of the three dlls before the move. The message must quote it: sizes of 100,
        ' 200 and 300 would give "600 bytes".
        Dim bytes As Long = dlls.Sum(Function(d) New FileInfo("\Windows\" & d).Length)
        Using d As New Dialogos
            Dim f As fSystem = Abre()
            Assert.Equal("Windows", f.ComboBox2.Text)
            ' At first opening, SysPath under the program's HKEY_CURRENT_USER key lists \Windows\
            ' alone.
            Assert.Equal({"\Windows\"}, Registry.GetStringMulti(HKEY_CURRENT_USER, "Software\PC Counselor CalmeTor .NET", "SysPath"))
            f.ComboBox2.Text = "Storage Card"
            ' Moving to Storage Card puts the dlls in \Storage Card\System\ and removes them from
            ' \Windows\. It also appends that folder to Loader SystemPath and sets RegChd.
            Clic(f.ButtonEx16)
            Assert.Contains(bytes & " bytes", d.Mensajes.Single())
            Assert.All(dlls, Sub(n) Assert.True(File.Exists("\Storage Card\System\" & n) And Not File.Exists("\Windows\" & n)))
            Assert.Equal({"\Windows\", "\Storage Card\System\"}, Registry.GetStringMulti(HKEY_LOCAL_MACHINE, "Loader", "SystemPath"))
            Assert.True(RegChd)

            f = Reabre(f)
            Assert.Equal("Storage Card", f.ComboBox2.Text)
            ' Undo moves the dlls back and restores SystemPath to \Windows\ alone. It also resets
            ' the combo box and SPLocation to Windows.
            Clic(f.ButtonEx17)
            Assert.All(dlls, Sub(n) Assert.True(File.Exists("\Windows\" & n) And Not File.Exists("\Storage Card\System\" & n)))
            Assert.Equal({"\Windows\"}, Registry.GetStringMulti(HKEY_LOCAL_MACHINE, "Loader", "SystemPath"))
            Assert.Equal("Windows", f.ComboBox2.Text)
            Assert.Equal("Windows", Registry.GetString(HKEY_CURRENT_USER, "Software\PC Counselor CalmeTor .NET", "SPLocation"))

            ' A second scan finds nothing left in \Windows once they have moved.
            f.ComboBox2.Text = "Storage Card"
            Clic(f.ButtonEx16)
            ' The first of these two clicks moves the dlls out again, so it is the second click
            ' that reports none found.
            Clic(f.ButtonEx16)
            Assert.Equal("No dlls to move were found in Windows.", d.Mensajes.Last())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Top_bar_option_is_written_only_while_the_slider_is_dragged()
        Dim f As fSystem = Abre()
        ' Setting Value without Capture writes nothing: TBOpt stays 1 and RegChd stays False.
        f.TrackBar1.Value = 3
        Assert.Equal(1, Registry.GetInt(HKEY_LOCAL_MACHINE, "Software\Microsoft\Shell", "TBOpt"))
        Assert.False(RegChd)
        f.TrackBar1.Capture = True
        ' With Capture held, the new value 2 is written and RegChd is set.
        f.TrackBar1.Value = 2
        f.TrackBar1.Capture = False
        Assert.Equal(2, Registry.GetInt(HKEY_LOCAL_MACHINE, "Software\Microsoft\Shell", "TBOpt"))
        Assert.True(RegChd)
        f.Close()
    End Sub

    <Fact>
    Public Sub Clock_am_pm_designators_are_written_and_deleted()
        Dim f As fSystem = Abre()
        ' Ticking writes "AM" to S1159 and "PM" to S2359. Unticking deletes both values rather
        ' than writing blanks.
        Clic(f.CheckBox1)
        Assert.Equal("AM", Registry.GetString(HKEY_LOCAL_MACHINE, "nls\overrides", "S1159"))
        Assert.Equal("PM", Registry.GetString(HKEY_LOCAL_MACHINE, "nls\overrides", "S2359"))
        f = Reabre(f)
        Assert.True(f.CheckBox1.Checked)
        Clic(f.CheckBox1)
        Assert.False(Registry.ExisteValor(HKEY_LOCAL_MACHINE, "nls\overrides", "S1159") Or Registry.ExisteValor(HKEY_LOCAL_MACHINE, "nls\overrides", "S2359"))
        Assert.True(RegChd)
        f.Close()
    End Sub

    <Fact>
    Public Sub Touchpad_and_album_editor_rows_need_their_values_and_round_trip()
        Dim f As fSystem = Abre()
        ' Until OperationMode and Disable exist, both rows are greyed.
        Assert.False(f.CheckBox2.Enabled Or f.CheckBox3.Enabled)
        f.Close()
        Registry.SetInt(HKEY_LOCAL_MACHINE, "Drivers\BuiltIn\NavPoint", "OperationMode", 1)
        Registry.SetInt(HKEY_LOCAL_MACHINE, "SOFTWARE\HTC\Album\DisableEditor", "Disable", 1)
        f = Abre()
        Assert.False(f.CheckBox2.Checked Or f.CheckBox3.Checked)
        ' Ticking writes OperationMode 6 and Disable 0. Unticking writes 1 back to both.
        Clic(f.CheckBox2) : Clic(f.CheckBox3)
        Assert.Equal(6, Registry.GetInt(HKEY_LOCAL_MACHINE, "Drivers\BuiltIn\NavPoint", "OperationMode"))
        Assert.Equal(0, Registry.GetInt(HKEY_LOCAL_MACHINE, "SOFTWARE\HTC\Album\DisableEditor", "Disable"))
        f = Reabre(f)
        Assert.True(f.CheckBox2.Checked And f.CheckBox3.Checked)
        Clic(f.CheckBox2) : Clic(f.CheckBox3)
        Assert.Equal(1, Registry.GetInt(HKEY_LOCAL_MACHINE, "Drivers\BuiltIn\NavPoint", "OperationMode"))
        Assert.Equal(1, Registry.GetInt(HKEY_LOCAL_MACHINE, "SOFTWARE\HTC\Album\DisableEditor", "Disable"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Card_battery_warning_and_its_help_are_joined()
        Using d As New Dialogos
            Dim f As fSystem = Abre()
            Assert.True(f.CheckBoxEx24.Checked)
            ' The row starts ticked, and unticking it writes NoBatteryCheck 1. A ticked box
            ' therefore means the check is on.
            Clic(f.CheckBoxEx24)
            Assert.Equal(1, Registry.GetInt(HKEY_LOCAL_MACHINE, "Drivers\PCMCIA", "NoBatteryCheck"))
            Assert.True(RegChd)
            f = Reabre(f)
            Assert.False(f.CheckBoxEx24.Checked)
            ' The help button raises a single message that mentions the battery warning.
            Clic(f.ButtonEx6)
            Assert.Contains("battery warning", d.Mensajes.Single())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Version_and_model_rows_enable_as_the_device_poses()
        ' Contrast (e74, x50), BT headset (h5000), orientation (e31/h50/h55, not SE), resume (2003),
        ' ClearType in landscape (SE), ClearType (PPC2002).
        Dim poses(,) As String = {{"4.21.1088", "hp iPAQ h5500", "FFFTTTF"}, {"4.20.1081", "HP iPAQ h5000", "FTTTTFF"},
                                  {"3.0.11171", "Toshiba e740", "TFFFFFT"}, {"4.21.1088", "Dell Axim x50", "TFFTTTF"}}
        ' Each pose sets OSVersion and OEMInfo, then reads the seven rows' Enabled flags as a T/F
        ' string in the order of filas. For example, "FFFTTTF" means CheckBoxEx20, CheckBoxEx21
        ' and CheckBoxEx14 are enabled and the rest greyed.
        For i As Integer = 0 To poses.GetUpperBound(0)
            Ajuste("OSVersion", poses(i, 0)) : Ajuste("OEMInfo", poses(i, 1))
            Dim f As fSystem = Abre()
            Dim filas() As CheckBox = {f.CheckBoxEx15, f.CheckBoxEx16, f.CheckBoxEx17, f.CheckBoxEx20, f.CheckBoxEx21, f.CheckBoxEx14, f.CheckBoxEx23}
            Assert.Equal(poses(i, 2), String.Concat(filas.Select(Function(c) If(c.Enabled, "T", "F"))))
            f.Close()
        Next
        ' Only an e75 also keeps its backlight on when waking to full power.
        Ajuste("OEMInfo", "Toshiba e750")
        Dim g As fSystem = Abre()
        ' With this OEMInfo, ticking the resume row writes 0 both to BKL1: and to Default under
        ' the GUID-named subkey.
        Clic(g.CheckBoxEx21)
        Assert.Equal(0, Registry.GetInt(HKEY_LOCAL_MACHINE, "System\CurrentControlSet\Control\Power\State\Resuming", "BKL1:"))
        Assert.Equal(0, Registry.GetInt(HKEY_LOCAL_MACHINE, "System\CurrentControlSet\Control\Power\State\Resuming\{EB91C7C9-8BF6-4a2d-9AB8-69724EED97D1}", "Default"))
        g.Close()
    End Sub

    <Fact>
    Public Sub Orientation_unpacks_welcome_rotates_resets_and_the_next_start_ends_it()
        Ajuste("OSVersion", "4.20.1081")
        Dim arranques As Integer = Registry.GetInt(HKEY_LOCAL_MACHINE, "Comm", "Bootcount")
        Using d As New Dialogos With {.Respuesta = DialogResult.Yes}
            Dim f As fSystem = Abre()
            ' With OSVersion 4.20.1081 the orientation row is enabled and unticked.
            Assert.True(f.CheckBoxEx17.Enabled And Not f.CheckBoxEx17.Checked)
            ' With a Yes answer, ticking puts welcome.lnk in StartUp, writes Rotate 3 under MQ1100
            ' and requests one soft reset.
            Clic(f.CheckBoxEx17)
            Assert.True(File.Exists(Startup & "welcome.lnk"))
            Assert.Equal(3, Registry.GetInt(HKEY_LOCAL_MACHINE, "Drivers\Display\MQ1100", "Rotate"))
            Assert.Equal(arranques + 1, Registry.GetInt(HKEY_LOCAL_MACHINE, "Comm", "Bootcount"))
            f.Close()
            ' Clearing the list leaves the next opening's message as the only one. That opening
            ' removes welcome.lnk, reports completion and shows the row ticked.
            d.Mensajes.Clear()
            f = Abre()
            Assert.False(File.Exists(Startup & "welcome.lnk"))
            Assert.Equal("Screen Orientation Process Done!.", d.Mensajes.Single())
            Assert.True(f.CheckBoxEx17.Checked)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Orientation_on_an_e310_uses_its_own_driver_and_no_leaves_it_alone()
        Ajuste("OSVersion", "3.0.11171") : Ajuste("OEMInfo", "Toshiba e310")
        ' This pose uses the mq120 display key instead of MQ1100, starting from Rotate 0.
        Registry.SetInt(HKEY_LOCAL_MACHINE, "Drivers\Display\mq120", "Rotate", 0)
        Dim f As fSystem = Abre()
        Using d As New Dialogos With {.Respuesta = DialogResult.No}
            ' Answering No leaves the box unticked and creates no welcome.lnk. Answering Yes
            ' afterwards writes Rotate 1 under mq120.
            Clic(f.CheckBoxEx17)
        End Using
        Assert.False(f.CheckBoxEx17.Checked Or File.Exists(Startup & "welcome.lnk"))
        Using d As New Dialogos With {.Respuesta = DialogResult.Yes}
            Clic(f.CheckBoxEx17)
        End Using
        Assert.Equal(1, Registry.GetInt(HKEY_LOCAL_MACHINE, "Drivers\Display\mq120", "Rotate"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Landscape_cleartype_unpacks_and_deletes_its_program_in_startup()
        Dim f As fSystem = Abre()
        Clic(f.CheckBoxEx14)
        Assert.True(File.Exists(Startup & "TwkCL.exe"))
        f = Reabre(f)
        Assert.True(f.CheckBoxEx14.Checked)
        Clic(f.CheckBoxEx14)
        Assert.False(File.Exists(Startup & "TwkCL.exe"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Dockware_folder_comes_from_the_picker_and_is_kept_only_on_yes()
        Registry.SetString(HKEY_CURRENT_USER, "Software\Ilium Software\Dockware", "BitMapDir", "\My Documents")
        Dim f As fSystem = Abre()
        ' At opening, Label8 shows the stored BitMapDir.
        Assert.Equal("\My Documents", f.Label8.Text)
        For Each respuesta As DialogResult In {DialogResult.Yes, DialogResult.No}
            Dim carpeta As String = If(respuesta = DialogResult.Yes, "\Storage Card", "\Windows")
            Using d As New Dialogos With {.Respuesta = respuesta}
                ' The handler adds a node to the FOpenFTWK tree whose Tag is the full folder path,
                ' selects it and closes the picker. Label8 takes the folder with either answer.
                d.AlAbrir = Sub(picker As Form)
                                Dim arbol As TreeView = CType(picker, FOpenFTWK).trvDirectorio
                                Dim nodo As TreeNode = arbol.Nodes.Add(carpeta.Substring(1))
                                nodo.Tag = carpeta
                                arbol.SelectedNode = nodo
                                picker.Close()
                            End Sub
                Clic(f.PictureBox5)
            End Using
            Assert.Equal(carpeta, f.Label8.Text)
        Next
        ' Yes stored \Storage Card and No did not store \Windows, so after reopening Label8 shows
        ' \Storage Card.
        f = Reabre(f)
        Assert.Equal("\Storage Card", f.Label8.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Every_caption_is_spanish_on_a_spanish_device()
        ' The English captions come from an fSystem that is never shown. Both lists are gathered
        ' by the same depth-first walk, so index i is the same control in each.
        Dim ingles As List(Of Control) = Controles(New fSystem).ToList()
        Ajuste("UILanguage", "0x0C0A")
        Dim f As fSystem = Abre()
        Dim espanol As List(Of Control) = Controles(f).ToList()
        For i As Integer = 0 To ingles.Count - 1
            ' Captions of "?" and controls of other types are skipped. Every other caption must
            ' change in Spanish, and the English text is used as the failure message.
            If ingles(i).Text <> "?" AndAlso (TypeOf ingles(i) Is CheckBox OrElse TypeOf ingles(i) Is Label OrElse TypeOf ingles(i) Is ButtonBase OrElse TypeOf ingles(i) Is TabPage) Then
                Assert.True(ingles(i).Text <> espanol(i).Text, ingles(i).Text)
            End If
        Next
        f.Close()
    End Sub

    ''' <summary>
    ''' Yields each child and then, recursively, all of that child's descendants before moving to
    ''' the next child. Two forms built the same way therefore list their controls in the same
    ''' order.
    ''' </summary>
    Private Shared Iterator Function Controles(ByVal padre As Control) As IEnumerable(Of Control)
        For Each hijo As Control In padre.Controls
            Yield hijo
            For Each nieto As Control In Controles(hijo)
                Yield nieto
            Next
        Next
    End Function
End Class
