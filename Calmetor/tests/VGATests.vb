Imports Calmetor.mGeneral

Public Class VGATests
    Inherits DeviceTest

    Const Parche As String = "\Windows\notepad.exe.0409.MUI"

    Private Shared Function Hijo(ByVal nodo As TreeNode, ByVal nombre As String) As TreeNode
        Return nodo.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = nombre)
    End Function

    ''' <summary>The user's choice in the picker: the \Windows folder, then notepad.exe.</summary>
    Private Shared Sub EligeNotepad(ByVal f As FOpenFTWK)
        ' The node is chosen first so that the list holds the files of \Windows, because WinForms
        ' ignores a SelectedItem that is not in the list.
        f.trvDirectorio.SelectedNode = Hijo(f.trvDirectorio.Nodes(0), "Windows")
        f.ListBox1.SelectedItem = "notepad.exe"
    End Sub

    <Fact>
    Public Sub The_picker_names_the_device_folders_and_files_for_the_mask()
        ' These are shared fields from mGeneral, so they are reset here; otherwise a choice left
        ' by an earlier test could satisfy the asserts below.
        _filepath = "" : _filename = ""
        ' The file is empty, and it exists only to show that the picker's starting mask hides a
        ' .txt file and that mask index 0 shows it.
        File.WriteAllBytes("\Windows\readme.txt", New Byte() {})
        Dim f As New FOpenFTWK
        f.Show()
        Dim raiz As TreeNode = f.trvDirectorio.Nodes(0)
        ' The names are sorted, so the order in which the picker adds folders does not matter;
        ' exactly these four folders must sit under the root.
        Assert.Equal(New String() {"My Documents", "Program Files", "Storage Card", "Windows"},
                     raiz.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).OrderBy(Function(t) t).ToArray())
        ' Each node's Tag holds the full device path, while Text holds only the folder's own name.
        Assert.Equal("\Program Files\CalmeTor .NET", Hijo(Hijo(raiz, "Program Files"), "CalmeTor .NET").Tag)
        Assert.Equal("\Storage Card", Hijo(raiz, "Storage Card").Tag)
        Assert.Equal("\Windows\StartUp", Hijo(Hijo(raiz, "Windows"), "StartUp").Tag)

        EligeNotepad(f)
        Assert.Equal("\Windows", _filepath)
        Assert.Equal("notepad.exe", _filename)
        Assert.DoesNotContain("readme.txt", f.ListBox1.Items.Cast(Of String)())
        f.FMask.SelectedIndex = 0
        Assert.Contains("readme.txt", f.ListBox1.Items.Cast(Of String)())
        f.Close()
    End Sub

    <Fact>
    Public Sub The_patch_goes_beside_the_chosen_program_and_off_again()
        ' AlAbrir receives the form that the helper sees opening, here the file picker; it picks
        ' notepad.exe and closes the picker so that the click on PictureBox1 can return.
        Using d As New Dialogos With {.AlAbrir = Sub(picker As Form)
                                                     EligeNotepad(CType(picker, FOpenFTWK))
                                                     picker.Close()
                                                 End Sub}
            _filepath = "" : _filename = ""
            Dim f As New fVGA
            f.Show()
            Clic(f.PictureBox1)
            Assert.Equal("notepad.exe", f.tFilename.Text)

            ' The first click writes the .MUI beside the chosen program: 10752 bytes, named with
            ' the four-digit language code 0409, and no hi_res.mui in \Windows.
            Clic(f.ButtonEx2)
            Assert.Equal(10752, New FileInfo(Parche).Length)
            Assert.False(File.Exists("\Windows\hi_res.mui"))
            ' The same button is a toggle: the second click finds the patch and deletes it.
            Clic(f.ButtonEx2)
            Assert.False(File.Exists(Parche))
            Assert.Equal(New String() {"Hi Resolution aware patch activated", "Hi Resolution aware patch deactivated"}, d.Mensajes)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub The_language_code_comes_from_MUI_else_nls_and_must_have_four_digits()
        ' With MUI off and SysLang 0, the code is taken from nls DefaultLCID: 0xC0A is shown as
        ' 0C0A, padded to four hex digits, and opening the form switches MUI Enable to 1 and sets
        ' RegChd.
        Registry.SetInt(HKEY_LOCAL_MACHINE, "MUI", "Enable", 0)
        Registry.SetInt(HKEY_LOCAL_MACHINE, "MUI", "SysLang", 0)
        Registry.SetInt(HKEY_LOCAL_MACHINE, "nls", "DefaultLCID", &HC0A)
        Dim f As New fVGA
        f.Show()
        Assert.Equal("Language Code: 0C0A", f.Label2.Text)
        Assert.Equal(1, Registry.GetInt(HKEY_LOCAL_MACHINE, "MUI", "Enable"))
        Assert.True(RegChd)
        f.Close()

        ' SysLang 0x10409 has five hex digits, so the button refuses it and writes no .MUI under
        ' that code.
        Registry.SetInt(HKEY_LOCAL_MACHINE, "MUI", "SysLang", &H10409)
        ' The file is set straight in the shared fields and the text box, which bypasses the
        ' picker.
        _filepath = "\Windows" : _filename = "notepad.exe"
        Using d As New Dialogos
            f = New fVGA
            f.Show()
            f.tFilename.Text = _filename
            Clic(f.ButtonEx2)
            f.Close()
            Assert.Equal("Unable to find the proper languange code.", d.Mensajes.Single())
        End Using
        Assert.False(File.Exists("\Windows\notepad.exe.10409.MUI"))
    End Sub

    <Fact>
    Public Sub The_button_refuses_no_file_and_CalmeTor_itself()
        Using d As New Dialogos
            Dim f As New fVGA
            f.Show()
            ' This first click is made with no file chosen and gives the first message.
            Clic(f.ButtonEx2)
            ' The program's own executable in its own folder is refused, so no .MUI is written
            ' beside it.
            _filepath = AppPath() : _filename = "Calmetor.exe"
            f.tFilename.Text = _filename
            Clic(f.ButtonEx2)
            f.Close()
            Assert.Equal(New String() {"Please, select a file...", "Sorry, you can't disable double pixeling in CalmeTor .NET."}, d.Mensajes)
        End Using
        Assert.False(File.Exists(AppPath() & "\Calmetor.exe.0409.MUI"))
    End Sub

    ''' <summary>
    ''' A file held open is deleted all the same under Mono, so the folder is made read-only to
    ''' make the deletion fail, as the device's does for a program that holds its .MUI.
    ''' </summary>
    <Fact>
    Public Sub Removal_leaves_a_file_it_cannot_delete_or_of_another_size()
        _filepath = "\Windows" : _filename = "notepad.exe"
        Dim carpeta As New DirectoryInfo("\Windows")
        Using d As New Dialogos
            Dim f As New fVGA
            f.Show()
            f.tFilename.Text = _filename
            ' A 100-byte .MUI is not the patch's 10752 bytes, so the click leaves it in place and
            ' reports the first message.
            File.WriteAllBytes(Parche, New Byte(99) {})
            Clic(f.ButtonEx2)
            ' This file has the patch's size, so removal is attempted; the read-only folder makes
            ' the deletion fail, which gives "Please close notepad.exe".
            File.WriteAllBytes(Parche, New Byte(10751) {})
            carpeta.Attributes = carpeta.Attributes Or FileAttributes.ReadOnly
            Try
                Clic(f.ButtonEx2)
            Finally
                ' The attribute is restored even if the click throws, so later tests can still
                ' write in \Windows.
                carpeta.Attributes = carpeta.Attributes And Not FileAttributes.ReadOnly
            End Try
            f.Close()
            Assert.Equal(New String() {"This program is High Resolution Aware or just can't be used with this trick.", "Please close notepad.exe"}, d.Mensajes)
        End Using
        Assert.True(File.Exists(Parche))
    End Sub

    <Fact>
    Public Sub A_QVGA_device_gets_the_VGA_refusal_from_both_toolbars()
        Using d As New Dialogos
            Dim s As New fSystem, v As New fVideo
            For Each f As Form In New Form() {s, v}
                f.Show()
                ' Button index 2 opens the VGA option on both toolbars; the default test device is
                ' QVGA, so each form gives the same refusal.
                Boton(f.Controls.OfType(Of ToolBar)().Single(), 2)
                f.Close()
            Next
            Assert.Equal(New String() {"Sorry, you need a VGA device to use this option.", "Sorry, you need a VGA device to use this option."}, d.Mensajes)
        End Using
    End Sub
End Class
