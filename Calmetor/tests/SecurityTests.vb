''' <summary>
''' Drives fSecurity through showing, clicking and closing, and checks the HKEY_LOCAL_MACHINE
''' ControlPanel values it writes. Each reopening creates a new fSecurity, so a box found ticked
''' there shows the value was saved. OSVersion and UILanguage settings change which rows are enabled
''' and which language the captions use.
''' </summary>
Public Class SecurityTests
    Inherits DeviceTest

    <Fact>
    Public Sub Hiding_an_icon_is_written_and_shown_on_reopening()
        Const About As String = "ControlPanel\About"
        Dim f As New fSecurity
        f.Show()
        Assert.False(f.CheckBoxEx2.Checked)
        Clic(f.CheckBoxEx2)
        f.Close()
        ' Hiding About writes Hide 1, adds a Redirect value and sets RegChd.
        Assert.Equal(1, Registry.GetInt(HKEY_LOCAL_MACHINE, About, "Hide"))
        Assert.True(Registry.ExisteValor(HKEY_LOCAL_MACHINE, About, "Redirect"))
        Assert.True(RegChd)

        f = New fSecurity
        f.Show()
        Assert.True(f.CheckBoxEx2.Checked)
        Clic(f.CheckBoxEx2)
        f.Close()
        ' Showing About again writes Hide 0 and Group 1 and deletes Redirect, so the third opening
        ' shows the box unticked.
        Assert.Equal(0, Registry.GetInt(HKEY_LOCAL_MACHINE, About, "Hide"))
        Assert.Equal(1, Registry.GetInt(HKEY_LOCAL_MACHINE, About, "Group"))
        Assert.False(Registry.ExisteValor(HKEY_LOCAL_MACHINE, About, "Redirect"))

        f = New fSecurity
        f.Show()
        Assert.False(f.CheckBoxEx2.Checked)
        f.Close()
    End Sub

    <Fact>
    Public Sub The_admin_password_reads_any_Hide_as_hidden_and_is_greyed_on_Pocket_PC_2000()
        ' Hide 2 reads as hidden for AdminPassword but not for Owner, whose row stays unticked.
        Registry.SetInt(HKEY_LOCAL_MACHINE, "ControlPanel\AdminPassword", "Hide", 2)
        Registry.SetInt(HKEY_LOCAL_MACHINE, "ControlPanel\Owner", "Hide", 2)
        Dim f As New fSecurity
        f.Show()
        Assert.True(f.CheckBoxEx1.Checked)
        Assert.True(f.CheckBoxEx1.Enabled)
        Assert.False(f.CheckBoxEx3.Checked)
        Assert.Equal("Hide Owner Icon", f.CheckBoxEx3.Text)
        f.Close()

        ' With OSVersion 3.0.9348 the admin password row is greyed and unticked. UILanguage 0x0C0A
        ' switches the captions to Spanish.
        Ajuste("OSVersion", "3.0.9348")
        Ajuste("UILanguage", "0x0C0A")
        f = New fSecurity
        f.Show()
        Assert.False(f.CheckBoxEx1.Checked)
        Assert.False(f.CheckBoxEx1.Enabled)
        Assert.Equal("Ocultar Icono de Propietario", f.CheckBoxEx3.Text)
        f.Close()
    End Sub
End Class
