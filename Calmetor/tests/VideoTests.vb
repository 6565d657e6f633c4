Imports Calmetor.mGeneral

Public Class VideoTests
    Inherits DeviceTest

    ''' <summary>
    ''' This key holds the glyph cache limit that the Speed up display box writes.
    ''' </summary>
    Const Glifos As String = "SYSTEM\GDI\GLYPHCACHE"
    ''' <summary>
    ''' The bitmap cache box is enabled only when this ATI driver key exists.
    ''' </summary>
    Const Ati As String = "System\GDI\Drivers\ATI"

    <Fact>
    Public Sub Speed_up_display_ticked_stays_ticked()
        Dim f As New fVideo
        f.Show()
        ' The ATI key has not been created yet, so the bitmap cache box starts disabled.
        Assert.False(f.CheckBoxEx18.Enabled)
        Assert.False(f.CheckBoxEx5.Checked)
        Clic(f.CheckBoxEx5)
        ' Toolbar button 0 saves and closes the form, sets RegChd and, with the default memory,
        ' writes a limit of 32768.
        Boton(f.ToolBar1, 0)

        Assert.True(f.IsDisposed)
        Assert.True(RegChd)
        Assert.Equal(32768, Registry.GetInt(HKEY_LOCAL_MACHINE, Glifos, "limit"))
        f = New fVideo
        f.Show()
        Assert.True(f.CheckBoxEx5.Checked)
        f.Close()
    End Sub

    <Fact>
    Public Sub The_glyph_limit_follows_the_memory_and_clearing_writes_8192()
        ' With 32 MB of memory the limit is 16384, and ticking the box writes it at once, with no
        ' toolbar click.
        Ajuste("MemoryMB", "32")
        Dim f As New fVideo
        f.Show()
        Clic(f.CheckBoxEx5)
        Assert.Equal(16384, Registry.GetInt(HKEY_LOCAL_MACHINE, Glifos, "limit"))
        f.Close()

        f = New fVideo
        f.Show()
        Assert.True(f.CheckBoxEx5.Checked)
        Clic(f.CheckBoxEx5)
        Assert.Equal(8192, Registry.GetInt(HKEY_LOCAL_MACHINE, Glifos, "limit"))
        f.Close()
    End Sub

    <Fact>
    Public Sub The_bitmap_cache_box_works_where_the_ATI_driver_key_is()
        ' Creating the value creates the key, which enables the box; the box's state follows the
        ' value, 1 for ticked and 0 for clear.
        Registry.SetInt(HKEY_LOCAL_MACHINE, Ati, "DisableDeviceBitmap", 0)
        Dim f As New fVideo
        f.Show()
        Assert.True(f.CheckBoxEx18.Enabled)
        Assert.False(f.CheckBoxEx18.Checked)
        Clic(f.CheckBoxEx18)
        f.Close()
        Assert.Equal(1, Registry.GetInt(HKEY_LOCAL_MACHINE, Ati, "DisableDeviceBitmap"))

        f = New fVideo
        f.Show()
        Assert.True(f.CheckBoxEx18.Checked)
        Clic(f.CheckBoxEx18)
        f.Close()
        Assert.Equal(0, Registry.GetInt(HKEY_LOCAL_MACHINE, Ati, "DisableDeviceBitmap"))
    End Sub

    <Fact>
    Public Sub The_VGA_button_refuses_a_QVGA_device_in_Spanish()
        ' UILanguage 0x0C0A switches the form's texts and messages to Spanish.
        Ajuste("UILanguage", "0x0C0A")
        Dim abiertas As New List(Of Form)
        Using d As New Dialogos
            ' Every form that opens is recorded and closed, so the empty list at the end shows
            ' that the VGA form never opened.
            d.AlAbrir = Sub(v As Form)
                            abiertas.Add(v)
                            v.Close()
                        End Sub
            Dim f As New fVideo
            f.Show()
            Assert.Equal("Acelerar Pantalla", f.CheckBoxEx5.Text)
            Boton(f.ToolBar1, 2)
            f.Close()
            Assert.Equal(New String() {"Lo siento pero usted no tiene VGA"}, d.Mensajes)
        End Using
        Assert.Empty(abiertas)
    End Sub
End Class
