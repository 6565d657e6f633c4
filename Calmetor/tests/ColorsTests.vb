''' <summary>
''' Checks the colour screen, where each row's check box stands for one numbered value under the
''' Color key. Ticking opens the colour dialog and stores the chosen colour as red, green, blue and
''' a zero byte. Unticking deletes the value and paints the row's button white, and reopening ticks
''' and paints the rows whose values exist. Cancelling stores nothing, and on Pocket PC 2002 one row
''' writes two values while another is disabled.
''' </summary>
Public Class ColorsTests
    Inherits DeviceTest

    Const Colores As String = "SOFTWARE\Microsoft\Color"

    ''' <summary>Answers the colour dialog OK with the colour set on ColorDialog1 before the click.</summary>
    Shared Function Aceptar() As Dialogos
        ' Setting DialogResult on a modal form closes it with that result, so the dialog returns
        ' OK and the screen takes ColorDialog1.Color as chosen.
        Return New Dialogos With {.AlAbrir = Sub(dialogo As Form) dialogo.DialogResult = DialogResult.OK}
    End Function

    <Fact>
    Public Sub A_chosen_colour_is_stored_and_shown_on_reopening_until_unticked()
        Using Aceptar()
            Dim f As New fColors
            f.Show()
            Assert.False(f.CheckBoxEx2.Checked)
            f.ColorDialog1.Color = Drawing.Color.FromArgb(&H12, &H34, &H56)
            ' Clic ticks the box first; then its handler opens the dialog, which Aceptar answers.
            Clic(f.CheckBoxEx2)
            Assert.Equal(&HFF123456, f.ButtonEx2.BackColor.ToArgb())
            f.Close()
            ' &H12, &H34 and &H56 are red, green and blue in that order, and the fourth byte is
            ' zero. This row writes only value "4", never "0".
            Assert.Equal(New Byte() {&H12, &H34, &H56, 0}, Registry.GetBinary(HKEY_LOCAL_MACHINE, Colores, "4"))
            Assert.False(Registry.ExisteValor(HKEY_LOCAL_MACHINE, Colores, "0"))

            f = New fColors
            f.Show()
            Assert.True(f.CheckBoxEx2.Checked)
            Assert.Equal(&HFF123456, f.ButtonEx2.BackColor.ToArgb())
            ' Unticking a stored row deletes its value and paints the button white again.
            Clic(f.CheckBoxEx2)
            Assert.Equal(Drawing.Color.White.ToArgb(), f.ButtonEx2.BackColor.ToArgb())
            f.Close()
            Assert.False(Registry.ExisteValor(HKEY_LOCAL_MACHINE, Colores, "4"))
        End Using
    End Sub

    <Fact>
    Public Sub Cancelling_the_dialog_unticks_the_row_and_stores_nothing()
        ' The default AlAbrir closes the dialog with no result set, so it returns Cancel. The
        ' row's box is then unticked again and its value "6" is never written.
        Using New Dialogos
            Dim f As New fColors
            f.Show()
            f.ColorDialog1.Color = Drawing.Color.Red
            Clic(f.CheckBoxEx1)
            Assert.False(f.CheckBoxEx1.Checked)
            Assert.Equal(Drawing.Color.White.ToArgb(), f.ButtonEx1.BackColor.ToArgb())
            f.Close()
        End Using
        Assert.False(Registry.ExisteValor(HKEY_LOCAL_MACHINE, Colores, "6"))
    End Sub

    <Fact>
    Public Sub A_stored_colour_is_read_as_red_green_blue_bytes()
        ' The value is written before the screen opens, so Load must read it: bytes &HAB, &HCD,
        ' &HEF become &HFFABCDEF on ButtonEx4, with full alpha.
        Registry.SetBinary(HKEY_LOCAL_MACHINE, Colores, "7", New Byte() {&HAB, &HCD, &HEF, 0})
        Dim f As New fColors
        f.Show()
        Assert.True(f.CheckBoxEx4.Checked)
        Assert.Equal(&HFFABCDEF, f.ButtonEx4.BackColor.ToArgb())
        Assert.False(f.CheckBoxEx1.Checked)
        Assert.Equal(Drawing.Color.White.ToArgb(), f.ButtonEx1.BackColor.ToArgb())
        f.Close()
    End Sub

    <Fact>
    Public Sub Without_the_colour_key_every_row_opens_unticked_and_white()
        ' With the whole key gone, each row must find no value rather than fail, since DeviceTest
        ' fails the test on any exception from Load.
        Registry.DeleteKey(HKEY_LOCAL_MACHINE, Colores)
        Dim f As New fColors
        f.Show()
        Assert.False(f.CheckBoxEx2.Checked Or f.CheckBoxEx4.Checked Or f.CheckBoxEx8.Checked)
        Assert.Equal(Drawing.Color.White.ToArgb(), f.ButtonEx4.BackColor.ToArgb())
        f.Close()
    End Sub

    <Fact>
    Public Sub Pocket_PC_2002_has_no_start_menu_font_and_keeps_the_dots_also_in_value_0()
        Ajuste("OSVersion", "3.0.11171")
        Ajuste("UILanguage", "0x0C0A")
        Using Aceptar()
            Dim f As New fColors
            f.Show()
            Assert.False(f.CheckBoxEx7.Enabled)
            Assert.Equal("Circulitos en Menús", f.CheckBoxEx8.Text)
            f.ColorDialog1.Color = Drawing.Color.FromArgb(1, 2, 3)
            ' On this system the dots row writes the same bytes to value "40" and to "0".
            ' Unticking it deletes both, as the checks after the Using block show.
            Clic(f.CheckBoxEx8)
            Assert.Equal(New Byte() {1, 2, 3, 0}, Registry.GetBinary(HKEY_LOCAL_MACHINE, Colores, "40"))
            Assert.Equal(New Byte() {1, 2, 3, 0}, Registry.GetBinary(HKEY_LOCAL_MACHINE, Colores, "0"))
            Clic(f.CheckBoxEx8)
            f.Close()
        End Using
        Assert.False(Registry.ExisteValor(HKEY_LOCAL_MACHINE, Colores, "40"))
        Assert.False(Registry.ExisteValor(HKEY_LOCAL_MACHINE, Colores, "0"))
    End Sub
End Class
